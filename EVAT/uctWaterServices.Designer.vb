<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctWaterServices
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
        Me.colExpUnitRate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdExpenditures = New DevExpress.XtraGrid.GridControl()
        Me.grdViewExpenditures = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colExpResourceName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExpSourceActor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExpQuantity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExpUnit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExpWaterRates = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExpPriceType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cboExpEditPriceType = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.colExpFixedCharge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtEditExpFixedCharge = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.colExpPartial = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnRepositoryEditWaterRatesOut = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.txtEditExpCost = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.lblExpenditures = New System.Windows.Forms.Label()
        Me.grdRevenues = New DevExpress.XtraGrid.GridControl()
        Me.grdViewRevenues = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colRecResourceName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRevTargetActor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRevQuantity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRevUnit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRevUnitRate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRevWaterRates = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnRepositoryEditWaterRatesIn = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colRevPriceType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cboRevEditPriceType = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.colRevFixedCharge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtEditRevFixedCharge = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.colRevPartial = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtEditRevCost = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.lblRevenues = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlRevenues = New System.Windows.Forms.Panel()
        Me.pnlExpenditures = New System.Windows.Forms.Panel()
        CType(Me.grdExpenditures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewExpenditures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExpEditPriceType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEditExpFixedCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRepositoryEditWaterRatesOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEditExpCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRevenues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewRevenues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRepositoryEditWaterRatesIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboRevEditPriceType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEditRevFixedCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEditRevCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.pnlRevenues.SuspendLayout()
        Me.pnlExpenditures.SuspendLayout()
        Me.SuspendLayout()
        '
        'colExpUnitRate
        '
        Me.colExpUnitRate.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colExpUnitRate.AppearanceCell.Options.UseBackColor = True
        Me.colExpUnitRate.AppearanceCell.Options.UseTextOptions = True
        Me.colExpUnitRate.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colExpUnitRate.AppearanceHeader.Options.UseTextOptions = True
        Me.colExpUnitRate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpUnitRate.Caption = "Cost (€/yr)"
        Me.colExpUnitRate.DisplayFormat.FormatString = "N2"
        Me.colExpUnitRate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colExpUnitRate.FieldName = "Cost"
        Me.colExpUnitRate.ImageAlignment = System.Drawing.StringAlignment.Far
        Me.colExpUnitRate.Name = "colExpUnitRate"
        Me.colExpUnitRate.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colExpUnitRate.Visible = True
        Me.colExpUnitRate.VisibleIndex = 6
        Me.colExpUnitRate.Width = 100
        '
        'grdExpenditures
        '
        Me.grdExpenditures.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdExpenditures.Location = New System.Drawing.Point(0, 3)
        Me.grdExpenditures.MainView = Me.grdViewExpenditures
        Me.grdExpenditures.Name = "grdExpenditures"
        Me.grdExpenditures.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnRepositoryEditWaterRatesOut, Me.cboExpEditPriceType, Me.txtEditExpCost, Me.txtEditExpFixedCharge})
        Me.grdExpenditures.Size = New System.Drawing.Size(1255, 279)
        Me.grdExpenditures.TabIndex = 1
        Me.grdExpenditures.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewExpenditures})
        '
        'grdViewExpenditures
        '
        Me.grdViewExpenditures.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colExpResourceName, Me.colExpSourceActor, Me.colExpQuantity, Me.colExpUnit, Me.colExpUnitRate, Me.colExpWaterRates, Me.colExpPriceType, Me.colExpFixedCharge, Me.colExpPartial})
        Me.grdViewExpenditures.GridControl = Me.grdExpenditures
        Me.grdViewExpenditures.Name = "grdViewExpenditures"
        Me.grdViewExpenditures.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.grdViewExpenditures.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewExpenditures.OptionsCustomization.AllowFilter = False
        Me.grdViewExpenditures.OptionsCustomization.AllowGroup = False
        Me.grdViewExpenditures.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewExpenditures.OptionsSelection.MultiSelect = True
        Me.grdViewExpenditures.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewExpenditures.OptionsView.ColumnAutoWidth = False
        Me.grdViewExpenditures.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewExpenditures.OptionsView.ShowGroupPanel = False
        '
        'colExpResourceName
        '
        Me.colExpResourceName.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colExpResourceName.AppearanceCell.Options.UseBackColor = True
        Me.colExpResourceName.AppearanceCell.Options.UseTextOptions = True
        Me.colExpResourceName.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpResourceName.AppearanceHeader.Options.UseTextOptions = True
        Me.colExpResourceName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpResourceName.Caption = "Resource"
        Me.colExpResourceName.FieldName = "ResourceName"
        Me.colExpResourceName.Name = "colExpResourceName"
        Me.colExpResourceName.OptionsColumn.AllowEdit = False
        Me.colExpResourceName.Visible = True
        Me.colExpResourceName.VisibleIndex = 0
        Me.colExpResourceName.Width = 160
        '
        'colExpSourceActor
        '
        Me.colExpSourceActor.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colExpSourceActor.AppearanceCell.Options.UseBackColor = True
        Me.colExpSourceActor.AppearanceCell.Options.UseTextOptions = True
        Me.colExpSourceActor.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpSourceActor.AppearanceHeader.Options.UseTextOptions = True
        Me.colExpSourceActor.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpSourceActor.Caption = "From Actor"
        Me.colExpSourceActor.FieldName = "SourceActor"
        Me.colExpSourceActor.Name = "colExpSourceActor"
        Me.colExpSourceActor.OptionsColumn.AllowEdit = False
        Me.colExpSourceActor.Visible = True
        Me.colExpSourceActor.VisibleIndex = 1
        Me.colExpSourceActor.Width = 140
        '
        'colExpQuantity
        '
        Me.colExpQuantity.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colExpQuantity.AppearanceCell.Options.UseBackColor = True
        Me.colExpQuantity.AppearanceCell.Options.UseTextOptions = True
        Me.colExpQuantity.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colExpQuantity.AppearanceHeader.Options.UseTextOptions = True
        Me.colExpQuantity.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpQuantity.Caption = "Flow"
        Me.colExpQuantity.DisplayFormat.FormatString = "N2"
        Me.colExpQuantity.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colExpQuantity.FieldName = "Quantity"
        Me.colExpQuantity.Name = "colExpQuantity"
        Me.colExpQuantity.OptionsColumn.AllowEdit = False
        Me.colExpQuantity.Visible = True
        Me.colExpQuantity.VisibleIndex = 2
        Me.colExpQuantity.Width = 100
        '
        'colExpUnit
        '
        Me.colExpUnit.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colExpUnit.AppearanceCell.Options.UseBackColor = True
        Me.colExpUnit.AppearanceCell.Options.UseTextOptions = True
        Me.colExpUnit.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpUnit.AppearanceHeader.Options.UseTextOptions = True
        Me.colExpUnit.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpUnit.Caption = "Unit"
        Me.colExpUnit.FieldName = "Unit"
        Me.colExpUnit.Name = "colExpUnit"
        Me.colExpUnit.OptionsColumn.AllowEdit = False
        Me.colExpUnit.Visible = True
        Me.colExpUnit.VisibleIndex = 3
        Me.colExpUnit.Width = 100
        '
        'colExpWaterRates
        '
        Me.colExpWaterRates.AppearanceCell.Options.UseTextOptions = True
        Me.colExpWaterRates.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colExpWaterRates.AppearanceHeader.Options.UseTextOptions = True
        Me.colExpWaterRates.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpWaterRates.Caption = "Rate"
        Me.colExpWaterRates.FieldName = "UnitCost"
        Me.colExpWaterRates.Name = "colExpWaterRates"
        Me.colExpWaterRates.Visible = True
        Me.colExpWaterRates.VisibleIndex = 5
        Me.colExpWaterRates.Width = 100
        '
        'colExpPriceType
        '
        Me.colExpPriceType.AppearanceCell.Options.UseTextOptions = True
        Me.colExpPriceType.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colExpPriceType.AppearanceHeader.Options.UseTextOptions = True
        Me.colExpPriceType.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colExpPriceType.Caption = "Tariff Type"
        Me.colExpPriceType.ColumnEdit = Me.cboExpEditPriceType
        Me.colExpPriceType.FieldName = "PriceType"
        Me.colExpPriceType.Name = "colExpPriceType"
        Me.colExpPriceType.Visible = True
        Me.colExpPriceType.VisibleIndex = 7
        Me.colExpPriceType.Width = 80
        '
        'cboExpEditPriceType
        '
        Me.cboExpEditPriceType.AutoHeight = False
        Me.cboExpEditPriceType.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboExpEditPriceType.Name = "cboExpEditPriceType"
        Me.cboExpEditPriceType.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'colExpFixedCharge
        '
        Me.colExpFixedCharge.AppearanceCell.Options.UseTextOptions = True
        Me.colExpFixedCharge.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colExpFixedCharge.AppearanceHeader.Options.UseTextOptions = True
        Me.colExpFixedCharge.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colExpFixedCharge.Caption = "Flat Rate (€)"
        Me.colExpFixedCharge.ColumnEdit = Me.txtEditExpFixedCharge
        Me.colExpFixedCharge.DisplayFormat.FormatString = "N2"
        Me.colExpFixedCharge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colExpFixedCharge.FieldName = "FixedCharge"
        Me.colExpFixedCharge.Name = "colExpFixedCharge"
        Me.colExpFixedCharge.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.colExpFixedCharge.Visible = True
        Me.colExpFixedCharge.VisibleIndex = 4
        Me.colExpFixedCharge.Width = 100
        '
        'txtEditExpFixedCharge
        '
        Me.txtEditExpFixedCharge.AutoHeight = False
        Me.txtEditExpFixedCharge.DisplayFormat.FormatString = "n2"
        Me.txtEditExpFixedCharge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtEditExpFixedCharge.EditFormat.FormatString = "n2"
        Me.txtEditExpFixedCharge.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtEditExpFixedCharge.Name = "txtEditExpFixedCharge"
        '
        'colExpPartial
        '
        Me.colExpPartial.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colExpPartial.AppearanceCell.Options.UseBackColor = True
        Me.colExpPartial.Caption = "Partial"
        Me.colExpPartial.FieldName = "IsPartial"
        Me.colExpPartial.Name = "colExpPartial"
        Me.colExpPartial.OptionsColumn.AllowEdit = False
        Me.colExpPartial.Visible = True
        Me.colExpPartial.VisibleIndex = 8
        '
        'btnRepositoryEditWaterRatesOut
        '
        Me.btnRepositoryEditWaterRatesOut.AutoHeight = False
        Me.btnRepositoryEditWaterRatesOut.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.btnRepositoryEditWaterRatesOut.Name = "btnRepositoryEditWaterRatesOut"
        Me.btnRepositoryEditWaterRatesOut.ReadOnly = True
        '
        'txtEditExpCost
        '
        Me.txtEditExpCost.AutoHeight = False
        Me.txtEditExpCost.EditFormat.FormatString = "n2"
        Me.txtEditExpCost.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtEditExpCost.Name = "txtEditExpCost"
        '
        'lblExpenditures
        '
        Me.lblExpenditures.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblExpenditures.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblExpenditures.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblExpenditures.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblExpenditures.Location = New System.Drawing.Point(0, 0)
        Me.lblExpenditures.Name = "lblExpenditures"
        Me.lblExpenditures.Size = New System.Drawing.Size(1255, 18)
        Me.lblExpenditures.TabIndex = 6
        Me.lblExpenditures.Text = "Expenditures"
        '
        'grdRevenues
        '
        Me.grdRevenues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRevenues.Location = New System.Drawing.Point(0, 0)
        Me.grdRevenues.MainView = Me.grdViewRevenues
        Me.grdRevenues.Name = "grdRevenues"
        Me.grdRevenues.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnRepositoryEditWaterRatesIn, Me.cboRevEditPriceType, Me.txtEditRevCost, Me.txtEditRevFixedCharge})
        Me.grdRevenues.Size = New System.Drawing.Size(1255, 272)
        Me.grdRevenues.TabIndex = 0
        Me.grdRevenues.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewRevenues})
        '
        'grdViewRevenues
        '
        Me.grdViewRevenues.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colRecResourceName, Me.colRevTargetActor, Me.colRevQuantity, Me.colRevUnit, Me.colRevUnitRate, Me.colRevWaterRates, Me.colRevPriceType, Me.colRevFixedCharge, Me.colRevPartial})
        Me.grdViewRevenues.GridControl = Me.grdRevenues
        Me.grdViewRevenues.Name = "grdViewRevenues"
        Me.grdViewRevenues.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.grdViewRevenues.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewRevenues.OptionsCustomization.AllowFilter = False
        Me.grdViewRevenues.OptionsCustomization.AllowGroup = False
        Me.grdViewRevenues.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewRevenues.OptionsSelection.MultiSelect = True
        Me.grdViewRevenues.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewRevenues.OptionsView.ColumnAutoWidth = False
        Me.grdViewRevenues.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewRevenues.OptionsView.ShowGroupPanel = False
        '
        'colRecResourceName
        '
        Me.colRecResourceName.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colRecResourceName.AppearanceCell.Options.UseBackColor = True
        Me.colRecResourceName.AppearanceCell.Options.UseTextOptions = True
        Me.colRecResourceName.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRecResourceName.AppearanceHeader.Options.UseTextOptions = True
        Me.colRecResourceName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRecResourceName.Caption = "Resource"
        Me.colRecResourceName.FieldName = "ResourceName"
        Me.colRecResourceName.Name = "colRecResourceName"
        Me.colRecResourceName.OptionsColumn.AllowEdit = False
        Me.colRecResourceName.Visible = True
        Me.colRecResourceName.VisibleIndex = 0
        Me.colRecResourceName.Width = 160
        '
        'colRevTargetActor
        '
        Me.colRevTargetActor.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colRevTargetActor.AppearanceCell.Options.UseBackColor = True
        Me.colRevTargetActor.AppearanceCell.Options.UseTextOptions = True
        Me.colRevTargetActor.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRevTargetActor.AppearanceHeader.Options.UseTextOptions = True
        Me.colRevTargetActor.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRevTargetActor.Caption = "To Actor"
        Me.colRevTargetActor.FieldName = "TargetActor"
        Me.colRevTargetActor.Name = "colRevTargetActor"
        Me.colRevTargetActor.OptionsColumn.AllowEdit = False
        Me.colRevTargetActor.Visible = True
        Me.colRevTargetActor.VisibleIndex = 1
        Me.colRevTargetActor.Width = 140
        '
        'colRevQuantity
        '
        Me.colRevQuantity.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colRevQuantity.AppearanceCell.Options.UseBackColor = True
        Me.colRevQuantity.AppearanceCell.Options.UseTextOptions = True
        Me.colRevQuantity.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colRevQuantity.AppearanceHeader.Options.UseTextOptions = True
        Me.colRevQuantity.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRevQuantity.Caption = "Flow"
        Me.colRevQuantity.DisplayFormat.FormatString = "N2"
        Me.colRevQuantity.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRevQuantity.FieldName = "Quantity"
        Me.colRevQuantity.Name = "colRevQuantity"
        Me.colRevQuantity.OptionsColumn.AllowEdit = False
        Me.colRevQuantity.Visible = True
        Me.colRevQuantity.VisibleIndex = 2
        Me.colRevQuantity.Width = 100
        '
        'colRevUnit
        '
        Me.colRevUnit.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colRevUnit.AppearanceCell.Options.UseBackColor = True
        Me.colRevUnit.AppearanceCell.Options.UseTextOptions = True
        Me.colRevUnit.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRevUnit.AppearanceHeader.Options.UseTextOptions = True
        Me.colRevUnit.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRevUnit.Caption = "Unit"
        Me.colRevUnit.FieldName = "Unit"
        Me.colRevUnit.Name = "colRevUnit"
        Me.colRevUnit.OptionsColumn.AllowEdit = False
        Me.colRevUnit.Visible = True
        Me.colRevUnit.VisibleIndex = 3
        Me.colRevUnit.Width = 100
        '
        'colRevUnitRate
        '
        Me.colRevUnitRate.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colRevUnitRate.AppearanceCell.Options.UseBackColor = True
        Me.colRevUnitRate.AppearanceCell.Options.UseTextOptions = True
        Me.colRevUnitRate.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colRevUnitRate.AppearanceHeader.Options.UseTextOptions = True
        Me.colRevUnitRate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRevUnitRate.Caption = "Cost (€/yr)"
        Me.colRevUnitRate.DisplayFormat.FormatString = "N2"
        Me.colRevUnitRate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRevUnitRate.FieldName = "Cost"
        Me.colRevUnitRate.Name = "colRevUnitRate"
        Me.colRevUnitRate.OptionsColumn.AllowEdit = False
        Me.colRevUnitRate.Visible = True
        Me.colRevUnitRate.VisibleIndex = 6
        Me.colRevUnitRate.Width = 100
        '
        'colRevWaterRates
        '
        Me.colRevWaterRates.AppearanceCell.Options.UseTextOptions = True
        Me.colRevWaterRates.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colRevWaterRates.AppearanceHeader.Options.UseTextOptions = True
        Me.colRevWaterRates.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRevWaterRates.Caption = "Rate"
        Me.colRevWaterRates.ColumnEdit = Me.btnRepositoryEditWaterRatesIn
        Me.colRevWaterRates.FieldName = "UnitCost"
        Me.colRevWaterRates.Name = "colRevWaterRates"
        Me.colRevWaterRates.Visible = True
        Me.colRevWaterRates.VisibleIndex = 5
        Me.colRevWaterRates.Width = 100
        '
        'btnRepositoryEditWaterRatesIn
        '
        Me.btnRepositoryEditWaterRatesIn.AutoHeight = False
        Me.btnRepositoryEditWaterRatesIn.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.btnRepositoryEditWaterRatesIn.Name = "btnRepositoryEditWaterRatesIn"
        Me.btnRepositoryEditWaterRatesIn.ReadOnly = True
        '
        'colRevPriceType
        '
        Me.colRevPriceType.AppearanceCell.Options.UseTextOptions = True
        Me.colRevPriceType.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colRevPriceType.AppearanceHeader.Options.UseTextOptions = True
        Me.colRevPriceType.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colRevPriceType.Caption = "Tariff Type"
        Me.colRevPriceType.ColumnEdit = Me.cboRevEditPriceType
        Me.colRevPriceType.FieldName = "PriceType"
        Me.colRevPriceType.Name = "colRevPriceType"
        Me.colRevPriceType.Visible = True
        Me.colRevPriceType.VisibleIndex = 7
        Me.colRevPriceType.Width = 80
        '
        'cboRevEditPriceType
        '
        Me.cboRevEditPriceType.AutoHeight = False
        Me.cboRevEditPriceType.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboRevEditPriceType.Name = "cboRevEditPriceType"
        Me.cboRevEditPriceType.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'colRevFixedCharge
        '
        Me.colRevFixedCharge.AppearanceCell.Options.UseTextOptions = True
        Me.colRevFixedCharge.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colRevFixedCharge.AppearanceHeader.Options.UseTextOptions = True
        Me.colRevFixedCharge.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRevFixedCharge.Caption = "Flat Rate (€)"
        Me.colRevFixedCharge.ColumnEdit = Me.txtEditRevFixedCharge
        Me.colRevFixedCharge.DisplayFormat.FormatString = "N2"
        Me.colRevFixedCharge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRevFixedCharge.FieldName = "FixedCharge"
        Me.colRevFixedCharge.Name = "colRevFixedCharge"
        Me.colRevFixedCharge.Visible = True
        Me.colRevFixedCharge.VisibleIndex = 4
        Me.colRevFixedCharge.Width = 100
        '
        'txtEditRevFixedCharge
        '
        Me.txtEditRevFixedCharge.AutoHeight = False
        Me.txtEditRevFixedCharge.DisplayFormat.FormatString = "n2"
        Me.txtEditRevFixedCharge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtEditRevFixedCharge.EditFormat.FormatString = "n2"
        Me.txtEditRevFixedCharge.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtEditRevFixedCharge.Name = "txtEditRevFixedCharge"
        '
        'colRevPartial
        '
        Me.colRevPartial.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colRevPartial.AppearanceCell.Options.UseBackColor = True
        Me.colRevPartial.Caption = "Partial"
        Me.colRevPartial.FieldName = "IsPartial"
        Me.colRevPartial.Name = "colRevPartial"
        Me.colRevPartial.OptionsColumn.AllowEdit = False
        Me.colRevPartial.Visible = True
        Me.colRevPartial.VisibleIndex = 8
        '
        'txtEditRevCost
        '
        Me.txtEditRevCost.AutoHeight = False
        Me.txtEditRevCost.EditFormat.FormatString = "n2"
        Me.txtEditRevCost.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtEditRevCost.Name = "txtEditRevCost"
        '
        'lblRevenues
        '
        Me.lblRevenues.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblRevenues.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRevenues.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblRevenues.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblRevenues.Location = New System.Drawing.Point(0, 303)
        Me.lblRevenues.Name = "lblRevenues"
        Me.lblRevenues.Size = New System.Drawing.Size(1255, 18)
        Me.lblRevenues.TabIndex = 6
        Me.lblRevenues.Text = "Revenues"
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        Me.pnlMain.AutoSize = True
        Me.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMain.Controls.Add(Me.pnlRevenues)
        Me.pnlMain.Controls.Add(Me.lblRevenues)
        Me.pnlMain.Controls.Add(Me.pnlExpenditures)
        Me.pnlMain.Controls.Add(Me.lblExpenditures)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1255, 596)
        Me.pnlMain.TabIndex = 2
        '
        'pnlRevenues
        '
        Me.pnlRevenues.AutoSize = True
        Me.pnlRevenues.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRevenues.Controls.Add(Me.grdRevenues)
        Me.pnlRevenues.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRevenues.Location = New System.Drawing.Point(0, 321)
        Me.pnlRevenues.Name = "pnlRevenues"
        Me.pnlRevenues.Size = New System.Drawing.Size(1255, 275)
        Me.pnlRevenues.TabIndex = 4
        '
        'pnlExpenditures
        '
        Me.pnlExpenditures.AutoSize = True
        Me.pnlExpenditures.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlExpenditures.Controls.Add(Me.grdExpenditures)
        Me.pnlExpenditures.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExpenditures.Location = New System.Drawing.Point(0, 18)
        Me.pnlExpenditures.Name = "pnlExpenditures"
        Me.pnlExpenditures.Size = New System.Drawing.Size(1255, 285)
        Me.pnlExpenditures.TabIndex = 3
        '
        'uctWaterServices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "uctWaterServices"
        Me.Size = New System.Drawing.Size(1255, 596)
        CType(Me.grdExpenditures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewExpenditures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExpEditPriceType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEditExpFixedCharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRepositoryEditWaterRatesOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEditExpCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRevenues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewRevenues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRepositoryEditWaterRatesIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboRevEditPriceType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEditRevFixedCharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEditRevCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlRevenues.ResumeLayout(False)
        Me.pnlExpenditures.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdExpenditures As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewExpenditures As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colExpResourceName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colExpSourceActor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colExpQuantity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colExpUnit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colExpUnitRate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblExpenditures As System.Windows.Forms.Label
    Friend WithEvents grdRevenues As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewRevenues As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colRecResourceName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRevTargetActor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRevQuantity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRevUnit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRevUnitRate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblRevenues As System.Windows.Forms.Label
    Friend WithEvents colExpWaterRates As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnRepositoryEditWaterRatesOut As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colRevWaterRates As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnRepositoryEditWaterRatesIn As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents colExpPriceType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cboExpEditPriceType As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents txtEditExpCost As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents colRevPriceType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cboRevEditPriceType As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents txtEditRevCost As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents colExpFixedCharge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents txtEditExpFixedCharge As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents colRevFixedCharge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents txtEditRevFixedCharge As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents colExpPartial As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRevPartial As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents pnlRevenues As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlExpenditures As System.Windows.Forms.Panel

End Class
