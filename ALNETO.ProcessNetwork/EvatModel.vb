Imports System.Collections.ObjectModel
Imports System.Xml
Imports ALNETO.Math
Imports ALNETO.Helpers

Public Class EvatModel
    Inherits Model
    'Private props
    Private _actors As New List(Of Actor)
    Private _phaseCostsAndBenefits As New List(Of PhaseEvatDefinition)
    Private _resourceEvatDefinitions As New List(Of ResourceEvatDefinition)
    Private ownType As OwnershipTypeEnum

    Sub New()
        clearEVATModel()
    End Sub

    ''' <summary>
    ''' ''' reset all properties to default inside evat model.  All costs and benefits set to 0 and not discounted.  All resources set to other types.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub clearEVATModel()

        ' The lists are emptied before being rebuilt from the model's current phases and
        ' resources, because the update methods only append.
        ClearActors()
        ClearPhaseCostDefinitions()
        ClearResourceEvatDefinitions()

        updatePhaseCostAndBenefitDefinitions()

        updateResourceEvatDefinitions()
    End Sub

    ''' <summary>
    ''' ''' update all phase cost and benefits in evat model based on phase input data. Called everytime a new phase is added in the "PHASE" tab. This function updates and replaces the old ones to make sure that the evat data is up to date and is matching the process model.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub updatePhaseCostAndBenefitDefinitions()

        ' This appends one definition per phase and removes none. It must run after
        ' ClearPhaseCostDefinitions, or duplicates appear and the lookups return only the first
        ' match.
        For Each phasecost As Phase In Phases()
            _phaseCostsAndBenefits.Add(New PhaseEvatDefinition(phasecost, Me))
        Next

    End Sub
    ''' <summary>
    ''' ''' update all resource types in evat model based on resource tab input data. Called everytime a new resource is added in the "RESOURCE" tab. This function updates and replaces the old ones to make sure that the evat data is up to date and is matching the process model. Right now it always default to "Other" type.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub updateResourceEvatDefinitions()

        ' This appends one Other-typed definition per resource and removes none, so it also needs
        ' a prior clear to avoid duplicates.
        For Each resource As Resource In Resources()
            _resourceEvatDefinitions.Add(New ResourceEvatDefinition(resource, ResourceTypeEnum.Other))
        Next

    End Sub

    ''' <summary>
    ''' ''' Returns a list of all resource types. Called under "Resource Type" in Display Tab.
    ''' </summary>
    ''' <returns>List of Resource types</returns>
    ''' <remarks></remarks>
    Public Function ResourceEvatDefinitions() As ReadOnlyCollection(Of ResourceEvatDefinition)
        Return _resourceEvatDefinitions.AsReadOnly
    End Function
    
    ''' <summary>
    ''' ''' Get the resource types by specifying a Resource object.
    ''' </summary>
    ''' <param name="resource"></param>
    ''' <returns>ResourceEvatDefinition object which contains resource and resourcetype object</returns>
    ''' <remarks></remarks>
    Public Function GetResourceEvatDefinitionByResource(ByVal resource As Resource) As ResourceEvatDefinition
        For Each resourceType As ResourceEvatDefinition In _resourceEvatDefinitions
            ' Matching is by Id, not by reference, so a different Resource object with the same id
            ' finds this definition.
            If resourceType.Resource.Id = resource.Id Then
                Return resourceType
            End If
        Next
        'No Resource with the specified id was found.
        Return Nothing
    End Function

    ''' <summary>
    ''' ''' Remove a specific resource type given an object
    ''' </summary>
    ''' <param name="ResourceEvatDef"></param>
    ''' <returns>boolean whether the removing method is successs or not</returns>
    ''' <remarks></remarks>
    Public Function RemoveResourceEvatDefinition(ByVal ResourceEvatDef As ResourceEvatDefinition) As Boolean
        Return _resourceEvatDefinitions.Remove(ResourceEvatDef)
    End Function
    ''' <summary>
    ''' ''' Clear all resource types in evat model
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearResourceEvatDefinitions()
        ' Removing from the end means no elements shift. Each pass removes a present item, so
        ' Count drops and the loop ends.
        While _resourceEvatDefinitions.Count > 0
            RemoveResourceEvatDefinition(_resourceEvatDefinitions(_resourceEvatDefinitions.Count - 1))
        End While
    End Sub

    ''' <summary>
    ''' ''' Add a resource types for a specific resource into evat model
    ''' </summary>
    ''' <param name="resource">resource object</param>
    ''' <param name="resourceTypes">list of resource types</param>
    ''' <remarks></remarks>
    Private Sub AddResourceEvatDefinition(ByVal resource As Resource, ByVal resourceTypes As List(Of ResourceTypeEnum))
        _resourceEvatDefinitions.Add(New ResourceEvatDefinition(resource, resourceTypes))
    End Sub


    ''' <summary>
    ''' ''' Get the list of actors inside the model. Called to populated the actors drop down list.
    ''' </summary>
    ''' <returns>list of actors</returns>
    ''' <remarks></remarks>
    Public Function Actors() As ReadOnlyCollection(Of Actor)
        Return _actors.AsReadOnly
    End Function

    ''' <summary>
    ''' ''' Get the specific actor by using ID
    ''' </summary>
    ''' <param name="actorId">ID of the actor</param>
    ''' <returns>actor object</returns>
    ''' <remarks></remarks>
    Public Function GetActorById(ByVal actorId As String) As Actor
        For Each Actor As Actor In _actors
            If Actor.Id = actorId Then Return Actor
        Next

        'No actor with the specified id was found.
        Return Nothing
    End Function

    ''' <summary>
    ''' ''' Create actor by name
    ''' </summary>
    ''' <param name="name">name of the actor given by user</param>
    ''' <returns>actor object</returns>
    ''' <remarks></remarks>
    Public Function CreateActor(Optional ByVal name As String = "") As Actor
        'The actor constructor will assign a unique id
        Dim actor As New Actor(name)
        actor.fSetModel(Me)
        _actors.Add(actor)
        Return actor
    End Function

    Public Sub AddActor(ByVal actor As Actor)
        ' An actor can belong to one model only. Detach it with RemoveActor first.
        If Not actor.Model Is Nothing Then
            Throw New ArgumentException("The actor already belongs to a model.")
        End If

        actor.fSetModel(Me)
        _actors.Add(actor)
    End Sub

    Public Function RemoveActor(ByVal actor As Actor) As Boolean
        Dim removeWasSuccessful As Boolean = _actors.Remove(actor)
        ' Ownerships are cleared even when the actor was not in this model.
        If removeWasSuccessful Then actor.fSetModel(Nothing)
        actor.ClearOwnerships()
        Return removeWasSuccessful
    End Function

    Sub ClearActors()
        While _actors.Count > 0
            RemoveActor(_actors(_actors.Count - 1))
        End While
    End Sub


    Public Function PhaseCostDefinitions() As ReadOnlyCollection(Of PhaseEvatDefinition)
        Return _phaseCostsAndBenefits.AsReadOnly
    End Function
    Public Function GetPhaseCostDefinitionByPhase(ByVal phase As Phase) As PhaseEvatDefinition
        For Each cost As PhaseEvatDefinition In _phaseCostsAndBenefits
            If cost.Phase.Id = phase.Id Then
                Return cost
            End If
        Next
        'No cost definition for the specified phase was found.
        Return Nothing
    End Function
    Public Function RemovePhaseCostDefinition(ByVal phaseCostDef As PhaseEvatDefinition) As Boolean
        Return _phaseCostsAndBenefits.Remove(phaseCostDef)
    End Function
    Public Sub ClearPhaseCostDefinitions()
        While _phaseCostsAndBenefits.Count > 0
            RemovePhaseCostDefinition(_phaseCostsAndBenefits(_phaseCostsAndBenefits.Count - 1))
        End While
    End Sub

    ''' <summary>
    ''' ''' Save EVAT model into a long string of XML formart. Called when save, sample save, and save to xlsm template (hiden vstool XML data). 
    ''' </summary>
    ''' <param name="version">version of sofware </param>
    ''' <returns>long string of XML format</returns>
    ''' <remarks></remarks>
    Public Function SaveEVATModelTostring(ByVal version As String) As String
        Dim xd As New XmlDocument
        Dim xn As XmlElement = xd.CreateElement("EVAT")
        xd.AppendChild(xn)

        'output all actors
        For Each _actor In _actors
            xn.AppendChild(_actor.SerializeToXml(xd, version))
        Next

        'output all phase cost definitions
        For Each phasecost In _phaseCostsAndBenefits
            xn.AppendChild(phasecost.SerializeToXml(xd, version))
        Next

        'output all resource definitions
        For Each resourceEvatDef In _resourceEvatDefinitions
            xn.AppendChild(resourceEvatDef.SerializeToXml(xd, version))
        Next

        ' Only the root element is returned, with no XML declaration. The loader accepts this
        ' form.
        Return xn.OuterXml
    End Function
    ''' <summary>
    ''' use when load the model from xlsm template (hiden vstool XML data) or the original XML format saved file.
    ''' </summary>
    ''' <param name="str">long string of XML file</param>
    ''' <param name="version">version of sofware</param>
    ''' <remarks></remarks>
    Public Sub LoadEVATModelFromString(ByVal str As String, ByVal version As String)
        'first reset evat model to default.
        clearEVATModel()

        Dim xd As New XmlDocument
        ' With no resolver, DTD and external entity references in the string are not fetched while
        ' it is parsed.
        xd.XmlResolver = Nothing
        ' Malformed text throws an XmlException here, after the model has already been cleared.
        xd.InnerXml = str


        'Loop thrugh all actors and crate them
        For Each xnode As XmlNode In xd.DocumentElement.ChildNodes
            ' Ownerships refer to phases by id, so the process network must already be loaded
            ' before this runs. Ownerships for unknown phases are skipped.
            If xnode.Name = "Entity" AndAlso xnode.Attributes.ItemOf("Type").Value = "Actor" Then
                Dim actor As New Actor
                actor.DeSerializeFromXml(xnode, version)

                'Actor must be added before creating ownerships
                AddActor(actor)

                'Loop throug ownerships
                For Each xnode2 As XmlNode In xnode.ChildNodes
                    If xnode2.Name = "Ownership" Then
                        Dim pha As Phase
                        Dim typ As OwnershipTypeEnum
                        Dim perc As Double
                        pha = GetPhaseById(xnode2.Attributes.ItemOf("Phase").Value)
                        If Not pha Is Nothing Then
                            ' Only "Investment" and "O&M" are mapped. Any other text leaves typ
                            ' unassigned by this Select.
                            Select Case xnode2.Attributes.ItemOf("OwnershipType").Value.ToString
                                Case "Investment"
                                    typ = OwnershipTypeEnum.Investment
                                Case "O&M"
                                    typ = OwnershipTypeEnum.OpAndMaint
                            End Select
                            ' Numbers are parsed with the invariant culture, so "." is the decimal
                            ' mark on every machine and "," is accepted only as a thousands
                            ' separator. A missing attribute throws.
                            perc = Double.Parse(xnode2.Attributes.ItemOf("Percentage").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)
                            actor.CreateOwnership(pha, typ, perc)
                        End If
                    End If
                Next
            End If
        Next

        'Loop thrugh all resource types and crate them
        For Each xnode As XmlNode In xd.DocumentElement.ChildNodes
            If xnode.Name = "ResourceEvatDefinition" Then
                Dim types As New List(Of ResourceTypeEnum)
                Dim res As Resource = GetResourceById(xnode.Attributes.ItemOf("Resource").Value)

                If Not res Is Nothing Then
                    'if have multiple selection, there will be more than one resource type string in XML separated by ";"
                    If xnode.Attributes.ItemOf("ResourceType").Value.ToString.Contains(";") Then
                        Dim resourcetypeStr As String() = xnode.Attributes.ItemOf("ResourceType").Value.Split(";"c)
                        For Each typeStr As String In resourcetypeStr
                            Select Case typeStr
                                Case "Other"
                                    types.Add(ResourceTypeEnum.Other)
                                Case "Water"
                                    types.Add(ResourceTypeEnum.Water)
                                Case "Product"
                                    types.Add(ResourceTypeEnum.Product)
                                Case "Emission"
                                    types.Add(ResourceTypeEnum.Emission)
                                ' The multi-type form expects "ProductiveInput" without a space,
                                ' while the single-type form below expects "Productive Input" with
                                ' one.
                                Case "ProductiveInput"
                                    types.Add(ResourceTypeEnum.ProductiveInput)
                            End Select
                        Next

                    Else
                        Select Case xnode.Attributes.ItemOf("ResourceType").Value.ToString
                            Case "Other"
                                types.Add(ResourceTypeEnum.Other)
                            Case "Water"
                                types.Add(ResourceTypeEnum.Water)
                            Case "Product"
                                types.Add(ResourceTypeEnum.Product)
                            Case "Emission"
                                types.Add(ResourceTypeEnum.Emission)
                            Case "Productive Input"
                                types.Add(ResourceTypeEnum.ProductiveInput)
                        End Select
                    End If


                    ' clearEVATModel already gave every model resource a definition with type
                    ' Other, so loaded types are passed to AddResourceType on that definition
                    ' rather than replacing it.
                    If GetResourceEvatDefinitionByResource(res) IsNot Nothing Then
                        For Each restype In types
                            GetResourceEvatDefinitionByResource(res).AddResourceType(restype)
                        Next
                    Else
                        AddResourceEvatDefinition(res, types)
                    End If

                End If
            End If
        Next

        'Loop thrugh all Phases and create phase cost definitions
        For Each xnode As XmlNode In xd.DocumentElement.ChildNodes
            If xnode.Name = "PhaseCostDefinition" Then
                Dim pha As Phase = GetPhaseById(xnode.Attributes.ItemOf("Phase").Value)
                If Not pha Is Nothing Then
                    Dim inv As Double = 0
                    Dim lif As Integer = 0
                    Dim rat As Double = 0
                    Dim pcd As PhaseEvatDefinition
                    ' This lookup is expected to succeed because clearEVATModel created one
                    ' definition for every phase of the model. Phases whose id is not found are
                    ' skipped above.
                    pcd = GetPhaseCostDefinitionByPhase(pha)

                    ' Two layouts are read: one investment stored as attributes on this element,
                    ' or several stored as InvestmentCosts child elements. An all-zero triple is
                    ' never added.
                    If xnode.Attributes.ItemOf("InvestmentCost") IsNot Nothing Then
                        If xnode.Attributes.ItemOf("InvestmentCost") IsNot Nothing Then inv = Double.Parse(xnode.Attributes.ItemOf("InvestmentCost").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)
                        If xnode.Attributes.ItemOf("InvestmentLifetime") IsNot Nothing Then lif = Integer.Parse(xnode.Attributes.ItemOf("InvestmentLifetime").Value)
                        If xnode.Attributes.ItemOf("InvestmentInterestRate") IsNot Nothing Then rat = Double.Parse(xnode.Attributes.ItemOf("InvestmentInterestRate").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)
                        If Not inv = 0 OrElse Not lif = 0 OrElse Not rat = 0 Then pcd.AddInvCost(inv, lif, rat)
                    Else
                        For Each xnode2 As XmlNode In xnode.ChildNodes
                            inv = 0
                            lif = 0
                            rat = 0
                            If xnode2.Name = "InvestmentCosts" Then
                                inv = Double.Parse(xnode2.Attributes.ItemOf("InvestmentCost").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)
                                ' Every attribute is required in the child form. The lifetime is
                                ' read as an integer with the current culture, unlike the other
                                ' numbers.
                                lif = Integer.Parse(xnode2.Attributes.ItemOf("InvestmentLifetime").Value)
                                rat = Double.Parse(xnode2.Attributes.ItemOf("InvestmentInterestRate").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)
                                If Not inv = 0 OrElse Not lif = 0 OrElse Not rat = 0 Then pcd.AddInvCost(inv, lif, rat)
                            End If
                        Next
                    End If


                    ' The operating and maintenance cost is set only when the attribute is
                    ' present. Otherwise it keeps the value the new definition was created with.
                    If xnode.Attributes.ItemOf("OAndMCost") IsNot Nothing Then pcd.OpAndMaint = Double.Parse(xnode.Attributes.ItemOf("OAndMCost").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)

                    For Each xnode2 As XmlNode In xnode.ChildNodes
                        Dim val As Double
                        Dim wat As Double
                        Dim fix As Double
                        Dim fld As FlowDefinition
                        Dim prt As PricingTypeEnum
                        Dim link As Link
                        Dim res As Resource

                        If xnode2.Name = "FlowCostDefinition" Then
                            val = Double.Parse(xnode2.Attributes.ItemOf("Value").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)
                            fix = 0
                            If xnode2.Attributes.ItemOf("FixedCharge") IsNot Nothing Then fix = Double.Parse(xnode2.Attributes.ItemOf("FixedCharge").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)

                            wat = 0
                            If xnode2.Attributes.ItemOf("WaterImportCost") IsNot Nothing Then wat = Double.Parse(xnode2.Attributes.ItemOf("WaterImportCost").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)

                            prt = PricingTypeEnum.FlatPricing
                            If xnode2.Attributes.ItemOf("PriceType") IsNot Nothing AndAlso xnode2.Attributes.ItemOf("PriceType").Value = "QuantityBasedPricing" Then prt = PricingTypeEnum.QuantityBasedPricing

                            fld = Nothing
                            res = GetResourceById(xnode2.Attributes.ItemOf("Resource").Value)

                            link = GetLinkById(xnode2.Attributes.ItemOf("FlowDefLink").Value)

                            ' The flow stays Nothing when the link id matches none of the model's
                            ' links. In that case the entry is dropped at the check below.
                            For Each mlink As Link In Links()
                                If mlink Is link Then
                                    fld = mlink.GetFlowOfResource(res)
                                    Exit For
                                End If
                            Next
                            Dim fcd As FlowEvatDefinition = pcd.GetCostOfFlow(fld)

                            ' Entries whose flow or cost definition cannot be found are skipped
                            ' after a console line. Costs arriving from a one-to-one junction are
                            ' ignored on load.
                            If fld Is Nothing OrElse fcd Is Nothing Then
                                Console.WriteLine("Why Cost?")
                            ElseIf TypeOf fld.Link.Source Is Junction AndAlso DirectCast(fld.Link.Source, Junction).IsOneToOne Then
                                'if the resource flowing to one physical location is from a one-to-one junction,then the cost for that resource won't be able to enter
                                Continue For
                            Else
                                If Not fld Is Nothing Then
                                    fcd.Value = val
                                    fcd.PricingType = prt
                                    fcd.FixedCharge = fix
                                    fcd.WaterImportCost = wat

                                    If xnode2.HasChildNodes Then
                                        Dim rng As PriceRange

                                        ' Range elements replace all existing ranges, including
                                        ' the default one. Without them the ranges stay as the
                                        ' constructor left them.
                                        fcd.RangeValues.Clear()
                                        For Each xnode3 As XmlNode In xnode2.ChildNodes
                                            ' Lower and Upper go through Convert.ToInt32, so they
                                            ' must be whole numbers. The price uses the invariant
                                            ' culture like the other values.
                                            rng = New PriceRange(Convert.ToInt32(xnode3.Attributes.ItemOf("Lower").Value), Convert.ToInt32(xnode3.Attributes.ItemOf("Upper").Value), Double.Parse(xnode3.Attributes.ItemOf("RangeValue").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture))
                                            fcd.RangeValues.Add(rng)
                                        Next
                                    End If
                                End If
                            End If


                        ElseIf xnode2.Name = "FlowBenefitDefinition" Then
                            val = Double.Parse(xnode2.Attributes.ItemOf("Value").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)
                            fix = 0
                            If xnode2.Attributes.ItemOf("FixedCharge") IsNot Nothing Then fix = Double.Parse(xnode2.Attributes.ItemOf("FixedCharge").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)
                            prt = PricingTypeEnum.FlatPricing
                            If xnode2.Attributes.ItemOf("PriceType") IsNot Nothing AndAlso xnode2.Attributes.ItemOf("PriceType").Value = "QuantityBasedPricing" Then prt = PricingTypeEnum.QuantityBasedPricing
                            wat = 0
                            If xnode2.Attributes.ItemOf("WaterImportCost") IsNot Nothing Then wat = Double.Parse(xnode2.Attributes.ItemOf("WaterImportCost").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture)
                            fld = Nothing
                            res = GetResourceById(xnode2.Attributes.ItemOf("Resource").Value)

                            link = GetLinkById(xnode2.Attributes.ItemOf("FlowDefLink").Value)

                            For Each mlink As Link In Links()
                                If mlink Is link Then
                                    fld = mlink.GetFlowOfResource(res)
                                    Exit For
                                End If
                            Next

                            Dim fbd As FlowEvatDefinition = pcd.GetBenefitOfFlow(fld)
                            ' Unlike costs, benefits are loaded even when the flow's source is a
                            ' one-to-one junction.
                            If fld Is Nothing OrElse fbd Is Nothing Then
                                Console.WriteLine("Why Benefit?")
                            ElseIf Not fld Is Nothing Then
                                fbd.Value = val
                                fbd.FixedCharge = fix
                                fbd.WaterImportCost = wat
                                fbd.PricingType = prt

                                If xnode2.HasChildNodes Then
                                    Dim rng As PriceRange

                                    fbd.RangeValues.Clear()
                                    For Each xnode3 As XmlNode In xnode2.ChildNodes
                                        rng = New PriceRange(Convert.ToInt32(xnode3.Attributes.ItemOf("Lower").Value), Convert.ToInt32(xnode3.Attributes.ItemOf("Upper").Value), Double.Parse(xnode3.Attributes.ItemOf("RangeValue").Value, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture))
                                        fbd.RangeValues.Add(rng)
                                    Next
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next

    End Sub

End Class
