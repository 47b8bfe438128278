''' <summary>
''' Cost of a phase is either investment or operation and maintenance (O&M) cost of the phase.
''' </summary>
''' <remarks>The investment cost is the cost associated with the retirement, replacement, and addition of assets in a phase including, but not limited to, 
''' construction of physical infrastructure, and purchase of equipment and parts. Operation and Maintenance (O&M) costs are direct costs incurred 
''' for the operation and maintenance of an economic activity in a phase including, but not limited to, raw materials, labour compensation, electricity, maintenance and enhancement expenses. 
''' Section 3.3.1 in the manual.</remarks>
Public Class PhaseEvatDefinition

    Protected _phase As Phase

    ''' <summary>
    ''' Investment cost definitions of the phase. For more definitions of cost check InvestmentCost class.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _invCosts As New List(Of InvestmentCost)

    ''' <summary>
    ''' Base operational and maintenance costs are those that are fixed and do not change with the amount of production.
    ''' </summary>
    ''' <remarks></remarks>
    Protected _oAndMCost As Double
    ''' <summary>
    ''' Flow costs are those costs that are associated with operation and maintenance cost of flows of a given phase.
    ''' </summary>
    ''' <remarks></remarks>
    Private _flowCosts As New List(Of FlowEvatDefinition)

    ''' <summary>
    ''' Flow benefits are those benefits from flows of the phase that are productive or pollutants.
    ''' </summary>
    ''' <remarks></remarks>
    Private _flowBenefits As New List(Of FlowEvatDefinition)

    ''' <summary>
    ''' Stays Nothing when the parameterless constructor is used. The income, cost and ownership
    ''' properties all read it, so they need the two-argument constructor.
    ''' </summary>
    Protected _evatModel As EvatModel = Nothing

    Public Sub New()

        _phase = Nothing
        _oAndMCost = 0
        createCostFlows()
        createBenefitFlows()

    End Sub

    ''' <summary>
    ''' This method is used when a new phase is selected in the ProcessNetwork.
    ''' </summary>
    ''' <param name="owner">A phase object.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal owner As Phase, ByVal model As EvatModel)

        _evatModel = model
        ' _phase must be assigned before the flow lists are built, because both builders walk
        ' _phase.Nodes. The lists are built only here, so nodes or links added to the phase later
        ' never get a definition.
        _phase = owner
        _oAndMCost = 0
        createCostFlows()
        createBenefitFlows()

    End Sub

    ''' <summary>
    ''' Phase that owns the investment and operation and maintenance costs.
    ''' </summary>
    ''' <value></value>
    ''' <returns>A phase object.</returns>
    ''' <remarks></remarks>
    Public Property Phase() As Phase
        Get
            Return _phase
        End Get
        Set(ByVal value As Phase)
            _phase = value
        End Set
    End Property

    ''' <summary>
    ''' Annual product benefit.
    ''' </summary>
    ''' <value></value>
    ''' <returns>A numeric value.</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AnnualIncome() As Double
        Get
            Dim income As Double = 0
            ' This reads the benefit flows of whatever definition the model returns for this
            ' phase, which need not be this instance's own list. Each flow's resource must have a
            ' definition in the model, since the lookup result is used without a check.
            For Each f As FlowEvatDefinition In _evatModel.GetPhaseCostDefinitionByPhase(_phase).FlowBenefits
                Dim r As ResourceEvatDefinition = _evatModel.GetResourceEvatDefinitionByResource(f.Flow.Resource)
                ' Only product flows add income, at quantity times unit value. Ranges and the
                ' fixed charge are not used here. For example, 200 units at 3 give 600.
                If r.IsProduct Then income = income + (f.Flow.Quantity * f.Value)
            Next
            Return income
        End Get
    End Property


    ''' <summary>
    ''' Annual costs associated with operation and maintenance of a phase. It includes cost of imported water, purchased energy, and purchased inputs.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AnnualOpAndMaintCost() As Double
        Get
            ' Starts from the fixed base O&M. Productive inputs arriving from other phases are
            ' then added, with water priced by its import cost and other inputs by their value.
            Dim oCosts As Double = OpAndMaint
            For Each f As FlowEvatDefinition In FlowCosts()
                Dim r As ResourceEvatDefinition = _evatModel.GetResourceEvatDefinitionByResource(f.Flow.Resource)
                If r.IsProductiveInput Then
                    If r.IsWater Then
                        oCosts = oCosts + (f.Flow.Quantity * f.WaterImportCost)
                    Else
                        oCosts = oCosts + (f.Flow.Quantity * f.Value)
                    End If
                End If
            Next
            ' Emissions appear among the outgoing benefit flows but are added as a cost. For
            ' example, a base of 100, plus 50 water at an import cost of 0.2, plus an emission of
            ' 4 at 5, gives 130.
            For Each f As FlowEvatDefinition In _evatModel.GetPhaseCostDefinitionByPhase(_phase).FlowBenefits
                Dim r As ResourceEvatDefinition = _evatModel.GetResourceEvatDefinitionByResource(f.Flow.Resource)
                If r.IsEmission Then oCosts = oCosts + (f.Flow.Quantity * f.Value)
            Next
            Return oCosts
        End Get
    End Property

    ''' <summary>
    ''' Annual cost of investment is calculated from a capital variable using the amortization theory. This value should be paid annually.
    ''' The annual cost for a number “n” years at an interest rate of “i” for investment and initial value of “P” is calculated using the 
    ''' formula below: As = A/ (1/(1+i)^n – i/i) and A = P * (1+i)^n * i
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property AnnualFinancialCost() As Double
        Get
            ' Sums the amortised yearly cost of every investment and adds the full O&M cost.
            ' Income is not subtracted, and with no investments only the O&M cost remains.
            Dim aInvCost As Double = 0
            For Each i As InvestmentCost In _invCosts
                aInvCost = aInvCost + i.AnnualInvCost
            Next
            Return aInvCost + AnnualOpAndMaintCost
        End Get
    End Property

    ''' <summary>
    ''' Base costs of operation and maintenance.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OpAndMaint() As Double
        Get
            Return _oAndMCost
        End Get
        Set(ByVal value As Double)
            _oAndMCost = value
        End Set
    End Property

    ''' <summary>
    ''' Ownerships of the operation and maintenance cost of the phase.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property OpAndMaintOwnerships() As List(Of Ownership)
        Get
            ' Each call scans every actor and builds a new list, so changes to the returned list
            ' do not alter any ownership. The phase is matched by reference, not by equality.
            Dim o As New List(Of Ownership)
            For Each a As Actor In _evatModel.Actors()
                For Each ola As Ownership In a.ownerships
                    If ola.Ownership_Type = "O&M" AndAlso ola.Phase Is _phase Then o.Add(ola)
                Next
            Next
            Return o
        End Get
    End Property

    ''' <summary>
    ''' Ownerships of the investment costs of the phase.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property InvestmentOwnerships() As List(Of Ownership)
        Get
            Dim o As New List(Of Ownership)
            For Each a As Actor In _evatModel.Actors()
                For Each ola As Ownership In a.ownerships
                    If ola.Ownership_Type = "Investment" AndAlso ola.Phase Is _phase Then o.Add(ola)
                Next
            Next
            Return o
        End Get
    End Property

    ''' <summary>
    ''' Investment cost of the phase.
    ''' </summary>
    ''' <value></value>
    ''' <returns>Amount of investment cost in a year. A phase may have multiple investment costs with different lifetimes.</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property InvestmentCosts() As List(Of InvestmentCost)
        Get
            ' This returns the internal list itself, so any change a caller makes to it changes
            ' this definition.
            Return _invCosts
        End Get
    End Property

    ''' <summary>
    ''' Returns a read only collection of FlowEvatDefinitions associated with a phase. Members of this collection only include flows of the phase that have inlinks from other phases or have an actual inlink source from another phase.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function FlowCosts() As ObjectModel.ReadOnlyCollection(Of FlowEvatDefinition)

        ' The read-only wrapper is a live view of the list. The definitions inside it can still be
        ' changed.
        Return _flowCosts.AsReadOnly

    End Function

    ''' <summary>
    ''' Returns a FlowEvatDefinition object that is associated with a given flow. If no flow cost definition is associated with the given flow, then nothing is returned. 
    ''' </summary>
    ''' <param name="flow">A flow object.</param>
    ''' <returns>A FlowEvatDefinition object.</returns>
    ''' <remarks></remarks>
    Public Function GetCostOfFlow(ByVal flow As FlowDefinition) As FlowEvatDefinition

        ' Matches by reference and returns the first match only.
        For Each f As FlowEvatDefinition In _flowCosts
            If f.Flow Is flow Then Return f
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' This method checks if a given resource is included in cost flow definitions.
    ''' </summary>
    ''' <param name="resource">A resource object.</param>
    ''' <returns>A boolean value. If the given resource is included in cost flows then it returns a true value. Otherwise, it returns a false value.</returns>
    ''' <remarks></remarks>
    Public Function ContainsFlowCostOfResource(ByVal resource As Resource) As Boolean

        ' A phase can hold several flows of the same resource. This only reports whether at least
        ' one exists.
        For Each f As FlowEvatDefinition In _flowCosts
            If f.Flow.Resource Is resource Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' This method checks if a given flow is included in cost flow definitions.
    ''' </summary>
    ''' <param name="flow">A flow object.</param>
    ''' <returns>A boolean value. If the given flow is included in cost flows then it returns a true value. Otherwise, it returns a false value.</returns>
    ''' <remarks></remarks>
    Public Function ContainsFlowCostOfFlow(ByVal flow As FlowDefinition) As Boolean

        For Each f As FlowEvatDefinition In _flowCosts
            If f.Flow Is flow Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' It removes all the cost definitions assigned to the selected phase.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearFlowCosts()

        Dim fed As FlowEvatDefinition
        For Each fed In _flowCosts
            ' Entries stay in the list. Each one is reset in place, so the set of cost flows is
            ' unchanged.
            fed.clearFlowEvatdefinition()
        Next

    End Sub

    ''' <summary>
    ''' Returns a read only collection of FlowEvatDefinitions associated with a phase for benefit flows. This method returns all the flows of the phase that have an outlink to another phase or have an actual outlink 
    ''' target phase that belongs to another phase.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function FlowBenefits() As ObjectModel.ReadOnlyCollection(Of FlowEvatDefinition)

        Return _flowBenefits.AsReadOnly

    End Function

    ''' <summary>
    ''' Returns a boolean value that indicates if a given resource is included in FlowBenefits.
    ''' </summary>
    ''' <param name="resource">A resource object.</param>
    ''' <returns>A boolean value that indicates if a given resource is included in FlowBenefits.</returns>
    ''' <remarks></remarks>
    Public Function ContainsFlowBenefitOfResource(ByVal resource As Resource) As Boolean

        For Each fb As FlowEvatDefinition In _flowBenefits
            If fb.Flow.Resource Is resource Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' Returns FlowEvatDefinitions associated with a phase for benefit flows of a given resource.
    ''' </summary>
    ''' <param name="resource">A resource Object.</param>
    ''' <returns>A FlowEvatDefinition object.</returns>
    ''' <remarks></remarks>
    Public Function GetBenefitOfResource(ByVal resource As Resource) As FlowEvatDefinition

        For Each fc As FlowEvatDefinition In _flowBenefits
            ' When several benefit flows share a resource, only the first one in build order is
            ' returned.
            If fc.Flow.Resource Is resource Then Return fc
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns FlowEvatDefinitions associated with a phase for cost flows of a given resource. This method returns flows of the given resource that can be either flows with link target phase of another phase or with a related 
    ''' link with a one-to-one to junction with an actual outlink target phase of another phase.
    ''' </summary>
    ''' <param name="resource">A resource object.</param>
    ''' <returns>A FlowEvatDefinition object.</returns>
    ''' <remarks></remarks>
    Public Function GetCostOfResource(ByVal resource As Resource) As FlowEvatDefinition

        For Each fc As FlowEvatDefinition In _flowCosts
            ' When several cost flows share a resource, only the first one in build order is
            ' returned.
            If fc.Flow.Resource Is resource Then Return fc
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns FlowEvatDefinitions associated with a phase for benefit flows of a given flow.
    ''' </summary>
    ''' <param name="flow">A flow object.</param>
    ''' <returns>A FlowEvatDefinition object.</returns>
    ''' <remarks></remarks>
    Public Function GetBenefitOfFlow(ByVal flow As FlowDefinition) As FlowEvatDefinition

        For Each fc As FlowEvatDefinition In _flowBenefits
            If fc.Flow Is flow Then Return fc
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' This method checks if a given flow exists in flows' benefit included in FlowBenefits.
    ''' </summary>
    ''' <param name="flow">A flow object.</param>
    ''' <returns>A boolean value that specifies if a given flow is included in FlowBenefits or not.</returns>
    ''' <remarks></remarks>
    Public Function ContainsFlowBenefitOfFlow(ByVal flow As FlowDefinition) As Boolean

        For Each fb As FlowEvatDefinition In _flowBenefits
            If fb.Flow Is flow Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' It removes all the benefit definitions assigned to the selected phase.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearFlowBenefits()

        Dim fed As FlowEvatDefinition
        For Each fed In _flowBenefits
            fed.clearFlowEvatdefinition()
        Next

    End Sub

    ''' <summary>
    ''' It deletes an investment cost from the phase. If the investment was found and removed from investment costs, the method return true value. Otherwise, it returns false value.
    ''' </summary>
    ''' <param name="invCost">An investment cost object.</param>
    ''' <returns>A boolean value. It returns true if the given investment cost is found and removed from investment costs. Otherwise, it returns false.</returns>
    ''' <remarks></remarks>
    Public Function DeleteInvCost(ByVal invCost As InvestmentCost) As Boolean
        ' Removes the first list entry equal to invCost. InvestmentCost does not override Equals,
        ' so this is the same instance that AddInvCost returned.
        Return _invCosts.Remove(invCost)
    End Function

    ''' <summary>
    ''' It adds an investment cost to a phase where the cost value, cost lifetime, and interest rate are given. 
    ''' </summary>
    ''' <param name="invCost">Investment cost of the phase. Price of investment for each year.</param>
    ''' <param name="invLifetime">Years of usage of investments.</param>
    ''' <param name="invInterestRate">Is a percentage so, it must be between 0 and 100. And it is recognized as a discounting rate. </param>
    ''' <returns>An investment cost.</returns>
    ''' <remarks></remarks>
    Public Function AddInvCost(ByVal invCost As Double, ByVal invLifetime As Integer, ByVal invInterestRate As Double) As InvestmentCost
        ' invInterestRate is a percent and the constructor divides it by 100. The instance is
        ' returned, so later edits to it change the stored cost.
        Dim i As New InvestmentCost(invCost, invLifetime, invInterestRate)
        _invCosts.Add(i)
        Return i
    End Function

    ''' <summary>
    ''' It creates FlowEvatDefinitions for each source of flows in the phase. 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub createCostFlows()
        ' A definition made without a phase has no flows.
        If _phase Is Nothing Then Exit Sub
        For Each n As Node In _phase.Nodes
            If TypeOf n Is Junction Then
                ' One-to-one junctions are skipped as nodes. Their flows are picked up from the
                ' neighbouring node through the mirror link instead.
                If CType(n, Junction).IsOneToOne Then
                    GoTo nextNode
                End If
            End If
            For Each l As Link In n.InLinks
                ' Links whose actual source lies in this phase are internal and carry no cost. A
                ' source with no phase is treated as external and is kept.
                If l.ActualSource.Phase IsNot Nothing AndAlso l.ActualSource.Phase Is _phase Then
                    GoTo nextLink
                End If
                ' When the direct source is a one-to-one junction, the flows are taken from its
                ' mirror link rather than from this link.
                If TypeOf l.Source Is Junction AndAlso CType(l.Source, Junction).IsOneToOne Then
                    For Each f As FlowDefinition In l.GetMirrorLink.Flows()
                        ' Every cost definition starts with a value of 0.
                        _flowCosts.Add(New FlowEvatDefinition(f, 0))
                    Next
                Else
                    For Each f As FlowDefinition In l.Flows()
                        _flowCosts.Add(New FlowEvatDefinition(f, 0))
                    Next
                End If
nextLink:
            Next
nextNode:
        Next
    End Sub

    ''' <summary>
    '''  It creates FlowEvatDefinitions for each target of flows in the phase. 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub createBenefitFlows()
        ' A definition made without a phase has no flows.
        If _phase Is Nothing Then Exit Sub
        For Each n As Node In _phase.Nodes
            If TypeOf n Is Junction Then
                If CType(n, Junction).IsOneToOne Then
                    GoTo nextNode
                End If
            End If
            For Each l As Link In n.OutLinks
                ' Only links whose actual target lies outside this phase, or has no phase, give
                ' benefit flows. Unlike the cost side, no mirror link is used.
                If l.ActualTarget.Phase IsNot Nothing AndAlso l.ActualTarget.Phase Is _phase Then
                    GoTo nextLink
                End If
                For Each f As FlowDefinition In l.Flows()
                    _flowBenefits.Add(New FlowEvatDefinition(f, 0))
                Next
nextLink:
            Next
nextNode:
        Next
    End Sub

    ''' <summary>
    ''' This class handles an investment cost of a phase. This cost is the cost of investment for specified year(s) of a phase.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class InvestmentCost

        ''' <summary>
        ''' The amount of money for an investment.
        ''' </summary>
        ''' <remarks></remarks>
        Protected _invCost As Double = 0
        ''' <summary>
        ''' Years of usage of investments.
        ''' </summary>
        ''' <remarks></remarks>
        Protected _invLifetime As Integer = 0
        ''' <summary>
        ''' Interest rate stored as a fraction (the given percentage divided by 100). It is recognized as a discounting rate.
        ''' </summary>
        ''' <remarks></remarks>
        Protected _invInterestRate As Double = 0

        Public Sub New()

        End Sub

        ''' <summary>
        ''' It specifies an investment cost of a phase for a given cost, lifetime, and interest rate.
        ''' </summary>
        ''' <param name="invCost">Amount of investment that is cash out.</param>
        ''' <param name="invLifetime">Years of usage of investments.</param>
        ''' <param name="invInterestRate">Is a percentage so, it must be between 0 and 100. And it is recognized as a discounting rate.</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal invCost As Double, ByVal invLifetime As Integer, ByVal invInterestRate As Double)
            _invCost = invCost
            _invLifetime = invLifetime
            ' Stored as a fraction, so 5 becomes 0.05. The InvInterestRate setter takes a fraction
            ' directly and does no scaling.
            _invInterestRate = invInterestRate * 0.01
        End Sub

        ''' <summary>
        ''' Annual cost of investment is calculated from a capital variable using the amortization theory. This value should be paid annually.
        ''' The annual cost for a number “n” years at an interest rate of “i” for investment and initial value of “P” is calculated using the 
        ''' formula below: As = A/ (1/(1+i)^n – i/i) and A = P * (1+i)^n * i
        ''' </summary>
        ''' <value></value>
        ''' <returns>An annual investment cost.</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AnnualInvCost() As Double
            Get
                ' At a zero rate the amortising formula becomes 0/0, so the cost is spread evenly
                ' instead, e.g. 1000 over 10 years gives 100. A zero lifetime divides by zero in
                ' Double and gives infinity, or NaN when the cost is also 0.
                If InvInterestRate <= 0.000001 Then
                    Return InvCost / InvLifetime
                Else
                    ' This is the capital recovery formula P*i/(1-(1+i)^-n). For example, P=1000,
                    ' i=0.05 and n=10 give 50/0.3861, which is about 129.50 a year.
                    Return InvCost * InvInterestRate / (1 / System.Math.Pow(InvInterestRate + 1, InvLifetime) - 1) * -1
                End If
            End Get
        End Property

        ''' <summary>
        ''' Interest rate as a fraction (the given percentage divided by 100).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InvInterestRate() As Double
            Get
                Return _invInterestRate
            End Get
            Set(ByVal value As Double)
                _invInterestRate = value
            End Set
        End Property

        ''' <summary>
        ''' Years of usage of investments.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InvLifetime() As Integer
            Get
                Return _invLifetime
            End Get
            Set(ByVal value As Integer)
                _invLifetime = value
            End Set
        End Property

        ''' <summary>
        ''' Amount of investment that is cash out.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InvCost() As Double
            Get
                Return _invCost
            End Get
            Set(ByVal value As Double)
                _invCost = value
            End Set
        End Property

    End Class

    Friend Function SerializeToXml(ByVal xDoc As System.Xml.XmlDocument, ByVal version As String) As System.Xml.XmlNode

        Dim resultXdoc As Xml.XmlNode = xDoc.CreateElement("PhaseCostDefinition")
        ' _phase must not be Nothing here. Attribute and element names form the saved format.
        resultXdoc.Attributes.Append(xDoc.CreateAttribute("Phase")).Value = _phase.Id

        For Each ic As InvestmentCost In Me.InvestmentCosts
            ' One InvestmentCosts element is written for each cost, despite the plural name.
            Dim invCosts As Xml.XmlNode = xDoc.CreateElement("InvestmentCosts")
            invCosts.Attributes.Append(xDoc.CreateAttribute("InvestmentCost")).Value = ic.InvCost.ToString(System.Globalization.CultureInfo.InvariantCulture)
            invCosts.Attributes.Append(xDoc.CreateAttribute("InvestmentLifetime")).Value = ic.InvLifetime.ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' Written back as a percent, the same unit the constructor takes, so a value of 0.05
            ' is saved as 5.
            invCosts.Attributes.Append(xDoc.CreateAttribute("InvestmentInterestRate")).Value = (ic.InvInterestRate * 100).ToString(System.Globalization.CultureInfo.InvariantCulture)
            resultXdoc.AppendChild(invCosts)
        Next
        ' This attribute is appended after the child elements. Attribute position carries no
        ' meaning in XML.
        resultXdoc.Attributes.Append(xDoc.CreateAttribute("OAndMCost")).Value = _oAndMCost.ToString(System.Globalization.CultureInfo.InvariantCulture)

        For Each f As FlowEvatDefinition In _flowCosts
            Dim flowCost As Xml.XmlNode = xDoc.CreateElement("FlowCostDefinition")
            flowCost.Attributes.Append(xDoc.CreateAttribute("Resource")).Value = f.Flow.Resource.Id
            flowCost.Attributes.Append(xDoc.CreateAttribute("FlowDefLink")).Value = f.Flow.Link.Id
            flowCost.Attributes.Append(xDoc.CreateAttribute("PriceType")).Value = f.PricingType.ToString
            flowCost.Attributes.Append(xDoc.CreateAttribute("Value")).Value = f.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
            flowCost.Attributes.Append(xDoc.CreateAttribute("FixedCharge")).Value = f.FixedCharge.ToString(System.Globalization.CultureInfo.InvariantCulture)
            flowCost.Attributes.Append(xDoc.CreateAttribute("WaterImportCost")).Value = f.WaterImportCost.ToString(System.Globalization.CultureInfo.InvariantCulture)

            Dim i As Integer
            ' Ranges are written in index order, one Range element each. A flow with no ranges
            ' gets no child elements.
            For i = 0 To f.NumberOfRanges - 1
                Dim flowRange As Xml.XmlNode = xDoc.CreateElement("Range")
                flowRange.Attributes.Append(xDoc.CreateAttribute("Lower")).Value = f.RangeValues(i).Min.ToString
                flowRange.Attributes.Append(xDoc.CreateAttribute("Upper")).Value = f.RangeValues(i).Max.ToString
                flowRange.Attributes.Append(xDoc.CreateAttribute("RangeValue")).Value = f.RangeValues(i).Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
                flowCost.AppendChild(flowRange)
            Next
            resultXdoc.AppendChild(flowCost)

        Next

        ' Benefit definitions carry the same attributes as cost definitions, only in a different
        ' order.
        For Each f As FlowEvatDefinition In _flowBenefits

            Dim flowBenefit As Xml.XmlNode = xDoc.CreateElement("FlowBenefitDefinition")
            flowBenefit.Attributes.Append(xDoc.CreateAttribute("Resource")).Value = f.Flow.Resource.Id
            flowBenefit.Attributes.Append(xDoc.CreateAttribute("FlowDefLink")).Value = f.Flow.Link.Id
            flowBenefit.Attributes.Append(xDoc.CreateAttribute("Value")).Value = f.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
            flowBenefit.Attributes.Append(xDoc.CreateAttribute("FixedCharge")).Value = f.FixedCharge.ToString(System.Globalization.CultureInfo.InvariantCulture)
            flowBenefit.Attributes.Append(xDoc.CreateAttribute("WaterImportCost")).Value = f.WaterImportCost.ToString(System.Globalization.CultureInfo.InvariantCulture)
            flowBenefit.Attributes.Append(xDoc.CreateAttribute("PriceType")).Value = f.PricingType.ToString

            Dim i As Integer
            For i = 0 To f.NumberOfRanges - 1
                Dim flowRange As Xml.XmlNode = xDoc.CreateElement("Range")
                flowRange.Attributes.Append(xDoc.CreateAttribute("Lower")).Value = f.RangeValues(i).Min.ToString
                flowRange.Attributes.Append(xDoc.CreateAttribute("Upper")).Value = f.RangeValues(i).Max.ToString
                flowRange.Attributes.Append(xDoc.CreateAttribute("RangeValue")).Value = f.RangeValues(i).Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
                flowBenefit.AppendChild(flowRange)
            Next
            resultXdoc.AppendChild(flowBenefit)

        Next

        Return resultXdoc

    End Function

End Class
