''' <summary>
''' The program, its build and build date, and the company it runs for.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblBuild.Text = "Build " & BuildName & " - " & Format(BuildDate, LDF)
        lblCompany.Text = "Company: " & ThisCompany(0)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
