Imports ALNETO.Configuration
Imports System.Windows.Forms
Imports MindFusion.Diagramming.WinForms
Imports MindFusion.Diagramming
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TreeNodeImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.MenuItemFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemPrintModelDiagram = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPrintModelDefinition = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeparatorFile2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEditSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModelOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemView = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemShowGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSnapToGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemGridSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemZoomToActualSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoomToFit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemZoomLevel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainerHorizontal = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerVerticalContent = New System.Windows.Forms.SplitContainer()
        Me.pnlDraw = New System.Windows.Forms.Panel()
        Me.DiagramView = New MindFusion.Diagramming.WinForms.DiagramView()
        Me.Diagram = New MindFusion.Diagramming.Diagram()
        Me.pnlDrawSeparator = New System.Windows.Forms.Panel()
        Me.DrawToolStrip = New System.Windows.Forms.ToolStrip()
        Me.StripButtonZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.StripButtonZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonFitToScreen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonZoomToActual = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolstripButtonStageView = New System.Windows.Forms.ToolStripButton()
        Me.ToolstripButtonActorView = New System.Windows.Forms.ToolStripButton()
        Me.tabSpecification = New System.Windows.Forms.TabControl()
        Me.TabPagePhaseSpecification = New System.Windows.Forms.TabPage()
        Me.TabPageCostSpecification = New System.Windows.Forms.TabPage()
        Me.TabPageStageIncome = New System.Windows.Forms.TabPage()
        Me.TabPageWaterServices = New System.Windows.Forms.TabPage()
        Me.TabPagePhaseInOut = New System.Windows.Forms.TabPage()
        Me.TabPageSystemSummary = New System.Windows.Forms.TabPage()
        Me.TabPageReportModelDefinition = New System.Windows.Forms.TabPage()
        Me.TabImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainerVerticalRight = New System.Windows.Forms.SplitContainer()
        Me.tabExplorer = New System.Windows.Forms.TabControl()
        Me.tabActors = New System.Windows.Forms.TabPage()
        Me.trvActors = New System.Windows.Forms.TreeView()
        Me.ActorsToolstrip = New System.Windows.Forms.ToolStrip()
        Me.StripButtonNewActor = New System.Windows.Forms.ToolStripButton()
        Me.StripButtonDeleteActor = New System.Windows.Forms.ToolStripButton()
        Me.tabExplorerPhases = New System.Windows.Forms.TabPage()
        Me.trvPhases = New System.Windows.Forms.TreeView()
        Me.tabResources = New System.Windows.Forms.TabPage()
        Me.btnEditResources = New System.Windows.Forms.Button()
        Me.trvResources = New System.Windows.Forms.TreeView()
        Me.TabExplorerOverview = New System.Windows.Forms.TabPage()
        Me.OverviewModel = New MindFusion.Diagramming.WinForms.Overview()
        Me.lblExplorer = New System.Windows.Forms.Label()
        Me.PropertyGrid = New System.Windows.Forms.PropertyGrid()
        Me.lblProperties = New System.Windows.Forms.Label()
        Me.pnlDescription = New System.Windows.Forms.Panel()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.StripButtonOpen = New System.Windows.Forms.ToolStripButton()
        Me.StripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.DiagramActors = New MindFusion.Diagramming.Diagram()
        Me.uctPhaseActorSpecificationNew = New uctPhaseActorSpecificationNew()
        Me.uctPhaseActorSpecification_OLD = New uctPhaseActorSpecification()
        Me.uctFinancialCost = New uctPhaseFinancialCost()
        Me.uctPhaseIncome = New uctPhaseIncome()
        Me.uctWaterServices = New uctWaterServices()
        Me.uctPhaseInOut = New uctPhaseInOut()
        Me.uctSystemSummary = New uctSystemSummary()
        Me.uctReportModelDefinition = New uctReport()
        Me.StatusStrip.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStripContainer.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer.ContentPanel.SuspendLayout()
        Me.ToolStripContainer.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer.SuspendLayout()
        CType(Me.SplitContainerHorizontal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerHorizontal.Panel1.SuspendLayout()
        Me.SplitContainerHorizontal.Panel2.SuspendLayout()
        Me.SplitContainerHorizontal.SuspendLayout()
        CType(Me.SplitContainerVerticalContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerVerticalContent.Panel1.SuspendLayout()
        Me.SplitContainerVerticalContent.Panel2.SuspendLayout()
        Me.SplitContainerVerticalContent.SuspendLayout()
        Me.pnlDraw.SuspendLayout()
        Me.DrawToolStrip.SuspendLayout()
        Me.tabSpecification.SuspendLayout()
        Me.TabPagePhaseSpecification.SuspendLayout()
        Me.TabPageCostSpecification.SuspendLayout()
        Me.TabPageStageIncome.SuspendLayout()
        Me.TabPageWaterServices.SuspendLayout()
        Me.TabPagePhaseInOut.SuspendLayout()
        Me.TabPageSystemSummary.SuspendLayout()
        Me.TabPageReportModelDefinition.SuspendLayout()
        CType(Me.SplitContainerVerticalRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerVerticalRight.Panel1.SuspendLayout()
        Me.SplitContainerVerticalRight.Panel2.SuspendLayout()
        Me.SplitContainerVerticalRight.SuspendLayout()
        Me.tabExplorer.SuspendLayout()
        Me.tabActors.SuspendLayout()
        Me.ActorsToolstrip.SuspendLayout()
        Me.tabExplorerPhases.SuspendLayout()
        Me.tabResources.SuspendLayout()
        Me.TabExplorerOverview.SuspendLayout()
        Me.pnlDescription.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1020, 22)
        Me.StatusStrip.TabIndex = 6
        Me.StatusStrip.Text = "StatusStrip"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(39, 17)
        Me.StatusLabel.Text = "Status"
        '
        'TreeNodeImageList
        '
        Me.TreeNodeImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.TreeNodeImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.TreeNodeImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'MenuStrip
        '
        Me.MenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemFile, Me.MenuItemEdit, Me.MenuItemView, Me.MenuItemTools, Me.MenuItemHelp})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1020, 24)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'MenuItemFile
        '
        Me.MenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemFileOpen, Me.ToolStripSeparator1, Me.MenuItemFileSave, Me.MenuItemFileSaveAs, Me.ToolStripSeparator2, Me.MenuItemPrintModelDiagram, Me.MenuItemPrintModelDefinition, Me.MenuItemSeparatorFile2, Me.MenuItemFileExit})
        Me.MenuItemFile.Name = "MenuItemFile"
        Me.MenuItemFile.Size = New System.Drawing.Size(37, 20)
        Me.MenuItemFile.Text = "&File"
        '
        'MenuItemFileOpen
        '
        Me.MenuItemFileOpen.Name = "MenuItemFileOpen"
        Me.MenuItemFileOpen.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemFileOpen.Text = "&Open Model"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'MenuItemFileSave
        '
        Me.MenuItemFileSave.Name = "MenuItemFileSave"
        Me.MenuItemFileSave.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemFileSave.Text = "&Save Model"
        '
        'MenuItemFileSaveAs
        '
        Me.MenuItemFileSaveAs.Name = "MenuItemFileSaveAs"
        Me.MenuItemFileSaveAs.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemFileSaveAs.Text = "Save Model &As"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(188, 6)
        '
        'MenuItemPrintModelDiagram
        '
        Me.MenuItemPrintModelDiagram.Name = "MenuItemPrintModelDiagram"
        Me.MenuItemPrintModelDiagram.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemPrintModelDiagram.Text = "Print Model Diagram"
        '
        'MenuItemPrintModelDefinition
        '
        Me.MenuItemPrintModelDefinition.Name = "MenuItemPrintModelDefinition"
        Me.MenuItemPrintModelDefinition.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemPrintModelDefinition.Text = "Print Model Definition"
        '
        'MenuItemSeparatorFile2
        '
        Me.MenuItemSeparatorFile2.Name = "MenuItemSeparatorFile2"
        Me.MenuItemSeparatorFile2.Size = New System.Drawing.Size(188, 6)
        '
        'MenuItemFileExit
        '
        Me.MenuItemFileExit.Name = "MenuItemFileExit"
        Me.MenuItemFileExit.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemFileExit.Text = "E&xit"
        '
        'MenuItemEdit
        '
        Me.MenuItemEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemEditSearch, Me.ToolStripMenuItem7, Me.ModelOptionsToolStripMenuItem})
        Me.MenuItemEdit.Name = "MenuItemEdit"
        Me.MenuItemEdit.Size = New System.Drawing.Size(39, 20)
        Me.MenuItemEdit.Text = "&Edit"
        Me.MenuItemEdit.Visible = False
        '
        'MenuItemEditSearch
        '
        Me.MenuItemEditSearch.Name = "MenuItemEditSearch"
        Me.MenuItemEditSearch.ShortcutKeyDisplayString = "Ctrl+F"
        Me.MenuItemEditSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.MenuItemEditSearch.Size = New System.Drawing.Size(162, 22)
        Me.MenuItemEditSearch.Text = "&Search..."
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(159, 6)
        '
        'ModelOptionsToolStripMenuItem
        '
        Me.ModelOptionsToolStripMenuItem.Name = "ModelOptionsToolStripMenuItem"
        Me.ModelOptionsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ModelOptionsToolStripMenuItem.Text = "Model &Options..."
        '
        'MenuItemView
        '
        Me.MenuItemView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemGrid, Me.ToolStripMenuItem2, Me.MenuItemZoom, Me.ToolStripMenuItem6})
        Me.MenuItemView.Name = "MenuItemView"
        Me.MenuItemView.Size = New System.Drawing.Size(44, 20)
        Me.MenuItemView.Text = "&View"
        '
        'MenuItemGrid
        '
        Me.MenuItemGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemShowGrid, Me.MenuItemSnapToGrid, Me.ToolStripMenuItem5, Me.MenuItemGridSize})
        Me.MenuItemGrid.Name = "MenuItemGrid"
        Me.MenuItemGrid.Size = New System.Drawing.Size(106, 22)
        Me.MenuItemGrid.Text = "&Grid"
        '
        'MenuItemShowGrid
        '
        Me.MenuItemShowGrid.Name = "MenuItemShowGrid"
        Me.MenuItemShowGrid.Size = New System.Drawing.Size(165, 22)
        Me.MenuItemShowGrid.Text = "&Show Grid"
        '
        'MenuItemSnapToGrid
        '
        Me.MenuItemSnapToGrid.Name = "MenuItemSnapToGrid"
        Me.MenuItemSnapToGrid.Size = New System.Drawing.Size(165, 22)
        Me.MenuItemSnapToGrid.Text = "S&nap to Grid"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(162, 6)
        '
        'MenuItemGridSize
        '
        Me.MenuItemGridSize.Name = "MenuItemGridSize"
        Me.MenuItemGridSize.Size = New System.Drawing.Size(165, 22)
        Me.MenuItemGridSize.Text = "Define Grid &Size..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(103, 6)
        '
        'MenuItemZoom
        '
        Me.MenuItemZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemZoomIn, Me.MenuItemZoomOut, Me.ToolStripMenuItem3, Me.MenuItemZoomToActualSize, Me.MenuItemZoomToFit, Me.ToolStripMenuItem4, Me.MenuItemZoomLevel})
        Me.MenuItemZoom.Name = "MenuItemZoom"
        Me.MenuItemZoom.Size = New System.Drawing.Size(106, 22)
        Me.MenuItemZoom.Text = "&Zoom"
        '
        'MenuItemZoomIn
        '
        Me.MenuItemZoomIn.Name = "MenuItemZoomIn"
        Me.MenuItemZoomIn.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemZoomIn.Text = "Zoom &In"
        '
        'MenuItemZoomOut
        '
        Me.MenuItemZoomOut.Name = "MenuItemZoomOut"
        Me.MenuItemZoomOut.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemZoomOut.Text = "Zoom &Out"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(179, 6)
        '
        'MenuItemZoomToActualSize
        '
        Me.MenuItemZoomToActualSize.Name = "MenuItemZoomToActualSize"
        Me.MenuItemZoomToActualSize.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemZoomToActualSize.Text = "Zoom to &Actual Size"
        '
        'MenuItemZoomToFit
        '
        Me.MenuItemZoomToFit.Name = "MenuItemZoomToFit"
        Me.MenuItemZoomToFit.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemZoomToFit.Text = "Zoom to &Fit"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(179, 6)
        '
        'MenuItemZoomLevel
        '
        Me.MenuItemZoomLevel.Name = "MenuItemZoomLevel"
        Me.MenuItemZoomLevel.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemZoomLevel.Text = "&Define Zoom Level..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(103, 6)
        '
        'MenuItemTools
        '
        Me.MenuItemTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreferencesToolStripMenuItem})
        Me.MenuItemTools.Name = "MenuItemTools"
        Me.MenuItemTools.Size = New System.Drawing.Size(48, 20)
        Me.MenuItemTools.Text = "&Tools"
        Me.MenuItemTools.Visible = False
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.PreferencesToolStripMenuItem.Text = "&Preferences"
        '
        'MenuItemHelp
        '
        Me.MenuItemHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemHelpContents, Me.MenuItemHelpAbout})
        Me.MenuItemHelp.Name = "MenuItemHelp"
        Me.MenuItemHelp.Size = New System.Drawing.Size(44, 20)
        Me.MenuItemHelp.Text = "&Help"
        '
        'MenuItemHelpContents
        '
        Me.MenuItemHelpContents.Name = "MenuItemHelpContents"
        Me.MenuItemHelpContents.Size = New System.Drawing.Size(122, 22)
        Me.MenuItemHelpContents.Text = "&Contents"
        Me.MenuItemHelpContents.Visible = False
        '
        'MenuItemHelpAbout
        '
        Me.MenuItemHelpAbout.Name = "MenuItemHelpAbout"
        Me.MenuItemHelpAbout.Size = New System.Drawing.Size(122, 22)
        Me.MenuItemHelpAbout.Text = "&About"
        '
        'ToolStripContainer
        '
        '
        'ToolStripContainer.BottomToolStripPanel
        '
        Me.ToolStripContainer.BottomToolStripPanel.Controls.Add(Me.StatusStrip)
        '
        'ToolStripContainer.ContentPanel
        '
        Me.ToolStripContainer.ContentPanel.Controls.Add(Me.SplitContainerHorizontal)
        Me.ToolStripContainer.ContentPanel.Size = New System.Drawing.Size(1020, 552)
        Me.ToolStripContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer.Name = "ToolStripContainer"
        Me.ToolStripContainer.Size = New System.Drawing.Size(1020, 623)
        Me.ToolStripContainer.TabIndex = 7
        Me.ToolStripContainer.Text = "ToolStripContainer1"
        '
        'ToolStripContainer.TopToolStripPanel
        '
        Me.ToolStripContainer.TopToolStripPanel.Controls.Add(Me.MenuStrip)
        Me.ToolStripContainer.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainerHorizontal
        '
        Me.SplitContainerHorizontal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerHorizontal.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerHorizontal.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerHorizontal.Name = "SplitContainerHorizontal"
        '
        'SplitContainerHorizontal.Panel1
        '
        Me.SplitContainerHorizontal.Panel1.Controls.Add(Me.SplitContainerVerticalContent)
        '
        'SplitContainerHorizontal.Panel2
        '
        Me.SplitContainerHorizontal.Panel2.Controls.Add(Me.SplitContainerVerticalRight)
        Me.SplitContainerHorizontal.Size = New System.Drawing.Size(1020, 552)
        Me.SplitContainerHorizontal.SplitterDistance = 782
        Me.SplitContainerHorizontal.TabIndex = 0
        Me.SplitContainerHorizontal.Text = "SplitContainer1"
        '
        'SplitContainerVerticalContent
        '
        Me.SplitContainerVerticalContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerVerticalContent.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerVerticalContent.Name = "SplitContainerVerticalContent"
        Me.SplitContainerVerticalContent.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerVerticalContent.Panel1
        '
        Me.SplitContainerVerticalContent.Panel1.Controls.Add(Me.pnlDraw)
        '
        'SplitContainerVerticalContent.Panel2
        '
        Me.SplitContainerVerticalContent.Panel2.Controls.Add(Me.tabSpecification)
        Me.SplitContainerVerticalContent.Size = New System.Drawing.Size(782, 552)
        Me.SplitContainerVerticalContent.SplitterDistance = 283
        Me.SplitContainerVerticalContent.TabIndex = 1
        '
        'pnlDraw
        '
        Me.pnlDraw.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDraw.Controls.Add(Me.DiagramView)
        Me.pnlDraw.Controls.Add(Me.pnlDrawSeparator)
        Me.pnlDraw.Controls.Add(Me.DrawToolStrip)
        Me.pnlDraw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDraw.Location = New System.Drawing.Point(0, 0)
        Me.pnlDraw.Name = "pnlDraw"
        Me.pnlDraw.Size = New System.Drawing.Size(782, 283)
        Me.pnlDraw.TabIndex = 1
        '
        'DiagramView
        '
        Me.DiagramView.BackColor = System.Drawing.SystemColors.Control
        Me.DiagramView.Behavior = CType(8, MindFusion.Diagramming.Behavior)
        Me.DiagramView.ControlHandlesStyle = CType(2, MindFusion.Diagramming.HandlesStyle)
        Me.DiagramView.ControlMouseAction = CType(1, MindFusion.Diagramming.ControlMouseAction)
        Me.DiagramView.CounterDiagonalResizeCursor = System.Windows.Forms.Cursors.Arrow
        Me.DiagramView.DelKeyAction = CType(0, MindFusion.Diagramming.DelKeyAction)
        Me.DiagramView.DiagonalResizeCursor = System.Windows.Forms.Cursors.Arrow
        Me.DiagramView.Diagram = Me.Diagram
        Me.DiagramView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramView.HorizontalResizeCursor = System.Windows.Forms.Cursors.Default
        Me.DiagramView.Location = New System.Drawing.Point(0, 26)
        Me.DiagramView.MiddleButtonActions = CType(0, MindFusion.Diagramming.MouseButtonActions)
        Me.DiagramView.ModificationStart = CType(0, MindFusion.Diagramming.ModificationStart)
        Me.DiagramView.MoveCursor = System.Windows.Forms.Cursors.Arrow
        Me.DiagramView.Name = "DiagramView"
        Me.DiagramView.RightButtonActions = CType(2, MindFusion.Diagramming.MouseButtonActions)
        Me.DiagramView.Size = New System.Drawing.Size(780, 255)
        Me.DiagramView.TabIndex = 0
        Me.DiagramView.Text = "DiagramView"
        Me.DiagramView.VerticalResizeCursor = System.Windows.Forms.Cursors.Arrow
        '
        'Diagram
        '
        Me.Diagram.AllowSplitLinks = True
        Me.Diagram.BackBrush = New MindFusion.Drawing.SolidBrush("#FFFFFFFF")
        Me.Diagram.CellFrameStyle = CType(1, MindFusion.Diagramming.CellFrameStyle)
        Me.Diagram.ContainerCaption = ""
        Me.Diagram.HitTestPriority = CType(0, MindFusion.Diagramming.HitTestPriority)
        Me.Diagram.LinkBrush = New MindFusion.Drawing.SolidBrush("#FF4682B4")
        Me.Diagram.LinkHeadShape = MindFusion.Diagramming.Shape.FromId("Triangle")
        Me.Diagram.LinkHeadShapeSize = 3.0!
        Me.Diagram.ShowGrid = True
        '
        'pnlDrawSeparator
        '
        Me.pnlDrawSeparator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDrawSeparator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDrawSeparator.Location = New System.Drawing.Point(0, 25)
        Me.pnlDrawSeparator.Name = "pnlDrawSeparator"
        Me.pnlDrawSeparator.Size = New System.Drawing.Size(780, 1)
        Me.pnlDrawSeparator.TabIndex = 1
        '
        'DrawToolStrip
        '
        Me.DrawToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DrawToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StripButtonZoomIn, Me.StripButtonZoomOut, Me.ToolStripButtonFitToScreen, Me.ToolStripButtonZoomToActual, Me.ToolStripSeparator6, Me.ToolstripButtonStageView, Me.ToolstripButtonActorView})
        Me.DrawToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.DrawToolStrip.Name = "DrawToolStrip"
        Me.DrawToolStrip.Size = New System.Drawing.Size(780, 25)
        Me.DrawToolStrip.TabIndex = 0
        Me.DrawToolStrip.Text = "ToolStrip1"
        '
        'StripButtonZoomIn
        '
        Me.StripButtonZoomIn.Image = CType(resources.GetObject("StripButtonZoomIn.Image"), System.Drawing.Image)
        Me.StripButtonZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StripButtonZoomIn.Name = "StripButtonZoomIn"
        Me.StripButtonZoomIn.Size = New System.Drawing.Size(72, 22)
        Me.StripButtonZoomIn.Text = "Zoom In"
        '
        'StripButtonZoomOut
        '
        Me.StripButtonZoomOut.Image = CType(resources.GetObject("StripButtonZoomOut.Image"), System.Drawing.Image)
        Me.StripButtonZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StripButtonZoomOut.Name = "StripButtonZoomOut"
        Me.StripButtonZoomOut.Size = New System.Drawing.Size(82, 22)
        Me.StripButtonZoomOut.Text = "Zoom Out"
        '
        'ToolStripButtonFitToScreen
        '
        Me.ToolStripButtonFitToScreen.Image = CType(resources.GetObject("ToolStripButtonFitToScreen.Image"), System.Drawing.Image)
        Me.ToolStripButtonFitToScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFitToScreen.Name = "ToolStripButtonFitToScreen"
        Me.ToolStripButtonFitToScreen.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripButtonFitToScreen.Text = "Fit To Screen"
        '
        'ToolStripButtonZoomToActual
        '
        Me.ToolStripButtonZoomToActual.Image = CType(resources.GetObject("ToolStripButtonZoomToActual.Image"), System.Drawing.Image)
        Me.ToolStripButtonZoomToActual.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomToActual.Name = "ToolStripButtonZoomToActual"
        Me.ToolStripButtonZoomToActual.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripButtonZoomToActual.Text = "Zoom To Actual Size"
        Me.ToolStripButtonZoomToActual.ToolTipText = "Zoom To Actual Size"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolstripButtonStageView
        '
        Me.ToolstripButtonStageView.Image = CType(resources.GetObject("ToolstripButtonStageView.Image"), System.Drawing.Image)
        Me.ToolstripButtonStageView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolstripButtonStageView.Name = "ToolstripButtonStageView"
        Me.ToolstripButtonStageView.Size = New System.Drawing.Size(84, 22)
        Me.ToolstripButtonStageView.Text = "Stage View"
        '
        'ToolstripButtonActorView
        '
        Me.ToolstripButtonActorView.Image = CType(resources.GetObject("ToolstripButtonActorView.Image"), System.Drawing.Image)
        Me.ToolstripButtonActorView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolstripButtonActorView.Name = "ToolstripButtonActorView"
        Me.ToolstripButtonActorView.Size = New System.Drawing.Size(84, 22)
        Me.ToolstripButtonActorView.Text = "Actor View"
        '
        'tabSpecification
        '
        Me.tabSpecification.Controls.Add(Me.TabPagePhaseSpecification)
        Me.tabSpecification.Controls.Add(Me.TabPageCostSpecification)
        Me.tabSpecification.Controls.Add(Me.TabPageStageIncome)
        Me.tabSpecification.Controls.Add(Me.TabPageWaterServices)
        Me.tabSpecification.Controls.Add(Me.TabPagePhaseInOut)
        Me.tabSpecification.Controls.Add(Me.TabPageSystemSummary)
        Me.tabSpecification.Controls.Add(Me.TabPageReportModelDefinition)
        Me.tabSpecification.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSpecification.ImageList = Me.TabImageList
        Me.tabSpecification.Location = New System.Drawing.Point(0, 0)
        Me.tabSpecification.Name = "tabSpecification"
        Me.tabSpecification.SelectedIndex = 0
        Me.tabSpecification.Size = New System.Drawing.Size(782, 265)
        Me.tabSpecification.TabIndex = 0
        '
        'TabPagePhaseSpecification
        '
        Me.TabPagePhaseSpecification.Controls.Add(Me.uctPhaseActorSpecificationNew)
        Me.TabPagePhaseSpecification.Controls.Add(Me.uctPhaseActorSpecification_OLD)
        Me.TabPagePhaseSpecification.Location = New System.Drawing.Point(4, 23)
        Me.TabPagePhaseSpecification.Name = "TabPagePhaseSpecification"
        Me.TabPagePhaseSpecification.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePhaseSpecification.Size = New System.Drawing.Size(774, 238)
        Me.TabPagePhaseSpecification.TabIndex = 5
        Me.TabPagePhaseSpecification.Text = "Specification"
        Me.TabPagePhaseSpecification.UseVisualStyleBackColor = True
        '
        'TabPageCostSpecification
        '
        Me.TabPageCostSpecification.Controls.Add(Me.uctFinancialCost)
        Me.TabPageCostSpecification.Location = New System.Drawing.Point(4, 23)
        Me.TabPageCostSpecification.Name = "TabPageCostSpecification"
        Me.TabPageCostSpecification.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageCostSpecification.Size = New System.Drawing.Size(774, 238)
        Me.TabPageCostSpecification.TabIndex = 7
        Me.TabPageCostSpecification.Text = "Financial Cost"
        Me.TabPageCostSpecification.UseVisualStyleBackColor = True
        '
        'TabPageStageIncome
        '
        Me.TabPageStageIncome.Controls.Add(Me.uctPhaseIncome)
        Me.TabPageStageIncome.Location = New System.Drawing.Point(4, 23)
        Me.TabPageStageIncome.Name = "TabPageStageIncome"
        Me.TabPageStageIncome.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageStageIncome.Size = New System.Drawing.Size(774, 238)
        Me.TabPageStageIncome.TabIndex = 8
        Me.TabPageStageIncome.Text = "Income"
        Me.TabPageStageIncome.UseVisualStyleBackColor = True
        '
        'TabPageWaterServices
        '
        Me.TabPageWaterServices.Controls.Add(Me.uctWaterServices)
        Me.TabPageWaterServices.Location = New System.Drawing.Point(4, 23)
        Me.TabPageWaterServices.Name = "TabPageWaterServices"
        Me.TabPageWaterServices.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageWaterServices.Size = New System.Drawing.Size(774, 238)
        Me.TabPageWaterServices.TabIndex = 9
        Me.TabPageWaterServices.Text = "Water Services"
        Me.TabPageWaterServices.UseVisualStyleBackColor = True
        '
        'TabPagePhaseInOut
        '
        Me.TabPagePhaseInOut.Controls.Add(Me.uctPhaseInOut)
        Me.TabPagePhaseInOut.Location = New System.Drawing.Point(4, 23)
        Me.TabPagePhaseInOut.Name = "TabPagePhaseInOut"
        Me.TabPagePhaseInOut.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePhaseInOut.Size = New System.Drawing.Size(774, 238)
        Me.TabPagePhaseInOut.TabIndex = 10
        Me.TabPagePhaseInOut.Text = "Stage Input-Output"
        Me.TabPagePhaseInOut.UseVisualStyleBackColor = True
        '
        'TabPageSystemSummary
        '
        Me.TabPageSystemSummary.Controls.Add(Me.uctSystemSummary)
        Me.TabPageSystemSummary.Location = New System.Drawing.Point(4, 23)
        Me.TabPageSystemSummary.Name = "TabPageSystemSummary"
        Me.TabPageSystemSummary.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSystemSummary.Size = New System.Drawing.Size(774, 238)
        Me.TabPageSystemSummary.TabIndex = 11
        Me.TabPageSystemSummary.Text = "Summary"
        Me.TabPageSystemSummary.UseVisualStyleBackColor = True
        '
        'TabPageReportModelDefinition
        '
        Me.TabPageReportModelDefinition.Controls.Add(Me.uctReportModelDefinition)
        Me.TabPageReportModelDefinition.Location = New System.Drawing.Point(4, 23)
        Me.TabPageReportModelDefinition.Name = "TabPageReportModelDefinition"
        Me.TabPageReportModelDefinition.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageReportModelDefinition.Size = New System.Drawing.Size(774, 238)
        Me.TabPageReportModelDefinition.TabIndex = 12
        Me.TabPageReportModelDefinition.Text = "Model Definition"
        Me.TabPageReportModelDefinition.UseVisualStyleBackColor = True
        '
        'TabImageList
        '
        Me.TabImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.TabImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.TabImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'SplitContainerVerticalRight
        '
        Me.SplitContainerVerticalRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerVerticalRight.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerVerticalRight.Name = "SplitContainerVerticalRight"
        Me.SplitContainerVerticalRight.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerVerticalRight.Panel1
        '
        Me.SplitContainerVerticalRight.Panel1.Controls.Add(Me.tabExplorer)
        Me.SplitContainerVerticalRight.Panel1.Controls.Add(Me.lblExplorer)
        '
        'SplitContainerVerticalRight.Panel2
        '
        Me.SplitContainerVerticalRight.Panel2.Controls.Add(Me.PropertyGrid)
        Me.SplitContainerVerticalRight.Panel2.Controls.Add(Me.lblProperties)
        Me.SplitContainerVerticalRight.Panel2.Controls.Add(Me.pnlDescription)
        Me.SplitContainerVerticalRight.Size = New System.Drawing.Size(234, 552)
        Me.SplitContainerVerticalRight.SplitterDistance = 124
        Me.SplitContainerVerticalRight.TabIndex = 0
        '
        'tabExplorer
        '
        Me.tabExplorer.Controls.Add(Me.tabActors)
        Me.tabExplorer.Controls.Add(Me.tabExplorerPhases)
        Me.tabExplorer.Controls.Add(Me.tabResources)
        Me.tabExplorer.Controls.Add(Me.TabExplorerOverview)
        Me.tabExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabExplorer.Location = New System.Drawing.Point(0, 21)
        Me.tabExplorer.Name = "tabExplorer"
        Me.tabExplorer.SelectedIndex = 0
        Me.tabExplorer.Size = New System.Drawing.Size(234, 103)
        Me.tabExplorer.TabIndex = 2
        '
        'tabActors
        '
        Me.tabActors.AutoScroll = True
        Me.tabActors.Controls.Add(Me.trvActors)
        Me.tabActors.Controls.Add(Me.ActorsToolstrip)
        Me.tabActors.Location = New System.Drawing.Point(4, 22)
        Me.tabActors.Name = "tabActors"
        Me.tabActors.Padding = New System.Windows.Forms.Padding(3)
        Me.tabActors.Size = New System.Drawing.Size(226, 77)
        Me.tabActors.TabIndex = 5
        Me.tabActors.Text = "Actors"
        Me.tabActors.UseVisualStyleBackColor = True
        '
        'trvActors
        '
        Me.trvActors.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvActors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvActors.HideSelection = False
        Me.trvActors.HotTracking = True
        Me.trvActors.ImageIndex = 0
        Me.trvActors.ImageList = Me.TreeNodeImageList
        Me.trvActors.Location = New System.Drawing.Point(3, 28)
        Me.trvActors.Name = "trvActors"
        Me.trvActors.SelectedImageIndex = 0
        Me.trvActors.ShowLines = False
        Me.trvActors.Size = New System.Drawing.Size(220, 46)
        Me.trvActors.TabIndex = 5
        '
        'ActorsToolstrip
        '
        Me.ActorsToolstrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ActorsToolstrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StripButtonNewActor, Me.StripButtonDeleteActor})
        Me.ActorsToolstrip.Location = New System.Drawing.Point(3, 3)
        Me.ActorsToolstrip.Name = "ActorsToolstrip"
        Me.ActorsToolstrip.Size = New System.Drawing.Size(220, 25)
        Me.ActorsToolstrip.TabIndex = 4
        Me.ActorsToolstrip.Text = "ToolStrip1"
        '
        'StripButtonNewActor
        '
        Me.StripButtonNewActor.Image = CType(resources.GetObject("StripButtonNewActor.Image"), System.Drawing.Image)
        Me.StripButtonNewActor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StripButtonNewActor.Name = "StripButtonNewActor"
        Me.StripButtonNewActor.Size = New System.Drawing.Size(51, 22)
        Me.StripButtonNewActor.Text = "New"
        Me.StripButtonNewActor.ToolTipText = "New Actor"
        '
        'StripButtonDeleteActor
        '
        Me.StripButtonDeleteActor.Image = CType(resources.GetObject("StripButtonDeleteActor.Image"), System.Drawing.Image)
        Me.StripButtonDeleteActor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StripButtonDeleteActor.Name = "StripButtonDeleteActor"
        Me.StripButtonDeleteActor.Size = New System.Drawing.Size(60, 22)
        Me.StripButtonDeleteActor.Text = "Delete"
        Me.StripButtonDeleteActor.ToolTipText = "Delete Selected Actor"
        '
        'tabExplorerPhases
        '
        Me.tabExplorerPhases.AutoScroll = True
        Me.tabExplorerPhases.Controls.Add(Me.trvPhases)
        Me.tabExplorerPhases.Location = New System.Drawing.Point(4, 22)
        Me.tabExplorerPhases.Name = "tabExplorerPhases"
        Me.tabExplorerPhases.Size = New System.Drawing.Size(226, 77)
        Me.tabExplorerPhases.TabIndex = 3
        Me.tabExplorerPhases.Text = "Stages"
        Me.tabExplorerPhases.UseVisualStyleBackColor = True
        '
        'trvPhases
        '
        Me.trvPhases.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvPhases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvPhases.HideSelection = False
        Me.trvPhases.HotTracking = True
        Me.trvPhases.ImageIndex = 0
        Me.trvPhases.ImageList = Me.TreeNodeImageList
        Me.trvPhases.Location = New System.Drawing.Point(0, 0)
        Me.trvPhases.Name = "trvPhases"
        Me.trvPhases.SelectedImageIndex = 0
        Me.trvPhases.ShowLines = False
        Me.trvPhases.Size = New System.Drawing.Size(226, 77)
        Me.trvPhases.TabIndex = 3
        '
        'tabResources
        '
        Me.tabResources.AutoScroll = True
        Me.tabResources.Controls.Add(Me.btnEditResources)
        Me.tabResources.Controls.Add(Me.trvResources)
        Me.tabResources.Location = New System.Drawing.Point(4, 22)
        Me.tabResources.Name = "tabResources"
        Me.tabResources.Padding = New System.Windows.Forms.Padding(3)
        Me.tabResources.Size = New System.Drawing.Size(226, 77)
        Me.tabResources.TabIndex = 6
        Me.tabResources.Text = "Resources"
        Me.tabResources.UseVisualStyleBackColor = True
        '
        'btnEditResources
        '
        Me.btnEditResources.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnEditResources.Location = New System.Drawing.Point(3, 51)
        Me.btnEditResources.Name = "btnEditResources"
        Me.btnEditResources.Size = New System.Drawing.Size(220, 23)
        Me.btnEditResources.TabIndex = 1
        Me.btnEditResources.Text = "Modify"
        Me.btnEditResources.UseVisualStyleBackColor = True
        '
        'trvResources
        '
        Me.trvResources.AllowDrop = True
        Me.trvResources.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvResources.Location = New System.Drawing.Point(3, 3)
        Me.trvResources.Name = "trvResources"
        Me.trvResources.Size = New System.Drawing.Size(220, 71)
        Me.trvResources.TabIndex = 0
        '
        'TabExplorerOverview
        '
        Me.TabExplorerOverview.Controls.Add(Me.OverviewModel)
        Me.TabExplorerOverview.Location = New System.Drawing.Point(4, 22)
        Me.TabExplorerOverview.Name = "TabExplorerOverview"
        Me.TabExplorerOverview.Padding = New System.Windows.Forms.Padding(3)
        Me.TabExplorerOverview.Size = New System.Drawing.Size(226, 77)
        Me.TabExplorerOverview.TabIndex = 4
        Me.TabExplorerOverview.Text = "Overview"
        Me.TabExplorerOverview.UseVisualStyleBackColor = True
        '
        'OverviewModel
        '
        Me.OverviewModel.DiagramView = Nothing
        Me.OverviewModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OverviewModel.Location = New System.Drawing.Point(3, 3)
        Me.OverviewModel.Name = "OverviewModel"
        Me.OverviewModel.Size = New System.Drawing.Size(220, 71)
        Me.OverviewModel.TabIndex = 0
        Me.OverviewModel.Text = "Overview Model"
        '
        'lblExplorer
        '
        Me.lblExplorer.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblExplorer.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblExplorer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblExplorer.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblExplorer.Location = New System.Drawing.Point(0, 0)
        Me.lblExplorer.Name = "lblExplorer"
        Me.lblExplorer.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.lblExplorer.Size = New System.Drawing.Size(234, 21)
        Me.lblExplorer.TabIndex = 2
        Me.lblExplorer.Text = "Model Explorer"
        '
        'PropertyGrid
        '
        Me.PropertyGrid.BackColor = System.Drawing.SystemColors.Control
        Me.PropertyGrid.CommandsBackColor = System.Drawing.SystemColors.Control
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 21)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.Size = New System.Drawing.Size(234, 282)
        Me.PropertyGrid.TabIndex = 0
        '
        'lblProperties
        '
        Me.lblProperties.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblProperties.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblProperties.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblProperties.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblProperties.Location = New System.Drawing.Point(0, 0)
        Me.lblProperties.Name = "lblProperties"
        Me.lblProperties.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.lblProperties.Size = New System.Drawing.Size(234, 21)
        Me.lblProperties.TabIndex = 3
        Me.lblProperties.Text = "Properties"
        '
        'pnlDescription
        '
        Me.pnlDescription.Controls.Add(Me.txtDescription)
        Me.pnlDescription.Controls.Add(Me.lblDescription)
        Me.pnlDescription.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDescription.Location = New System.Drawing.Point(0, 303)
        Me.pnlDescription.Name = "pnlDescription"
        Me.pnlDescription.Size = New System.Drawing.Size(234, 121)
        Me.pnlDescription.TabIndex = 2
        '
        'txtDescription
        '
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescription.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtDescription.Location = New System.Drawing.Point(0, 42)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(234, 79)
        Me.txtDescription.TabIndex = 1
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblDescription.Location = New System.Drawing.Point(0, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.lblDescription.Size = New System.Drawing.Size(234, 21)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StripButtonOpen, Me.StripButtonSave, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(55, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'StripButtonOpen
        '
        Me.StripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StripButtonOpen.Image = CType(resources.GetObject("StripButtonOpen.Image"), System.Drawing.Image)
        Me.StripButtonOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StripButtonOpen.Name = "StripButtonOpen"
        Me.StripButtonOpen.Size = New System.Drawing.Size(23, 22)
        Me.StripButtonOpen.Text = "Open"
        Me.StripButtonOpen.ToolTipText = "Open Model"
        '
        'StripButtonSave
        '
        Me.StripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StripButtonSave.Image = CType(resources.GetObject("StripButtonSave.Image"), System.Drawing.Image)
        Me.StripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StripButtonSave.Name = "StripButtonSave"
        Me.StripButtonSave.Size = New System.Drawing.Size(23, 22)
        Me.StripButtonSave.Text = "Save"
        Me.StripButtonSave.ToolTipText = "Save Model"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'DiagramActors
        '
        Me.DiagramActors.AllowSplitLinks = True
        Me.DiagramActors.BackBrush = New MindFusion.Drawing.SolidBrush("#FFFFFFFF")
        Me.DiagramActors.CellFrameStyle = CType(1, MindFusion.Diagramming.CellFrameStyle)
        Me.DiagramActors.ContainerCaption = ""
        Me.DiagramActors.HitTestPriority = CType(0, MindFusion.Diagramming.HitTestPriority)
        Me.DiagramActors.LinkBrush = New MindFusion.Drawing.SolidBrush("#FF4682B4")
        Me.DiagramActors.LinkHeadShape = MindFusion.Diagramming.Shape.FromId("Triangle")
        Me.DiagramActors.LinkHeadShapeSize = 3.0!
        Me.DiagramActors.ShowGrid = True
        '
        'uctPhaseActorSpecificationNew
        '
        Me.uctPhaseActorSpecificationNew.AutoScroll = True
        Me.uctPhaseActorSpecificationNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctPhaseActorSpecificationNew.Location = New System.Drawing.Point(3, 3)
        Me.uctPhaseActorSpecificationNew.Name = "uctPhaseActorSpecificationNew"
        Me.uctPhaseActorSpecificationNew.Size = New System.Drawing.Size(768, 232)
        Me.uctPhaseActorSpecificationNew.TabIndex = 3
        '
        'uctPhaseActorSpecification_OLD
        '
        Me.uctPhaseActorSpecification_OLD.AutoScroll = True
        Me.uctPhaseActorSpecification_OLD.Location = New System.Drawing.Point(8, 18)
        Me.uctPhaseActorSpecification_OLD.Name = "uctPhaseActorSpecification_OLD"
        Me.uctPhaseActorSpecification_OLD.Size = New System.Drawing.Size(174, 29)
        Me.uctPhaseActorSpecification_OLD.TabIndex = 2
        '
        'uctFinancialCost
        '
        Me.uctFinancialCost.AutoScroll = True
        Me.uctFinancialCost.Location = New System.Drawing.Point(776, 22)
        Me.uctFinancialCost.Name = "uctFinancialCost"
        Me.uctFinancialCost.Size = New System.Drawing.Size(863, 504)
        Me.uctFinancialCost.TabIndex = 0
        '
        'uctPhaseIncome
        '
        Me.uctPhaseIncome.AutoScroll = True
        Me.uctPhaseIncome.Location = New System.Drawing.Point(228, 21)
        Me.uctPhaseIncome.Name = "uctPhaseIncome"
        Me.uctPhaseIncome.Size = New System.Drawing.Size(941, 501)
        Me.uctPhaseIncome.TabIndex = 0
        '
        'uctWaterServices
        '
        Me.uctWaterServices.AutoScroll = True
        Me.uctWaterServices.AutoSize = True
        Me.uctWaterServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctWaterServices.Location = New System.Drawing.Point(3, 3)
        Me.uctWaterServices.Name = "uctWaterServices"
        Me.uctWaterServices.Size = New System.Drawing.Size(768, 232)
        Me.uctWaterServices.TabIndex = 0
        '
        'uctPhaseInOut
        '
        Me.uctPhaseInOut.AutoScroll = True
        Me.uctPhaseInOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctPhaseInOut.Location = New System.Drawing.Point(3, 3)
        Me.uctPhaseInOut.Name = "uctPhaseInOut"
        Me.uctPhaseInOut.Size = New System.Drawing.Size(768, 232)
        Me.uctPhaseInOut.TabIndex = 0
        '
        'uctSystemSummary
        '
        Me.uctSystemSummary.AutoScroll = True
        Me.uctSystemSummary.Location = New System.Drawing.Point(325, 15)
        Me.uctSystemSummary.Name = "uctSystemSummary"
        Me.uctSystemSummary.Size = New System.Drawing.Size(498, 362)
        Me.uctSystemSummary.TabIndex = 0
        '
        'uctReportModelDefinition
        '
        Me.uctReportModelDefinition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctReportModelDefinition.Location = New System.Drawing.Point(3, 3)
        Me.uctReportModelDefinition.Name = "uctReportModelDefinition"
        Me.uctReportModelDefinition.Size = New System.Drawing.Size(768, 232)
        Me.uctReportModelDefinition.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 623)
        Me.Controls.Add(Me.ToolStripContainer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "EVAT"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStripContainer.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer.ResumeLayout(False)
        Me.ToolStripContainer.PerformLayout()
        Me.SplitContainerHorizontal.Panel1.ResumeLayout(False)
        Me.SplitContainerHorizontal.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerHorizontal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerHorizontal.ResumeLayout(False)
        Me.SplitContainerVerticalContent.Panel1.ResumeLayout(False)
        Me.SplitContainerVerticalContent.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerVerticalContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerVerticalContent.ResumeLayout(False)
        Me.pnlDraw.ResumeLayout(False)
        Me.pnlDraw.PerformLayout()
        Me.DrawToolStrip.ResumeLayout(False)
        Me.DrawToolStrip.PerformLayout()
        Me.tabSpecification.ResumeLayout(False)
        Me.TabPagePhaseSpecification.ResumeLayout(False)
        Me.TabPageCostSpecification.ResumeLayout(False)
        Me.TabPageStageIncome.ResumeLayout(False)
        Me.TabPageWaterServices.ResumeLayout(False)
        Me.TabPageWaterServices.PerformLayout()
        Me.TabPagePhaseInOut.ResumeLayout(False)
        Me.TabPageSystemSummary.ResumeLayout(False)
        Me.TabPageReportModelDefinition.ResumeLayout(False)
        Me.SplitContainerVerticalRight.Panel1.ResumeLayout(False)
        Me.SplitContainerVerticalRight.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerVerticalRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerVerticalRight.ResumeLayout(False)
        Me.tabExplorer.ResumeLayout(False)
        Me.tabActors.ResumeLayout(False)
        Me.tabActors.PerformLayout()
        Me.ActorsToolstrip.ResumeLayout(False)
        Me.ActorsToolstrip.PerformLayout()
        Me.tabExplorerPhases.ResumeLayout(False)
        Me.tabResources.ResumeLayout(False)
        Me.TabExplorerOverview.ResumeLayout(False)
        Me.pnlDescription.ResumeLayout(False)
        Me.pnlDescription.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
