<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class MainFormTests

    <Fact>
    Public Sub StartsEmptyAndUntitled()
        Using form As New frmMain
            form.Show()
            ' Pumps pending window messages so that work queued while the form was shown finishes
            ' before the asserts run.
            Application.DoEvents()

            Assert.Equal("EVAT [untitled]", form.Text)
            Assert.False(form.MenuItemFileSave.Enabled)
            Assert.False(form.StripButtonSave.Enabled)
            Assert.Empty(form.trvPhases.Nodes.Cast(Of TreeNode))
            Assert.Empty(form.trvActors.Nodes.Cast(Of TreeNode))
            ' The resource tree keeps its group nodes even on an empty model, so only their
            ' children must be absent.
            Assert.All(form.trvResources.Nodes.Cast(Of TreeNode), Sub(group) Assert.Empty(group.Nodes.Cast(Of TreeNode)))
        End Using
    End Sub

    <Fact>
    Public Sub ViewMenuSetsGridAndZoom()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)
            Dim grid As Boolean = form.Diagram.ShowGrid
            ' Show Grid is clicked twice. The first click must flip both the diagram flag and the
            ' menu check, and the second click must bring the check back to its starting value.
            form.MenuItemShowGrid.PerformClick()
            Assert.Equal(Not grid, form.Diagram.ShowGrid)
            Assert.Equal(Not grid, form.MenuItemShowGrid.Checked)
            form.MenuItemShowGrid.PerformClick()
            Assert.Equal(grid, form.MenuItemShowGrid.Checked)
            Dim snap As Boolean = form.Diagram.AlignToGrid
            form.MenuItemSnapToGrid.PerformClick()
            Assert.Equal(Not snap, form.Diagram.AlignToGrid)
            Assert.Equal(Not snap, form.MenuItemSnapToGrid.Checked)

            WithDialogs(Sub(dialog)
                            ' The assignment narrows the dialog passed in to dlgGridSize, so any
                            ' other dialog type appearing here throws an InvalidCastException.
                            Dim gridSize As dlgGridSize = dialog
                            gridSize.numSizeX.Value = 8
                            gridSize.numSizeY.Value = 6
                            gridSize.btnOK.PerformClick()
                        End Sub, Sub() form.MenuItemGridSize.PerformClick())
            ' Both sizes come back as Single, which is why the expected values are written as 8.0F
            ' and 6.0F.
            Assert.Equal({8.0F, 6.0F}, {form.Diagram.GridSizeX, form.Diagram.GridSizeY})

            WithDialogs(Sub(dialog)
                            Dim zoomLevel As dlgZoomLevel = dialog
                            zoomLevel.numZoomLevel.Value = 11
                            zoomLevel.btnOK.PerformClick()
                        End Sub, Sub() form.MenuItemZoomLevel.PerformClick())
            ' A zoom of 11 lies above the floor of 10 checked below, so Zoom Out must still be
            ' enabled before the next click.
            Assert.Equal(11, form.DiagramView.ZoomFactor)
            Assert.True(form.MenuItemZoomOut.Enabled)

            ' Zooming out below the lowest zoom stops at 10 and disables Zoom Out.
            form.StripButtonZoomOut.PerformClick()
            Assert.Equal(10, form.DiagramView.ZoomFactor)
            Assert.False(form.MenuItemZoomOut.Enabled)
            Assert.False(form.StripButtonZoomOut.Enabled)
        End Using
    End Sub

End Class
