Imports System.IO
Imports System.Reflection

''' <summary>
''' Drives frmMain and its dialogs in the tests the way a user would.
''' </summary>
Friend Module FormDriver

    Public ReadOnly ExampleFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Irrigation.pmf")

    ''' <summary>
    ''' A fresh copy of the example model in the temp folder.
    ''' </summary>
    Public Function CopyOfExample() As String
        Dim fileName As String = Path.Combine(Path.GetTempPath, "Irrigation " & Guid.NewGuid.ToString("N") & ".pmf")
        File.Copy(ExampleFile, fileName)
        Return fileName
    End Function

    Public Function ShowMainForm() As frmMain
        Dim form As New frmMain
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Drops the files on the diagram view.
    ''' </summary>
    Public Sub DropFiles(form As frmMain, ParamArray files As String())
        Dim data As New DataObject(DataFormats.FileDrop, files)
        Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Link, DragDropEffects.Link)
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.DiagramView, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clicks the stage's container on the diagram shown.
    ''' </summary>
    Public Sub ClickStage(form As frmMain, phaseId As String)
        Dim container As MindFusion.Diagramming.DiagramNode = form.DiagramView.Diagram.Nodes.First(Function(n) TypeOf n Is MindFusion.Diagramming.ContainerNode AndAlso If(TypeOf n.Tag Is Phase, CType(n.Tag, Phase).Id, n.Tag.ToString) = phaseId)
        form.DiagramView.Diagram.RaiseClicked(container, container.GetCenter, MindFusion.Diagramming.MouseButton.Left)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens the cell's editor, types the text and presses Enter.
    ''' </summary>
    Public Sub EditCell(view As DevExpress.XtraGrid.Views.Grid.GridView, rowHandle As Integer, fieldName As String, text As String)
        view.FocusedRowHandle = rowHandle
        view.FocusedColumn = view.Columns.ColumnByFieldName(fieldName)
        view.ShowEditor()
        Dim editor As TextBox = view.GridControl.Controls.OfType(Of TextBox).Single
        editor.Text = text
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor, {New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The control and every control inside it.
    ''' </summary>
    Public Iterator Function Descendants(control As Control) As IEnumerable(Of Control)
        Yield control
        For Each child As Control In control.Controls
            For Each c As Control In Descendants(child)
                Yield c
            Next
        Next
    End Function

    ''' <summary>
    ''' The rows a grid shows.
    ''' </summary>
    Public Function Rows(Of T)(view As DevExpress.XtraGrid.Views.Grid.GridView) As List(Of T)
        Dim result As New List(Of T)
        While view.GetRow(result.Count) IsNot Nothing
            result.Add(CType(view.GetRow(result.Count), T))
        End While
        Return result
    End Function

    ''' <summary>
    ''' Runs the action while answering every dialog it opens (message boxes included) with the
    ''' given result; returns the titles of the dialogs answered.
    ''' </summary>
    Public Function AnswerDialogs(result As DialogResult, action As Action) As List(Of String)
        Return WithDialogs(Sub(dialog) dialog.DialogResult = result, action)
    End Function

    ''' <summary>
    ''' Runs the action and hands each dialog it opens to the handler once; returns their titles.
    ''' </summary>
    Public Function WithDialogs(handler As Action(Of Form), action As Action) As List(Of String)
        Dim handled As New List(Of Form)
        Dim titles As New List(Of String)
        Dim mainForms As Form() = Application.OpenForms.Cast(Of Form).ToArray
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If f.Modal AndAlso f.Visible AndAlso Not mainForms.Contains(f) AndAlso Not handled.Contains(f) Then
                                           handled.Add(f)
                                           titles.Add(f.Text)
                                           handler(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return titles
    End Function

    ''' <summary>
    ''' Raises a protected On... event method of a control, as the user's action would.
    ''' </summary>
    Public Sub Raise(control As Object, method As String, e As EventArgs)
        control.GetType.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
        Application.DoEvents()
    End Sub

End Module
