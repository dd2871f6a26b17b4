''' <summary>
''' The window shown while the program starts (clsWRDB.ShowSplashScreen / CloseSplashScreen).
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString(3)
    End Sub

End Class
