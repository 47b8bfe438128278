Imports DevExpress.XtraGrid.Views.Grid
Imports Row = ReportHelper.ExpendituresAndRevenues_GridDataItem

Public Class ActorTests

    ''' <summary>
    ''' Takes only the given level of the tree, in display order, so one assertion checks a whole
    ''' level at once and ignores the children below it.
    ''' </summary>
    Private Shared Function Texts(nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray
    End Function

    <Fact>
    Public Sub ActorsAndOwnershipsAreCreatedAndDeleted()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())

            form.StripButtonNewActor.PerformClick()
            ' The new actor goes to the end of both the tree and the model's list and is named
            ' after its position: after the example's two actors it is the third, Actor 3, at
            ' index 2.
            Assert.Equal({"Water Company", "Farmer", "Actor 3"}, Texts(form.trvActors.Nodes))
            Assert.Equal("Actor 3", form.model.Actors(2).Name)

            ' The Delete key removes the selected actor.
            form.trvActors.SelectedNode = form.trvActors.Nodes(2)
            ' Raise calls the protected OnKeyDown by reflection, so the key goes through the
            ' tree's own handling, as a user's key press would.
            Raise(form.trvActors, "OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.Equal(2, form.model.Actors.Count)
            Assert.Equal({"Water Company", "Farmer"}, Texts(form.trvActors.Nodes))

            ' The Delete button removes the selected ownership, from both trees.
            form.trvActors.SelectedNode = form.trvActors.Nodes(1).Nodes(2)
            ' Node 2 under the farmer is its third ownership. The assertions below show it is the
            ' O&M ownership of stage C: the farmer keeps both Irrigated Farm ownerships, and stage
            ' C's OANDM node and the model's O&M ownerships of C both end up empty.
            form.StripButtonDeleteActor.PerformClick()
            Assert.Equal({"Irrigated Farm , Investment", "Irrigated Farm , O&M"}, Texts(form.trvActors.Nodes(1).Nodes))
            Assert.Empty(form.trvPhases.Nodes(2).Nodes("OANDM").Nodes.Cast(Of TreeNode))
            Assert.Empty(form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("C")).OpAndMaintOwnerships)
            ' Exactly one dialog, titled EVAT, is expected when the changed form closes, and it is
            ' answered with No.
            Assert.Equal({"EVAT"}, AnswerDialogs(DialogResult.No, Sub() form.Close()))
        End Using
    End Sub

    <Fact>
    Public Sub ActorPropertiesRenameAndRecolour()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)
            form.trvActors.SelectedNode = form.trvActors.Nodes(1)
            Assert.Equal("Grows crops in the field and in the greenhouse.", form.txtDescription.Text)

            Dim props As ActorProps = form.PropertyGrid.SelectedObject
            props.Name = "Grower"
            props.Color = Color.Orange

            Assert.Equal("Grower", form.trvActors.Nodes(1).Text)
            Dim farmContainer As MindFusion.Diagramming.ContainerNode = form.DiagramActors.FindNode("B")
            Assert.Equal("Grower (Irrigated Farm)", farmContainer.Caption)
            ' Colours are compared as ARGB values because Color equality also compares the
            ' colour's name, so Color.Orange would not equal the same colour built from its
            ' components.
            Assert.Equal(Color.Orange.ToArgb, CType(farmContainer.Brush, MindFusion.Drawing.SolidBrush).Color.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub TypedDescriptionStaysWithTheActorAndIsSaved()
        Dim fileName As String = CopyOfExample()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, fileName)
            form.trvActors.SelectedNode = form.trvActors.Nodes(0)
            ' Focus returns False when the control cannot take the focus. Asserting on it makes
            ' sure the focus really moves from the box to the tree before the selection changes,
            ' as a user's click would.
            Assert.True(form.txtDescription.Focus())
            form.txtDescription.Text = "Runs the RO plant"
            Assert.True(form.trvActors.Focus())
            form.trvActors.SelectedNode = form.trvActors.Nodes(1)
            form.trvActors.SelectedNode = form.trvActors.Nodes(0)
            Assert.Equal("Runs the RO plant", form.txtDescription.Text)
            form.StripButtonSave.PerformClick()
        End Using

        Using form As frmMain = ShowMainForm()
            DropFiles(form, fileName)
            form.trvActors.SelectedNode = form.trvActors.Nodes(0)
            Assert.Equal("Runs the RO plant", form.txtDescription.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WaterServicesShowTheActorsExpendituresAndRevenues()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)
            form.ToolstripButtonActorView.PerformClick()

            ClickStage(form, "B")
            Dim services As uctWaterServices = form.uctWaterServices
            Dim expenditures As List(Of Row) = Rows(Of Row)(services.grdViewExpenditures)
            Assert.Equal({"Water Company (Stage Water Supply)", "Water Company (Stage Water Supply)"}, expenditures.Select(Function(r) r.SourceActor))
            ' The 600 and 400 add up to the 1,000 m3 on which the supplier's single revenue row
            ' below is charged.
            Assert.Equal({600.0, 400.0}, expenditures.Select(Function(r) r.Quantity))
            Assert.Empty(Rows(Of Row)(services.grdViewRevenues))

            ClickStage(form, "A")
            Dim revenue As Row = Rows(Of Row)(services.grdViewRevenues).Single
            ' The canal's two outflows to the farmer's stages make one revenue row naming both.
            Assert.Equal("Farmer (Stage Irrigated Farm, Stage Greenhouse)", revenue.TargetActor)
            Assert.Equal("Fixed Volumetric", revenue.PriceType)
            ' 100 fixed + 1,000 m3 at 0.05
            Assert.Equal(150, revenue.Cost)
            Assert.Empty(Rows(Of Row)(services.grdViewExpenditures))
        End Using
    End Sub

    <Fact>
    Public Sub TariffEditsReachTheCounterpart()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())
            form.ToolstripButtonActorView.PerformClick()
            Dim services As uctWaterServices = form.uctWaterServices
            Dim supply As FlowEvatDefinition = form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("A")).FlowBenefits(0)

            ' The water company raises its rate: the farmer's expenditures follow.
            ClickStage(form, "A")
            EditCell(services.grdViewRevenues, 0, "UnitCost", "0.08")
            ' At the new rate the revenue is 100 fixed + 1,000 m3 at 0.08 = 180. Each of the
            ' farmer's two rows then shows that same 180, not a share split by their 600 and 400
            ' m3.
            Assert.Equal(0.08, supply.Value, 6)
            Assert.Equal(180, Rows(Of Row)(services.grdViewRevenues).Single.Cost, 6)
            ClickStage(form, "B")
            Assert.All(Rows(Of Row)(services.grdViewExpenditures), Sub(r) Assert.Equal(180, r.Cost, 6))

            ' The farmer picks a block tariff: the supplier's flow and both of the farmer's own take it.
            services.grdViewExpenditures.FocusedRowHandle = 0
            services.grdViewExpenditures.FocusedColumn = services.colExpPriceType
            services.grdViewExpenditures.ShowEditor()
            Dim combo As ComboBox = services.grdExpenditures.Controls.OfType(Of ComboBox).Single
            combo.SelectedItem = "Block Volumetric"
            ' Setting SelectedItem from code does not raise SelectionChangeCommitted, which
            ' WinForms raises only for a user's choice, so the test raises it itself.
            Raise(combo, "OnSelectionChangeCommitted", EventArgs.Empty)

            Assert.Equal(PricingTypeEnum.QuantityBasedPricing, supply.PricingType)
            Dim farming As PhaseEvatDefinition = form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("B"))
            Dim greenhouse As PhaseEvatDefinition = form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("C"))
            Assert.Equal(PricingTypeEnum.QuantityBasedPricing, farming.FlowCosts(0).PricingType)
            Assert.Equal(PricingTypeEnum.QuantityBasedPricing, greenhouse.FlowCosts(0).PricingType)
            Assert.Equal("Block Volumetric", Rows(Of Row)(services.grdViewExpenditures)(1).PriceType)
        End Using
    End Sub

    <Fact>
    Public Sub PricingRangesAreAddedAndCancelled()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())
            form.ToolstripButtonActorView.PerformClick()
            ClickStage(form, "A")
            ' Mono shows a page inserted at the selected index only once another page was selected.
            form.tabSpecification.SelectedTab = form.TabPageSystemSummary
            form.tabSpecification.SelectedTab = form.TabPageWaterServices
            Dim services As uctWaterServices = form.uctWaterServices
            Dim supply As FlowEvatDefinition = form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("A")).FlowBenefits(0)
            supply.PricingType = PricingTypeEnum.QuantityBasedPricing
            ' The flow was switched to block pricing directly in the model, so the grid is rebuilt
            ' from it here and its rate cell becomes the button.
            services.Repopulate()

            ' The rate cell of a block tariff is a button that opens the pricing dialog.
            services.grdViewRevenues.FocusedRowHandle = 0
            services.grdViewRevenues.FocusedColumn = services.grdViewRevenues.Columns.ColumnByName("colRevWaterRates")
            services.grdViewRevenues.ShowEditor()
            Dim rates As Button = services.grdRevenues.Controls.OfType(Of Button).Single
            Dim rangesInDialog As Integer
            ' The handler runs from the WithDialogs timer while the dialog is modal inside
            ' rates.PerformClick. The row count is therefore kept in rangesInDialog and checked
            ' only after the click returns.
            WithDialogs(Sub(dialog)
                            Dim pricing As dlgWaterPricing = dialog
                            pricing.txtRange.Text = "500"
                            pricing.btnNewRange.PerformClick()
                            rangesInDialog = Rows(Of Object)(pricing.grdViewWaterPrices).Count
                            pricing.btnCancel.PerformClick()
                        End Sub, Sub() rates.PerformClick())

            Assert.Equal(2, rangesInDialog)
            ' Cancel discards the new range: the dialog showed two ranges, but the flow still has
            ' one.
            Assert.Single(supply.RangeValues)

            ' OK keeps a new range; the first one now ends where it starts.
            services.grdViewRevenues.ShowEditor()
            rates = services.grdRevenues.Controls.OfType(Of Button).Single
            WithDialogs(Sub(dialog)
                            Dim pricing As dlgWaterPricing = dialog
                            pricing.txtRange.Text = "500"
                            pricing.btnNewRange.PerformClick()
                            pricing.btnOK.PerformClick()
                        End Sub, Sub() rates.PerformClick())
            Assert.Equal({500.0}, supply.RangeValues.Select(Function(r) r.Min).Skip(1))
            Assert.Equal(500, supply.RangeValues(0).Max)
        End Using
    End Sub

    <Fact>
    Public Sub ResourceTypesAreTickedInTheExplorer()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, CopyOfExample())
            form.tabExplorer.SelectedTab = form.tabResources
            Dim energy As ResourceEvatDefinition = form.model.GetResourceEvatDefinitionByResource(form.model.GetResourceById("energy"))

            WithDialogs(Sub(dialog)
                            Dim explorer As dlgResourceExplorer = dialog
                            explorer.lstBoxResourceEvatDefinitions.SelectedItem = energy
                            ' DoEvents processes the messages queued by the selection change
                            ' before the type list is ticked.
                            Application.DoEvents()
                            explorer.lstBoxResourceTypes.SetItemChecked(2, True)
                            ' The assertions below expect item 2 to be the emission type and item
                            ' 3 the productive input type.
                            explorer.lstBoxResourceTypes.SetItemChecked(3, False)
                            explorer.Close()
                        End Sub, Sub() form.btnEditResources.PerformClick())

            Assert.True(energy.IsEmission)
            Assert.False(energy.IsProductiveInput)
            Assert.Contains("Energy", Texts(form.trvResources.Nodes("EMISSION").Nodes))
            Assert.DoesNotContain("Energy", Texts(form.trvResources.Nodes("PRODUCTIVEINPUT").Nodes))
        End Using
    End Sub

End Class
