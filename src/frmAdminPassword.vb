Imports System.Data.OleDb

''' <summary>
''' Asks for SETTINGS.ADMIN_PASSWORD before System Administration opens. Every wrong password
''' counts in PasswordAttempts, and the caller refuses the admin screen once it reaches 3.
''' </summary>
Public Class frmAdminPassword

    ''' <summary>
    ''' Clears the box each time the form loads, so a password typed on an earlier visit is never
    ''' shown again.
    ''' </summary>
    Private Sub frmAdminPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPassword.Text = ""
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Password As String = ""
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As New OleDbDataAdapter("SELECT ADMIN_PASSWORD FROM SETTINGS WHERE ID=1", cn)
        Dim dt As New DataTable
        ' Fill opens and closes the connection itself, so only the single ADMIN_PASSWORD value of
        ' the SETTINGS row with ID 1 is read here.
        da.Fill(dt)
        cn.Close()
        cn.Dispose()
        If dt.Rows.Count > 0 Then Password = dt.Rows(0).Item(0) & ""

        If txtPassword.Text <> Password Then
            PasswordAttempts = PasswordAttempts + 1
            txtPassword.Text = ""
            ' On the third wrong entry the form closes without opening System Administration.
            If PasswordAttempts >= 3 Then
                MsgBox("Password attempts exceeded!", MsgBoxStyle.Critical, "System Security")
                Me.Close()
            Else
                MsgBox("Incorrect password.", MsgBoxStyle.Exclamation, "System Security")
                txtPassword.Focus()
            End If
            Exit Sub
        End If

        ' A correct entry resets the count, so each later visit starts again with three tries.
        PasswordAttempts = 0
        txtPassword.Text = ""
        ' This form is hidden while frmSettings runs modally, and it closes once that dialog
        ' returns or throws.
        Me.Visible = False
        Try : frmSettings.ShowDialog() : Catch ex As Exception : End Try
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
