Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    Private Sub btnAICompany_Click(sender As Object, e As EventArgs) Handles btnAICompany.Click
        If txtCompanyName.Text = "" Then Exit Sub

        ' The same right as the AI lookup of a finish: the 15th permission character.
        If Login And Mid(LoginAuth, 15, 1) = "0" Then
            MsgBox("You do Not have permission to run AI reports!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
            Exit Sub
        End If

        ' frmAIQuery reads the company name from this form.
        AIQueryType = "Company"
        If Me.Modal Then
            frmAIQuery.ShowDialog()
        Else
            frmAIQuery.MdiParent = mdiValdavia
            frmAIQuery.Show()
        End If
    End Sub

    Private Sub btnAttachments_Click(sender As Object, e As EventArgs) Handles btnAttachments.Click
        ' Attachments are kept under the company type and the company's ID.
        AttCode = CoyType
        AttRecId = CoyID
        frmAttachments.Close()
        frmAttachments.ShowDialog()

        GetRecordAttachments()
    End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click

    End Sub

    Private Sub chkAccClosed_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccClosed.CheckedChanged
        ' RefreshCompany lists the closed accounts of the type while this is ticked.
        RefreshCompany()
    End Sub

    Private Sub ckbCOC_CheckedChanged(sender As Object, e As EventArgs) Handles ckbCOC.CheckedChanged

    End Sub

    Private Sub lblCloseCal_Click(sender As Object, e As EventArgs) Handles lblCloseCal.Click
        calApproval.Visible = False
        lblCloseCal.Visible = False
    End Sub

    Private Sub tmrHighLight_Tick(sender As Object, e As EventArgs) Handles tmrHighLight.Tick
        ' One tick after RefreshCompany, once the grid shows its rows.
        tmrHighLight.Enabled = False
        Highlights()
    End Sub

End Class
