' Presents a process-network Link and its DiagramLink to a property grid. Define binds both
' objects and must run before any property is touched. Name writes to the model link and mirrors
' the new name into the diagram text, while every other property reads and writes only the
' DiagramLink's text, pen, brushes, shadow and head. Setters that change a value raise
' PropertyChanged with the Link, the DiagramLink and the property name. Every property carries
' ReadOnly(True), so a property grid shows them as read-only even though the setters work when
' called from code.
Imports System.ComponentModel
Imports ALNETO.ProcessNetwork
Imports MindFusion.Diagramming
Imports MindFusion.Drawing

Public Class LinkProps
    ''' <summary>
    ''' The model link whose Name this class edits; it is Nothing until Define is called.
    ''' </summary>
    Protected _link As Link = Nothing
    ''' <summary>
    ''' The diagram link that holds all visual state, including the displayed text; it is Nothing
    ''' until Define is called.
    ''' </summary>
    Protected _diagramLink As DiagramLink = Nothing

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Both objects must be non-null before any getter runs, because every property dereferences
    ''' one or both of them.
    ''' </summary>
    Public Sub Define(ByVal link As Link, ByVal diagramLink As DiagramLink)
        Me._link = link
        Me._diagramLink = diagramLink
    End Sub

    ''' <summary>
    ''' The name of the link.
    ''' </summary>
    <CategoryAttribute("Link"), _
    DisplayName("Name"), _
    [ReadOnly](True), _
    Description("The name of the link.")> _
    Public Property Name() As String
        Get
            Return _link.Name
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrWhiteSpace(value) Then
                _link.Name = value
                ' The diagram text is refreshed only while the name is shown. An empty text means
                ' the name is hidden, so renaming a link does not make its name appear.
                If Not String.IsNullOrWhiteSpace(_diagramLink.Text) Then _diagramLink.Text = _link.Name
                OnPropertyChanged(_link, _diagramLink, "Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Determines whether to show the Name on the link diagram.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Display Name?"), _
    [ReadOnly](True), _
    Description("Show or hide link name on diagram.")> _
    Public Property DisplayName() As Boolean
        Get
            ' There is no separate flag: the name counts as shown whenever the diagram text is
            ' non-blank.
            Return Not String.IsNullOrWhiteSpace(_diagramLink.Text)
        End Get
        Set(ByVal value As Boolean)
            ' Showing the name copies the current name into the text. If that name were
            ' whitespace, the getter would still report False.
            If value Then
                _diagramLink.Text = _link.Name
            Else
                _diagramLink.Text = String.Empty
            End If
            OnPropertyChanged(_link, _diagramLink, "DisplayName")
        End Set
    End Property

    ''' <summary>
    ''' The color used to draw the link.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Color"), _
    [ReadOnly](True), _
    Description("The color used to draw the link.")> _
    Public Property Color() As Color
        Get
            Return _diagramLink.Pen.Color
        End Get
        Set(ByVal value As Color)
            _diagramLink.Pen.Color = value
            ' The pen was changed in place, so assigning it back passes it through the
            ' DiagramLink's Pen setter. Width and Style follow the same pattern.
            _diagramLink.Pen = _diagramLink.Pen
            OnPropertyChanged(_link, _diagramLink, "Color")
        End Set
    End Property

    ''' <summary>
    ''' The color used to display the text of the link.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Text Color"), _
    [ReadOnly](True), _
    Description("The color used to display the text of the link.")> _
    Public Property TextColor() As Color
        Get
            Return _diagramLink.TextColor
        End Get
        Set(ByVal value As Color)
            _diagramLink.TextColor = value
            OnPropertyChanged(_link, _diagramLink, "TextColor")
        End Set
    End Property

    ''' <summary>
    ''' The color used to paint the shadow of the link.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Shadow Color"), _
    [ReadOnly](True), _
    Description("The color used to paint the shadow of the link.")> _
    Public Property ShadowColor() As Color
        Get
            ' The getter assumes the shadow brush is a SolidBrush, and any other brush type makes
            ' the cast throw. Setting the colour installs a new SolidBrush, so the cast holds
            ' after any set.
            Return DirectCast(_diagramLink.ShadowBrush, SolidBrush).Color
        End Get
        Set(ByVal value As Color)
            _diagramLink.ShadowBrush = New SolidBrush(value)
            OnPropertyChanged(_link, _diagramLink, "ShadowColor")
        End Set
    End Property

    ''' <summary>
    ''' The horizontal offset of the link shadow.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Shadow X Offset"), _
    [ReadOnly](True), _
    Description("The horizontal offset of the shadow.")> _
    Public Property ShadowOffsetX() As Single
        Get
            Return _diagramLink.ShadowOffsetX
        End Get
        Set(ByVal value As Single)
            ' Negative offsets are clamped to zero, so -3 is stored as 0 while 2.5 passes through
            ' unchanged. ShadowOffsetY does the same.
            If value < 0 Then value = 0
            _diagramLink.ShadowOffsetX = value
            OnPropertyChanged(_link, _diagramLink, "ShadowOffsetX")
        End Set
    End Property

    ''' <summary>
    ''' The vertical offset of the link shadow.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Shadow Y Offset"), _
    [ReadOnly](True), _
    Description("The vertical offset of the shadow.")> _
    Public Property ShadowOffsetY() As Single
        Get
            Return _diagramLink.ShadowOffsetY
        End Get
        Set(ByVal value As Single)
            If value < 0 Then value = 0
            _diagramLink.ShadowOffsetY = value
            OnPropertyChanged(_link, _diagramLink, "ShadowOffsetY")
        End Set
    End Property

    ''' <summary>
    ''' The width of the link.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Width"), _
    [ReadOnly](True), _
    Description("The width of the link.")> _
    Public Property Width() As Single
        Get
            Return _diagramLink.Pen.Width
        End Get
        Set(ByVal value As Single)
            ' Unlike the shadow offsets, the width is passed to the pen without clamping.
            _diagramLink.Pen.Width = value
            _diagramLink.Pen = _diagramLink.Pen
            OnPropertyChanged(_link, _diagramLink, "Width")
        End Set
    End Property

    ''' <summary>
    ''' The style used to draw the link.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Style"), _
    [ReadOnly](True), _
    Description("The style of the link.")> _
    Public Property Style() As System.Drawing.Drawing2D.DashStyle
        Get
            Return _diagramLink.Pen.DashStyle
        End Get
        Set(ByVal value As System.Drawing.Drawing2D.DashStyle)
            _diagramLink.Pen.DashStyle = value
            _diagramLink.Pen = _diagramLink.Pen
            OnPropertyChanged(_link, _diagramLink, "Style")
        End Set
    End Property

    ''' <summary>
    ''' The head shape of the link.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Head Shape"), _
    [ReadOnly](True), _
    Description("The arrowhead shape of the link.")> _
    Public Property HeadShape() As Shape
        Get
            Return _diagramLink.HeadShape
        End Get
        Set(ByVal value As Shape)
            _diagramLink.HeadShape = value
            OnPropertyChanged(_link, _diagramLink, "HeadShape")
        End Set
    End Property

    ''' <summary>
    ''' The color of the head shape of the link.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayName("Head Color"), _
    [ReadOnly](True), _
    Description("The color of the arrowhead shape of the link.")> _
    Public Property HeadColor() As Color
        Get
            ' The arrowhead colour lives in the link's Brush. As with ShadowColor, the cast
            ' assumes a solid brush, and the setter replaces the brush with a new SolidBrush.
            Return DirectCast(_diagramLink.Brush, MindFusion.Drawing.SolidBrush).Color
        End Get
        Set(ByVal value As Color)
            _diagramLink.Brush = New SolidBrush(value)
            OnPropertyChanged(_link, _diagramLink, "HeadColor")
        End Set
    End Property

    ''' <summary>
    ''' The size of the head shape of the link.
    ''' </summary>
    <CategoryAttribute("Appearance"), _
    DisplayNameAttribute("HeadSize"), _
    [ReadOnly](True), _
    DescriptionAttribute("The size of the arrowhead shape of the link.")> _
    Public Property HeadSize() As Single
        Get
            Return _diagramLink.HeadShapeSize
        End Get
        Set(ByVal value As Single)
            ' The value goes to the DiagramLink's HeadShapeSize exactly as given, with no range
            ' check.
            _diagramLink.HeadShapeSize = value
            OnPropertyChanged(_link, _diagramLink, "HeadSize")
        End Set
    End Property

    ''' <summary>
    ''' Listeners receive the model Link, the DiagramLink and the property's name as a string, for
    ''' example "Width".
    ''' </summary>
    Public Event PropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)

    ''' <summary>
    ''' Raise the PropertyChanged event.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
        RaiseEvent PropertyChanged(modelObject, diagramObject, propertyName)
    End Sub
End Class
