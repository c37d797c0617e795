''' <summary>
''' Shows this build against the newest published one, read from the same build.txt as the
''' update check in mdiValdavia ("Build n dd/MM/yyyy|notes"), and the error when it cannot be
''' read. The result goes into UpdateBuildNumber, UpdateDate and UpdateAvailabe as there.
''' </summary>
Public Class frmUpdateCheck

    Private Sub frmUpdateCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBuild()
    End Sub

    Private Sub CheckBuild()
        lblThisBuild.Text = "This build: " & BuildName & " - " & Format(BuildDate, LDF)
        lblLatestBuild.Text = "Checking..."
        txtNotes.Text = ""
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim client As New System.Net.WebClient
            Dim parts() As String = client.DownloadString("https://www.vendor-site.example/updates/build.txt").Trim().Split("|"c)
            Dim buildParts() As String = parts(0).Trim().Split(" "c)
            If buildParts.Length = 3 AndAlso buildParts(0) = "Build" Then
                UpdateBuildNumber = CInt(buildParts(1))
                UpdateDate = DateTime.ParseExact(buildParts(2), "dd/MM/yyyy", Nothing)
                UpdateAvailabe = (UpdateBuildNumber > CInt(BuildName))
                lblLatestBuild.Text = "Latest build: " & UpdateBuildNumber & " - " & Format(UpdateDate, LDF)
                If UpdateAvailabe Then
                    txtNotes.Text = "An update is available." & vbCrLf & vbCrLf
                Else
                    txtNotes.Text = "This build is up to date." & vbCrLf & vbCrLf
                End If
                If parts.Length > 1 Then txtNotes.Text &= parts(1).Trim()
            Else
                lblLatestBuild.Text = "Latest build: unknown"
                txtNotes.Text = "The published build information could not be read."
            End If
        Catch ex As Exception
            lblLatestBuild.Text = "Latest build: unknown"
            txtNotes.Text = "Error checking for updates: " & ex.Message
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
