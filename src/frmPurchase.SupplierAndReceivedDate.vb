' Labels the attachments button with a count of PO reference rows for AttRecId, opens the supplier
' form for the supplier whose REC_ID is CoyRecID, and toggles the received-date picker. Opening
' the supplier form first checks a login permission flag, then converts REC_ID to ID and sets
' shared values DlbClkCustomer, CoyType and AddCompanyTo before showing frmCompany.
Imports System.Data.OleDb
Imports System.Security.Permissions

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    Private Sub GetRecIDAttached()
        Dim con As New OleDbConnection
        Dim cmd As New OleDbDataAdapter
        Dim dt As New DataTable
        con.ConnectionString = ValdaviaDBCS
        Dim strQuery As String = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='PO' AND REC_ID=?"
        cmd = New OleDb.OleDbDataAdapter(strQuery, con)
        cmd.SelectCommand.Parameters.AddWithValue("@REC_ID", AttRecId)
        cmd.Fill(dt)
        cmd.Update(dt)
        ' COUNT returns exactly one row, so Rows(0) always exists, even when no attachments match.
        Dim myCount As Int16 = dt.Rows(0)(0) + 0
        btnAttachments.Text = "Attachments (" & myCount & ")"
        con.Close()
        con.Dispose()

    End Sub
    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged
    End Sub

    Private Sub txtSupplier_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSupplier.DoubleClick
        If CoyRecID = Nothing Then
            Exit Sub
        Else
        End If
        If Login = True Then
            ' Mid is 1-based, so the 17th character of LoginAuth governs supplier editing, and
            ' this check runs only when Login is True.
            If Mid(LoginAuth, 17, 1) = "0" Then
                MsgBox("You do Not have permission to add Or edit suppliers!" & vbCrLf &
                       "Contact your system administrator.", vbCritical, "Access Denied")
                Exit Sub
            End If
        Else
        End If
        ' frmCompany selects the company whose ID (not REC_ID) DlbClkCustomer holds.
        Dim IdCon As New OleDbConnection(ValdaviaDBCS)
        Dim IdDT As New DataTable
        Dim IdAdp As New OleDbDataAdapter("SELECT ID FROM COMPANIES WHERE COMPANY_TYPE='SUPPLIER' AND REC_ID=?", IdCon)
        IdAdp.SelectCommand.Parameters.AddWithValue("?", CoyRecID)
        IdAdp.Fill(IdDT)
        ' If no supplier row matches CoyRecID, Rows(0) raises an exception.
        DlbClkCustomer = IdDT.Rows(0)(0)
        IdCon.Dispose()
        frmCompany.MdiParent = mdiValdavia
        CoyType = "SUPPLIER"
        AddCompanyTo = "PURCHASE"
        frmCompany.Show()

    End Sub

    Private Sub btnRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRec.Click

        ' A visible picker is hidden; a hidden one is shown and reset to the current time.
        If dtpRec.Visible = True Then
            dtpRec.Visible = False
            Exit Sub
        Else
            dtpRec.Visible = True
            dtpRec.Value = Now()
        End If

    End Sub

End Class
