' Stand-in for the MindFusion diagramming library (diagram items): written only from how EVAT
' calls it, with only those members.
Imports System.Collections.ObjectModel
Imports MindFusion.Drawing

Namespace MindFusion.Diagramming

    ''' <summary>
    ''' A geometric shape of a node or an arrowhead, known by its id.
    ''' </summary>
    Public Class Shape

        Private Shared ReadOnly _shapes As New Dictionary(Of String, Shape)

        Private Sub New(id As String)
            Me.Id = id
        End Sub

        Public ReadOnly Property Id As String

        Public Shared Function FromId(id As String) As Shape
            SyncLock _shapes
                If Not _shapes.ContainsKey(id) Then _shapes(id) = New Shape(id)
                Return _shapes(id)
            End SyncLock
        End Function

        Public Overrides Function ToString() As String
            Return Id
        End Function

        ''' <summary>
        ''' The outline of the shape inside the given bounds.
        ''' </summary>
        Friend Function GetPath(r As RectangleF) As Drawing2D.GraphicsPath
            ' Only Ellipse, Triangle and Decision get their own outline; every other id is drawn
            ' as a plain rectangle. The library draws each of its predefined shapes with that
            ' shape's own outline.
            Dim path As New Drawing2D.GraphicsPath
            Select Case Id
                Case "Ellipse"
                    path.AddEllipse(r)
                Case "Triangle"
                    path.AddPolygon({New PointF(r.X + r.Width / 2, r.Y), New PointF(r.Right, r.Bottom), New PointF(r.X, r.Bottom)})
                Case "Decision"
                    path.AddPolygon({New PointF(r.X + r.Width / 2, r.Y), New PointF(r.Right, r.Y + r.Height / 2), New PointF(r.X + r.Width / 2, r.Bottom), New PointF(r.X, r.Y + r.Height / 2)})
                Case Else
                    path.AddRectangle(r)
            End Select
            Return path
        End Function

    End Class

    Public MustInherit Class DiagramItem

        Private _selected As Boolean

        Friend Property Parent As Diagram

        Public Property Tag As Object
        Public Property Brush As Brush = New SolidBrush(Color.White)
        Public Property Pen As Pen = New Pen(Color.Black, 0.2!)
        Public Property ShadowBrush As Brush = New SolidBrush(Color.FromArgb(100, Color.Gray))
        Public Property ShadowOffsetX As Single = 1
        Public Property ShadowOffsetY As Single = 1
        Public Property TextColor As Color = Color.Black
        Public Property Font As Font = SystemFonts.DefaultFont

        Public Property Selected As Boolean
            Get
                Return _selected
            End Get
            Set(value As Boolean)
                _selected = value
                If Parent IsNot Nothing Then Parent.OnChanged()
            End Set
        End Property

    End Class

    Public MustInherit Class DiagramNode
        Inherits DiagramItem

        Friend Container As ContainerNode

        Public Property Bounds As RectangleF

        Public Function GetCenter() As PointF
            Return New PointF(Bounds.X + Bounds.Width / 2, Bounds.Y + Bounds.Height / 2)
        End Function

    End Class

    Public Class ShapeNode
        Inherits DiagramNode

        Public Property Text As String = String.Empty
        Public Property Shape As Shape = Shape.FromId("Rectangle")
        ''' <summary>
        ''' Drawing ignores this angle, so the node draws upright, whereas the library rotates the
        ''' shape by it.
        ''' </summary>
        Public Property ShapeOrientation As Single

    End Class

    ''' <summary>
    ''' A captioned box holding other nodes.
    ''' </summary>
    Public Class ContainerNode
        Inherits DiagramNode

        Public Property Caption As String = String.Empty
        Public Property CaptionColor As Color = Color.Black
        ''' <summary>
        ''' A container here cannot be folded; the library lets the user fold a foldable container.
        ''' </summary>
        Public Property Foldable As Boolean

        ''' <summary>
        ''' The container that holds the node, or Nothing.
        ''' </summary>
        Public Shared Function GetContainer(node As DiagramNode) As ContainerNode
            Return node.Container
        End Function

    End Class

    Public Class DiagramLink
        Inherits DiagramItem

        Public Property Origin As DiagramNode
        Public Property Destination As DiagramNode
        Public Property Text As String = String.Empty
        Public Property HeadShape As Shape = Shape.FromId("Triangle")
        Public Property HeadShapeSize As Single = 3

    End Class

    ''' <summary>
    ''' The items of a diagram; adding one makes it part of the diagram.
    ''' </summary>
    Public Class DiagramItemCollection(Of T As DiagramItem)
        Inherits Collection(Of T)

        Private ReadOnly _diagram As Diagram

        Friend Sub New(diagram As Diagram)
            _diagram = diagram
        End Sub

        ''' <summary>
        ''' Only insertion sets Parent and raises Changed. Removing or clearing items tells no view,
        ''' unlike the library, which redraws when an item is removed.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Parent = _diagram
            MyBase.InsertItem(index, item)
            _diagram.OnChanged()
        End Sub

    End Class

    Public Class Selection

        Private ReadOnly _diagram As Diagram

        Friend Sub New(diagram As Diagram)
            _diagram = diagram
        End Sub

        Public Sub Clear()
            For Each item As DiagramItem In _diagram.AllItems
                item.Selected = False
            Next
        End Sub

        Public Sub AddItem(item As DiagramItem)
            If item IsNot Nothing Then item.Selected = True
        End Sub

        ''' <summary>
        ''' Makes the item the only one selected.
        ''' </summary>
        Public Sub Change(item As DiagramItem)
            Clear()
            AddItem(item)
        End Sub

    End Class

    Public Enum MouseButton
        Left = 0
        Right = 1
        Middle = 2
    End Enum

    Public Class DiagramEventArgs
        Inherits EventArgs

        Public Sub New(mousePosition As PointF, button As MouseButton)
            Me.MousePosition = mousePosition
            Me.MouseButton = button
        End Sub

        Public ReadOnly Property MousePosition As PointF
        Public ReadOnly Property MouseButton As MouseButton

    End Class

    Public Class NodeEventArgs
        Inherits DiagramEventArgs

        Public Sub New(node As DiagramNode, mousePosition As PointF, button As MouseButton)
            MyBase.New(mousePosition, button)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As DiagramNode

    End Class

    Public Class LinkEventArgs
        Inherits DiagramEventArgs

        Public Sub New(link As DiagramLink, mousePosition As PointF, button As MouseButton)
            MyBase.New(mousePosition, button)
            Me.Link = link
        End Sub

        Public ReadOnly Property Link As DiagramLink

    End Class

    ' Settings the designer sets on the view and the diagram. This stand-in only holds them.
    Public Enum Behavior
        Standard = 0
    End Enum
    Public Enum HandlesStyle
        Standard = 0
    End Enum
    Public Enum ControlMouseAction
        Standard = 0
    End Enum
    Public Enum DelKeyAction
        Standard = 0
    End Enum
    Public Enum MouseButtonActions
        None = 0
    End Enum
    Public Enum ModificationStart
        Standard = 0
    End Enum
    Public Enum CellFrameStyle
        Standard = 0
    End Enum
    Public Enum HitTestPriority
        Standard = 0
    End Enum

End Namespace
