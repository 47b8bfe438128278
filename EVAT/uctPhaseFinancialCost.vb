' A user control that shows and edits one phase's financial costs: investment costs,
' productive-input flow costs, emission flow benefits and a fixed operations and maintenance cost.
' Populate binds each grid to wrappers built from the phase's cost definition, sizes the grids to
' their content, stacks the controls below one another and refreshes the annual total labels
' through ReportHelper. Edit handlers write to the model, refresh those totals and raise
' ModelModified for the host. Populate must run before any handler or Repopulate, because theModel
' and thePhase are set only there.
Imports ALNETO.ProcessNetwork

Public Class uctPhaseFinancialCost

    Private thePhase As Phase = Nothing
    Private theModel As EvatModel = Nothing
    ''' <summary>
    ''' Set to True while Populate rebinds, so that handlers which check it neither write to the
    ''' model nor recompute totals. It is cleared before the emission label and grid are moved and
    ''' sized.
    ''' </summary>
    Private disableButtonEvents As Boolean = False

    'Delegate for the model modified event
    Public Delegate Sub ModelModifiedEventHandler()
    ''' <summary>
    ''' Raised after edits made in this control so the host can respond. It carries no arguments.
    ''' </summary>
    Public Event ModelModified As ModelModifiedEventHandler

    Public Sub Populate(ByVal model As EvatModel, ByVal phase As Phase)
        theModel = model
        thePhase = phase

        ' A missing phase, or a phase without a model, hides and disables the whole control. The
        ' references are still stored, so Repopulate repeats this check.
        If thePhase Is Nothing OrElse thePhase.Model Is Nothing Then
            Enabled = False
            Visible = False
            Exit Sub
        End If

        disableButtonEvents = True

        Enabled = True
        Visible = True

        'Get costs into tables
        Dim investcostitems As New List(Of ReportHelper.GridDataInvestmentCost)
        ' Each investment cost is wrapped together with its phase cost definition and becomes one
        ' grid row.
        For Each investcost As PhaseEvatDefinition.InvestmentCost In model.GetPhaseCostDefinitionByPhase(phase).InvestmentCosts()
            investcostitems.Add(New ReportHelper.GridDataInvestmentCost(model.GetPhaseCostDefinitionByPhase(phase), investcost))
        Next
        grdEnvCosts.DataSource = investcostitems
        Dim costitems As New List(Of ReportHelper.EVATFinancialCostGridDataItem)
        For Each cost As FlowEvatDefinition In model.GetPhaseCostDefinitionByPhase(phase).FlowCosts
            Dim resourceevatdef As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(cost.Flow.Resource)
            ' Only flow costs whose resource counts as a productive input are shown in the costs
            ' grid.
            If resourceevatdef.ContainsResourceType(ResourceTypeEnum.ProductiveInput) Then
                costitems.Add(New ReportHelper.EVATFinancialCostGridDataItem(cost, theModel))
            End If
        Next
        grdCosts.DataSource = costitems

        Dim emissioncostitems As New List(Of ReportHelper.EVATFinancialCostGridDataItem)
        For Each emissioncost As FlowEvatDefinition In model.GetPhaseCostDefinitionByPhase(phase).FlowBenefits
            Dim resourceevatdef As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(emissioncost.Flow.Resource)
            ' Flow benefits appear in the emission grid only when their resource counts as an
            ' emission.
            If resourceevatdef.ContainsResourceType(ResourceTypeEnum.Emission) Then
                emissioncostitems.Add(New ReportHelper.EVATFinancialCostGridDataItem(emissioncost, theModel))
            End If
        Next
        grdEmissionCosts.DataSource = emissioncostitems

        'Load fixed operations and maintenance cost value
        txtOAndMFixedCost.Text = theModel.GetPhaseCostDefinitionByPhase(thePhase).OpAndMaint.ToString

        'Don't have any cell selected
        grdViewCosts.FocusedColumn = Nothing
        grdViewEmissionCosts.FocusedColumn = Nothing

        ' The totals are recomputed while the suppression flag is still set. UpdateAnnualCosts
        ' does not check the flag.
        UpdateAnnualCosts()

        'Update grid views
        RepositionGridViews(grdEnvCosts, grdViewEnvCosts)
        'Updates the Add Investment Cost Button Location
        btnAddInvestmentCost.SetBounds(grdEnvCosts.Bounds.X, grdEnvCosts.Bounds.Bottom + 1, 150, btnAddInvestmentCost.Bounds.Height)
        ' Layout runs top to bottom. For example, if the costs grid ends at y=300 and the label is
        ' 15 high, the label moves to y=320 and the emission grid to y=355, and only then is the
        ' emission grid resized.
        RepositionGridViews(grdCosts, grdViewCosts)
        disableButtonEvents = False

        lblEmissionCost.SetBounds(lblEmissionCost.Bounds.X, grdCosts.Bounds.Bottom + 20, lblEmissionCost.Bounds.Width, lblEmissionCost.Bounds.Height)
        grdEmissionCosts.SetBounds(grdEmissionCosts.Bounds.X, lblEmissionCost.Bounds.Bottom + 20, grdEmissionCosts.Bounds.Width, grdEmissionCosts.Bounds.Height)
        RepositionGridViews(grdEmissionCosts, grdViewEmissionCosts)
    End Sub

    ''' <summary>
    ''' Sets a grid's height to fit its content. The view is measured inside an unbounded rectangle,
    ''' and the height of each visible scrollbar is then added.
    ''' </summary>
    Private Sub RepositionGridViews(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal gridview As DevExpress.XtraGrid.Views.Grid.GridView)
        Dim flags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance
        Dim t As System.Type = gridview.GetType
        Dim fViewInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = gridview.GetViewInfo
        ' The private scrollInfo field is read by reflection, so this lookup depends on the grid
        ' view's internal field name.
        Dim field As System.Reflection.FieldInfo = t.GetField("scrollInfo", flags)
        Dim scrollInfo As DevExpress.XtraGrid.Scrolling.ScrollInfo = field.GetValue(gridview)

        Dim bounds = fViewInfo.Bounds

        Dim newheight As Integer = fViewInfo.CalcRealViewHeight(New Rectangle(0, 0, Integer.MaxValue, Integer.MaxValue))
        fViewInfo.CalcRealViewHeight(bounds)
        If scrollInfo.HScrollVisible Then
            newheight += scrollInfo.HScrollRect.Height
        End If
        grid.Height = newheight
        If scrollInfo.VScrollVisible Then
            newheight += scrollInfo.VScrollRect.Height
        End If
        grid.Height = newheight
    End Sub


    ''' <summary>
    ''' Rebuilds the control from the model and phase stored by the last Populate.
    ''' </summary>
    Public Sub Repopulate()
        Populate(theModel, thePhase)
    End Sub

    ''' <summary>
    ''' Raises ModelModified for the costs and emission grids without checking the flag. The totals
    ''' for these grids are refreshed by the other handler bound to the same events.
    ''' </summary>
    Private Sub grdView_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles grdViewCosts.CellValueChanged, grdViewEmissionCosts.CellValueChanged
        RaiseEvent ModelModified()
    End Sub

    Private Sub txtOAndMFixedCost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOAndMFixedCost.Click
        ' Selects all the text on click, so typing replaces the whole value.
        txtOAndMFixedCost.SelectionStart = 0
        txtOAndMFixedCost.SelectionLength = txtOAndMFixedCost.Text.Length
    End Sub

    ''' <summary>
    ''' Validated fires after focus leaves the box. The text is converted to Double, and text that
    ''' is not numeric makes the conversion throw an InvalidCastException.
    ''' </summary>
    Private Sub txtOAndMFixedCost_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOAndMFixedCost.Validated
        If disableButtonEvents Then Exit Sub

        'Set OpAndMaint cost
        theModel.GetPhaseCostDefinitionByPhase(thePhase).OpAndMaint = CType(txtOAndMFixedCost.Text, Double)

        RaiseEvent ModelModified()

        UpdateAnnualCosts()
    End Sub


    ''' <summary>
    ''' Investment edits change the annual capital figure, so the totals are recomputed before the
    ''' host is notified.
    ''' </summary>
    Private Sub grdViewEnvCosts_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles grdViewEnvCosts.CellValueChanged
        If disableButtonEvents Then Exit Sub

        UpdateAnnualCosts()

        RaiseEvent ModelModified()

    End Sub

    Private Sub grdViews_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles grdViewCosts.CellValueChanged, grdViewEmissionCosts.CellValueChanged
        If disableButtonEvents Then Exit Sub

        UpdateAnnualCosts()

    End Sub

    Private Sub UpdateAnnualCosts()
        Dim annualcapital As Double
        Dim annualOpAndM As Double
        Dim annualtotal As Double

        ' The three values are filled in through ByRef arguments.
        ReportHelper.UpdateAnnualCosts(theModel, thePhase, annualcapital, annualOpAndM, annualtotal)

        ' "#,0.##" groups thousands and keeps at most two decimals: 12345.678 becomes "12,345.68"
        ' and 0 becomes "0".
        lblAnnualInvestmentCostValue.Text = annualcapital.ToString("#,0.##")
        lblAnnualOpAndMaintCostValue.Text = annualOpAndM.ToString("#,0.##")
        lblTotalAnnualFinancialCostValue.Text = annualtotal.ToString("#,0.##")
    End Sub

    Private Sub grdCosts_EditorKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdCosts.EditorKeyDown
        ' Enter commits the open editor and the current row, so the bound item takes the value
        ' right away.
        If e.KeyCode = Keys.Enter Then
            grdViewCosts.PostEditor()
            grdViewCosts.UpdateCurrentRow()
        End If
    End Sub

    Private Sub btnAddInvestmentCost_Click(sender As System.Object, e As System.EventArgs) Handles btnAddInvestmentCost.Click
        Dim NewInvestmentCost As PhaseEvatDefinition.InvestmentCost = theModel.GetPhaseCostDefinitionByPhase(thePhase).AddInvCost(0, 0, 0) 'Adds an empty investment cost to the phase
        ' Rebuilding replaces the grid's data source, so the new row has to be found again
        ' afterwards.
        Populate(theModel, thePhase) 'Updates Tables
        ' Searches from row 0 for the row whose InvestmentCost column holds the newly added
        ' object.
        grdViewEnvCosts.FocusedRowHandle = grdViewEnvCosts.LocateByValue(0, grdViewEnvCosts.Columns("InvestmentCost"), NewInvestmentCost) 'Sets focus to the cell that is going to be edited
        grdViewEnvCosts.FocusedColumn = grdViewEnvCosts.Columns("Cost")
        grdViewEnvCosts.ShowEditor()
        RaiseEvent ModelModified()
    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        Dim phaseCostDefinition As PhaseEvatDefinition = theModel.GetPhaseCostDefinitionByPhase(thePhase)
        ' The value of the focused cell is taken as the investment cost to delete.
        Dim investmentCost As PhaseEvatDefinition.InvestmentCost = grdViewEnvCosts.FocusedValue 'Item to delete

        Dim Message As String = "Are you sure you want to delete the Investment Cost?"

        ' Yes deletes the cost, notifies the host and rebuilds the grids. No closes the editor,
        ' clears the selection and leaves the model unchanged.
        If MessageBox.Show(Message, "Delete Investment Cost", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

            phaseCostDefinition.DeleteInvCost(investmentCost) 'Delete the investment

            RaiseEvent ModelModified()

            Populate(theModel, thePhase)
        Else
            grdViewEnvCosts.HideEditor()
            grdViewEnvCosts.ClearSelection()
        End If
    End Sub

    Private Sub grdEmissionCosts_Click(sender As System.Object, e As System.EventArgs) Handles grdEmissionCosts.Click

    End Sub
End Class
