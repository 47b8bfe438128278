' Keeps the form's three tree views (phases, actors, resources) in step with the model and handles
' opening and saving model files. Every tree node carries the model object it shows in its Tag and
' a string key built from a prefix plus the entity's Id, so nodes are located by key and told
' apart by Tag. The Repopulate methods clear a tree and rebuild it from the model, then re-select
' the node whose Tag matches the object that was selected before. File commands move the whole
' model through an XML string: SaveModelToString writes it and LoadModelFromString restores it,
' including after a failed open.
Imports System.IO
Imports ALNETO.Configuration
Imports ALNETO.Utilities
Imports ALNETO.ProcessNetwork
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils
Imports MindFusion.Diagramming
Imports MindFusion.Diagramming.WinForms
Imports MindFusion.Common
Imports System.Collections.Generic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Repopulate Trees "

    ''' <summary>
    ''' Rebuilds the phases tree from the model and restores the previous selection; the old nodes
    ''' are destroyed, so the selected Ownership or Phase object is kept instead of its node.
    ''' </summary>
    Private Sub RepopulateTrvPhases()
        ' Raised for the whole rebuild so code that checks this flag can ignore the selection
        ' changes caused by clearing and re-adding nodes; it is lowered again at the end.
        Me.disableTreesSelectEvents = True

        Dim currOwnership As Ownership = Nothing
        Dim currPhase As Phase = Nothing
        ' A node without a Tag, or with a Tag that is neither type, leaves both variables Nothing
        ' and nothing is re-selected.
        If Me.trvPhases.SelectedNode IsNot Nothing AndAlso Me.trvPhases.SelectedNode.Tag IsNot Nothing Then
            Dim tagType As Type = Me.trvPhases.SelectedNode.Tag.GetType()
            If tagType Is GetType(Ownership) Then
                currOwnership = DirectCast(Me.trvPhases.SelectedNode.Tag, Ownership)
            ElseIf tagType Is GetType(Phase) Then
                currPhase = DirectCast(Me.trvPhases.SelectedNode.Tag, Phase)
            End If
        End If

        Me.trvPhases.Nodes.Clear()

        ' Each phase root gets two fixed children, keyed "INVESTMENT" and "OANDM", which
        ' AddOwnershipOnPhasesTree later looks up to place ownerships.
        For Each phaseItem As Phase In Me.model.Phases()
            Dim node As TreeNode = AddPhaseOnPhasesTree(phaseItem)
            node.Nodes.Add("INVESTMENT", "Investment", "Ownership")
            node.Nodes.Add("OANDM", "O&M", "Ownership")
        Next

        ' Ownerships can only be added once all phase nodes exist, because
        ' AddOwnershipOnPhasesTree looks up the phase node by key.
        For Each actorItem As Actor In Me.model.Actors()
            For Each ownershipItem As Ownership In actorItem.ownerships()
                AddOwnershipOnPhasesTree(ownershipItem)
            Next
        Next

        For Each phaseNode As TreeNode In Me.trvPhases.Nodes
            ' All root nodes here are phases, so every phase is expanded to show its Investment
            ' and O&M groups.
            If phaseNode.Tag.GetType Is GetType(Phase) Then phaseNode.Expand()
        Next

        ' At most one of the two variables is set, so only one of these assignments takes effect;
        ' if the object is no longer in the tree the find returns Nothing and the tree has no
        ' selection.
        If currOwnership IsNot Nothing Then Me.trvPhases.SelectedNode = FindOwnershipOnPhasesTree(currOwnership)
        If currPhase IsNot Nothing Then Me.trvPhases.SelectedNode = FindPhaseOnPhasesTree(currPhase)

        Me.disableTreesSelectEvents = False
    End Sub

    ''' <summary>
    ''' Rebuilds the actors tree the same way: actor roots, then one ownership child per ownership,
    ''' then the previous selection restored by matching the stored object.
    ''' </summary>
    Private Sub RepopulateTrvActors()
        Me.disableTreesSelectEvents = True

        Dim currActor As Actor
        Dim currOwnership As Ownership = Nothing
        currActor = Nothing
        If Me.trvActors.SelectedNode IsNot Nothing Then
            Dim tagType As Type = Me.trvActors.SelectedNode.Tag.GetType()
            If tagType Is GetType(Ownership) Then
                currOwnership = DirectCast(Me.trvActors.SelectedNode.Tag, Ownership)
            ElseIf tagType Is GetType(Actor) Then
                currActor = DirectCast(Me.trvActors.SelectedNode.Tag, Actor)
            End If
        End If

        Me.trvActors.Nodes.Clear()

        For Each actorItem As Actor In Me.model.Actors()
            AddActorOnActorsTree(actorItem)
        Next

        ' A second pass is needed because AddOwnershipOnActorsTree indexes the actor node by key,
        ' which only works after every actor root has been added.
        For Each actorItem As Actor In Me.model.Actors()
            For Each ownershipItem As Ownership In actorItem.ownerships()
                AddOwnershipOnActorsTree(ownershipItem)
            Next
        Next

        If currOwnership IsNot Nothing Then Me.trvActors.SelectedNode = FindOwnershipOnActorsTree(currOwnership)
        If currActor IsNot Nothing Then Me.trvActors.SelectedNode = FindActorOnActorsTree(currActor)

        Me.disableTreesSelectEvents = False
    End Sub

    ''' <summary>
    ''' Builds all three trees from scratch; unlike the Repopulate methods it neither keeps a
    ''' selection nor sets the select-events flag.
    ''' </summary>
    Private Sub PopulateTrees()
        Me.trvPhases.Nodes.Clear()
        Me.trvActors.Nodes.Clear()
        Me.trvResources.Nodes.Clear()

        For Each currentPhase As Phase In Me.model.Phases()
            Dim node As TreeNode = AddPhaseOnPhasesTree(currentPhase)
            node.Nodes.Add("INVESTMENT", "Investment", "Ownership")
            node.Nodes.Add("OANDM", "O&M", "Ownership")
            node.Expand()
        Next

        For Each newActor As Actor In Me.model.Actors()
            AddActorOnActorsTree(newActor)
        Next

        For Each newActor As Actor In Me.model.Actors()
            For Each newOwnership As Ownership In newActor.ownerships()
                AddOwnershipOnPhasesTree(newOwnership)
            Next
        Next

        For Each newActor As Actor In Me.model.Actors()
            For Each newOwnership As Ownership In newActor.ownerships()
                AddOwnershipOnActorsTree(newOwnership)
            Next
        Next

        ' The five category roots are keyed so AddResourceEvatDefOnResourcesTree can find them;
        ' they must exist before any resource definition is placed.
        Me.trvResources.Nodes.Add("WATER", "Water Service Related", "waterResources", "waterResources")
        Me.trvResources.Nodes.Add("PRODUCT", "Products", "productResources", "productResources")
        Me.trvResources.Nodes.Add("EMISSION", "Emissions", "emissionResources", "emissionResources")
        Me.trvResources.Nodes.Add("PRODUCTIVEINPUT", "Productive Inputs", "productiveInputs", "productiveInputs")
        Me.trvResources.Nodes.Add("OTHER", "All Resources", "otherResources", "otherResources")

        For Each resourceEvatDef As ResourceEvatDefinition In Me.model.ResourceEvatDefinitions()
            AddResourceEvatDefOnResourcesTree(resourceEvatDef)
        Next
    End Sub

#End Region

#Region " Add Nodes to Trees "

    ''' <summary>
    ''' Adds one node for the definition under each category root listed in its ResourceTypes, all
    ''' with the key "RESOURCEEVATDEF" plus the resource Id (Id 7 gives "RESOURCEEVATDEF7").
    ''' </summary>
    Private Function AddResourceEvatDefOnResourcesTree(ByVal resourceEvatDef As ResourceEvatDefinition) As TreeNode
        Dim newNode As TreeNode = Nothing
        ' newNode is overwritten on every pass, so it ends as the node for the last type the loop
        ' handled; an empty ResourceTypes list adds nothing and returns Nothing.
        For Each resourceType As ResourceTypeEnum In resourceEvatDef.ResourceTypes
            Select Case resourceType
                Case ResourceTypeEnum.Other
                    newNode = Me.FindRootTreeNode(Me.trvResources, "OTHER").Nodes.Add("RESOURCEEVATDEF" & resourceEvatDef.Resource.Id, resourceEvatDef.Resource.Name, "ResourceEvatDefinition")
                Case ResourceTypeEnum.Water
                    newNode = Me.FindRootTreeNode(Me.trvResources, "WATER").Nodes.Add("RESOURCEEVATDEF" & resourceEvatDef.Resource.Id, resourceEvatDef.Resource.Name, "ResourceEvatDefinition")
                Case ResourceTypeEnum.Product
                    newNode = Me.FindRootTreeNode(Me.trvResources, "PRODUCT").Nodes.Add("RESOURCEEVATDEF" & resourceEvatDef.Resource.Id, resourceEvatDef.Resource.Name, "ResourceEvatDefinition")
                Case ResourceTypeEnum.Emission
                    newNode = Me.FindRootTreeNode(Me.trvResources, "EMISSION").Nodes.Add("RESOURCEEVATDEF" & resourceEvatDef.Resource.Id, resourceEvatDef.Resource.Name, "ResourceEvatDefinition")
                Case ResourceTypeEnum.ProductiveInput
                    newNode = Me.FindRootTreeNode(Me.trvResources, "PRODUCTIVEINPUT").Nodes.Add("RESOURCEEVATDEF" & resourceEvatDef.Resource.Id, resourceEvatDef.Resource.Name, "ResourceEvatDefinition")
            End Select
        Next
        If Not newNode Is Nothing Then newNode.Tag = resourceEvatDef

        Return newNode
    End Function

    ''' <summary>
    ''' Places an ownership under the Investment or O&amp;M group of its phase, chosen by the
    ''' Ownership_Type text.
    ''' </summary>
    Private Function AddOwnershipOnPhasesTree(ByVal ownership As Ownership) As TreeNode
        Dim newNode As TreeNode = Nothing

        Dim phaseNode As TreeNode = FindRootTreeNode(Me.trvPhases, "PHASE" & ownership.Phase.Id)
        ' Only the exact strings "O&M" and "Investment" match; any other value adds no node and
        ' the function returns Nothing.
        Select Case ownership.Ownership_Type
            Case "O&M"
                ' Every ownership node gets the same key "OWNERSHIP", so the key cannot tell them
                ' apart; the Tag is what identifies the node later.
                newNode = FindChildTreeNode(phaseNode, "OANDM").Nodes.Add("OWNERSHIP", ownership.Actor.Name, "Ownership")
            Case "Investment"
                newNode = FindChildTreeNode(phaseNode, "INVESTMENT").Nodes.Add("OWNERSHIP", ownership.Actor.Name, "Ownership")
        End Select
        If Not newNode Is Nothing Then newNode.Tag = ownership

        Return newNode
    End Function

    ''' <summary>
    ''' Phase roots are keyed "PHASE" plus the Id, e.g. phase 3 becomes "PHASE3", the key used by
    ''' every later lookup of that phase.
    ''' </summary>
    Private Function AddPhaseOnPhasesTree(ByVal phase As Phase) As TreeNode
        Return AddRootEntityOnTree(phase, Me.trvPhases, "PHASE" & phase.Id, phase.Name, "Phase")
    End Function

    ''' <summary>
    ''' Processes, input nodes, output nodes and junctions are all added directly under their phase
    ''' root, found by the same "PHASE" key; the phase node must already exist.
    ''' </summary>
    Private Function AddProcessOnPhasesTree(ByVal process As Process) As TreeNode
        Return AddChildEntityOnTree(process, Me.trvPhases.Nodes("PHASE" & process.Phase.Id), "PROCESS" & process.Id, process.Name, "Process")
    End Function

    Private Function AddInputNodeOnPhasesTree(ByVal input As InputNode) As TreeNode
        Return AddChildEntityOnTree(input, Me.trvPhases.Nodes("PHASE" & input.Phase.Id), "INPUTNODE" & input.Id, input.Name, "InputNode")
    End Function

    Private Function AddOutputNodeOnPhasesTree(ByVal output As OutputNode) As TreeNode
        Return AddChildEntityOnTree(output, Me.trvPhases.Nodes("PHASE" & output.Phase.Id), "OUTPUTNODE" & output.Id, output.Name, "OutputNode")
    End Function

    Private Function AddJunctionOnPhasesTree(ByVal junction As Junction) As TreeNode
        Return AddChildEntityOnTree(junction, Me.trvPhases.Nodes("PHASE" & junction.Phase.Id), "JUNCTION" & junction.Id, junction.Name, "Junction")
    End Function

    Private Function AddActorOnActorsTree(ByVal actor As Actor) As TreeNode
        Return AddRootEntityOnTree(actor, Me.trvActors, "ACTOR" & actor.Id, actor.Name, "Actor")
    End Function

    Private Function AddOwnershipOnActorsTree(ByVal ownership As Ownership) As TreeNode
        ' The text joins the phase name and ownership type, e.g. "Phase A , O&M"; the actor's root
        ' must already be in the tree.
        Dim newNode As TreeNode = Me.trvActors.Nodes("ACTOR" & ownership.Actor.Id).Nodes.Add("OWNERSHIP", ownership.Phase.Name & " , " & ownership.Ownership_Type.ToString(), "Ownership")
        newNode.Tag = ownership
        Return newNode
    End Function

    ''' <summary>
    ''' Shared by the phase and actor adders: the image key is used for both the normal and the
    ''' selected image, and the entity is stored in the Tag.
    ''' </summary>
    Private Function AddRootEntityOnTree(ByVal entity As Entity, ByVal tree As TreeView, ByVal key As String, ByVal text As String, ByVal image As String) As TreeNode
        Dim newNode As TreeNode = tree.Nodes.Add(key, text, image, image)
        newNode.Tag = entity
        Return newNode
    End Function

    ''' <summary>
    ''' Same as AddRootEntityOnTree but under a given parent node.
    ''' </summary>
    Private Function AddChildEntityOnTree(ByVal entity As Entity, ByVal parent As TreeNode, ByVal key As String, ByVal text As String, ByVal image As String) As TreeNode
        Dim newNode As TreeNode = parent.Nodes.Add(key, text, image, image)
        newNode.Tag = entity
        Return newNode
    End Function

#End Region

#Region " Remove Nodes from Trees "

    Private Sub RemoveActorFromActorsTree(ByVal actor As Actor)
        ' Removing the actor root also removes all of its ownership child nodes.
        Me.trvActors.Nodes.RemoveByKey("ACTOR" & actor.Id)
    End Sub

#End Region

#Region " Find Nodes On Trees "

    Private Function FindPhaseOnPhasesTree(ByVal phase As Phase) As TreeNode
        Return FindRootTreeNode(Me.trvPhases, "PHASE" & phase.Id)
    End Function

    Private Function FindProcessOnPhasesTree(ByVal process As Process) As TreeNode
        ' Returns Nothing instead of indexing when the process has no phase or its phase node is
        ' not in the tree.
        If process.Phase Is Nothing OrElse Not Me.trvPhases.Nodes.ContainsKey("PHASE" & process.Phase.Id) Then Return Nothing
        Return FindChildTreeNode(Me.trvPhases.Nodes("PHASE" & process.Phase.Id), "PROCESS" & process.Id)
    End Function

    Private Function FindInputNodeOnPhasesTree(ByVal input As InputNode) As TreeNode
        If input.Phase Is Nothing OrElse Not Me.trvPhases.Nodes.ContainsKey("PHASE" & input.Phase.Id) Then Return Nothing
        Return FindChildTreeNode(Me.trvPhases.Nodes("PHASE" & input.Phase.Id), "INPUTNODE" & input.Id)
    End Function

    Private Function FindOutputNodeOnPhasesTree(ByVal output As OutputNode) As TreeNode
        If output.Phase Is Nothing OrElse Not Me.trvPhases.Nodes.ContainsKey("PHASE" & output.Phase.Id) Then Return Nothing
        Return FindChildTreeNode(Me.trvPhases.Nodes("PHASE" & output.Phase.Id), "OUTPUTNODE" & output.Id)
    End Function

    Private Function FindJunctionOnPhasesTree(ByVal junction As Junction) As TreeNode
        If junction.Phase Is Nothing OrElse Not Me.trvPhases.Nodes.ContainsKey("PHASE" & junction.Phase.Id) Then Return Nothing
        Return FindChildTreeNode(Me.trvPhases.Nodes("PHASE" & junction.Phase.Id), "JUNCTION" & junction.Id)
    End Function

    ''' <summary>
    ''' Searches only the tree's top-level nodes; when several nodes share the key, the first one
    ''' found is returned, and Nothing when none match.
    ''' </summary>
    Private Function FindRootTreeNode(ByVal tree As TreeView, ByVal key As String) As TreeNode
        Dim nodeArray() As TreeNode = tree.Nodes.Find(key, False)
        If nodeArray.Length > 0 Then Return nodeArray(0)

        Return Nothing
    End Function

    ''' <summary>
    ''' Searches only the direct children of the parent, not deeper levels.
    ''' </summary>
    Private Function FindChildTreeNode(ByVal parent As TreeNode, ByVal key As String) As TreeNode
        Dim nodeArray() As TreeNode = parent.Nodes.Find(key, False)
        If nodeArray.Length > 0 Then Return nodeArray(0)

        Return Nothing
    End Function

    Private Function FindActorOnActorsTree(ByVal actor As Actor) As TreeNode
        Return FindRootTreeNode(Me.trvActors, "ACTOR" & actor.Id)
    End Function

    ''' <summary>
    ''' Find matches keys without regard to case, so "Ownership" finds the nodes added with the key
    ''' "OWNERSHIP".
    ''' </summary>
    Private Function FindOwnershipOnActorsTree(ByVal ownership As Ownership) As TreeNode
        If ownership.Actor Is Nothing Then Return Nothing
        ' Every ownership node has the same key, so the node is told by its Tag.
        Return Me.trvActors.Nodes("ACTOR" & ownership.Actor.Id).Nodes.Find("Ownership", False).FirstOrDefault(Function(n) n.Tag Is ownership)
    End Function

    Private Function FindOwnershipOnPhasesTree(ByVal ownership As Ownership) As TreeNode
        ' The search must include all children because ownership nodes sit two levels below the
        ' phase root.
        If ownership.Phase Is Nothing Then Return Nothing
        ' Ownership nodes sit under the phase's Investment and O&M nodes, all with the same key.
        Return Me.trvPhases.Nodes("PHASE" & ownership.Phase.Id).Nodes.Find("Ownership", True).FirstOrDefault(Function(n) n.Tag Is ownership)
    End Function

    Private Function FindResourceEvatDefOnResourcesTree(ByVal resourceEvatDef As ResourceEvatDefinition) As TreeNode
        ' Searches the whole resources tree, so it finds the definition under whichever category
        ' root holds it and returns the first match.
        Dim nodeArray() As TreeNode = Me.trvResources.Nodes.Find("RESOURCEEVATDEF" & resourceEvatDef.Resource.Id, True)
        If nodeArray.Length > 0 Then Return nodeArray(0)

        Return Nothing
    End Function

#End Region

#Region " Move Nodes On Trees "

    ''' <summary>
    ''' The node is detached first because a TreeNode cannot be added to a collection while it still
    ''' belongs to another one; its children and Tag move with it.
    ''' </summary>
    Private Sub MoveResourceOnResourcesTree(ByVal moveNode As TreeNode, ByVal targetNode As TreeNode)
        moveNode.Remove()
        targetNode.Nodes.Add(moveNode)
    End Sub

#End Region

#Region " Strip buttons "

    Private Sub StripButtonNewActor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StripButtonNewActor.Click
        ' Default names come from a form-level counter, e.g. "Actor 4", and the counter is
        ' increased after use so the next actor gets the next number.
        Dim newActor As Actor = Me.model.CreateActor("Actor " & nextActorNum.ToString)
        nextActorNum += 1
        ' Selecting the new node lets the user edit it straight away.
        Me.trvActors.SelectedNode = AddActorOnActorsTree(newActor)

        modelModified = True
    End Sub

    Private Sub StripButtonDeleteActor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StripButtonDeleteActor.Click
        If Me.trvActors.SelectedNode Is Nothing Then Exit Sub
        ' The selected node is either an actor root or one of its ownership children, and each
        ' case is removed differently.
        Dim tagType As Type = Me.trvActors.SelectedNode.Tag.GetType()
        If tagType Is GetType(Actor) Then
            Dim selectedActor As Actor = DirectCast(Me.trvActors.SelectedNode.Tag, Actor)
            Me.RemoveActorFromActorsTree(selectedActor)
            Me.model.RemoveActor(selectedActor)
            modelModified = True
        ElseIf tagType Is GetType(Ownership) Then
            Dim selectedOwnership As Ownership = DirectCast(Me.trvActors.SelectedNode.Tag, Ownership)
            ' The owner is kept in a local first because the ownership's Actor property is cleared
            ' on the next line.
            Dim ownerActor As Actor = selectedOwnership.Actor
            selectedOwnership.Actor = Nothing
            ownerActor.RemoveOwnership(selectedOwnership)
            modelModified = True
        End If
        ' Both trees are rebuilt because ownerships appear under actors and under phases, so a
        ' removal changes both.
        RepopulateTrvActors()
        RepopulateTrvPhases()

        ' GetNodeCount(True) counts nodes at every level; an empty actors tree leaves nothing for
        ' the property grid to show.
        If Me.trvActors.GetNodeCount(True) < 1 Then Me.PropertyGrid.SelectedObject = Nothing
    End Sub

#End Region

#Region " Main menu "

#Region " File "

    Private Sub FileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemFileOpen.Click, StripButtonOpen.Click
        ' ValidateModelClose decides whether the current model may be replaced; if it returns
        ' False the open is cancelled.
        If Not Me.ValidateModelClose Then Exit Sub

        'open dialog
        Dim fileName As String = Me.GetFileNameToOpen()
        ' GetFileNameToOpen returns an empty string when the dialog is cancelled.
        If String.IsNullOrWhiteSpace(fileName) Then Exit Sub

        'save model temp string
        Dim modelTempXMLString As String = Me.SaveModelToString()

        'open file
        Try
            ' The current model is saved to a string first so the form can go back to it if the
            ' chosen file cannot be read or loaded.
            LoadModelFromString(File.ReadAllText(fileName))
        Catch ex As Exception 'get back to previous state
            ' Reloading the snapshot puts the model back before the error message; the file name
            ' and modified flag are left unchanged.
            LoadModelFromString(modelTempXMLString)

            Console.WriteLine(ex) 'do not remove this!
            ResetEnvironment()
            MessageBox.Show(System.IO.Path.GetFileName(fileName) & " is not a valid " & My.Application.Info.ProductName & " file!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Me.modelFileName = fileName
        Me.modelModified = False
        ' The file is read a second time here to keep a copy of the text just loaded in
        ' modelXMLString.
        Me.modelXMLString = File.ReadAllText(fileName)

        ResetEnvironment()
    End Sub

    Private Sub FileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemFileSave.Click, StripButtonSave.Click
        ' A model that has never been saved has no file name, so Save falls back to Save As and
        ' its dialog.
        If String.IsNullOrWhiteSpace(Me.modelFileName) Then
            Me.FileSaveAs_Click(sender, e)
        Else
            Try
                File.WriteAllText(Me.modelFileName, Me.SaveModelToString())
            Catch ex As Exception
                MessageBox.Show("Unable to save file " & Path.GetFileName(Me.modelFileName) & "!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ' Reached only after a successful write; on failure the model stays marked as
            ' modified.
            Me.modelModified = False
        End If
    End Sub

    Private Sub FileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemFileSaveAs.Click
        'save dialog
        Dim fileName As String = Me.GetFileNameToSave()
        ' An empty name means the dialog was cancelled, and nothing is written.
        If String.IsNullOrWhiteSpace(fileName) Then Exit Sub

        'save model
        Try
            File.WriteAllText(fileName, Me.SaveModelToString())
        Catch ex As Exception
            MessageBox.Show("Unable to save file " & Path.GetFileName(fileName) & "!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' The file name and modified flag change only after the write succeeds.
        Me.modelFileName = fileName
        Me.modelModified = False

        ' IIf returns Object, hence the ToString; after a save to "plant.pmf" the title ends with
        ' " [plant]".
        Me.Text = My.Application.Info.ProductName & IIf(String.IsNullOrEmpty(Me.modelFileName), " [untitled]", " [" & Path.GetFileNameWithoutExtension(Me.modelFileName) & "]").ToString
    End Sub

    Private Sub Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemFileExit.Click
        Me.Close()
    End Sub

#End Region

#End Region

#Region " Open/Save helpers "

    ''' <summary>
    ''' Shows an open dialog filtered to .pmf files with an all-files fallback, and returns the
    ''' chosen path or an empty string.
    ''' </summary>
    Private Function GetFileNameToOpen() As String
        Using openFD As New OpenFileDialog()
            ' RestoreDirectory puts the process's current directory back after the dialog closes.
            openFD.RestoreDirectory = True
            openFD.Filter = My.Application.Info.Title & " Files (*.pmf)|*.pmf|All Files (*.*)|*.*"
            openFD.Title = "Open " & My.Application.Info.ProductName & " File"

            If openFD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Return openFD.FileName
        End Using

        Return String.Empty
    End Function

    ''' <summary>
    ''' Pre-fills the dialog with the current file's name, and DefaultExt adds ".pmf" when the user
    ''' types a name without an extension.
    ''' </summary>
    Private Function GetFileNameToSave() As String
        Using saveFD As New SaveFileDialog()
            saveFD.FileName = System.IO.Path.GetFileName(Me.modelFileName)
            saveFD.RestoreDirectory = True
            saveFD.Filter = My.Application.Info.Title & " Files (*.pmf)|*.pmf|All Files (*.*)|*.*"
            saveFD.DefaultExt = "pmf"
            saveFD.Title = "Save " & My.Application.Info.ProductName & " File"

            If saveFD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Return saveFD.FileName
        End Using

        Return String.Empty
    End Function

#End Region

End Class
