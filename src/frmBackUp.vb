''' <summary>
''' Copies the database file to BackUpPath under the dated name that AutomaticBackUp in
''' mdiValdavia uses, dpx_yyMMdd.accdb, so a second back up on the same day replaces the first.
''' </summary>
Public Class frmBackUp

    Private Sub frmBackUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDatabase.Text = Replace(DPX_DataSource, "Data Source=", "", 1, -1, CompareMethod.Binary)
        ' BackUpPath is joined to the name with no separator added, as in AutomaticBackUp.
        txtBackUpFile.Text = BackUpPath & "dpx_" & Format(Now, "yyMMdd") & ".accdb"
    End Sub

    Private Sub btnBackUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackUp.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            FileCopy(txtDatabase.Text, txtBackUpFile.Text)
            Me.Cursor = Cursors.Default
            MsgBox("Back up to " & txtBackUpFile.Text & " successful.", MsgBoxStyle.Information, "Back Up")
            Me.Close()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("There was a problem backing up the database." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Back Up")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
