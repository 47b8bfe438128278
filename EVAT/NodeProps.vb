' Adapts a process-network model node and its diagram ShapeNode into one set of annotated
' properties for a property grid. Name reads and writes the model node, while every other property
' reads and writes the ShapeNode. Each setter first stores the value, then calls OnPropertyChanged
' with the model object, the diagram object and the property's own name, so one PropertyChanged
' handler can update both sides. A subclass must assign the two protected fields before any
' property is used.
Imports System.ComponentModel
Imports ALNETO.ProcessNetwork
Imports MindFusion.Diagramming

''' <summary>
''' Every accessor dereferences _node or _shapeNode, so a derived class must set both (the Define
''' methods below do) before any access; otherwise the call throws a NullReferenceException.
''' </summary>
Public MustInherit Class NodeProps
    Protected _node As Node = Nothing
    Protected _shapeNode As ShapeNode = Nothing

    ''' <summary>
    ''' The arguments are the model object, the diagram object and a string equal to the name of the
    ''' property that changed, so a handler can tell which change happened.
    ''' </summary>
    Public Event PropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
    ''' <summary>
    ''' Each setter calls this only after writing the new value, so handlers see the updated state;
    ''' being Overridable lets a derived class intercept every change.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(ByVal modelObject As Object, ByVal diagramObject As Object, ByVal propertyName As String)
        RaiseEvent PropertyChanged(modelObject, diagramObject, propertyName)
    End Sub

    ''' <summary>
    ''' ReadOnlyAttribute(True), here and on the properties below, makes a PropertyGrid show the
    ''' value without letting the user edit it; the setters can still be called from code.
    ''' </summary>
    <Category("Node")> _
    <[ReadOnly](True)> _
    <Description("The name of the node.")> _
    <DisplayName("Name")> _
    Public Property Name() As String
        Get
            Return _node.Name
        End Get
        Set(ByVal value As String)
            ' A Nothing, empty or whitespace-only name is ignored silently: nothing changes and no
            ' event is raised.
            If Not String.IsNullOrWhiteSpace(value) Then
                _node.Name = value
                ' The shape text is refreshed only while the name is shown, so a hidden name stays
                ' hidden; e.g. with Text "" and a new name "Pump", Text stays "" and DisplayName
                ' stays False.
                If Not String.IsNullOrWhiteSpace(_shapeNode.Text) Then _shapeNode.Text = value
                OnPropertyChanged(_node, _shapeNode, "Name")
            End If
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("Show or hide node name on diagram.")> _
    <DisplayName("Display Name?")> _
    Public Property DisplayName() As Boolean
        Get
            ' Visibility is not stored separately; it is derived from whether the shape text is
            ' non-blank.
            Return Not String.IsNullOrWhiteSpace(_shapeNode.Text)
        End Get
        Set(ByVal value As Boolean)
            ' Showing copies the current node name; if that name is blank, the getter still
            ' reports False afterwards.
            If value Then
                _shapeNode.Text = _node.Name
            Else
                _shapeNode.Text = String.Empty
            End If
            OnPropertyChanged(_node, _shapeNode, "DisplayName")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The brush used to fill the node.")> _
    <DisplayName("Brush")> _
    Public Property Brush() As MindFusion.Drawing.Brush
        Get
            Return _shapeNode.Brush
        End Get
        Set(ByVal value As MindFusion.Drawing.Brush)
            _shapeNode.Brush = value
            OnPropertyChanged(_node, _shapeNode, "Brush")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The color used to draw the shadow of the node.")> _
    <DisplayName("Shadow Color")> _
    Public Property ShadowColor() As Color
        Get
            ' This assumes the shadow brush is a SolidBrush: any other brush type throws
            ' InvalidCastException, and a Nothing brush throws NullReferenceException when .Color
            ' is read.
            Return CType(_shapeNode.ShadowBrush, MindFusion.Drawing.SolidBrush).Color
        End Get
        Set(ByVal value As Color)
            ' A new SolidBrush always replaces the old brush, so after any set the getter's cast
            ' holds.
            _shapeNode.ShadowBrush = New MindFusion.Drawing.SolidBrush(value)
            OnPropertyChanged(_node, _shapeNode, "ShadowColor")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The horizontal offset of the shadow.")> _
    <DisplayName("Shadow X Offset")> _
    Public Property ShadowOffsetX() As Single
        Get
            Return _shapeNode.ShadowOffsetX
        End Get
        Set(ByVal value As Single)
            ' Negative offsets are clamped before storing, e.g. -2.5 is stored as 0; the event
            ' then reports the clamped state.
            If value < 0 Then value = 0
            _shapeNode.ShadowOffsetX = value
            OnPropertyChanged(_node, _shapeNode, "ShadowOffsetX")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The vertical offset of the shadow.")> _
    <DisplayName("Shadow Y Offset")> _
    Public Property ShadowOffsetY() As Single
        Get
            Return _shapeNode.ShadowOffsetY
        End Get
        Set(ByVal value As Single)
            If value < 0 Then value = 0
            _shapeNode.ShadowOffsetY = value
            OnPropertyChanged(_node, _shapeNode, "ShadowOffsetY")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The color used to draw the outline of the node.")> _
    <DisplayName("Outline Color")> _
    Public Property OutlineColor() As Color
        Get
            Return _shapeNode.Pen.Color
        End Get
        Set(ByVal value As Color)
            ' Only the existing Pen object is changed here, so the ShapeNode's Pen setter does not
            ' run at this point.
            _shapeNode.Pen.Color = value
            ' Assigning the same Pen back runs the ShapeNode's Pen setter, so the in-place change
            ' passes through whatever that setter does.
            _shapeNode.Pen = _shapeNode.Pen
            OnPropertyChanged(_node, _shapeNode, "OutlineColor")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The outline width of the node.")> _
    <DisplayName("Outline Width")> _
    Public Property OutlineWidth() As Single
        Get
            Return _shapeNode.Pen.Width
        End Get
        Set(ByVal value As Single)
            ' Width uses the same clamp: negative becomes 0, and 0 itself is accepted.
            If value < 0 Then value = 0
            _shapeNode.Pen.Width = value
            _shapeNode.Pen = _shapeNode.Pen
            OnPropertyChanged(_node, _shapeNode, "OutlineWidth")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The color used to display the text of the node.")> _
    <DisplayName("Text Color")> _
    Public Property TextColor() As Color
        Get
            Return _shapeNode.TextColor
        End Get
        Set(ByVal value As Color)
            _shapeNode.TextColor = value
            OnPropertyChanged(_node, _shapeNode, "TextColor")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The font used to display the text of the node.")> _
    <DisplayName("Font")> _
    Public Property Font() As Font
        Get
            Return _shapeNode.Font
        End Get
        Set(ByVal value As Font)
            _shapeNode.Font = value
            OnPropertyChanged(_node, _shapeNode, "Font")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The geometric shape of the node.")> _
    <DisplayName("Shape")> _
    Public Property Shape() As MindFusion.Diagramming.Shape
        Get
            Return _shapeNode.Shape
        End Get
        Set(ByVal value As MindFusion.Diagramming.Shape)
            _shapeNode.Shape = value
            OnPropertyChanged(_node, _shapeNode, "Shape")
        End Set
    End Property

    <Category("Appearance")> _
    <[ReadOnly](True)> _
    <Description("The shape orientation of the node.")> _
    <DisplayName("Shape Orientation")> _
    Public Property ShapeOrientation() As Single
        Get
            Return _shapeNode.ShapeOrientation
        End Get
        Set(ByVal value As Single)
            ' No range check or normalization happens here; the value goes to the ShapeNode as
            ' given.
            _shapeNode.ShapeOrientation = value
            OnPropertyChanged(_node, _shapeNode, "ShapeOrientation")
        End Set
    End Property

End Class
