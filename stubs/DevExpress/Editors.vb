' Stand-in for the DevExpress XtraEditors library: written only from how EVAT calls it, with only
' those members, on the WinForms controls that do the work.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors

    Public Enum ImageLocation
        [Default] = 0
        MiddleCenter = 1
        MiddleLeft = 2
    End Enum

    ''' <summary>
    ''' A label whose Appearance.Font is the font it shows.
    ''' </summary>
    Public Class LabelControl
        Inherits Label

        Public Sub New()
            AutoSize = True
            AddHandler Appearance.FontChanged, Sub() Font = Appearance.Font
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject

    End Class

    Public Class TextEdit
        Inherits TextBox
    End Class

    Public Class ListBoxControl
        Inherits ListBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    ''' <summary>
    ''' A checked list of CheckedListBoxItem. ItemCheck is raised after the user ticks or unticks an
    ''' item, with its new state.
    ''' </summary>
    Public Class CheckedListBoxControl
        Inherits CheckedListBox
        Implements ISupportInitialize

        Private _settingState As Boolean

        Public Shadows Event ItemCheck As Controls.ItemCheckEventHandler

        Public Sub New()
            Items = New Controls.CheckedListBoxItemCollection(Me)
        End Sub

        Public Shadows ReadOnly Property Items As Controls.CheckedListBoxItemCollection

        Friend ReadOnly Property BaseItems As ObjectCollection
            Get
                Return MyBase.Items
            End Get
        End Property

        Friend Sub SetState(item As Controls.CheckedListBoxItem, state As CheckState)
            Dim index As Integer = MyBase.Items.IndexOf(item)
            If index < 0 Then Exit Sub
            _settingState = True
            SetItemCheckState(index, state)
            _settingState = False
        End Sub

        Protected Overrides Sub OnItemCheck(e As System.Windows.Forms.ItemCheckEventArgs)
            MyBase.OnItemCheck(e)
            Dim item As Controls.CheckedListBoxItem = MyBase.Items(e.Index)
            item.State = e.NewValue
            If Not _settingState Then RaiseEvent ItemCheck(Me, New Controls.ItemCheckEventArgs(e.Index, e.NewValue))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Ellipsis = 0
        Combo = 1
        Glyph = 2
    End Enum

    Public Enum TextEditStyles
        Standard = 0
        DisableTextEditor = 1
        HideTextEditor = 2
    End Enum

    Public Class CheckedListBoxItem

        Friend Owner As CheckedListBoxControl
        Friend State As CheckState

        Public Sub New(value As Object, description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Property Value As Object
        Public Property Description As String

        Public Property CheckState As CheckState
            Get
                Return State
            End Get
            Set(value As CheckState)
                State = value
                If Owner IsNot Nothing Then Owner.SetState(Me, value)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Description
        End Function

    End Class

    Public Class CheckedListBoxItemCollection
        Implements IEnumerable(Of CheckedListBoxItem)

        Private ReadOnly _owner As CheckedListBoxControl

        Friend Sub New(owner As CheckedListBoxControl)
            _owner = owner
        End Sub

        Public Sub AddRange(items As CheckedListBoxItem())
            For Each item As CheckedListBoxItem In items
                item.Owner = _owner
                _owner.BaseItems.Add(item)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of CheckedListBoxItem) Implements IEnumerable(Of CheckedListBoxItem).GetEnumerator
            Return _owner.BaseItems.Cast(Of CheckedListBoxItem).ToList.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

    End Class

    Public Class ItemCheckEventArgs
        Inherits EventArgs

        Public Sub New(index As Integer, state As CheckState)
            Me.Index = index
            Me.State = state
        End Sub

        Public ReadOnly Property Index As Integer
        Public ReadOnly Property State As CheckState

    End Class

    Public Delegate Sub ItemCheckEventHandler(sender As Object, e As ItemCheckEventArgs)

    Public Class CloseUpEventArgs
        Inherits EventArgs

        Public Sub New(value As Object)
            Me.Value = value
        End Sub

        Public Property Value As Object

    End Class

    Public Delegate Sub CloseUpEventHandler(sender As Object, e As CloseUpEventArgs)

    ''' <summary>
    ''' A button of a button editor.
    ''' </summary>
    Public Class EditorButton

        Public Sub New()
            Me.New(ButtonPredefines.Ellipsis)
        End Sub

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        ''' <summary>
        ''' Only kind, caption and image are kept in this stub; width, enabled, visible, isLeft,
        ''' imageLocation, shortcut, appearance, toolTip, tag, superTip and enableImageTransparency
        ''' are accepted and dropped, unlike DevExpress, whose EditorButton keeps such arguments on
        ''' properties such as Width, Enabled, Visible and IsLeft.
        ''' </summary>
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean, imageLocation As ImageLocation, image As Image, shortcut As KeyShortcut, appearance As SerializableAppearanceObject, toolTip As String, tag As Object, superTip As Object, enableImageTransparency As Boolean)
            Me.New(kind)
            Me.Caption = caption
            Me.Image = image
        End Sub

        Public ReadOnly Property Kind As ButtonPredefines
        Public ReadOnly Property Caption As String = String.Empty
        Public ReadOnly Property Image As Image

    End Class

End Namespace

Namespace DevExpress.XtraEditors.Mask

    Public Enum MaskType
        None = 0
        RegEx = 1
    End Enum

    Public Class MaskProperties
        Public Property EditMask As String = String.Empty
        Public Property MaskType As MaskType
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>
    ''' The settings of a cell editor, shared by the cells that use it. The grid makes the editor
    ''' control when a cell is edited and raises this item's events from it.
    ''' </summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Public Shadows Event Click As EventHandler
        Public Event Enter As EventHandler
        Public Event MouseUp As MouseEventHandler

        Public Property Name As String = String.Empty
        Public Property AutoHeight As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo

        Friend Sub RaiseClick(editor As Object)
            RaiseEvent Click(editor, EventArgs.Empty)
        End Sub

        Friend Sub RaiseEnter(editor As Object)
            RaiseEvent Enter(editor, EventArgs.Empty)
        End Sub

        Friend Sub RaiseMouseUp(editor As Object, e As MouseEventArgs)
            RaiseEvent MouseUp(editor, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Public ReadOnly Property Mask As New Mask.MaskProperties

    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Public ReadOnly Property Buttons As New List(Of Controls.EditorButton)
        Public Property TextEditStyle As Controls.TextEditStyles

    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit

        Public Event CloseUp As Controls.CloseUpEventHandler

        Public ReadOnly Property Items As New List(Of Object)

        Friend Sub RaiseCloseUp(editor As Object, e As Controls.CloseUpEventArgs)
            RaiseEvent CloseUp(editor, e)
        End Sub

    End Class

End Namespace
