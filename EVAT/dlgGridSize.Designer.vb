<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgGridSize
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSizeX = New System.Windows.Forms.Label()
        Me.numSizeX = New System.Windows.Forms.NumericUpDown()
        Me.lblSizeY = New System.Windows.Forms.Label()
        Me.numSizeY = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.numSizeX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSizeY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSizeX
        '
        Me.lblSizeX.Location = New System.Drawing.Point(12, 15)
        Me.lblSizeX.Name = "lblSizeX"
        Me.lblSizeX.Size = New System.Drawing.Size(98, 20)
        Me.lblSizeX.Text = "Horizontal (mm):"
        '
        'numSizeX
        '
        Me.numSizeX.DecimalPlaces = 1
        Me.numSizeX.Location = New System.Drawing.Point(112, 12)
        Me.numSizeX.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numSizeX.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numSizeX.Name = "numSizeX"
        Me.numSizeX.Size = New System.Drawing.Size(80, 20)
        Me.numSizeX.TabIndex = 0
        '
        'lblSizeY
        '
        Me.lblSizeY.Location = New System.Drawing.Point(12, 45)
        Me.lblSizeY.Name = "lblSizeY"
        Me.lblSizeY.Size = New System.Drawing.Size(98, 20)
        Me.lblSizeY.Text = "Vertical (mm):"
        '
        'numSizeY
        '
        Me.numSizeY.DecimalPlaces = 1
        Me.numSizeY.Location = New System.Drawing.Point(112, 42)
        Me.numSizeY.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.numSizeY.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numSizeY.Name = "numSizeY"
        Me.numSizeY.Size = New System.Drawing.Size(80, 20)
        Me.numSizeY.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(34, 78)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(115, 78)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'dlgGridSize
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(204, 113)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSizeX, Me.numSizeX, Me.lblSizeY, Me.numSizeY, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgGridSize"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Grid Size"
        CType(Me.numSizeX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSizeY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblSizeX As System.Windows.Forms.Label
    Friend WithEvents numSizeX As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSizeY As System.Windows.Forms.Label
    Friend WithEvents numSizeY As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
