' Turns an EVAT model into an HTML report, and supplies the row objects and cost sums that the
' report and the data grids share. CreateReport writes the page header and styles, then appends
' the body from CreateEVATReport, which walks the stages for costs and incomes and the actors for
' water-service expenditures and revenues. The grid item classes wrap model definitions, so their
' getters compute displayed values from the model and their setters write straight back into it.
' getGridExpendituresAndRevenues pairs an actor's water flows with the definitions of other actors
' at the far end of each link, either directly or through a junction that has no stage.
' UpdateAnnualCosts and UpdateAnnualBenefits compute per-stage totals using the same resource-type
' filters the report's tables use.
Imports ALNETO.Configuration
Imports ALNETO.ProcessNetwork
Imports System.Collections.ObjectModel
Imports System.Text
Imports System.IO
Imports System.Math

''' <summary>
''' Holds only Shared members and nested classes and keeps no state between calls, so each report or
''' total is built from the model as it stands at the moment of the call.
''' </summary>
Public Class ReportHelper


#Region "Report Functions"


    ''' <summary>
    ''' Builds the whole XHTML page in memory and writes it in one call, replacing any existing file
    ''' at htmlFileName. The file name without its extension becomes the page title, so
    ''' "out/plant.html" gives "plant". The body comes from CreateEVATReport; with a Nothing model
    ''' that body is empty, and the page holds only the header and an empty body element.
    ''' </summary>
    Public Shared Sub CreateReport(ByVal model As EvatModel, ByVal htmlFileName As String)

        Dim sb As New StringBuilder

        'write html headers
        sb.AppendLine("<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Strict//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-strict.dtd'>")
        sb.AppendLine("<html xmlns='http://www.w3.org/1999/xhtml' xml:lang='en'>")
        sb.AppendLine("<head>")
        sb.AppendLine("<title>")
        sb.AppendLine(System.IO.Path.GetFileNameWithoutExtension(htmlFileName))
        sb.AppendLine("</title>")
        sb.AppendLine("<meta http-equiv='content-type' content='text/html; charset=utf-8' />")
        ' These styles serve the markup that CreateEVATReport emits: styledTable for every table,
        ' the alt class for shaded rows, and divContainer for the bordered span around each stage
        ' or actor block.
        sb.AppendLine("<style type='text/css'>")
        sb.AppendLine("body {font: normal normal normal 12px 'Lucida Grande', 'Lucida Sans Unicode', Geneva, Verdana, Sans-Serif;}")
        'h1, h2, h3, h4 {}
        sb.AppendLine("h1, h2, h3, h4 {font: normal normal normal 1em/1em 'Lucida Grande', 'Lucida Sans Unicode', Geneva, Verdana, Sans-Serif; margin: 25px 0 10px 0; padding: 0;}")
        sb.AppendLine("h1 {font-size: 2.1em;}")
        sb.AppendLine("h2 {font-size: 1.6em;}")
        sb.AppendLine("h3 {font-size: 1.4em;}")
        sb.AppendLine("h4 {font-size: 1.2em;}")
        sb.AppendLine("p {margin:0;}")
        'styledTable
        sb.AppendLine(".styledTable {")
        sb.AppendLine("font: normal normal normal 12px 'Lucida Grande', 'Lucida Sans Unicode', Geneva, Verdana, Sans-Serif;")
        sb.AppendLine("margin: 0 2px;")
        sb.AppendLine("border-collapse: collapse;")
        sb.AppendLine("}")
        'styledTable Headers and Data Cells
        sb.AppendLine(".styledTable td, .styledTable th {")
        sb.AppendLine("font-size: 1em;")
        sb.AppendLine("border: 1px solid #98bf21;")
        sb.AppendLine("padding: 2px 4px 2px 4px;")
        sb.AppendLine("word-wrap: break-word;")
        sb.AppendLine("}")
        'styled Table Headers
        sb.AppendLine(".styledTable th ")
        sb.AppendLine("{")
        sb.AppendLine("font-size: 1.1em;")
        sb.AppendLine("text-align: center;")
        sb.AppendLine("background-color: #A7C942;")
        sb.AppendLine("color: #ffffff;")
        sb.AppendLine("}")
        'styledTable Alternate Rows
        sb.AppendLine(".styledTable tr.alt td ")
        sb.AppendLine("{")
        sb.AppendLine("color: #000000;")
        sb.AppendLine("background-color: #EAF2D3;")
        sb.AppendLine("}")

        'styledDiv
        sb.AppendLine(".divContainer {border: 1px solid black; padding: 5px 5px 5px 5px; display: inline-block; margin-top: 10px}")

        sb.AppendLine("</style>")
        sb.AppendLine("</head>")
        sb.AppendLine("<body>")

        ' Append is used rather than AppendLine because the body already ends with a line break
        ' from its own AppendLine calls. An empty body adds nothing.
        sb.Append(CreateEVATReport(model, htmlFileName))
        'complete html doc
        sb.AppendLine("</body>")
        sb.AppendLine("</html>")

        ' File.WriteAllText writes UTF-8 without a byte order mark. This matches the charset
        ' declared in the meta tag and keeps the euro signs in the column headers readable.
        File.WriteAllText(htmlFileName, sb.ToString)

    End Sub

    ''' <summary>
    ''' Returns only the body markup; htmlFileName is used for nothing but the heading text. Section
    ''' 1 writes, for each stage, the responsible actors and up to five tables. Section 2 writes,
    ''' for each actor, an expenditure table and a revenue table. Tables with no rows are left out,
    ''' except the fixed O&amp;M table, which every stage gets.
    ''' </summary>
    Public Shared Function CreateEVATReport(ByVal Model As EvatModel, ByVal htmlFileName As String) As String
        Dim i As Integer
        Dim sb As New StringBuilder

        ' i is the row counter shared by every table in the report. It is reset to 0 before each
        ' table, so each table starts with an unshaded row.
        i = 0

        ' A Nothing model yields an empty string rather than an error, so CreateReport still
        ' writes a complete page around it.
        If Model Is Nothing Then
            Return sb.ToString
        End If

        ' A name of only whitespace counts as missing. A path such as ".html" has an empty name
        ' and gets the (Untitled) heading.
        If String.IsNullOrWhiteSpace(System.IO.Path.GetFileNameWithoutExtension(htmlFileName)) Then
            sb.AppendLine("<h1>EVAT Definition (Untitled)</h1>")
        Else
            sb.AppendLine("<h1>EVAT Definition (" & System.IO.Path.GetFileNameWithoutExtension(htmlFileName) & ")</h1>")
        End If

        ' Both lists are read once and reused below. The stage loop and the actor loop both sit
        ' inside the test that follows. A model with stages but no actors therefore still gets the
        ' section 2 heading with no entries, and a model with neither gets only the title.
        Dim actors As ReadOnlyCollection(Of Actor) = Model.Actors
        Dim Phases As ReadOnlyCollection(Of Phase) = Model.Phases
        'Phases And related stuff
        If (actors.Count > 0 OrElse Phases.Count > 0) Then

            sb.AppendLine("<h2>1. Costs and incomes</h2>")

            ' Stages are written in the order of Model.Phases. Each stage's content is wrapped in
            ' a bordered span that opens here and closes after the income table.
            For Each currPhase As Phase In Phases

                'Wrap all Stage content between <p> and </p> so as not to break
                'table and div borders
                sb.AppendLine("<p><span class='divContainer'>")

                'There is no need for stage info other than the name
                sb.AppendLine("<b>Stage: </b>" & currPhase.Name)
                sb.AppendLine("<br />")
                'Also include description only if filled
                If Not String.IsNullOrWhiteSpace(currPhase.Description) Then
                    sb.AppendLine("<p>" & currPhase.Description & "</p>")
                End If
                ' The lookup compares the ownership type text exactly, so "Investment" and "O&M"
                ' must match the stored ownership types character for character. A stage with no
                ' owner of a given type gets no line for that type.
                Dim phaseInvestmentActor As Actor = GetActorForStage(actors, currPhase, "Investment")
                If Not (phaseInvestmentActor Is Nothing) Then
                    sb.AppendLine("<b>Actor responsible for Investments: </b> " & phaseInvestmentActor.Name)
                    sb.AppendLine("<br />")
                End If
                Dim phaseOMActor As Actor = GetActorForStage(actors, currPhase, "O&M")
                If Not (phaseOMActor Is Nothing) Then
                    sb.AppendLine("<b>Actor responsible for Operations & Maintenance: </b>" & phaseOMActor.Name)
                    sb.AppendLine("<br />")
                End If

                sb.AppendLine("<br />")

                'TableInvestmentCosts
                Dim investments As New List(Of GridDataInvestmentCost)

                ' Each investment is wrapped together with its stage definition. The wrapper
                ' computes the annual cost from the stored cost, lifetime and rate at the moment
                ' the row is written.
                For Each invCost As PhaseEvatDefinition.InvestmentCost In Model.GetPhaseCostDefinitionByPhase(currPhase).InvestmentCosts
                    investments.Add(New GridDataInvestmentCost(Model.GetPhaseCostDefinitionByPhase(currPhase), invCost))
                Next

                If (investments.Count > 0) Then
                    'TableInvestmentCosts
                    sb.AppendLine("<table class='styledTable'>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th colspan='4'>Investment Costs</th>")
                    sb.AppendLine("</tr>")
                    'TableInvestmentCosts
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th width='149'>Cost(€)</th>")
                    sb.AppendLine("    <th width='149'>Lifetime(yrs)</th>")
                    sb.AppendLine("    <th width='149'>Interest Rate(%)</th>")
                    sb.AppendLine("    <th width='149'>Annual Investment Cost(€/yr)</th>")
                    sb.AppendLine("</tr>")
                    i = 0

                    Dim cost As GridDataInvestmentCost

                    For Each cost In investments
                        ' Even counter values give plain rows and odd ones the alt class. The
                        ' first, third and fifth rows are therefore plain, and the second and
                        ' fourth are shaded.
                        If i Mod 2 = 0 Then
                            sb.AppendLine("<tr>")
                        Else
                            sb.AppendLine("<tr class='alt'>")
                        End If
                        'Fill Data
                        sb.AppendLine("    <td  width='149' align='right'>" & cost.Cost & "</td>")
                        sb.AppendLine("    <td  width='149' align='right'>" & cost.Lifetime & "</td>")
                        sb.AppendLine("    <td  width='149' align='right'>" & cost.InterestRate & "</td>")
                        ' Example: cost 1000, lifetime 10 and rate 5% give 129.50, while a rate of
                        ' 0 gives 100.00. The group and decimal separators follow the current
                        ' culture.
                        sb.AppendLine("    <td  width='149' align='right'>" & cost.AnnualInvestmentCost.ToString("#,0.00") & "</td>")
                        sb.AppendLine("</tr>")
                        i = i + 1
                    Next

                    sb.AppendLine("</table>")
                    sb.AppendLine("<br style='clear:both;'/>")

                End If

                ' This table is written for every stage, even when the fixed cost is 0, unlike the
                ' optional tables around it.
                Dim OpAndMaintCost As Double = Model.GetPhaseCostDefinitionByPhase(currPhase).OpAndMaint

                sb.AppendLine("<br />")
                sb.AppendLine("<table class='styledTable'>")
                sb.AppendLine("<tr>")
                sb.AppendLine("<th width='460'>Fixed Operations & Maintenance Cost (€/yr)</th>")
                sb.AppendLine("<td width='150' align='right'>" & OpAndMaintCost.ToString("#,0.00") & "</td>")
                sb.AppendLine("</tr>")
                sb.AppendLine("</table>")
                sb.AppendLine("<br style='clear:both;'/>")

                'InputCost gird 
                Dim gridDataItems As New List(Of EVATFinancialCostGridDataItem)

                ' Each row keeps the flow definition and the model, and every read of UnitCost or
                ' Cost looks up the resource definition again.
                For Each gridFlowDef As FlowEvatDefinition In Model.GetPhaseCostDefinitionByPhase(currPhase).FlowCosts
                    Dim resEvatDefinition As ResourceEvatDefinition = Model.GetResourceEvatDefinitionByResource(gridFlowDef.Flow.Resource)
                    ' Inputs are flow costs whose resource is marked ProductiveInput. UpdateAnnualCosts
                    ' uses the same filter.
                    If resEvatDefinition.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Then
                        gridDataItems.Add(New EVATFinancialCostGridDataItem(gridFlowDef, Model))
                    End If
                Next

                If (gridDataItems.Count > 0) Then
                    sb.AppendLine("<br />")
                    sb.AppendLine("<table class='styledTable'>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th colspan='7'>Cost of productive inputs</th>")
                    sb.AppendLine("</tr>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th>Resource</th>")
                    sb.AppendLine("    <th>Flow</th>")
                    sb.AppendLine("    <th>Unit</th>")
                    sb.AppendLine("    <th>Unit Cost</th>")
                    sb.AppendLine("    <th>Cost</th>")
                    sb.AppendLine("</tr>")
                    i = 0
                    For Each gridData In gridDataItems
                        If i Mod 2 = 0 Then
                            sb.AppendLine("<tr>")
                        Else
                            sb.AppendLine("<tr class='alt'>")
                        End If
                        ' Amount is the flow quantity. UnitCost comes from WaterImportCost for
                        ' Water resources and from Value otherwise, and Cost multiplies the two:
                        ' 40 units at 2.50 give 100.00.
                        sb.AppendLine("    <td width='201'>" & gridData.ResourceName & "</td>")
                        sb.AppendLine("    <td width='96' align='right'>" & gridData.Amount.ToString("#,0.00") & "</td>")
                        sb.AppendLine("    <td width='96' align='middle'>" & gridData.Unit & "</td>")
                        sb.AppendLine("    <td width='96' align='right'>" & gridData.UnitCost.ToString("#,0.00") & "</td>")
                        sb.AppendLine("    <td width='96' align='right'>" & gridData.Cost.ToString("#,0.00") & "</td>")
                        sb.AppendLine("</tr>")
                        i = i + 1
                    Next
                    sb.AppendLine("</table>")
                    sb.AppendLine("<br style='clear:both;'/>")
                End If

                Dim gridDataFinancialBenefitItems As New List(Of EVATFinancialCostGridDataItem)

                ' The emission table reads FlowBenefits, not FlowCosts, so an emission must be
                ' modelled as a flow benefit of the stage to appear here.
                For Each gridFlowDef As FlowEvatDefinition In Model.GetPhaseCostDefinitionByPhase(currPhase).FlowBenefits
                    Dim resEvatDefinition As ResourceEvatDefinition = Model.GetResourceEvatDefinitionByResource(gridFlowDef.Flow.Resource)
                    ' Emission costs come from the stage's flow benefits, filtered by
                    ' Emission. A resource marked both Emission and Product appears here
                    ' and in the Income table.
                    If resEvatDefinition.ContainsResourceType(ResourceTypeEnum.Emission) Then
                        gridDataFinancialBenefitItems.Add(New EVATFinancialCostGridDataItem(gridFlowDef, Model))
                    End If
                Next

                If (gridDataFinancialBenefitItems.Count > 0) Then
                    sb.AppendLine("<br />")
                    sb.AppendLine("<table class='styledTable'>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th colspan='7'>Cost of emissions</th>")
                    sb.AppendLine("</tr>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th>Resource</th>")
                    sb.AppendLine("    <th>Flow</th>")
                    sb.AppendLine("    <th>Unit</th>")
                    sb.AppendLine("    <th>Unit Cost</th>")
                    sb.AppendLine("    <th>Cost</th>")
                    sb.AppendLine("</tr>")
                    i = 0
                    For Each gridData In gridDataFinancialBenefitItems
                        If i Mod 2 = 0 Then
                            sb.AppendLine("<tr>")
                        Else
                            sb.AppendLine("<tr class='alt'>")
                        End If
                        sb.AppendLine("    <td width='201'>" & gridData.ResourceName & "</td>")
                        sb.AppendLine("    <td width='96' align='right'>" & gridData.Amount.ToString("#,0.00") & "</td>")
                        sb.AppendLine("    <td width='96' align='middle'>" & gridData.Unit & "</td>")
                        sb.AppendLine("    <td width='96' align='right'>" & gridData.UnitCost.ToString("#,0.00") & "</td>")
                        sb.AppendLine("    <td width='96' align='right'>" & gridData.Cost.ToString("#,0.00") & "</td>")
                        sb.AppendLine("</tr>")
                        i = i + 1
                    Next
                    sb.AppendLine("</table>")
                    sb.AppendLine("<br style='clear:both;'/>")
                End If

                'Income gird 
                Dim gridIncomeDataList As New List(Of PhaseIncome_GridDataItem)

                ' Income rows come from the same FlowBenefits list as the emission rows but are
                ' filtered by Product, so the two tables split one list by resource type.
                For Each gridFlowDef As FlowEvatDefinition In Model.GetPhaseCostDefinitionByPhase(currPhase).FlowBenefits
                    Dim obj As ResourceEvatDefinition = Model.GetResourceEvatDefinitionByResource(gridFlowDef.Flow.Resource)
                    If obj.ContainsResourceType(ResourceTypeEnum.Product) Then
                        gridIncomeDataList.Add(New PhaseIncome_GridDataItem(gridFlowDef))
                    End If
                Next

                If (gridIncomeDataList.Count > 0) Then
                    sb.AppendLine("<br />")
                    sb.AppendLine("<table class='styledTable'>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th colspan='7'>Income</th>")
                    sb.AppendLine("</tr>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th>Product</th>")
                    sb.AppendLine("    <th>Flow</th>")
                    sb.AppendLine("    <th>Unit</th>")
                    sb.AppendLine("    <th>Unit Price</th>")
                    sb.AppendLine("    <th>Gross Income</th>")
                    sb.AppendLine("</tr>")

                    i = 0
                    For Each gridData In gridIncomeDataList
                        If i Mod 2 = 0 Then
                            sb.AppendLine("<tr>")
                        Else
                            sb.AppendLine("<tr class='alt'>")
                        End If

                        ' UnitValue and Income both read the definition's Value, and Income is
                        ' quantity times that value: 80 units at 1.25 show 100.00.
                        sb.AppendLine("    <td  width='201'>" & gridData.ResourceName & "</td>")
                        sb.AppendLine("    <td  width='96' align='right'>" & gridData.Amount.ToString("#,0.00") & "</td>")
                        sb.AppendLine("    <td  width='96' align='middle'>" & gridData.Unit & "</td>")
                        sb.AppendLine("    <td  width='96' align='right'>" & gridData.UnitValue.ToString("#,0.00") & "</td>")
                        sb.AppendLine("    <td  width='96' align='right'>" & gridData.Income.ToString("#,0.00") & "</td>")
                        sb.AppendLine("</tr>")
                        i = i + 1
                    Next
                    sb.AppendLine("</table>")
                    sb.AppendLine("<br style='clear:both;'/>")
                End If

                ' Closes the span and paragraph opened at the start of this stage, so every table
                ' above stays inside that stage's border.
                sb.AppendLine("</span></p>") 'Closes stage Paragraph
            Next

            sb.AppendLine("<h2>2.Water Services</h2>")
            ' Actors are listed in Model.Actors order, one bordered block each. The block and the
            ' actor's name are written even when both of that actor's tables turn out empty.
            For Each currActor As Actor In actors

                'Wrap related content between <p> and </p> so as not to break
                'table and div borders
                sb.AppendLine("<p><span class='divContainer'>")
                sb.AppendLine("<b>Actor:</b>" & currActor.Name & "")

                Dim gridExpenditureData As List(Of ExpendituresAndRevenues_GridDataItem) = Nothing
                Dim gridRevenueData As List(Of ExpendituresAndRevenues_GridDataItem) = Nothing


                ' The call replaces both ByRef lists with new ones before filling them. The Count
                ' tests below therefore never meet Nothing, even though the variables start as
                ' Nothing.
                getGridExpendituresAndRevenues(Model, currActor, gridExpenditureData, gridRevenueData)

                If (gridExpenditureData.Count > 0) Then

                    sb.AppendLine("<br />")
                    'Populate ExpenditureRevenues for Actor
                    'TableExpenditures
                    sb.AppendLine("<table class='styledTable'>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th colspan='8'>Expenditures</th>")
                    sb.AppendLine("</tr>")
                    'TableExpenditures
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th width='80'>Resource</th>")
                    sb.AppendLine("    <th width='80'>From Actor</th>")
                    sb.AppendLine("    <th width='70'>Flow</th>")
                    sb.AppendLine("    <th width='50'>Unit</th>")
                    sb.AppendLine("    <th width='65'>Tariff Type</th>")
                    sb.AppendLine("    <th width='60'>Flat Rate (€)</th>")
                    sb.AppendLine("    <th width='95'>Rate (€/unit)</th>")
                    sb.AppendLine("    <th width='60'>Cost (€/yr)</th>")
                    sb.AppendLine("</tr>")
                    i = 0


                    For Each rowData In gridExpenditureData
                        If i Mod 2 = 0 Then
                            sb.AppendLine("<tr>")
                        Else
                            sb.AppendLine("<tr class='alt'>")
                        End If

                        sb.AppendLine("    <td  width='80'>" & rowData.ResourceName & "</td>")
                        ' SourceActor is the owner text fixed when the row was built, such as
                        ' "Utility (Stage Treatment)". When junction sources are merged into the
                        ' row, it grows to a form such as "Utility (Stage Treatment, Stage
                        ' Storage)".
                        sb.AppendLine("    <td  width='80'>" & rowData.SourceActor & "</td>")
                        ' A partial row shows its own flow's quantity, and any other row shows the
                        ' counterpart flow's quantity.
                        sb.AppendLine("    <td width='70' align='right'>" & rowData.Quantity.ToString("#,0.00") & "</td>")
                        sb.AppendLine("    <td width='50' align='middle'>" & rowData.Unit & "</td>")
                        sb.AppendLine("    <td width='65' align='middle'>" & rowData.PriceType & "</td>")
                        sb.AppendLine("    <td width='60' align='right'>" & rowData.FixedCharge.ToString("#,0.00") & "</td>")
                        ' UnitCostAnalytic returns the flat value for flat pricing. For block
                        ' pricing it returns markup with one line per range. Either way it is
                        ' inserted as returned, without further formatting.
                        sb.AppendLine("    <td width='95' align='right'>" & rowData.UnitCostAnalytic & "</td>")
                        sb.AppendLine("    <td width='60' align='right'>" & rowData.Cost.ToString("#,0.00") & "</td>")
                        sb.AppendLine("</tr>")
                        i = i + 1
                    Next

                    sb.AppendLine("</table>")
                    sb.AppendLine("<br style='clear:both;'/>")

                End If

                If (gridRevenueData.Count > 0) Then

                    sb.AppendLine("<br />")

                    sb.AppendLine("<table class='styledTable'>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th colspan='8'>Revenues</th>")
                    sb.AppendLine("</tr>")
                    sb.AppendLine("<tr>")
                    sb.AppendLine("    <th width='80'>Resource</th>")
                    sb.AppendLine("    <th width='80'>To Actor</th>")
                    sb.AppendLine("    <th width='70'>Flow</th>")
                    sb.AppendLine("    <th width='50'>Unit</th>")
                    sb.AppendLine("    <th width='65'>Tariff Type</th>")
                    sb.AppendLine("    <th width='60'>Flat Rate (€)</th>")
                    sb.AppendLine("    <th width='95'>Rate (€/unit)</th>")
                    sb.AppendLine("    <th width='60'>Cost (€/yr)</th>")
                    sb.AppendLine("</tr>")
                    i = 0

                    For Each rowData In gridRevenueData
                        If i Mod 2 = 0 Then
                            sb.AppendLine("<tr>")
                        Else
                            sb.AppendLine("<tr class='alt'>")
                        End If

                        sb.AppendLine("    <td width='80'>" & rowData.ResourceName & "</td>")
                        ' Revenue rows show the buyer from TargetActor, where expenditure rows
                        ' show the seller from SourceActor. All other columns come from the same
                        ' properties.
                        sb.AppendLine("    <td width='80'>" & rowData.TargetActor & "</td>")
                        sb.AppendLine("    <td width='70' align='right'>" & rowData.Quantity.ToString("#,0.00") & "</td>")
                        sb.AppendLine("    <td width='50' align='middle'>" & rowData.Unit & "</td>")
                        sb.AppendLine("    <td width='65' align='middle'>" & rowData.PriceType & "</td>")
                        sb.AppendLine("    <td width='60' align='right'>" & rowData.FixedCharge.ToString("#,0.00") & "</td>")
                        sb.AppendLine("    <td width='95' align='right'>" & rowData.UnitCostAnalytic & "</td>")
                        sb.AppendLine("    <td width='60' align='right'>" & rowData.Cost.ToString("#,0.00") & "</td>")
                        sb.AppendLine("</tr>")
                        i = i + 1
                    Next

                    sb.AppendLine("</table>")
                    sb.AppendLine("<br style='clear:both;'/>")

                End If

                sb.AppendLine("</span></p>")
            Next

        End If


        Return sb.ToString

    End Function

#End Region

#Region " Annual Costs..."


    ''' <summary>
    ''' Sums quantity × unit value over the stage's flow benefits whose resource is marked Product.
    ''' Example: 200 units at 3.50 give 700. These are the same rows the report's Income table
    ''' lists.
    ''' </summary>
    Public Shared Function UpdateAnnualBenefits(ByVal theModel As EvatModel, ByVal thephase As Phase) As Double

        ' Stays 0 when the stage has no Product benefits. Flows with a zero quantity add nothing.
        Dim AnnualFinancialBenefitValue As Double = 0

        'Flow Benefits
        For Each gridFlowDef As FlowEvatDefinition In theModel.GetPhaseCostDefinitionByPhase(thephase).FlowBenefits
            Dim obj As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(gridFlowDef.Flow.Resource)
            If obj.ContainsResourceType(ResourceTypeEnum.Product) Then
                AnnualFinancialBenefitValue = AnnualFinancialBenefitValue + gridFlowDef.Flow.Quantity * gridFlowDef.Value
            End If
        Next

        Return AnnualFinancialBenefitValue

    End Function

    ''' <summary>
    ''' Returns three values through ByRef arguments: the summed annual investment cost, the annual
    ''' O&amp;M cost, and their total. Each output is overwritten rather than added to, so callers
    ''' need not zero them first. Its filters match those of the report's investment, input and
    ''' emission tables for the same stage.
    ''' </summary>
    Public Shared Sub UpdateAnnualCosts(ByVal theModel As EvatModel, ByVal thePhase As Phase, ByRef sumAnnualInvestmentCost As Double, ByRef annualOAndMCost As Double, ByRef TotalAnnualFinancialCostValue As Double)

        'Investments Costs
        sumAnnualInvestmentCost = 0
        ' Holds only the current investment's share and is reset on each pass. The running total
        ' is kept in sumAnnualInvestmentCost.
        Dim annualInvestCosts As Double = 0

        For Each cost As PhaseEvatDefinition.InvestmentCost In theModel.GetPhaseCostDefinitionByPhase(thePhase).InvestmentCosts
            'Get properties of current investment
            Dim totalCost As Double = cost.InvCost
            Dim lifetime As Integer = cost.InvLifetime
            ' The rate is a fraction here, such as 0.05 for 5%, which is what
            ' GridDataInvestmentCost stores when a percentage is entered.
            Dim discountRate As Double = cost.InvInterestRate

            'Find the annual cost of investment
            annualInvestCosts = 0
            ' Rates at or below 0.000001, including negative rates, use straight-line division. If
            ' the lifetime is 0 on this path, the Double division yields Infinity, or NaN for a
            ' zero cost, rather than raising an error.
            If discountRate <= 0.000001 Then  'negligible interest rate                        
                annualInvestCosts = totalCost / lifetime
            Else
                ' This is the annuity payment cost × r / (1 − (1 + r)^−n), written with both signs
                ' flipped. Example: 1000 at r = 0.05 over 10 years gives 50 / 0.386 ≈ 129.50 per
                ' year.
                annualInvestCosts = totalCost * discountRate / (1 / ((discountRate + 1) ^ lifetime) - 1) * -1
            End If
            'update total annual cost value with the annual investment cost of the current investment
            sumAnnualInvestmentCost = sumAnnualInvestmentCost + annualInvestCosts
        Next

        'O&M Costs
        'Fixed annual cost
        annualOAndMCost = theModel.GetPhaseCostDefinitionByPhase(thePhase).OpAndMaint

        'Flow Costs        
        For Each gridFlowDef As FlowEvatDefinition In theModel.GetPhaseCostDefinitionByPhase(thePhase).FlowCosts
            ' Only ProductiveInput costs count. Water inputs are priced by WaterImportCost and all
            ' others by Value, so 300 units at 0.40 add 120.
            Dim obj As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(gridFlowDef.Flow.Resource)
            If obj.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Then
                If obj.ContainsResourceType(ResourceTypeEnum.Water) Then
                    annualOAndMCost = annualOAndMCost + gridFlowDef.Flow.Quantity * gridFlowDef.WaterImportCost
                Else
                    annualOAndMCost = annualOAndMCost + gridFlowDef.Flow.Quantity * gridFlowDef.Value
                End If
            End If
        Next

        ' Emission amounts are stored among the flow benefits but are added here as costs. Each
        ' adds quantity × Value, whatever other resource types it carries.
        For Each gridFlowDef As FlowEvatDefinition In theModel.GetPhaseCostDefinitionByPhase(thePhase).FlowBenefits
            Dim obj As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(gridFlowDef.Flow.Resource)
            If obj.ContainsResourceType(ResourceTypeEnum.Emission) Then
                annualOAndMCost = annualOAndMCost + gridFlowDef.Flow.Quantity * gridFlowDef.Value
            End If
        Next

        'Total Costs 

        TotalAnnualFinancialCostValue = sumAnnualInvestmentCost + annualOAndMCost

    End Sub

    ''' <summary>
    ''' Scans every ownership of every actor and overwrites the result on each match, so when
    ''' several actors own the same stage with the same type, the last one in the list wins. With no
    ''' match it returns Nothing. Stages are matched by reference, and an ownership whose Actor is a
    ''' different actor is skipped even if it sits in this actor's list.
    ''' </summary>
    Private Shared Function GetActorForStage(ByVal actors As ReadOnlyCollection(Of Actor), ByVal currPhase As Phase, ByVal Ownership_Type As String) As Actor

        Dim result As Actor = Nothing

        For Each currActor As Actor In actors
            For Each currOwnership As Ownership In currActor.ownerships
                If currOwnership.Phase Is currPhase Then
                    If Not currOwnership.Actor Is currActor Then
                        Continue For
                    End If
                    If currOwnership.Ownership_Type = Ownership_Type Then
                        result = currActor
                    End If
                End If
            Next
        Next

        Return result

    End Function

    ''' <summary>
    ''' One row of the input-cost or emission-cost grid, and edits write through to the flow
    ''' definition. The unit cost comes from WaterImportCost for water-service resources and from
    ''' Value otherwise. It is 0 when the resource is marked neither ProductiveInput nor Emission,
    ''' and in that case the setter does nothing.
    ''' </summary>
    Public Class EVATFinancialCostGridDataItem

        Private _flowEvatDef As flowEvatDefinition
        Private _model As evatModel

        Public Sub New(ByVal flowEvatDef As flowEvatDefinition, ByVal model As evatModel)
            _flowEvatDef = flowEvatDef
            _model = model
        End Sub

        ''' <summary>
        ''' Returns Nothing when the flow has no link. Otherwise it returns the ToString text of the
        ''' link's actual source node.
        ''' </summary>
        Public ReadOnly Property SourceNode() As String
            Get
                If _flowEvatDef.Flow.Link Is Nothing Then
                    Return Nothing
                End If
                Return _flowEvatDef.Flow.Link.ActualSource.ToString()
            End Get
        End Property

        Public ReadOnly Property TargetNode() As String
            Get
                If _flowEvatDef.Flow.Link Is Nothing Then
                    Return Nothing
                End If
                Return _flowEvatDef.Flow.Link.ActualTarget.ToString
            End Get
        End Property


        Public ReadOnly Property ResourceName() As String
            Get
                Return _flowEvatDef.Flow.Resource.Name
            End Get
        End Property

        Public ReadOnly Property Unit() As String
            Get
                Return _flowEvatDef.Flow.Resource.Unit
            End Get
        End Property

        Public ReadOnly Property Amount() As Double
            Get
                Return _flowEvatDef.Flow.Quantity
            End Get

        End Property


        Public Property UnitCost() As Double
            Get
                Dim obj As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(_flowEvatDef.Flow.Resource)
                If obj.ContainsResourceType(ResourceTypeEnum.Emission) Or obj.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Then
                    If obj.ContainsResourceType(ResourceTypeEnum.Water) Then
                        Return _flowEvatDef.WaterImportCost
                    Else
                        Return _flowEvatDef.Value
                    End If
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                Dim obj As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(_flowEvatDef.Flow.Resource)
                If obj.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Or obj.ContainsResourceType(ResourceTypeEnum.Emission) Then
                    If obj.ContainsResourceType(ResourceTypeEnum.Water) Then
                        _flowEvatDef.WaterImportCost = value
                    Else
                        _flowEvatDef.Value = value
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Multiplies the quantity by the same unit cost the UnitCost getter returns, so 40 units
        ''' at 2.50 give 100. It returns 0 for a resource that is neither an input nor an emission.
        ''' </summary>
        Public ReadOnly Property Cost() As Double
            Get
                Dim obj As ResourceEvatDefinition = _model.GetResourceEvatDefinitionByResource(_flowEvatDef.Flow.Resource)
                If obj.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Or obj.ContainsResourceType(ResourceTypeEnum.Emission) Then
                    If obj.ContainsResourceType(ResourceTypeEnum.Water) Then
                        Return _flowEvatDef.Flow.Quantity * _flowEvatDef.WaterImportCost
                    Else
                        Return _flowEvatDef.Flow.Quantity * _flowEvatDef.Value
                    End If
                End If
                Return 0
            End Get

        End Property

    End Class

    ''' <summary>
    ''' Wraps one investment of a stage for the investment table and grid. Cost and Lifetime pass
    ''' straight through to the investment, while the rate is exposed as a percentage.
    ''' </summary>
    Public Class GridDataInvestmentCost

        Private _phaseEvatDef As PhaseEvatDefinition
        Private _invCost As PhaseEvatDefinition.InvestmentCost

        Public Sub New(ByVal phaseEvatDef As PhaseEvatDefinition, ByVal invCost As PhaseEvatDefinition.InvestmentCost)
            _phaseEvatDef = phaseEvatDef
            _invCost = invCost
        End Sub

        Public ReadOnly Property InvestmentCost() As PhaseEvatDefinition.InvestmentCost
            Get
                Return _invCost
            End Get
        End Property

        Public Property Cost() As Double
            Get
                Return _invCost.InvCost
            End Get
            Set(ByVal value As Double)
                _invCost.InvCost = value

            End Set
        End Property
        Public Property Lifetime() As Integer
            Get
                Return _invCost.InvLifetime
            End Get
            Set(ByVal value As Integer)
                _invCost.InvLifetime = value

            End Set
        End Property
        ''' <summary>
        ''' Gives a percentage view of the stored fraction: reading a stored 0.05 gives 5, and
        ''' setting 7.5 stores 0.075.
        ''' </summary>
        Public Property InterestRate() As Double
            Get
                Return _invCost.InvInterestRate * 100
            End Get
            Set(ByVal value As Double)
                _invCost.InvInterestRate = value * 0.01

            End Set
        End Property
        ''' <summary>
        ''' Uses the same annuity rule and the same 0.000001 cutoff as UpdateAnnualCosts, so a table
        ''' row agrees with the stage total. Example: cost 1200 over 12 years at a rate of 0 gives
        ''' 100.
        ''' </summary>
        Public ReadOnly Property AnnualInvestmentCost() As Double
            Get
                If _invCost.InvInterestRate <= 0.000001 Then  'negligible interest rate                        
                    Return _invCost.InvCost / _invCost.InvLifetime
                Else
                    Return _invCost.InvCost * _invCost.InvInterestRate / (1 / ((_invCost.InvInterestRate + 1) ^ _invCost.InvLifetime) - 1) * -1
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One row of the income table. It reads and writes the flow definition's Value as the unit
    ''' price and checks no resource type itself, so the caller must filter the rows to Product
    ''' flows.
    ''' </summary>
    Public Class PhaseIncome_GridDataItem

        Private _flowEvatDef As FlowEvatDefinition

        Public Sub New(ByVal flowEvatDef As FlowEvatDefinition)
            _flowEvatDef = flowEvatDef
        End Sub

        ''' <summary>
        ''' TargetNode and SourceNode give the node's Name, or Nothing when the flow has no link.
        ''' </summary>
        Public ReadOnly Property TargetNode() As String
            Get
                If _flowEvatDef.Flow.Link Is Nothing Then
                    Return Nothing
                End If
                Return _flowEvatDef.Flow.Link.ActualTarget.Name
            End Get
        End Property

        Public ReadOnly Property SourceNode() As String
            Get
                If _flowEvatDef.Flow.Link Is Nothing Then
                    Return Nothing
                End If
                Return _flowEvatDef.Flow.Link.ActualSource.Name
            End Get
        End Property


        Public ReadOnly Property ResourceName() As String
            Get
                Return _flowEvatDef.Flow.Resource.Name
            End Get
        End Property

        Public ReadOnly Property Unit() As String
            Get
                Return _flowEvatDef.Flow.Resource.Unit
            End Get
        End Property

        Public ReadOnly Property Amount() As Double
            Get
                Return _flowEvatDef.Flow.Quantity
            End Get

        End Property

        Public Property UnitValue() As Double
            Get
                Return _flowEvatDef.Value
            End Get
            Set(ByVal value As Double)
                _flowEvatDef.Value = value
            End Set
        End Property

        Public ReadOnly Property Income() As Double
            Get
                Return _flowEvatDef.Flow.Quantity * _flowEvatDef.Value
            End Get
        End Property

    End Class

#End Region

#Region " Actor related stuff (ExpendituresAndRevenues, Flows...)"

    ''' <summary>
    ''' One row of an actor's expenditure or revenue table. The direct definition is the actor's own
    ''' cost or benefit for a flow. The indirect definition belongs to another actor's stage, either
    ''' for the same flow or for a flow on the far side of a junction with no stage. IsPartial
    ''' decides which definition supplies the price, and IsDirect makes value and fixed-charge edits
    ''' write to both definitions.
    ''' </summary>
    Public Class ExpendituresAndRevenues_GridDataItem

        Private _directFlowEvatDef As FlowEvatDefinition
        Private _indirectFlowEvatDef As FlowEvatDefinition
        Private _actor As Actor
        Private _model As EvatModel
        Private _isPartial As Boolean
        ''' <summary>
        ''' Both lists are filled by getGridExpendituresAndRevenues and handed out as the same list
        ''' objects by GetPartialWith and GetCombinedWith.
        ''' </summary>
        Private _partialWith As New List(Of ExpendituresAndRevenues_GridDataItem)
        Private _combinedFlowEvatDefs As New List(Of FlowEvatDefinition)
        Private _targetActor As String
        Private _sourceActor As String
        Private _isDirect As Boolean

        ''' <summary>
        ''' A Nothing indirect definition falls back to the direct one, so both fields are set
        ''' whenever directFlowEvatDef is. The owner texts are worked out once here and stored, so
        ''' later changes to ownerships do not show until the row is rebuilt.
        ''' </summary>
        Public Sub New(ByVal directFlowEvatDef As FlowEvatDefinition, ByVal indirectFlowEvatDef As FlowEvatDefinition, ByVal actor As Actor, ByVal model As EvatModel, ByVal isPartial As Boolean, Optional ByVal isDirect As Boolean = False)
            _directFlowEvatDef = directFlowEvatDef
            If indirectFlowEvatDef Is Nothing Then
                _indirectFlowEvatDef = directFlowEvatDef
            Else
                _indirectFlowEvatDef = indirectFlowEvatDef
            End If

            _actor = actor
            _model = model
            _isPartial = isPartial

            _targetActor = FindTargetActor()
            _sourceActor = FindSourceActor()
            _isDirect = isDirect
        End Sub

        ''' <summary>
        ''' Returns "Name (Stage X)" for the first O&amp;M ownership, across all model actors
        ''' including this row's own actor, whose stage is the stage of the indirect flow's actual
        ''' target. Example: "Utility (Stage Treatment)". Stages are compared by reference, and with
        ''' no owner the result is an empty string.
        ''' </summary>
        Private Function FindTargetActor() As String
            For Each currActor As Actor In _model.Actors
                For Each currOwnership As Ownership In currActor.ownerships
                    If currOwnership.Ownership_Type = "O&M" Then
                        If _indirectFlowEvatDef Is Nothing Then
                            If _directFlowEvatDef.Flow.Link.ActualTarget.Phase Is currOwnership.Phase Then
                                Return String.Format("{0} (Stage {1})", currActor.Name, currOwnership.Phase.Name)
                            Else
                                Continue For
                            End If
                        Else
                            If _indirectFlowEvatDef.Flow.Link.ActualTarget.Phase Is currOwnership.Phase Then
                                Return String.Format("{0} (Stage {1})", currActor.Name, currOwnership.Phase.Name)
                            End If
                        End If
                    End If
                Next
            Next
            Return String.Empty
        End Function

        ''' <summary>
        ''' Works like FindTargetActor but uses the actual source's stage, which on an expenditure
        ''' row gives the selling actor.
        ''' </summary>
        Private Function FindSourceActor() As String
            For Each currActor As Actor In _model.Actors
                For Each currOwnership As Ownership In currActor.ownerships
                    If currOwnership.Ownership_Type = "O&M" Then
                        If _indirectFlowEvatDef Is Nothing Then
                            If _directFlowEvatDef.Flow.Link.ActualSource.Phase Is currOwnership.Phase Then
                                Return String.Format("{0} (Stage {1})", currActor.Name, currOwnership.Phase.Name)
                            Else

                                Continue For
                            End If
                        Else
                            If _indirectFlowEvatDef.Flow.Link.ActualSource.Phase Is currOwnership.Phase Then
                                Return String.Format("{0} (Stage {1})", currActor.Name, currOwnership.Phase.Name)
                            End If
                        End If
                    End If
                Next
            Next
            Return String.Empty
        End Function


        Private Function SetQuantity() As Double
            'If the flow is partial its quantity is directly
            'defined by the indirect (partial) flow
            Return _indirectFlowEvatDef.Flow.Quantity
        End Function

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
        ''' Several partial rows share one counterpart flow, so each shows its own flow's amount. A
        ''' full row shows the counterpart flow's amount, which for a same-flow pair is the same
        ''' flow.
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
        ''' Partial rows take the pricing type from the counterpart definition and other rows from
        ''' their own. FlatPricing shows as "Fixed Volumetric" and every other type as "Block
        ''' Volumetric". The setter maps "Fixed Volumetric" to FlatPricing and any other text to
        ''' QuantityBasedPricing, and it writes only one definition.
        ''' </summary>
        Public Property PriceType() As String
            Get
                If IsPartial Then
                    If _indirectFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                        Return "Fixed Volumetric"
                    Else
                        Return "Block Volumetric"
                    End If
                Else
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
                End If
            End Get
            Set(ByVal value As String)
                If IsPartial Then
                    If value = "Fixed Volumetric" Then
                        _indirectFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing
                    Else
                        _indirectFlowEvatDef.PricingType = PricingTypeEnum.QuantityBasedPricing
                    End If
                Else
                    If value = "Fixed Volumetric" Then
                        _directFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing
                    Else
                        _directFlowEvatDef.PricingType = PricingTypeEnum.QuantityBasedPricing
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Under QuantityBasedPricing the chosen definition's stored Value is returned as it is.
        ''' Under any other type the result is FixedCharge + Value × quantity of that definition's
        ''' flow: 50 + 0.80 × 1000 = 850.
        ''' </summary>
        Public ReadOnly Property Cost() As Double
            Get
                If IsPartial Then
                    Select Case _indirectFlowEvatDef.PricingType
                        Case PricingTypeEnum.QuantityBasedPricing
                            Return _indirectFlowEvatDef.Value
                        Case Else
                            Return _indirectFlowEvatDef.FixedCharge + _indirectFlowEvatDef.Value * _indirectFlowEvatDef.Flow.Quantity
                    End Select
                Else
                    Select Case _directFlowEvatDef.PricingType
                        Case PricingTypeEnum.QuantityBasedPricing
                            Return _directFlowEvatDef.Value
                        Case Else
                            Return _directFlowEvatDef.FixedCharge + _directFlowEvatDef.Value * _directFlowEvatDef.Flow.Quantity
                    End Select
                End If
            End Get
        End Property

        ''' <summary>
        ''' Short form of the price. Flat pricing gives Value, formatted with #,0.00 only for
        ''' non-partial rows. Block pricing gives the first block's value in braces, such as "{
        ''' 1.20 ... }", so at least one range must exist because RangeValues(0) is read.
        ''' </summary>
        Public Property UnitCost() As String
            Get
                If IsPartial Then
                    If _indirectFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                        Return _indirectFlowEvatDef.Value
                    Else
                        Dim result As String = ""
                        result = " " & _indirectFlowEvatDef.RangeValues(0).Value.ToString("#,0.00") & " ..."
                        Return "{ " & result & " }"
                    End If
                Else
                    If _directFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                        Return _directFlowEvatDef.Value.ToString("#,0.00")
                    Else
                        Dim result As String = ""
                        result = " " & _directFlowEvatDef.RangeValues(0).Value.ToString("#,0.00") & " ..."
                        Return "{ " & result & " }"
                    End If
                End If
            End Get
            Set(ByVal value As String)

                ' The text becomes the Double Value through Visual Basic's implicit conversion, so
                ' it must be numeric. A non-partial same-flow row (IsDirect) copies the price to
                ' the counterpart as well, which keeps buyer and seller prices equal.
                If IsPartial Then
                    _indirectFlowEvatDef.Value = value
                Else
                    _directFlowEvatDef.Value = value
                    If IsDirect Then
                        _indirectFlowEvatDef.Value = value
                    End If
                End If

            End Set
        End Property

        ''' <summary>
        ''' Long form used by the report. Flat pricing gives Value, and block pricing gives one line
        ''' per range. Example: blocks 0 to 100 at 1.00 and 100 upward at 1.50 give " [0 , 100]
        ''' 1.00" and " [100 , ] 1.50" with the infinity entity in the gap, each followed by a
        ''' line-break tag. Min and Max are appended unformatted, and an empty range list gives an
        ''' empty string.
        ''' </summary>
        Public Property UnitCostAnalytic() As String
            Get

                If IsPartial Then
                    If _indirectFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                        Return _indirectFlowEvatDef.Value
                    Else
                        Dim result As String = ""
                        For Each indirectRangeValue In _indirectFlowEvatDef.RangeValues
                            result += " ["
                            result &= indirectRangeValue.Min
                            result += " , "
                            ' A Max of 0 marks an open-ended top block, shown as the infinity
                            ' entity. Example: Min 100, Max 0, Value 1.5 gives " [100 , &infin;]
                            ' 1.50<br />". The result is HTML and goes into the report as markup.
                            If indirectRangeValue.Max = 0 Then
                                result += "&infin;"
                            Else
                                result &= indirectRangeValue.Max
                            End If
                            result += "] "
                            result += indirectRangeValue.Value.ToString("#,0.00")
                            result += "<br />"
                        Next

                        Return result

                    End If
                Else
                    If _directFlowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                        Return _directFlowEvatDef.Value.ToString("#,0.00")
                    Else
                        Dim result As String = ""

                        For Each directRangeValue In _directFlowEvatDef.RangeValues
                            result += " ["
                            result &= directRangeValue.Min
                            result += " , "
                            If directRangeValue.Max = 0 Then
                                result += "&infin;"
                            Else
                                result &= directRangeValue.Max
                            End If
                            result += "] "
                            result += directRangeValue.Value.ToString("#,0.00")
                            result += "<br />"
                        Next

                        Return result

                    End If
                End If
            End Get
            Set(ByVal value As String)

                If IsPartial Then
                    _indirectFlowEvatDef.Value = value
                Else
                    _directFlowEvatDef.Value = value
                    If IsDirect Then
                        _indirectFlowEvatDef.Value = value
                    End If
                End If

            End Set
        End Property

        ''' <summary>
        ''' Follows the same rule as the price setters: partial rows edit the counterpart, and
        ''' same-flow rows keep both definitions' fixed charges equal.
        ''' </summary>
        Public Property FixedCharge() As Double
            Get
                If IsPartial Then
                    Return _indirectFlowEvatDef.FixedCharge
                Else
                    Return _directFlowEvatDef.FixedCharge
                End If
            End Get
            Set(ByVal value As Double)
                If IsPartial Then
                    _indirectFlowEvatDef.FixedCharge = value
                Else
                    _directFlowEvatDef.FixedCharge = value
                    If IsDirect Then
                        IndirectFlowEvatDef.FixedCharge = value
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Settable so a caller can repoint the row. The owner texts fixed in the constructor are
        ''' not recomputed when it changes.
        ''' </summary>
        Public Property DirectFlowEvatDef() As FlowEvatDefinition
            Get
                Return _directFlowEvatDef
            End Get
            Set(ByVal value As FlowEvatDefinition)
                _directFlowEvatDef = value
            End Set
        End Property

        Public Property IndirectFlowEvatDef As FlowEvatDefinition
            Get
                Return _indirectFlowEvatDef
            End Get
            Set(ByVal value As FlowEvatDefinition)
                _indirectFlowEvatDef = value
            End Set
        End Property

        Public ReadOnly Property IsDirect() As Boolean
            Get
                Return _isDirect
            End Get
        End Property

        ''' <summary>
        ''' Returns the list object itself, so callers see later additions and any changes they make
        ''' act on the row's own list.
        ''' </summary>
        Public Function GetCombinedWith() As List(Of FlowEvatDefinition)
            Return _combinedFlowEvatDefs

        End Function

        Public Function GetPartialWith() As List(Of ExpendituresAndRevenues_GridDataItem)

            Return _partialWith

        End Function

        ''' <summary>
        ''' Ignores a definition that is already present. The merge step adds the existing row's own
        ''' indirect definition on every match, and this keeps it to one entry.
        ''' </summary>
        Public Sub AddCombinedFlowEvatDef(ByVal flowEvatDef As FlowEvatDefinition)

            If Not _combinedFlowEvatDefs.Contains(flowEvatDef) Then
                _combinedFlowEvatDefs.Add(flowEvatDef)
            End If

        End Sub

        ''' <summary>
        ''' Ignores duplicates. The merge step calls this on both rows, so the link is recorded in
        ''' each direction.
        ''' </summary>
        Public Sub AddPartial(ByVal gridDataItem As ExpendituresAndRevenues_GridDataItem)

            If Not _partialWith.Contains(gridDataItem) Then
                _partialWith.Add(gridDataItem)
            End If
        End Sub

        ''' <summary>
        ''' Appends another stage by rewriting the closing parenthesis of the owner text. For
        ''' example, "Utility (Stage Treatment)" with phaseName Storage becomes "Utility (Stage
        ''' Treatment, Stage Storage)". Any other actorType does nothing, and an empty owner text
        ''' stays empty.
        ''' </summary>
        Public Sub AddActorPhase(ByVal phaseName As String, ByVal actorType As String)

            Select Case actorType
                Case "Target"
                    _targetActor = _targetActor.Replace(")", ", Stage " & phaseName & ")")
                Case "Source"
                    _sourceActor = _sourceActor.Replace(")", ", Stage " & phaseName & ")")
            End Select

        End Sub

    End Class

    'Links grid
    Public Class Link_GridDataItem

        Private _flow As FlowDefinition

        Public Sub New(ByVal flow As FlowDefinition)
            _flow = flow
        End Sub

        Public ReadOnly Property Flow() As FlowDefinition
            Get
                Return _flow
            End Get
        End Property


        Public ReadOnly Property Resource() As String
            Get
                Return _flow.Resource.Name
            End Get

        End Property

        ''' <summary>
        ''' Setting the quantity also sets the matching flow on the other side of a one-to-one
        ''' junction, so both links through it carry the same amount. When no such flow exists, only
        ''' this flow changes.
        ''' </summary>
        Public Property Quantity() As Double
            Get
                Return _flow.Quantity
            End Get
            Set(ByVal value As Double)
                _flow.Quantity = value

                'Also set the quantity of the opposite links if necessary
                Dim mirrorFlow As FlowDefinition = getMirrorFlow()
                If Not mirrorFlow Is Nothing Then mirrorFlow.Quantity = value
            End Set
        End Property

        Public ReadOnly Property Unit() As String
            Get
                Return _flow.Resource.Unit
            End Get
        End Property

        ''' <summary>
        ''' "Manual" sets the flag and any other text clears it. The mirror flow, if any, receives
        ''' the same flag.
        ''' </summary>
        Public Property Type() As String
            Get
                If _flow.Manual Then
                    Return "Manual"
                Else
                    Return "Calculated"
                End If
            End Get
            Set(ByVal value As String)
                _flow.Manual = (value = "Manual")

                'Also set the manual flag of the opposite links if necessary
                Dim mirrorFlow As FlowDefinition = getMirrorFlow()
                If Not mirrorFlow Is Nothing Then mirrorFlow.Manual = _flow.Manual

            End Set
        End Property

        ''' <summary>
        ''' Only a link attached to a one-to-one junction has a mirror. If the junction is this
        ''' link's target, the mirror is the flow of the same resource on the junction's first
        ''' out-link; otherwise it is the flow on its first in-link. Any other place gives Nothing,
        ''' and callers test the result for Nothing.
        ''' </summary>
        Private Function getMirrorFlow() As FlowDefinition
            Dim thePlace As Place = _flow.Link.Place
            If TypeOf thePlace Is Junction AndAlso CType(thePlace, Junction).IsOneToOne Then
                If Flow.Link.Target Is thePlace Then
                    Return CType(thePlace, Node).OutLinks(0).GetFlowOfResource(Flow.Resource)
                Else
                    Return CType(thePlace, Node).InLinks(0).GetFlowOfResource(Flow.Resource)
                End If
            Else
                Return Nothing
            End If
        End Function

    End Class

    'Each row of TableTerminalNodes grid in Process
    Public Class NodeInOut_GridDataItem

        Private _node As Node
        Private _flow As FlowDefinition

        ''' <summary>
        ''' A read-only row pairing a node with one of its flows. Node shows the node's ToString
        ''' text.
        ''' </summary>
        Public Sub New(ByVal node As Node, ByVal flow As FlowDefinition)
            _node = node
            _flow = flow
        End Sub

        Public ReadOnly Property Flow() As FlowDefinition
            Get
                Return _flow
            End Get
        End Property

        Public ReadOnly Property Resource() As String
            Get
                Return _flow.Resource.Name
            End Get
        End Property

        Public ReadOnly Property Node() As String
            Get
                Return _node.ToString
            End Get
        End Property

        Public ReadOnly Property Quantity() As Double
            Get
                Return _flow.Quantity
            End Get
        End Property

        Public ReadOnly Property Unit() As String
            Get
                Return _flow.Resource.Unit
            End Get
        End Property

    End Class

    Public Class ProcessInOut_GridDataItem

        Private _flow As FlowDefinition

        Public Sub New(ByVal flow As FlowDefinition)
            _flow = flow
        End Sub

        Public ReadOnly Property Flow() As FlowDefinition
            Get
                Return _flow
            End Get
        End Property

        ''' <summary>
        ''' Leading and trailing spaces are trimmed before the name is stored, so " Pump " becomes
        ''' "Pump".
        ''' </summary>
        Public Property FlowName() As String
            Get
                Return _flow.Name
            End Get
            Set(ByVal value As String)
                _flow.Name = value.Trim
            End Set
        End Property

        Public ReadOnly Property ResourceName() As String
            Get
                Return _flow.Resource.Name
            End Get
        End Property

        Public Property Resource() As ALNETO.ProcessNetwork.Resource
            Get
                Return _flow.Resource
            End Get
            Set(ByVal value As ALNETO.ProcessNetwork.Resource)

            End Set
        End Property

        Public ReadOnly Property SourceName() As String
            Get
                Return _flow.Link.ActualSource.Name
            End Get
        End Property

        Public ReadOnly Property TargetName() As String
            Get
                Return _flow.Link.ActualTarget.Name
            End Get
        End Property

        ''' <summary>
        ''' Factor shows and edits the flow's Formula text as it is.
        ''' </summary>
        Public Property Factor() As String
            Get
                Return _flow.Formula
            End Get
            Set(ByVal value As String)
                _flow.Formula = value
            End Set
        End Property

        Public ReadOnly Property Unit() As String
            Get
                Return _flow.Resource.Unit
            End Get
        End Property

    End Class

    'Each row of the stocks grid of a junction
    Public Class Junction_GridDataItem

        Private _stock As StockDefinition

        Public Sub New(ByVal stock As StockDefinition)
            _stock = stock
        End Sub

        Public ReadOnly Property Stock() As StockDefinition
            Get
                Return _stock
            End Get
        End Property

        Public ReadOnly Property ResourceName() As String
            Get
                Return _stock.Resource.Name
            End Get
        End Property

        ''' <summary>
        ''' InitialQuantity edits the stock's starting Quantity, while FinalQuantity is only read
        ''' back.
        ''' </summary>
        Public Property InitialQuantity() As Double
            Get
                Return _stock.Quantity
            End Get
            Set(ByVal value As Double)
                _stock.Quantity = value
            End Set
        End Property

        Public ReadOnly Property FinalQuantity() As Double
            Get
                Return _stock.FinalQuantity
            End Get
        End Property

        Public ReadOnly Property Unit() As String
            Get
                Return _stock.Resource.Unit
            End Get
        End Property

        Public Property Enabled() As Boolean
            Get
                Return _stock.Enabled
            End Get
            Set(ByVal value As Boolean)
                _stock.Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' Maps the stored code to a label: 0 is Never, 1 Always, 2 On Demand and 3 On Supply, and
        ''' any other code gives an empty string. The setter accepts only these four labels; any
        ''' other text leaves the code unchanged.
        ''' </summary>
        Public Property Consume() As String
            Get
                Select Case _stock.Consume
                    Case 0
                        Return "Never"
                    Case 1
                        Return "Always"
                    Case 2
                        Return "On Demand"
                    Case 3
                        Return "On Supply"
                    Case Else
                        Return ""
                End Select
            End Get
            Set(ByVal value As String)
                Select Case value
                    Case "Never"
                        _stock.Consume = 0
                    Case "Always"
                        _stock.Consume = 1
                    Case "On Demand"
                        _stock.Consume = 2
                    Case "On Supply"
                        _stock.Consume = 3
                End Select
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Builds an actor's expenditure and revenue rows, replacing both ByRef lists rather than
    ''' appending to them. Only stages where the actor holds an O&amp;M ownership and only Water
    ''' resources are considered. The counterpart must be another actor holding O&amp;M on the stage
    ''' at the other end, so flows between the actor's own stages produce no rows. A direct link
    ''' gives one row per matching ownership, and links through a stageless junction give candidate
    ''' rows that are merged, marked partial or added.
    ''' </summary>
    Public Shared Sub getGridExpendituresAndRevenues(ByVal theModel As EvatModel, ByVal theActor As Actor, ByRef gridExpenditureData As List(Of ExpendituresAndRevenues_GridDataItem), ByRef gridRevenueData As List(Of ExpendituresAndRevenues_GridDataItem))

        gridExpenditureData = New List(Of ExpendituresAndRevenues_GridDataItem)
        gridRevenueData = New List(Of ExpendituresAndRevenues_GridDataItem)

        ' Actors are excluded by Id, so every other actor in the model is a possible counterpart.
        Dim actors As New List(Of Actor)

        For Each currActor As Actor In theModel.Actors
            If currActor.Id <> theActor.Id Then
                actors.Add(currActor)
            End If
        Next

        For Each currOwnership As Ownership In theActor.ownerships
            If currOwnership.Ownership_Type = "O&M" Then
                Dim currPhase As Phase = currOwnership.Phase
                Dim currPhaseDefinition As PhaseEvatDefinition = theModel.GetPhaseCostDefinitionByPhase(currPhase)
                'Expenditures
                For Each gridFlowDef As FlowEvatDefinition In currPhaseDefinition.FlowCosts
                    Dim flow As FlowDefinition = gridFlowDef.Flow
                    Dim flowResEvatDef As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(flow.Resource)
                    ' Only resources marked Water are traded between actors.
                    If flowResEvatDef.ContainsResourceType(ResourceTypeEnum.Water) Then
                        For Each otherActor As Actor In actors
                            For Each otherOwnership As Ownership In otherActor.ownerships
                                ' Direct case: the flow comes straight from another actor's stage.
                                ' The row pairs this stage's cost definition with the source
                                ' stage's benefit definition for the same flow, and it is flagged
                                ' IsDirect so that price edits reach both.
                                If otherOwnership.Ownership_Type = "O&M" AndAlso otherOwnership.Phase Is flow.Link.ActualSource.Phase Then
                                    'Direct Link but not actual
                                    Dim directFlowEvatDef As FlowEvatDefinition = theModel.GetPhaseCostDefinitionByPhase(flow.Link.ActualSource.Phase).GetBenefitOfFlow(gridFlowDef.Flow)
                                    gridExpenditureData.Add(New ExpendituresAndRevenues_GridDataItem(gridFlowDef, directFlowEvatDef, theActor, theModel, False, True))
                                End If
                            Next
                        Next

                        ' isJunction and isHiddenJunction read the actual source, while the
                        ' one-to-one test reads the link's immediate target. A junction with no
                        ' stage counts as hidden, and its in-flows lead to the real suppliers.
                        Dim isJunction As Boolean = TypeOf (flow.Link.ActualSource) Is Junction
                        Dim isOneToOneJunction As Boolean = TypeOf (flow.Link.Target) Is Junction AndAlso CType(flow.Link.Target, Junction).IsOneToOne
                        Dim isHiddenJunction As Boolean = isJunction AndAlso CType(flow.Link.ActualSource, Junction).Phase Is Nothing

                        ' Indirect case: the source is a hidden junction, and this link does not
                        ' enter a one-to-one junction. Each in-flow of the same resource whose
                        ' source stage is run by another actor yields a candidate row, pairing
                        ' this cost with that actor's benefit for the in-flow.
                        If isHiddenJunction AndAlso Not isOneToOneJunction Then
                            Dim sourceJunction As Junction = CType(gridFlowDef.Flow.Link.ActualSource, Junction)
                            Dim contains As Boolean = sourceJunction.ContainsInFlowOfResource(flow.Resource)
                            If contains = True Then 'InFlows of resource
                                'get all inFlows of junction containing the given resource
                                Dim inFlows As List(Of FlowDefinition) = sourceJunction.GetInFlowsOfResource(flow.Resource)
                                For Each inFlow As FlowDefinition In inFlows
                                    For Each otherActor As Actor In actors
                                        For Each otherOwnership As Ownership In otherActor.ownerships
                                            If otherOwnership.Ownership_Type = "O&M" AndAlso otherOwnership.Phase Is inFlow.Link.ActualSource.Phase Then
                                                Dim otherPhaseEvatDef As PhaseEvatDefinition = theModel.GetPhaseCostDefinitionByPhase(otherOwnership.Phase)
                                                Dim newRow As New ExpendituresAndRevenues_GridDataItem(gridFlowDef, otherPhaseEvatDef.GetBenefitOfFlow(inFlow), theActor, theModel, False)

                                                Dim phasesAreDifferent As Boolean = False
                                                Dim partialInFlow As Boolean = False
                                                Dim partialOutFlow As Boolean = False
                                                Dim merged As Boolean = False
                                                ' The flags are reassigned for every row; merged
                                                ' records a row found anywhere with the same outgoing
                                                ' link. With an empty list they all stay False, so
                                                ' the new row is added below.
                                                For Each row As ExpendituresAndRevenues_GridDataItem In gridExpenditureData

                                                    ' Link Ids decide how the candidate relates to each
                                                    ' existing row. The same in-flow link and the same
                                                    ' out link mean the pair is already listed. The same
                                                    ' in-flow with a different out link makes both rows
                                                    ' partial and links them. The same out link with a
                                                    ' different in-flow adds the supplier's stage to the
                                                    ' existing row and records both in-flow definitions
                                                    ' on it.
                                                    If Not newRow.IndirectFlowEvatDef Is Nothing AndAlso
                                                                Not newRow.DirectFlowEvatDef Is Nothing Then
                                                        partialInFlow = (newRow.IndirectFlowEvatDef.Flow.Link.Id = row.IndirectFlowEvatDef.Flow.Link.Id)
                                                        partialOutFlow = (newRow.DirectFlowEvatDef.Flow.Link.Id = row.DirectFlowEvatDef.Flow.Link.Id)
                                                        phasesAreDifferent = partialInFlow AndAlso partialOutFlow
                                                        merged = merged OrElse partialOutFlow
                                                        If phasesAreDifferent Then Continue For
                                                        If partialInFlow AndAlso Not partialOutFlow Then
                                                            'Source Junctions have Actor Phase
                                                            newRow.IsPartial = partialInFlow
                                                            row.IsPartial = partialInFlow
                                                            newRow.AddPartial(row)
                                                            row.AddPartial(newRow)
                                                        End If
                                                        If partialOutFlow AndAlso Not partialInFlow Then
                                                            'Target Junctions have Actor Phase
                                                            row.AddActorPhase(otherOwnership.Phase.Name, "Source")
                                                            row.AddCombinedFlowEvatDef(row.IndirectFlowEvatDef)
                                                            row.AddCombinedFlowEvatDef(newRow.IndirectFlowEvatDef)
                                                        End If
                                                    End If
                                                Next

                                                ' The item is added unless a row shares its outgoing
                                                ' link, which merges it into that row instead.
                                                If (partialInFlow AndAlso Not merged) Then
                                                    gridExpenditureData.Add(newRow)
                                                End If

                                                ' Example: one existing row is on out link A from
                                                ' in-flow X. A candidate on A from in-flow Y sets
                                                ' merged and is dropped. A candidate on link B from
                                                ' X is partial but not merged, so the test above
                                                ' adds it.
                                                If ((Not partialInFlow) AndAlso (Not merged) AndAlso Not phasesAreDifferent) Then
                                                    gridExpenditureData.Add(newRow)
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


        'Revenues
        For Each currOwnership As Ownership In theActor.ownerships
            ' Revenues mirror the expenditure pass with the roles swapped. The actor's Water
            ' benefits are matched against the cost definitions of other actors' stages at the
            ' flow's actual target.
            If currOwnership.Ownership_Type = "O&M" Then
                Dim currPhase As Phase = currOwnership.Phase
                Dim currPhaseDefinition As PhaseEvatDefinition = theModel.GetPhaseCostDefinitionByPhase(currPhase)

                For Each gridFlowDef As FlowEvatDefinition In currPhaseDefinition.FlowBenefits
                    Dim flow As FlowDefinition = gridFlowDef.Flow
                    Dim flowResEvatDef As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(flow.Resource)
                    If flowResEvatDef.ContainsResourceType(ResourceTypeEnum.Water) Then
                        For Each otherActor As Actor In actors
                            For Each otherOwnership As Ownership In otherActor.ownerships
                                If otherOwnership.Ownership_Type = "O&M" AndAlso otherOwnership.Phase Is flow.Link.ActualTarget.Phase Then
                                    Dim directFlowEvatDef As FlowEvatDefinition = theModel.GetPhaseCostDefinitionByPhase(flow.Link.ActualTarget.Phase).GetCostOfFlow(gridFlowDef.Flow)
                                    gridRevenueData.Add(New ExpendituresAndRevenues_GridDataItem(gridFlowDef, directFlowEvatDef, theActor, theModel, False, True))
                                End If
                            Next
                        Next

                        ' Unlike the expenditure pass, there is no one-to-one test here, so any
                        ' target junction with no stage is followed to its out-flows.
                        Dim isJunction As Boolean = TypeOf (flow.Link.ActualTarget) Is Junction
                        Dim isHiddenJunction As Boolean = isJunction AndAlso CType(flow.Link.ActualTarget, Junction).Phase Is Nothing

                        If isHiddenJunction Then
                            Dim targetJunction As Junction = CType(gridFlowDef.Flow.Link.ActualTarget, Junction)
                            Dim contains As Boolean = targetJunction.ContainsOutFlowOfResource(flow.Resource)
                            If contains = True Then
                                Dim outFlows As List(Of FlowDefinition) = targetJunction.GetOutFlowsOfResource(flow.Resource)
                                For Each outFlow As FlowDefinition In outFlows
                                    For Each otherActor As Actor In actors
                                        For Each otherOwnership As Ownership In otherActor.ownerships
                                            If otherOwnership.Ownership_Type = "O&M" AndAlso otherOwnership.Phase Is outFlow.Link.ActualTarget.Phase Then
                                                Dim otherPhaseEvatDef As PhaseEvatDefinition = theModel.GetPhaseCostDefinitionByPhase(otherOwnership.Phase)
                                                Dim newRow As New ExpendituresAndRevenues_GridDataItem(gridFlowDef, otherPhaseEvatDef.GetCostOfFlow(outFlow), theActor, theModel, False)

                                                Dim phasesAreDifferent As Boolean = False
                                                Dim partialOutFlow As Boolean = False
                                                Dim partialInFlow As Boolean = False
                                                Dim merged As Boolean = False
                                                ' Here partialOutFlow compares the counterpart
                                                ' out-flow links and partialInFlow compares the
                                                ' actor's own links. A shared out-flow makes rows
                                                ' partial, and a shared own link merges the buyer's
                                                ' stage into the existing row's target text.
                                                For Each row As ExpendituresAndRevenues_GridDataItem In gridRevenueData
                                                    If Not newRow.IndirectFlowEvatDef Is Nothing AndAlso
                                                                Not newRow.DirectFlowEvatDef Is Nothing Then
                                                        partialOutFlow = (newRow.IndirectFlowEvatDef.Flow.Link.Id = row.IndirectFlowEvatDef.Flow.Link.Id)
                                                        partialInFlow = (newRow.DirectFlowEvatDef.Flow.Link.Id = row.DirectFlowEvatDef.Flow.Link.Id)
                                                        phasesAreDifferent = partialOutFlow AndAlso partialInFlow
                                                        merged = merged OrElse partialInFlow
                                                        If phasesAreDifferent Then Continue For
                                                        If partialOutFlow AndAlso Not partialInFlow Then
                                                            newRow.IsPartial = partialOutFlow
                                                            row.IsPartial = partialOutFlow
                                                            newRow.AddPartial(row)
                                                            row.AddPartial(newRow)
                                                        End If
                                                        If partialInFlow AndAlso Not partialOutFlow Then
                                                            row.AddActorPhase(otherOwnership.Phase.Name, "Target")
                                                            row.AddCombinedFlowEvatDef(row.IndirectFlowEvatDef)
                                                            row.AddCombinedFlowEvatDef(newRow.IndirectFlowEvatDef)
                                                        End If
                                                    End If
                                                Next

                                                If partialOutFlow AndAlso Not merged Then
                                                    gridRevenueData.Add(newRow)
                                                End If

                                                ' As on the expenditure side, a candidate is dropped
                                                ' once any row shares its own link, and is added
                                                ' otherwise.
                                                If Not partialOutFlow AndAlso Not merged AndAlso Not phasesAreDifferent Then
                                                    gridRevenueData.Add(newRow)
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

    End Sub



#End Region

End Class
