<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents ToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents TreeNodeImageList As System.Windows.Forms.ImageList
    Friend WithEvents DrawToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Diagram As MindFusion.Diagramming.Diagram
    Friend WithEvents SplitContainerHorizontal As System.Windows.Forms.SplitContainer
    Friend WithEvents DiagramView As MindFusion.Diagramming.WinForms.DiagramView
    Friend WithEvents SplitContainerVerticalRight As System.Windows.Forms.SplitContainer
    Friend WithEvents PropertyGrid As System.Windows.Forms.PropertyGrid
    Friend WithEvents lblExplorer As System.Windows.Forms.Label
    Friend WithEvents lblProperties As System.Windows.Forms.Label
    Friend WithEvents pnlDraw As System.Windows.Forms.Panel
    Friend WithEvents MenuItemFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainerVerticalContent As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlDrawSeparator As System.Windows.Forms.Panel
    Friend WithEvents StripButtonZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents StripButtonZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tabSpecification As System.Windows.Forms.TabControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StripButtonOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents StripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemShowGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSnapToGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGridSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemZoomToFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoomToActualSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemZoomLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonFitToScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuItemEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonZoomToActual As System.Windows.Forms.ToolStripButton
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents pnlDescription As System.Windows.Forms.Panel
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents MenuItemSeparatorFile2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemEditSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ModelOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabImageList As System.Windows.Forms.ImageList

    Friend WithEvents tabExplorer As System.Windows.Forms.TabControl
    Friend WithEvents tabExplorerPhases As System.Windows.Forms.TabPage
    Friend WithEvents trvPhases As System.Windows.Forms.TreeView

    Friend WithEvents TabExplorerOverview As System.Windows.Forms.TabPage
    Friend WithEvents OverviewModel As MindFusion.Diagramming.WinForms.Overview

    Friend WithEvents tabActors As System.Windows.Forms.TabPage
    Friend WithEvents ActorsToolstrip As System.Windows.Forms.ToolStrip
    Friend WithEvents StripButtonNewActor As System.Windows.Forms.ToolStripButton
    Friend WithEvents StripButtonDeleteActor As System.Windows.Forms.ToolStripButton
    Friend WithEvents trvActors As System.Windows.Forms.TreeView

    Friend WithEvents TabPagePhaseSpecification As System.Windows.Forms.TabPage
    Friend WithEvents uctPhaseActorSpecification_OLD As uctPhaseActorSpecification
    Friend WithEvents TabPageCostSpecification As System.Windows.Forms.TabPage
    Friend WithEvents uctFinancialCost As uctPhaseFinancialCost
    Friend WithEvents TabPageStageIncome As System.Windows.Forms.TabPage
    Friend WithEvents uctPhaseIncome As uctPhaseIncome
    Friend WithEvents tabResources As System.Windows.Forms.TabPage

    Friend WithEvents trvResources As System.Windows.Forms.TreeView
    Friend WithEvents ToolstripButtonStageView As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolstripButtonActorView As System.Windows.Forms.ToolStripButton
    Friend WithEvents DiagramActors As MindFusion.Diagramming.Diagram
    Friend WithEvents TabPageWaterServices As System.Windows.Forms.TabPage
    Friend WithEvents uctWaterServices As uctWaterServices
    Friend WithEvents TabPagePhaseInOut As System.Windows.Forms.TabPage
    Friend WithEvents uctPhaseInOut As uctPhaseInOut
    Friend WithEvents uctPhaseActorSpecificationNew As uctPhaseActorSpecificationNew
    Friend WithEvents TabPageSystemSummary As System.Windows.Forms.TabPage
    Friend WithEvents uctSystemSummary As uctSystemSummary
    Friend WithEvents btnEditResources As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabPageReportModelDefinition As System.Windows.Forms.TabPage
    Friend WithEvents uctReportModelDefinition As uctReport
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemPrintModelDiagram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemPrintModelDefinition As Windows.Forms.ToolStripMenuItem
End Class
