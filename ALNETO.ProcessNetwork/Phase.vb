Imports System.Collections.ObjectModel

''' <summary>
''' A stage of the network: a group of nodes that one actor invests in and runs.
''' </summary>
Public Class Phase
    Inherits Entity

    Private _nodes As New List(Of Node)

    Public Sub New()
    End Sub

    Public Sub New(name As String)
        MyBase.New(name)
    End Sub

    Public Function Nodes() As ReadOnlyCollection(Of Node)
        Return _nodes.AsReadOnly
    End Function

    Friend Sub AddNode(node As Node)
        _nodes.Add(node)
    End Sub

End Class
