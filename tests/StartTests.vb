''' <summary>The start and the main window's jobs (mdiValdavia, frmLogin).</summary>
Public Class StartTests

    <Fact>
    Public Sub LoginSetsTheUserAndItsRights()
        NewDatabase()
        Query("INSERT INTO USERS (USERNAME, USER_PASSWORD, PERMISSIONS, USER_TYPE) VALUES ('ANNE', 'Secret1', '1010101011', 'USER')")
        Dim f As New frmLogin
        f.Show()
        f.txtUsername.Text = "ANNE"
        f.txtPassword.Text = "Secret1"
        f.btnLogin.PerformClick()
        Assert.Equal("ANNE", User)
        Assert.Equal("1010101011", LoginAuth)
        Assert.Equal(CLng(Query("SELECT ID FROM USERS WHERE USERNAME='ANNE'").Rows(0)(0)), CLng(UserID))
        Assert.StartsWith("LOGGED IN", Query("SELECT [LOGIN] FROM USERS").Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPassword()
        NewDatabase()
        Query("INSERT INTO USERS (USERNAME, USER_PASSWORD, PERMISSIONS) VALUES ('ANNE', 'Secret1', '1111111111')")
        User = "" : LoginAuth = ""
        Dim f As New frmLogin
        f.Show()
        f.txtUsername.Text = "ANNE"
        f.txtPassword.Text = "secret1"
        Answer(DialogResult.OK)
        f.btnLogin.PerformClick()
        Assert.Equal("", User)
        Assert.Contains(Messages, Function(m) m.Contains("not correct"))
        f.Dispose()
    End Sub
End Class
