Imports System.IO
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' Exports the tables the program shows.
''' </summary>
Public Class ExportingHelpers

    ''' <summary>
    ''' Asks for a file and writes the grid to it as comma-separated values: the captions of its
    ''' visible columns, then one line per row with the values as the grid formats them.
    ''' </summary>
    Public Shared Sub ExportTable(ByVal owner As IWin32Window, ByVal title As String, ByVal grid As GridControl)
        Dim saveFD As New SaveFileDialog()
        saveFD.FileName = title & ".csv"
        saveFD.Filter = "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
        saveFD.Title = "Export " & title
        ' Cancelling the dialog writes nothing.
        If saveFD.ShowDialog(owner) <> DialogResult.OK Then Exit Sub

        Try
            File.WriteAllLines(saveFD.FileName, TableLines(CType(grid.MainView, GridView)))
        Catch ex As Exception
            MessageBox.Show("Unable to save file " & Path.GetFileName(saveFD.FileName) & "!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Friend Shared Function TableLines(ByVal view As GridView) As List(Of String)
        ' Hidden columns are left out, and the rest follow their on-screen order.
        Dim columns As List(Of GridColumn) = view.Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList
        Dim lines As New List(Of String) From {String.Join(",", columns.Select(Function(c) Quote(c.Caption)))}
        Dim rowHandle As Integer = 0
        ' Rows are read from handle 0 upward until GetRow returns Nothing.
        While view.GetRow(rowHandle) IsNot Nothing
            Dim row As Object = view.GetRow(rowHandle)
            lines.Add(String.Join(",", columns.Select(Function(c) Quote(CellText(row, c)))))
            rowHandle += 1
        End While
        Return lines
    End Function

    Private Shared Function CellText(ByVal row As Object, ByVal column As GridColumn) As String
        ' Reads the row object's property named by the column's FieldName through reflection, so
        ' each visible column must name such a property.
        Dim value As Object = row.GetType.GetProperty(column.FieldName).GetValue(row)
        If value Is Nothing Then Return String.Empty
        ' With a format string, e.g. "n2", 1234.5 becomes "1,234.50" in an English culture; the
        ' Nothing provider means the current culture.
        If TypeOf value Is IFormattable AndAlso Not String.IsNullOrEmpty(column.DisplayFormat.FormatString) Then Return CType(value, IFormattable).ToString(column.DisplayFormat.FormatString, Nothing)
        Return value.ToString
    End Function

    Private Shared Function Quote(ByVal text As String) As String
        ' Every field is quoted and inner quotes are doubled, so a "b becomes "a ""b".
        Return """" & text.Replace("""", """""") & """"
    End Function

End Class
