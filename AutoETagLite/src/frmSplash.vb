''' <summary>
''' Splash form whose only code shows the product version on load.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblVersion.Text = "Version " & Application.ProductVersion
    End Sub

End Class
