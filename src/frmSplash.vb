''' <summary>
''' Shown by mdiValdavia while its start-up checks run, and closed when they end. It shows the
''' build and SplashUpdateMsg.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblBuild.Text = "Build " & BuildName & " - " & Format(BuildDate, LDF)
        lblUpdateMsg.Text = SplashUpdateMsg
    End Sub

    Private Sub frmSplash_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' The start-up goes on without returning to the message loop, so the splash is painted
        ' here, at once.
        If Me.Visible Then Me.Refresh()
    End Sub

End Class
