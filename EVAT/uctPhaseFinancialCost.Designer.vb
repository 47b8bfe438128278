<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctPhaseFinancialCost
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
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.CostValueEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.pnlInvestment = New System.Windows.Forms.Panel()
        Me.btnAddInvestmentCost = New System.Windows.Forms.Button()
        Me.grdEnvCosts = New DevExpress.XtraGrid.GridControl()
        Me.grdViewEnvCosts = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colInvCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInvLifetime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInvInterestRate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDelete = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnDelete = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colAnnualInvestment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblAnnualInvestmentCostValue = New System.Windows.Forms.Label()
        Me.lblAnnualInvestmentCost = New DevExpress.XtraEditors.LabelControl()
        Me.pnlOAndMCost = New System.Windows.Forms.Panel()
        Me.grdEmissionCosts = New DevExpress.XtraGrid.GridControl()
        Me.grdViewEmissionCosts = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colCostEmissionFlow = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCostEmissionToNode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCostEmissionAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCostEmissionUnit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCostEmissionUnitCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCostEmissionCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCostEmissionFromNode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblEmissionCost = New DevExpress.XtraEditors.LabelControl()
        Me.txtOAndMFixedCost = New DoubleTextBox()
        Me.lblOAndMFixedCost = New DevExpress.XtraEditors.LabelControl()
        Me.lblProdInputCost = New DevExpress.XtraEditors.LabelControl()
        Me.grdCosts = New DevExpress.XtraGrid.GridControl()
        Me.grdViewCosts = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colCostFlow = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ColCostSourceNode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCostAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUnit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUnitCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCostTargetNode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblAnnualOpAndMaintCostValue = New System.Windows.Forms.Label()
        Me.lblAnnualOpAndMaintCost = New DevExpress.XtraEditors.LabelControl()
        Me.lblOpAndMaint = New System.Windows.Forms.Label()
        Me.pnlTotalFinancial = New System.Windows.Forms.Panel()
        Me.pnlTotalFinancialCost = New System.Windows.Forms.Panel()
        Me.lblTotalFinancialCost = New System.Windows.Forms.Label()
        Me.lblTotalAnnualFinancialCostValue = New System.Windows.Forms.Label()
        Me.lblTotalAnnualFinancialCost = New DevExpress.XtraEditors.LabelControl()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblInvestment = New System.Windows.Forms.Label()
        CType(Me.CostValueEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInvestment.SuspendLayout()
        CType(Me.grdEnvCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewEnvCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOAndMCost.SuspendLayout()
        CType(Me.grdEmissionCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewEmissionCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTotalFinancial.SuspendLayout()
        Me.pnlTotalFinancialCost.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'CostValueEdit
        '
        Me.CostValueEdit.AutoHeight = False
        Me.CostValueEdit.Name = "CostValueEdit"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'pnlInvestment
        '
        Me.pnlInvestment.AutoScroll = True
        Me.pnlInvestment.AutoSize = True
        Me.pnlInvestment.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlInvestment.BackColor = System.Drawing.Color.White
        Me.pnlInvestment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInvestment.Controls.Add(Me.btnAddInvestmentCost)
        Me.pnlInvestment.Controls.Add(Me.grdEnvCosts)
        Me.pnlInvestment.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInvestment.Location = New System.Drawing.Point(0, 18)
        Me.pnlInvestment.Name = "pnlInvestment"
        Me.pnlInvestment.Size = New System.Drawing.Size(983, 211)
        Me.pnlInvestment.TabIndex = 12
        '
        'btnAddInvestmentCost
        '
        Me.btnAddInvestmentCost.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAddInvestmentCost.Location = New System.Drawing.Point(-1, 66)
        Me.btnAddInvestmentCost.Name = "btnAddInvestmentCost"
        Me.btnAddInvestmentCost.Size = New System.Drawing.Size(150, 25)
        Me.btnAddInvestmentCost.TabIndex = 18
        Me.btnAddInvestmentCost.Text = "Add Investment Cost"
        Me.btnAddInvestmentCost.UseVisualStyleBackColor = True
        '
        'grdEnvCosts
        '
        Me.grdEnvCosts.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdEnvCosts.Location = New System.Drawing.Point(0, 0)
        Me.grdEnvCosts.MainView = Me.grdViewEnvCosts
        Me.grdEnvCosts.Name = "grdEnvCosts"
        Me.grdEnvCosts.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnDelete})
        Me.grdEnvCosts.Size = New System.Drawing.Size(981, 209)
        Me.grdEnvCosts.TabIndex = 17
        Me.grdEnvCosts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewEnvCosts})
        '
        'grdViewEnvCosts
        '
        Me.grdViewEnvCosts.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colInvCost, Me.colInvLifetime, Me.colInvInterestRate, Me.colDelete, Me.colAnnualInvestment})
        Me.grdViewEnvCosts.GridControl = Me.grdEnvCosts
        Me.grdViewEnvCosts.Name = "grdViewEnvCosts"
        Me.grdViewEnvCosts.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.grdViewEnvCosts.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewEnvCosts.OptionsCustomization.AllowFilter = False
        Me.grdViewEnvCosts.OptionsCustomization.AllowGroup = False
        Me.grdViewEnvCosts.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewEnvCosts.OptionsSelection.MultiSelect = True
        Me.grdViewEnvCosts.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewEnvCosts.OptionsView.ColumnAutoWidth = False
        Me.grdViewEnvCosts.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewEnvCosts.OptionsView.ShowGroupPanel = False
        Me.grdViewEnvCosts.PaintStyleName = "Skin"
        '
        'colInvCost
        '
        Me.colInvCost.Caption = "Cost (€)"
        Me.colInvCost.DisplayFormat.FormatString = "n2"
        Me.colInvCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colInvCost.FieldName = "Cost"
        Me.colInvCost.Name = "colInvCost"
        Me.colInvCost.Visible = True
        Me.colInvCost.VisibleIndex = 0
        Me.colInvCost.Width = 128
        '
        'colInvLifetime
        '
        Me.colInvLifetime.Caption = "Lifetime (yrs)"
        Me.colInvLifetime.DisplayFormat.FormatString = "n"
        Me.colInvLifetime.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colInvLifetime.FieldName = "Lifetime"
        Me.colInvLifetime.Name = "colInvLifetime"
        Me.colInvLifetime.Visible = True
        Me.colInvLifetime.VisibleIndex = 1
        Me.colInvLifetime.Width = 120
        '
        'colInvInterestRate
        '
        Me.colInvInterestRate.Caption = "Interest Rate (%)"
        Me.colInvInterestRate.DisplayFormat.FormatString = "n2"
        Me.colInvInterestRate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colInvInterestRate.FieldName = "InterestRate"
        Me.colInvInterestRate.Name = "colInvInterestRate"
        Me.colInvInterestRate.Visible = True
        Me.colInvInterestRate.VisibleIndex = 2
        Me.colInvInterestRate.Width = 120
        '
        'colDelete
        '
        Me.colDelete.Caption = "Del"
        Me.colDelete.ColumnEdit = Me.btnDelete
        Me.colDelete.FieldName = "InvestmentCost"
        Me.colDelete.Name = "colDelete"
        Me.colDelete.Visible = True
        Me.colDelete.VisibleIndex = 4
        Me.colDelete.Width = 25
        '
        'btnDelete
        '
        Me.btnDelete.AutoHeight = False
        SerializableAppearanceObject2.Image = Global.My.Resources.Resources.Delete16x16
        SerializableAppearanceObject2.Options.UseImage = True
        Me.btnDelete.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleLeft, Global.My.Resources.Resources.Delete16x16, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, "", Nothing, Nothing, True)})
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colAnnualInvestment
        '
        Me.colAnnualInvestment.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colAnnualInvestment.AppearanceCell.Options.UseBackColor = True
        Me.colAnnualInvestment.Caption = "Annual Investment Cost (€/yr)"
        Me.colAnnualInvestment.DisplayFormat.FormatString = "n2"
        Me.colAnnualInvestment.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colAnnualInvestment.FieldName = "AnnualInvestmentCost"
        Me.colAnnualInvestment.Name = "colAnnualInvestment"
        Me.colAnnualInvestment.OptionsColumn.AllowEdit = False
        Me.colAnnualInvestment.Visible = True
        Me.colAnnualInvestment.VisibleIndex = 3
        Me.colAnnualInvestment.Width = 160
        '
        'lblAnnualInvestmentCostValue
        '
        Me.lblAnnualInvestmentCostValue.AutoSize = True
        Me.lblAnnualInvestmentCostValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnnualInvestmentCostValue.Location = New System.Drawing.Point(241, 25)
        Me.lblAnnualInvestmentCostValue.Name = "lblAnnualInvestmentCostValue"
        Me.lblAnnualInvestmentCostValue.Size = New System.Drawing.Size(0, 13)
        Me.lblAnnualInvestmentCostValue.TabIndex = 20
        '
        'lblAnnualInvestmentCost
        '
        Me.lblAnnualInvestmentCost.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lblAnnualInvestmentCost.Location = New System.Drawing.Point(30, 25)
        Me.lblAnnualInvestmentCost.Name = "lblAnnualInvestmentCost"
        Me.lblAnnualInvestmentCost.Size = New System.Drawing.Size(205, 13)
        Me.lblAnnualInvestmentCost.TabIndex = 18
        Me.lblAnnualInvestmentCost.Text = "Annual Equivalent Investment Cost (€/yr):"
        '
        'pnlOAndMCost
        '
        Me.pnlOAndMCost.AutoSize = True
        Me.pnlOAndMCost.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlOAndMCost.BackColor = System.Drawing.Color.White
        Me.pnlOAndMCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOAndMCost.Controls.Add(Me.grdEmissionCosts)
        Me.pnlOAndMCost.Controls.Add(Me.lblEmissionCost)
        Me.pnlOAndMCost.Controls.Add(Me.txtOAndMFixedCost)
        Me.pnlOAndMCost.Controls.Add(Me.lblOAndMFixedCost)
        Me.pnlOAndMCost.Controls.Add(Me.lblProdInputCost)
        Me.pnlOAndMCost.Controls.Add(Me.grdCosts)
        Me.pnlOAndMCost.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOAndMCost.Location = New System.Drawing.Point(0, 247)
        Me.pnlOAndMCost.Name = "pnlOAndMCost"
        Me.pnlOAndMCost.Size = New System.Drawing.Size(983, 249)
        Me.pnlOAndMCost.TabIndex = 16
        '
        'grdEmissionCosts
        '
        Me.grdEmissionCosts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmissionCosts.Location = New System.Drawing.Point(-1, 0)
        Me.grdEmissionCosts.MainView = Me.grdViewEmissionCosts
        Me.grdEmissionCosts.Name = "grdEmissionCosts"
        Me.grdEmissionCosts.Size = New System.Drawing.Size(981, 244)
        Me.grdEmissionCosts.TabIndex = 17
        Me.grdEmissionCosts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewEmissionCosts})
        '
        'grdViewEmissionCosts
        '
        Me.grdViewEmissionCosts.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colCostEmissionFlow, Me.colCostEmissionToNode, Me.colCostEmissionAmount, Me.colCostEmissionUnit, Me.colCostEmissionUnitCost, Me.colCostEmissionCost, Me.colCostEmissionFromNode})
        Me.grdViewEmissionCosts.GridControl = Me.grdEmissionCosts
        Me.grdViewEmissionCosts.Name = "grdViewEmissionCosts"
        Me.grdViewEmissionCosts.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click
        Me.grdViewEmissionCosts.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewEmissionCosts.OptionsCustomization.AllowFilter = False
        Me.grdViewEmissionCosts.OptionsCustomization.AllowGroup = False
        Me.grdViewEmissionCosts.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewEmissionCosts.OptionsSelection.MultiSelect = True
        Me.grdViewEmissionCosts.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewEmissionCosts.OptionsView.ColumnAutoWidth = False
        Me.grdViewEmissionCosts.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewEmissionCosts.OptionsView.ShowGroupPanel = False
        '
        'colCostEmissionFlow
        '
        Me.colCostEmissionFlow.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCostEmissionFlow.AppearanceCell.Options.UseBackColor = True
        Me.colCostEmissionFlow.AppearanceHeader.Options.UseTextOptions = True
        Me.colCostEmissionFlow.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCostEmissionFlow.Caption = "Resource"
        Me.colCostEmissionFlow.FieldName = "ResourceName"
        Me.colCostEmissionFlow.Name = "colCostEmissionFlow"
        Me.colCostEmissionFlow.OptionsColumn.AllowEdit = False
        Me.colCostEmissionFlow.Visible = True
        Me.colCostEmissionFlow.VisibleIndex = 0
        Me.colCostEmissionFlow.Width = 160
        '
        'colCostEmissionToNode
        '
        Me.colCostEmissionToNode.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCostEmissionToNode.AppearanceCell.Options.UseBackColor = True
        Me.colCostEmissionToNode.AppearanceHeader.Options.UseTextOptions = True
        Me.colCostEmissionToNode.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCostEmissionToNode.Caption = "To Node"
        Me.colCostEmissionToNode.FieldName = "TargetNode"
        Me.colCostEmissionToNode.Name = "colCostEmissionToNode"
        Me.colCostEmissionToNode.OptionsColumn.AllowEdit = False
        Me.colCostEmissionToNode.Visible = True
        Me.colCostEmissionToNode.VisibleIndex = 2
        Me.colCostEmissionToNode.Width = 140
        '
        'colCostEmissionAmount
        '
        Me.colCostEmissionAmount.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCostEmissionAmount.AppearanceCell.Options.UseBackColor = True
        Me.colCostEmissionAmount.AppearanceHeader.Options.UseTextOptions = True
        Me.colCostEmissionAmount.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCostEmissionAmount.Caption = "Flow"
        Me.colCostEmissionAmount.DisplayFormat.FormatString = "N2"
        Me.colCostEmissionAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCostEmissionAmount.FieldName = "Amount"
        Me.colCostEmissionAmount.Name = "colCostEmissionAmount"
        Me.colCostEmissionAmount.OptionsColumn.AllowEdit = False
        Me.colCostEmissionAmount.Visible = True
        Me.colCostEmissionAmount.VisibleIndex = 3
        Me.colCostEmissionAmount.Width = 100
        '
        'colCostEmissionUnit
        '
        Me.colCostEmissionUnit.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCostEmissionUnit.AppearanceCell.Options.UseBackColor = True
        Me.colCostEmissionUnit.AppearanceHeader.Options.UseTextOptions = True
        Me.colCostEmissionUnit.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCostEmissionUnit.Caption = "Unit"
        Me.colCostEmissionUnit.FieldName = "Unit"
        Me.colCostEmissionUnit.Name = "colCostEmissionUnit"
        Me.colCostEmissionUnit.OptionsColumn.AllowEdit = False
        Me.colCostEmissionUnit.Visible = True
        Me.colCostEmissionUnit.VisibleIndex = 4
        Me.colCostEmissionUnit.Width = 100
        '
        'colCostEmissionUnitCost
        '
        Me.colCostEmissionUnitCost.AppearanceHeader.Options.UseTextOptions = True
        Me.colCostEmissionUnitCost.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCostEmissionUnitCost.Caption = "Unit Cost (€/unit)"
        Me.colCostEmissionUnitCost.ColumnEdit = Me.CostValueEdit
        Me.colCostEmissionUnitCost.DisplayFormat.FormatString = "N2"
        Me.colCostEmissionUnitCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCostEmissionUnitCost.FieldName = "UnitCost"
        Me.colCostEmissionUnitCost.Name = "colCostEmissionUnitCost"
        Me.colCostEmissionUnitCost.Visible = True
        Me.colCostEmissionUnitCost.VisibleIndex = 5
        Me.colCostEmissionUnitCost.Width = 100
        '
        'colCostEmissionCost
        '
        Me.colCostEmissionCost.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCostEmissionCost.AppearanceCell.Options.UseBackColor = True
        Me.colCostEmissionCost.AppearanceHeader.Options.UseTextOptions = True
        Me.colCostEmissionCost.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCostEmissionCost.Caption = "Cost (€/yr)"
        Me.colCostEmissionCost.DisplayFormat.FormatString = "N2"
        Me.colCostEmissionCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCostEmissionCost.FieldName = "Cost"
        Me.colCostEmissionCost.Name = "colCostEmissionCost"
        Me.colCostEmissionCost.OptionsColumn.AllowEdit = False
        Me.colCostEmissionCost.Visible = True
        Me.colCostEmissionCost.VisibleIndex = 6
        Me.colCostEmissionCost.Width = 100
        '
        'colCostEmissionFromNode
        '
        Me.colCostEmissionFromNode.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCostEmissionFromNode.AppearanceCell.Options.UseBackColor = True
        Me.colCostEmissionFromNode.AppearanceHeader.Options.UseTextOptions = True
        Me.colCostEmissionFromNode.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCostEmissionFromNode.Caption = "From Node"
        Me.colCostEmissionFromNode.FieldName = "SourceNode"
        Me.colCostEmissionFromNode.Name = "colCostEmissionFromNode"
        Me.colCostEmissionFromNode.OptionsColumn.AllowEdit = False
        Me.colCostEmissionFromNode.Visible = True
        Me.colCostEmissionFromNode.VisibleIndex = 1
        Me.colCostEmissionFromNode.Width = 140
        '
        'lblEmissionCost
        '
        Me.lblEmissionCost.Location = New System.Drawing.Point(14, 209)
        Me.lblEmissionCost.Name = "lblEmissionCost"
        Me.lblEmissionCost.Size = New System.Drawing.Size(87, 13)
        Me.lblEmissionCost.TabIndex = 16
        Me.lblEmissionCost.Text = "Cost of Emissions:"
        '
        'txtOAndMFixedCost
        '
        Me.txtOAndMFixedCost.BackColor = System.Drawing.SystemColors.Window
        Me.txtOAndMFixedCost.DecimalDigitsAllowed = 2
        Me.txtOAndMFixedCost.DefaultValue = 0R
        Me.txtOAndMFixedCost.Location = New System.Drawing.Point(110, 17)
        Me.txtOAndMFixedCost.MaximumValue = 1.7976931348623157E+308R
        Me.txtOAndMFixedCost.MinimumValue = 0R
        Me.txtOAndMFixedCost.Name = "txtOAndMFixedCost"
        Me.txtOAndMFixedCost.SetToDefaultIfEmpty = False
        Me.txtOAndMFixedCost.ShowTrailingZeros = False
        Me.txtOAndMFixedCost.Size = New System.Drawing.Size(100, 20)
        Me.txtOAndMFixedCost.TabIndex = 15
        '
        'lblOAndMFixedCost
        '
        Me.lblOAndMFixedCost.Location = New System.Drawing.Point(14, 20)
        Me.lblOAndMFixedCost.Name = "lblOAndMFixedCost"
        Me.lblOAndMFixedCost.Size = New System.Drawing.Size(84, 13)
        Me.lblOAndMFixedCost.TabIndex = 7
        Me.lblOAndMFixedCost.Text = "Fixed cost (€/yr):"
        '
        'lblProdInputCost
        '
        Me.lblProdInputCost.Location = New System.Drawing.Point(14, 45)
        Me.lblProdInputCost.Name = "lblProdInputCost"
        Me.lblProdInputCost.Size = New System.Drawing.Size(127, 13)
        Me.lblProdInputCost.TabIndex = 8
        Me.lblProdInputCost.Text = "Cost of Productive Inputs:"
        '
        'grdCosts
        '
        Me.grdCosts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCosts.Location = New System.Drawing.Point(0, 64)
        Me.grdCosts.MainView = Me.grdViewCosts
        Me.grdCosts.Name = "grdCosts"
        Me.grdCosts.Size = New System.Drawing.Size(981, 134)
        Me.grdCosts.TabIndex = 0
        Me.grdCosts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewCosts})
        '
        'grdViewCosts
        '
        Me.grdViewCosts.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colCostFlow, Me.ColCostSourceNode, Me.colCostAmount, Me.colUnit, Me.colUnitCost, Me.colCost, Me.colCostTargetNode})
        Me.grdViewCosts.GridControl = Me.grdCosts
        Me.grdViewCosts.Name = "grdViewCosts"
        Me.grdViewCosts.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click
        Me.grdViewCosts.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewCosts.OptionsCustomization.AllowFilter = False
        Me.grdViewCosts.OptionsCustomization.AllowGroup = False
        Me.grdViewCosts.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewCosts.OptionsSelection.MultiSelect = True
        Me.grdViewCosts.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewCosts.OptionsView.ColumnAutoWidth = False
        Me.grdViewCosts.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewCosts.OptionsView.ShowGroupPanel = False
        '
        'colCostFlow
        '
        Me.colCostFlow.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCostFlow.AppearanceCell.Options.UseBackColor = True
        Me.colCostFlow.Caption = "Resource"
        Me.colCostFlow.FieldName = "ResourceName"
        Me.colCostFlow.Name = "colCostFlow"
        Me.colCostFlow.OptionsColumn.AllowEdit = False
        Me.colCostFlow.Visible = True
        Me.colCostFlow.VisibleIndex = 0
        Me.colCostFlow.Width = 160
        '
        'ColCostSourceNode
        '
        Me.ColCostSourceNode.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ColCostSourceNode.AppearanceCell.Options.UseBackColor = True
        Me.ColCostSourceNode.Caption = "From Node"
        Me.ColCostSourceNode.FieldName = "SourceNode"
        Me.ColCostSourceNode.Name = "ColCostSourceNode"
        Me.ColCostSourceNode.OptionsColumn.AllowEdit = False
        Me.ColCostSourceNode.Visible = True
        Me.ColCostSourceNode.VisibleIndex = 1
        Me.ColCostSourceNode.Width = 140
        '
        'colCostAmount
        '
        Me.colCostAmount.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCostAmount.AppearanceCell.Options.UseBackColor = True
        Me.colCostAmount.Caption = "Flow"
        Me.colCostAmount.DisplayFormat.FormatString = "N2"
        Me.colCostAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCostAmount.FieldName = "Amount"
        Me.colCostAmount.Name = "colCostAmount"
        Me.colCostAmount.OptionsColumn.AllowEdit = False
        Me.colCostAmount.Visible = True
        Me.colCostAmount.VisibleIndex = 3
        Me.colCostAmount.Width = 100
        '
        'colUnit
        '
        Me.colUnit.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colUnit.AppearanceCell.Options.UseBackColor = True
        Me.colUnit.Caption = "Unit"
        Me.colUnit.FieldName = "Unit"
        Me.colUnit.Name = "colUnit"
        Me.colUnit.OptionsColumn.AllowEdit = False
        Me.colUnit.Visible = True
        Me.colUnit.VisibleIndex = 4
        Me.colUnit.Width = 100
        '
        'colUnitCost
        '
        Me.colUnitCost.Caption = "Unit Cost (€/unit)"
        Me.colUnitCost.ColumnEdit = Me.CostValueEdit
        Me.colUnitCost.DisplayFormat.FormatString = "N2"
        Me.colUnitCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colUnitCost.FieldName = "UnitCost"
        Me.colUnitCost.Name = "colUnitCost"
        Me.colUnitCost.Visible = True
        Me.colUnitCost.VisibleIndex = 5
        Me.colUnitCost.Width = 100
        '
        'colCost
        '
        Me.colCost.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCost.AppearanceCell.Options.UseBackColor = True
        Me.colCost.Caption = "Cost (€/yr)"
        Me.colCost.DisplayFormat.FormatString = "N2"
        Me.colCost.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCost.FieldName = "Cost"
        Me.colCost.Name = "colCost"
        Me.colCost.OptionsColumn.AllowEdit = False
        Me.colCost.Visible = True
        Me.colCost.VisibleIndex = 6
        Me.colCost.Width = 100
        '
        'colCostTargetNode
        '
        Me.colCostTargetNode.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colCostTargetNode.AppearanceCell.Options.UseBackColor = True
        Me.colCostTargetNode.AppearanceHeader.Options.UseTextOptions = True
        Me.colCostTargetNode.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colCostTargetNode.Caption = "To Node"
        Me.colCostTargetNode.FieldName = "TargetNode"
        Me.colCostTargetNode.Name = "colCostTargetNode"
        Me.colCostTargetNode.OptionsColumn.AllowEdit = False
        Me.colCostTargetNode.Visible = True
        Me.colCostTargetNode.VisibleIndex = 2
        Me.colCostTargetNode.Width = 140
        '
        'lblAnnualOpAndMaintCostValue
        '
        Me.lblAnnualOpAndMaintCostValue.AutoSize = True
        Me.lblAnnualOpAndMaintCostValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnnualOpAndMaintCostValue.Location = New System.Drawing.Point(241, 44)
        Me.lblAnnualOpAndMaintCostValue.Name = "lblAnnualOpAndMaintCostValue"
        Me.lblAnnualOpAndMaintCostValue.Size = New System.Drawing.Size(0, 13)
        Me.lblAnnualOpAndMaintCostValue.TabIndex = 22
        '
        'lblAnnualOpAndMaintCost
        '
        Me.lblAnnualOpAndMaintCost.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lblAnnualOpAndMaintCost.Location = New System.Drawing.Point(115, 44)
        Me.lblAnnualOpAndMaintCost.Name = "lblAnnualOpAndMaintCost"
        Me.lblAnnualOpAndMaintCost.Size = New System.Drawing.Size(120, 13)
        Me.lblAnnualOpAndMaintCost.TabIndex = 18
        Me.lblAnnualOpAndMaintCost.Text = "Annual O&&M Cost (€/yr):"
        '
        'lblOpAndMaint
        '
        Me.lblOpAndMaint.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOpAndMaint.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblOpAndMaint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblOpAndMaint.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblOpAndMaint.Location = New System.Drawing.Point(0, 229)
        Me.lblOpAndMaint.Name = "lblOpAndMaint"
        Me.lblOpAndMaint.Size = New System.Drawing.Size(983, 18)
        Me.lblOpAndMaint.TabIndex = 17
        Me.lblOpAndMaint.Text = "Operations && Maintenance Cost"
        Me.lblOpAndMaint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTotalFinancial
        '
        Me.pnlTotalFinancial.AutoSize = True
        Me.pnlTotalFinancial.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTotalFinancial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTotalFinancial.Controls.Add(Me.pnlTotalFinancialCost)
        Me.pnlTotalFinancial.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTotalFinancial.Location = New System.Drawing.Point(0, 496)
        Me.pnlTotalFinancial.Name = "pnlTotalFinancial"
        Me.pnlTotalFinancial.Size = New System.Drawing.Size(983, 82)
        Me.pnlTotalFinancial.TabIndex = 12
        '
        'pnlTotalFinancialCost
        '
        Me.pnlTotalFinancialCost.AutoSize = True
        Me.pnlTotalFinancialCost.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTotalFinancialCost.BackColor = System.Drawing.Color.White
        Me.pnlTotalFinancialCost.Controls.Add(Me.lblAnnualOpAndMaintCostValue)
        Me.pnlTotalFinancialCost.Controls.Add(Me.lblAnnualInvestmentCostValue)
        Me.pnlTotalFinancialCost.Controls.Add(Me.lblAnnualOpAndMaintCost)
        Me.pnlTotalFinancialCost.Controls.Add(Me.lblTotalFinancialCost)
        Me.pnlTotalFinancialCost.Controls.Add(Me.lblTotalAnnualFinancialCostValue)
        Me.pnlTotalFinancialCost.Controls.Add(Me.lblTotalAnnualFinancialCost)
        Me.pnlTotalFinancialCost.Controls.Add(Me.lblAnnualInvestmentCost)
        Me.pnlTotalFinancialCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTotalFinancialCost.Location = New System.Drawing.Point(0, 0)
        Me.pnlTotalFinancialCost.Name = "pnlTotalFinancialCost"
        Me.pnlTotalFinancialCost.Size = New System.Drawing.Size(981, 80)
        Me.pnlTotalFinancialCost.TabIndex = 5
        '
        'lblTotalFinancialCost
        '
        Me.lblTotalFinancialCost.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTotalFinancialCost.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTotalFinancialCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblTotalFinancialCost.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblTotalFinancialCost.Location = New System.Drawing.Point(0, 0)
        Me.lblTotalFinancialCost.Name = "lblTotalFinancialCost"
        Me.lblTotalFinancialCost.Size = New System.Drawing.Size(981, 18)
        Me.lblTotalFinancialCost.TabIndex = 6
        Me.lblTotalFinancialCost.Text = "Cost Summary"
        Me.lblTotalFinancialCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalAnnualFinancialCostValue
        '
        Me.lblTotalAnnualFinancialCostValue.AutoSize = True
        Me.lblTotalAnnualFinancialCostValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalAnnualFinancialCostValue.Location = New System.Drawing.Point(241, 64)
        Me.lblTotalAnnualFinancialCostValue.Name = "lblTotalAnnualFinancialCostValue"
        Me.lblTotalAnnualFinancialCostValue.Size = New System.Drawing.Size(0, 13)
        Me.lblTotalAnnualFinancialCostValue.TabIndex = 23
        '
        'lblTotalAnnualFinancialCost
        '
        Me.lblTotalAnnualFinancialCost.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lblTotalAnnualFinancialCost.Location = New System.Drawing.Point(70, 64)
        Me.lblTotalAnnualFinancialCost.Name = "lblTotalAnnualFinancialCost"
        Me.lblTotalAnnualFinancialCost.Size = New System.Drawing.Size(165, 13)
        Me.lblTotalAnnualFinancialCost.TabIndex = 17
        Me.lblTotalAnnualFinancialCost.Text = "Total Annual Financial Cost (€/yr):"
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.AutoSize = True
        Me.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMain.Controls.Add(Me.pnlTotalFinancial)
        Me.pnlMain.Controls.Add(Me.pnlOAndMCost)
        Me.pnlMain.Controls.Add(Me.lblOpAndMaint)
        Me.pnlMain.Controls.Add(Me.pnlInvestment)
        Me.pnlMain.Controls.Add(Me.lblInvestment)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(983, 749)
        Me.pnlMain.TabIndex = 22
        '
        'lblInvestment
        '
        Me.lblInvestment.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblInvestment.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInvestment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblInvestment.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblInvestment.Location = New System.Drawing.Point(0, 0)
        Me.lblInvestment.Name = "lblInvestment"
        Me.lblInvestment.Size = New System.Drawing.Size(983, 18)
        Me.lblInvestment.TabIndex = 6
        Me.lblInvestment.Text = "Investment Costs"
        Me.lblInvestment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uctPhaseFinancialCost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "uctPhaseFinancialCost"
        Me.Size = New System.Drawing.Size(983, 749)
        CType(Me.CostValueEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInvestment.ResumeLayout(False)
        CType(Me.grdEnvCosts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewEnvCosts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOAndMCost.ResumeLayout(False)
        Me.pnlOAndMCost.PerformLayout()
        CType(Me.grdEmissionCosts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewEmissionCosts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCosts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewCosts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTotalFinancial.ResumeLayout(False)
        Me.pnlTotalFinancial.PerformLayout()
        Me.pnlTotalFinancialCost.ResumeLayout(False)
        Me.pnlTotalFinancialCost.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents CostValueEdit As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents pnlTotalFinancial As System.Windows.Forms.Panel
    Friend WithEvents pnlTotalFinancialCost As System.Windows.Forms.Panel
    Friend WithEvents lblTotalAnnualFinancialCost As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTotalFinancialCost As System.Windows.Forms.Label
    Friend WithEvents pnlInvestment As System.Windows.Forms.Panel
    Friend WithEvents lblAnnualInvestmentCost As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlOAndMCost As System.Windows.Forms.Panel
    Friend WithEvents lblAnnualOpAndMaintCost As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtOAndMFixedCost As DoubleTextBox
    Friend WithEvents grdCosts As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewCosts As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colCostFlow As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColCostSourceNode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCostAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUnit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUnitCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblOAndMFixedCost As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblProdInputCost As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblOpAndMaint As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblInvestment As System.Windows.Forms.Label
    Friend WithEvents lblAnnualInvestmentCostValue As System.Windows.Forms.Label
    Friend WithEvents lblAnnualOpAndMaintCostValue As System.Windows.Forms.Label
    Friend WithEvents lblTotalAnnualFinancialCostValue As System.Windows.Forms.Label
    Friend WithEvents lblEmissionCost As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdEmissionCosts As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewEmissionCosts As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colCostEmissionFlow As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCostEmissionToNode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCostEmissionAmount As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCostEmissionUnit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCostEmissionUnitCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCostEmissionCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCostEmissionFromNode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCostTargetNode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdEnvCosts As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewEnvCosts As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colInvCost As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInvLifetime As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInvInterestRate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDelete As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnDelete As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colAnnualInvestment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnAddInvestmentCost As System.Windows.Forms.Button

End Class
