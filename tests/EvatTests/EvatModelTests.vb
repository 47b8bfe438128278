''' <summary>
''' Checks EvatModel with no form: a two-stage network from LoadTwoStages, the stage cost and
''' benefit flows derived from it, and whole-model reloads. A load replaces everything, while a load
''' that throws leaves the model as it was. Round trips save the network with SaveToString and the
''' economic data with SaveEVATModelTostring, then load both into a new model, network first. They
''' then compare the derived annual figures and the object identities. DefineEconomics fills in
''' actors, ownerships, resource types and prices, and picks flows by index in the order the first
''' test asserts.
''' </summary>
Public Class EvatModelTests

    <Fact>
    Public Sub ClearEvatModelGivesStagesTheirCrossStageCostAndBenefitFlows()
        Dim model As EvatModel = LoadTwoStages()
        Dim supply As PhaseEvatDefinition = model.GetPhaseCostDefinitionByPhase(model.GetPhaseById("A"))
        Dim farming As PhaseEvatDefinition = model.GetPhaseCostDefinitionByPhase(model.GetPhaseById("B"))

        ' The well's water stays inside stage A; only the energy from outside costs it.
        Assert.Equal({"energy"}, supply.FlowCosts.Select(Function(f) f.Flow.Resource.Id))
        ' The water leaving A through the one-to-one junction is A's benefit and B's cost, on the
        ' same flow: the link into the junction.
        Assert.Equal({"l3"}, supply.FlowBenefits.Select(Function(f) f.Flow.Link.Id))
        Assert.Equal({"l3"}, farming.FlowCosts.Select(Function(f) f.Flow.Link.Id))
        Assert.Same(supply.FlowBenefits(0).Flow, farming.FlowCosts(0).Flow)
        ' Stage B's benefits come in the order crop, then CO2; DefineEconomics relies on that
        ' order when it prices FlowBenefits(0) and FlowBenefits(1).
        Assert.Equal({"crop", "co2"}, farming.FlowBenefits.Select(Function(f) f.Flow.Resource.Id))
    End Sub

    <Fact>
    Public Sub LoadingAnotherNetworkReplacesTheWholeNetwork()
        Dim model As EvatModel = LoadTwoStages()
        ' The new network holds only a phase, so every node, link and resource of the old one is
        ' expected to be gone, not merged.
        model.LoadFromString("<Model><Entity Type='Phase' Id='C' Name='Only'/></Model>", "1")

        Assert.Equal({"C"}, model.Phases.Select(Function(p) p.Id))
        Assert.Empty(model.Nodes)
        Assert.Empty(model.Links)
        Assert.Null(model.GetResourceById("water"))
    End Sub

    <Fact>
    Public Sub ABrokenNetworkLeavesTheModelAsItWas()
        Dim model As EvatModel = LoadTwoStages()
        ' The link's source names no node, so the load must throw. The counts afterwards still
        ' match the two-stage network, so nothing from the partial load remains.
        Assert.ThrowsAny(Of Exception)(Sub() model.LoadFromString("<Model><Entity Type='Link' Id='x' Source='nowhere' Target='pump'/></Model>", "1"))
        Assert.Equal(2, model.Phases.Count)
        Assert.Equal(6, model.Links.Count)
    End Sub

    <Fact>
    Public Sub NetworkSavedAndLoadedBackKeepsStagesNodesAndFlows()
        Dim model As EvatModel = LoadTwoStages()
        Dim copy As New EvatModel
        copy.LoadFromString(model.SaveToString("1"), "1")

        ' The copy is checked by identity: the farm's phase, the link's source and its mirror link
        ' are objects of the copy itself, and junction j belongs to no stage.
        Assert.Same(copy.GetPhaseById("B"), copy.getNodeById("farm").Phase)
        Assert.Null(copy.getNodeById("j").Phase)
        Assert.True(CType(copy.getNodeById("j"), Junction).IsOneToOne)
        Dim l4 As Link = copy.GetLinkById("l4")
        Assert.Same(copy.getNodeById("pump"), l4.ActualSource)
        Assert.Same(copy.GetLinkById("l3"), l4.GetMirrorLink)
        Assert.Equal(100, l4.GetFlowOfResource(copy.GetResourceById("water")).Quantity)
        Assert.Equal("m3", copy.GetResourceById("water").Unit)
    End Sub

    <Fact>
    Public Sub EvatDataSavedAndLoadedBackGivesTheSameCostsAndIncome()
        Dim model As EvatModel = LoadTwoStages()
        DefineEconomics(model)
        Dim supply As PhaseEvatDefinition = model.GetPhaseCostDefinitionByPhase(model.GetPhaseById("A"))
        Dim farming As PhaseEvatDefinition = model.GetPhaseCostDefinitionByPhase(model.GetPhaseById("B"))
        ' 1000 over 10 years at 5% is 129.50 a year; O&M is 100 fixed plus 50 kWh at 0.2.
        Assert.Equal(129.5 + 110, supply.AnnualFinancialCost, 2)
        ' 20 t of crop at 30; the CO2 (4 t at 5) and the water at its import cost 0.1 add to O&M.
        Assert.Equal(600, farming.AnnualIncome)
        ' The 30 is the CO2, 4 t at 5 = 20, plus the 100 m3 of water at 0.1 = 10. It is compared
        ' to 6 decimals because the sum is floating point.
        Assert.Equal(30, farming.AnnualOpAndMaintCost, 6)

        Dim loaded As New EvatModel
        loaded.LoadFromString(model.SaveToString("1"), "1")
        ' The EVAT data is loaded after the network, into the same model. The Same check below
        ' confirms that an ownership's phase is the loaded model's own object.
        loaded.LoadEVATModelFromString(model.SaveEVATModelTostring("1"), "1")

        Dim supply2 As PhaseEvatDefinition = loaded.GetPhaseCostDefinitionByPhase(loaded.GetPhaseById("A"))
        Dim farming2 As PhaseEvatDefinition = loaded.GetPhaseCostDefinitionByPhase(loaded.GetPhaseById("B"))
        Assert.Equal(supply.AnnualFinancialCost, supply2.AnnualFinancialCost, 6)
        Assert.Equal(farming.AnnualIncome, farming2.AnnualIncome, 6)
        Assert.Equal(farming.AnnualOpAndMaintCost, farming2.AnnualOpAndMaintCost, 6)
        Assert.Equal({"Pumping Co", "Farmer"}, loaded.Actors.Select(Function(a) a.Name))
        Assert.Equal(2, loaded.Actors(0).ownerships.Count)
        Assert.Equal("O&M", loaded.Actors(1).ownerships(0).Ownership_Type)
        Assert.Same(loaded.GetPhaseById("B"), loaded.Actors(1).ownerships(0).Phase)
    End Sub

    <Fact>
    Public Sub BlockPricingRangesComeBackInOrder()
        Dim model As EvatModel = LoadTwoStages()
        Dim water As FlowEvatDefinition = model.GetPhaseCostDefinitionByPhase(model.GetPhaseById("A")).FlowBenefits(0)
        water.PricingType = PricingTypeEnum.QuantityBasedPricing
        water.FixedCharge = 10
        ' Clear removes any ranges the flow already had, so only the two added below count.
        water.RangeValues.Clear()
        water.RangeValues.Add(New PriceRange(0, 60, 2))
        ' A Max of 0 on the last range acts as no upper limit: of the 100 m3 on this flow, 60 are
        ' priced at 2 and the remaining 40 at 1.
        water.RangeValues.Add(New PriceRange(60, 0, 1))
        ' 10 + 60 * 2 + 40 * 1
        Assert.Equal(170, water.Value)

        Dim loaded As New EvatModel
        loaded.LoadFromString(model.SaveToString("1"), "1")
        loaded.LoadEVATModelFromString(model.SaveEVATModelTostring("1"), "1")
        Dim water2 As FlowEvatDefinition = loaded.GetPhaseCostDefinitionByPhase(loaded.GetPhaseById("A")).FlowBenefits(0)
        Assert.Equal(PricingTypeEnum.QuantityBasedPricing, water2.PricingType)
        Assert.Equal(170, water2.Value)
    End Sub

    ''' <summary>
    ''' Indices follow the flow order the first test asserts: supply's FlowCosts(0) is energy,
    ''' farming's FlowCosts(0) is the water on l3, and its FlowBenefits(0) and FlowBenefits(1) are
    ''' crop and CO2.
    ''' </summary>
    Friend Shared Sub DefineEconomics(model As EvatModel)
        Dim supplyPhase As Phase = model.GetPhaseById("A")
        Dim farmPhase As Phase = model.GetPhaseById("B")
        Dim pumping As Actor = model.CreateActor("Pumping Co")
        Dim farmer As Actor = model.CreateActor("Farmer")
        pumping.CreateOwnership(supplyPhase, OwnershipTypeEnum.Investment, 100)
        pumping.CreateOwnership(supplyPhase, OwnershipTypeEnum.OpAndMaint, 100)
        farmer.CreateOwnership(farmPhase, OwnershipTypeEnum.OpAndMaint, 100)

        ' Water gets two types, so it counts both as water and as a productive input.
        model.GetResourceEvatDefinitionByResource(model.GetResourceById("water")).AddResourceType(ResourceTypeEnum.Water)
        model.GetResourceEvatDefinitionByResource(model.GetResourceById("water")).AddResourceType(ResourceTypeEnum.ProductiveInput)
        model.GetResourceEvatDefinitionByResource(model.GetResourceById("energy")).AddResourceType(ResourceTypeEnum.ProductiveInput)
        model.GetResourceEvatDefinitionByResource(model.GetResourceById("crop")).AddResourceType(ResourceTypeEnum.Product)
        model.GetResourceEvatDefinitionByResource(model.GetResourceById("co2")).AddResourceType(ResourceTypeEnum.Emission)

        Dim supply As PhaseEvatDefinition = model.GetPhaseCostDefinitionByPhase(supplyPhase)
        ' AddInvCost takes the amount, the years and the rate in percent, which give the 129.50 a
        ' year asserted in the test above.
        supply.AddInvCost(1000, 10, 5)
        supply.OpAndMaint = 100
        supply.FlowCosts(0).Value = 0.2
        Dim farming As PhaseEvatDefinition = model.GetPhaseCostDefinitionByPhase(farmPhase)
        farming.FlowCosts(0).WaterImportCost = 0.1
        farming.FlowBenefits(0).Value = 30
        farming.FlowBenefits(1).Value = 5
    End Sub

End Class
