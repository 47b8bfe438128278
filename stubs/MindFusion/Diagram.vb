' Stand-in for the MindFusion diagramming library (the diagram): written only from how EVAT calls
' it, with only those members.
Imports System.Globalization
Imports System.Xml
Imports MindFusion.Drawing

Namespace MindFusion.Diagramming

    ''' <summary>
    ''' A drawing of nodes (shapes and containers) and the links between them. Its views show it
    ''' and report clicks on it through its events.
    ''' </summary>
    Public Class Diagram
        Inherits System.ComponentModel.Component

        Public Event Clicked As EventHandler(Of DiagramEventArgs)
        Public Event NodeClicked As EventHandler(Of NodeEventArgs)
        Public Event LinkClicked As EventHandler(Of LinkEventArgs)

        ''' <summary>
        ''' Raised whenever something the views show has changed.
        ''' </summary>
        Friend Event Changed As EventHandler

        Private _showGrid As Boolean
        Private _gridSizeX As Single = 4
        Private _gridSizeY As Single = 4
        Private _backBrush As Brush = New SolidBrush(Color.White)

        Public Sub New()
            Nodes = New DiagramItemCollection(Of DiagramNode)(Me)
            Links = New DiagramItemCollection(Of DiagramLink)(Me)
            Selection = New Selection(Me)
        End Sub

        Public ReadOnly Property Nodes As DiagramItemCollection(Of DiagramNode)
        Public ReadOnly Property Links As DiagramItemCollection(Of DiagramLink)
        Public ReadOnly Property Selection As Selection

        Public Property ShowGrid As Boolean
            Get
                Return _showGrid
            End Get
            Set(value As Boolean)
                _showGrid = value
                OnChanged()
            End Set
        End Property

        ''' <summary>
        ''' Nothing here snaps items to the grid. The library, by contrast, aligns nodes to grid
        ''' points when this is set and the user draws or moves them.
        ''' </summary>
        Public Property AlignToGrid As Boolean

        Public Property GridSizeX As Single
            Get
                Return _gridSizeX
            End Get
            Set(value As Single)
                _gridSizeX = value
                OnChanged()
            End Set
        End Property

        Public Property GridSizeY As Single
            Get
                Return _gridSizeY
            End Get
            Set(value As Single)
                _gridSizeY = value
                OnChanged()
            End Set
        End Property

        Public Property BackBrush As Brush
            Get
                Return _backBrush
            End Get
            Set(value As Brush)
                _backBrush = value
                OnChanged()
            End Set
        End Property

        ' Defaults for new items and settings the designer sets; held only.
        Public Property AllowSplitLinks As Boolean
        Public Property CellFrameStyle As CellFrameStyle
        Public Property ContainerCaption As String = String.Empty
        Public Property HitTestPriority As HitTestPriority
        Public Property LinkBrush As Brush = New SolidBrush(Color.SteelBlue)
        ''' <summary>
        ''' New links never receive this head shape here. LoadFromString copies only
        ''' LinkHeadShapeSize, and drawing ignores head shapes. The library gives each new link this
        ''' shape as its default head.
        ''' </summary>
        Public Property LinkHeadShape As Shape = Shape.FromId("Triangle")
        Public Property LinkHeadShapeSize As Single = 3

        Friend Iterator Function AllItems() As IEnumerable(Of DiagramItem)
            For Each n As DiagramNode In Nodes
                Yield n
            Next
            For Each l As DiagramLink In Links
                Yield l
            Next
        End Function

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' The first node whose Tag equals the given one, or Nothing.
        ''' </summary>
        Public Function FindNode(tag As Object) As DiagramNode
            For Each n As DiagramNode In Nodes
                If Object.Equals(n.Tag, tag) Then Return n
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Raises the click event that fits the item: NodeClicked for a node, LinkClicked for a
        ''' link, Clicked for Nothing.
        ''' </summary>
        Public Sub RaiseClicked(item As DiagramItem, mousePosition As PointF, button As MouseButton)
            If TypeOf item Is DiagramNode Then
                RaiseEvent NodeClicked(Me, New NodeEventArgs(CType(item, DiagramNode), mousePosition, button))
            ElseIf TypeOf item Is DiagramLink Then
                RaiseEvent LinkClicked(Me, New LinkEventArgs(CType(item, DiagramLink), mousePosition, button))
            Else
                RaiseEvent Clicked(Me, New DiagramEventArgs(mousePosition, button))
            End If
        End Sub

        ''' <summary>
        ''' The item under a point: a shape first, then a link, then the innermost container.
        ''' </summary>
        Friend Function HitTest(p As PointF, tolerance As Single) As DiagramItem
            For i As Integer = Nodes.Count - 1 To 0 Step -1
                If TypeOf Nodes(i) Is ShapeNode AndAlso Nodes(i).Bounds.Contains(p) Then Return Nodes(i)
            Next
            For Each l As DiagramLink In Links
                If DistanceToSegment(p, l.Origin.GetCenter, l.Destination.GetCenter) <= tolerance Then Return l
            Next
            Dim found As ContainerNode = Nothing
            For Each n As DiagramNode In Nodes
                If TypeOf n Is ContainerNode AndAlso n.Bounds.Contains(p) Then
                    If found Is Nothing OrElse found.Bounds.Contains(n.Bounds) Then found = n
                End If
            Next
            Return found
        End Function

        Private Shared Function DistanceToSegment(p As PointF, a As PointF, b As PointF) As Single
            Dim dx As Single = b.X - a.X, dy As Single = b.Y - a.Y
            Dim lengthSquared As Single = dx * dx + dy * dy
            Dim t As Single = If(lengthSquared = 0, 0, Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / lengthSquared)))
            Dim cx As Single = a.X + t * dx - p.X, cy As Single = a.Y + t * dy - p.Y
            Return CSng(Math.Sqrt(cx * cx + cy * cy))
        End Function

        ''' <summary>
        ''' The smallest rectangle holding every node.
        ''' </summary>
        Friend Function GetContentBounds() As RectangleF
            Dim r As RectangleF = RectangleF.Empty
            For Each n As DiagramNode In Nodes
                r = If(r.IsEmpty, n.Bounds, RectangleF.Union(r, n.Bounds))
            Next
            Return r
        End Function

#Region "Saving and loading"

        ''' <summary>
        ''' Writes the diagram as one DiagramItems element: its grid and background, then each node
        ''' and each link with its kind, bounds, texts, colours, container and Tag (as text).
        ''' </summary>
        Public Function SaveToString() As String
            Dim xd As New XmlDocument
            Dim root As XmlElement = xd.CreateElement("DiagramItems")
            xd.AppendChild(root)
            root.SetAttribute("ShowGrid", _showGrid.ToString)
            root.SetAttribute("AlignToGrid", AlignToGrid.ToString)
            root.SetAttribute("GridSizeX", _gridSizeX.ToString(CultureInfo.InvariantCulture))
            root.SetAttribute("GridSizeY", _gridSizeY.ToString(CultureInfo.InvariantCulture))
            root.SetAttribute("BackColor", ColorOf(_backBrush))

            For Each n As DiagramNode In Nodes
                Dim xn As XmlElement = xd.CreateElement(If(TypeOf n Is ContainerNode, "Container", "Shape"))
                root.AppendChild(xn)
                Dim b As RectangleF = n.Bounds
                xn.SetAttribute("Bounds", String.Join(" ", {b.X, b.Y, b.Width, b.Height}.Select(Function(v) v.ToString(CultureInfo.InvariantCulture))))
                If TypeOf n Is ContainerNode Then
                    xn.SetAttribute("Caption", CType(n, ContainerNode).Caption)
                    xn.SetAttribute("CaptionColor", SolidBrush.FormatColor(CType(n, ContainerNode).CaptionColor))
                Else
                    xn.SetAttribute("Text", CType(n, ShapeNode).Text)
                    xn.SetAttribute("Shape", CType(n, ShapeNode).Shape.Id)
                End If
                If n.Container IsNot Nothing Then xn.SetAttribute("Container", Nodes.IndexOf(n.Container).ToString)
                SaveCommon(n, xn)
            Next
            For Each l As DiagramLink In Links
                Dim xl As XmlElement = xd.CreateElement("Link")
                root.AppendChild(xl)
                xl.SetAttribute("Origin", Nodes.IndexOf(l.Origin).ToString)
                xl.SetAttribute("Destination", Nodes.IndexOf(l.Destination).ToString)
                xl.SetAttribute("Text", l.Text)
                SaveCommon(l, xl)
            Next
            Return root.OuterXml
        End Function

        Private Shared Sub SaveCommon(item As DiagramItem, xe As XmlElement)
            xe.SetAttribute("Brush", ColorOf(item.Brush))
            xe.SetAttribute("PenColor", SolidBrush.FormatColor(item.Pen.Color))
            xe.SetAttribute("PenWidth", item.Pen.Width.ToString(CultureInfo.InvariantCulture))
            xe.SetAttribute("TextColor", SolidBrush.FormatColor(item.TextColor))
            If item.Tag IsNot Nothing Then xe.SetAttribute("Tag", item.Tag.ToString)
        End Sub

        Private Shared Function ColorOf(brush As Brush) As String
            Return SolidBrush.FormatColor(CType(brush, SolidBrush).Color)
        End Function

        ''' <summary>
        ''' Replaces the whole diagram with the one in the text written by SaveToString.
        ''' </summary>
        Public Sub LoadFromString(str As String)
            Dim xd As New XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(str)
            Dim root As XmlElement = xd.DocumentElement

            Dim newNodes As New List(Of DiagramNode)
            Dim containers As New List(Of String)
            Dim newLinks As New List(Of DiagramLink)
            For Each xe As XmlElement In root.ChildNodes.OfType(Of XmlElement)
                Select Case xe.Name
                    Case "Container", "Shape"
                        Dim n As DiagramNode
                        If xe.Name = "Container" Then
                            n = New ContainerNode With {.Caption = xe.GetAttribute("Caption"), .CaptionColor = ColorAttribute(xe, "CaptionColor", Color.Black)}
                        Else
                            n = New ShapeNode With {.Text = xe.GetAttribute("Text"), .Shape = Shape.FromId(If(xe.HasAttribute("Shape"), xe.GetAttribute("Shape"), "Rectangle"))}
                        End If
                        Dim v As Single() = xe.GetAttribute("Bounds").Split(" "c).Select(Function(s) Single.Parse(s, CultureInfo.InvariantCulture)).ToArray
                        n.Bounds = New RectangleF(v(0), v(1), v(2), v(3))
                        LoadCommon(n, xe)
                        newNodes.Add(n)
                        containers.Add(xe.GetAttribute("Container"))
                    Case "Link"
                        Dim l As New DiagramLink With {.Text = xe.GetAttribute("Text"), .HeadShapeSize = LinkHeadShapeSize}
                        l.Origin = newNodes(Integer.Parse(xe.GetAttribute("Origin")))
                        l.Destination = newNodes(Integer.Parse(xe.GetAttribute("Destination")))
                        LoadCommon(l, xe)
                        If Not xe.HasAttribute("Brush") Then l.Brush = LinkBrush
                        newLinks.Add(l)
                End Select
            Next
            For i As Integer = 0 To newNodes.Count - 1
                If containers(i) <> String.Empty Then newNodes(i).Container = newNodes(Integer.Parse(containers(i)))
            Next

            Nodes.Clear()
            Links.Clear()
            For Each n As DiagramNode In newNodes
                Nodes.Add(n)
            Next
            For Each l As DiagramLink In newLinks
                Links.Add(l)
            Next
            _showGrid = root.GetAttribute("ShowGrid") = Boolean.TrueString
            AlignToGrid = root.GetAttribute("AlignToGrid") = Boolean.TrueString
            If root.HasAttribute("GridSizeX") Then _gridSizeX = Single.Parse(root.GetAttribute("GridSizeX"), CultureInfo.InvariantCulture)
            If root.HasAttribute("GridSizeY") Then _gridSizeY = Single.Parse(root.GetAttribute("GridSizeY"), CultureInfo.InvariantCulture)
            _backBrush = New SolidBrush(ColorAttribute(root, "BackColor", Color.White))
            OnChanged()
        End Sub

        Private Shared Sub LoadCommon(item As DiagramItem, xe As XmlElement)
            item.Brush = New SolidBrush(ColorAttribute(xe, "Brush", Color.White))
            Dim width As Single = 0.2!
            If xe.HasAttribute("PenWidth") Then width = Single.Parse(xe.GetAttribute("PenWidth"), CultureInfo.InvariantCulture)
            item.Pen = New Pen(ColorAttribute(xe, "PenColor", Color.Black), width)
            item.TextColor = ColorAttribute(xe, "TextColor", Color.Black)
            If xe.HasAttribute("Tag") Then item.Tag = xe.GetAttribute("Tag")
        End Sub

        Private Shared Function ColorAttribute(xe As XmlElement, name As String, defaultColor As Color) As Color
            If Not xe.HasAttribute(name) Then Return defaultColor
            Return SolidBrush.ParseColor(xe.GetAttribute(name))
        End Function

#End Region

#Region "Drawing"

        ''' <summary>
        ''' Draws the diagram in document units (millimetres) on the graphics as it is set up.
        ''' </summary>
        Friend Sub Draw(g As Graphics, visible As RectangleF)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using back As New System.Drawing.SolidBrush(CType(_backBrush, SolidBrush).Color)
                g.FillRectangle(back, visible)
            End Using
            If _showGrid AndAlso _gridSizeX > 0 AndAlso _gridSizeY > 0 Then
                Using gridPen As New System.Drawing.Pen(Color.Gainsboro, 0)
                    Dim x As Single = CSng(Math.Floor(visible.Left / _gridSizeX) * _gridSizeX)
                    While x <= visible.Right
                        g.DrawLine(gridPen, x, visible.Top, x, visible.Bottom)
                        x += _gridSizeX
                    End While
                    Dim y As Single = CSng(Math.Floor(visible.Top / _gridSizeY) * _gridSizeY)
                    While y <= visible.Bottom
                        g.DrawLine(gridPen, visible.Left, y, visible.Right, y)
                        y += _gridSizeY
                    End While
                End Using
            End If

            For Each n As DiagramNode In Nodes.OfType(Of ContainerNode)
                DrawNode(g, n)
            Next
            For Each l As DiagramLink In Links
                DrawLink(g, l)
            Next
            For Each n As DiagramNode In Nodes.OfType(Of ShapeNode)
                DrawNode(g, n)
            Next
        End Sub

        Private Shared Sub DrawNode(g As Graphics, n As DiagramNode)
            Dim r As RectangleF = n.Bounds
            Dim path As Drawing2D.GraphicsPath = If(TypeOf n Is ShapeNode, CType(n, ShapeNode).Shape.GetPath(r), Shape.FromId("Rectangle").GetPath(r))
            Using path
                Using shadow As New System.Drawing.SolidBrush(CType(n.ShadowBrush, SolidBrush).Color)
                    g.TranslateTransform(n.ShadowOffsetX, n.ShadowOffsetY)
                    g.FillPath(shadow, path)
                    g.TranslateTransform(-n.ShadowOffsetX, -n.ShadowOffsetY)
                End Using
                Using fill As New System.Drawing.SolidBrush(CType(n.Brush, SolidBrush).Color), outline As System.Drawing.Pen = n.Pen.ToGdiPen
                    g.FillPath(fill, path)
                    g.DrawPath(outline, path)
                End Using
            End Using
            Using textBrush As New System.Drawing.SolidBrush(n.TextColor), font As Font = WorldFont(n.Font)
                If TypeOf n Is ContainerNode Then
                    Dim c As ContainerNode = n
                    Using captionBrush As New System.Drawing.SolidBrush(c.CaptionColor), format As New StringFormat With {.Alignment = StringAlignment.Center}
                        g.DrawString(c.Caption, font, captionBrush, r, format)
                    End Using
                Else
                    Using format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                        g.DrawString(CType(n, ShapeNode).Text, font, textBrush, r, format)
                    End Using
                End If
            End Using
            If n.Selected Then DrawSelection(g, r)
        End Sub

        ''' <summary>
        ''' Each link is drawn as one straight segment between the borders of its end nodes, with a
        ''' filled triangle head whatever its HeadShape. The library draws a link's segments in its
        ''' style and with the head shape it was given.
        ''' </summary>
        Private Shared Sub DrawLink(g As Graphics, l As DiagramLink)
            Dim a As PointF = l.Origin.GetCenter, b As PointF = l.Destination.GetCenter
            a = BorderPoint(l.Origin.Bounds, a, b)
            b = BorderPoint(l.Destination.Bounds, b, a)
            Using linePen As System.Drawing.Pen = l.Pen.ToGdiPen, head As New System.Drawing.SolidBrush(CType(l.Brush, SolidBrush).Color)
                g.DrawLine(linePen, a, b)
                Dim length As Single = CSng(Math.Sqrt((b.X - a.X) ^ 2 + (b.Y - a.Y) ^ 2))
                If length > 0 Then
                    Dim ux As Single = (b.X - a.X) / length, uy As Single = (b.Y - a.Y) / length
                    Dim s As Single = l.HeadShapeSize
                    g.FillPolygon(head, {b, New PointF(b.X - ux * s - uy * s / 2, b.Y - uy * s + ux * s / 2), New PointF(b.X - ux * s + uy * s / 2, b.Y - uy * s - ux * s / 2)})
                End If
                If Not String.IsNullOrEmpty(l.Text) Then
                    Using textBrush As New System.Drawing.SolidBrush(l.TextColor), font As Font = WorldFont(l.Font)
                        g.DrawString(l.Text, font, textBrush, (a.X + b.X) / 2, (a.Y + b.Y) / 2)
                    End Using
                End If
            End Using
            If l.Selected Then DrawSelection(g, RectangleF.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y)))
        End Sub

        ''' <summary>
        ''' Where the line from the centre towards the other point leaves the rectangle.
        ''' </summary>
        Private Shared Function BorderPoint(r As RectangleF, center As PointF, toward As PointF) As PointF
            Dim dx As Single = toward.X - center.X, dy As Single = toward.Y - center.Y
            If dx = 0 AndAlso dy = 0 Then Return center
            Dim t As Single = Math.Min(If(dx = 0, Single.MaxValue, r.Width / 2 / Math.Abs(dx)), If(dy = 0, Single.MaxValue, r.Height / 2 / Math.Abs(dy)))
            t = Math.Min(t, 1)
            Return New PointF(center.X + dx * t, center.Y + dy * t)
        End Function

        ''' <summary>
        ''' The font sized in document units (millimetres), so that it scales with the drawing.
        ''' </summary>
        Private Shared Function WorldFont(font As Font) As Font
            Return New Font(font.FontFamily, font.SizeInPoints * 25.4! / 72, font.Style, GraphicsUnit.World)
        End Function

        Private Shared Sub DrawSelection(g As Graphics, r As RectangleF)
            Using marker As New System.Drawing.Pen(Color.DodgerBlue, 0.6!) With {.DashStyle = Drawing2D.DashStyle.Dash}
                g.DrawRectangle(marker, r.X - 1, r.Y - 1, r.Width + 2, r.Height + 2)
            End Using
        End Sub

#End Region

    End Class

End Namespace
