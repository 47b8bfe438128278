''' <summary>
''' The About box of Help > About, filled from the program's assembly information.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.ProductName
        lblProductName.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
        lblCompanyName.Text = My.Application.Info.CompanyName
        lblCopyright.Text = My.Application.Info.Copyright
        txtDescription.Text = My.Application.Info.Description
    End Sub

End Class
