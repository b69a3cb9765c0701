''' <summary>
''' About box: the product's name and version from the assembly information, and the logo.
''' </summary>
Public Class frmabout

    Private Sub frmabout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        piclogo.Image = My.Resources.logo
        lblproduct.Text = My.Application.Info.ProductName
        lblversion.Text = "Version " & My.Application.Info.Version.ToString()
        lblcopyright.Text = My.Application.Info.Copyright
    End Sub

    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        Me.Close()
    End Sub

End Class
