''' <summary>
''' Fills the About box with the product name, the running version from CurrentVersion and a support
''' line.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblProduct.Text = Application.ProductName
        lblVersion.Text = "Version " & CurrentVersion.ToString
        lblCopyright.Text = "Dealer support: (555) 010-0199"
    End Sub

End Class
