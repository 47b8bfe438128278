' Binds an OutputNode and its ShapeNode to the inherited NodeProps members through Define, which
' must run before any property is read.
Imports ALNETO.ProcessNetwork
Imports MindFusion.Diagramming

Public Class OutputNodeProps
    Inherits NodeProps

    Protected _outputNode As OutputNode

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub Define(ByVal outputNode As OutputNode, ByVal shapeNode As ShapeNode)
        _outputNode = outputNode
        _node = outputNode
        _shapeNode = shapeNode
    End Sub

End Class
