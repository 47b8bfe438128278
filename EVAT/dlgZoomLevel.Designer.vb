<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgZoomLevel
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblZoomLevel = New System.Windows.Forms.Label()
        Me.numZoomLevel = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.numZoomLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblZoomLevel
        '
        Me.lblZoomLevel.Location = New System.Drawing.Point(12, 15)
        Me.lblZoomLevel.Name = "lblZoomLevel"
        Me.lblZoomLevel.Size = New System.Drawing.Size(98, 20)
        Me.lblZoomLevel.Text = "Zoom level (%):"
        '
        'numZoomLevel
        '
        Me.numZoomLevel.Location = New System.Drawing.Point(112, 12)
        Me.numZoomLevel.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numZoomLevel.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numZoomLevel.Name = "numZoomLevel"
        Me.numZoomLevel.Size = New System.Drawing.Size(80, 20)
        Me.numZoomLevel.TabIndex = 0
        Me.numZoomLevel.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(34, 48)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(115, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'dlgZoomLevel
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(204, 83)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblZoomLevel, Me.numZoomLevel, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgZoomLevel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Zoom Level"
        CType(Me.numZoomLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblZoomLevel As System.Windows.Forms.Label
    Friend WithEvents numZoomLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
