''' <summary>
''' Splash screen shown by the application framework while the main form is created; the
''' framework also closes it.
''' </summary>
Public NotInheritable Class fDlgSplash

    Private Sub fDlgSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblProductName.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString(3)
    End Sub

End Class
