Imports System.Collections.ObjectModel
Imports System.Xml
Imports ALNETO.Helpers

''' <summary>
''' A directed link between two nodes, carrying one flow per resource.
''' </summary>
Public Class Link
    Inherits Entity

    Private _source As Node
    Private _target As Node
    Private _flows As New List(Of FlowDefinition)

    Public Sub New()
    End Sub

    Friend Sub fConnect(source As Node, target As Node)
        _source = source
        _target = target
        source.AddOutLink(Me)
        target.AddInLink(Me)
    End Sub

    Public ReadOnly Property Source As Node
        Get
            Return _source
        End Get
    End Property

    Public ReadOnly Property Target As Node
        Get
            Return _target
        End Get
    End Property

    ''' <summary>
    ''' The node the link really comes from: one-to-one junctions before it are looked through.
    ''' </summary>
    Public ReadOnly Property ActualSource As Node
        Get
            Dim n As Node = _source
            While TypeOf n Is Junction AndAlso CType(n, Junction).IsOneToOne
                n = n.InLinks(0).Source
            End While
            Return n
        End Get
    End Property

    ''' <summary>
    ''' The node the link really goes to: one-to-one junctions after it are looked through.
    ''' </summary>
    Public ReadOnly Property ActualTarget As Node
        Get
            Dim n As Node = _target
            While TypeOf n Is Junction AndAlso CType(n, Junction).IsOneToOne
                n = n.OutLinks(0).Target
            End While
            Return n
        End Get
    End Property

    ''' <summary>
    ''' The place (junction) at either end of the link, the target first, or Nothing.
    ''' </summary>
    Public ReadOnly Property Place As Place
        Get
            If TypeOf _target Is Place Then Return _target
            If TypeOf _source Is Place Then Return _source
            Return Nothing
        End Get
    End Property

    Public Function Flows() As ReadOnlyCollection(Of FlowDefinition)
        Return _flows.AsReadOnly
    End Function

    Public Function GetFlowOfResource(resource As Resource) As FlowDefinition
        For Each f As FlowDefinition In _flows
            If f.Resource Is resource Then Return f
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The link on the other side of a one-to-one junction at the source end (or else at the
    ''' target end), or Nothing when neither end is one.
    ''' </summary>
    Public Function GetMirrorLink() As Link
        If TypeOf _source Is Junction AndAlso CType(_source, Junction).IsOneToOne Then Return _source.InLinks(0)
        If TypeOf _target Is Junction AndAlso CType(_target, Junction).IsOneToOne Then Return _target.OutLinks(0)
        Return Nothing
    End Function

    Friend Function AddFlow(resource As Resource, quantity As Double) As FlowDefinition
        Dim f As New FlowDefinition(Me, resource, quantity)
        _flows.Add(f)
        Return f
    End Function

    Friend Overrides Function SerializeToXml(xDoc As XmlDocument, version As String) As XmlNode
        Dim xResult As XmlNode = MyBase.SerializeToXml(xDoc, version)
        XmlHelper.SaveString(xDoc, xResult, "Source", _source.Id)
        XmlHelper.SaveString(xDoc, xResult, "Target", _target.Id)
        For Each f As FlowDefinition In _flows
            xResult.AppendChild(f.SerializeToXml(xDoc))
        Next
        Return xResult
    End Function

End Class
