<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctPhaseActorSpecification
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctPhaseActorSpecification))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.grdInvestOwnerships = New DevExpress.XtraGrid.GridControl()
        Me.grdViewInvestOwnerships = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colInvestActor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInvestPercentage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInvestDeleteOwn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnRepositoryDeleteInvestOwn = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.pnlInvestOwnerships = New System.Windows.Forms.Panel()
        Me.pnlAddInvestOwnerships = New System.Windows.Forms.Panel()
        Me.lblInvestActorName = New System.Windows.Forms.Label()
        Me.cboInvestActorName = New System.Windows.Forms.ComboBox()
        Me.btnAddInvestActor = New System.Windows.Forms.Button()
        Me.lblInvestOwnerships = New System.Windows.Forms.Label()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.grdOAndMOwnerships = New DevExpress.XtraGrid.GridControl()
        Me.grdViewOAndMOwnerships = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colOAndMActor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOAndMPercentage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOAndMDeleteOwn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnRepositoryDeleteOAndMOwn = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.pnlOAndMOwnerships = New System.Windows.Forms.Panel()
        Me.pnlAddOAndMOwnerships = New System.Windows.Forms.Panel()
        Me.lblOAndMActorName = New System.Windows.Forms.Label()
        Me.cboOAndMActorName = New System.Windows.Forms.ComboBox()
        Me.btnAddOAndMActor = New System.Windows.Forms.Button()
        Me.lblOAndMOwnerships = New System.Windows.Forms.Label()
        CType(Me.grdInvestOwnerships, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewInvestOwnerships, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRepositoryDeleteInvestOwn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInvestOwnerships.SuspendLayout()
        Me.pnlAddInvestOwnerships.SuspendLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.grdOAndMOwnerships, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViewOAndMOwnerships, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRepositoryDeleteOAndMOwn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOAndMOwnerships.SuspendLayout()
        Me.pnlAddOAndMOwnerships.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdInvestOwnerships
        '
        Me.grdInvestOwnerships.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdInvestOwnerships.Location = New System.Drawing.Point(0, 51)
        Me.grdInvestOwnerships.MainView = Me.grdViewInvestOwnerships
        Me.grdInvestOwnerships.Name = "grdInvestOwnerships"
        Me.grdInvestOwnerships.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnRepositoryDeleteInvestOwn})
        Me.grdInvestOwnerships.Size = New System.Drawing.Size(476, 342)
        Me.grdInvestOwnerships.TabIndex = 0
        Me.grdInvestOwnerships.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewInvestOwnerships})
        '
        'grdViewInvestOwnerships
        '
        Me.grdViewInvestOwnerships.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colInvestActor, Me.colInvestPercentage, Me.colInvestDeleteOwn})
        Me.grdViewInvestOwnerships.GridControl = Me.grdInvestOwnerships
        Me.grdViewInvestOwnerships.Name = "grdViewInvestOwnerships"
        Me.grdViewInvestOwnerships.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.grdViewInvestOwnerships.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewInvestOwnerships.OptionsCustomization.AllowFilter = False
        Me.grdViewInvestOwnerships.OptionsCustomization.AllowGroup = False
        Me.grdViewInvestOwnerships.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewInvestOwnerships.OptionsSelection.MultiSelect = True
        Me.grdViewInvestOwnerships.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewInvestOwnerships.OptionsView.ColumnAutoWidth = False
        Me.grdViewInvestOwnerships.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewInvestOwnerships.OptionsView.ShowGroupPanel = False
        '
        'colInvestActor
        '
        Me.colInvestActor.Caption = "Actor"
        Me.colInvestActor.FieldName = "Actor"
        Me.colInvestActor.Name = "colInvestActor"
        Me.colInvestActor.Visible = True
        Me.colInvestActor.VisibleIndex = 0
        Me.colInvestActor.Width = 220
        '
        'colInvestPercentage
        '
        Me.colInvestPercentage.Caption = "Percentage"
        Me.colInvestPercentage.FieldName = "Percentage"
        Me.colInvestPercentage.Name = "colInvestPercentage"
        '
        'colInvestDeleteOwn
        '
        Me.colInvestDeleteOwn.Caption = "Del"
        Me.colInvestDeleteOwn.ColumnEdit = Me.btnRepositoryDeleteInvestOwn
        Me.colInvestDeleteOwn.FieldName = "Ownership"
        Me.colInvestDeleteOwn.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right
        Me.colInvestDeleteOwn.Name = "colInvestDeleteOwn"
        Me.colInvestDeleteOwn.OptionsColumn.AllowSize = False
        Me.colInvestDeleteOwn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colInvestDeleteOwn.Visible = True
        Me.colInvestDeleteOwn.VisibleIndex = 1
        Me.colInvestDeleteOwn.Width = 25
        '
        'btnRepositoryDeleteInvestOwn
        '
        Me.btnRepositoryDeleteInvestOwn.AutoHeight = False
        Me.btnRepositoryDeleteInvestOwn.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("btnRepositoryDeleteInvestOwn.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "", Nothing, Nothing, True)})
        Me.btnRepositoryDeleteInvestOwn.Name = "btnRepositoryDeleteInvestOwn"
        Me.btnRepositoryDeleteInvestOwn.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'pnlInvestOwnerships
        '
        Me.pnlInvestOwnerships.AutoSize = True
        Me.pnlInvestOwnerships.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInvestOwnerships.Controls.Add(Me.pnlAddInvestOwnerships)
        Me.pnlInvestOwnerships.Controls.Add(Me.lblInvestOwnerships)
        Me.pnlInvestOwnerships.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInvestOwnerships.Location = New System.Drawing.Point(0, 0)
        Me.pnlInvestOwnerships.Name = "pnlInvestOwnerships"
        Me.pnlInvestOwnerships.Size = New System.Drawing.Size(476, 51)
        Me.pnlInvestOwnerships.TabIndex = 11
        '
        'pnlAddInvestOwnerships
        '
        Me.pnlAddInvestOwnerships.BackColor = System.Drawing.SystemColors.ControlLight
        Me.pnlAddInvestOwnerships.Controls.Add(Me.lblInvestActorName)
        Me.pnlAddInvestOwnerships.Controls.Add(Me.cboInvestActorName)
        Me.pnlAddInvestOwnerships.Controls.Add(Me.btnAddInvestActor)
        Me.pnlAddInvestOwnerships.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAddInvestOwnerships.Location = New System.Drawing.Point(0, 18)
        Me.pnlAddInvestOwnerships.Name = "pnlAddInvestOwnerships"
        Me.pnlAddInvestOwnerships.Size = New System.Drawing.Size(474, 31)
        Me.pnlAddInvestOwnerships.TabIndex = 4
        '
        'lblInvestActorName
        '
        Me.lblInvestActorName.AutoSize = True
        Me.lblInvestActorName.Location = New System.Drawing.Point(3, 9)
        Me.lblInvestActorName.Name = "lblInvestActorName"
        Me.lblInvestActorName.Size = New System.Drawing.Size(35, 13)
        Me.lblInvestActorName.TabIndex = 8
        Me.lblInvestActorName.Text = "Actor:"
        '
        'cboInvestActorName
        '
        Me.cboInvestActorName.FormattingEnabled = True
        Me.cboInvestActorName.Location = New System.Drawing.Point(44, 5)
        Me.cboInvestActorName.Name = "cboInvestActorName"
        Me.cboInvestActorName.Size = New System.Drawing.Size(121, 21)
        Me.cboInvestActorName.TabIndex = 6
        '
        'btnAddInvestActor
        '
        Me.btnAddInvestActor.BackgroundImage = Global.My.Resources.Resources.Add16x16
        Me.btnAddInvestActor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAddInvestActor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddInvestActor.Location = New System.Drawing.Point(171, 4)
        Me.btnAddInvestActor.Name = "btnAddInvestActor"
        Me.btnAddInvestActor.Size = New System.Drawing.Size(50, 23)
        Me.btnAddInvestActor.TabIndex = 3
        Me.btnAddInvestActor.Text = "Add"
        Me.btnAddInvestActor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddInvestActor.UseVisualStyleBackColor = True
        '
        'lblInvestOwnerships
        '
        Me.lblInvestOwnerships.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblInvestOwnerships.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInvestOwnerships.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblInvestOwnerships.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblInvestOwnerships.Location = New System.Drawing.Point(0, 0)
        Me.lblInvestOwnerships.Name = "lblInvestOwnerships"
        Me.lblInvestOwnerships.Size = New System.Drawing.Size(474, 18)
        Me.lblInvestOwnerships.TabIndex = 6
        Me.lblInvestOwnerships.Text = "Investment Actors"
        Me.lblInvestOwnerships.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.grdInvestOwnerships)
        Me.SplitContainer.Panel1.Controls.Add(Me.pnlInvestOwnerships)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.grdOAndMOwnerships)
        Me.SplitContainer.Panel2.Controls.Add(Me.pnlOAndMOwnerships)
        Me.SplitContainer.Size = New System.Drawing.Size(964, 393)
        Me.SplitContainer.SplitterDistance = 476
        Me.SplitContainer.TabIndex = 12
        '
        'grdOAndMOwnerships
        '
        Me.grdOAndMOwnerships.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOAndMOwnerships.Location = New System.Drawing.Point(0, 51)
        Me.grdOAndMOwnerships.MainView = Me.grdViewOAndMOwnerships
        Me.grdOAndMOwnerships.Name = "grdOAndMOwnerships"
        Me.grdOAndMOwnerships.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnRepositoryDeleteOAndMOwn})
        Me.grdOAndMOwnerships.Size = New System.Drawing.Size(484, 342)
        Me.grdOAndMOwnerships.TabIndex = 12
        Me.grdOAndMOwnerships.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grdViewOAndMOwnerships})
        '
        'grdViewOAndMOwnerships
        '
        Me.grdViewOAndMOwnerships.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colOAndMActor, Me.colOAndMPercentage, Me.colOAndMDeleteOwn})
        Me.grdViewOAndMOwnerships.GridControl = Me.grdOAndMOwnerships
        Me.grdViewOAndMOwnerships.Name = "grdViewOAndMOwnerships"
        Me.grdViewOAndMOwnerships.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.grdViewOAndMOwnerships.OptionsCustomization.AllowColumnMoving = False
        Me.grdViewOAndMOwnerships.OptionsCustomization.AllowFilter = False
        Me.grdViewOAndMOwnerships.OptionsCustomization.AllowGroup = False
        Me.grdViewOAndMOwnerships.OptionsCustomization.AllowQuickHideColumns = False
        Me.grdViewOAndMOwnerships.OptionsSelection.MultiSelect = True
        Me.grdViewOAndMOwnerships.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.grdViewOAndMOwnerships.OptionsView.ColumnAutoWidth = False
        Me.grdViewOAndMOwnerships.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.grdViewOAndMOwnerships.OptionsView.ShowGroupPanel = False
        '
        'colOAndMActor
        '
        Me.colOAndMActor.Caption = "Actor"
        Me.colOAndMActor.FieldName = "Actor"
        Me.colOAndMActor.Name = "colOAndMActor"
        Me.colOAndMActor.Visible = True
        Me.colOAndMActor.VisibleIndex = 0
        Me.colOAndMActor.Width = 220
        '
        'colOAndMPercentage
        '
        Me.colOAndMPercentage.Caption = "Percentage"
        Me.colOAndMPercentage.FieldName = "Percentage"
        Me.colOAndMPercentage.Name = "colOAndMPercentage"
        '
        'colOAndMDeleteOwn
        '
        Me.colOAndMDeleteOwn.Caption = "Del"
        Me.colOAndMDeleteOwn.ColumnEdit = Me.btnRepositoryDeleteOAndMOwn
        Me.colOAndMDeleteOwn.FieldName = "Ownership"
        Me.colOAndMDeleteOwn.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right
        Me.colOAndMDeleteOwn.Name = "colOAndMDeleteOwn"
        Me.colOAndMDeleteOwn.OptionsColumn.AllowSize = False
        Me.colOAndMDeleteOwn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colOAndMDeleteOwn.Visible = True
        Me.colOAndMDeleteOwn.VisibleIndex = 1
        Me.colOAndMDeleteOwn.Width = 25
        '
        'btnRepositoryDeleteOAndMOwn
        '
        Me.btnRepositoryDeleteOAndMOwn.AutoHeight = False
        Me.btnRepositoryDeleteOAndMOwn.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("btnRepositoryDeleteOAndMOwn.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject3, "", Nothing, Nothing, True)})
        Me.btnRepositoryDeleteOAndMOwn.Name = "btnRepositoryDeleteOAndMOwn"
        Me.btnRepositoryDeleteOAndMOwn.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'pnlOAndMOwnerships
        '
        Me.pnlOAndMOwnerships.AutoSize = True
        Me.pnlOAndMOwnerships.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOAndMOwnerships.Controls.Add(Me.pnlAddOAndMOwnerships)
        Me.pnlOAndMOwnerships.Controls.Add(Me.lblOAndMOwnerships)
        Me.pnlOAndMOwnerships.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOAndMOwnerships.Location = New System.Drawing.Point(0, 0)
        Me.pnlOAndMOwnerships.Name = "pnlOAndMOwnerships"
        Me.pnlOAndMOwnerships.Size = New System.Drawing.Size(484, 51)
        Me.pnlOAndMOwnerships.TabIndex = 12
        '
        'pnlAddOAndMOwnerships
        '
        Me.pnlAddOAndMOwnerships.BackColor = System.Drawing.SystemColors.ControlLight
        Me.pnlAddOAndMOwnerships.Controls.Add(Me.lblOAndMActorName)
        Me.pnlAddOAndMOwnerships.Controls.Add(Me.cboOAndMActorName)
        Me.pnlAddOAndMOwnerships.Controls.Add(Me.btnAddOAndMActor)
        Me.pnlAddOAndMOwnerships.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAddOAndMOwnerships.Location = New System.Drawing.Point(0, 18)
        Me.pnlAddOAndMOwnerships.Name = "pnlAddOAndMOwnerships"
        Me.pnlAddOAndMOwnerships.Size = New System.Drawing.Size(482, 31)
        Me.pnlAddOAndMOwnerships.TabIndex = 4
        '
        'lblOAndMActorName
        '
        Me.lblOAndMActorName.AutoSize = True
        Me.lblOAndMActorName.Location = New System.Drawing.Point(3, 9)
        Me.lblOAndMActorName.Name = "lblOAndMActorName"
        Me.lblOAndMActorName.Size = New System.Drawing.Size(35, 13)
        Me.lblOAndMActorName.TabIndex = 8
        Me.lblOAndMActorName.Text = "Actor:"
        '
        'cboOAndMActorName
        '
        Me.cboOAndMActorName.FormattingEnabled = True
        Me.cboOAndMActorName.Location = New System.Drawing.Point(44, 5)
        Me.cboOAndMActorName.Name = "cboOAndMActorName"
        Me.cboOAndMActorName.Size = New System.Drawing.Size(121, 21)
        Me.cboOAndMActorName.TabIndex = 6
        '
        'btnAddOAndMActor
        '
        Me.btnAddOAndMActor.BackgroundImage = Global.My.Resources.Resources.Add16x16
        Me.btnAddOAndMActor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnAddOAndMActor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddOAndMActor.Location = New System.Drawing.Point(171, 5)
        Me.btnAddOAndMActor.Name = "btnAddOAndMActor"
        Me.btnAddOAndMActor.Size = New System.Drawing.Size(50, 23)
        Me.btnAddOAndMActor.TabIndex = 3
        Me.btnAddOAndMActor.Text = "Add"
        Me.btnAddOAndMActor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddOAndMActor.UseVisualStyleBackColor = True
        '
        'lblOAndMOwnerships
        '
        Me.lblOAndMOwnerships.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOAndMOwnerships.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblOAndMOwnerships.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblOAndMOwnerships.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblOAndMOwnerships.Location = New System.Drawing.Point(0, 0)
        Me.lblOAndMOwnerships.Name = "lblOAndMOwnerships"
        Me.lblOAndMOwnerships.Size = New System.Drawing.Size(482, 18)
        Me.lblOAndMOwnerships.TabIndex = 6
        Me.lblOAndMOwnerships.Text = "O && M Actors"
        Me.lblOAndMOwnerships.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'uctPhaseActorSpecification
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.SplitContainer)
        Me.Name = "uctPhaseActorSpecification"
        Me.Size = New System.Drawing.Size(964, 393)
        CType(Me.grdInvestOwnerships, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewInvestOwnerships, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRepositoryDeleteInvestOwn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInvestOwnerships.ResumeLayout(False)
        Me.pnlAddInvestOwnerships.ResumeLayout(False)
        Me.pnlAddInvestOwnerships.PerformLayout()
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel1.PerformLayout()
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.Panel2.PerformLayout()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.grdOAndMOwnerships, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViewOAndMOwnerships, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRepositoryDeleteOAndMOwn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOAndMOwnerships.ResumeLayout(False)
        Me.pnlAddOAndMOwnerships.ResumeLayout(False)
        Me.pnlAddOAndMOwnerships.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdInvestOwnerships As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewInvestOwnerships As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colInvestActor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInvestPercentage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents pnlInvestOwnerships As System.Windows.Forms.Panel
    Friend WithEvents pnlAddInvestOwnerships As System.Windows.Forms.Panel
    Friend WithEvents cboInvestActorName As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddInvestActor As System.Windows.Forms.Button
    Friend WithEvents lblInvestActorName As System.Windows.Forms.Label
    Friend WithEvents lblInvestOwnerships As System.Windows.Forms.Label
    Friend WithEvents colInvestDeleteOwn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnRepositoryDeleteInvestOwn As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents grdOAndMOwnerships As DevExpress.XtraGrid.GridControl
    Friend WithEvents grdViewOAndMOwnerships As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colOAndMActor As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOAndMPercentage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOAndMDeleteOwn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnRepositoryDeleteOAndMOwn As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents pnlOAndMOwnerships As System.Windows.Forms.Panel
    Friend WithEvents pnlAddOAndMOwnerships As System.Windows.Forms.Panel
    Friend WithEvents lblOAndMActorName As System.Windows.Forms.Label
    Friend WithEvents cboOAndMActorName As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddOAndMActor As System.Windows.Forms.Button
    Friend WithEvents lblOAndMOwnerships As System.Windows.Forms.Label

End Class
