<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctPhaseActorSpecificationNew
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
        Me.pnlOwnerships = New System.Windows.Forms.Panel()
        Me.pnlAddOwnerships = New System.Windows.Forms.Panel()
        Me.cmbOpAndMaintActors = New System.Windows.Forms.ComboBox()
        Me.cmbInvestActors = New System.Windows.Forms.ComboBox()
        Me.comb = New System.Windows.Forms.Label()
        Me.lblInvestOwnership = New System.Windows.Forms.Label()
        Me.lblOwnerships = New System.Windows.Forms.Label()
        Me.pnlOwnerships.SuspendLayout()
        Me.pnlAddOwnerships.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOwnerships
        '
        Me.pnlOwnerships.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOwnerships.Controls.Add(Me.pnlAddOwnerships)
        Me.pnlOwnerships.Controls.Add(Me.lblOwnerships)
        Me.pnlOwnerships.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOwnerships.Location = New System.Drawing.Point(0, 0)
        Me.pnlOwnerships.Name = "pnlOwnerships"
        Me.pnlOwnerships.Size = New System.Drawing.Size(767, 502)
        Me.pnlOwnerships.TabIndex = 12
        '
        'pnlAddOwnerships
        '
        Me.pnlAddOwnerships.AutoScroll = True
        Me.pnlAddOwnerships.AutoSize = True
        Me.pnlAddOwnerships.BackColor = System.Drawing.Color.White
        Me.pnlAddOwnerships.Controls.Add(Me.cmbOpAndMaintActors)
        Me.pnlAddOwnerships.Controls.Add(Me.cmbInvestActors)
        Me.pnlAddOwnerships.Controls.Add(Me.comb)
        Me.pnlAddOwnerships.Controls.Add(Me.lblInvestOwnership)
        Me.pnlAddOwnerships.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAddOwnerships.Location = New System.Drawing.Point(0, 18)
        Me.pnlAddOwnerships.Name = "pnlAddOwnerships"
        Me.pnlAddOwnerships.Size = New System.Drawing.Size(765, 482)
        Me.pnlAddOwnerships.TabIndex = 4
        '
        'cmbOpAndMaintActors
        '
        Me.cmbOpAndMaintActors.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpAndMaintActors.FormattingEnabled = True
        Me.cmbOpAndMaintActors.Location = New System.Drawing.Point(257, 62)
        Me.cmbOpAndMaintActors.Name = "cmbOpAndMaintActors"
        Me.cmbOpAndMaintActors.Size = New System.Drawing.Size(121, 21)
        Me.cmbOpAndMaintActors.TabIndex = 3
        '
        'cmbInvestActors
        '
        Me.cmbInvestActors.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInvestActors.FormattingEnabled = True
        Me.cmbInvestActors.Location = New System.Drawing.Point(257, 21)
        Me.cmbInvestActors.Name = "cmbInvestActors"
        Me.cmbInvestActors.Size = New System.Drawing.Size(121, 21)
        Me.cmbInvestActors.TabIndex = 2
        '
        'comb
        '
        Me.comb.AutoSize = True
        Me.comb.Location = New System.Drawing.Point(17, 65)
        Me.comb.Name = "comb"
        Me.comb.Size = New System.Drawing.Size(234, 13)
        Me.comb.TabIndex = 1
        Me.comb.Text = "Actor responsible for Operations && Maintenance:"
        '
        'lblInvestOwnership
        '
        Me.lblInvestOwnership.AutoSize = True
        Me.lblInvestOwnership.Location = New System.Drawing.Point(85, 24)
        Me.lblInvestOwnership.Name = "lblInvestOwnership"
        Me.lblInvestOwnership.Size = New System.Drawing.Size(166, 13)
        Me.lblInvestOwnership.TabIndex = 0
        Me.lblInvestOwnership.Text = "Actor responsible for Investments:"
        '
        'lblOwnerships
        '
        Me.lblOwnerships.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblOwnerships.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblOwnerships.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblOwnerships.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.lblOwnerships.Location = New System.Drawing.Point(0, 0)
        Me.lblOwnerships.Name = "lblOwnerships"
        Me.lblOwnerships.Size = New System.Drawing.Size(765, 18)
        Me.lblOwnerships.TabIndex = 6
        Me.lblOwnerships.Text = "Cost Sharing among Actors"
        Me.lblOwnerships.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'uctPhaseActorSpecificationNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.pnlOwnerships)
        Me.Name = "uctPhaseActorSpecificationNew"
        Me.Size = New System.Drawing.Size(767, 502)
        Me.pnlOwnerships.ResumeLayout(False)
        Me.pnlOwnerships.PerformLayout()
        Me.pnlAddOwnerships.ResumeLayout(False)
        Me.pnlAddOwnerships.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlOwnerships As System.Windows.Forms.Panel
    Friend WithEvents pnlAddOwnerships As System.Windows.Forms.Panel
    Friend WithEvents lblOwnerships As System.Windows.Forms.Label
    Friend WithEvents comb As System.Windows.Forms.Label
    Friend WithEvents lblInvestOwnership As System.Windows.Forms.Label
    Friend WithEvents cmbOpAndMaintActors As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInvestActors As System.Windows.Forms.ComboBox
End Class
