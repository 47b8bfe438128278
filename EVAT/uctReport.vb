' Shows a generated HTML report of a model in an embedded web browser and lets the user print or
' save it. Populate stores the model and file name and then builds the report; Refresh rebuilds it
' from those stored values.
Option Explicit On
Option Strict Off

Imports ALNETO.ProcessNetwork
Imports Evat.Presentation

Public Class uctReport
    Private _model As EvatModel
    Private _fileName As String


    Public Sub Populate(model As EvatModel, fileName As String)
        _model = model
        _fileName = fileName

        CreateReport()

    End Sub

    Public Sub SaveReport()

        WebBrowserReport.ShowSaveAsDialog()
    End Sub

    Private Sub CreateReport()
        ' The report is written to the temp folder under the source's base name, so "plant.evat"
        ' becomes "plant.html" and replaces any earlier report of that name.
        Dim outputFile As String = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetFileNameWithoutExtension(_fileName) & ".html")
        ReportHelper.CreateReport(_model, outputFile)
        ' Navigation happens only after the file is written, so the browser shows the new content.
        WebBrowserReport.Navigate(outputFile)
    End Sub

    Public Sub PrintReport()
        WebBrowserReport.ShowPrintPreviewDialog()
    End Sub

    Private Sub PrintMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintMenuItem.Click
        PrintReport()
    End Sub

    Private Sub tsbSaveReport_Click(sender As System.Object, e As System.EventArgs) Handles tsbSaveReport.Click
        SaveReport()
    End Sub

    Private Sub RefreshMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RefreshMenuItem.Click
        CreateReport()
    End Sub
End Class
