' Binds an InputNode and its ShapeNode, storing the node both as an InputNode and in the inherited
' node fields.
Imports ALNETO.ProcessNetwork
Imports MindFusion.Diagramming

Public Class InputNodeProps
    Inherits NodeProps

    Protected _inputNode As InputNode

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub Define(ByVal inputNode As InputNode, shapeNode As ShapeNode)
        _inputNode = inputNode
        _node = inputNode
        _shapeNode = shapeNode
    End Sub
End Class
