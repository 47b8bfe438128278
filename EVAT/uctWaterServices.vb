' Shows an actor's water expenditures and revenues in two DevExpress grids and lets the user edit
' their prices. Populate fills both lists through ReportHelper.getGridExpendituresAndRevenues,
' binds them, and resizes each grid to fit its rows; Repopulate reruns it with the stored model
' and actor. Each row holds a direct and an indirect FlowEvatDefinition, and IsPartial picks which
' one is shown and edited. That definition's PricingType decides the cell editor, and after a
' price edit FixCorrespondingFlowPrices copies the pricing onto the linked partial or combined
' definitions. Cell edits raise ModelModified and then rebuild the grids.
Imports ALNETO.ProcessNetwork

Public Class uctWaterServices

    ''' <summary>
    ''' Set by Populate and reused by Repopulate, so a rebuild always uses the last model and actor
    ''' passed in.
    ''' </summary>
    Private theModel As EvatModel = Nothing
    Private theActor As Actor = Nothing

    ''' <summary>
    ''' Raised on every cell value change in either grid, before the grids are rebuilt.
    ''' </summary>
    Public Event ModelModified()

    Private Sub uctWaterServices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both price-type combos get the same two entries; the picked value is written into the
        ' focused row in the CloseUp handlers.
        cboExpEditPriceType.Items.AddRange(New Object() {"Fixed Volumetric", "Block Volumetric"})
        cboRevEditPriceType.Items.AddRange(New Object() {"Fixed Volumetric", "Block Volumetric"})
    End Sub

    ''' <summary>
    ''' Sets the grid control's height to the height the view needs to show all its rows, so the
    ''' grid itself does not scroll. Any failure, such as the scrollInfo field not being found (fid
    ''' is then Nothing), is swallowed and leaves the height as it was.
    ''' </summary>
    Private Sub RepositionGridViews(ByVal grid As DevExpress.XtraGrid.GridControl, ByVal gridview As DevExpress.XtraGrid.Views.Grid.GridView)
        Try
            Dim tp As Type = gridview.GetType()
            Dim viewinfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = gridview.GetViewInfo()
            ' The scroll bar state is read from the view's non-public scrollInfo field by
            ' reflection.
            Dim fid As Reflection.FieldInfo = tp.GetField("scrollInfo", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim scrollInfo = CType(fid.GetValue(gridview), DevExpress.XtraGrid.Scrolling.ScrollInfo)
            Dim h As Integer
            Dim bounds As Rectangle = viewinfo.Bounds
            ' Measuring against an unbounded rectangle gives the full height of every row plus
            ' headers, not just the visible part.
            h = viewinfo.CalcRealViewHeight(New Rectangle(0, 0, [Integer].MaxValue, [Integer].MaxValue))
            ' Recalculates against the view's current bounds; the returned height is not used.
            viewinfo.CalcRealViewHeight(bounds)
            ' Adds room for the horizontal bar when it shows, e.g. 240 for the rows plus a
            ' 17-pixel bar gives 257.
            If scrollInfo.HScrollVisible Then
                h += scrollInfo.HScrollRect.Height
            End If
            grid.Height = h
            ' When the vertical bar shows, its rectangle height is added as well and the height is
            ' assigned a second time.
            If scrollInfo.VScrollVisible Then
                h += scrollInfo.VScrollRect.Height
            End If
            grid.Height = h
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Populate(ByVal model As EvatModel, ByVal actor As Actor)

        theModel = model
        theActor = actor

        ' With either argument missing the control is hidden and disabled, and the Nothing values
        ' stay stored, so Repopulate does the same.
        If theModel Is Nothing OrElse theActor Is Nothing Then
            Me.Enabled = False
            Me.Visible = False
            Exit Sub
        End If

        Me.Enabled = True
        Me.Visible = True

        Dim expenditures As List(Of ReportHelper.ExpendituresAndRevenues_GridDataItem) = Nothing
        Dim revenues As List(Of ReportHelper.ExpendituresAndRevenues_GridDataItem) = Nothing


        ' Both lists go in as Nothing; whatever the call leaves in them becomes the grids' data
        ' sources.
        ReportHelper.getGridExpendituresAndRevenues(theModel, theActor, expenditures, revenues)

        Me.grdExpenditures.DataSource = expenditures
        Me.grdRevenues.DataSource = revenues

        ' Resizing must follow the binding so the height reflects the new row count.
        RepositionGridViews(grdExpenditures, grdViewExpenditures)
        RepositionGridViews(grdRevenues, grdViewRevenues)

        ' Clears the focused column after rebinding so no cell is left focused.
        Me.grdViewExpenditures.FocusedColumn = Nothing
        Me.grdViewRevenues.FocusedColumn = Nothing

    End Sub

    Public Sub Repopulate()
        Populate(theModel, theActor)
    End Sub

    Private Sub grdView_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles grdViewExpenditures.CellValueChanged, grdViewRevenues.CellValueChanged
        RaiseEvent ModelModified()
        ' Only the two known view names trigger a rebuild, and either one rebuilds both grids from
        ' the model.
        If CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).Name = "grdViewExpenditures" Then
            Repopulate()
        ElseIf CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).Name = "grdViewRevenues" Then
            Repopulate()
        End If
    End Sub

    Private Sub btnRepositoryEditWaterRatesOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepositoryEditWaterRatesOut.Click
        ' Button editor in the expenditure water-rates cell, used for quantity-based pricing. The
        ' dialog edits the definition's ranges in place, so a copy is kept first. OK propagates
        ' the edit to linked definitions, and Cancel puts the copy back. Any other result keeps
        ' the edited ranges without propagating them.
        Dim gDI As ReportHelper.ExpendituresAndRevenues_GridDataItem = grdViewExpenditures.GetRow(grdViewExpenditures.FocusedRowHandle)
        Dim flowEvatdef As FlowEvatDefinition
        If gDI.IsPartial Then
            flowEvatdef = gDI.IndirectFlowEvatDef
        Else
            flowEvatdef = gDI.DirectFlowEvatDef
        End If
        Dim backupPricingList As New List(Of PriceRange)
        For Each pr As PriceRange In flowEvatdef.RangeValues
            ' Inserting at Count appends, keeping range order; each range is rebuilt so edits to
            ' the originals do not reach the backup.
            backupPricingList.Insert(backupPricingList.Count, New PriceRange(pr.Min, pr.Max, pr.Value))
        Next
        My.Forms.dlgWaterPricing.Populate(flowEvatdef)
        Dim result As DialogResult = My.Forms.dlgWaterPricing.ShowDialog(Me)
        Try
            If result = Windows.Forms.DialogResult.OK Then
                ' The focused row is fetched again here and passed on for propagation.
                FixCorrespondingFlowPrices(grdViewExpenditures.GetRow(grdViewExpenditures.FocusedRowHandle))
                grdViewExpenditures.RefreshData()
            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                flowEvatdef.RangeValues = backupPricingList
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnRepositoryEditWaterRatesIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepositoryEditWaterRatesIn.Click
        ' Same flow as the expenditure button, applied to the focused revenues row.
        Dim gDI As ReportHelper.ExpendituresAndRevenues_GridDataItem = grdViewRevenues.GetRow(grdViewRevenues.FocusedRowHandle)
        Dim flowEvatdef As FlowEvatDefinition
        If gDI.IsPartial Then
            flowEvatdef = gDI.IndirectFlowEvatDef
        Else
            flowEvatdef = gDI.DirectFlowEvatDef
        End If
        Dim backupPricingList As New List(Of PriceRange)
        For Each pr As PriceRange In flowEvatdef.RangeValues
            backupPricingList.Insert(backupPricingList.Count, New PriceRange(pr.Min, pr.Max, pr.Value))
        Next
        My.Forms.dlgWaterPricing.Populate(flowEvatdef)
        Dim result As DialogResult = My.Forms.dlgWaterPricing.ShowDialog(Me)
        Try
            If result = Windows.Forms.DialogResult.OK Then
                FixCorrespondingFlowPrices(grdViewRevenues.GetRow(grdViewRevenues.FocusedRowHandle))
                grdViewRevenues.RefreshData()
            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                flowEvatdef.RangeValues = backupPricingList
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub txtEditExpCost_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEditExpCost.MouseUp
        ' A click that leaves no selection selects the whole text so typing replaces the value; a
        ' dragged selection is kept.
        Dim te As DevExpress.XtraEditors.TextEdit = sender
        If te.SelectionLength = 0 Then
            te.SelectionStart = 0
            te.SelectionLength = te.Text.Length
        End If
    End Sub

    Private Sub txtEditRevCost_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEditRevCost.MouseUp
        ' Same select-all-on-click behaviour for the revenue cost editor.
        Dim te As DevExpress.XtraEditors.TextEdit = sender
        If te.SelectionLength = 0 Then
            te.SelectionStart = 0
            te.SelectionLength = te.Text.Length
        End If
    End Sub

    Private Sub txtEditExpFixedCharge_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEditExpFixedCharge.MouseUp
        ' Same select-all-on-click behaviour for the expenditure fixed-charge editor.
        Dim te As DevExpress.XtraEditors.TextEdit = sender
        If te.SelectionLength = 0 Then
            te.SelectionStart = 0
            te.SelectionLength = te.Text.Length
        End If
    End Sub

    Private Sub txtEditRevFixedCharge_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEditRevFixedCharge.MouseUp
        ' Same select-all-on-click behaviour for the revenue fixed-charge editor.
        Dim te As DevExpress.XtraEditors.TextEdit = sender
        If te.SelectionLength = 0 Then
            te.SelectionStart = 0
            te.SelectionLength = te.Text.Length
        End If
    End Sub

    Private Sub cboExpEditPriceType_CloseUp(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CloseUpEventArgs) Handles cboExpEditPriceType.CloseUp
        ' Writes the chosen price type into the focused row, then copies the row's pricing to its
        ' linked definitions.
        grdViewExpenditures.SetRowCellValue(grdViewExpenditures.FocusedRowHandle, grdViewExpenditures.Columns.ColumnByName("colExpPriceType"), e.Value)
        FixCorrespondingFlowPrices(grdViewExpenditures.GetFocusedRow())
    End Sub

    Private Sub cboRevEditPriceType_CloseUp(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CloseUpEventArgs) Handles cboRevEditPriceType.CloseUp
        ' Revenue counterpart: stores the chosen type, then propagates the pricing.
        grdViewRevenues.SetRowCellValue(grdViewRevenues.FocusedRowHandle, grdViewRevenues.Columns.ColumnByName("colRevPriceType"), e.Value)
        FixCorrespondingFlowPrices(grdViewRevenues.GetFocusedRow())
    End Sub

    Private Sub grdViewExpenditures_CustomRowCellEdit(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles grdViewExpenditures.CustomRowCellEdit
        ' Picks the water-rates editor per row from the edited definition: quantity-based rows get
        ' the dialog button, always shown, and flat-priced rows get the cost text box. Other
        ' pricing types keep the column's default editor.
        Select Case e.Column.Name
            Case "colExpWaterRates"
                Dim gDI As ReportHelper.ExpendituresAndRevenues_GridDataItem = grdViewExpenditures.GetRow(e.RowHandle)
                Dim flowEvatDef As FlowEvatDefinition
                If gDI.IsPartial Then
                    flowEvatDef = gDI.IndirectFlowEvatDef
                Else
                    flowEvatDef = gDI.DirectFlowEvatDef
                End If
                If flowEvatDef.PricingType = PricingTypeEnum.QuantityBasedPricing Then
                    e.RepositoryItem = btnRepositoryEditWaterRatesOut
                    e.Column.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
                ElseIf flowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                    e.RepositoryItem = txtEditExpCost
                    e.Column.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.Default
                End If
        End Select
    End Sub

    Private Sub grdViewRevenues_CustomRowCellEdit(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles grdViewRevenues.CustomRowCellEdit
        ' Revenue counterpart of the per-row editor choice.
        Select Case e.Column.Name
            Case "colRevWaterRates"
                Dim gDI As ReportHelper.ExpendituresAndRevenues_GridDataItem = grdViewRevenues.GetRow(e.RowHandle)
                Dim flowEvatDef As FlowEvatDefinition
                If gDI.IsPartial Then
                    flowEvatDef = gDI.IndirectFlowEvatDef
                Else
                    flowEvatDef = gDI.DirectFlowEvatDef
                End If
                If flowEvatDef.PricingType = PricingTypeEnum.QuantityBasedPricing Then
                    e.RepositoryItem = btnRepositoryEditWaterRatesIn
                    e.Column.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
                ElseIf flowEvatDef.PricingType = PricingTypeEnum.FlatPricing Then
                    e.RepositoryItem = txtEditRevCost
                    e.Column.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.Default
                End If
        End Select
    End Sub

    Private Sub grdViewExpenditures_ShowingEditor(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdViewExpenditures.ShowingEditor
        ' Blocks in-place editing of the unit rate on quantity-based rows. Unlike the editor
        ' choice, it checks DirectFlowEvatDef whatever IsPartial says.
        Dim fName As String = grdViewExpenditures.FocusedColumn.Name
        Select Case fName
            Case "colExpUnitRate"
                Dim gDI As ReportHelper.ExpendituresAndRevenues_GridDataItem = grdViewExpenditures.GetFocusedRow()
                If gDI.DirectFlowEvatDef.PricingType = PricingTypeEnum.QuantityBasedPricing Then
                    e.Cancel = True
                End If
        End Select
    End Sub

    Private Sub grdViewRevenues_ShowingEditor(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdViewRevenues.ShowingEditor
        ' Revenue counterpart of the unit-rate edit block.
        Dim fName As String = grdViewRevenues.FocusedColumn.Name
        Select Case fName
            Case "colRevUnitRate"
                Dim gDI As ReportHelper.ExpendituresAndRevenues_GridDataItem = grdViewRevenues.GetFocusedRow()
                If gDI.DirectFlowEvatDef.PricingType = PricingTypeEnum.QuantityBasedPricing Then
                    e.Cancel = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Updates the parameters of one FlowEvatDefintion with the corresponding parameters
    ''' of the second one. It does not change the Export, Import and IsPartial properties
    ''' </summary>
    ''' <param name="baseFlowEvatdef">Correct copy FED</param>
    ''' <param name="flowEvatdef">Wrong copy FED</param>
    ''' <remarks></remarks>
    Private Sub EquateFlowEvatDef(ByVal baseFlowEvatdef As FlowEvatDefinition, ByRef flowEvatdef As FlowEvatDefinition)
        ' Copies only the four pricing members; any other state of the target is left as it was.
        flowEvatdef.Value = baseFlowEvatdef.Value
        flowEvatdef.FixedCharge = baseFlowEvatdef.FixedCharge
        flowEvatdef.RangeValues = baseFlowEvatdef.RangeValues
        flowEvatdef.PricingType = baseFlowEvatdef.PricingType
    End Sub

    ''' <summary>
    ''' Updates the corresponding flow prices of the partial and combined flows of the 
    ''' selected one.
    ''' </summary>
    ''' <param name="gDI"></param>
    ''' <remarks></remarks>
    Private Sub FixCorrespondingFlowPrices(ByRef gDI As ReportHelper.ExpendituresAndRevenues_GridDataItem)
        ' A partial row's edited pricing lives in its indirect definition: it is copied onto the
        ' row's direct definition, which then serves as the source for every other row returned by
        ' GetPartialWith.
        If gDI.IsPartial Then
            Dim baseFlowEvatDef As FlowEvatDefinition = gDI.DirectFlowEvatDef
            EquateFlowEvatDef(gDI.IndirectFlowEvatDef, baseFlowEvatDef)
            Dim gDIList As List(Of ReportHelper.ExpendituresAndRevenues_GridDataItem) = gDI.GetPartialWith()
            ' Removes this row so it is not copied onto itself; if it is absent, Remove does
            ' nothing.
            gDIList.Remove(gDI)
            For Each x As ReportHelper.ExpendituresAndRevenues_GridDataItem In gDIList
                EquateFlowEvatDef(baseFlowEvatDef, x.DirectFlowEvatDef)
            Next
        Else
            ' A combined row's edited pricing lives in its direct definition. It is copied onto
            ' the indirect one, which is then copied onto each definition from GetCombinedWith.
            Dim baseFlowEvatDef As FlowEvatDefinition = gDI.IndirectFlowEvatDef
            EquateFlowEvatDef(gDI.DirectFlowEvatDef, baseFlowEvatDef)
            Dim flowEvatdefList As List(Of FlowEvatDefinition) = gDI.GetCombinedWith()
            ' Leaves out the source itself; Remove drops only its first match.
            flowEvatdefList.Remove(baseFlowEvatDef)
            For Each flowEvatDef As FlowEvatDefinition In flowEvatdefList
                EquateFlowEvatDef(baseFlowEvatDef, flowEvatDef)
            Next
        End If
    End Sub

End Class
