' Stand-in for the MindFusion diagramming library (the WinForms view, overview and printing):
' written only from how EVAT calls it, with only those members.
Imports System.Drawing.Printing
Imports MindFusion.Diagramming

Namespace MindFusion.Diagramming.WinForms

    ''' <summary>
    ''' Shows a diagram at ZoomFactor percent, scrolled to ScrollX / ScrollY (document units,
    ''' millimetres). A click hit-tests the diagram and raises its NodeClicked, LinkClicked or
    ''' Clicked event.
    ''' </summary>
    Public Class DiagramView
        Inherits Control

        Private _diagram As Diagram
        Private _zoomFactor As Single = 100
        Private _scrollX As Single
        Private _scrollY As Single

        Public Sub New()
            DoubleBuffered = True
            AllowDrop = True
        End Sub

        Public Property Diagram As Diagram
            Get
                Return _diagram
            End Get
            Set(value As Diagram)
                If _diagram IsNot Nothing Then RemoveHandler _diagram.Changed, AddressOf OnDiagramChanged
                _diagram = value
                If _diagram IsNot Nothing Then AddHandler _diagram.Changed, AddressOf OnDiagramChanged
                OnDiagramChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Raised when the diagram, the zoom or the scroll position changes.
        ''' </summary>
        Friend Event ViewChanged As EventHandler

        Private Sub OnDiagramChanged(sender As Object, e As EventArgs)
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        Public Property ZoomFactor As Single
            Get
                Return _zoomFactor
            End Get
            Set(value As Single)
                If value > 0 Then _zoomFactor = value
                OnDiagramChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ScrollX As Single
            Get
                Return _scrollX
            End Get
            Set(value As Single)
                _scrollX = value
                OnDiagramChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ScrollY As Single
            Get
                Return _scrollY
            End Get
            Set(value As Single)
                _scrollY = value
                OnDiagramChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ' Settings the designer sets; held only.
        Public Property Behavior As Behavior
        Public Property ControlHandlesStyle As HandlesStyle
        Public Property ControlMouseAction As ControlMouseAction
        Public Property DelKeyAction As DelKeyAction
        Public Property MiddleButtonActions As MouseButtonActions
        Public Property RightButtonActions As MouseButtonActions
        Public Property ModificationStart As ModificationStart
        Public Property CounterDiagonalResizeCursor As Cursor
        Public Property DiagonalResizeCursor As Cursor
        Public Property HorizontalResizeCursor As Cursor
        Public Property VerticalResizeCursor As Cursor
        Public Property MoveCursor As Cursor

        Public ReadOnly Property PrintOptions As New PrintOptions

        ''' <summary>
        ''' Pixels per document unit at the current zoom.
        ''' </summary>
        Private ReadOnly Property PixelsPerUnit As Single
            Get
                Return PixelsPerMillimetre(Me) * _zoomFactor / 100
            End Get
        End Property

        Friend Shared Function PixelsPerMillimetre(control As Control) As Single
            Using g As Graphics = control.CreateGraphics
                Return g.DpiX / 25.4!
            End Using
        End Function

        Public Function ClientToDoc(p As Point) As PointF
            Return New PointF(p.X / PixelsPerUnit + _scrollX, p.Y / PixelsPerUnit + _scrollY)
        End Function

        Public Function ClientToDoc(r As Rectangle) As RectangleF
            Return New RectangleF(r.X / PixelsPerUnit + _scrollX, r.Y / PixelsPerUnit + _scrollY, r.Width / PixelsPerUnit, r.Height / PixelsPerUnit)
        End Function

        ''' <summary>
        ''' Zooms and scrolls so that the rectangle (document units) fills the view.
        ''' </summary>
        Public Sub ZoomToRect(r As RectangleF)
            If r.Width <= 0 OrElse r.Height <= 0 OrElse ClientSize.Width <= 0 OrElse ClientSize.Height <= 0 Then Exit Sub
            Dim ppm As Single = PixelsPerMillimetre(Me)
            _zoomFactor = Math.Min(ClientSize.Width / (r.Width * ppm), ClientSize.Height / (r.Height * ppm)) * 100
            _scrollX = r.X + r.Width / 2 - ClientSize.Width / PixelsPerUnit / 2
            _scrollY = r.Y + r.Height / 2 - ClientSize.Height / PixelsPerUnit / 2
            OnDiagramChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Zooms and scrolls so that the whole diagram shows, with a small margin.
        ''' </summary>
        Public Sub ZoomToFit()
            If _diagram Is Nothing Then Exit Sub
            Dim r As RectangleF = _diagram.GetContentBounds
            If r.IsEmpty Then Exit Sub
            r.Inflate(5, 5)
            ZoomToRect(r)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _diagram Is Nothing Then Exit Sub
            e.Graphics.ScaleTransform(PixelsPerUnit, PixelsPerUnit)
            e.Graphics.TranslateTransform(-_scrollX, -_scrollY)
            _diagram.Draw(e.Graphics, ClientToDoc(ClientRectangle))
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            OnDiagramChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Only a click is handled here, and it is always hit-tested. The real DiagramView also
        ''' lets the mouse draw, move and resize items, as its Behavior and ControlMouseAction
        ''' settings direct; this stub only stores those settings.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Focus()
            If _diagram Is Nothing Then Exit Sub
            Dim p As PointF = ClientToDoc(e.Location)
            Dim button As MouseButton = If(e.Button = MouseButtons.Right, MouseButton.Right, If(e.Button = MouseButtons.Middle, MouseButton.Middle, MouseButton.Left))
            _diagram.RaiseClicked(_diagram.HitTest(p, 4 / PixelsPerUnit), p, button)
        End Sub

        ''' <summary>
        ''' Shows a print preview of the diagram, fitted to the page.
        ''' </summary>
        Public Sub PrintPreviewEx()
            Using document As New PrintDocument
                document.DocumentName = PrintOptions.DocumentName
                AddHandler document.PrintPage, AddressOf PrintPage
                Using preview As New PrintPreviewDialog With {.Document = document}
                    preview.ShowDialog(Me)
                End Using
            End Using
        End Sub

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            If _diagram Is Nothing Then Exit Sub
            Dim content As RectangleF = _diagram.GetContentBounds
            If content.IsEmpty Then Exit Sub
            content.Inflate(5, 5)
            ' Page units are hundredths of an inch.
            Dim pageScale As Single = Math.Min(1, Math.Min(e.MarginBounds.Width / (content.Width / 0.254!), e.MarginBounds.Height / (content.Height / 0.254!))) / 0.254!
            e.Graphics.TranslateTransform(e.MarginBounds.X, e.MarginBounds.Y)
            e.Graphics.ScaleTransform(pageScale, pageScale)
            e.Graphics.TranslateTransform(-content.X, -content.Y)
            _diagram.Draw(e.Graphics, content)
        End Sub

    End Class

    Public Class PrintOptions
        Public Property DocumentName As String = String.Empty
    End Class

    ''' <summary>
    ''' A thumbnail of the diagram shown in a DiagramView, with the part the view shows outlined.
    ''' </summary>
    Public Class Overview
        Inherits Control

        Private _view As DiagramView

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Property DiagramView As DiagramView
            Get
                Return _view
            End Get
            Set(value As DiagramView)
                If _view IsNot Nothing Then RemoveHandler _view.ViewChanged, AddressOf OnViewChanged
                _view = value
                If _view IsNot Nothing Then AddHandler _view.ViewChanged, AddressOf OnViewChanged
                Invalidate()
            End Set
        End Property

        Public Property SmoothingMode As Drawing2D.SmoothingMode

        ''' <summary>
        ''' True: the whole diagram is scaled into the control.
        ''' </summary>
        Public Property FitAll As Boolean

        Private Sub OnViewChanged(sender As Object, e As EventArgs)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _view Is Nothing OrElse _view.Diagram Is Nothing Then Exit Sub
            Dim content As RectangleF = _view.Diagram.GetContentBounds
            If content.IsEmpty Then Exit Sub
            content.Inflate(5, 5)
            Dim s As Single = DiagramView.PixelsPerMillimetre(Me) * 0.1!
            If FitAll Then s = Math.Min(ClientSize.Width / content.Width, ClientSize.Height / content.Height)
            If s <= 0 Then Exit Sub
            e.Graphics.ScaleTransform(s, s)
            e.Graphics.TranslateTransform(-content.X, -content.Y)
            _view.Diagram.Draw(e.Graphics, content)
            e.Graphics.SmoothingMode = SmoothingMode
            Using frame As New Pen(Color.Red, 0)
                Dim r As RectangleF = _view.ClientToDoc(_view.ClientRectangle)
                e.Graphics.DrawRectangle(frame, r.X, r.Y, r.Width, r.Height)
            End Using
        End Sub

    End Class

End Namespace
