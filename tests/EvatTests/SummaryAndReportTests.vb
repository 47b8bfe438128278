Imports System.IO

Public Class SummaryAndReportTests

    ''' <summary>
    ''' One summary row as the exported table writes it.
    ''' </summary>
    Private Shared Function Line(name As String, ParamArray values As Double()) As String
        ' Quotes the name and each value, formats the values with "N2" in the current culture and
        ' joins them with commas. Under en-US, Line("Greenhouse", 0, 2020) gives
        ' "Greenhouse","0.00","2,020.00".
        Return String.Join(",", {name}.Concat(values.Select(Function(v) v.ToString("N2"))).Select(Function(t) """" & t & """"))
    End Function

    <Fact>
    Public Sub SummaryHasARowPerStageAndPerActor()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)

            ' The first line returned is the header, so rows are compared after Skip(1).
            Dim stages As List(Of String) = ExportingHelpers.TableLines(form.uctSystemSummary.grdViewSummaryStages)
            ' The columns are investment, O&M, income and net, where net is income − investment −
            ' O&M. For the farm that is 30,000 − 6,164.55 − 6,130 = 17,705.45.
            Assert.Equal({Line("Water Supply", 14190.49, 10600, 0, -24790.49),
                          Line("Irrigated Farm", 6164.55, 6130, 30000, 17705.45),
                          Line("Greenhouse", 0, 2020, 12000, 9980)}, stages.Skip(1))

            form.ToolstripButtonActorView.PerformClick()
            Dim actors As List(Of String) = ExportingHelpers.TableLines(form.uctSystemSummary.grdViewSummaryActors)
            ' Only the first two header cells are checked, and neither contains a comma, so
            ' splitting on commas is enough here.
            Assert.Equal({"""Actor""", """Annual Equivalent Investment Cost (€/yr)"""}, actors(0).Split(","c).Take(2))
            ' The farmer pays the water company 100 fixed + 1,000 m3 at 0.05.
            Assert.Equal({Line("Water Company", 14190.49, 10600, 0, 150, -24640.49),
                          Line("Farmer", 6164.55, 8150, 42000, -150, 27535.45)}, actors.Skip(1))
        End Using
    End Sub

    <Fact>
    Public Sub ReportHoldsEveryStageActorAndTable()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)
            Dim reportFile As String = Path.Combine(Path.GetTempPath, "Irrigation.html")
            ' The old report is removed first so the read below sees only what this click writes.
            ' File.Delete does nothing when the file is missing.
            File.Delete(reportFile)

            form.tabSpecification.SelectedTab = form.TabPageReportModelDefinition
            ' Clicking the report tab, through its protected OnClick, is what must write
            ' Irrigation.html to the temp folder.
            Raise(form.tabSpecification, "OnClick", EventArgs.Empty)

            Dim html As String = File.ReadAllText(reportFile)
            Assert.Contains("<h1>EVAT Definition (Irrigation)</h1>", html)
            For Each stage As String In {"Water Supply", "Irrigated Farm", "Greenhouse"}
                Assert.Contains("<b>Stage: </b>" & stage, html)
            Next
            Assert.Contains("<b>Actor responsible for Investments: </b> Water Company", html)
            Assert.Contains("<b>Actor responsible for Operations & Maintenance: </b>Farmer", html)
            ' The counts follow the model: only two stages have investments, only the farm has
            ' emissions, and the water supply sells no product, which leaves two income tables.
            Assert.Equal(2, CountOf(html, "<th colspan='4'>Investment Costs</th>"))
            Assert.Equal(3, CountOf(html, "<th colspan='7'>Cost of productive inputs</th>"))
            Assert.Equal(1, CountOf(html, "<th colspan='7'>Cost of emissions</th>"))
            Assert.Equal(2, CountOf(html, "<th colspan='7'>Income</th>"))
            ' The water supply's annual investment and its 10,000 fixed O&M are formatted in the
            ' current culture so they match the report's text.
            Assert.Contains(">" & 14190.49.ToString("#,0.00") & "</td>", html)
            Assert.Contains(">" & 10000.0.ToString("#,0.00") & "</td>", html)
            ' 5,000 kWh at 0.12 and 120 t of crop at 250.
            Assert.Contains(">600.00</td>", html)
            Assert.Contains(">" & 30000.0.ToString("#,0.00") & "</td>", html)
            Assert.Contains("<b>Actor:</b>Water Company", html)
            Assert.Contains("<th colspan='8'>Revenues</th>", html)
            Assert.Contains("<th colspan='8'>Expenditures</th>", html)
            ' The farmer appears once, with both stages he is tied to listed in the same cell.
            Assert.Contains(">Farmer (Stage Irrigated Farm, Stage Greenhouse)</td>", html)
            ' 150 is the water-services amount also seen in the actor summary.
            Assert.Contains(">150.00</td>", html)
        End Using
    End Sub

    <Fact>
    Public Sub ReportShowsTheSuppliersBlockRatesOnSharedSupplyRows()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)
            Dim supply As FlowEvatDefinition = form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("A")).FlowBenefits(0)
            supply.PricingType = PricingTypeEnum.QuantityBasedPricing
            supply.RangeValues.Clear()
            supply.RangeValues.Add(New PriceRange(0, 500, 0.04))
            ' A range whose upper bound is 0 is printed as open-ended, [500 , &infin;], followed
            ' by its rate.
            supply.RangeValues.Add(New PriceRange(500, 0, 0.06))

            form.tabSpecification.SelectedTab = form.TabPageReportModelDefinition
            Raise(form.tabSpecification, "OnClick", EventArgs.Empty)

            ' The water company's revenue and the farmer's two rows fed by the canal.
            Dim html As String = File.ReadAllText(Path.Combine(Path.GetTempPath, "Irrigation.html"))
            ' The second block's rate must appear on three rows: the water company's revenue and
            ' the farmer's two supply rows.
            Assert.Equal(3, CountOf(html, "[500 , &infin;] " & 0.06.ToString("#,0.00")))
        End Using
    End Sub

    <Fact>
    Public Sub WaterFromJunctionsSharedByTwoStagesIsPaidOnce()
        Dim fileName As String = CopyOfExample()
        ' A pond outside every stage, also filled by the water company, feeds the farm and the
        ' greenhouse as the canal does.
        Dim pondLinks As String = String.Concat(
            {"lSupplyPond treatment pond 300", "lPondFarm pond farm 200", "lPondGreenhouse pond greenhouse 100"}.Select(
                Function(l) String.Format("<Entity Type=""Link"" Id=""{0}"" Name="""" Description="""" Source=""{1}"" Target=""{2}""><Flow Resource=""water"" Quantity=""{3}"" Name="""" Formula="""" Manual=""True"" /></Entity>", l.Split(" "c))))
        ' The junction and its links go in before the lRiver link entity. The pond's shape and
        ' diagram links go in before the first Link with Origin 3, so the model and the diagram
        ' both gain the pond.
        Dim text As String = File.ReadAllText(fileName).
            Replace("<Entity Type=""Link"" Id=""lRiver""", "<Entity Type=""Junction"" Id=""pond"" Name=""Pond"" Description="""" />" & pondLinks & "<Entity Type=""Link"" Id=""lRiver""").
            Replace("<Link Origin=""3""", "<Shape Bounds=""98 60 16 10"" Text=""Pond"" Shape=""Decision"" Tag=""pond"" /><Link Origin=""4"" Destination=""13"" Tag=""lSupplyPond"" /><Link Origin=""13"" Destination=""5"" Tag=""lPondFarm"" /><Link Origin=""13"" Destination=""6"" Tag=""lPondGreenhouse"" /><Link Origin=""3""")
        File.WriteAllText(fileName, text)

        Using form As frmMain = ShowMainForm()
            DropFiles(form, fileName)
            form.ToolstripButtonActorView.PerformClick()
            Dim actors As List(Of String) = ExportingHelpers.TableLines(form.uctSystemSummary.grdViewSummaryActors)
            ' The totals match the file without the pond, so water reaching both stages through
            ' the shared junction adds no second payment.
            Assert.Equal({Line("Water Company", 14190.49, 10600, 0, 150, -24640.49),
                          Line("Farmer", 6164.55, 8150, 42000, -150, 27535.45)}, actors.Skip(1))
        End Using
    End Sub

    Private Shared Function CountOf(text As String, part As String) As Integer
        Return (text.Length - text.Replace(part, "").Length) \ part.Length
    End Function

End Class
