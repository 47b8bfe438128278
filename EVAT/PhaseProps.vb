' Gives a property grid the properties of a stage (a Phase model object) and its ContainerNode on
' the diagram. Name writes the Phase, and the appearance properties write the ContainerNode. Each
' setter then raises PropertyChanged with both objects and the property name. It follows the same
' rules as NodeProps but has its own event and Define, uses the container's Caption and
' CaptionColor where a shape uses Text, and has no shape properties.
Imports System.ComponentModel
Imports ALNETO.ProcessNetwork
Imports MindFusion.Diagramming
Imports MindFusion.Drawing

''' <summary>
''' Does not inherit NodeProps; both fields stay Nothing until Define runs, so Define must come
''' before any property access.
''' </summary>
Public Class PhaseProps
    Protected _phase As Phase = Nothing
    Protected _containerNode As ContainerNode = Nothing

    ''' <summary>
    ''' The signature matches the NodeProps event, so one handler method can serve both node and
    ''' stage adapters.
    ''' </summary>
    Public Event PropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
    Protected Overridable Sub OnPropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
        RaiseEvent PropertyChanged(modelObject, diagramObject, propertyName)
    End Sub

    ''' <summary>
    ''' Define can be called again to rebind to another stage; rebinding raises no event.
    ''' </summary>
    Public Sub Define(ByVal phase As Phase, ByVal containerNode As ContainerNode)
        _phase = phase
        _containerNode = containerNode
    End Sub

    <Category("Stage")> _
    <[ReadOnly](True)> _
    <Description("The name of the stage.")> _
    <DisplayName("Name")> _
    Public Property Name() As String
        Get
            Return _phase.Name
        End Get
        Set(ByVal value As String)
            ' Blank or Nothing names are rejected without a change or an event.
            If Not String.IsNullOrWhiteSpace(value) Then
                _phase.Name = value
                ' The caption is rewritten only while it is visible, so a hidden stage name stays
                ' hidden after a rename.
                If Not String.IsNullOrWhiteSpace(_containerNode.Caption) Then _containerNode.Caption = _phase.Name
                OnPropertyChanged(_phase, _containerNode, "Name")
            End If
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("Show or hide stage name on diagram.")> _
    <DisplayName("Display Name?")> _
    Public Property DisplayName() As Boolean
        Get
            ' Whether the name is shown is derived from the caption being non-blank, not stored.
            Return Not String.IsNullOrWhiteSpace(_containerNode.Caption)
        End Get
        Set(ByVal value As Boolean)
            ' Showing copies the phase name into the caption; a blank phase name leaves the getter
            ' reporting False.
            If value Then
                _containerNode.Caption = _phase.Name
            Else
                _containerNode.Caption = String.Empty
            End If
            OnPropertyChanged(_phase, _containerNode, "DisplayName")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The brush used to fill the stage.")> _
    <DisplayName("Brush")> _
    Public Property Brush() As MindFusion.Drawing.Brush
        Get
            Return _containerNode.Brush
        End Get
        Set(ByVal value As MindFusion.Drawing.Brush)
            _containerNode.Brush = value
            OnPropertyChanged(_phase, _containerNode, "Brush")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The color used to fill the shadow of the stage.")> _
    <DisplayName("Shadow Color")> _
    Public Property ShadowColor() As Color
        Get
            ' Works only while the shadow brush is a SolidBrush; the setter below always installs
            ' one.
            Return CType(_containerNode.ShadowBrush, MindFusion.Drawing.SolidBrush).Color
        End Get
        Set(ByVal value As Color)
            _containerNode.ShadowBrush = New MindFusion.Drawing.SolidBrush(value)
            OnPropertyChanged(_phase, _containerNode, "ShadowColor")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The horizontal offset of the shadow.")> _
    <DisplayName("Shadow X Offset")> _
    Public Property ShadowOffsetX() As Single
        Get
            Return _containerNode.ShadowOffsetX
        End Get
        Set(ByVal value As Single)
            ' Negative offsets become 0 before storing; the Y offset and the outline width follow
            ' the same rule.
            If value < 0 Then value = 0
            _containerNode.ShadowOffsetX = value
            OnPropertyChanged(_phase, _containerNode, "ShadowOffsetX")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The vertical offset of the shadow.")> _
    <DisplayName("Shadow Y Offset")> _
    Public Property ShadowOffsetY() As Single
        Get
            Return _containerNode.ShadowOffsetY
        End Get
        Set(ByVal value As Single)
            If value < 0 Then value = 0
            _containerNode.ShadowOffsetY = value
            OnPropertyChanged(_phase, _containerNode, "ShadowOffsetY")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The color used to draw the outline of the stage.")> _
    <DisplayName("Outline Color")> _
    Public Property OutlineColor() As Color
        Get
            Return _containerNode.Pen.Color
        End Get
        Set(ByVal value As Color)
            _containerNode.Pen.Color = value
            ' Reassigning the mutated Pen makes the container's Pen setter run after the in-place
            ' colour change.
            _containerNode.Pen = _containerNode.Pen
            OnPropertyChanged(_phase, _containerNode, "OutlineColor")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The outline width of the stage.")> _
    <DisplayName("Outline Width")> _
    Public Property OutlineWidth() As Single
        Get
            Return _containerNode.Pen.Width
        End Get
        Set(ByVal value As Single)
            If value < 0 Then value = 0
            _containerNode.Pen.Width = value
            _containerNode.Pen = _containerNode.Pen
            OnPropertyChanged(_phase, _containerNode, "OutlineWidth")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The color used to display the text of the stage.")> _
    <DisplayName("Text Color")> _
    Public Property TextColor() As Color
        Get
            ' For a stage, "Text Color" is the container's caption colour.
            Return _containerNode.CaptionColor
        End Get
        Set(ByVal value As Color)
            _containerNode.CaptionColor = value
            OnPropertyChanged(_phase, _containerNode, "TextColor")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The font used to display the text of the stage.")> _
    <DisplayName("Font")> _
    Public Property Font() As Font
        Get
            Return _containerNode.Font
        End Get
        Set(ByVal value As Font)
            _containerNode.Font = value
            OnPropertyChanged(_phase, _containerNode, "Font")
        End Set
    End Property

End Class
