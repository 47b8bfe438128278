Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.Xml
Imports ALNETO.Helpers

''' <summary>
''' The process network: its stages (phases), nodes, links and resources.
''' </summary>
Public Class Model

    ''' <summary>
    ''' LoadFromString replaces these lists rather than clearing them, so a ReadOnlyCollection taken
    ''' from Phases, Nodes, Links or Resources before a load keeps showing the old list.
    ''' </summary>
    Private _phases As New List(Of Phase)
    Private _nodes As New List(Of Node)
    Private _links As New List(Of Link)
    Private _resources As New List(Of Resource)

    Public Function Phases() As ReadOnlyCollection(Of Phase)
        Return _phases.AsReadOnly
    End Function

    Public Function Nodes() As ReadOnlyCollection(Of Node)
        Return _nodes.AsReadOnly
    End Function

    Public Function Links() As ReadOnlyCollection(Of Link)
        Return _links.AsReadOnly
    End Function

    Public Function Resources() As ReadOnlyCollection(Of Resource)
        Return _resources.AsReadOnly
    End Function

    Public Function GetPhaseById(id As String) As Phase
        Return FindById(_phases, id)
    End Function

    Public Function getNodeById(id As String) As Node
        Return FindById(_nodes, id)
    End Function

    Public Function GetLinkById(id As String) As Link
        Return FindById(_links, id)
    End Function

    Public Function GetResourceById(id As String) As Resource
        Return FindById(_resources, id)
    End Function

    ''' <summary>
    ''' Searches the list in order and returns the first entity whose Id equals the string, or
    ''' Nothing when none matches.
    ''' </summary>
    Private Shared Function FindById(Of T As Entity)(items As List(Of T), id As String) As T
        For Each item As T In items
            If item.Id = id Then Return item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the network as a Model element: resources, then stages, then nodes (with the stage
    ''' they belong to), then links with their flows, each one an Entity element.
    ''' </summary>
    Public Function SaveToString(version As String) As String
        Dim xd As New XmlDocument
        Dim xn As XmlElement = xd.CreateElement("Model")
        xd.AppendChild(xn)
        ' Resources and stages are written before nodes, and nodes before links. LoadFromString
        ' can only resolve a node's Phase and a link's Source, Target and flow Resource against
        ' entities it has already read.
        For Each e As Entity In _resources
            xn.AppendChild(e.SerializeToXml(xd, version))
        Next
        For Each e As Entity In _phases
            xn.AppendChild(e.SerializeToXml(xd, version))
        Next
        For Each e As Entity In _nodes
            xn.AppendChild(e.SerializeToXml(xd, version))
        Next
        For Each e As Entity In _links
            xn.AppendChild(e.SerializeToXml(xd, version))
        Next
        ' Only the Model element's markup is returned, with no XML declaration, so the caller can
        ' embed it in a larger document.
        Return xn.OuterXml
    End Function

    ''' <summary>
    ''' Replaces the whole network with the one read from a Model element. Nothing is changed when
    ''' the text cannot be read.
    ''' </summary>
    Public Sub LoadFromString(str As String, version As String)
        Dim xd As New XmlDocument
        ' With no resolver, external resources that the text refers to, such as a DTD, are not
        ' fetched during parsing.
        xd.XmlResolver = Nothing
        xd.LoadXml(str)
        If xd.DocumentElement.Name <> "Model" Then Throw New XmlException("The network must be a Model element.")

        Dim resources As New List(Of Resource)
        Dim phases As New List(Of Phase)
        Dim nodes As New List(Of Node)
        Dim links As New List(Of Link)
        Dim entities As New Dictionary(Of String, Entity)

        For Each xNode As XmlNode In xd.DocumentElement.SelectNodes("Entity")
            Dim entity As Entity
            ' Type holds the GetType.Name written by Entity.SerializeToXml. Any other value,
            ' including a missing attribute, throws before the fields are replaced.
            Select Case XmlHelper.LoadString(xNode, "Type")
                Case "Resource" : entity = New Resource
                Case "Phase" : entity = New Phase
                Case "Process" : entity = New Process
                Case "InputNode" : entity = New InputNode
                Case "OutputNode" : entity = New OutputNode
                Case "Junction" : entity = New Junction
                Case "Link" : entity = New Link
                Case Else : Throw New XmlException("Unknown entity type " & XmlHelper.LoadString(xNode, "Type") & ".")
            End Select
            entity.DeSerializeFromXml(xNode, version)
            entity.fSetModel(Me)
            ' The dictionary throws on a repeated Id, so each Id in the file must be unique.
            entities.Add(entity.Id, entity)

            If TypeOf entity Is Resource Then
                resources.Add(entity)
            ElseIf TypeOf entity Is Phase Then
                phases.Add(entity)
            ElseIf TypeOf entity Is Node Then
                ' Nothing as the default tells a missing Phase attribute, which leaves the node
                ' without a stage, apart from a present one. A present Id must name a stage read
                ' earlier, or the lookup throws.
                Dim phaseId As String = XmlHelper.LoadString(xNode, "Phase", Nothing)
                If phaseId IsNot Nothing Then CType(entity, Node).fSetPhase(entities(phaseId))
                nodes.Add(entity)
            Else
                ' Of the seven types created above, only Link is neither a Resource, a Phase nor a
                ' Node.
                Dim link As Link = entity
                ' fConnect also adds the link to the source's OutLinks and the target's InLinks.
                link.fConnect(entities(XmlHelper.LoadString(xNode, "Source")), entities(XmlHelper.LoadString(xNode, "Target")))
                For Each xFlow As XmlNode In xNode.SelectNodes("Flow")
                    ' The invariant culture matches how FlowDefinition writes Quantity, so 2.5 is
                    ' stored as "2.5" whatever the user's culture. A missing attribute gives 0.
                    Dim flow As FlowDefinition = link.AddFlow(entities(XmlHelper.LoadString(xFlow, "Resource")), Double.Parse(XmlHelper.LoadString(xFlow, "Quantity", "0"), NumberStyles.Float, CultureInfo.InvariantCulture))
                    flow.Name = XmlHelper.LoadString(xFlow, "Name")
                    flow.Formula = XmlHelper.LoadString(xFlow, "Formula")
                    ' Parses the True or False text written by Manual.ToString. A missing
                    ' attribute gives True.
                    flow.Manual = Boolean.Parse(XmlHelper.LoadString(xFlow, "Manual", "True"))
                Next
                links.Add(link)
            End If
        Next

        ' The new entities start with an empty Tag, which frmMain links to diagram items after the
        ' load.
        _resources = resources
        _phases = phases
        _nodes = nodes
        _links = links
    End Sub

End Class
