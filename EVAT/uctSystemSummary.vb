' Builds an economic summary of an EVAT model and shows it in one of two DevExpress grids, with
' one row per stage or one row per actor, plus a total value-added figure in a label. Populate
' wraps each phase or actor in an EVATSystemSummaryGridDataItem. That row's properties compute
' costs, income and net results from the model's phase and resource cost definitions each time
' they are read. Actor rows also price water traded with other actors. They do this by building
' ActorWaterRevClass entries for flows that reach another actor's stage either directly or through
' a junction that belongs to no stage. The model and view mode stored by Populate are reused by
' Repopulate and by the export button.
Imports ALNETO.ProcessNetwork
Imports ALNETO.Configuration
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.Utils

Public Class uctSystemSummary

    ''' <summary>
    ''' One grid row. The stage constructor fills only _phase and the actor constructor fills only
    ''' _actor. Stage reads _phase.Name and so needs a stage row. ActorInvestmentCost,
    ''' ActorOpAndMaintCost, ActorIncome and NetEconomicOutput return 0, and Actor returns an empty
    ''' string, when _actor is Nothing.
    ''' </summary>
    Private Class EVATSystemSummaryGridDataItem

        Private _phase As Phase
        Private _model As EvatModel
        Private _actor As Actor

        Public Sub New(ByVal phase As Phase, ByVal model As EvatModel)
            _phase = phase
            _model = model
            _actor = Nothing
        End Sub

        Public Sub New(ByVal model As EvatModel, ByVal actor As Actor)
            _phase = Nothing
            _model = model
            _actor = actor
        End Sub

        Public ReadOnly Property Stage() As String
            Get
                Return _phase.Name
            End Get
        End Property

        ''' <summary>
        ''' Annualised investment cost of the stage. Each investment entry is spread over its
        ''' lifetime: straight-line when the interest rate is effectively zero, otherwise as an
        ''' annuity payment Cost * r / (1 - (1 + r)^-n). The expression below writes that formula
        ''' with its denominator negated and the result multiplied by -1.
        ''' </summary>
        Public ReadOnly Property StageInvestmentCost() As Double
            Get

                Dim result As Double = 0

                For Each invCost As PhaseEvatDefinition.InvestmentCost In _model.GetPhaseCostDefinitionByPhase(_phase).InvestmentCosts
                    Dim invCostVal As Double = invCost.InvCost
                    Dim invIntRate As Double = invCost.InvInterestRate
                    Dim invLifetime As Double = invCost.InvLifetime
                    ' Rates at or below 0.000001 take the straight-line branch, because at a rate
                    ' of exactly 0 the annuity expression divides 0 by 0. For example, 1000 over
                    ' 10 years gives 100 a year. A lifetime of 0 gives no finite result in either
                    ' branch.
                    If invIntRate <= 0.000001 Then
                        result += invCostVal / invLifetime
                    Else
                        ' Worked example with cost 1000, rate 0.05 and lifetime 10: 1.05^10 is
                        ' about 1.6289, its reciprocal about 0.6139, and minus 1 gives -0.3861.
                        ' Then 50 / -0.3861 * -1 gives about 129.50 a year.
                        result += (invCostVal * invIntRate / ((1 / (Math.Pow((invIntRate + 1), invLifetime))) - 1)) * -1
                    End If
                Next

                Return result

            End Get
        End Property

        ''' <summary>
        ''' Fixed O&amp;M plus priced input flows. Only flows whose resource carries the ProductiveInput type
        ''' count. Marketable water among them is priced at WaterImportCost instead of Value.
        ''' </summary>
        Public ReadOnly Property StageOpAndMaintCost() As Double
            Get

                ' Starts from the stage's fixed O&M amount. The loops below only add to it, so the
                ' total drops below that amount only when some Quantity times price is negative.
                Dim result As Double = _model.GetPhaseCostDefinitionByPhase(_phase).OpAndMaint

                For Each flowCostDef As FlowEvatDefinition In _model.GetPhaseCostDefinitionByPhase(_phase).FlowCosts
                    Dim resDef As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(flowCostDef.Flow.Resource)
                    If resDef.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Then
                        If resDef.ContainsResourceType(ResourceTypeEnum.Water) Then
                            ' Water is priced per unit at WaterImportCost whatever the flow's
                            ' Value; for example, 500 units at 0.4 add 200.
                            result += (flowCostDef.Flow.Quantity * flowCostDef.WaterImportCost)
                        Else
                            result += (flowCostDef.Flow.Quantity * flowCostDef.Value)
                        End If
                    End If
                Next
                ' Emission benefits are added with the same sign as costs, so an offset lowers
                ' the total only when its Value is negative.
                For Each flowBenDef As FlowEvatDefinition In _model.GetPhaseCostDefinitionByPhase(_phase).FlowBenefits
                    Dim resDef As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(flowBenDef.Flow.Resource)
                    If resDef.ContainsResourceType(ResourceTypeEnum.Emission) Then
                        result += (flowBenDef.Flow.Quantity * flowBenDef.Value)
                    End If
                Next

                Return result

            End Get
        End Property

        ''' <summary>
        ''' Gross income counts only benefit flows whose resource carries the Product type, at
        ''' Quantity * Value; for example, 2000 units at 0.25 give 500.
        ''' </summary>
        Public ReadOnly Property StageIncome() As Double
            Get

                Dim result As Double = 0

                For Each flowBenDef As FlowEvatDefinition In _model.GetPhaseCostDefinitionByPhase(_phase).FlowBenefits
                    Dim resDef As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(flowBenDef.Flow.Resource)
                    If resDef.ContainsResourceType(ResourceTypeEnum.Product) Then
                        result += (flowBenDef.Flow.Quantity * flowBenDef.Value)
                    End If
                Next

                Return result

            End Get
        End Property

        ''' <summary>
        ''' Net result of the stage after annualised investment and O&amp;M; for example, income
        ''' 500, investment 129.50 and O&amp;M 200 give 170.50. Each read re-evaluates all three
        ''' properties from the model.
        ''' </summary>
        Public ReadOnly Property StageNetIncome() As Double
            Get
                Return StageIncome - StageInvestmentCost - StageOpAndMaintCost
            End Get
        End Property

        ''' <summary>
        ''' Empty for stage rows, which are built without an actor.
        ''' </summary>
        Public ReadOnly Property Actor() As String
            Get
                If Not _actor Is Nothing Then
                    Return _actor.Name
                End If
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Annualised investment cost of every phase the actor holds under an ownership typed
        ''' "Investment", using the same straight-line or annuity rule as StageInvestmentCost. A
        ''' phase listed in two such ownerships is counted twice. Phases held only under "O&amp;M"
        ''' add nothing here.
        ''' </summary>
        Public ReadOnly Property ActorInvestmentCost() As Double
            Get

                If _actor Is Nothing Then
                    Return 0
                End If

                Dim result As Double = 0

                For Each actorOwnership As Ownership In _actor.ownerships
                    If actorOwnership.Ownership_Type = "Investment" Then
                        Dim ownedPhase As Phase = actorOwnership.Phase
                        Dim stageInvestCosts As Double = 0
                        For Each invCost As PhaseEvatDefinition.InvestmentCost In _model.GetPhaseCostDefinitionByPhase(ownedPhase).InvestmentCosts
                            Dim invCostVal As Double = invCost.InvCost
                            Dim invIntRate As Double = invCost.InvInterestRate
                            ' The lifetime is held in an Integer here, so both the annuity and the
                            ' straight-line division use a whole number of years.
                            Dim invLifetime As Integer = invCost.InvLifetime
                            If invIntRate <= 0.000001 Then
                                stageInvestCosts += invCostVal / invLifetime
                            Else
                                stageInvestCosts += (invCostVal * invIntRate / ((1 / (Math.Pow((invIntRate + 1), invLifetime))) - 1)) * -1
                            End If
                        Next
                        result += stageInvestCosts
                    End If
                Next

                Return result

            End Get
        End Property

        ''' <summary>
        ''' Same costing as StageOpAndMaintCost: fixed O&amp;M, productive-input flows with water
        ''' priced at WaterImportCost, and emission benefit flows. Here it is summed over each phase
        ''' the actor holds under an "O&amp;M" ownership, so a phase listed twice counts twice.
        ''' </summary>
        Public ReadOnly Property ActorOpAndMaintCost() As Double
            Get

                If _actor Is Nothing Then
                    Return 0
                End If

                Dim result As Double = 0

                For Each actorOwnership As Ownership In _actor.ownerships
                    If actorOwnership.Ownership_Type = "O&M" Then
                        Dim ownedPhase As Phase = actorOwnership.Phase
                        result += _model.GetPhaseCostDefinitionByPhase(ownedPhase).OpAndMaint
                        For Each flowCostDef As FlowEvatDefinition In _model.GetPhaseCostDefinitionByPhase(ownedPhase).FlowCosts
                            Dim resDef As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(flowCostDef.Flow.Resource)
                            If resDef.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Then
                                If resDef.ContainsResourceType(ResourceTypeEnum.Water) Then
                                    result += (flowCostDef.Flow.Quantity * flowCostDef.WaterImportCost)
                                Else
                                    result += (flowCostDef.Flow.Quantity * flowCostDef.Value)
                                End If
                            End If
                        Next
                        For Each flowBenDef As FlowEvatDefinition In _model.GetPhaseCostDefinitionByPhase(ownedPhase).FlowBenefits
                            Dim resDef As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(flowBenDef.Flow.Resource)
                            If resDef.ContainsResourceType(ResourceTypeEnum.Emission) Then
                                result += (flowBenDef.Flow.Quantity * flowBenDef.Value)
                            End If
                        Next
                    End If
                Next

                Return result

            End Get
        End Property

        ''' <summary>
        ''' Net water trade of the actor with other actors. The Cost of every entry for water its
        ''' stages deliver is added, and the Cost of every entry for water they receive is
        ''' subtracted. For example, deliveries of 300 and receipts of 120 give 180. Both lists are
        ''' rebuilt on every read.
        ''' </summary>
        Public ReadOnly Property ActorRevWater() As Double

            Get
                Dim result As Double = 0
                ' CreateActorWaterBens builds its entries from the actor's cost flows, which is
                ' water coming in from other actors. CreateActorWaterExps builds its entries from
                ' the actor's benefit flows, which is water going out to them.
                Dim purchases As List(Of ActorWaterRevClass) = CreateActorWaterBens(_actor)
                Dim sales As List(Of ActorWaterRevClass) = CreateActorWaterExps(_actor)

                For Each actorWaterRev As ActorWaterRevClass In purchases
                    result -= actorWaterRev.Cost
                Next

                For Each combinedRes As ActorWaterRevClass In sales
                    result += combinedRes.Cost
                Next

                Return result
            End Get
        End Property

        ''' <summary>
        ''' Product income of the phases the actor holds under "O&amp;M", at Quantity * Value per
        ''' Product benefit flow. An "Investment" ownership on its own brings no income.
        ''' </summary>
        Public ReadOnly Property ActorIncome() As Double
            Get

                If _actor Is Nothing Then
                    Return 0
                End If

                Dim result As Double = 0

                For Each actorOwnership As Ownership In _actor.ownerships
                    If actorOwnership.Ownership_Type = "O&M" Then
                        Dim ownedPhase As Phase = actorOwnership.Phase
                        For Each flowBenDef As FlowEvatDefinition In _model.GetPhaseCostDefinitionByPhase(ownedPhase).FlowBenefits
                            Dim resDef As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(flowBenDef.Flow.Resource)
                            If resDef.ContainsResourceType(ResourceTypeEnum.Product) Then
                                result += (flowBenDef.Flow.Quantity * flowBenDef.Value)
                            End If
                        Next
                    End If
                Next

                Return result

            End Get
        End Property

        ''' <summary>
        ''' Actor's overall result: Product income plus net water trade, minus annualised investment
        ''' and O&amp;M costs. For example, 1000 + 180 - 300 - 400 gives 480.
        ''' </summary>
        Public ReadOnly Property NetEconomicOutput() As Double
            Get
                If _actor Is Nothing Then
                    Return 0
                End If
                Return ActorIncome + ActorRevWater - ActorInvestmentCost - ActorOpAndMaintCost
            End Get
        End Property

        ''' <summary>
        ''' Lists the water the actor delivers to other actors. It walks each water benefit flow of
        ''' a phase the actor holds under "O&amp;M". If the link ends at a phase another actor holds
        ''' under "O&amp;M", it adds a direct entry. If the link ends at a junction with no phase,
        ''' it follows the junction's out-flows of the same resource to such phases and adds
        ''' indirect entries. Those are priced with the receiving phase's cost definition for that
        ''' out-flow.
        ''' </summary>
        Private Function CreateActorWaterExps(ByVal actor As Actor) As List(Of ActorWaterRevClass)
            Dim result As New List(Of ActorWaterRevClass)

            ' Other actors are picked by Id, so water moving between two phases of the same actor
            ' is never counted as trade.
            Dim otherActors As New List(Of Actor)
            For Each ac As Actor In _model.Actors
                If ac.Id <> actor.Id Then
                    otherActors.Add(ac)
                End If
            Next

            For Each actorOwn As Ownership In actor.ownerships
                If actorOwn.Ownership_Type = "O&M" Then
                    Dim targetPhase As Phase = actorOwn.Phase
                    Dim costDef As PhaseEvatDefinition = _model.GetPhaseCostDefinitionByPhase(targetPhase)

                    For Each flowBenDef As FlowEvatDefinition In costDef.FlowBenefits()
                        Dim flow As FlowDefinition = flowBenDef.Flow
                        Dim flowRes As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(flow.Resource)

                        If flowRes.ContainsResourceType(ResourceTypeEnum.Water) Then

                            For Each otherActor As Actor In otherActors
                                For Each otherOwn As Ownership In otherActor.ownerships
                                    ' One direct entry is added per matching ownership, so a phase
                                    ' held under "O&M" by two other actors yields two entries for
                                    ' the same flow.
                                    If otherOwn.Ownership_Type = "O&M" AndAlso otherOwn.Phase Is flow.Link.ActualTarget.Phase Then
                                        'Create ActorWaterRevClass-object
                                        result.Add(New ActorWaterRevClass(flowBenDef, Nothing, actor, _model, False))
                                    End If
                                Next
                            Next

                            ' A junction whose Phase is Nothing is not a stage of its own, so
                            ' water passing through it is traced one step further, to the phases
                            ' its out-flows reach.
                            Dim isHiddenJunction As Boolean = TypeOf flow.Link.ActualTarget Is Junction AndAlso CType(flow.Link.ActualTarget, Junction).Phase Is Nothing
                            If isHiddenJunction Then
                                Dim targetJunction As Junction = CType(flowBenDef.Flow.Link.ActualTarget, Junction)
                                If targetJunction.ContainsOutFlowOfResource(flow.Resource) Then
                                    For Each indirectFlow As FlowDefinition In targetJunction.GetOutFlowsOfResource(flow.Resource)
                                        For Each otherActor As Actor In otherActors
                                            For Each otherOwn As Ownership In otherActor.ownerships
                                                If otherOwn.Ownership_Type = "O&M" AndAlso otherOwn.Phase Is indirectFlow.Link.ActualTarget.Phase Then
                                                    Dim targetCostPhase As PhaseEvatDefinition = _model.GetPhaseCostDefinitionByPhase(otherOwn.Phase)
                                                    'Create NON partial indirect ActorWaterRevClass-object
                                                    Dim newActWat As New ActorWaterRevClass(flowBenDef, targetCostPhase.GetCostOfFlow(indirectFlow), actor, _model, False)
                                                    Dim partialFound As Boolean = False
                                                    Dim existingCommonFlowLink As Boolean = False
                                                    Dim existingCommonActorOwnership As Boolean = False
                                                    ' Compares the new indirect entry with each indirect
                                                    ' entry already listed, by link ID. If both the
                                                    ' indirect and the direct link match, it is the same
                                                    ' pairing. If only the indirect link matches, both
                                                    ' entries are marked partial and linked to each
                                                    ' other. If only the direct link matches, the listed
                                                    ' entry's target label gains the new stage, and both
                                                    ' indirect flows are recorded as combined on it.
                                                    For Each item As ActorWaterRevClass In result
                                                        ' Direct entries have no indirect definition and are
                                                        ' skipped here, so they never merge with indirect
                                                        ' ones.
                                                        If Not item.IndirectFlowEvatDef Is Nothing AndAlso Not item.DirectFlowEvatDef Is Nothing Then
                                                            existingCommonFlowLink = (newActWat.IndirectFlowEvatDef.Flow.Link.ID = item.IndirectFlowEvatDef.Flow.Link.ID)
                                                            existingCommonActorOwnership = (newActWat.DirectFlowEvatDef.Flow.Link.ID = item.DirectFlowEvatDef.Flow.Link.ID)
                                                            partialFound = partialFound OrElse existingCommonFlowLink OrElse existingCommonActorOwnership
                                                            ' A pairing that is already listed ends the scan
                                                            ' early.
                                                            If existingCommonFlowLink AndAlso existingCommonActorOwnership Then
                                                                partialFound = True
                                                                Exit For
                                                            End If
                                                            If existingCommonFlowLink AndAlso Not existingCommonActorOwnership Then
                                                                newActWat.IsPartial = existingCommonFlowLink
                                                                item.IsPartial = existingCommonFlowLink
                                                                newActWat.AddPartial(item)
                                                                item.AddPartial(newActWat)
                                                            ElseIf existingCommonActorOwnership AndAlso Not existingCommonFlowLink Then
                                                                item.AddActorPhase(otherOwn.Phase.Name, "Target")
                                                                item.AddCombinedFlowEvatDef(item.IndirectFlowEvatDef)
                                                                item.AddCombinedFlowEvatDef(newActWat.IndirectFlowEvatDef)
                                                            End If
                                                        End If
                                                    Next
                                                    ' Both flags are overwritten for every item
                                                    ' compared; partialFound records a link shared
                                                    ' with any item, so only an entry that shares no
                                                    ' link with any earlier one is added.
                                                    If Not existingCommonFlowLink AndAlso Not existingCommonActorOwnership AndAlso Not partialFound Then
                                                        result.Add(newActWat)
                                                    End If
                                                End If
                                            Next
                                        Next
                                    Next
                                End If
                            End If

                        End If
                    Next
                End If
            Next

            Return result

        End Function

        ''' <summary>
        ''' Mirror of CreateActorWaterExps for water the actor receives. It walks water cost flows
        ''' into the actor's "O&amp;M" phases and matches each link's source phase against other
        ''' actors' "O&amp;M" ownerships. A phase-less source junction is followed back through its
        ''' in-flows of the same resource. Each such in-flow is paired with the supplying phase's
        ''' benefit definition for it. The duplicate, partial and combined rules are the same,
        ''' except that the stage is appended to the source label.
        ''' </summary>
        Private Function CreateActorWaterBens(ByVal actor As Actor) As List(Of ActorWaterRevClass)
            Dim result As New List(Of ActorWaterRevClass)

            Dim otherActors As New List(Of Actor)
            For Each ac As Actor In _model.Actors
                If ac.Id <> actor.Id Then
                    otherActors.Add(ac)
                End If
            Next

            For Each actorOwn As Ownership In actor.ownerships
                If actorOwn.Ownership_Type = "O&M" Then
                    Dim targetPhase As Phase = actorOwn.Phase
                    Dim costDef As PhaseEvatDefinition = _model.GetPhaseCostDefinitionByPhase(targetPhase)

                    For Each flowCostDef As FlowEvatDefinition In costDef.FlowCosts()
                        Dim flow As FlowDefinition = flowCostDef.Flow
                        Dim flowRes As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(flow.Resource)

                        If flowRes.ContainsResourceType(ResourceTypeEnum.Water) Then

                            For Each otherActor As Actor In otherActors
                                For Each otherOwn As Ownership In otherActor.ownerships
                                    ' The direct match is made on the source phase here, where the
                                    ' delivery side matches on the target phase.
                                    If otherOwn.Ownership_Type = "O&M" AndAlso otherOwn.Phase Is flow.Link.ActualSource.Phase Then
                                        'Create ActorWaterRevClass-object
                                        result.Add(New ActorWaterRevClass(flowCostDef, Nothing, actor, _model, False))
                                    End If
                                Next
                            Next

                            Dim isHiddenJunction As Boolean = TypeOf flow.Link.ActualSource Is Junction AndAlso CType(flow.Link.ActualSource, Junction).Phase Is Nothing
                            If isHiddenJunction Then
                                Dim sourceJunction As Junction = CType(flowCostDef.Flow.Link.ActualSource, Junction)
                                If sourceJunction.ContainsInFlowOfResource(flow.Resource) Then
                                    For Each indirectFlow As FlowDefinition In sourceJunction.GetInFlowsOfResource(flow.Resource)
                                        For Each otherActor As Actor In otherActors
                                            For Each otherOwn As Ownership In otherActor.ownerships
                                                If otherOwn.Ownership_Type = "O&M" AndAlso otherOwn.Phase Is indirectFlow.Link.ActualSource.Phase Then
                                                    Dim sourceCostPhase As PhaseEvatDefinition = _model.GetPhaseCostDefinitionByPhase(otherOwn.Phase)
                                                    'Create NON partial indirect ActorWaterRevClass-object
                                                    Dim newActWat As New ActorWaterRevClass(flowCostDef, sourceCostPhase.GetBenefitOfFlow(indirectFlow), actor, _model, False)
                                                    Dim partialFound As Boolean = False
                                                    Dim existingCommonFlowLink As Boolean = False
                                                    Dim existingCommonActorOwnership As Boolean = False
                                                    For Each item As ActorWaterRevClass In result
                                                        If Not item.IndirectFlowEvatDef Is Nothing AndAlso Not item.DirectFlowEvatDef Is Nothing Then
                                                            existingCommonFlowLink = (newActWat.IndirectFlowEvatDef.Flow.Link.ID = item.IndirectFlowEvatDef.Flow.Link.ID)
                                                            existingCommonActorOwnership = (newActWat.DirectFlowEvatDef.Flow.Link.ID = item.DirectFlowEvatDef.Flow.Link.ID)
                                                            partialFound = partialFound OrElse existingCommonFlowLink OrElse existingCommonActorOwnership
                                                            If existingCommonFlowLink AndAlso existingCommonActorOwnership Then
                                                                partialFound = True
                                                                Exit For
                                                            End If
                                                            If existingCommonFlowLink AndAlso Not existingCommonActorOwnership Then
                                                                newActWat.IsPartial = existingCommonFlowLink
                                                                item.IsPartial = existingCommonFlowLink
                                                                newActWat.AddPartial(item)
                                                                item.AddPartial(newActWat)
                                                            ElseIf existingCommonActorOwnership AndAlso Not existingCommonFlowLink Then
                                                                ' Widens the source label rather than the target
                                                                ' label, because the merged entries share a supplier
                                                                ' side.
                                                                item.AddActorPhase(otherOwn.Phase.Name, "Source")
                                                                item.AddCombinedFlowEvatDef(item.IndirectFlowEvatDef)
                                                                item.AddCombinedFlowEvatDef(newActWat.IndirectFlowEvatDef)
                                                            End If
                                                        End If
                                                    Next
                                                    If Not existingCommonFlowLink AndAlso Not existingCommonActorOwnership AndAlso Not partialFound Then
                                                        result.Add(newActWat)
                                                    End If
                                                End If
                                            Next
                                        Next
                                    Next
                                End If
                            End If

                        End If
                    Next

                End If
            Next

            Return result

        End Function

    End Class

    ''' <summary>
    ''' One row of water trade between the actor and another actor. It holds a direct flow
    ''' definition from the actor's own phase and, for flows routed through a phase-less junction,
    ''' an indirect one from the other actor's phase. IsPartial decides which definition supplies
    ''' price type, unit cost, fixed charge and cost: the indirect one when partial, the direct one
    ''' otherwise. Quantity reads them the opposite way round.
    ''' </summary>
    Private Class ActorWaterRevClass

        Private _directFlowEvatDef As FlowEvatDefinition
        Private _indirectFlowEvatDef As FlowEvatDefinition
        Private _actor As Actor
        Private _model As EvatModel
        Private _isPartial As Boolean
        Private _partialWith As New List(Of ActorWaterRevClass)
        Private _combinedFlowEvatDefs As New List(Of FlowEvatDefinition)
        Private _targetActor As String
        Private _sourceActor As String

        ''' <summary>
        ''' The source and target labels are worked out once, here. AddActorPhase can widen them
        ''' later, but changing the flow definitions through the setters does not recompute them.
        ''' </summary>
        Public Sub New(ByVal directFlowEvatDef As FlowEvatDefinition, ByVal indirectFlowEvatDef As FlowEvatDefinition, _
                            ByVal actor As Actor, ByVal model As EvatModel, ByVal isPartial As Boolean)
            _directFlowEvatDef = directFlowEvatDef
            _indirectFlowEvatDef = indirectFlowEvatDef
            _actor = actor
            _model = model
            _isPartial = isPartial
            _targetActor = FindTargetActor()
            _sourceActor = FindSourceActor()
        End Sub

        ''' <summary>
        ''' Returns "Name (Stage Phase)" for the first actor, in model order, that holds the flow's
        ''' target phase under "O&amp;M", or an empty string when no actor does. The search covers
        ''' all actors, including the owning actor, and reads the indirect flow when one is set.
        ''' </summary>
        Private Function FindTargetActor() As String
            For Each otherActor As Actor In _model.Actors
                For Each otherActorOwn As Ownership In otherActor.ownerships
                    If otherActorOwn.Ownership_Type = "O&M" Then
                        If _indirectFlowEvatDef Is Nothing Then
                            If _directFlowEvatDef.Flow.Link.ActualTarget.Phase Is otherActorOwn.Phase Then
                                Return String.Format("{0} (Stage {1})", otherActor.Name, otherActorOwn.Phase.Name)
                            End If
                        Else
                            If _indirectFlowEvatDef.Flow.Link.ActualTarget.Phase Is otherActorOwn.Phase Then
                                Return String.Format("{0} (Stage {1})", otherActor.Name, otherActorOwn.Phase.Name)
                            End If
                        End If
                    End If
                Next
            Next

            Return String.Empty
        End Function

        ''' <summary>
        ''' Same search as FindTargetActor, applied to the flow's source phase.
        ''' </summary>
        Private Function FindSourceActor() As String
            For Each otherActor As Actor In _model.Actors
                For Each otherActorOwn As Ownership In otherActor.ownerships
                    If otherActorOwn.Ownership_Type = "O&M" Then
                        If _indirectFlowEvatDef Is Nothing Then
                            If _directFlowEvatDef.Flow.Link.ActualSource.Phase Is otherActorOwn.Phase Then
                                Return String.Format("{0} (Stage {1})", otherActor.Name, otherActorOwn.Phase.Name)
                            End If
                        Else
                            If _indirectFlowEvatDef.Flow.Link.ActualSource.Phase Is otherActorOwn.Phase Then
                                Return String.Format("{0} (Stage {1})", otherActor.Name, otherActorOwn.Phase.Name)
                            End If
                        End If
                    End If
                Next
            Next

            Return String.Empty
        End Function

        Private Function SetQuantity() As Double
            Return _indirectFlowEvatDef.Flow.Quantity
        End Function

        ''' <summary>
        ''' The builders set this when two indirect entries share an indirect link. It switches
        ''' pricing reads and writes to the indirect definition.
        ''' </summary>
        Public Property IsPartial() As Boolean
            Get
                Return _isPartial
            End Get
            Set(ByVal value As Boolean)
                _isPartial = value
            End Set
        End Property

        Public ReadOnly Property TargetActor() As String
            Get
                Return _targetActor
            End Get
        End Property

        Public ReadOnly Property SourceActor() As String
            Get
                Return _sourceActor
            End Get
        End Property

        Public ReadOnly Property ResourceName() As String
            Get
                Return _directFlowEvatDef.Flow.Resource.Name
            End Get
        End Property

        Public ReadOnly Property Unit() As String
            Get
                Return _directFlowEvatDef.Flow.Resource.Unit
            End Get
        End Property

        ''' <summary>
        ''' A partial entry reports its direct flow's quantity, and any other entry its indirect
        ''' flow's quantity. This is the reverse of how the pricing properties choose.
        ''' </summary>
        Public ReadOnly Property Quantity() As Double
            Get
                If IsPartial Then
                    Return DirectFlowEvatDef.Flow.Quantity
                Else
                    Return IndirectFlowEvatDef.Flow.Quantity
                End If
            End Get
        End Property

        ''' <summary>
        ''' Maps the pricing type to display text: FlatPricing shows "Fixed Volumetric" and every
        ''' other type "Block Volumetric". It reads the indirect definition when partial and the
        ''' direct one otherwise.
        ''' </summary>
        Public Property PriceType() As String
            Get
                If IsPartial Then
                    If _indirectFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                        Return "Fixed Volumetric"
                    Else
                        Return "Block Volumetric"
                    End If
                End If

                If IsPartial Then
                    If _indirectFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                        Return "Fixed Volumetric"
                    Else
                        Return "Block Volumetric"
                    End If
                Else
                    If _directFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                        Return "Fixed Volumetric"
                    Else
                        Return "Block Volumetric"
                    End If
                End If
            End Get
            Set(ByVal value As String)
                ' Any text other than "Fixed Volumetric" sets QuantityBasedPricing. The partial
                ' branch exits early, so only one definition changes.
                If IsPartial Then
                    If value = "Fixed Volumetric" Then
                        _indirectFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing
                    Else
                        _indirectFlowEvatDef.PricingType = PricingTypeEnum.QuantityBasedPricing
                    End If
                    Exit Property
                End If

                If value = "Fixed Volumetric" Then
                    _directFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing
                Else
                    _directFlowEvatDef.PricingType = PricingTypeEnum.QuantityBasedPricing
                End If
            End Set
        End Property

        ''' <summary>
        ''' Trade amount of the entry. Under QuantityBasedPricing, Value is taken as the amount
        ''' itself. Under any other pricing, the amount is FixedCharge plus Value per unit times the
        ''' flow's quantity.
        ''' </summary>
        Public ReadOnly Property Cost() As Double
            Get
                If IsPartial Then
                    Select Case _indirectFlowEvatDef.PricingType
                        Case PricingTypeEnum.QuantityBasedPricing
                            Return _indirectFlowEvatDef.Value
                        Case Else
                            ' For example, fixed charge 50, Value 0.2 and 1000 units give 250.
                            Return _indirectFlowEvatDef.FixedCharge + (_indirectFlowEvatDef.Value * _indirectFlowEvatDef.Flow.Quantity)
                    End Select
                Else
                    Select Case _directFlowEvatDef.PricingType
                        Case PricingTypeEnum.QuantityBasedPricing
                            Return _directFlowEvatDef.Value
                        Case Else
                            Return _directFlowEvatDef.FixedCharge + (_directFlowEvatDef.Value * _directFlowEvatDef.Flow.Quantity)
                    End Select
                End If
            End Get
        End Property

        ''' <summary>
        ''' Display text for the price. A flat price shows Value as text. Any other pricing shows
        ''' only the first range value in n2 format, as in "{  1.50 ... }", so that branch needs
        ''' RangeValues to hold at least one element.
        ''' </summary>
        Public Property UnitCost() As String
            Get
                If IsPartial Then
                    If _indirectFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                        Return CStr(_indirectFlowEvatDef.Value)
                    Else
                        Dim result As String = ""
                        result &= " " & _indirectFlowEvatDef.RangeValues(0).Value.ToString("n2") & " ..."
                        Return "{ " & result & " }"
                    End If
                End If

                If _directFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                    Return CStr(_directFlowEvatDef.Value)
                Else
                    Dim result As String = ""
                    result &= " " & _directFlowEvatDef.RangeValues(0).Value.ToString("n2") & " ..."
                    Return "{ " & result & " }"
                End If
            End Get
            Set(ByVal value As String)
                ' The text is converted with CDbl, so it must parse as a number in the current
                ' culture. It writes Value in both branches, even when the entry shows block
                ' pricing.
                If IsPartial Then
                    _indirectFlowEvatDef.Value = CDbl(value)
                Else
                    _directFlowEvatDef.Value = CDbl(value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Fixed charge of the definition chosen by IsPartial. Cost adds it only when the pricing
        ''' is not QuantityBasedPricing.
        ''' </summary>
        Public Property FixedCharge() As Double
            Get
                If IsPartial Then
                    Return _indirectFlowEvatDef.FixedCharge
                End If
                Return _directFlowEvatDef.FixedCharge
            End Get
            Set(ByVal value As Double)
                If IsPartial Then
                    _indirectFlowEvatDef.FixedCharge = value
                    Exit Property
                End If
                _directFlowEvatDef.FixedCharge = value
            End Set
        End Property

        Public Property DirectFlowEvatDef() As FlowEvatDefinition
            Get
                Return _directFlowEvatDef
            End Get
            Set(ByVal value As FlowEvatDefinition)
                _directFlowEvatDef = value
            End Set
        End Property

        Public Property IndirectFlowEvatDef() As FlowEvatDefinition
            Get
                Return _indirectFlowEvatDef
            End Get
            Set(ByVal value As FlowEvatDefinition)
                _indirectFlowEvatDef = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the internal list itself, so anything a caller adds becomes part of this entry.
        ''' </summary>
        Public Function GetCombinedWith() As List(Of FlowEvatDefinition)
            Return _combinedFlowEvatDefs
        End Function

        Public Function GetPartialWith() As List(Of ActorWaterRevClass)
            Return _partialWith
        End Function

        ''' <summary>
        ''' Adds a definition once, skipping any the list already Contains.
        ''' </summary>
        Public Sub AddCombinedFlowEvatDef(ByVal flowEvatDef As FlowEvatDefinition)
            If Not _combinedFlowEvatDefs.Contains(flowEvatDef) Then
                _combinedFlowEvatDefs.Add(flowEvatDef)
            End If
        End Sub

        ''' <summary>
        ''' Links another entry once. The builders call it on both entries, so the link runs both
        ''' ways.
        ''' </summary>
        Public Sub AddPartial(ByVal actorWaterRev As ActorWaterRevClass)
            If Not _partialWith.Contains(actorWaterRev) Then
                _partialWith.Add(actorWaterRev)
            End If
        End Sub

        ''' <summary>
        ''' Inserts a further stage before every closing parenthesis of the chosen label: "B (Stage
        ''' P2)" with phaseName P3 becomes "B (Stage P2, Stage P3)". An empty label has no
        ''' parenthesis and stays empty. Any actorType other than "Target" or "Source" changes
        ''' nothing.
        ''' </summary>
        Public Sub AddActorPhase(ByVal phaseName As String, ByVal actorType As String)
            Select Case actorType
                Case "Target"
                    _targetActor = _targetActor.Replace(")", ", Stage " + phaseName + ")")
                Case "Source"
                    _sourceActor = _sourceActor.Replace(")", ", Stage " + phaseName + ")")
            End Select
        End Sub

    End Class

    ''' <summary>
    ''' View chosen by Populate. DefaultView (1) shows neither grid, StageView (2) shows the stage
    ''' grid, and ActorView (3) shows the actor grid.
    ''' </summary>
    Public Enum SummaryViewModeEnum
        DefaultView = 1
        StageView
        ActorView
    End Enum

    Public Delegate Sub ModelModifiedEventHandler()

    ''' <summary>
    ''' Model and mode from the last Populate call, reused by Repopulate and by the export handler.
    ''' </summary>
    Private theModel As EvatModel = Nothing
    Private viewMode As SummaryViewModeEnum = SummaryViewModeEnum.DefaultView

    Private Sub uctSystemSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Stores the model and mode, shows the matching grid bound to freshly built row objects, and
    ''' refreshes the value-added label. The figures come from row properties, so they reflect the
    ''' model as it stands whenever they are read.
    ''' </summary>
    Public Sub Populate(ByVal model As EvatModel, ByVal mode As SummaryViewModeEnum)
        theModel = model
        viewMode = mode

        ' With no model the whole control is hidden and disabled, and nothing else is touched, so
        ' the grids keep their previous data sources.
        If theModel Is Nothing Then
            Me.Enabled = False
            Me.Visible = False
            Exit Sub
        Else
            Me.Enabled = True
            Me.Visible = True
        End If

        Select Case viewMode
            ' DefaultView hides both grids and leaves the value-added label as it was.
            Case SummaryViewModeEnum.DefaultView
                grdSummaryActors.Visible = False
                grdSummaryActors.Enabled = False
                grdSummaryStages.Visible = False
                grdSummaryStages.Visible = False
            Case SummaryViewModeEnum.StageView
                grdSummaryActors.Visible = False
                grdSummaryActors.Enabled = False
                grdSummaryStages.Visible = True
                grdSummaryStages.Visible = True
                ' One row per phase from the model's Phases list; each row looks up its cost
                ' definition only when its properties are read.
                Dim summUI As New List(Of EVATSystemSummaryGridDataItem)
                For Each stagePhase As Phase In model.Phases()
                    summUI.Add(New EVATSystemSummaryGridDataItem(stagePhase, theModel))
                Next
                grdSummaryStages.DataSource = summUI
                UpdateTVABox()
                ' Docking to Fill makes the visible grid take up the whole control area.
                grdSummaryStages.Dock = DockStyle.Fill
            Case SummaryViewModeEnum.ActorView
                grdSummaryActors.Visible = True
                grdSummaryActors.Enabled = True
                grdSummaryStages.Visible = False
                grdSummaryStages.Visible = False
                Dim summUI As New List(Of EVATSystemSummaryGridDataItem)
                ' One row per actor, in model order; these rows carry no phase.
                For Each act As Actor In model.Actors
                    summUI.Add(New EVATSystemSummaryGridDataItem(model, act))
                Next
                grdSummaryActors.DataSource = summUI
                UpdateTVABox()
                grdSummaryActors.Dock = DockStyle.Fill
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the rows from the stored model and mode. Before any Populate call the model is
    ''' Nothing, so this hides the control.
    ''' </summary>
    Public Sub Repopulate()
        Populate(theModel, viewMode)
    End Sub

    ''' <summary>
    ''' Computes total value added as all Product revenues minus all stage costs over every phase
    ''' cost definition, with costs taken the same way as StageInvestmentCost plus
    ''' StageOpAndMaintCost, and writes it to the label. It also sums the water input quantities of
    ''' phases that earn Product revenue, as the divisor of a per-unit value.
    ''' </summary>
    Private Sub UpdateTVABox()
        Dim ImportsToWaterMarketTotal As Double = 0
        Dim RevenuesTotal As Double = 0
        Dim CostsTotal As Double = 0
        Dim ToWaterMarketFlowFound As Boolean = False
        Dim investmentAnnualCost As Double = 0
        Dim op_and_maintCost As Double = 0

        For Each phaseEva As PhaseEvatDefinition In theModel.PhaseCostDefinitions()
            ' Both per-phase accumulators are reset at the start of each phase and added into
            ' CostsTotal at its end.
            investmentAnnualCost = 0
            op_and_maintCost = 0
            'Investment Cost
            For Each invCost As PhaseEvatDefinition.InvestmentCost In phaseEva.InvestmentCosts
                Dim invCostVal As Double = invCost.InvCost
                Dim invIntRate As Double = invCost.InvInterestRate
                Dim invLifetime As Integer = invCost.InvLifetime
                If invIntRate <= 0.000001 Then
                    investmentAnnualCost += invCostVal / invLifetime
                Else
                    ' Same annuity rule as StageInvestmentCost, with the lifetime held as an
                    ' Integer.
                    investmentAnnualCost += (invCostVal * invIntRate / ((1 / (Math.Pow((invIntRate + 1), invLifetime))) - 1)) * -1
                End If
            Next

            'O&M
            op_and_maintCost = phaseEva.OpAndMaint

            'Flow Costs
            For Each flowEva As FlowEvatDefinition In phaseEva.FlowCosts
                Dim resDef As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(flowEva.Flow.Resource)
                If resDef.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Then
                    If resDef.ContainsResourceType(ResourceTypeEnum.Water) Then
                        op_and_maintCost += (flowEva.Flow.Quantity * flowEva.WaterImportCost)
                    Else
                        op_and_maintCost += (flowEva.Flow.Quantity * flowEva.Value)
                    End If
                End If
            Next

            'Flow Benefits
            For Each flowEva As FlowEvatDefinition In phaseEva.FlowBenefits
                Dim resDef As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(flowEva.Flow.Resource)
                If resDef.ContainsResourceType(ResourceTypeEnum.Emission) Then
                    op_and_maintCost += (flowEva.Flow.Quantity * flowEva.Value)
                End If
            Next

            ' Example: a phase with 129.50 investment and 200 O&M adds 329.50 to CostsTotal.
            CostsTotal += (investmentAnnualCost + op_and_maintCost)
        Next

        ' Second pass over the same definitions, for revenue and water imports.
        For Each phaseEva As PhaseEvatDefinition In theModel.PhaseCostDefinitions()
            For Each flowEva As FlowEvatDefinition In phaseEva.FlowBenefits
                Dim resDef As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(flowEva.Flow.Resource)
                If resDef.ContainsResourceType(ResourceTypeEnum.Product) Then
                    RevenuesTotal += (flowEva.Flow.Quantity * flowEva.Value)
                    ToWaterMarketFlowFound = True
                End If
            Next

            ' Imports are counted only for phases with at least one Product benefit. The flag is
            ' reset for each phase below.
            If ToWaterMarketFlowFound Then
                For Each flowEval As FlowEvatDefinition In phaseEva.FlowCosts
                    Dim resDef As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(flowEval.Flow.Resource)
                    If resDef.ContainsResourceType(ResourceTypeEnum.Water) Then
                        ImportsToWaterMarketTotal += flowEval.Flow.Quantity
                    End If
                Next
            End If

            ToWaterMarketFlowFound = False
        Next

        Dim TVAValue As Double = 0
        ' Keeps the per-unit ratio from dividing by zero when no water enters a revenue-earning
        ' phase; the ratio is 0 in that case.
        If ImportsToWaterMarketTotal = 0 Then
            TVAValue = 0
        Else
            TVAValue = (RevenuesTotal - CostsTotal) / ImportsToWaterMarketTotal
        End If
        ' Shows revenues minus costs in N2 format with a euro sign; for example, revenues 5000 and
        ' costs 3200 show 1,800.00 under an English culture.
        Me.lblValueAdded.Text = "Total Value Added from Water Use: " + ((RevenuesTotal - CostsTotal).ToString("N2")) + " €"
    End Sub

    ''' <summary>
    ''' Exports the grid of the current view under a title built from the model file name and the
    ''' view name; DefaultView exports nothing.
    ''' </summary>
    Private Sub btnExportButtons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportSummary.Click
        Dim textToExp As String = String.Empty

        If frmMain.modelFileName <> String.Empty Then
            ' Drops the last four characters of the name, so "basin.xml" gives "basin - ". A
            ' non-empty name shorter than four characters makes Substring throw.
            textToExp += frmMain.modelFileName.Substring(0, frmMain.modelFileName.Length - 4) + " - "
        End If

        Select Case viewMode
            Case SummaryViewModeEnum.StageView
                textToExp += "Summary (Stage View)"
                ExportingHelpers.ExportTable(Me, textToExp, grdSummaryStages)
            Case SummaryViewModeEnum.ActorView
                textToExp += "Summary (Actor View)"
                ExportingHelpers.ExportTable(Me, textToExp, grdSummaryActors)
        End Select
    End Sub

    ''' <summary>
    ''' Handlers take no arguments, matching ModelModifiedEventHandler.
    ''' </summary>
    Public Event ModelModified As ModelModifiedEventHandler

End Class
