<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctReport))
        Me.WebBrowserReport = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tsbSaveReport = New System.Windows.Forms.ToolStripButton()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripButton()
        Me.RefreshMenuItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebBrowserReport
        '
        Me.WebBrowserReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserReport.Location = New System.Drawing.Point(0, 25)
        Me.WebBrowserReport.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserReport.Name = "WebBrowserReport"
        Me.WebBrowserReport.Size = New System.Drawing.Size(905, 495)
        Me.WebBrowserReport.TabIndex = 9
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSaveReport, Me.PrintMenuItem, Me.RefreshMenuItem})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(905, 25)
        Me.ToolStrip2.TabIndex = 8
        Me.ToolStrip2.Text = "ToolStrip1"
        '
        'tsbSaveReport
        '
        Me.tsbSaveReport.Image = Global.My.Resources.Resources.Save
        Me.tsbSaveReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveReport.Name = "tsbSaveReport"
        Me.tsbSaveReport.Size = New System.Drawing.Size(51, 22)
        Me.tsbSaveReport.Text = "&Save"
        Me.tsbSaveReport.ToolTipText = "Save report to file"
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Image = CType(resources.GetObject("PrintMenuItem.Image"), System.Drawing.Image)
        Me.PrintMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintMenuItem.Name = "PrintMenuItem"
        Me.PrintMenuItem.Size = New System.Drawing.Size(52, 22)
        Me.PrintMenuItem.Text = "&Print"
        '
        'RefreshMenuItem
        '
        Me.RefreshMenuItem.Image = CType(resources.GetObject("RefreshMenuItem.Image"), System.Drawing.Image)
        Me.RefreshMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshMenuItem.Name = "RefreshMenuItem"
        Me.RefreshMenuItem.Size = New System.Drawing.Size(66, 22)
        Me.RefreshMenuItem.Text = "&Refresh"
        '
        'uctReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WebBrowserReport)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Name = "uctReport"
        Me.Size = New System.Drawing.Size(905, 520)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebBrowserReport As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSaveReport As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents RefreshMenuItem As System.Windows.Forms.ToolStripButton

End Class
