<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgWaterPricing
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgWaterPricing))
        Dim appearance1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNewRange = New System.Windows.Forms.Button()
        Me.grdWaterPrices = New DevExpress.XtraGrid.GridControl()
        Me.grdViewWaterPrices = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDelete = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnRepositoryDeleteRange = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colRangeLower = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRangeUpper = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtRepositoryEditUpper = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.colValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtRepositoryEditValue = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.colPrice = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblOf = New System.Windows.Forms.Label()
        Me.txtRange = New IntegerTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.grdWaterPrices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewWaterPrices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRepositoryDeleteRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRepositoryEditUpper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRepositoryEditValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(139, 409)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(67, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(212, 409)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnNewRange
        '
        Me.btnNewRange.Location = New System.Drawing.Point(0, 375)
        Me.btnNewRange.Name = "btnNewRange"
        Me.btnNewRange.Size = New System.Drawing.Size(84, 23)
        Me.btnNewRange.TabIndex = 3
        Me.btnNewRange.Text = "Append Block"
        Me.btnNewRange.UseVisualStyleBackColor = True
        '
        'grdWaterPrices
        '
        Me.grdWaterPrices.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdWaterPrices.Location = New System.Drawing.Point(0, 0)
        Me.grdWaterPrices.MainView = Me.grdViewWaterPrices
        Me.grdWaterPrices.Name = "grdWaterPrices"
        Me.grdWaterPrices.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnRepositoryDeleteRange, Me.txtRepositoryEditValue, Me.txtRepositoryEditUpper})
        Me.grdWaterPrices.Size = New System.Drawing.Size(291, 356)
        Me.grdWaterPrices.TabIndex = 4
        Me.grdWaterPrices.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewWaterPrices})
        '
        'grdViewWaterPrices
        '
        Me.grdViewWaterPrices.Appearance.TopNewRow.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.grdViewWaterPrices.Appearance.TopNewRow.Options.UseBackColor = True
        Me.grdViewWaterPrices.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDelete, Me.colRangeLower, Me.colRangeUpper, Me.colValue})
        Me.grdViewWaterPrices.GridControl = Me.grdWaterPrices
        Me.grdViewWaterPrices.Name = "grdViewWaterPrices"
        Me.grdViewWaterPrices.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.grdViewWaterPrices.OptionsCustomization.AllowFilter = False
        Me.grdViewWaterPrices.OptionsCustomization.AllowGroup = False
        Me.grdViewWaterPrices.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewWaterPrices.OptionsCustomization.AllowSort = False
        Me.grdViewWaterPrices.OptionsSelection.MultiSelect = True
        Me.grdViewWaterPrices.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewWaterPrices.OptionsView.ColumnAutoWidth = False
        Me.grdViewWaterPrices.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewWaterPrices.OptionsView.ShowGroupPanel = False
        '
        'colDelete
        '
        Me.colDelete.AppearanceCell.Options.UseTextOptions = True
        Me.colDelete.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colDelete.AppearanceHeader.Options.UseTextOptions = True
        Me.colDelete.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colDelete.Caption = "Delete"
        Me.colDelete.ColumnEdit = Me.btnRepositoryDeleteRange
        Me.colDelete.FieldName = "ValueRange"
        Me.colDelete.Name = "colDelete"
        Me.colDelete.Visible = True
        Me.colDelete.VisibleIndex = 3
        Me.colDelete.Width = 42
        '
        'btnRepositoryDeleteRange
        '
        Me.btnRepositoryDeleteRange.AutoHeight = False
        appearance1.Image = Global.My.Resources.Resources.Delete16x16
        appearance1.Options.UseImage = True
        Me.btnRepositoryDeleteRange.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("btnRepositoryDeleteRange.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), appearance1, "", Nothing, Nothing, True)})
        Me.btnRepositoryDeleteRange.Name = "btnRepositoryDeleteRange"
        Me.btnRepositoryDeleteRange.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'colRangeLower
        '
        Me.colRangeLower.AppearanceCell.BackColor = System.Drawing.SystemColors.ControlLight
        Me.colRangeLower.AppearanceCell.Options.UseBackColor = True
        Me.colRangeLower.AppearanceCell.Options.UseTextOptions = True
        Me.colRangeLower.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colRangeLower.AppearanceHeader.Options.UseTextOptions = True
        Me.colRangeLower.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRangeLower.Caption = "From Quantity"
        Me.colRangeLower.FieldName = "Min"
        Me.colRangeLower.Name = "colRangeLower"
        Me.colRangeLower.OptionsColumn.AllowEdit = False
        Me.colRangeLower.Visible = True
        Me.colRangeLower.VisibleIndex = 0
        Me.colRangeLower.Width = 81
        '
        'colRangeUpper
        '
        Me.colRangeUpper.AppearanceCell.Options.UseTextOptions = True
        Me.colRangeUpper.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colRangeUpper.AppearanceHeader.Options.UseTextOptions = True
        Me.colRangeUpper.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colRangeUpper.Caption = "To Quantity"
        Me.colRangeUpper.ColumnEdit = Me.txtRepositoryEditUpper
        Me.colRangeUpper.FieldName = "Max"
        Me.colRangeUpper.Name = "colRangeUpper"
        Me.colRangeUpper.Visible = True
        Me.colRangeUpper.VisibleIndex = 1
        '
        'txtRepositoryEditUpper
        '
        Me.txtRepositoryEditUpper.AutoHeight = False
        Me.txtRepositoryEditUpper.Mask.EditMask = "( \d+ m³)?"
        Me.txtRepositoryEditUpper.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtRepositoryEditUpper.Name = "txtRepositoryEditUpper"
        '
        'colValue
        '
        Me.colValue.AppearanceHeader.Options.UseTextOptions = True
        Me.colValue.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.colValue.Caption = "Rate (€/m³)"
        Me.colValue.ColumnEdit = Me.txtRepositoryEditValue
        Me.colValue.FieldName = "Value"
        Me.colValue.Name = "colValue"
        Me.colValue.Visible = True
        Me.colValue.VisibleIndex = 2
        '
        'txtRepositoryEditValue
        '
        Me.txtRepositoryEditValue.Appearance.Options.UseTextOptions = True
        Me.txtRepositoryEditValue.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtRepositoryEditValue.AutoHeight = False
        Me.txtRepositoryEditValue.Name = "txtRepositoryEditValue"
        '
        'colPrice
        '
        Me.colPrice.AppearanceCell.Options.UseTextOptions = True
        Me.colPrice.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.colPrice.AppearanceHeader.Options.UseTextOptions = True
        Me.colPrice.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colPrice.Caption = "Price"
        Me.colPrice.FieldName = "Value"
        Me.colPrice.Name = "colPrice"
        Me.colPrice.Visible = True
        Me.colPrice.VisibleIndex = 1
        Me.colPrice.Width = 100
        '
        'lblOf
        '
        Me.lblOf.AutoSize = True
        Me.lblOf.Location = New System.Drawing.Point(90, 380)
        Me.lblOf.Name = "lblOf"
        Me.lblOf.Size = New System.Drawing.Size(18, 13)
        Me.lblOf.TabIndex = 5
        Me.lblOf.Text = "Of"
        '
        'txtRange
        '
        Me.txtRange.DefaultValue = 1
        Me.txtRange.Location = New System.Drawing.Point(114, 377)
        Me.txtRange.MaximumValue = 2147483647
        Me.txtRange.MinimumValue = 1
        Me.txtRange.Name = "txtRange"
        Me.txtRange.SetToDefaultIfEmpty = False
        Me.txtRange.Size = New System.Drawing.Size(46, 20)
        Me.txtRange.TabIndex = 6
        Me.txtRange.Text = "1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(166, 380)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "m³"
        '
        'dlgWaterPricing
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(291, 444)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRange)
        Me.Controls.Add(Me.lblOf)
        Me.Controls.Add(Me.grdWaterPrices)
        Me.Controls.Add(Me.btnNewRange)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgWaterPricing"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Block Volumetric Water Pricing"
        CType(Me.grdWaterPrices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewWaterPrices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRepositoryDeleteRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRepositoryEditUpper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRepositoryEditValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnNewRange As System.Windows.Forms.Button
    Friend WithEvents grdWaterPrices As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewWaterPrices As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colDelete As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnRepositoryDeleteRange As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents txtRepositoryEditValue As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents colRangeLower As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRangeUpper As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents txtRepositoryEditUpper As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents colPrice As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblOf As System.Windows.Forms.Label
    Friend WithEvents txtRange As IntegerTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
