Imports System.Data.OleDb

''' <summary>
''' Asks for a user name and password and checks them against USERS. A good login sets User,
''' UserID, LoginAuth (the PERMISSIONS flags) and LoginTime, and records the login in USERS the
''' way LogOff in mdiValdavia records the logout. Without a good login the program ends, because
''' an empty LoginAuth would count as every right allowed.
''' </summary>
Public Class frmLogin

    Private LoggedIn As Boolean = False

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUsername.Text = ""
        txtPassword.Text = ""
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim SQL As String = "SELECT ID, USERNAME, USER_PASSWORD, PERMISSIONS FROM USERS WHERE USERNAME=?"
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As New OleDbDataAdapter(SQL, cn)
        Dim dt As New DataTable
        da.SelectCommand.Parameters.AddWithValue("?", txtUsername.Text)
        da.Fill(dt)
        cn.Close()
        cn.Dispose()

        ' The password must match exactly, case included.
        If dt.Rows.Count = 0 OrElse (dt.Rows(0).Item("USER_PASSWORD") & "") <> txtPassword.Text Then
            MsgBox("The user name or password is not correct.", MsgBoxStyle.Exclamation, "Login")
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If

        UserID = dt.Rows(0).Item("ID")
        User = dt.Rows(0).Item("USERNAME") & ""
        LoginAuth = dt.Rows(0).Item("PERMISSIONS") & ""
        LoginTime = DateTime.Now

        ' LOG_OUT is cleared so that the user shows as logged in until LogOff writes it.
        Try
            Using oleDbConnection As New OleDbConnection(ValdaviaDBCS)
                oleDbConnection.Open()
                Dim ssql As String = "UPDATE USERS SET [LOGIN]=?, LOG_IN=?, LOG_OUT=NULL, WORKSTATION=? WHERE ID=?"
                Using da_cmd As New OleDbCommand(ssql, oleDbConnection)
                    da_cmd.Parameters.Add("@p1", OleDbType.VarWChar, 255).Value = String.Format("LOGGED IN {0:dd/MM/yyyy HH:mm:ss} ON {1}", LoginTime, WorkStation)
                    da_cmd.Parameters.Add("@p2", OleDbType.Date).Value = LoginTime
                    da_cmd.Parameters.Add("@p3", OleDbType.VarWChar, 100).Value = WorkStation
                    da_cmd.Parameters.Add("@p4", OleDbType.Integer).Value = UserID
                    da_cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
        End Try

        mdiValdavia.Text = "Valdavia - " & ThisCompany(0) & " - " & User
        txtPassword.Text = ""
        LoggedIn = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not LoggedIn Then
            End
        End If
        ' Ready for the next log in (switch user).
        LoggedIn = False
    End Sub

End Class
