' Stand-in for the DevExpress libraries (DevExpress.Utils, .Utils.Menu, .Data): written only from
' how EVAT calls them, with only those members.
Namespace DevExpress.Utils

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum FormatType
        None = 0
        Numeric = 1
        DateTime = 2
        Custom = 3
    End Enum

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum EditorShowMode
        [Default] = 0
        MouseDown = 1
        MouseUp = 2
        Click = 3
    End Enum

    Public Class KeyShortcut
        Public Sub New(key As Keys)
            Me.Key = key
        End Sub
        Public ReadOnly Property Key As Keys
    End Class

    ''' <summary>
    ''' How a value is turned into text: a .NET format string, e.g. "N2" or " {0:n2}".
    ''' </summary>
    Public Class FormatInfo

        Public Property FormatString As String = String.Empty
        Public Property FormatType As FormatType

        Friend Function Format(value As Object) As String
            If value Is Nothing Then Return String.Empty
            If FormatType = FormatType.None OrElse String.IsNullOrEmpty(FormatString) Then Return value.ToString
            If FormatString.Contains("{0") Then Return String.Format(FormatString, value)
            If TypeOf value Is IFormattable Then Return CType(value, IFormattable).ToString(FormatString, Nothing)
            Return value.ToString
        End Function

    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
    End Class

    ''' <summary>
    ''' Colours, font and alignment of a part of a control; each is used only when its Options flag
    ''' is set.
    ''' </summary>
    Public Class AppearanceObject

        Private _font As Font

        ''' <summary>
        ''' Raised when the font is set, so the owner can show it.
        ''' </summary>
        Friend Event FontChanged As EventHandler

        ''' <summary>
        ''' Setting BackColor leaves Options.UseBackColor as it was, because only the Font setter
        ''' turns its flag on. In DevExpress, assigning an appearance property turns on its matching
        ''' Use option.
        ''' </summary>
        Public Property BackColor As Color
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                Options.UseFont = True
                RaiseEvent FontChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Function Alignment(fallback As DataGridViewContentAlignment) As DataGridViewContentAlignment
            If Not Options.UseTextOptions Then Return fallback
            Select Case TextOptions.HAlignment
                Case HorzAlignment.Near : Return DataGridViewContentAlignment.MiddleLeft
                Case HorzAlignment.Center : Return DataGridViewContentAlignment.MiddleCenter
                Case HorzAlignment.Far : Return DataGridViewContentAlignment.MiddleRight
                Case Else : Return fallback
            End Select
        End Function

    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
        Public Property Image As Image
    End Class

End Namespace

Namespace DevExpress.Utils.Menu

    Public Class DXMenuItem
        Public Property Caption As String = String.Empty
        Public Property Visible As Boolean = True
    End Class

    Public Class DXSubMenuItem
        Inherits DXMenuItem
        Public ReadOnly Property Items As New List(Of DXMenuItem)
    End Class

End Namespace

Namespace DevExpress.Data

    Public Enum SummaryItemType
        Sum = 0
        Min = 1
        Max = 2
        Count = 3
        Average = 4
        None = 5
    End Enum

End Namespace
