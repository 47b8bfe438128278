Imports DevExpress.XtraGrid.Views.Grid
Imports ALNETO.Configuration
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraGrid.Views.Base

Public Class dlgWaterPricing

    ''' <summary>
    ''' The ranges of this definition are edited in place; Cancel reverts nothing in this class.
    ''' </summary>
    Private theFlowEvatDef As FlowEvatDefinition

    ''' <summary>
    ''' Populates the dialog with data from the supplied FlowEvatDefinition
    ''' </summary>
    ''' <param name="flowEvatDef"></param>
    ''' <remarks></remarks>
    Public Sub Populate(ByVal flowEvatDef As FlowEvatDefinition)
        theFlowEvatDef = flowEvatDef
        ' A fresh list is bound each time, because Populate is called again after every change to
        ' the number or bounds of the tiers.
        Dim gridItems As New List(Of GridDataItem)

        ' Convert the range dictionary into a template that can be updated directly by the grid
        For Each valueRange As PriceRange In theFlowEvatDef.RangeValues
            ' Each row wraps the live PriceRange, so grid edits write straight into the
            ' definition.
            gridItems.Add(New GridDataItem(valueRange, theFlowEvatDef))
        Next

        'Set the grid to use the template
        Me.grdWaterPrices.DataSource = gridItems

    End Sub

#Region " Toolbar Actions"

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnNewRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewRange.Click
        ' Create a new range
        Dim rangeMin As Double
        Dim newRange As PriceRange
        ' Left at its default of 0, which marks the appended tier as the open-ended last one.
        Dim newMax As Double

        ' The new tier starts the chosen size above the current last tier's Min, e.g. a last tier
        ' from 100 with a size of 50 starts at 150; checkForConsistenciesOnCreate then closes the
        ' old last tier at 150.
        rangeMin = CDbl(Me.txtRange.Text) + theFlowEvatDef.RangeValues(theFlowEvatDef.NumberOfRanges - 1).Min

        ' The appended tier copies the rate of the current last tier.
        newRange = New PriceRange(rangeMin, newMax, theFlowEvatDef.RangeValues(theFlowEvatDef.NumberOfRanges - 1).Value)
        theFlowEvatDef.RangeValues.Add(newRange)
        checkForConsistenciesOnCreate()
        Me.Populate(theFlowEvatDef)

    End Sub

    Private Sub btnRepositoryDeleteRange_Click(sender As Object, e As EventArgs) Handles btnRepositoryDeleteRange.Click
        ' colDelete is bound to ValueRange, so the focused cell holds the PriceRange of the
        ' clicked row.
        Dim valueRange As PriceRange = CType(grdViewWaterPrices.FocusedValue, PriceRange)

        ' At least one tier must remain.
        If theFlowEvatDef.NumberOfRanges < 2 Then
            Dim msg As String

            msg = "There must be be at least one price range."
            MessageBox.Show(msg, "Delete Range", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        theFlowEvatDef.RangeValues.Remove(valueRange)
        ' Removing a tier can leave a gap or a changed end, so the first Min is reset to 0, the
        ' last Max to 0, and each Max set to the next Min; e.g. deleting 10–20 from 0–10, 10–20,
        ' 20–∞ gives 0–20, 20–∞.
        checkForConsistenciesOnDelete()
        Me.Populate(theFlowEvatDef)

    End Sub

#End Region

#Region " Utility for Pricing Logic"

    ''' <summary>
    ''' Checks if a price edit is consistent with the next trailing range as well as the range it is in. If not, adjusts the trailing ranges preceding
    ''' and following to be ensure no gaps in the water user price ranges (i.e. <paramref name="range"/> starts where the trailing range ends
    ''' and <paramref name="range"/> ends where the following range starts.
    ''' </summary>
    ''' <param name="range"></param>
    ''' <remarks></remarks>
    Private Sub checkForConsistenciesOnModify(range As PriceRange, isUpper As Boolean)

        Dim itemsModified As Boolean = False

        ' Loop only if range is changing is lower range
        If isUpper = False Then

            ' Loop through the rangeValues list from indicies 0:count - 1. Note that if the range being modified is the first range, then the
            ' -lower- range will be modified to be something less than or equal to the current lower range value for <paramref name="range"/>
            For i = 1 To theFlowEvatDef.RangeValues.Count - 1

                ' The preceding tier's Max follows this tier's new Min.
                If theFlowEvatDef.RangeValues(i) Is range Then
                    theFlowEvatDef.RangeValues(i - 1).Max = theFlowEvatDef.RangeValues(i).Min
                    itemsModified = True
                End If
                ' If matching whole discount range is found...
                If theFlowEvatDef.RangeValues(i) Is range Then
                    ' but not the last exist... (index 0 based collection so we need to compare with NumberOfRanges -2 )
                    If i < theFlowEvatDef.NumberOfRanges - 2 Then
                        theFlowEvatDef.RangeValues(i).Max = theFlowEvatDef.RangeValues(i + 1).Min
                        itemsModified = True
                    End If
                End If
            Next

            ' If first range is found here then min must be greater than 0
            ' so we increase range by one and insert to the beginning.
            ' This is the same process as done when new range is added
            If theFlowEvatDef.RangeValues(0) Is range Then
                If range.Min <> 0 Then
                    Dim newRange As New PriceRange(0, range.Min, range.Max)
                    theFlowEvatDef.RangeValues.Insert(0, newRange)
                    itemsModified = True
                End If
            End If
            ' If the upper bound is being edited for a range
        Else

            ' Loop through the rangeValues list from indicies 0:count - 2. Note that if the range being modified is the last range, then the
            ' -upper- range will be modified to be something less than or equal to the current lower range value for <paramref name="range"/>
            For i = 0 To theFlowEvatDef.RangeValues.Count - 2

                If theFlowEvatDef.RangeValues(i) Is range Then
                    theFlowEvatDef.RangeValues(i + 1).Min = theFlowEvatDef.RangeValues(i).Max
                    itemsModified = True
                End If
                ' If matching whole discount range is found...
                If theFlowEvatDef.RangeValues(i) Is range Then
                    theFlowEvatDef.RangeValues(i + 1).Min = theFlowEvatDef.RangeValues(i).Max
                    itemsModified = True

                End If
            Next

            ' If last range is found here and its max is not 0,
            ' a new open-ended range is appended after it.
            If theFlowEvatDef.RangeValues(theFlowEvatDef.NumberOfRanges - 1) Is range Then
                If range.Max <> 0 Then
                    Dim newRange As New PriceRange(range.Max, 0, range.Value)
                    ' Inserting at the count appends at the end.
                    theFlowEvatDef.RangeValues.Insert(theFlowEvatDef.NumberOfRanges, newRange)
                    itemsModified = True
                End If
            End If
        End If

        If itemsModified = True Then
            Me.Populate(theFlowEvatDef)
        End If

    End Sub

    Private Sub checkForConsistenciesOnCreate()

        ' Validation if two or more ranges defined
        If Me.theFlowEvatDef.NumberOfRanges >= 2 Then
            ' Only the old last tier changes here: its Max, 0 while open-ended, becomes the
            ' appended tier's Min.
            For i = 0 To theFlowEvatDef.RangeValues.Count - 2
                ' Set the upper range value,  to be consistent with the next range lower value
                ' N.B. This will always change the upper value of the last defined range during OnCreate
                If theFlowEvatDef.RangeValues(i).Max <> theFlowEvatDef.RangeValues(i + 1).Min Then
                    theFlowEvatDef.RangeValues(i).Max = theFlowEvatDef.RangeValues(i + 1).Min
                End If
            Next
        End If

    End Sub

    Private Sub checkForConsistenciesOnDelete()

        ' Ensure first range start from 0
        If theFlowEvatDef.RangeValues(0).Min > 0 Then
            theFlowEvatDef.RangeValues(0).Min = 0
        End If
        ' Ensure last range ends with 0 
        If theFlowEvatDef.RangeValues(theFlowEvatDef.NumberOfRanges - 1).Max > 0 Then
            theFlowEvatDef.RangeValues(theFlowEvatDef.NumberOfRanges - 1).Max = 0
        End If

        ' Validation if two or more ranges defined
        If Me.theFlowEvatDef.NumberOfRanges >= 2 Then
            For i = 0 To theFlowEvatDef.RangeValues.Count - 2
                ' Set the upper range value,  to be consistent with the next range lower value
                If theFlowEvatDef.RangeValues(i).Max <> theFlowEvatDef.RangeValues(i + 1).Min Then
                    theFlowEvatDef.RangeValues(i).Max = theFlowEvatDef.RangeValues(i + 1).Min
                End If
            Next
        End If

    End Sub
#End Region

#Region "Grid Handling"

    ''' <summary>
    ''' Dummy object for use as a dataitem for the grid to manipulate the dictionary items as if they were objects.
    ''' </summary>
    ''' <remarks></remarks>
    Private Class GridDataItem

        Private _priceRange As PriceRange
        Private _flowEvatDef As FlowEvatDefinition

        Public Sub New(priceRange As PriceRange, flowEvatDef As FlowEvatDefinition)
            _priceRange = priceRange
            _flowEvatDef = flowEvatDef
        End Sub


        Public ReadOnly Property ValueRange() As PriceRange
            Get
                Return _priceRange
            End Get
        End Property

        Public ReadOnly Property Min() As String
            Get
                ' Up to two decimals with group separators, e.g. 1234.5 shows as "1,234.5 m³".
                Return _priceRange.Min.ToString("#,0.##") & " m³"
            End Get
        End Property

        Public Property Max() As String
            Get
                ' A Max of 0 shows as infinite only on the last row; on any other row it shows as
                ' 0 m³.
                If _priceRange.Max = 0 AndAlso _flowEvatDef.RangeValues.IndexOf(_priceRange) = _flowEvatDef.NumberOfRanges - 1 Then Return "∞"
                Return _priceRange.Max.ToString("#,0.##") & " m³"
            End Get
            Set(value As String)


                Dim val As Double
                Dim trimmedValue As String
                Dim stringValue As String

                ' The entered text may carry the unit, so it is removed before conversion; text
                ' that CDbl cannot convert, including an empty entry, throws here.
                stringValue = value.Replace("m³", "")
                trimmedValue = stringValue.Trim()

                val = CDbl(trimmedValue)

                Dim thisRangeIndex As Integer

                thisRangeIndex = _flowEvatDef.RangeValues.IndexOf(_priceRange)

                ' On the last row, any upper bound above its Min is accepted, and
                ' checkForConsistenciesOnModify then appends a new open-ended tier after it.
                If val <= _flowEvatDef.RangeValues(thisRangeIndex).Min AndAlso _flowEvatDef.NumberOfRanges - 1 = thisRangeIndex Then
                    Throw New Exception("Quantity must be greater than " & _flowEvatDef.RangeValues(thisRangeIndex).Min)
                End If

                ' For a row that is not last, the new upper bound must exceed its Min and be below
                ' the next row's Max, unless that next row is open-ended (Max 0).
                If val <= _flowEvatDef.RangeValues(thisRangeIndex).Min OrElse _
                (_flowEvatDef.NumberOfRanges - 1 <> thisRangeIndex _
                AndAlso _flowEvatDef.RangeValues(thisRangeIndex + 1).Max <> 0 _
                    AndAlso val >= _flowEvatDef.RangeValues(thisRangeIndex + 1).Max) Then


                    ' Only a row that is not last reaches here, because the check above throws
                    ' first for the last row, so index + 1 exists.
                    Throw New ArgumentException("Quantity must be greater than " & _flowEvatDef.RangeValues(thisRangeIndex).Min & "m³ and less than " _
                                            & _flowEvatDef.RangeValues(thisRangeIndex + 1).Max & "m³")
                End If

                _priceRange.Max = CDbl(trimmedValue)

            End Set
        End Property


        ''' <summary>
        ''' Property for the binding with all the grid items. 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As Double
            Get
                Return _priceRange.Value
            End Get
            Set(ByVal Value As Double)
                _priceRange.Value = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Selecting all lets typing replace the whole value.
    ''' </summary>
    Private Sub txtRepositories_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRepositoryEditValue.Enter, txtRepositoryEditUpper.Enter
        ' Force select all text on editor activation from the grid.
        Dim registeredTextBox As TextEdit = TryCast(sender, TextEdit)
        If registeredTextBox IsNot Nothing Then
            registeredTextBox.SelectAll()
        End If

    End Sub

    Private Sub grdViewWaterPrices_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles grdViewWaterPrices.CellValueChanged

        ' Only upper-bound edits need the tiers realigned; rate edits go straight through the
        ' Value setter.
        If e.Column.Name = "colRangeUpper" Then
            Dim priceRange As PriceRange = CType(grdViewWaterPrices.GetRow(e.RowHandle), GridDataItem).ValueRange
            ' Moves the next tier's Min to the new bound, e.g. setting 0–10 to 15 makes the next
            ' tier start at 15; editing the last tier 100–∞ to 150 gives 100–150 and a new 150–∞
            ' tier.
            checkForConsistenciesOnModify(priceRange, True)
            grdViewWaterPrices.FocusedRowHandle = e.RowHandle
            ' Populate rebinds the grid, so the edited row is focused again and its rate editor
            ' opened.
            grdViewWaterPrices.FocusedColumn = grdViewWaterPrices.Columns("Value")
            grdViewWaterPrices.ShowEditor()
            Exit Sub
        End If

    End Sub

#End Region

End Class
