<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctPhaseIncome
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
        Me.grdBenefits = New DevExpress.XtraGrid.GridControl()
        Me.grdViewBenefits = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colResourceName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTargetNode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAmount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUnit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUnitValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIncome = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSourceNode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BenefitValueEdit = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.pnlBenefits = New System.Windows.Forms.Panel()
        Me.lblBenefits = New System.Windows.Forms.Label()
        Me.pnlAnnualBenefits = New System.Windows.Forms.Panel()
        Me.lblAnnualBenefitsValue = New System.Windows.Forms.Label()
        Me.lblAnnualBenefits = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grdBenefits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewBenefits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BenefitValueEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBenefits.SuspendLayout()
        Me.pnlAnnualBenefits.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdBenefits
        '
        Me.grdBenefits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdBenefits.Location = New System.Drawing.Point(0, 40)
        Me.grdBenefits.MainView = Me.grdViewBenefits
        Me.grdBenefits.Name = "grdBenefits"
        Me.grdBenefits.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.BenefitValueEdit})
        Me.grdBenefits.Size = New System.Drawing.Size(805, 455)
        Me.grdBenefits.TabIndex = 13
        Me.grdBenefits.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewBenefits})
        '
        'grdViewBenefits
        '
        Me.grdViewBenefits.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colResourceName, Me.colTargetNode, Me.colAmount, Me.colUnit, Me.colUnitValue, Me.colIncome, Me.colSourceNode})
        Me.grdViewBenefits.GridControl = Me.grdBenefits
        Me.grdViewBenefits.Name = "grdViewBenefits"
        Me.grdViewBenefits.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click
        Me.grdViewBenefits.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewBenefits.OptionsCustomization.AllowFilter = False
        Me.grdViewBenefits.OptionsCustomization.AllowGroup = False
        Me.grdViewBenefits.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewBenefits.OptionsSelection.MultiSelect = True
        Me.grdViewBenefits.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewBenefits.OptionsView.ColumnAutoWidth = False
        Me.grdViewBenefits.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewBenefits.OptionsView.ShowGroupPanel = False
        '
        'colResourceName
        '
        Me.colResourceName.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colResourceName.AppearanceCell.Options.UseBackColor = True
        Me.colResourceName.AppearanceHeader.Options.UseTextOptions = True
        Me.colResourceName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colResourceName.Caption = "Product"
        Me.colResourceName.FieldName = "ResourceName"
        Me.colResourceName.Name = "colResourceName"
        Me.colResourceName.OptionsColumn.AllowEdit = False
        Me.colResourceName.Visible = True
        Me.colResourceName.VisibleIndex = 0
        Me.colResourceName.Width = 160
        '
        'colTargetNode
        '
        Me.colTargetNode.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colTargetNode.AppearanceCell.Options.UseBackColor = True
        Me.colTargetNode.AppearanceHeader.Options.UseTextOptions = True
        Me.colTargetNode.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colTargetNode.Caption = "To Node"
        Me.colTargetNode.FieldName = "TargetNode"
        Me.colTargetNode.Name = "colTargetNode"
        Me.colTargetNode.OptionsColumn.AllowEdit = False
        Me.colTargetNode.Visible = True
        Me.colTargetNode.VisibleIndex = 2
        Me.colTargetNode.Width = 140
        '
        'colAmount
        '
        Me.colAmount.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colAmount.AppearanceCell.Options.UseBackColor = True
        Me.colAmount.AppearanceHeader.Options.UseTextOptions = True
        Me.colAmount.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colAmount.Caption = "Flow"
        Me.colAmount.DisplayFormat.FormatString = "N2"
        Me.colAmount.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colAmount.FieldName = "Amount"
        Me.colAmount.Name = "colAmount"
        Me.colAmount.OptionsColumn.AllowEdit = False
        Me.colAmount.Visible = True
        Me.colAmount.VisibleIndex = 3
        Me.colAmount.Width = 100
        '
        'colUnit
        '
        Me.colUnit.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colUnit.AppearanceCell.Options.UseBackColor = True
        Me.colUnit.AppearanceHeader.Options.UseTextOptions = True
        Me.colUnit.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colUnit.Caption = "Unit"
        Me.colUnit.FieldName = "Unit"
        Me.colUnit.Name = "colUnit"
        Me.colUnit.OptionsColumn.AllowEdit = False
        Me.colUnit.Visible = True
        Me.colUnit.VisibleIndex = 4
        Me.colUnit.Width = 100
        '
        'colUnitValue
        '
        Me.colUnitValue.AppearanceHeader.Options.UseTextOptions = True
        Me.colUnitValue.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colUnitValue.Caption = "Unit Price (€/unit)"
        Me.colUnitValue.DisplayFormat.FormatString = "N2"
        Me.colUnitValue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colUnitValue.FieldName = "UnitValue"
        Me.colUnitValue.Name = "colUnitValue"
        Me.colUnitValue.Visible = True
        Me.colUnitValue.VisibleIndex = 5
        Me.colUnitValue.Width = 100
        '
        'colIncome
        '
        Me.colIncome.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colIncome.AppearanceCell.Options.UseBackColor = True
        Me.colIncome.AppearanceHeader.Options.UseTextOptions = True
        Me.colIncome.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colIncome.Caption = "Gross Income (€/yr)"
        Me.colIncome.DisplayFormat.FormatString = "N2"
        Me.colIncome.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colIncome.FieldName = "Income"
        Me.colIncome.Name = "colIncome"
        Me.colIncome.OptionsColumn.AllowEdit = False
        Me.colIncome.Visible = True
        Me.colIncome.VisibleIndex = 6
        Me.colIncome.Width = 120
        '
        'colSourceNode
        '
        Me.colSourceNode.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colSourceNode.AppearanceCell.Options.UseBackColor = True
        Me.colSourceNode.AppearanceHeader.Options.UseTextOptions = True
        Me.colSourceNode.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colSourceNode.Caption = "From Node"
        Me.colSourceNode.FieldName = "SourceNode"
        Me.colSourceNode.Name = "colSourceNode"
        Me.colSourceNode.OptionsColumn.AllowEdit = False
        Me.colSourceNode.Visible = True
        Me.colSourceNode.VisibleIndex = 1
        Me.colSourceNode.Width = 140
        '
        'BenefitValueEdit
        '
        Me.BenefitValueEdit.AutoHeight = False
        Me.BenefitValueEdit.Name = "BenefitValueEdit"
        '
        'pnlBenefits
        '
        Me.pnlBenefits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBenefits.Controls.Add(Me.lblBenefits)
        Me.pnlBenefits.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBenefits.Location = New System.Drawing.Point(0, 0)
        Me.pnlBenefits.Name = "pnlBenefits"
        Me.pnlBenefits.Size = New System.Drawing.Size(805, 20)
        Me.pnlBenefits.TabIndex = 14
        '
        'lblBenefits
        '
        Me.lblBenefits.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBenefits.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBenefits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblBenefits.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblBenefits.Location = New System.Drawing.Point(0, 0)
        Me.lblBenefits.Name = "lblBenefits"
        Me.lblBenefits.Size = New System.Drawing.Size(803, 18)
        Me.lblBenefits.TabIndex = 6
        Me.lblBenefits.Text = "Gross Income from Products"
        '
        'pnlAnnualBenefits
        '
        Me.pnlAnnualBenefits.BackColor = System.Drawing.Color.White
        Me.pnlAnnualBenefits.Controls.Add(Me.lblAnnualBenefitsValue)
        Me.pnlAnnualBenefits.Controls.Add(Me.lblAnnualBenefits)
        Me.pnlAnnualBenefits.Controls.Add(Me.grdBenefits)
        Me.pnlAnnualBenefits.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAnnualBenefits.Location = New System.Drawing.Point(0, 20)
        Me.pnlAnnualBenefits.Name = "pnlAnnualBenefits"
        Me.pnlAnnualBenefits.Size = New System.Drawing.Size(805, 498)
        Me.pnlAnnualBenefits.TabIndex = 17
        '
        'lblAnnualBenefitsValue
        '
        Me.lblAnnualBenefitsValue.AutoSize = True
        Me.lblAnnualBenefitsValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblAnnualBenefitsValue.Location = New System.Drawing.Point(184, 14)
        Me.lblAnnualBenefitsValue.Name = "lblAnnualBenefitsValue"
        Me.lblAnnualBenefitsValue.Size = New System.Drawing.Size(39, 13)
        Me.lblAnnualBenefitsValue.TabIndex = 22
        Me.lblAnnualBenefitsValue.Text = "Label1"
        '
        'lblAnnualBenefits
        '
        Me.lblAnnualBenefits.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.lblAnnualBenefits.Location = New System.Drawing.Point(14, 14)
        Me.lblAnnualBenefits.Name = "lblAnnualBenefits"
        Me.lblAnnualBenefits.Size = New System.Drawing.Size(164, 13)
        Me.lblAnnualBenefits.TabIndex = 18
        Me.lblAnnualBenefits.Text = "Total Annual Gross Income (€/yr):"
        '
        'uctPhaseIncome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlAnnualBenefits)
        Me.Controls.Add(Me.pnlBenefits)
        Me.Name = "uctPhaseIncome"
        Me.Size = New System.Drawing.Size(805, 501)
        CType(Me.grdBenefits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewBenefits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BenefitValueEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBenefits.ResumeLayout(False)
        Me.pnlAnnualBenefits.ResumeLayout(False)
        Me.pnlAnnualBenefits.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBenefits As System.Windows.Forms.Panel
    Friend WithEvents lblBenefits As System.Windows.Forms.Label
    Friend WithEvents pnlAnnualBenefits As System.Windows.Forms.Panel
    Friend WithEvents lblAnnualBenefitsValue As System.Windows.Forms.Label
    Private WithEvents grdBenefits As DevExpress.XtraGrid.GridControl
    Private WithEvents grdViewBenefits As DevExpress.XtraGrid.Views.Grid.GridView
    Private WithEvents colResourceName As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents colAmount As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents colUnitValue As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents BenefitValueEdit As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Private WithEvents colIncome As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents colTargetNode As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents colUnit As DevExpress.XtraGrid.Columns.GridColumn
    Private WithEvents lblAnnualBenefits As DevExpress.XtraEditors.LabelControl
    Private WithEvents colSourceNode As DevExpress.XtraGrid.Columns.GridColumn

End Class
