Imports System.IO

Public Class ModelFileTests

    <Fact>
    Public Sub OpeningTheExampleFillsTheTreesAndTheTitle()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)

            Assert.Equal("EVAT [Irrigation]", form.Text)
            Assert.True(form.ToolstripButtonStageView.Checked)
            Assert.True(form.StripButtonSave.Enabled)
            ' Phases appear in the tree in model order. The farm is at index 1 and is inspected
            ' next.
            Assert.Equal({"Water Supply", "Irrigated Farm", "Greenhouse"}, form.trvPhases.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Dim farm As TreeNode = form.trvPhases.Nodes(1)
            ' Nodes("INVESTMENT") and Nodes("OANDM") look children up by node Name, not by Text,
            ' so these are the farm's two ownership groups.
            Assert.Equal({"Farmer"}, farm.Nodes("INVESTMENT").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"Farmer"}, farm.Nodes("OANDM").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"Water Company", "Farmer"}, form.trvActors.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            ' Actor children are labelled "Stage , Ownership". The farmer holds the farm's
            ' investment, the farm's O&M and the greenhouse's O&M.
            Assert.Equal({"Irrigated Farm , Investment", "Irrigated Farm , O&M", "Greenhouse , O&M"}, form.trvActors.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"Water"}, form.trvResources.Nodes("WATER").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"Crop"}, form.trvResources.Nodes("PRODUCT").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"CO2"}, form.trvResources.Nodes("EMISSION").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            ' Each diagram item is joined to its entity and back.
            Dim stage As Phase = form.model.GetPhaseById("B")
            ' Phase.Tag holds the diagram container, and the container's Tag must hold that same
            ' Phase instance; Assert.Same compares them by reference.
            Assert.Same(stage, CType(stage.Tag, MindFusion.Diagramming.ContainerNode).Tag)
        End Using
    End Sub

    <Fact>
    Public Sub AFileOfAnotherKindIsRefusedAndTheModelStays()
        ' A GUID in "N" format (32 hex digits, no dashes) keeps the temp file name unique between
        ' runs.
        Dim other As String = Path.Combine(Path.GetTempPath, "Other " & Guid.NewGuid.ToString("N") & ".pmf")
        ' The file is well-formed XML, but its root is Project rather than a model, so it can be
        ' read yet is the wrong kind of file.
        File.WriteAllText(other, "<?xml version=""1.0""?><Project Version=""1""><Scenario/></Project>")
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)
            ' Serialising the model before and after the drop compares its whole content, not just
            ' counts.
            Dim before As String = form.model.SaveEVATModelTostring("1")

            Dim messages As List(Of String) = AnswerDialogs(DialogResult.OK, Sub() DropFiles(form, other))

            ' The refused drop must produce exactly one recorded entry, "EVAT".
            Assert.Equal({"EVAT"}, messages)
            Assert.Equal(before, form.model.SaveEVATModelTostring("1"))
            Assert.Equal(3, form.model.Phases.Count)
            Assert.Equal(3, form.trvPhases.Nodes.Count)
            Assert.Equal("EVAT [Irrigation]", form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DroppingAFileOnAChangedModelAsksFirst()
        Using form As frmMain = ShowMainForm()
            DropFiles(form, ExampleFile)
            ' Adding an actor leaves the model changed, and that change is what makes the next
            ' drop ask before replacing the model.
            form.StripButtonNewActor.PerformClick()

            Assert.Equal({"EVAT"}, AnswerDialogs(DialogResult.Cancel, Sub() DropFiles(form, ExampleFile)))
            ' Cancel keeps the edited model. The new actor, third after the example's two, is
            ' still at index 2.
            Assert.Equal("Actor 3", form.model.Actors(2).Name)
        End Using
    End Sub

    <Fact>
    Public Sub SavedChangesComeBackOnTheNextOpen()
        ' Saving writes back to the opened path, so the test opens the path from CopyOfExample
        ' instead of ExampleFile.
        Dim fileName As String = CopyOfExample()
        Dim evat As String
        Dim diagram As String
        Using form As frmMain = ShowMainForm()
            DropFiles(form, fileName)
            form.StripButtonNewActor.PerformClick()
            form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("C")).OpAndMaint = 2500
            ' Node 0 is moved so that the diagram layout, and not only the model, has to survive
            ' the save and reopen.
            form.Diagram.Nodes(0).Bounds = New RectangleF(12, 22, 70, 40)
            form.StripButtonSave.PerformClick()
            ' Both strings are captured after saving. They are then compared against a second,
            ' fresh form that shares nothing with this one.
            evat = form.model.SaveEVATModelTostring("1")
            diagram = form.Diagram.SaveToString
        End Using

        Using form As frmMain = ShowMainForm()
            DropFiles(form, fileName)
            Assert.Equal(evat, form.model.SaveEVATModelTostring("1"))
            Assert.Contains("Actor 3", form.model.Actors.Select(Function(a) a.Name))
            Assert.Equal(2500, form.model.GetPhaseCostDefinitionByPhase(form.model.GetPhaseById("C")).OpAndMaint)
            Assert.Equal(New RectangleF(12, 22, 70, 40), form.Diagram.Nodes(0).Bounds)
            ' The diagram comes back with its items, which hold the ids when saved.
            Dim again As String = form.Diagram.SaveToString
            ' Saving the reloaded diagram again must reproduce the first text exactly.
            Assert.Equal(diagram, again)
        End Using
    End Sub

End Class
