' Loads, checks and clears the company record shown on this form, reading from the main database
' through OleDb and from the accounts ledger through an ODBC data source. Most routines build SQL
' from the shared CoyRecID and CoyType values and bind the other inputs as positional '?'
' parameters. Each routine opens and disposes its own connection, then pushes the result into
' controls or into the shared flags CoyExists, ClosedCoy and AccountsPassword. ResetCompany sets
' CoyRecID and CoyID back to zero, so queries run after it act on the zero record ID until a
' company is loaded again.
Imports System.Data.Odbc

Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    Private Sub GetRecIDAttached()
        Dim OleDbConnection1 As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Dim DT As DataTable = New DataTable
        OleDbConnection1.ConnectionString = ValdaviaDBCS
        ' Counts attachment rows for the current record, filtered by the current CoyType and
        ' AttRecId. OleDb binds '?' by position, so the single parameter added below fills
        ' ATTCODE.
        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE=? AND REC_ID=" & AttRecId
        Dim DA As New System.Data.OleDb.OleDbDataAdapter(SQL, OleDbConnection1)
        DA.SelectCommand.Parameters.AddWithValue("?", CoyType)
        DA.Fill(DT)
        DA.Update(DT)
        ' Adding 0 turns the returned count object into a number before it is stored as Int16.
        ' COUNT always returns one row, so row 0 exists even when the count is zero.
        Dim Attachments As Int16 = DT.Rows(0).Item(0) + 0
        btnAttachments.Text = "Attachments (" & Attachments & ")"
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()
    End Sub

    Private Sub GetCriteria()
        cboCriteria.Items.Clear()
        ' The LEN>0 filter drops null and empty criteria, so the combo box lists only distinct
        ' non-blank values already used by some company.
        SQL = "SELECT DISTINCT(ACC_CRITERIA) FROM COMPANIES WHERE LEN(ACC_CRITERIA)>0"
        Dim OleDbConnection1 As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Dim DT As DataTable = New DataTable
        OleDbConnection1.ConnectionString = ValdaviaDBCS
        Dim DA As New System.Data.OleDb.OleDbDataAdapter(SQL, OleDbConnection1)
        DA.Fill(DT)
        If DT.Rows.Count > 0 Then
            For LoopCtr As Integer = 0 To DT.Rows.Count - 1
                cboCriteria.Items.Add(DT.Rows(LoopCtr).Item(0) + "")
            Next
        End If
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()

    End Sub

    Private Sub GetCoyBal()
        ' The ODBC connection string is the configured DSN with the password and user ID appended.
        Dim DSN As String = SageDSN & ";pwd=" & SagePassword & ";uid=" & SageUserID
        ' Single quotes in the account number are doubled so that the value stays inside the
        ' quoted SQL literal.
        Dim sqlstr As String = "SELECT SALES_LEDGER.BALANCE FROM SALES_LEDGER " & " WHERE SALES_LEDGER.ACCOUNT_REF='" & Replace(txtAccNo.Text, "'", "''") & "'"
        Dim SageConnection As System.Data.Odbc.OdbcConnection = New System.Data.Odbc.OdbcConnection
        Dim DT As DataTable = New DataTable
        Try
            SageConnection.ConnectionString = DSN
            Dim DA As New System.Data.Odbc.OdbcDataAdapter(sqlstr, SageConnection)
            DA.Fill(DT)
            If DT.Rows.Count > 0 Then
                txtCredit.Text = DT.Rows(0).Item(0)
            End If
            ' The balance is normalised to two decimals, for example 1234.5 becomes "1234.50".
            ' When no ledger row matches, the existing text is reformatted instead, which is
            ' "0.00" after ResetCompany.
            txtCredit.Text = Format(Val(txtCredit.Text), "0.00")
            SageConnection.Close()
            SageConnection.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub GetAccountsPassword()
        Dim DT As DataTable = New DataTable
        Dim SQL As String = "SELECT ACCOUNTS_PASSWORD FROM SETTINGS WHERE ID=1"
        Dim OleDbConnection1 As OleDb.OleDbConnection = New OleDb.OleDbConnection
        OleDbConnection1.ConnectionString = ValdaviaDBCS
        OleDbConnection1.Open()
        Dim DA As New System.Data.OleDb.OleDbDataAdapter(SQL, OleDbConnection1)
        DA.Fill(DT)
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()
        If DT.Rows.Count > 0 Then
            ' Concatenating with "" turns a null database value into an empty string, so a null
            ' password counts the same as no password.
            AccountsPassword = DT.Rows(0).Item(0) & ""
        Else
            AccountsPassword = ""
        End If
        ' An empty password leaves the account panel editable. Any non-empty value locks the panel
        ' and shows the password entry panel in its place.
        If AccountsPassword = "" Then
            picLock.Visible = False
            pnlAccountDetails.Enabled = True
            pnlAccountsPassword.Visible = False
        Else
            picLock.Visible = True
            pnlAccountDetails.Enabled = False
            pnlAccountsPassword.Visible = True
        End If
    End Sub

    Private Sub DeleteCheck()
        Dim OleDbConnection1 As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Dim DT As DataTable = New DataTable
        OleDbConnection1.ConnectionString = ValdaviaDBCS
        OleDbConnection1.Open()
        ' Customers count as in use when any part or order references them, and other company
        ' types when any supplied product does. A single returned row is enough to block deletion.
        If CoyType = "CUSTOMER" Then
            SQL = "SELECT P.ID FROM PARTS P WHERE P.COY_ID=" & CoyRecID
            SQL &= " UNION SELECT O.ID FROM  ORDERS O WHERE O.COY_ID=" & CoyRecID
        Else
            SQL = "SELECT ID FROM SUPPLIED_PRODUCTS WHERE COY_ID=" & CoyRecID
        End If
        Dim DA As New System.Data.OleDb.OleDbDataAdapter(SQL, OleDbConnection1)
        DA.Fill(DT)
        If DT.Rows.Count > 0 Then
            btnDelete.Enabled = False
            lblDelete.Text = txtCompanyName.Text & " has other records and can not be deleted"
        Else
            btnDelete.Enabled = True
            lblDelete.Text = txtCompanyName.Text & " has no other records and can be deleted"
        End If
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()
    End Sub
    Private Sub DeleteCompany()
        Dim CoyName As String = txtCompanyName.Text
        ' The DELETE is run by Fill through the adapter's select command. The CoyType parameter
        ' limits the delete to the matching company type as well as the record ID.
        SQL = "DELETE FROM COMPANIES WHERE COMPANY_TYPE=? AND REC_ID=" & CoyRecID
        Dim OleDbConnection1 As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Dim DT As DataTable = New DataTable
        OleDbConnection1.ConnectionString = ValdaviaDBCS
        OleDbConnection1.Open()
        Dim DA As New System.Data.OleDb.OleDbDataAdapter(SQL, OleDbConnection1)
        DA.SelectCommand.Parameters.AddWithValue("?", CoyType)
        DA.Fill(DT)
        DA.Update(DT)
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()
        btnDelete.Enabled = False
        ' CoyName was saved before the reset clears txtCompanyName, so the confirmation message
        ' can still show the deleted name.
        ResetCompany()
        MsgBox(CoyName & " has been deleted from the database", MsgBoxStyle.Information, CoyType & " Deleted")
    End Sub

    Private Sub RefreshContacts()
        Dim OleDbConnection1 As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Dim DT As DataTable = New DataTable
        OleDbConnection1.ConnectionString = ValdaviaDBCS
        OleDbConnection1.Open()
        ' This filters by the text of txtCoyType, which ResetCompany fills from CoyType, not by
        ' CoyType directly.
        SQL = "SELECT * FROM CONTACTS WHERE COY_TYPE=? AND COY_ID=" & CoyRecID
        Dim DA As New System.Data.OleDb.OleDbDataAdapter(SQL, OleDbConnection1)
        DA.SelectCommand.Parameters.AddWithValue("?", txtCoyType.Text)
        DA.Fill(DT)
        dgvContacts.DataSource = DT
        ' The grid may have fewer columns than these indexes, and then the layout step is skipped
        ' without error.
        Try
            dgvContacts.Columns(0).Visible = False
            dgvContacts.Columns(1).Width = 300
        Catch ex As Exception

        End Try
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()
        ClearTextBox(tabContacts)
        ' Clearing the entry boxes, setting ConID to zero and labelling the button Add makes the
        ' next contact save an add rather than an edit.
        ConID = 0
        btnAddUpdateContact.Text = "Add"
        btnAddUpdateContact.Enabled = True

        chkQuotation.Checked = False
        chkOrder.Checked = False
        chkCertificate.Checked = False
        chkDispatch.Checked = False
        chkInvoice.Checked = False
    End Sub

    Private Sub RefreshAddresses()
        Dim OleDbConnection1 As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Dim DT As DataTable = New DataTable
        OleDbConnection1.ConnectionString = ValdaviaDBCS
        OleDbConnection1.Open()
        SQL = "SELECT * FROM ADDRESSES WHERE COY_ID=" & CoyRecID
        Dim DA As New System.Data.OleDb.OleDbDataAdapter(SQL, OleDbConnection1)
        DA.Fill(DT)
        dgvAddress.DataSource = DT
        Try
            ' Columns 0, 1 and 3 are hidden and column 2 is widened. This relies on the column
            ' order of the ADDRESSES table, since the query selects all columns.
            dgvAddress.Columns(0).Visible = False
            dgvAddress.Columns(1).Visible = False
            dgvAddress.Columns(3).Visible = False
            dgvAddress.Columns(2).Width = 300
        Catch ex As Exception
        End Try
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()
        ClearTextBox(tabAddresses)
        ' As with contacts, setting AddID to zero goes with the Add caption on the address button.
        AddID = 0
        btnAddEditAddress.Text = "Add"
        btnAddEditAddress.Enabled = True
    End Sub

    Private Sub CheckDuplicateCompany()
        Dim OleDbConnection1 As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Dim DT As DataTable = New DataTable
        OleDbConnection1.ConnectionString = ValdaviaDBCS
        OleDbConnection1.Open()
        ' The match is case-insensitive because both sides are uppercased. Either the same name or
        ' the same account reference within the same type counts as a duplicate. REC_ID<>CoyRecID
        ' stops a company matching itself when it is updated.
        SQL = "SELECT ID FROM COMPANIES WHERE COMPANY_TYPE=? AND (UCASE(COMPANY_NAME)=? OR  UCASE(ACC_REF)=?) AND REC_ID<>" & CoyRecID
        Dim DA As New System.Data.OleDb.OleDbDataAdapter(SQL, OleDbConnection1)
        ' The parameters must be added in the same order as the '?' marks: type, then name, then
        ' account reference.
        DA.SelectCommand.Parameters.AddWithValue("?", CoyType)
        DA.SelectCommand.Parameters.AddWithValue("?", UCase(txtCompanyName.Text))
        DA.SelectCommand.Parameters.AddWithValue("?", UCase(txtAccNo.Text))
        DA.Fill(DT)
        If DT.Rows.Count > 0 Then
            CoyExists = True
        Else
            CoyExists = False
        End If
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()
    End Sub

    Private Sub CheckClosedAccounts()
        Dim OleDbConnection1 As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
        Dim DT As DataTable = New DataTable
        OleDbConnection1.ConnectionString = ValdaviaDBCS
        OleDbConnection1.Open()
        ' INSTR returns a nonzero position when COMPANY_TYPE contains CLOSED anywhere, and Access
        ' treats a nonzero position as true. Unlike the duplicate check, this matches by name only
        ' and across all closed types.
        SQL = "SELECT ID FROM COMPANIES WHERE INSTR(COMPANY_TYPE,'CLOSED') " & " AND UCASE(COMPANY_NAME)=? " & "  AND REC_ID<>" & CoyRecID
        Dim DA As New System.Data.OleDb.OleDbDataAdapter(SQL, OleDbConnection1)
        DA.SelectCommand.Parameters.AddWithValue("?", UCase(txtCompanyName.Text))
        DA.Fill(DT)
        If DT.Rows.Count > 0 Then
            ClosedCoy = True
        Else
            ClosedCoy = False
        End If
        OleDbConnection1.Close()
        OleDbConnection1.Dispose()
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        ResetCompany()
    End Sub

    Private Sub ResetCompany()
        ClearTextBox(tbpAddEdit)
        ClearTextBox(tabAccountDetails)
        ClearTextBox(pnlAccountDetails)
        ClearCheckBox(tbpAddEdit)
        ClearCheckBox(tabAccountDetails)
        ckbCOC.Checked = False
        ckbStop.Checked = False
        chkApproved.Checked = False
        CoyID = 0
        CoyRecID = 0
        calApproval.Visible = False
        lblCloseCal.Visible = False
        btnAddUpdate.Enabled = True
        btnAddUpdate.Text = "&Add"
        ' txtCoyType is refilled from CoyType here because RefreshContacts filters on this text
        ' box.
        txtCoyType.Text = CoyType
        chkOtherRef.Checked = False
        If ShowCustomerNotes = 1 Then
            chkDisplayNotes.Checked = True
        Else
            chkDisplayNotes.Checked = False

        End If
        txtSearch.Text = "Search"
        RefreshCreditTerms()
        btnDelete.Enabled = False
        lblDelete.Text = ""
        txtCredit.Text = "0.00"
        txtCreditLimit.Text = "0.00"
        If CoyType = "SUPPLIER" Then
            txtMinCharge.Text = "0.00"
        Else
            ' Suppliers start with a zero minimum charge and all other types with
            ' DefaultMinCharge. A value of 25 would show as "25.00".
            txtMinCharge.Text = Format(DefaultMinCharge, "0.00")
        End If

        chkNadcap.Checked = False
        txtStrapLine.Text = ""
        ' After a login, a "0" as the 23rd character of LoginAuth hides the editing and reporting
        ' buttons. Nothing in this routine makes them visible again.
        If Login = True And Mid(LoginAuth, 23, 1) = "0" Then
            btnAddUpdate.Visible = False
            btnEmailPDF.Visible = False
            btnReport.Visible = False
            btnDelete.Visible = False
            btnReset.Visible = False
        End If
        chkEmailInvoices.Checked = False
        chkConsentEmail.Checked = False
        chkConsentPhone.Checked = False
        chkConsentLetter.Checked = False
        chkNoDelivery.Checked = False
        chkIPR.Checked = False
        chkIntrastat.Checked = False
        chkAD.Checked = False
        cboRisk.Text = ""
        cboCategory.Text = ""
        cboScope.Text = ""
        cboAccType.Text = ""
        cboCriteria.Text = ""
        cboCreditTerms.Text = ""
        chkEmailBookedOut.Checked = False
        ' The criteria list is reloaded so that values saved since the form was opened appear in
        ' it.
        GetCriteria()
        ' Zeroing AttRecId and disabling the attachments button stops attachments from being
        ' linked before a company is loaded.
        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False
        btnEmailPDF.Enabled = False
        btnCloseAccount.Text = "Close account"
        chkQuotation.Checked = False
        chkOrder.Checked = False
        chkDispatch.Checked = False
        chkCertificate.Checked = False

    End Sub


End Class
