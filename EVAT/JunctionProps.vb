' Binds a Junction and its ShapeNode, keeping the junction typed and also in the inherited node
' fields.
Imports ALNETO.ProcessNetwork
Imports MindFusion.Diagramming

Public Class JunctionProps
    Inherits NodeProps

    Protected _junction As Junction

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub Define(ByVal junction As Junction, shapeNode As ShapeNode)
        _junction = junction
        _node = junction
        _shapeNode = shapeNode
    End Sub
End Class
