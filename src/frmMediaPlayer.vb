''' <summary>
''' Opens a chosen media file with the system's associated program. Choosing a file stores its path
''' in MediaFile and clicks Play at once.
''' </summary>
Public Class frmMediaPlayer

    Private MediaFile As String = ""

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        If ofdMedia.ShowDialog() = DialogResult.OK Then
            MediaFile = ofdMedia.FileName
            lblFile.Text = MediaFile
            btnPlay.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Plays the chosen file with the program the system opens it with.
    ''' </summary>
    Private Sub btnPlay_Click(sender As Object, e As EventArgs) Handles btnPlay.Click
        ' Play with no file chosen yet does nothing.
        If MediaFile = "" Then Exit Sub
        Try
            Process.Start(MediaFile)
        Catch ex As Exception
            MsgBox("The file could not be played: " & ex.Message, MsgBoxStyle.Exclamation, "Media Player")
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
