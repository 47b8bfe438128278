<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctSystemSummary
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlSummary = New System.Windows.Forms.Panel()
        Me.btnExportSummary = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblValueAddedValue = New System.Windows.Forms.Label()
        Me.lblValueAdded = New System.Windows.Forms.Label()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.grdSummaryStages = New DevExpress.XtraGrid.GridControl()
        Me.grdViewSummaryStages = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colStage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStageInvestmentCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStageOpAndMaintCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStageIncome = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCashFlow = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdSummaryActors = New DevExpress.XtraGrid.GridControl()
        Me.grdViewSummaryActors = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colActor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colActorInvestmentCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colActorOpAndMaintCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colActorIncome = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRevWater = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colActorNetEconOutput = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlSummary.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grdSummaryStages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewSummaryStages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSummaryActors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewSummaryActors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSummary
        '
        Me.pnlSummary.AllowDrop = True
        Me.pnlSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSummary.Controls.Add(Me.btnExportSummary)
        Me.pnlSummary.Controls.Add(Me.Panel1)
        Me.pnlSummary.Controls.Add(Me.lblSummary)
        Me.pnlSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSummary.Location = New System.Drawing.Point(0, 0)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(498, 58)
        Me.pnlSummary.TabIndex = 11
        '
        'btnExportSummary
        '
        Me.btnExportSummary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportSummary.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnExportSummary.BackgroundImage = Global.My.Resources.Resources.ExportTable
        Me.btnExportSummary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnExportSummary.FlatAppearance.BorderSize = 0
        Me.btnExportSummary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportSummary.ForeColor = System.Drawing.Color.Transparent
        Me.btnExportSummary.Location = New System.Drawing.Point(478, 0)
        Me.btnExportSummary.Name = "btnExportSummary"
        Me.btnExportSummary.Size = New System.Drawing.Size(16, 18)
        Me.btnExportSummary.TabIndex = 3
        Me.btnExportSummary.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblValueAddedValue)
        Me.Panel1.Controls.Add(Me.lblValueAdded)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(496, 38)
        Me.Panel1.TabIndex = 2
        '
        'lblValueAddedValue
        '
        Me.lblValueAddedValue.AutoSize = True
        Me.lblValueAddedValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValueAddedValue.Location = New System.Drawing.Point(468, 14)
        Me.lblValueAddedValue.Name = "lblValueAddedValue"
        Me.lblValueAddedValue.Size = New System.Drawing.Size(25, 13)
        Me.lblValueAddedValue.TabIndex = 21
        Me.lblValueAddedValue.Text = "      "
        '
        'lblValueAdded
        '
        Me.lblValueAdded.AutoSize = True
        Me.lblValueAdded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValueAdded.Location = New System.Drawing.Point(21, 14)
        Me.lblValueAdded.Name = "lblValueAdded"
        Me.lblValueAdded.Size = New System.Drawing.Size(190, 13)
        Me.lblValueAdded.TabIndex = 12
        Me.lblValueAdded.Text = "Total Value Added from Water Use (€):"
        '
        'lblSummary
        '
        Me.lblSummary.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblSummary.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblSummary.Location = New System.Drawing.Point(0, 0)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(496, 18)
        Me.lblSummary.TabIndex = 1
        Me.lblSummary.Text = "Summary"
        '
        'grdSummaryStages
        '
        Me.grdSummaryStages.Location = New System.Drawing.Point(3, 22)
        Me.grdSummaryStages.MainView = Me.grdViewSummaryStages
        Me.grdSummaryStages.Name = "grdSummaryStages"
        Me.grdSummaryStages.Size = New System.Drawing.Size(395, 156)
        Me.grdSummaryStages.TabIndex = 21
        Me.grdSummaryStages.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewSummaryStages})
        '
        'grdViewSummaryStages
        '
        Me.grdViewSummaryStages.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colStage, Me.colStageInvestmentCost, Me.colStageOpAndMaintCost, Me.colStageIncome, Me.colCashFlow})
        Me.grdViewSummaryStages.GridControl = Me.grdSummaryStages
        Me.grdViewSummaryStages.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalInvestmentCost", Me.colStageInvestmentCost, "n2"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalOpAndMaintCOst", Me.colStageOpAndMaintCost, "n2"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "TotalIncome", Me.colStageIncome, "n2")})
        Me.grdViewSummaryStages.Name = "grdViewSummaryStages"
        Me.grdViewSummaryStages.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click
        Me.grdViewSummaryStages.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewSummaryStages.OptionsCustomization.AllowFilter = False
        Me.grdViewSummaryStages.OptionsCustomization.AllowGroup = False
        Me.grdViewSummaryStages.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewSummaryStages.OptionsSelection.MultiSelect = True
        Me.grdViewSummaryStages.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewSummaryStages.OptionsView.ColumnAutoWidth = False
        Me.grdViewSummaryStages.OptionsView.ShowFooter = True
        Me.grdViewSummaryStages.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewSummaryStages.OptionsView.ShowGroupPanel = False
        '
        'colStage
        '
        Me.colStage.AppearanceHeader.Options.UseTextOptions = True
        Me.colStage.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colStage.Caption = "Stage"
        Me.colStage.DisplayFormat.FormatString = "N2"
        Me.colStage.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colStage.FieldName = "Stage"
        Me.colStage.Name = "colStage"
        Me.colStage.OptionsColumn.AllowEdit = False
        Me.colStage.OptionsColumn.ReadOnly = True
        Me.colStage.Visible = True
        Me.colStage.VisibleIndex = 0
        Me.colStage.Width = 140
        '
        'colStageInvestmentCost
        '
        Me.colStageInvestmentCost.AppearanceHeader.Options.UseTextOptions = True
        Me.colStageInvestmentCost.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colStageInvestmentCost.Caption = "Annual Equivalent Investment Cost (€/yr)"
        Me.colStageInvestmentCost.DisplayFormat.FormatString = "N2"
        Me.colStageInvestmentCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colStageInvestmentCost.FieldName = "StageInvestmentCost"
        Me.colStageInvestmentCost.Name = "colStageInvestmentCost"
        Me.colStageInvestmentCost.OptionsColumn.AllowEdit = False
        Me.colStageInvestmentCost.OptionsColumn.ReadOnly = True
        Me.colStageInvestmentCost.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "StageInvestmentCost", " {0:n2}")})
        Me.colStageInvestmentCost.Visible = True
        Me.colStageInvestmentCost.VisibleIndex = 1
        Me.colStageInvestmentCost.Width = 120
        '
        'colStageOpAndMaintCost
        '
        Me.colStageOpAndMaintCost.AppearanceHeader.Options.UseTextOptions = True
        Me.colStageOpAndMaintCost.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colStageOpAndMaintCost.Caption = "Annual O&M Cost (€/yr)"
        Me.colStageOpAndMaintCost.DisplayFormat.FormatString = "N2"
        Me.colStageOpAndMaintCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colStageOpAndMaintCost.FieldName = "StageOpAndMaintCost"
        Me.colStageOpAndMaintCost.Name = "colStageOpAndMaintCost"
        Me.colStageOpAndMaintCost.OptionsColumn.AllowEdit = False
        Me.colStageOpAndMaintCost.OptionsColumn.ReadOnly = True
        Me.colStageOpAndMaintCost.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "StageOpAndMaintCost", " {0:n2}")})
        Me.colStageOpAndMaintCost.Visible = True
        Me.colStageOpAndMaintCost.VisibleIndex = 2
        Me.colStageOpAndMaintCost.Width = 100
        '
        'colStageIncome
        '
        Me.colStageIncome.AppearanceHeader.Options.UseTextOptions = True
        Me.colStageIncome.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colStageIncome.Caption = "Annual Gross Income (€/yr)"
        Me.colStageIncome.DisplayFormat.FormatString = "N2"
        Me.colStageIncome.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colStageIncome.FieldName = "StageIncome"
        Me.colStageIncome.Name = "colStageIncome"
        Me.colStageIncome.OptionsColumn.AllowEdit = False
        Me.colStageIncome.OptionsColumn.ReadOnly = True
        Me.colStageIncome.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "StageIncome", " {0:n2}")})
        Me.colStageIncome.Visible = True
        Me.colStageIncome.VisibleIndex = 3
        Me.colStageIncome.Width = 100
        '
        'colCashFlow
        '
        Me.colCashFlow.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.colCashFlow.AppearanceCell.Options.UseFont = True
        Me.colCashFlow.AppearanceHeader.Options.UseTextOptions = True
        Me.colCashFlow.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCashFlow.Caption = "Net Cash Flow (€/yr)"
        Me.colCashFlow.DisplayFormat.FormatString = "N2"
        Me.colCashFlow.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCashFlow.FieldName = "StageNetIncome"
        Me.colCashFlow.Name = "colCashFlow"
        Me.colCashFlow.OptionsColumn.AllowEdit = False
        Me.colCashFlow.OptionsColumn.ReadOnly = True
        Me.colCashFlow.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "StageNetIncome", " {0:n2}")})
        Me.colCashFlow.Visible = True
        Me.colCashFlow.VisibleIndex = 4
        Me.colCashFlow.Width = 140
        '
        'grdSummaryActors
        '
        Me.grdSummaryActors.Location = New System.Drawing.Point(0, 0)
        Me.grdSummaryActors.MainView = Me.grdViewSummaryActors
        Me.grdSummaryActors.Name = "grdSummaryActors"
        Me.grdSummaryActors.Size = New System.Drawing.Size(395, 156)
        Me.grdSummaryActors.TabIndex = 22
        Me.grdSummaryActors.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewSummaryActors})
        '
        'grdViewSummaryActors
        '
        Me.grdViewSummaryActors.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colActor, Me.colActorInvestmentCost, Me.colActorOpAndMaintCost, Me.colActorIncome, Me.colRevWater, Me.colActorNetEconOutput})
        Me.grdViewSummaryActors.GridControl = Me.grdSummaryActors
        Me.grdViewSummaryActors.Name = "grdViewSummaryActors"
        Me.grdViewSummaryActors.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click
        Me.grdViewSummaryActors.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewSummaryActors.OptionsCustomization.AllowFilter = False
        Me.grdViewSummaryActors.OptionsCustomization.AllowGroup = False
        Me.grdViewSummaryActors.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewSummaryActors.OptionsSelection.MultiSelect = True
        Me.grdViewSummaryActors.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewSummaryActors.OptionsView.ColumnAutoWidth = False
        Me.grdViewSummaryActors.OptionsView.ShowFooter = True
        Me.grdViewSummaryActors.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewSummaryActors.OptionsView.ShowGroupPanel = False
        '
        'colActor
        '
        Me.colActor.AppearanceHeader.Options.UseTextOptions = True
        Me.colActor.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colActor.Caption = "Actor"
        Me.colActor.FieldName = "Actor"
        Me.colActor.Name = "colActor"
        Me.colActor.OptionsColumn.AllowEdit = False
        Me.colActor.OptionsColumn.ReadOnly = True
        Me.colActor.Visible = True
        Me.colActor.VisibleIndex = 0
        Me.colActor.Width = 140
        '
        'colActorInvestmentCost
        '
        Me.colActorInvestmentCost.AppearanceHeader.Options.UseTextOptions = True
        Me.colActorInvestmentCost.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colActorInvestmentCost.Caption = "Annual Equivalent Investment Cost (€/yr)"
        Me.colActorInvestmentCost.DisplayFormat.FormatString = "N2"
        Me.colActorInvestmentCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colActorInvestmentCost.FieldName = "ActorInvestmentCost"
        Me.colActorInvestmentCost.Name = "colActorInvestmentCost"
        Me.colActorInvestmentCost.OptionsColumn.AllowEdit = False
        Me.colActorInvestmentCost.OptionsColumn.ReadOnly = True
        Me.colActorInvestmentCost.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "ActorInvestmentCost", " {0:n2}")})
        Me.colActorInvestmentCost.Visible = True
        Me.colActorInvestmentCost.VisibleIndex = 1
        Me.colActorInvestmentCost.Width = 120
        '
        'colActorOpAndMaintCost
        '
        Me.colActorOpAndMaintCost.AppearanceHeader.Options.UseTextOptions = True
        Me.colActorOpAndMaintCost.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colActorOpAndMaintCost.Caption = "Annual O&M Cost (€/yr)"
        Me.colActorOpAndMaintCost.DisplayFormat.FormatString = "N2"
        Me.colActorOpAndMaintCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colActorOpAndMaintCost.FieldName = "ActorOpAndMaintCost"
        Me.colActorOpAndMaintCost.Name = "colActorOpAndMaintCost"
        Me.colActorOpAndMaintCost.OptionsColumn.AllowEdit = False
        Me.colActorOpAndMaintCost.OptionsColumn.ReadOnly = True
        Me.colActorOpAndMaintCost.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "ActorOpAndMaintCost", " {0:n2}")})
        Me.colActorOpAndMaintCost.Visible = True
        Me.colActorOpAndMaintCost.VisibleIndex = 2
        Me.colActorOpAndMaintCost.Width = 100
        '
        'colActorIncome
        '
        Me.colActorIncome.AppearanceHeader.Options.UseTextOptions = True
        Me.colActorIncome.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colActorIncome.Caption = "Gross Income (€/yr)"
        Me.colActorIncome.DisplayFormat.FormatString = "N2"
        Me.colActorIncome.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colActorIncome.FieldName = "ActorIncome"
        Me.colActorIncome.Name = "colActorIncome"
        Me.colActorIncome.OptionsColumn.AllowEdit = False
        Me.colActorIncome.OptionsColumn.ReadOnly = True
        Me.colActorIncome.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "ActorIncome", " {0:n2}")})
        Me.colActorIncome.Visible = True
        Me.colActorIncome.VisibleIndex = 3
        Me.colActorIncome.Width = 100
        '
        'colRevWater
        '
        Me.colRevWater.AppearanceHeader.Options.UseTextOptions = True
        Me.colRevWater.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRevWater.Caption = "Revenues from Water Services (€/yr)"
        Me.colRevWater.DisplayFormat.FormatString = "N2"
        Me.colRevWater.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRevWater.FieldName = "ActorRevWater"
        Me.colRevWater.Name = "colRevWater"
        Me.colRevWater.OptionsColumn.AllowEdit = False
        Me.colRevWater.OptionsColumn.ReadOnly = True
        Me.colRevWater.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "ActorRevWater", " {0:n2}")})
        Me.colRevWater.Visible = True
        Me.colRevWater.VisibleIndex = 4
        Me.colRevWater.Width = 200
        '
        'colActorNetEconOutput
        '
        Me.colActorNetEconOutput.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.colActorNetEconOutput.AppearanceCell.Options.UseFont = True
        Me.colActorNetEconOutput.AppearanceHeader.Options.UseTextOptions = True
        Me.colActorNetEconOutput.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colActorNetEconOutput.Caption = "Net Economic Output (€/yr)"
        Me.colActorNetEconOutput.DisplayFormat.FormatString = "N2"
        Me.colActorNetEconOutput.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colActorNetEconOutput.FieldName = "NetEconomicOutput"
        Me.colActorNetEconOutput.Name = "colActorNetEconOutput"
        Me.colActorNetEconOutput.OptionsColumn.AllowEdit = False
        Me.colActorNetEconOutput.OptionsColumn.ReadOnly = True
        Me.colActorNetEconOutput.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "NetEconomicOutput", " {0:n2}")})
        Me.colActorNetEconOutput.Visible = True
        Me.colActorNetEconOutput.VisibleIndex = 5
        Me.colActorNetEconOutput.Width = 160
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlSummary)
        Me.SplitContainer1.Panel1MinSize = 58
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Panel2.Controls.Add(Me.grdSummaryActors)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grdSummaryStages)
        Me.SplitContainer1.Size = New System.Drawing.Size(498, 362)
        Me.SplitContainer1.SplitterDistance = 58
        Me.SplitContainer1.TabIndex = 3
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.AutoSize = True
        Me.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMain.Controls.Add(Me.SplitContainer1)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(498, 362)
        Me.pnlMain.TabIndex = 23
        '
        'uctSystemSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "uctSystemSummary"
        Me.Size = New System.Drawing.Size(498, 362)
        Me.pnlSummary.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.grdSummaryStages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewSummaryStages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSummaryActors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewSummaryActors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents lblValueAdded As System.Windows.Forms.Label
    Friend WithEvents grdSummaryStages As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewSummaryStages As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colStage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStageInvestmentCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStageOpAndMaintCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStageIncome As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdSummaryActors As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewSummaryActors As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colActor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colActorInvestmentCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colActorOpAndMaintCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colActorIncome As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRevWater As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblValueAddedValue As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents colActorNetEconOutput As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCashFlow As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnExportSummary As System.Windows.Forms.Button

End Class
