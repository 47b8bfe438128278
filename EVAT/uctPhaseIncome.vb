' Shows the product income flows of one model phase in an editable grid, with an annual total
' below it. Populate must run first: it stores the model and phase, which Repopulate and the total
' recalculation reuse. It hides the control when the phase or its model is missing, or when no
' product benefits exist. Grid edits raise ModelModified and recompute the total through
' ReportHelper, while a flag set during Populate holds back recalculation mid-load.
Imports System.Windows.Forms
Imports ALNETO.ProcessNetwork

Public Class uctPhaseIncome

    Dim thePhase As Phase = Nothing
    Dim theModel As EvatModel = Nothing

    ''' <summary>
    ''' Set while Populate fills the grid so that cell-change handling skips recalculating the
    ''' total.
    ''' </summary>
    Dim disableButtonEvents As Boolean = False

    Public Event ModelModified()

    Public Sub Populate(ByVal model As EvatModel, ByVal phase As Phase)

        theModel = model
        thePhase = phase

        If thePhase Is Nothing OrElse thePhase.Model Is Nothing Then
            Me.Enabled = False
            Me.Visible = False
            Exit Sub
        End If

        disableButtonEvents = True
        Me.Enabled = True
        Me.Visible = True

        Dim datasource As New List(Of ReportHelper.PhaseIncome_GridDataItem)

        Dim currentPhaseCostDefinition = model.GetPhaseCostDefinitionByPhase(phase)

        For Each itm As FlowEvatDefinition In currentPhaseCostDefinition.FlowBenefits()

            Dim resourceDef As ResourceEvatDefinition = theModel.GetResourceEvatDefinitionByResource(itm.Flow.Resource)
            ' Only flows whose resource definition includes the Product type become grid rows.
            If resourceDef.ContainsResourceType(ResourceTypeEnum.Product) Then
                datasource.Add(New ReportHelper.PhaseIncome_GridDataItem(itm))
            End If
        Next

        If datasource.Count < 1 Then
            Me.Enabled = False
            Me.Visible = False
            Exit Sub
        End If

        grdBenefits.DataSource = datasource
        grdViewBenefits.FocusedColumn = grdViewBenefits.Columns.ColumnByFieldName("UnitValue")
        UpdateAnnualBenefits()

        disableButtonEvents = False

    End Sub

    Public Sub Repopulate()
        Populate(theModel, thePhase)
    End Sub

#Region "Benefits Grid"

    Private Sub grdView_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles grdViewBenefits.CellValueChanged
        ' Raised on every cell change, regardless of the loading flag.
        RaiseEvent ModelModified()
    End Sub

    Private Sub UpdateAnnualBenefits()

        Dim totalValue As Double = ReportHelper.UpdateAnnualBenefits(theModel, thePhase)

        ' Group separators and at most two decimals, so 1234.567 shows as 1,234.57.
        lblAnnualBenefitsValue.Text = totalValue.ToString("#,0.##")

    End Sub

    Private Sub grdViewBenefits_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles grdViewBenefits.CellValueChanged

        If disableButtonEvents Then Exit Sub

        UpdateAnnualBenefits()

    End Sub

    Private Sub grdBenefits_EditorKeyDown(sender As Object, e As KeyEventArgs) Handles grdBenefits.EditorKeyDown

        ' Return commits the editor value and the current row at once, without moving focus.
        If e.KeyCode = Keys.Return Then
            grdViewBenefits.PostEditor()
            grdViewBenefits.UpdateCurrentRow()
        End If

    End Sub

#End Region

End Class
