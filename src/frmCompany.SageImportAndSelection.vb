' Imports ticked rows of the dgvCTA grid into the COMPANIES table as customers, and loads one
' COMPANIES row into the edit form's controls when a company is picked in dgvCompany.
' AddSageCustomers inserts each ticked row through one OleDb connection, numbering REC_ID from the
' shared CoyRecID field, and then reloads both customer lists and the company grid. A click in
' dgvCompany sets CoyID, and CompanySelected reads that row into the form. CompanySelected also
' sets AttRecId and CoyRecID for later use and finishes by refreshing contacts, attachments and,
' when configured, the Sage timer.
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each ticked row becomes one INSERT; a failed row is reported in a message box and skipped,
    ''' and the loop goes on to the next row.
    ''' </summary>
    Private Sub AddSageCustomers()
        'Add customers in the main grid not in DPX
        Dim DPConnection As New OleDbConnection
        Dim DPAdapter As New OleDbDataAdapter
        Dim DPDataTable As New DataTable

        DPConnection.ConnectionString = ValdaviaDBCS
        DPConnection.Open()
        ' Called before the loop, so CoyRecID holds the starting REC_ID when the first row is
        ' inserted.
        GetNextCoyRecID()
        For S1 = 0 To dgvCTA.RowCount - 1
            ' The value must stay within pbrSage's Minimum and Maximum, so its Maximum must be at
            ' least the grid's row count. DoEvents lets the bar repaint during a long import.
            pbrSage.Value = S1 + 1
            Application.DoEvents()
            ' Column 0 is the tick column; only ticked rows are imported (a ticked cell holds True).
            If dgvCTA.Rows(S1).Cells(0).Value <> 0 Then
                Try
                    ' The date, the 'CUSTOMER' type and CoyRecID go into the SQL text itself. The
                    ' other 18 values are bound to "?" placeholders, which OleDb fills in the
                    ' order the parameters are added, not by name.
                    SQL = "INSERT INTO COMPANIES (ACC_REF, COMPANY_NAME, MAIN_ADD1, MAIN_ADD2, MAIN_TOWN, MAIN_COUNTY, MAIN_CODE, " &
                          " MAIN_PHONE, MAIN_FAX, MAIN_EMAIL, WEBSITE, " &
                          " ACC_ADD1, ACC_ADD2, ACC_TOWN, ACC_COUNTY, ACC_CODE, " &
                          " CREDIT_LIMIT, BALANCE, BALANCE_UPDATED, " &
                          " COMPANY_TYPE, REC_ID)"
                    ' The #MM/dd/yyyy HH:mm# form is the Access/Jet date literal. With month
                    ' first, 5 March 2024 at 14:07 becomes #03/05/2024 14:07#.
                    SQL += " VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?," &
                       " #" & Format(Now(), "MM\/dd\/yyyy HH:mm") & "#," &
                       "'CUSTOMER'," &
                       "" & CoyRecID & ")"

                    DPAdapter = New OleDbDataAdapter(SQL, DPConnection)
                    With DPAdapter.SelectCommand.Parameters
                        ' The account reference is bound without removing apostrophes, unlike the
                        ' text fields below it.
                        .AddWithValue("?", dgvCTA.Rows(S1).Cells(1).Value + "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(2).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(3).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(4).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(5).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(6).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(7).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(8).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(9).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(10).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(11).Value & "", "'", "") & "")
                        ' Cells 3 to 7 are bound a second time, so the accounts address (ACC_ADD1
                        ' to ACC_CODE) starts as a copy of the main address.
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(3).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(4).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(5).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(6).Value & "", "'", "") & "")
                        .AddWithValue("?", Replace(dgvCTA.Rows(S1).Cells(7).Value & "", "'", "") & "")
                        ' CREDIT_LIMIT comes from cell 13 and BALANCE from cell 12, so the
                        ' parameter order here does not follow the grid's column order.
                        .AddWithValue("?", dgvCTA.Rows(S1).Cells(13).Value)
                        .AddWithValue("?", dgvCTA.Rows(S1).Cells(12).Value)
                    End With
                    ' Filling through the SelectCommand runs the INSERT.
                    DPAdapter.Fill(DPDataTable)
                    DPAdapter.Update(DPDataTable)
                    ' This is only reached when Fill succeeds, so a failed row does not use up a
                    ' REC_ID.
                    CoyRecID += 1
                Catch ex As Exception
                    MessageBox.Show("Account " & dgvCTA.Rows(S1).Cells(1).Value & " was not imported." & vbCrLf & ex.Message, "There is a problem importing customers")
                End Try

            End If
        Next

        ' CoyRecID is reset after the import because CompanySelected later reuses it for the
        ' selected company's REC_ID.
        CoyRecID = 0
        DPConnection.Close()
        DPConnection.Dispose()
        ' After the connection is closed, both customer lists are reloaded, compared again, and
        ' the company grid is refreshed, so rows just imported appear there.
        GetSageCustomers()
        GetDPXCustomers()
        AnalyseCustomers()
        RefreshCompany()
    End Sub

    ''' <summary>
    ''' Column 0 holds the company ID. A DBNull there, or an empty grid, leaves the current
    ''' selection and form unchanged.
    ''' </summary>
    Private Sub dgvCompany_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCompany.CellContentClick
        If dgvCompany.Rows.Count = 0 Then Exit Sub
        If dgvCompany.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        ClearTextBox(tabAddresses)
        CoyID = dgvCompany.CurrentRow.Cells(0).Value
        CompanySelected()
        tabCompany.SelectTab(0)
    End Sub
    Private Sub CompanySelected()
        ' A CoyID of 0 means no company is selected, so the form is not cleared or reloaded.
        If CoyID = 0 Then Exit Sub
        ClearTextBox(tbpAddEdit)
        ClearCheckBox(tabCoyDetails)
        Dim DPConnection As New OleDbConnection
        Dim DPAdapter As New OleDbDataAdapter
        Dim DPDataTable As New DataTable

        DPConnection.ConnectionString = ValdaviaDBCS
        DPConnection.Open()
        ClearTextBox(tbpAddEdit)
        btnAddUpdate.Text = "Update"
        ' CoyID must match an existing row, because Rows(0) is read without a row-count check.
        SQL = "SELECT * FROM COMPANIES WHERE ID=" & CoyID
        DPAdapter = New OleDbDataAdapter(SQL, DPConnection)
        DPAdapter.Fill(DPDataTable)
        txtCoyID.Text = DPDataTable.Rows(0)("ID")
        AttRecId = DPDataTable.Rows(0)("ID")
        ' Appending "" turns a DBNull column into an empty string. CREDIT_LIMIT, MIN_ORDER_CHARGE
        ' and REC_ID are assigned without it, so those columns must hold values.
        txtCompanyName.Text = DPDataTable.Rows(0)("COMPANY_NAME") & ""
        txtAccNo.Text = DPDataTable.Rows(0)("ACC_REF") & ""
        txtAddL1.Text = DPDataTable.Rows(0)("MAIN_ADD1") & ""
        txtAddL2.Text = DPDataTable.Rows(0)("MAIN_ADD2") & ""
        txtAddL3.Text = DPDataTable.Rows(0)("MAIN_ADD3") & ""
        txtTown.Text = DPDataTable.Rows(0)("MAIN_TOWN") & ""
        txtCounty.Text = DPDataTable.Rows(0)("MAIN_COUNTY") & ""
        txtPostCode.Text = DPDataTable.Rows(0)("MAIN_CODE") & ""
        txtCountry.Text = DPDataTable.Rows(0)("MAIN_COUNTRY") & ""
        txtPhone1.Text = DPDataTable.Rows(0)("MAIN_PHONE") & ""
        txtPhone2.Text = DPDataTable.Rows(0)("OTHER_PHONE") & ""
        txtFax.Text = DPDataTable.Rows(0)("MAIN_FAX") & ""
        txtEmail.Text = DPDataTable.Rows(0)("MAIN_EMAIL") & ""
        txtWebsite.Text = DPDataTable.Rows(0)("WEBSITE") & ""
        txtAccAdd1.Text = DPDataTable.Rows(0)("ACC_ADD1") & ""
        txtAccAdd2.Text = DPDataTable.Rows(0)("ACC_ADD2") & ""
        txtAccAdd3.Text = DPDataTable.Rows(0)("ACC_ADD3") & ""
        txtAccTown.Text = DPDataTable.Rows(0)("ACC_TOWN") & ""
        txtAccCounty.Text = DPDataTable.Rows(0)("ACC_COUNTY") & ""
        txtAccPostCode.Text = DPDataTable.Rows(0)("ACC_CODE") & ""
        txtAccCountry.Text = DPDataTable.Rows(0)("ACC_COUNTRY") & ""
        txtLastOrder.Text = DPDataTable.Rows(0)("LAST_ORDER") & ""
        txtNotes.Text = DPDataTable.Rows(0)("NOTES") & ""
        txtApprovalNotes.Text = DPDataTable.Rows(0)("APPROVED_NOTES") & ""
        txtApprovedDate.Text = DPDataTable.Rows(0)("APPROVED_DATE") & ""
        txtApprovedBy.Text = DPDataTable.Rows(0)("APPROVED_BY") & ""
        txtCreditLimit.Text = DPDataTable.Rows(0)("CREDIT_LIMIT")
        cboCreditTerms.Text = DPDataTable.Rows(0)("CREDIT_TERMS") & ""
        txtNextApprovalDate.Text = DPDataTable.Rows(0)("REAPPROVE_DATE") & ""
        txtMinCharge.Text = DPDataTable.Rows(0)("MIN_ORDER_CHARGE")
        txtRecID.Text = DPDataTable.Rows(0)("REC_ID")
        txtContact.Text = DPDataTable.Rows(0)("MAIN_CONTACT") & ""
        txtVatNo.Text = DPDataTable.Rows(0)("VAT_NO") & ""
        txtRegNo.Text = DPDataTable.Rows(0)("REG_NO") & ""
        txtBankAccNo.Text = DPDataTable.Rows(0)("BACS_ACC_NO") & ""
        txtSortCode.Text = DPDataTable.Rows(0)("BACS_SORT_CODE") & ""
        txtCoyType.Text = DPDataTable.Rows(0)("COMPANY_TYPE") & ""
        txtOtherRef.Text = DPDataTable.Rows(0)("OTHER_REF") & ""
        CoySettingString = DPDataTable.Rows(0)("SETTINGS_STRING") & ""
        txtAccountsEmail.Text = DPDataTable.Rows(0)("ACCOUNTS_EMAIL") & ""
        txtStrapLine.Text = DPDataTable.Rows(0)("STRAPLINE") & ""
        cboRisk.Text = DPDataTable.Rows(0)("C_RISK") & ""
        cboCategory.Text = DPDataTable.Rows(0)("C_CAT") & ""
        cboScope.Text = DPDataTable.Rows(0)("C_SCOPE") & ""
        cboAccType.Text = DPDataTable.Rows(0)("ACC_TYPE") & ""
        cboCriteria.Text = DPDataTable.Rows(0)("ACC_CRITERIA") & ""
        ' A null BALANCE or a failed conversion shows 0.00 instead of stopping the load.
        ' BALANCE_UPDATED below falls back to an empty box in the same way.
        Try
            txtCredit.Text = DPDataTable.Rows(0)("BALANCE")
        Catch ex As Exception
            txtCredit.Text = "0.00"
        End Try
        Try
            txtBalUpdated.Text = DPDataTable.Rows(0)("BALANCE_UPDATED")
        Catch ex As Exception
            txtBalUpdated.Text = ""
        End Try
        CoyNadcap = DPDataTable.Rows(0)("NADCAP")
        If CoyNadcap = 1 Then
            chkNadcap.Checked = True
        Else
            chkNadcap.Checked = False
        End If
        ' This sets the shared CoyRecID to the selected company's REC_ID.
        CoyRecID = Val(txtRecID.Text)
        ' The flag columns are compared with the string "1". NADCAP above is compared with the
        ' number 1.
        If DPDataTable.Rows(0)("APPROVED") = "1" Then
            chkApproved.Checked = True
        Else
            chkApproved.Checked = False
        End If
        If DPDataTable.Rows(0)("CERT_REQ") = "1" Then
            ckbCOC.Checked = True
        Else
            ckbCOC.Checked = False
        End If
        If DPDataTable.Rows(0)("ON_STOP") = "1" Then
            ckbStop.Checked = True
        Else
            ckbStop.Checked = False
        End If
        'Extract settings for display
        'Other ref required
        If Mid(CoySettingString, 1, 1) = "1" Then
            chkOtherRef.Checked = True
        Else
            chkOtherRef.Checked = False
        End If
        'Display notes
        If Mid(CoySettingString, 2, 1) = "1" Then
            chkDisplayNotes.Checked = True
        Else
            chkDisplayNotes.Checked = False
        End If
        'Email invoices
        If Mid(CoySettingString, 3, 1) = "1" Then
            chkEmailInvoices.Checked = True
        Else
            chkEmailInvoices.Checked = False
        End If
        'Consent to electronically mailed information
        If Mid(CoySettingString, 4, 1) = "1" Then
            chkConsentEmail.Checked = True
        Else
            chkConsentEmail.Checked = False
        End If
        'Consent to telephone call information
        If Mid(CoySettingString, 5, 1) = "1" Then
            chkConsentPhone.Checked = True
        Else
            chkConsentPhone.Checked = False
        End If
        'Consent to letter mailed info
        If Mid(CoySettingString, 6, 1) = "1" Then
            chkConsentLetter.Checked = True
        Else
            chkConsentLetter.Checked = False
        End If

        'No delivery charge
        If Mid(CoySettingString, 7, 1) = "1" Then
            chkNoDelivery.Checked = True
        Else
            chkNoDelivery.Checked = False
        End If
        'IPR
        If Mid(CoySettingString, 8, 1) = "1" Then
            chkIPR.Checked = True
        Else
            chkIPR.Checked = False
        End If
        'Intrastat
        If Mid(CoySettingString, 9, 1) = "1" Then
            chkIntrastat.Checked = True
        Else
            chkIntrastat.Checked = False
        End If
        'Email overdue despatch
        If Mid(CoySettingString, 10, 1) = "1" Then
            chkEmailBookedOut.Checked = True
        Else
            chkEmailBookedOut.Checked = False
        End If
        'AD email required
        If Mid(CoySettingString, 11, 1) = "1" Then
            chkAD.Checked = True
        Else
            chkAD.Checked = False
        End If

        DPConnection.Close()
        DPConnection.Dispose()
        ' Val reads digits only up to the first character it cannot use, and Format gives at least
        ' two and at most four decimals. So "1234.5" becomes 1234.50, "12.34567" becomes 12.3457,
        ' and "1,200" becomes 1.00.
        txtCreditLimit.Text = Format(Val(txtCreditLimit.Text), "0.00##")
        txtMinCharge.Text = Format(Val(txtMinCharge.Text), "0.00##")
        txtCredit.Text = Format(Val(txtCredit.Text), "0.00##")
        btnAddUpdate.Enabled = True
        btnCloseAccount.Enabled = True
        'If it is a customer with addresses held elsewhere we need the addresses grid visible
        If CoyType = "CUSTOMER" And AddCompanyTo = "" Then
            RefreshAddresses()
        End If
        RefreshContacts()
        DeleteCheck()
        'Refresh Sage info
        If SageDSN <> "" And SageDSNInstalled Then
            tmrSage.Enabled = True
        End If
        GetRecordAttachments()
        btnEmailPDF.Enabled = True
        ' InStr returns the match position, and any non-zero position counts as True. So a type
        ' containing CLOSED anywhere offers to reopen the account.
        If InStr(txtCoyType.Text, "CLOSED") Then
            btnCloseAccount.Text = "Open account"
        Else
            btnCloseAccount.Text = "Close account"
        End If
    End Sub
    Private Sub GetRecordAttachments()
        ' AttRecId is the company ID set in CompanySelected. The attachments button is enabled
        ' only for a positive ID, but GetRecIDAttached is called either way.
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If
        GetRecIDAttached()
    End Sub

End Class
