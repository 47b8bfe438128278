<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgResourceExplorer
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
        Me.lstBoxResourceEvatDefinitions = New DevExpress.XtraEditors.ListBoxControl
        Me.lstBoxResourceTypes = New DevExpress.XtraEditors.CheckedListBoxControl
        CType(Me.lstBoxResourceEvatDefinitions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstBoxResourceTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstBoxResourceEvatDefinitions
        '
        Me.lstBoxResourceEvatDefinitions.Location = New System.Drawing.Point(12, 12)
        Me.lstBoxResourceEvatDefinitions.Name = "lstBoxResourceEvatDefinitions"
        Me.lstBoxResourceEvatDefinitions.Size = New System.Drawing.Size(167, 288)
        Me.lstBoxResourceEvatDefinitions.TabIndex = 1
        '
        'lstBoxResourceTypes
        '
        Me.lstBoxResourceTypes.CheckOnClick = True
        Me.lstBoxResourceTypes.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem(Nothing, "Water"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(Nothing, "Product"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(Nothing, "Emission"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(Nothing, "Productive Input")})
        Me.lstBoxResourceTypes.Location = New System.Drawing.Point(205, 12)
        Me.lstBoxResourceTypes.Name = "lstBoxResourceTypes"
        Me.lstBoxResourceTypes.Size = New System.Drawing.Size(167, 288)
        Me.lstBoxResourceTypes.TabIndex = 2
        '
        'dlgResourceExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(388, 315)
        Me.Controls.Add(Me.lstBoxResourceTypes)
        Me.Controls.Add(Me.lstBoxResourceEvatDefinitions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgResourceExplorer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Resource Type Management"
        CType(Me.lstBoxResourceEvatDefinitions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstBoxResourceTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstBoxResourceEvatDefinitions As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents lstBoxResourceTypes As DevExpress.XtraEditors.CheckedListBoxControl
End Class
