' Turns the process model and its two diagrams into one XML document and back, resets the main
' window after a model is opened or created, asks about unsaved changes before a model is closed,
' and shows or hides specification tabs by view mode. Saving and loading share a two-way link:
' each diagram node and link holds its model entity in Tag, and the entity holds the diagram item
' in its own Tag. Saving briefly swaps those Tags for entity Ids so the diagram writes plain
' strings, then rebuilds the link. ResetEnvironment removes the specification tabs and InsertTabs
' adds back those for the current view. tabSpecification_Click records the chosen tab in
' oldSpecificationTab, which InsertTabs and btnEditResources_Click then use.
Imports System.IO
Imports System.Xml
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports MindFusion.Diagramming.WinForms
Imports MindFusion.Diagramming

Imports ALNETO.ProcessNetwork

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Subs & functions to save and load model files "

    ''' <summary>
    ''' Saves model to specified stream
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SaveModelToString() As String

        ' Each Tag is swapped for its entity Id so Diagram.SaveToString writes a string per item;
        ' the loops after the XML is built reverse this. Every Tag must hold an Entity here, or
        ' DirectCast throws.
        For Each theNode As DiagramNode In Diagram.Nodes
            theNode.Tag = DirectCast(theNode.Tag, ALNETO.ProcessNetwork.Entity).Id
        Next
        For Each theLink As DiagramLink In Diagram.Links
            theLink.Tag = DirectCast(theLink.Tag, ALNETO.ProcessNetwork.Entity).Id
        Next

        ' Root ALNETO.ProcessModeler, Version 1, holds one Scenario with the model XML, the EVAT
        ' XML and the Diagram element, the layout LoadModelFromString reads back.
        Dim builder As New System.Text.StringBuilder("<?xml version=""1.0"" encoding=""utf-8""?>")
        builder.Append("<ALNETO.ProcessModeler Version=""1"">")
        builder.Append("<Scenario>")
        builder.Append(model.SaveToString("1"))
        builder.Append(model.SaveEvatModelToString("1"))
        builder.Append("<Diagram>" & Diagram.SaveToString & "</Diagram>")
        builder.Append("</Scenario>")
        builder.Append("</ALNETO.ProcessModeler>")

        ' restore nodes and links contents
        For Each theNode As DiagramNode In Diagram.Nodes
            ' The Id string left in Tag finds the entity again, and the entity gets its
            ' back-reference; nodes that are neither shape nor container keep the Id string.
            If TypeOf theNode Is ShapeNode Then
                Dim theEntity As ALNETO.ProcessNetwork.Node = model.getNodeById(theNode.Tag.ToString)
                theNode.Tag = theEntity
                theEntity.Tag = theNode
            ElseIf TypeOf theNode Is ContainerNode Then
                ' Containers leave every save unfoldable, the same state LoadModelFromString gives
                ' them.
                DirectCast(theNode, MindFusion.Diagramming.ContainerNode).Foldable = False
                Dim theEntity As ALNETO.ProcessNetwork.Phase = model.getPhaseById(theNode.Tag.ToString)
                theNode.Tag = theEntity
                theEntity.Tag = theNode
            End If
        Next
        For Each theLink As DiagramLink In Diagram.Links
            Dim theEntity As ALNETO.ProcessNetwork.Link = model.GetLinkById(theLink.Tag.ToString)
            theLink.Tag = theEntity
            theEntity.Tag = theLink
        Next
        ' The Tags are restored before returning, so the diagram stays linked to the model after a
        ' save.
        Return builder.ToString

    End Function

    ''' <summary>
    ''' Loads model from specified stream
    ''' </summary>
    ''' <param name="stream"></param>
    ''' <remarks></remarks>
    Private Sub LoadModelFromString(stream As String)

        Dim theXmlDoc As XmlDocument = New XmlDocument
        ' Malformed XML makes LoadXml throw; well-formed XML with any other root name is rejected
        ' by the check below.
        theXmlDoc.LoadXml(stream)
        If theXmlDoc.DocumentElement.Name <> "ALNETO.ProcessModeler" Then Throw New Exception("Invalid file format!")

        ' The root must carry a Version attribute; its value is passed to both model loaders.
        Dim fileVersion As String = theXmlDoc.DocumentElement.Attributes("Version").Value
        ' The first child of the root is taken as the Scenario element without checking its name.
        Dim theXmlNode As XmlNode = theXmlDoc.DocumentElement.ChildNodes(0)
        model.LoadFromString(theXmlNode.SelectSingleNode("Model").OuterXml, fileVersion)
        '3 March 2013
        Dim evatXmlNode As XmlNode
        evatXmlNode = theXmlNode.SelectSingleNode("EVAT")

        ' EVAT data is cleared first so a file with no EVAT element leaves none from the previous
        ' model.
        model.clearEvatModel()
        If Not evatXmlNode Is Nothing Then
            model.LoadEvatModelFromString(theXmlNode.SelectSingleNode("EVAT").OuterXml, fileVersion)
        End If
        ' Both diagrams load the same Diagram XML; only the items of Diagram are linked to
        ' entities below, and DiagramActors is handled by UpdateDiagramActors.
        Diagram.LoadFromString(theXmlNode.SelectSingleNode("Diagram").InnerXml)
        DiagramActors.LoadFromString(theXmlNode.SelectSingleNode("Diagram").InnerXml)
        ' After loading, each Tag holds the Id string written by SaveModelToString; it is replaced
        ' with the matching entity.
        For Each theNode As DiagramNode In Diagram.Nodes
            If TypeOf theNode Is ShapeNode Then
                Dim theEntity As ALNETO.ProcessNetwork.Node = model.getNodeById(theNode.Tag.ToString)
                theNode.Tag = theEntity
                theEntity.Tag = theNode
            ElseIf TypeOf theNode Is ContainerNode Then
                ' Containers are loaded unfoldable, as the restore after a save leaves them.
                DirectCast(theNode, MindFusion.Diagramming.ContainerNode).Foldable = False
                Dim theEntity As ALNETO.ProcessNetwork.Phase = model.getPhaseById(theNode.Tag.ToString)
                theNode.Tag = theEntity
                theEntity.Tag = theNode
            End If
        Next
        For Each theLink As DiagramLink In Diagram.Links
            Dim theEntity As ALNETO.ProcessNetwork.Link = model.GetLinkById(theLink.Tag.ToString)
            theLink.Tag = theEntity
            theEntity.Tag = theLink
        Next
        ' The stage and actor updates run only after every item is linked to its entity.
        UpdateDiagramStages(Diagram)
        UpdateDiagramActors(DiagramActors)
        Diagram.Selection.Clear()

    End Sub


    Private Sub ResetEnvironment()

        ' The search form is rebuilt on each reset so it points at the current diagram, view and
        ' model; Show(Me) then Visible = False makes it owned by this form but hidden.
        If searchForm IsNot Nothing Then searchForm.Close()
        searchForm = New frmSearch
        searchForm.theDiagram = Diagram
        searchForm.theView = DiagramView
        searchForm.theModel = model
        searchForm.Show(Me)
        searchForm.Visible = False
        PopulateTrees()
        ' The flag keeps the tree selection handlers from reacting while the selections are
        ' cleared.
        disableTreesSelectEvents = True
        trvPhases.SelectedNode = Nothing
        trvActors.SelectedNode = Nothing
        disableTreesSelectEvents = False

        ' The same guard stops diagram activation handlers during the selection clear and refresh.
        disableDiagramActivateEvents = True
        Diagram.Selection.Clear()
        DiagramView.Refresh()
        disableDiagramActivateEvents = False

        DiagramView.ZoomFactor = 100
        DiagramView.ZoomToFit()
        MenuItemShowGrid.Checked = Diagram.ShowGrid
        MenuItemSnapToGrid.Checked = Diagram.AlignToGrid
        PropertyGrid.SelectedObject = Nothing
        selProcessProps.Define(Nothing, Nothing)
        selOutputNodeProps.Define(Nothing, Nothing)
        selJunctionProps.Define(Nothing, Nothing)
        selLinkProps.Define(Nothing, Nothing)
        selPhaseProps.Define(Nothing, Nothing)
        selResourceProps.Define(Nothing)
        txtDescription.Text = String.Empty
        txtDescription.Enabled = False
        txtDescription.Tag = Nothing
        uctPhaseActorSpecificationNew.Populate(Nothing, Nothing) '1 March 2013
        uctFinancialCost.Populate(Nothing, Nothing)
        uctPhaseIncome.Populate(Nothing, Nothing)
        uctWaterServices.Populate(Nothing, Nothing)
        uctPhaseInOut.Populate(Nothing)
        ' Every specification tab is removed here; InsertTabs adds back those that belong to a
        ' view mode.
        tabSpecification.TabPages.Remove(TabPagePhaseSpecification)
        tabSpecification.TabPages.Remove(TabPageCostSpecification)
        tabSpecification.TabPages.Remove(TabPageStageIncome)
        tabSpecification.TabPages.Remove(TabPagePhaseInOut)
        tabSpecification.TabPages.Remove(TabPageWaterServices)
        tabSpecification.TabPages.Remove(TabPageSystemSummary)
        tabSpecification.TabPages.Remove(TabPageReportModelDefinition)
        ' An empty file name means a new model, which opens in the default view; a named file
        ' opens in the stage view.
        If modelFileName = String.Empty Then
            enterViewMode(ViewModeEnum.DefaultView)
        Else
            enterViewMode(ViewModeEnum.StageView)
        End If
        tabExplorer.SelectedIndex = 0
        tabSpecification.SelectedIndex = 0
        oldSpecificationTab = TabPagePhaseSpecification
        ' Actor numbering continues after the loaded actors, e.g. 3 actors make the next number 4.
        nextActorNum = model.Actors.Count + 1

        ' For a file named Plant.xml the title becomes the product name followed by " [Plant]";
        ' with no file name it ends in " [untitled]".
        Text = My.Application.Info.ProductName & CStr(IIf(String.IsNullOrEmpty(modelFileName), " [untitled]", " [" & Path.GetFileNameWithoutExtension(modelFileName) & "]"))

    End Sub

    ''' <summary>
    ''' Checks whether model has been modified.
    ''' If so, prompts the user to save the model.
    ''' If user wants to save model but does not specify a file, this function
    ''' returns False to cancel the operation calling it.
    ''' </summary>
    ''' <returns>True if model can be closed, false if it should remain open.</returns>
    ''' <remarks></remarks>
    Private Function ValidateModelClose() As Boolean

        ' An unmodified model closes at once without a prompt.
        If Not modelModified Then Return True

        Dim mess As String = "Do you want to save changes you made to " & CStr(IIf(String.IsNullOrEmpty(modelFileName), "untitled", Path.GetFileNameWithoutExtension(modelFileName))) & "?"
        Select Case MessageBox.Show(mess, My.Application.Info.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Case Windows.Forms.DialogResult.Yes
                ' With no file name yet, the user is asked for one; an empty answer keeps the
                ' model open, and modelFileName keeps that empty answer.
                If String.IsNullOrWhiteSpace(modelFileName) Then
                    modelFileName = GetFileNameToSave()
                    If String.IsNullOrWhiteSpace(modelFileName) Then Return False
                End If
                Try
                    ' A failed write shows an error and keeps the model open; choosing No skips
                    ' saving and reaches Return True.
                    IO.File.WriteAllText(modelFileName, SaveModelToString)
                Catch ex As Exception
                    MessageBox.Show("Unable to save file " & Path.GetFileName(modelFileName) & "!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
            Case Windows.Forms.DialogResult.Cancel
                Return False
        End Select
        Return True

    End Function

#End Region

    Private Sub MenuItemToolsOptions_Click(sender As Object, e As EventArgs) Handles ModelOptionsToolStripMenuItem.Click

        ' The dialog gets the live model, so any changes it makes apply directly to it.
        Dim form As New dlgModelOptions
        form.theModel = model
        form.ShowDialog()

    End Sub

#Region " Credits "

    Private Sub MenuItemHelpAbout_Click(sender As Object, e As EventArgs) Handles MenuItemHelpAbout.Click
        frmAbout.ShowDialog(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Enables tabs for model explorer and specification
    ''' that depend on the current view mode.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InsertTabs()

        ' Both selections are cleared before the tabs change.
        Diagram.Selection.Clear()
        DiagramActors.Selection.Clear()

        Select Case viewMode

            Case ViewModeEnum.StageView
                ' The stage controls are emptied before their tabs return, so they show no entity
                ' from before.
                uctFinancialCost.Populate(Nothing, Nothing)
                uctPhaseActorSpecificationNew.Populate(Nothing, Nothing)
                ' 1 March 2013
                uctPhaseIncome.Populate(Nothing, Nothing)
                uctPhaseInOut.Populate(Nothing)
                ' Stage tabs go in at fixed positions 0 to 3, and the Contains checks keep them
                ' from being added twice.
                If Not tabSpecification.TabPages.Contains(TabPagePhaseSpecification) Then tabSpecification.TabPages.Insert(0, TabPagePhaseSpecification)
                If Not tabSpecification.TabPages.Contains(TabPageCostSpecification) Then tabSpecification.TabPages.Insert(1, TabPageCostSpecification)
                If Not tabSpecification.TabPages.Contains(TabPageStageIncome) Then tabSpecification.TabPages.Insert(2, TabPageStageIncome)
                If Not tabSpecification.TabPages.Contains(TabPagePhaseInOut) Then tabSpecification.TabPages.Insert(3, TabPagePhaseInOut)
                ' The last tab clicked is selected again if it is among the present tabs;
                ' otherwise the first tab is.
                If tabSpecification.TabPages.Contains(oldSpecificationTab) Then
                    tabSpecification.SelectedTab = oldSpecificationTab
                Else
                    tabSpecification.SelectedIndex = 0
                End If
            Case ViewModeEnum.ActorView
                uctWaterServices.Populate(Nothing, Nothing)
                ' The actor view adds only the water services tab, at the front; the default view
                ' adds none in this Select.
                If Not tabSpecification.TabPages.Contains(TabPageWaterServices) Then
                    tabSpecification.TabPages.Insert(0, TabPageWaterServices)
                End If
        End Select
        ' Insert at Count - 1 puts the page before the last one; with only the four stage tabs
        ' present, the summary goes in at 3 before the in/out tab, and the report then goes in at
        ' 4, again just before it.
        If Not tabSpecification.TabPages.Contains(TabPageSystemSummary) Then
            tabSpecification.TabPages.Insert(tabSpecification.TabPages.Count - 1, TabPageSystemSummary)
        End If
        If Not tabSpecification.TabPages.Contains(TabPageReportModelDefinition) Then
            tabSpecification.TabPages.Insert(tabSpecification.TabPages.Count - 1, TabPageReportModelDefinition)
        End If
    End Sub

#Region " More events to preserve tab-related data "

    Private Sub tabSpecification_Click(sender As Object, e As EventArgs) Handles tabSpecification.Click

        ' Every click records the selected tab, whose Name btnEditResources_Click later matches.
        oldSpecificationTab = tabSpecification.SelectedTab
        ' The summary and report are filled only when their tab is clicked, the summary in the
        ' current view mode.
        If Equals(tabSpecification.SelectedTab, TabPageSystemSummary) Then
            Select Case viewMode
                Case ViewModeEnum.DefaultView
                    uctSystemSummary.Populate(model, uctSystemSummary.SummaryViewModeEnum.DefaultView)
                Case ViewModeEnum.ActorView
                    uctSystemSummary.Populate(model, uctSystemSummary.SummaryViewModeEnum.ActorView)
                Case ViewModeEnum.StageView
                    uctSystemSummary.Populate(model, uctSystemSummary.SummaryViewModeEnum.StageView)
            End Select
        ElseIf Equals(tabSpecification.SelectedTab, TabPageReportModelDefinition) Then
            uctReportModelDefinition.Populate(model, modelFileName)
        End If

    End Sub

    Private Sub btnEditResources_Click(sender As Object, e As EventArgs) Handles btnEditResources.Click
        Dim theForm As New dlgResourceExplorer(model.ResourceEvatDefinitions())
        ' The resource dialog opens, and the controls refresh, only when at least one resource
        ' definition exists.
        If model.ResourceEvatDefinitions().Count > 0 Then
            theForm.ShowDialog()
            ' Only the control on the last clicked tab is refreshed, matched by tab Name; other
            ' tabs keep their current data, and oldSpecificationTab must not be Nothing.
            Select Case oldSpecificationTab.Name
                Case "TabPageCostSpecification"
                    uctFinancialCost.Repopulate()
                Case "TabPageStageIncome"
                    uctPhaseIncome.Repopulate()
                Case "TabPageWaterServices"
                    uctWaterServices.Repopulate()
                Case "TabPageSystemSummary"
                    uctSystemSummary.Repopulate()
                Case "TabPageReportModelDefinition"
                    uctReportModelDefinition.Populate(model, modelFileName)
            End Select
            PopulateTrees()
        End If
    End Sub


    Private Sub CreateReportToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If Not tabSpecification.TabPages.Contains(TabPageReportModelDefinition) Then
            ' The report tab is placed first and selected before it is filled.
            tabSpecification.TabPages.Insert(0, TabPageReportModelDefinition)
        End If
        tabSpecification.SelectedIndex = 0
        uctReportModelDefinition.Populate(model, modelFileName)
    End Sub

    Private Sub MenuItemPrintModelDefinition_Click(sender As Object, e As EventArgs) Handles MenuItemPrintModelDefinition.Click
        uctReportModelDefinition.Populate(model, modelFileName)
        ' DoEvents lets pending window messages from Populate be handled before printing starts.
        Application.DoEvents()
        uctReportModelDefinition.PrintReport()
    End Sub

    Private Sub MenuItemPrintModelDiagram_Click(sender As Object, e As EventArgs) Handles MenuItemPrintModelDiagram.Click
        ' The print document is named after the model file; an untitled model gets an empty name.
        DiagramView.PrintOptions.DocumentName = Path.GetFileNameWithoutExtension(modelFileName)
        DiagramView.PrintPreviewEx()
    End Sub

#End Region

    Private Enum ViewModeEnum As Integer
        DefaultView = 1
        StageView = 2
        ActorView = 3
    End Enum

End Class
