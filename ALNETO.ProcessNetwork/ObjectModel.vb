Public Interface IScriptSolver
    Sub Solve()
End Interface

''' <summary>
''' Pairs a Resource with a list of type tags, and each constructor makes sure the tag Other is in
''' that list.
''' </summary>
Public Class ResourceEvatDefinition

    Protected _resource As Resource

    Protected _resourceTypes As New List(Of ResourceTypeEnum)

    Public Sub New()
        _resource = Nothing
        _resourceTypes.Add(ResourceTypeEnum.Other)
    End Sub

    Public Sub New(ByVal resource As Resource)
        _resource = resource
        _resourceTypes.Add(ResourceTypeEnum.Other)
    End Sub

    Public Sub New(ByVal resource As Resource, ByVal resourceType As ResourceTypeEnum)
        _resource = resource
        _resourceTypes.Add(resourceType)
        ' Water gives {Water, Other}, while Other gives just {Other}, so Other is never added
        ' twice here.
        If Not resourceType = ResourceTypeEnum.Other Then _resourceTypes.Add(ResourceTypeEnum.Other)
    End Sub

    Public Sub New(ByVal resource As Resource, ByVal resourceTypes As List(Of ResourceTypeEnum))
        _resource = resource
        For Each t As ResourceTypeEnum In resourceTypes
            _resourceTypes.Add(t)
        Next
        ' Me(...) calls the default ContainsResourceType property; duplicates already in the
        ' caller's list are copied as they are.
        If Not Me(ResourceTypeEnum.Other) Then AddResourceType(ResourceTypeEnum.Other)
    End Sub

    Public ReadOnly Property Resource() As Resource
        Get
            Return _resource
        End Get
    End Property

    Public Property ResourceTypes() As List(Of ResourceTypeEnum)
        Get
            Return _resourceTypes
        End Get
        Set(ByVal value As List(Of ResourceTypeEnum))
            ' Replaces the list by reference, so Other is no longer guaranteed, and later changes
            ' the caller makes to that list show here.
            _resourceTypes = value
        End Set
    End Property

    ''' <summary>
    ''' As the default property, instance(ResourceTypeEnum.Water) answers whether that tag is
    ''' present.
    ''' </summary>
    Default Public ReadOnly Property ContainsResourceType(ByVal resourcetype As ResourceTypeEnum) As Boolean
        Get
            Return _resourceTypes.Contains(resourcetype)
        End Get
    End Property

    Public ReadOnly Property IsWater() As Boolean
        Get
            Return ContainsResourceType(ResourceTypeEnum.Water)
        End Get
    End Property

    Public ReadOnly Property IsProduct() As Boolean
        Get
            Return ContainsResourceType(ResourceTypeEnum.Product)
        End Get
    End Property

    Public ReadOnly Property IsEmission() As Boolean
        Get
            Return ContainsResourceType(ResourceTypeEnum.Emission)
        End Get
    End Property

    Public ReadOnly Property IsProductiveInput() As Boolean
        Get
            Return ContainsResourceType(ResourceTypeEnum.ProductiveInput)
        End Get
    End Property

    Public Sub AddResourceType(ByVal resourceType As ResourceTypeEnum)
        ' Keeps tags added through this method unique.
        If Not _resourceTypes.Contains(resourceType) Then _resourceTypes.Add(resourceType)
    End Sub

    Public Sub RemoveResourceType(ByVal resourceType As ResourceTypeEnum)

        ' List.Remove drops only the first match, so duplicates copied in by the list constructor
        ' would leave a tag still present.
        If _resourceTypes.Contains(resourceType) Then _resourceTypes.Remove(resourceType)

    End Sub

    ''' <summary>
    ''' Writes tags in list order, each followed by a semicolon, e.g. {Water, Other} gives
    ''' "Water;Other;".
    ''' </summary>
    Private Function resourceTypesString() As String
        Dim sb As New System.Text.StringBuilder

        For Each t As ResourceTypeEnum In ResourceTypes
            sb.Append(t.ToString)
            sb.Append(";")
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Reads Resource.Id, so Resource must be set; the returned node is created by xDoc but not
    ''' inserted, and the caller attaches it.
    ''' </summary>
    Friend Function SerializeToXml(ByVal xDoc As System.Xml.XmlDocument, ByVal version As String) As System.Xml.XmlNode
        Dim resourceTypeString = String.Empty


        Dim xEvatDef As System.Xml.XmlNode = xDoc.CreateElement("ResourceEvatDefinition")
        xEvatDef.Attributes.Append(xDoc.CreateAttribute("Resource")).Value = _resource.Id
        resourceTypeString = resourceTypesString()
        xEvatDef.Attributes.Append(xDoc.CreateAttribute("ResourceType")).Value = resourceTypeString
        Return xEvatDef
    End Function

End Class

Public Enum PricingTypeEnum
    FlatPricing = 1
    QuantityBasedPricing = 2
End Enum

Public Enum OwnershipTypeEnum
    Investment = 1
    OpAndMaint = 2
End Enum

''' <summary>
''' Other is the tag every constructor falls back to.
''' </summary>
Public Enum ResourceTypeEnum
    Other = 1
    Water = 2
    Product = 3
    Emission = 4
    ProductiveInput = 5
End Enum
