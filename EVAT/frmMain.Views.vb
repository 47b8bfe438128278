' Handles user interaction with two diagrams that share one DiagramView: the stage diagram
' (Diagram) and the actor diagram (DiagramActors). It also handles the phase, actor and resource
' trees and the zoom and grid commands. Clicking a phase container calls InsertTabs and then fills
' the specification controls. In the actor diagram, the click first finds the actor holding an
' "O&M" ownership of that phase, then selects every container of that actor. enterViewMode swaps
' which diagram the view shows and rebuilds the tab pages. The tree handlers share the
' disableTreesSelectEvents flag to stop re-entry, and edits set modelModified.
Imports MindFusion.Diagramming
Imports ALNETO.ProcessNetwork

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the specification tabs for the phase container under the mouse pointer when a link on
    ''' the stage diagram is clicked.
    ''' </summary>
    Private Sub Diagram_LinkClicked(ByVal sender As Object, ByVal e As MindFusion.Diagramming.LinkEventArgs) Handles Diagram.LinkClicked
        'The mouse coordinate points are found by getting the screen
        'coordinates using MousePosition function and then converting 
        'into form's client coordinates and then into diagram coordinates
        Dim coord As PointF = DiagramView.ClientToDoc(DiagramView.PointToClient(New Drawing.Point(MousePosition.X, MousePosition.Y)))
        ' There is no Exit For, so every container containing the point is selected and populated
        ' in turn. With nested containers the tab controls end up showing the last one in
        ' Diagram.Nodes order.
        For Each DiagramItem As DiagramNode In Diagram.Nodes
            If TypeOf (DiagramItem) Is ContainerNode Then
                If DiagramItem.Bounds.Contains(coord) Then
                    'To make sure tabs are present
                    InsertTabs()
                    ' Adds to the current selection rather than replacing it, so earlier selected
                    ' items stay selected.
                    Diagram.Selection.AddItem(DiagramItem)

                    'Get corresponding Phase from diagram tag
                    Dim cPhase As Phase = DiagramItem.Tag

                    ' All three controls get the same model and phase. Each is populated before
                    ' its Enabled state is read below.
                    uctPhaseActorSpecificationNew.Populate(model, cPhase)
                    uctFinancialCost.Populate(model, cPhase)
                    uctPhaseIncome.Populate(model, cPhase)
                    ' The income control's Enabled state after Populate decides whether the income
                    ' tab is shown for this phase.
                    If Not uctPhaseIncome.Enabled Then
                        'Hide this tab
                        tabSpecification.TabPages.Remove(Me.TabPageStageIncome)
                    End If

                    ' Unlike the three controls above, the in/out control is given only the phase,
                    ' not the model.
                    uctPhaseInOut.Populate(cPhase)

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the specification tabs when a node on the stage diagram is clicked, either a phase
    ''' container itself or a shape inside one.
    ''' </summary>
    Private Sub Diagram_NodeClicked(ByVal sender As Object, ByVal e As MindFusion.Diagramming.NodeEventArgs) Handles Diagram.NodeClicked
        ' Select Case compares exact runtime types, so a node of a type derived from ContainerNode
        ' or ShapeNode matches neither case and nothing happens.
        Select Case e.Node.GetType()

                'Only phases can be accessed on the stage diagram
            Case GetType(ContainerNode)
                ' To make sure tabs are present
                InsertTabs()
                e.Node.Selected = True 'redundant I suppose?
                ' The phase is read straight from the clicked container's Tag, with no lookup in
                ' the model.
                Dim cPhase As Phase = e.Node.Tag
                uctPhaseActorSpecificationNew.Populate(model, cPhase)
                uctFinancialCost.Populate(model, cPhase)
                uctPhaseIncome.Populate(model, cPhase)
                If Not uctPhaseIncome.Enabled Then
                    'Hide this tab
                    tabSpecification.TabPages.Remove(Me.TabPageStageIncome)
                End If

                uctPhaseInOut.Populate(cPhase)

            ' A clicked shape is resolved to the phase that encloses it.
            Case GetType(ShapeNode)

                'If Node was dropped inside the phase, select the phase
                For Each DiagramItem As DiagramNode In Diagram.Nodes
                    If TypeOf (DiagramItem) Is ContainerNode Then
                        ' Contains with a rectangle needs the whole shape inside the container. A
                        ' shape that only overlaps a container's edge selects nothing.
                        If DiagramItem.Bounds.Contains(e.Node.Bounds) Then
                            'To make sure tabs are present
                            InsertTabs()

                            ' The phase comes from the enclosing container, DiagramItem. Exit For
                            ' below stops after the first enclosing container.
                            Diagram.Selection.AddItem(DiagramItem)

                            'Get corresponding ALNETO.ProcessNetwork.Phase from diagram tag
                            Dim cPhase As Phase = DiagramItem.Tag

                            uctPhaseActorSpecificationNew.Populate(model, cPhase)
                            uctFinancialCost.Populate(model, cPhase)
                            uctPhaseIncome.Populate(model, cPhase)
                            If Not uctPhaseIncome.Enabled Then
                                'Hide this tab
                                tabSpecification.TabPages.Remove(TabPageStageIncome)
                            End If

                            uctPhaseInOut.Populate(cPhase)

                            ' Stops at the first enclosing container in node order, so only that
                            ' phase's data is shown.
                            Exit For
                        End If
                    End If
                Next

        End Select
    End Sub

    ''' <summary>
    ''' Clicking the actor diagram clears its selection, resets the water services control with no
    ''' model and no actor, and removes its tab.
    ''' </summary>
    Private Sub DiagramActors_Clicked(ByVal sender As Object, ByVal e As MindFusion.Diagramming.DiagramEventArgs) Handles DiagramActors.Clicked
        DiagramActors.Selection.Clear()
        uctWaterServices.Populate(Nothing, Nothing)
        tabSpecification.TabPages.Remove(TabPageWaterServices)
    End Sub

    ''' <summary>
    ''' The actor-diagram counterpart of Diagram_LinkClicked. It finds the container under the
    ''' pointer, resolves its owning actor, highlights all of that actor's phases and shows the
    ''' actor's water services.
    ''' </summary>
    Private Sub DiagramActors_LinkClicked(ByVal sender As Object, ByVal e As MindFusion.Diagramming.LinkEventArgs) Handles DiagramActors.LinkClicked

        'The mouse coordinate points are found by getting the screen
        'coordinates using MousePosition function and then converting 
        'into form's client coordinates and then into diagram coordinates
        Dim coord As PointF = DiagramView.ClientToDoc(DiagramView.PointToClient(New Drawing.Point(MousePosition.X, MousePosition.Y)))
        For Each DiagramItem As DiagramNode In DiagramActors.Nodes
            If TypeOf (DiagramItem) Is ContainerNode Then
                If DiagramItem.Bounds.Contains(coord) Then
                    'To make sure tabs are present
                    InsertTabs()
                    DiagramActors.Selection.AddItem(DiagramItem)
                    'Get corresponding Phase from diagram tag
                    Dim cPhase As Phase = model.GetPhaseById(DiagramItem.Tag.ToString)

                    'Find actor associated with this container
                    Dim bFound As Boolean = False

                    Dim cActor As Actor = Nothing

                    ' Finds the first actor, in model.Actors order, that holds an "O&M" ownership
                    ' of this exact Phase instance. Ownerships of any other type are ignored.
                    For Each aActor As Actor In model.Actors
                        For Each cOwnership As Ownership In aActor.Ownerships
                            If cOwnership.Ownership_Type = "O&M" Then
                                If cOwnership.Phase Is cPhase Then
                                    'This means that cActor is associated with the cPhase present
                                    cActor = aActor
                                    bFound = True
                                    Exit For
                                End If
                            End If
                        Next
                        ' The inner Exit For leaves only the ownership loop, so the flag is needed
                        ' to stop the outer actor loop too.
                        If bFound = True Then Exit For
                    Next

                    ' A phase with no O&M owner stops here. The container stays selected and the
                    ' water services control keeps its previous content.
                    If cActor Is Nothing Then Exit Sub

                    Dim cPhaseShape As ContainerNode

                    ' For each O&M ownership of the actor, the phase's Tag gives its stage-diagram
                    ' container. The actor-diagram container with exactly equal bounds is then
                    ' selected. For example, an actor with O&M ownerships on phases A and B gets
                    ' both matching containers selected.
                    For Each cOwnership As Ownership In cActor.Ownerships
                        If cOwnership.Ownership_Type = "O&M" Then
                            cPhaseShape = cOwnership.Phase.Tag
                            Dim rcnode = cPhaseShape.Bounds
                            For Each node As DiagramNode In DiagramActors.Nodes
                                ' Matching is by equal bounds, so the two diagrams' containers
                                ' must keep identical geometry for this to find anything.
                                If TypeOf (node) Is ContainerNode AndAlso node.Bounds = rcnode Then
                                    DiagramActors.Selection.AddItem(node)
                                End If
                            Next node
                        End If

                    Next

                    ' Runs once per container hit, after all of the actor's containers are
                    ' selected.
                    uctWaterServices.Populate(model, cActor)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The actor-diagram counterpart of Diagram_NodeClicked. It resolves the clicked container, or
    ''' the container enclosing a clicked shape, to its O&amp;M owner, then highlights and shows
    ''' that owner as in DiagramActors_LinkClicked.
    ''' </summary>
    Private Sub DiagramActors_NodeClicked(ByVal sender As Object, ByVal e As MindFusion.Diagramming.NodeEventArgs) Handles DiagramActors.NodeClicked
        Select Case e.Node.GetType()

            Case GetType(ContainerNode)
                ' To make sure tabs are present
                InsertTabs()
                e.Node.Selected = True 'redundant I suppose?
                ' The Tag is converted to a string because it holds the phase id.
                Dim cPhase As Phase = model.GetPhaseById(e.Node.Tag.ToString)

                'Find actor associated with this container
                Dim bFound As Boolean = False

                Dim cActor As Actor = Nothing

                ' Same search as in DiagramActors_LinkClicked: the first actor with an "O&M"
                ' ownership of this phase wins.
                For Each aActor As Actor In model.Actors
                    For Each cOwnership As Ownership In aActor.Ownerships
                        If cOwnership.Ownership_Type = "O&M" Then
                            If cOwnership.Phase Is cPhase Then
                                'This means that cActor is associated with the cPhase present
                                cActor = aActor
                                bFound = True
                                Exit For
                            End If
                        End If
                    Next
                    If bFound = True Then Exit For
                Next

                ' Without an owner, nothing beyond the clicked container is selected and the water
                ' services tab is not refreshed.
                If cActor Is Nothing Then Exit Sub

                Dim cPhaseShape As ContainerNode

                ' Selects every actor-diagram container whose bounds equal the stage-diagram
                ' container of one of the actor's O&M phases.
                For Each cOwnership As Ownership In cActor.Ownerships
                    If cOwnership.Ownership_Type = "O&M" Then
                        cPhaseShape = cOwnership.Phase.Tag
                        Dim rcnode = cPhaseShape.Bounds
                        For Each node As DiagramNode In DiagramActors.Nodes
                            If TypeOf (node) Is ContainerNode AndAlso node.Bounds = rcnode Then
                                DiagramActors.Selection.AddItem(node)
                            End If
                        Next node
                    End If

                Next

                uctWaterServices.Populate(model, cActor)

            ' A clicked shape is resolved to the first container that fully encloses it, then
            ' handled like a container click.
            Case GetType(ShapeNode)
                For Each DiagramItem As DiagramNode In DiagramActors.Nodes
                    If TypeOf (DiagramItem) Is ContainerNode Then
                        If DiagramItem.Bounds.Contains(e.Node.Bounds) Then
                            'To make sure tabs are present
                            InsertTabs()

                            DiagramActors.Selection.AddItem(DiagramItem)

                            'Get corresponding Phase from diagram tag
                            Dim cPhase As Phase = model.GetPhaseById(DiagramItem.Tag)

                            'Find actor associated with this container
                            Dim bFound As Boolean = False

                            Dim cActor As Actor = Nothing

                            For Each aActor As Actor In model.Actors
                                For Each cOwnership As Ownership In aActor.Ownerships
                                    If cOwnership.Ownership_Type = "O&M" Then
                                        If cOwnership.Phase Is cPhase Then
                                            'This means that cActor is associated with the cPhase present
                                            cActor = aActor
                                            bFound = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                If bFound = True Then Exit For
                            Next

                            ' Exit Sub also skips the Exit For below; with no owner the handler
                            ' ends at the first enclosing container.
                            If cActor Is Nothing Then Exit Sub

                            Dim cPhaseShape As ContainerNode

                            For Each cOwnership As Ownership In cActor.Ownerships
                                If cOwnership.Ownership_Type = "O&M" Then
                                    cPhaseShape = cOwnership.Phase.Tag
                                    Dim rcnode = cPhaseShape.Bounds
                                    For Each node As DiagramNode In DiagramActors.Nodes
                                        If TypeOf (node) Is ContainerNode AndAlso node.Bounds = rcnode Then
                                            DiagramActors.Selection.AddItem(node)
                                        End If
                                    Next node
                                End If

                            Next

                            uctWaterServices.Populate(model, cActor)

                            ' Only the first enclosing container is handled.
                            Exit For
                        End If
                    End If
                Next

        End Select
    End Sub

    ''' <summary>
    ''' Both zoom commands delegate to ZoomAtCenter; True zooms in and False zooms out.
    ''' </summary>
    Private Sub ZoomIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StripButtonZoomIn.Click, MenuItemZoomIn.Click
        ZoomAtCenter(True)
    End Sub

    Private Sub ZoomOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StripButtonZoomOut.Click, MenuItemZoomOut.Click
        ZoomAtCenter(False)
    End Sub

    ''' <summary>
    ''' Each diagram's flag is toggled on its own. They stay in step only if they started equal, and
    ''' the menu check mirrors the stage diagram alone.
    ''' </summary>
    Private Sub ShowGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemShowGrid.Click
        Diagram.ShowGrid = Not Diagram.ShowGrid
        DiagramActors.ShowGrid = Not DiagramActors.ShowGrid

        MenuItemShowGrid.Checked = Diagram.ShowGrid
    End Sub

    ''' <summary>
    ''' Same pattern as ShowGrid_Click: both diagrams are toggled and the menu check follows the
    ''' stage diagram.
    ''' </summary>
    Private Sub SnapToGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemSnapToGrid.Click
        Diagram.AlignToGrid = Not Diagram.AlignToGrid
        DiagramActors.AlignToGrid = Not DiagramActors.AlignToGrid

        MenuItemSnapToGrid.Checked = Diagram.AlignToGrid
    End Sub

    ''' <summary>
    ''' The dialog starts from the stage diagram's grid size. On OK the same size is applied to both
    ''' diagrams; on cancel nothing changes.
    ''' </summary>
    Private Sub GridSize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemGridSize.Click
        Dim dlg As New dlgGridSize()

        dlg.SizeX = Diagram.GridSizeX
        dlg.SizeY = Diagram.GridSizeY

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Diagram.GridSizeX = dlg.SizeX
            Diagram.GridSizeY = dlg.SizeY
            DiagramActors.GridSizeX = dlg.SizeX
            DiagramActors.GridSizeY = dlg.SizeY
        End If
    End Sub

    Private Sub ZoomToFit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemZoomToFit.Click, ToolStripButtonFitToScreen.Click
        DiagramView.ZoomToFit()
    End Sub

    Private Sub ZoomToActualSize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemZoomToActualSize.Click, ToolStripButtonZoomToActual.Click
        ' ZoomFactor is a percentage, so 100 shows the diagram at actual size.
        DiagramView.ZoomFactor = 100
    End Sub

    Private Sub ZoomLevel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemZoomLevel.Click
        Dim dlg As New dlgZoomLevel()

        dlg.ZoomLevel = DiagramView.ZoomFactor

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            DiagramView.ZoomFactor = dlg.ZoomLevel
            ' Passes on the factor as the view holds it after the assignment, so the other zoom
            ' controls reflect the new level.
            ZoomCommandChanges(DiagramView.ZoomFactor)
        End If
    End Sub

    ''' <summary>
    ''' Applies one chosen background colour to both diagrams.
    ''' </summary>
    Private Sub BackGround_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim dlg As New ColorDialog

        ' The dialog starts from the stage diagram's colour. The cast expects that background to
        ' be a solid brush.
        dlg.Color = CType(Diagram.BackBrush, MindFusion.Drawing.SolidBrush).Color

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Diagram.BackBrush = New MindFusion.Drawing.SolidBrush(dlg.Color)
            DiagramActors.BackBrush = New MindFusion.Drawing.SolidBrush(dlg.Color)

            '''''''''''''''''''''''''''''''''
            'save check
            '''''''''''''''''''''''''''''''''
            If model.Nodes.Count + model.Links.Count + model.Phases.Count + model.Resources.Count > 0 Then
                modelModified = True
            End If
        End If
    End Sub

    Private Sub StageView_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles ToolstripButtonStageView.Click
        ' Switches the form to stage view.
        enterViewMode(ViewModeEnum.StageView)
    End Sub

    Private Sub ActorView_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles ToolstripButtonActorView.Click
        ' Switches the form to actor view.
        enterViewMode(ViewModeEnum.ActorView)
    End Sub

    ''' <summary>
    ''' Sets up the view, menus and tabs for a view mode. The default mode disables saving and
    ''' printing and does not touch viewMode or the tab pages.
    ''' </summary>
    Private Sub enterViewMode(ByVal mode As ViewModeEnum)

        ' Each toolbar button is checked only for its own mode, so DefaultView leaves both
        ' unchecked.
        Me.ToolstripButtonStageView.Checked = mode = ViewModeEnum.StageView
        Me.ToolstripButtonActorView.Checked = mode = ViewModeEnum.ActorView

        Select Case mode

            Case ViewModeEnum.DefaultView
                Me.MenuItemFileSave.Enabled = False
                Me.MenuItemFileSaveAs.Enabled = False
                Me.MenuItemPrintModelDefinition.Enabled = False
                Me.MenuItemPrintModelDiagram.Enabled = False
                Me.StripButtonSave.Enabled = False

                DiagramView.Diagram = Diagram
                UpdateDiagramStages(Diagram)

                Me.StripButtonNewActor.Enabled = False
                Me.StripButtonDeleteActor.Enabled = False

            ' Stage view shows Diagram, clears its selection and replaces all tab pages with the
            ' summary and model definition pages.
            Case ViewModeEnum.StageView
                Me.MenuItemFileSave.Enabled = True
                Me.MenuItemFileSaveAs.Enabled = True
                Me.MenuItemPrintModelDefinition.Enabled = True
                Me.MenuItemPrintModelDiagram.Enabled = True
                Me.StripButtonSave.Enabled = True

                DiagramView.Diagram = Diagram
                UpdateDiagramStages(Diagram)
                Dim tpage As TabPage
                ' The pages are copied to an array first, because removing pages while enumerating
                ' the live collection would break the enumeration.
                For Each tpage In tabSpecification.TabPages.Cast(Of TabPage).ToArray
                    tabSpecification.TabPages.Remove(tpage)
                Next

                ' viewMode is set before the summary is populated, and the summary is given the
                ' matching mode explicitly.
                viewMode = ViewModeEnum.StageView

                uctSystemSummary.Populate(model, uctSystemSummary.SummaryViewModeEnum.StageView)
                ' Inserting at 0 and then 1 keeps the summary first and the model definition
                ' second.
                tabSpecification.TabPages.Insert(0, TabPageSystemSummary)
                tabSpecification.TabPages.Insert(1, TabPageReportModelDefinition)

                Me.StripButtonNewActor.Enabled = True
                Me.StripButtonDeleteActor.Enabled = True

            ' Actor view does the same as stage view but shows DiagramActors and refreshes its
            ' captions and colours first.
            Case ViewModeEnum.ActorView
                Me.MenuItemFileSave.Enabled = True
                Me.MenuItemFileSaveAs.Enabled = True
                Me.MenuItemPrintModelDefinition.Enabled = True
                Me.MenuItemPrintModelDiagram.Enabled = True
                Me.StripButtonSave.Enabled = True

                DiagramView.Diagram = DiagramActors
                UpdateDiagramActors(DiagramActors)
                Dim tpage As TabPage
                For Each tpage In tabSpecification.TabPages.Cast(Of TabPage).ToArray
                    tabSpecification.TabPages.Remove(tpage)
                Next

                viewMode = ViewModeEnum.ActorView

                uctSystemSummary.Populate(model, uctSystemSummary.SummaryViewModeEnum.ActorView)
                tabSpecification.TabPages.Insert(0, TabPageSystemSummary)
                tabSpecification.TabPages.Insert(1, TabPageReportModelDefinition)

                Me.StripButtonNewActor.Enabled = True
                Me.StripButtonDeleteActor.Enabled = True

        End Select


    End Sub

    ''' <summary>
    ''' The stage diagram needs no refresh from the model, only its selection cleared.
    ''' </summary>
    Private Sub UpdateDiagramStages(ByVal diagram As Diagram)
        'clear selection
        diagram.Selection.Clear()

    End Sub

    ''' <summary>
    ''' Recolours and recaptions each actor-diagram container from the model before the actor view
    ''' is shown.
    ''' </summary>
    Private Sub UpdateDiagramActors(ByVal diagram As Diagram)
        'Update shape names based on actor and phase names
        For Each DragNode As DiagramNode In diagram.Nodes
            ' Containers whose phase has no O&M owner keep their previous brush and caption.
            If TypeOf (DragNode) Is ContainerNode Then
                'Find the associated phase of the drop location
                Dim cPhase As Phase = model.GetPhaseById(DragNode.Tag.ToString)

                'Find actor with this phase
                For Each cActor In model.Actors
                    ' Nothing stops the loops at the first match, so if several actors hold O&M on
                    ' one phase, the last in model.Actors sets the look.
                    For Each cOwnership In cActor.Ownerships
                        If cOwnership.Ownership_Type = "O&M" Then
                            If cOwnership.Phase Is cPhase Then
                                ' The actor's Color is an HTML colour string, converted by
                                ' ColorTranslator.
                                DragNode.Brush = New MindFusion.Drawing.SolidBrush(ColorTranslator.FromHtml(cActor.Color))
                                ' For example, an actor named A owning phase P gives the caption
                                ' "A (P)".
                                CType(DragNode, ContainerNode).Caption = cActor.Name & " (" & cPhase.Name & ")"
                            End If
                        End If
                    Next
                Next

            End If
        Next

        'clear selection
        diagram.Selection.Clear()

    End Sub

    ''' <summary>
    ''' Selects the stage-diagram container for a phase node, or for the root phase of an ownership
    ''' node. It then raises a left click at the container's centre so the diagram's click handling
    ''' fills the tabs.
    ''' </summary>
    Private Sub trvNetwork_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvPhases.AfterSelect
        ' The flag blocks re-entry while the selection and click raised here run. Both this
        ' handler and trvPhases_AfterSelect are attached to trvPhases.AfterSelect, and each clears
        ' the flag when done, so one does not suppress the other.
        If disableTreesSelectEvents Then Exit Sub
        Me.disableTreesSelectEvents = True

        If TypeOf e.Node.Tag Is Phase Then
            'Phases are containers in the Diagram, but ownership nodes in the
            'tree, which leads to code like this one.
            'Phases should be Nodes, whatever link will show the network.
            Dim cContainer As ContainerNode = CType(e.Node.Tag, Phase).Tag
            Me.Diagram.Selection.Change(cContainer)
            Me.Diagram.RaiseClicked(cContainer, cContainer.GetCenter(), MindFusion.Diagramming.MouseButton.Left)
        ElseIf TypeOf e.Node.Tag Is Ownership Then
            ' Walks up to the tree's root, whose Tag is cast to Phase, so an ownership node must
            ' sit under a phase root.
            Dim node As TreeNode = e.Node
            While Not node.Parent Is Nothing
                node = node.Parent
            End While
            Dim cContainer As ContainerNode = CType(node.Tag, Phase).Tag
            Me.Diagram.Selection.Change(cContainer)
            Me.Diagram.RaiseClicked(cContainer, cContainer.GetCenter(), MindFusion.Diagramming.MouseButton.Left)
        ElseIf e.Node.Tag Is Nothing Then
            ' Nodes with no Tag are not kept selected.
            Me.trvPhases.SelectedNode = Nothing
        Else
            ' Any other tagged node clears the diagram selection.
            Me.Diagram.Selection.Clear()
        End If

        Me.disableTreesSelectEvents = False

    End Sub
    ''' <summary>
    ''' Selects the diagram item for a phase node. For an ownership node it selects the container of
    ''' the owned phase and raises a left click at its centre.
    ''' </summary>
    Private Sub trvPhases_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvPhases.AfterSelect
        If disableTreesSelectEvents Then Exit Sub
        Me.disableTreesSelectEvents = True

        ' Perhaps I should use this for everything
        If TypeOf e.Node.Tag Is Phase Then
            ' FindNode looks the container up by its Tag, which in the stage diagram is the Phase
            ' object.
            Me.Diagram.Selection.Change(Me.Diagram.FindNode(e.Node.Tag))
        ElseIf TypeOf e.Node.Tag Is Ownership Then
            Dim cContainer As ContainerNode = CType(e.Node.Tag, Ownership).Phase.Tag
            Me.Diagram.Selection.Change(cContainer)
            Me.Diagram.RaiseClicked(cContainer, cContainer.GetCenter(), MindFusion.Diagramming.MouseButton.Left)
            'The tree used for phases uses ownerships as nodes,
            'so a phase cannot be selected through this function.
        Else
            Me.Diagram.Selection.Clear()
        End If
        Me.disableTreesSelectEvents = False
    End Sub

    ''' <summary>
    ''' Shows a selected actor in the property grid and the description box.
    ''' </summary>
    Private Sub trvActors_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvActors.AfterSelect
        If disableTreesSelectEvents Then Exit Sub
        Me.disableTreesSelectEvents = True
        Me.Diagram.Selection.Clear()

        If TypeOf e.Node.Tag Is Actor Then
            ' The actor is wrapped in the form's property object before being shown, instead of
            ' being given to the grid directly.
            Me.selActorProps.Define(e.Node.Tag)
            ' Mono's PropertyGrid shows the same object again only when it is set anew.
            Me.PropertyGrid.SelectedObject = Nothing
            Me.PropertyGrid.SelectedObject = Me.selActorProps
            Dim cActor As Actor = e.Node.Tag
            'show
            Me.txtDescription.Enabled = True
            Me.txtDescription.Text = cActor.Description
            ' The Tag records which actor the text belongs to, so txtDescription_Leave can write
            ' edits back.
            Me.txtDescription.Tag = cActor
        ElseIf TypeOf e.Node.Tag Is Ownership Then
            e.Node.SelectedImageKey = "Ownership"
        End If
        disableTreesSelectEvents = False
    End Sub

    Private Sub trvActors_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvActors.KeyDown
        If e.KeyValue = Keys.Delete Then
            ' Delete on the actor tree runs the same path as the toolbar's delete button, with no
            ' sender or arguments.
            StripButtonDeleteActor_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Shows a selected resource definition in the property grid and the description box.
    ''' </summary>
    Private Sub trvResources_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvResources.AfterSelect
        If disableTreesSelectEvents Then Exit Sub
        Me.disableTreesSelectEvents = True
        Me.Diagram.Selection.Clear()

        If TypeOf e.Node.Tag Is ResourceEvatDefinition Then
            Me.selResourceProps.Define(CType(e.Node.Tag, ResourceEvatDefinition))
            Me.PropertyGrid.SelectedObject = Nothing
            Me.PropertyGrid.SelectedObject = Me.selResourceProps
            ' The tree node holds the definition wrapper, but the description is read from and
            ' written to the wrapped Resource.
            Dim cResource As ALNETO.ProcessNetwork.Resource = CType(e.Node.Tag, ResourceEvatDefinition).Resource

            'show
            Me.txtDescription.Enabled = True
            Me.txtDescription.Text = cResource.Description
            Me.txtDescription.Tag = cResource

        End If
        disableTreesSelectEvents = False
    End Sub

    ''' <summary>
    ''' Writes the edited description back to the entity stored in the Tag when the box loses focus.
    ''' </summary>
    Private Sub txtDescription_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.Leave
        ' The Tag holds the actor or resource whose description is shown.
        Dim cEntity As Entity = TryCast(Me.txtDescription.Tag, Entity)
        ' Exits when the Tag is empty or not an Entity, or when the text is unchanged, so just
        ' entering and leaving the box does not mark the model modified.
        If cEntity Is Nothing OrElse cEntity.Description = Me.txtDescription.Text Then Exit Sub
        cEntity.Description = Me.txtDescription.Text
        modelModified = True
    End Sub

End Class
