Imports System.Collections.ObjectModel
Imports System.Xml
Imports ALNETO.Helpers

''' <summary>
''' A node of the network. Links leave it through OutLinks and enter it through InLinks. A node
''' may belong to a stage (Phase) or to none.
''' </summary>
Public MustInherit Class Node
    Inherits Entity

    Private _phase As Phase = Nothing
    Private _inLinks As New List(Of Link)
    Private _outLinks As New List(Of Link)

    Public Sub New()
    End Sub

    Public Sub New(name As String)
        MyBase.New(name)
    End Sub

    Public ReadOnly Property Phase As Phase
        Get
            Return _phase
        End Get
    End Property

    Friend Sub fSetPhase(phase As Phase)
        _phase = phase
        If phase IsNot Nothing Then phase.AddNode(Me)
    End Sub

    Public Function InLinks() As ReadOnlyCollection(Of Link)
        Return _inLinks.AsReadOnly
    End Function

    Public Function OutLinks() As ReadOnlyCollection(Of Link)
        Return _outLinks.AsReadOnly
    End Function

    Friend Sub AddInLink(link As Link)
        _inLinks.Add(link)
    End Sub

    Friend Sub AddOutLink(link As Link)
        _outLinks.Add(link)
    End Sub

    Friend Overrides Function SerializeToXml(xDoc As XmlDocument, version As String) As XmlNode
        Dim xResult As XmlNode = MyBase.SerializeToXml(xDoc, version)
        If _phase IsNot Nothing Then XmlHelper.SaveString(xDoc, xResult, "Phase", _phase.Id)
        Return xResult
    End Function

End Class

''' <summary>
''' A node that transforms its inflows into its outflows.
''' </summary>
Public Class Process
    Inherits Node
End Class

''' <summary>
''' A node where resources enter the network.
''' </summary>
Public Class InputNode
    Inherits Node
End Class

''' <summary>
''' A node where resources leave the network.
''' </summary>
Public Class OutputNode
    Inherits Node
End Class

''' <summary>
''' A node that only passes resources on, without transforming them.
''' </summary>
Public MustInherit Class Place
    Inherits Node
End Class

''' <summary>
''' A place where flows meet and part. A junction with exactly one incoming and one outgoing link
''' is one-to-one: it only relays, so the links on either side are seen through it.
''' </summary>
Public Class Junction
    Inherits Place

    Public ReadOnly Property IsOneToOne As Boolean
        Get
            Return InLinks.Count = 1 AndAlso OutLinks.Count = 1
        End Get
    End Property

    Public Function ContainsInFlowOfResource(resource As Resource) As Boolean
        Return GetInFlowsOfResource(resource).Count > 0
    End Function

    Public Function GetInFlowsOfResource(resource As Resource) As List(Of FlowDefinition)
        Return FlowsOfResource(InLinks, resource)
    End Function

    Public Function ContainsOutFlowOfResource(resource As Resource) As Boolean
        Return GetOutFlowsOfResource(resource).Count > 0
    End Function

    Public Function GetOutFlowsOfResource(resource As Resource) As List(Of FlowDefinition)
        Return FlowsOfResource(OutLinks, resource)
    End Function

    Private Shared Function FlowsOfResource(links As IEnumerable(Of Link), resource As Resource) As List(Of FlowDefinition)
        Dim result As New List(Of FlowDefinition)
        For Each l As Link In links
            Dim f As FlowDefinition = l.GetFlowOfResource(resource)
            If f IsNot Nothing Then result.Add(f)
        Next
        Return result
    End Function

End Class
