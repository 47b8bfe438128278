<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class MainFormTests

    <Fact>
    Public Sub StartsEmptyAndUntitled()
        Using form As New frmMain
            form.Show()
            Application.DoEvents()

            Assert.Equal("EVAT [untitled]", form.Text)
            Assert.False(form.MenuItemFileSave.Enabled)
            Assert.False(form.StripButtonSave.Enabled)
            Assert.Empty(form.trvPhases.Nodes.Cast(Of TreeNode))
            Assert.Empty(form.trvActors.Nodes.Cast(Of TreeNode))
            Assert.All(form.trvResources.Nodes.Cast(Of TreeNode), Sub(group) Assert.Empty(group.Nodes.Cast(Of TreeNode)))
        End Using
    End Sub

End Class
