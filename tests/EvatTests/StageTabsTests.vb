Imports DevExpress.XtraGrid.Views.Grid

Public Class StageTabsTests

    ''' <summary>
    ''' Formats a number the way the labels are expected to read: thousands grouped, up to two
    ''' decimals, and none when the value is whole, in the current culture. For example, 6164.55
    ''' gives "6,164.55", 6130 gives "6,130" and 129.5 gives "129.5".
    ''' </summary>
    Private Shared Function Money(value As Double) As String
        Return value.ToString("#,0.##")
    End Function

    <Fact>
    Public Sub CostTabShowsTheStageCostsAndFollowsEdits()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())
            ClickStage(form, "B")
            Dim costs As uctPhaseFinancialCost = form.uctFinancialCost

            Assert.Contains(form.TabPageCostSpecification, form.tabSpecification.TabPages.Cast(Of TabPage))
            ' Stage B's productive inputs and its emissions are bound to two separate grid views,
            ' and each row is read as a ReportHelper.EVATFinancialCostGridDataItem.
            Assert.Equal({"Water", "Fertilizer"}, Rows(Of ReportHelper.EVATFinancialCostGridDataItem)(costs.grdViewCosts).Select(Function(r) r.ResourceName))
            Assert.Equal({"CO2"}, Rows(Of ReportHelper.EVATFinancialCostGridDataItem)(costs.grdViewEmissionCosts).Select(Function(r) r.ResourceName))
            ' 50,000 over 10 years at 4%; O&M is 5,000 fixed + 600 m3 at 0.05 + 2 t at 400 + 15 t CO2 at 20.
            Assert.Equal(Money(6164.55), costs.lblAnnualInvestmentCostValue.Text)
            ' The investment figure above is 50,000 × 0.04·1.04^10/(1.04^10−1), which is 50,000 ×
            ' 0.12329 ≈ 6,164.55. O&M is 5,000 + 30 + 800 + 300 = 6,130.
            Assert.Equal(Money(6130), costs.lblAnnualOpAndMaintCostValue.Text)
            ' The total is the plain sum 6,164.55 + 6,130.
            Assert.Equal(Money(12294.55), costs.lblTotalAnnualFinancialCostValue.Text)

            ' Row 1 is Fertilizer. Raising its unit cost from 400 to 500 adds 2 t × 100 = 200 to
            ' O&M.
            EditCell(costs.grdViewCosts, 1, "UnitCost", "500")

            ' Index 1 of FlowCosts matches grid row 1, and the Value check confirms it is the
            ' fertilizer definition just edited.
            Dim fertilizer As FlowEvatDefinition = form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("B")).FlowCosts(1)
            Assert.Equal(500, fertilizer.Value)
            Assert.Equal(Money(6330), costs.lblAnnualOpAndMaintCostValue.Text)
            ' Investment is unchanged, so the total is 6,164.55 + 6,330.
            Assert.Equal(Money(12494.55), costs.lblTotalAnnualFinancialCostValue.Text)
            ' The edit leaves the model changed, so closing brings up one prompt, recorded as
            ' "EVAT", and the test answers it with No.
            Assert.Equal({"EVAT"}, AnswerDialogs(DialogResult.No, Sub() form.Close()))
        End Using
    End Sub

    <Fact>
    Public Sub InvestmentsAreAddedEditedAndDeleted()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())
            ClickStage(form, "C")
            ' Stage C starts with no investment costs. The cost tab is selected explicitly before
            ' its grid is used.
            form.tabSpecification.SelectedTab = form.TabPageCostSpecification
            Dim costs As uctPhaseFinancialCost = form.uctFinancialCost
            Dim stage As PhaseEvatDefinition = form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("C"))
            Assert.Empty(stage.InvestmentCosts)

            costs.btnAddInvestmentCost.PerformClick()
            ' The new cost's editor is open: type the amount, then the lifetime and rate.
            Dim editor As TextBox = costs.grdEnvCosts.Controls.OfType(Of TextBox).Single
            editor.Text = "1000"
            ' PostEditor commits the typed amount to the row before the other cells are edited.
            costs.grdViewEnvCosts.PostEditor()
            EditCell(costs.grdViewEnvCosts, 0, "Lifetime", "10")
            ' The rate is typed as a percent and stored as a fraction, so 5 becomes 0.05, compared
            ' to six decimal places below.
            EditCell(costs.grdViewEnvCosts, 0, "InterestRate", "5")

            Assert.Equal(1000, stage.InvestmentCosts(0).InvCost)
            Assert.Equal(0.05, stage.InvestmentCosts(0).InvInterestRate, 6)
            ' The annual figure is 1,000 × 0.05·1.05^10/(1.05^10−1), which is 1,000 × 0.12950 ≈
            ' 129.50, and Money prints it as "129.5".
            Assert.Equal(Money(129.5), costs.lblAnnualInvestmentCostValue.Text)

            ' Deleting asks first: No keeps the cost, Yes removes it.
            costs.grdViewEnvCosts.FocusedRowHandle = 0
            costs.grdViewEnvCosts.FocusedColumn = costs.grdViewEnvCosts.Columns("InvestmentCost")
            ' Opening the editor on the InvestmentCost cell is what places its delete Button among
            ' the grid's controls.
            costs.grdViewEnvCosts.ShowEditor()
            Dim deleteButton As Button = costs.grdEnvCosts.Controls.OfType(Of Button).Single
            AnswerDialogs(DialogResult.No, Sub() deleteButton.PerformClick())
            Assert.Single(stage.InvestmentCosts)
            ' After the No answer, the editor has to be reopened and the button found again before
            ' the second click.
            costs.grdViewEnvCosts.ShowEditor()
            deleteButton = costs.grdEnvCosts.Controls.OfType(Of Button).Single
            Dim asked As List(Of String) = AnswerDialogs(DialogResult.Yes, Sub() deleteButton.PerformClick())
            Assert.Equal({"Delete Investment Cost"}, asked)
            Assert.Empty(stage.InvestmentCosts)
            ' With the only investment removed, the annual figure drops to 0, which Money prints
            ' as "0".
            Assert.Equal(Money(0), costs.lblAnnualInvestmentCostValue.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FixedOAndMBoxTakesOnlyNumbers()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())
            ClickStage(form, "A")
            Dim costs As uctPhaseFinancialCost = form.uctFinancialCost
            Dim stage As PhaseEvatDefinition = form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("A"))

            costs.txtOAndMFixedCost.Text = "ten"
            ' ValidateChildren runs the box's validation just as leaving the field would. The text
            ' "ten" is not a number, so the stored 10,000 stays.
            costs.ValidateChildren()
            Assert.Equal(10000, stage.OpAndMaint)

            costs.txtOAndMFixedCost.Text = "12000"
            costs.ValidateChildren()
            Assert.Equal(12000, stage.OpAndMaint)
            ' Stage A's O&M is the fixed amount plus 600 from its flows, so it reads 12,600 after
            ' the edit.
            Assert.Equal(Money(12000 + 600), costs.lblAnnualOpAndMaintCostValue.Text)
        End Using
    End Sub

    <Fact>
    Public Sub IncomeTabShowsProductsAndFollowsEdits()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())
            ClickStage(form, "A")
            ' The water supply sells no product, so it has no Income tab.
            Assert.DoesNotContain(form.TabPageStageIncome, form.tabSpecification.TabPages.Cast(Of TabPage))

            ClickStage(form, "B")
            Dim income As uctPhaseIncome = form.uctPhaseIncome
            ' The income control holds exactly one grid, and its main view is cast to GridView so
            ' its rows can be read and edited.
            Dim benefits As GridView = CType(Descendants(income).OfType(Of DevExpress.XtraGrid.GridControl).Single.MainView, GridView)
            Assert.Contains(form.TabPageStageIncome, form.tabSpecification.TabPages.Cast(Of TabPage))
            Assert.Equal({"Crop"}, Rows(Of ReportHelper.PhaseIncome_GridDataItem)(benefits).Select(Function(r) r.ResourceName))
            ' 120 t of crop at 250 gives 30,000.
            Assert.Equal(Money(30000), income.lblAnnualBenefitsValue.Text)

            ' Raising the price from 250 to 300 gives 120 × 300 = 36,000. This must show in the
            ' label and also be written to the stage's AnnualIncome.
            EditCell(benefits, 0, "UnitValue", "300")

            Assert.Equal(Money(36000), income.lblAnnualBenefitsValue.Text)
            Assert.Equal(36000, form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("B")).AnnualIncome)
        End Using
    End Sub

    <Fact>
    Public Sub InputOutputTabListsTheFlowsCrossingTheStageBorder()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)
            ClickStage(form, "B")
            Dim inOut As uctPhaseInOut = form.uctPhaseInOut

            ' Each row is flattened to "Node Resource Quantity", so one comparison checks both row
            ' order and values.
            Assert.Equal({"Farm Water 600", "Farm Fertilizer 2"}, Rows(Of ReportHelper.NodeInOut_GridDataItem)(inOut.grdViewInputs).Select(Function(r) r.Node & " " & r.Resource & " " & r.Quantity))
            Assert.Equal({"Farm Water 100", "Farm Crop 120", "Farm CO2 15"}, Rows(Of ReportHelper.NodeInOut_GridDataItem)(inOut.grdViewOutputs).Select(Function(r) r.Node & " " & r.Resource & " " & r.Quantity))

            ' A click on the empty diagram takes the stage tabs away.
            form.Diagram.RaiseClicked(Nothing, PointF.Empty, MindFusion.Diagramming.MouseButton.Left)
            Assert.DoesNotContain(form.TabPagePhaseInOut, form.tabSpecification.TabPages.Cast(Of TabPage))
            Assert.DoesNotContain(form.TabPageCostSpecification, form.tabSpecification.TabPages.Cast(Of TabPage))
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAnOwnerReplacesThePreviousOne()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())
            ClickStage(form, "C")
            Dim spec As uctPhaseActorSpecificationNew = form.uctPhaseActorSpecificationNew
            Dim waterCompany As Actor = form.model.GetActorById("waterco")
            ' The greenhouse's O&M is shared with a third actor: the pick replaces every share.
            form.StripButtonNewActor.PerformClick()
            form.model.Actors(2).CreateOwnership(form.model.GetPhaseById("C"), OwnershipTypeEnum.OpAndMaint, 50)

            spec.cmbOpAndMaintActors.SelectedItem = waterCompany
            ' Setting SelectedItem from code does not raise SelectionChangeCommitted, which
            ' WinForms raises only for user picks. The protected OnSelectionChangeCommitted is
            ' therefore invoked through reflection.
            GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(spec.cmbOpAndMaintActors, {EventArgs.Empty})

            Assert.Equal({"Water Company"}, form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("C")).OpAndMaintOwnerships.Select(Function(o) o.Actor.Name))
            ' The farmer keeps the farm's investment and O&M but loses the greenhouse O&M share,
            ' so three ownerships become two. Actor 3's 50 share is dropped as well.
            Assert.Equal(2, form.model.GetActorById("farmer").ownerships.Count)
            ' Stage node 2, the greenhouse, must now list only the water company under O&M. Actor
            ' node 0 must gain the matching entry.
            Assert.Equal({"Water Company"}, form.trvPhases.Nodes(2).Nodes("OANDM").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Contains("Greenhouse , O&M", form.trvActors.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"EVAT"}, AnswerDialogs(DialogResult.No, Sub() form.Close()))
        End Using
    End Sub

    <Fact>
    Public Sub OwnerListsKeepTheOwnerWhenAnActorBeforeItIsDeleted()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())
            ClickStage(form, "B")
            Dim spec As uctPhaseActorSpecificationNew = form.uctPhaseActorSpecificationNew
            Dim farmer As Actor = form.model.GetActorById("farmer")

            form.trvActors.SelectedNode = form.trvActors.Nodes(0)
            ' The first actor in the tree, the water company, is deleted by passing a Delete key
            ' press to the tree's protected OnKeyDown.
            Raise(form.trvActors, "OnKeyDown", New KeyEventArgs(Keys.Delete))
            Raise(spec.cmbInvestActors, "OnDropDown", EventArgs.Empty)
            ' Opening each drop-down after the deletion must leave the farmer, who came after the
            ' deleted actor, selected in both lists.
            Raise(spec.cmbOpAndMaintActors, "OnDropDown", EventArgs.Empty)

            Assert.Same(farmer, spec.cmbInvestActors.SelectedItem)
            Assert.Same(farmer, spec.cmbOpAndMaintActors.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub AShapeLyingInAStageSelectsThatStage()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)
            ' A shape inside the farm's container that is not one of its children.
            Dim loose As New MindFusion.Diagramming.ShapeNode With {.Bounds = New RectangleF(130, 30, 10, 5)}
            form.Diagram.Nodes.Add(loose)
            form.Diagram.RaiseClicked(loose, loose.GetCenter, MindFusion.Diagramming.MouseButton.Left)
            ' The farm's total, 12,294.55, appearing in the cost tab shows that the click selected
            ' stage B.
            Assert.Equal(Money(12294.55), form.uctFinancialCost.lblTotalAnnualFinancialCostValue.Text)

            form.ToolstripButtonActorView.PerformClick()
            loose = New MindFusion.Diagramming.ShapeNode With {.Bounds = New RectangleF(130, 30, 10, 5)}
            form.DiagramActors.Nodes.Add(loose)
            form.DiagramActors.RaiseClicked(loose, loose.GetCenter, MindFusion.Diagramming.MouseButton.Left)
            ' The same spot in the actor diagram must select something whose expenditures grid
            ' holds two rows.
            Assert.Equal(2, Rows(Of ReportHelper.ExpendituresAndRevenues_GridDataItem)(form.uctWaterServices.grdViewExpenditures).Count)
        End Using
    End Sub

End Class
