<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctPhaseInOut
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInputs = New System.Windows.Forms.Label()
        Me.lblOutputs = New System.Windows.Forms.Label()
        Me.grdInputs = New DevExpress.XtraGrid.GridControl()
        Me.grdViewInputs = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colInputsNode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInputsResource = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInputsQuantity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInputsUnit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdOutputs = New DevExpress.XtraGrid.GridControl()
        Me.grdViewOutputs = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colOutputsNode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOutputsResource = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOutputsQuantity = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOutputsUnit = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.grdInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInputs
        '
        Me.lblInputs.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblInputs.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblInputs.Location = New System.Drawing.Point(0, 0)
        Me.lblInputs.Name = "lblInputs"
        Me.lblInputs.Size = New System.Drawing.Size(520, 18)
        Me.lblInputs.Text = "Inputs"
        '
        'lblOutputs
        '
        Me.lblOutputs.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOutputs.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblOutputs.Location = New System.Drawing.Point(0, 180)
        Me.lblOutputs.Name = "lblOutputs"
        Me.lblOutputs.Size = New System.Drawing.Size(520, 18)
        Me.lblOutputs.Text = "Outputs"
        '
        'grdInputs
        '
        Me.grdInputs.Location = New System.Drawing.Point(0, 20)
        Me.grdInputs.MainView = Me.grdViewInputs
        Me.grdInputs.Name = "grdInputs"
        Me.grdInputs.Size = New System.Drawing.Size(520, 150)
        Me.grdInputs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewInputs})
        '
        'grdViewInputs
        '
        Me.grdViewInputs.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colInputsNode, Me.colInputsResource, Me.colInputsQuantity, Me.colInputsUnit})
        Me.grdViewInputs.GridControl = Me.grdInputs
        Me.grdViewInputs.Name = "grdViewInputs"
        Me.grdViewInputs.OptionsView.ColumnAutoWidth = False
        Me.grdViewInputs.OptionsView.ShowGroupPanel = False
        '
        'colInputsNode
        '
        Me.colInputsNode.Caption = "Node"
        Me.colInputsNode.FieldName = "Node"
        Me.colInputsNode.Name = "colInputsNode"
        Me.colInputsNode.OptionsColumn.AllowEdit = False
        Me.colInputsNode.Visible = True
        Me.colInputsNode.VisibleIndex = 0
        Me.colInputsNode.Width = 160
        '
        'colInputsResource
        '
        Me.colInputsResource.Caption = "Resource"
        Me.colInputsResource.FieldName = "Resource"
        Me.colInputsResource.Name = "colInputsResource"
        Me.colInputsResource.OptionsColumn.AllowEdit = False
        Me.colInputsResource.Visible = True
        Me.colInputsResource.VisibleIndex = 1
        Me.colInputsResource.Width = 160
        '
        'colInputsQuantity
        '
        Me.colInputsQuantity.Caption = "Quantity"
        Me.colInputsQuantity.FieldName = "Quantity"
        Me.colInputsQuantity.Name = "colInputsQuantity"
        Me.colInputsQuantity.OptionsColumn.AllowEdit = False
        Me.colInputsQuantity.AppearanceCell.Options.UseTextOptions = True
        Me.colInputsQuantity.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colInputsQuantity.DisplayFormat.FormatString = "N2"
        Me.colInputsQuantity.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colInputsQuantity.Visible = True
        Me.colInputsQuantity.VisibleIndex = 2
        Me.colInputsQuantity.Width = 100
        '
        'colInputsUnit
        '
        Me.colInputsUnit.Caption = "Unit"
        Me.colInputsUnit.FieldName = "Unit"
        Me.colInputsUnit.Name = "colInputsUnit"
        Me.colInputsUnit.OptionsColumn.AllowEdit = False
        Me.colInputsUnit.Visible = True
        Me.colInputsUnit.VisibleIndex = 3
        Me.colInputsUnit.Width = 80
        '
        'grdOutputs
        '
        Me.grdOutputs.Location = New System.Drawing.Point(0, 200)
        Me.grdOutputs.MainView = Me.grdViewOutputs
        Me.grdOutputs.Name = "grdOutputs"
        Me.grdOutputs.Size = New System.Drawing.Size(520, 150)
        Me.grdOutputs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewOutputs})
        '
        'grdViewOutputs
        '
        Me.grdViewOutputs.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colOutputsNode, Me.colOutputsResource, Me.colOutputsQuantity, Me.colOutputsUnit})
        Me.grdViewOutputs.GridControl = Me.grdOutputs
        Me.grdViewOutputs.Name = "grdViewOutputs"
        Me.grdViewOutputs.OptionsView.ColumnAutoWidth = False
        Me.grdViewOutputs.OptionsView.ShowGroupPanel = False
        '
        'colOutputsNode
        '
        Me.colOutputsNode.Caption = "Node"
        Me.colOutputsNode.FieldName = "Node"
        Me.colOutputsNode.Name = "colOutputsNode"
        Me.colOutputsNode.OptionsColumn.AllowEdit = False
        Me.colOutputsNode.Visible = True
        Me.colOutputsNode.VisibleIndex = 0
        Me.colOutputsNode.Width = 160
        '
        'colOutputsResource
        '
        Me.colOutputsResource.Caption = "Resource"
        Me.colOutputsResource.FieldName = "Resource"
        Me.colOutputsResource.Name = "colOutputsResource"
        Me.colOutputsResource.OptionsColumn.AllowEdit = False
        Me.colOutputsResource.Visible = True
        Me.colOutputsResource.VisibleIndex = 1
        Me.colOutputsResource.Width = 160
        '
        'colOutputsQuantity
        '
        Me.colOutputsQuantity.Caption = "Quantity"
        Me.colOutputsQuantity.FieldName = "Quantity"
        Me.colOutputsQuantity.Name = "colOutputsQuantity"
        Me.colOutputsQuantity.OptionsColumn.AllowEdit = False
        Me.colOutputsQuantity.AppearanceCell.Options.UseTextOptions = True
        Me.colOutputsQuantity.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colOutputsQuantity.DisplayFormat.FormatString = "N2"
        Me.colOutputsQuantity.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colOutputsQuantity.Visible = True
        Me.colOutputsQuantity.VisibleIndex = 2
        Me.colOutputsQuantity.Width = 100
        '
        'colOutputsUnit
        '
        Me.colOutputsUnit.Caption = "Unit"
        Me.colOutputsUnit.FieldName = "Unit"
        Me.colOutputsUnit.Name = "colOutputsUnit"
        Me.colOutputsUnit.OptionsColumn.AllowEdit = False
        Me.colOutputsUnit.Visible = True
        Me.colOutputsUnit.VisibleIndex = 3
        Me.colOutputsUnit.Width = 80
        '
        'uctPhaseInOut
        '
        Me.AutoScroll = True
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblInputs, Me.grdInputs, Me.lblOutputs, Me.grdOutputs})
        Me.Name = "uctPhaseInOut"
        Me.Size = New System.Drawing.Size(540, 360)
        CType(Me.grdInputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewInputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblInputs As System.Windows.Forms.Label
    Friend WithEvents lblOutputs As System.Windows.Forms.Label
    Friend WithEvents grdInputs As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewInputs As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colInputsNode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInputsResource As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInputsQuantity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInputsUnit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdOutputs As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewOutputs As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colOutputsNode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOutputsResource As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOutputsQuantity As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOutputsUnit As DevExpress.XtraGrid.Columns.GridColumn

End Class
