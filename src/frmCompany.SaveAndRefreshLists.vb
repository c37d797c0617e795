Imports System
Imports System.Security
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports AxWMPLib
Imports Newtonsoft.Json

Partial Public Class frmCompany
    Inherits Form

    ''' <summary>
    ''' Validates the form, then writes the company: an INSERT when CoyID is 0, otherwise an UPDATE
    ''' of the row with that ID. It then reloads the list and either hands the new company back to
    ''' the orders or quotation form or shows the saved panel. Every Exit Sub before the connection
    ''' opens leaves the database untouched.
    ''' </summary>
    Private Sub btnAddUpdate_Click(sender As Object, e As EventArgs) Handles btnAddUpdate.Click
        Dim ApprovedDateSql, ApprovedDate, NextApprovalDate, ReapproveDate As String
        Dim Values As String()
        Dim Con As New OleDbConnection
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter
        Dim onStop, Approved, Cert As Short
        ' Stamped with the current time so that the INSERT and the UPDATE both write it as
        ' BALANCE_UPDATED. It is read back with CDate, so it must stay parseable text.
        txtBalUpdated.Text = Now
        ' Reset before the duplicate check, which only blocks a duplicate while this value is 0.
        DlbClkCustomer = 0
        If chkNadcap.Checked Then
            CoyNadcap = 1
        Else
            CoyNadcap = 0
        End If
        ' Only logged-in users editing a CUSTOMER are checked. Character 9 of LoginAuth is the
        ' customer-edit flag, so "111111110" is denied and "111111111" is allowed.
        If Login = True And txtCoyType.Text = "CUSTOMER" And Mid(LoginAuth, 9, 1) = "0" Then
            MsgBox("You do not have permission to add or edit customers!" & vbNewLine & "Contact your system administrator.", vbCritical, "Access Denied")
            Exit Sub
        End If

        ReplaceIllegalChar(Me)

        ' Both the name and the account number are required. Either one empty stops the save.
        If txtCompanyName.Text = "" Or txtAccNo.Text = "" Then
            MsgBox("You need to enter at least a company name and an account number", vbExclamation, "Company details")
            Exit Sub
        End If

        ' The result comes back through CoyExists, which the next two checks read.
        CheckDuplicateCompany()
        ' A duplicate name or account number is refused unless chkDuplicate is ticked. When it is
        ' ticked, the user is only told and the save goes on.
        If CoyExists = True And chkDuplicate.Checked = False And DlbClkCustomer = 0 Then 'Double clicking items in orders, molss, etc opens too
            MsgBox("This company already exists with the same name or account number.", vbExclamation, "Duplicate Company")
            Exit Sub
        End If
        If CoyExists = True And chkDuplicate.Checked = True Then
            MsgBox("This will save a duplicate company with the same name or account number. ", vbInformation, "Duplicate Company")
        End If

        ' Cleared first so that a True left over from an earlier save cannot block this one.
        ClosedCoy = False
        CheckClosedAccounts()
        If ClosedCoy = True Then
            MsgBox("This company already exists but has a closed account. Please reactivate account and use existing company. ", vbInformation, "Company Account Closed")
            Exit Sub
        End If

        ' The tick boxes become 0 or 1 and are spliced into the SQL as numeric literals.
        If chkApproved.Checked = True Then Approved = 1 Else Approved = 0
        If ckbCOC.Checked = True Then Cert = 1 Else Cert = 0
        If ckbStop.Checked = True Then onStop = 1 Else onStop = 0
        ' These three values go into the SQL as bare numbers, so Val plus Format turns blank into
        ' "0.00" and "250" into "250.00". Without this, the statement could contain an empty
        ' value.
        txtCreditLimit.Text = Format(Val(txtCreditLimit.Text), "0.00##")
        txtCredit.Text = Format(Val(txtCredit.Text), "0.00##")
        txtMinCharge.Text = Format(Val(txtMinCharge.Text), "0.00##")

        Con.ConnectionString = ValdaviaDBCS
        Con.Open()
        ' There is no Catch here, so a failed INSERT or UPDATE still reaches the caller. The
        ' Finally block still closes the connection.
        Try
        ' One character per tick box, in a fixed order. CompanySelected reads positions 1 to 11
        ' back with Mid, so the order of these lines must match it.
        CoySettingString = ""

        If chkOtherRef.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkDisplayNotes.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkEmailInvoices.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkConsentEmail.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkConsentPhone.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkConsentLetter.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkNoDelivery.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkIPR.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkIntrastat.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkEmailBookedOut.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        If chkAD.Checked Then CoySettingString = CoySettingString & "1" Else CoySettingString = CoySettingString & "0"
        ' Pads the string to 19 characters. For example, only chkEmailInvoices ticked gives
        ' "0010000000000000000".
        CoySettingString = CoySettingString & "00000000"
        If CoyID = 0 Then     'New Company
            ' The column name and its value fragment are set or cleared together, so the column
            ' list and the VALUES list stay the same length.
            If IsDate(txtApprovedDate.Text) Then
                ApprovedDateSql = ", APPROVED_DATE"
                ' CDate parses the text in the machine's culture. The date is then written
                ' month-first with the invariant culture inside Access # delimiters.
                ApprovedDate = ", FORMAT(#" & CDate(txtApprovedDate.Text).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy')"
            Else
                ApprovedDateSql = ""
                ApprovedDate = ""
            End If
            If IsDate(txtNextApprovalDate.Text) Then
                NextApprovalDate = ", REAPPROVE_DATE"
                ReapproveDate = ", FORMAT(#" & CDate(txtNextApprovalDate.Text).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy')"
            Else
                NextApprovalDate = ""
                ReapproveDate = ""
            End If
            'get new record id
            Dim ad3 As New OleDbDataAdapter("SELECT MAX(REC_ID) FROM COMPANIES WHERE COMPANY_TYPE='" & CoyType & "'", Con)
            ad3.Fill(ds)
            ' No rows of this type makes MAX return null, so numbering starts at 1.
            If ds.Rows(0).Item(0) Is DBNull.Value Then
                CoyRecID = 1
            Else
                CoyRecID = ds.Rows(0).Item(0) + 1
                ' A stored maximum of -1 would give 0, so it is forced to 1.
                If CoyRecID = 0 Then CoyRecID = 1
            End If

            ' The optional date columns sit after BALANCE_UPDATED. ApprovedDate and ReapproveDate
            ' are placed at the same point in VALUES so each column meets its own value.
            SQL = "INSERT INTO COMPANIES (COMPANY_NAME, ACC_REF, MAIN_ADD1, MAIN_ADD2, MAIN_ADD3, MAIN_TOWN, MAIN_COUNTY, MAIN_CODE, " &
                " MAIN_COUNTRY, MAIN_PHONE, OTHER_PHONE, MAIN_FAX, MAIN_EMAIL, WEBSITE, MAIN_CONTACT, VAT_NO, REG_NO, BACS_ACC_NO, " &
                " BACS_SORT_CODE, ACC_ADD1, ACC_ADD2, ACC_ADD3, ACC_TOWN, ACC_COUNTY, ACC_COUNTRY, ACC_CODE, " &
                " NOTES, APPROVED_BY, ON_STOP, APPROVED, CERT_REQ, CREDIT_LIMIT, CREDIT_TERMS, MIN_ORDER_CHARGE, " &
                " COMPANY_TYPE, REC_ID, NADCAP, OTHER_REF, SETTINGS_STRING, ACCOUNTS_EMAIL, BALANCE, STRAPLINE, BALANCE_UPDATED " &
                ApprovedDateSql & NextApprovalDate & ", C_RISK, C_CAT, C_SCOPE, ACC_TYPE, ACC_CRITERIA)"
            ' This list has 37 "?" placeholders mixed with spliced literals for the flags, the
            ' money values, CoyType, CoyRecID, CoyNadcap, the settings and the dates. OleDb fills
            ' the "?" placeholders strictly by position from Values.
            SQL = SQL & " VALUES (?, ?, ?, " &
                "?, ?, ?, ?, " &
                "?, ?, ?, ?, " &
                "?, ?, ?, ?, " &
                "?, ?, ?, ?, " &
                "?, ?, ?, ?, " &
                "?, ?, ?, ?, " &
                "?, " & onStop & "," & Approved & "," & Cert & "," & txtCreditLimit.Text & ", " &
                "?, " & txtMinCharge.Text & ",'" & CoyType & "'," & CoyRecID & ", " & CoyNadcap & ", ?, '" & CoySettingString & "', ?, " &
                txtCredit.Text & ", ?, FORMAT(#" & CDate(txtBalUpdated.Text).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm')" &
                ApprovedDate & ReapproveDate & ", ?, ?, ?, " &
                "?, ?)"
            ' Holds 37 entries in the same order as the "?" placeholders above. Inserting or
            ' removing one here, or in the SQL, shifts every value after it.
            Values = {txtCompanyName.Text, txtAccNo.Text, txtAddL1.Text,
                txtAddL2.Text, txtAddL3.Text, txtTown.Text, txtCounty.Text,
                txtPostCode.Text, txtCountry.Text, txtPhone1.Text, txtPhone2.Text,
                txtFax.Text, txtEmail.Text, txtWebsite.Text, txtContact.Text,
                txtVatNo.Text, txtRegNo.Text, txtBankAccNo.Text, txtSortCode.Text,
                txtAccAdd1.Text, txtAccAdd2.Text, txtAccAdd3.Text, txtAccTown.Text,
                txtAccCounty.Text, txtAccCountry.Text, txtAccPostCode.Text, txtNotes.Text,
                txtApprovedBy.Text,
                cboCreditTerms.Text, txtOtherRef.Text, txtAccountsEmail.Text,
                txtStrapLine.Text,
                cboRisk.Text, cboCategory.Text, cboScope.Text,
                cboAccType.Text, cboCriteria.Text}
        Else  'Modify company
            ' In the UPDATE the fragments end with a comma because they sit mid-SET. When the text
            ' is not a date, the fragment is empty and that column keeps its stored value.
            If IsDate(txtApprovedDate.Text) Then ApprovedDateSql = " APPROVED_DATE=FORMAT(#" & CDate(txtApprovedDate.Text).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy')," Else ApprovedDateSql = ""
            If IsDate(txtNextApprovalDate.Text) Then NextApprovalDate = " REAPPROVE_DATE=FORMAT(#" & CDate(txtNextApprovalDate.Text).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy')," Else NextApprovalDate = ""
            ' COMPANY_TYPE comes from txtCoyType here, which is how a close or reopen done by
            ' btnCloseAccount reaches the database. ACC_CODE comes before ACC_COUNTY in this
            ' statement, unlike in the INSERT.
            SQL = "UPDATE COMPANIES SET COMPANY_NAME=?, ACC_REF=?, MAIN_ADD1=?, MAIN_ADD2=?, " &
                "MAIN_ADD3=?, MAIN_TOWN=?, MAIN_COUNTY=?, " &
                "MAIN_CODE=?, MAIN_COUNTRY=?, MAIN_PHONE=?, " &
                "OTHER_PHONE=?, MAIN_FAX=?, MAIN_EMAIL=?, " &
                "WEBSITE=?, MAIN_CONTACT=?, VAT_NO=?, " &
                "REG_NO=?, BACS_ACC_NO=?, BACS_SORT_CODE=?, " &
                "ACC_ADD1=?, ACC_ADD2=?, ACC_ADD3=?, " &
                "ACC_TOWN=?, ACC_CODE=?, ACC_COUNTY=?, " &
                "ACC_COUNTRY=?, OTHER_REF=?, SETTINGS_STRING='" & CoySettingString & "', " &
                "NOTES=?, ACCOUNTS_EMAIL=?, BALANCE=" & txtCredit.Text & ", " &
                " STRAPLINE=?, " &
                " BALANCE_UPDATED=FORMAT(#" & CDate(txtBalUpdated.Text).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm'), " &
                ApprovedDateSql & NextApprovalDate & " APPROVED_NOTES=?, APPROVED_BY=?, ON_STOP=" & onStop & ", APPROVED=" & Approved & ", CERT_REQ=" & Cert & ", " &
                "CREDIT_LIMIT=" & txtCreditLimit.Text & ", CREDIT_TERMS=?, MIN_ORDER_CHARGE=" & txtMinCharge.Text & ", " &
                "COMPANY_TYPE=?, " &
                " C_RISK=?, " &
                " C_CAT=?, " &
                " C_SCOPE=?, " &
                " ACC_TYPE=?, " &
                " ACC_CRITERIA=?, " &
                " NADCAP=" & CoyNadcap & " WHERE ID=" & CoyID
            ' Holds 39 entries matching the 39 "?" placeholders of the UPDATE, including
            ' txtAccPostCode before txtAccCounty.
            Values = {txtCompanyName.Text, txtAccNo.Text, txtAddL1.Text, txtAddL2.Text,
                txtAddL3.Text, txtTown.Text, txtCounty.Text,
                txtPostCode.Text, txtCountry.Text, txtPhone1.Text,
                txtPhone2.Text, txtFax.Text, txtEmail.Text,
                txtWebsite.Text, txtContact.Text, txtVatNo.Text,
                txtRegNo.Text, txtBankAccNo.Text, txtSortCode.Text,
                txtAccAdd1.Text, txtAccAdd2.Text, txtAccAdd3.Text,
                txtAccTown.Text, txtAccPostCode.Text, txtAccCounty.Text,
                txtAccCountry.Text, txtOtherRef.Text,
                txtNotes.Text, txtAccountsEmail.Text,
                txtStrapLine.Text,
                txtApprovalNotes.Text, txtApprovedBy.Text,
                cboCreditTerms.Text,
                txtCoyType.Text,
                cboRisk.Text,
                cboCategory.Text,
                cboScope.Text,
                cboAccType.Text,
                cboCriteria.Text}
        End If

        ' Every value is bound as a string, and Access converts each one to the column's type.
        Dim Cmd As New OleDbCommand(SQL, Con)
        For Each Value As String In Values
            Cmd.Parameters.AddWithValue("?", Value)
        Next
        ' Fill executes the INSERT or UPDATE. An action query returns no rows, so ds gains
        ' nothing, and for a new company ds only still holds the MAX row read earlier.
        da = New OleDbDataAdapter(Cmd)
        da.Fill(ds)
        da.Update(ds)

        Finally
        Con.Close()
        Con.Dispose()
        End Try

        ' Reloads the grid, and with it the combo lists and contacts, so the saved company shows
        ' at once.
        RefreshCompany()

        ' When this form was opened to add a customer for an order, the new details are copied
        ' into the order form. PassedCoyRecID carries the REC_ID across, and this form closes.
        If AddCompanyTo = "ORDERS" Then
            AddCompanyTo = ""
            NewCoy = True
            frmOrderProcessing.txtCustomer.Text = txtCompanyName.Text
            frmOrderProcessing.txtCustomerAccNo.Text = txtAccNo.Text
            frmOrderProcessing.txtAccType.Text = cboAccType.Text
            PassedCoyRecID = CoyRecID
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If
        ' Does the same for a quotation, which only receives the company name and the REC_ID.
        If AddCompanyTo = "QUOTATION" Then
            AddCompanyTo = ""
            NewCoy = True
            frmQuotation.txtCustomer.Text = txtCompanyName.Text
            PassedCoyRecID = CoyRecID
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If
        pnlSaved.Visible = True
        tmrSaved.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads the clicked company like CellContentClick does, but it neither clears tabAddresses nor
    ''' switches tab.
    ''' </summary>
    Private Sub dgvCompany_Click(sender As Object, e As EventArgs) Handles dgvCompany.Click
        If dgvCompany.CurrentRow Is Nothing Then Exit Sub
        If dgvCompany.CurrentRow.Cells(0).Value Is DBNull.Value Then
            'do nothing
        Else
            CoyID = dgvCompany.CurrentRow.Cells(0).Value
            CompanySelected()
        End If
    End Sub

    ''' <summary>
    ''' Refills cboCreditTerms with each distinct CREDIT_TERMS already stored, skipping empty ones.
    ''' The list therefore only offers terms some company already uses.
    ''' </summary>
    Private Sub RefreshCreditTerms()
        cboCreditTerms.Items.Clear()
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter
        Dim x As Integer
        Dim Con As New OleDbConnection
        Con.ConnectionString = ValdaviaDBCS

        Con.Open()
        ' There is no ORDER BY, so items appear in whatever order Access returns them.
        SQL = "SELECT DISTINCT(CREDIT_TERMS) FROM COMPANIES"
        da = New OleDbDataAdapter(SQL, Con)
        da.Fill(ds)
        For x = 0 To ds.Rows.Count - 1
            If ds.Rows(x).Item("CREDIT_TERMS") + "" <> "" Then
                cboCreditTerms.Items.Add(ds.Rows(x).Item("CREDIT_TERMS"))
            End If
        Next
        Con.Close()
        Con.Dispose()
    End Sub
    ''' <summary>
    ''' Uses the same pattern as RefreshCreditTerms, applied to ACC_TYPE and cboAccType.
    ''' </summary>
    Private Sub RefreshAccType()
        cboAccType.Items.Clear()
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter
        Dim x As Integer
        Dim Con As New OleDbConnection
        Con.ConnectionString = ValdaviaDBCS

        Con.Open()
        SQL = "SELECT DISTINCT(ACC_TYPE) FROM COMPANIES"
        da = New OleDbDataAdapter(SQL, Con)
        da.Fill(ds)
        For x = 0 To ds.Rows.Count - 1
            If ds.Rows(x).Item("ACC_TYPE") + "" <> "" Then
                cboAccType.Items.Add(ds.Rows(x).Item("ACC_TYPE"))
            End If
        Next
        Con.Close()
        Con.Dispose()
    End Sub
    ''' <summary>
    ''' Uses the same pattern, applied to C_RISK and cboRisk.
    ''' </summary>
    Private Sub RefreshRisk()
        cboRisk.Items.Clear()
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter
        Dim x As Integer
        Dim Con As New OleDbConnection
        Con.ConnectionString = ValdaviaDBCS

        Con.Open()
        SQL = "SELECT DISTINCT(C_RISK) FROM COMPANIES"
        da = New OleDbDataAdapter(SQL, Con)
        da.Fill(ds)
        For x = 0 To ds.Rows.Count - 1
            If ds.Rows(x).Item("C_RISK") + "" <> "" Then
                cboRisk.Items.Add(ds.Rows(x).Item("C_RISK"))
            End If
        Next
        Con.Close()
        Con.Dispose()
    End Sub
    ''' <summary>
    ''' Uses the same pattern, applied to C_CAT and cboCategory.
    ''' </summary>
    Private Sub RefreshCat()
        cboCategory.Items.Clear()
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter
        Dim x As Integer
        Dim Con As New OleDbConnection
        Con.ConnectionString = ValdaviaDBCS

        Con.Open()
        SQL = "SELECT DISTINCT(C_CAT) FROM COMPANIES"
        da = New OleDbDataAdapter(SQL, Con)
        da.Fill(ds)
        For x = 0 To ds.Rows.Count - 1
            If ds.Rows(x).Item("C_CAT") + "" <> "" Then
                cboCategory.Items.Add(ds.Rows(x).Item("C_CAT"))
            End If
        Next
        Con.Close()
        Con.Dispose()
    End Sub
    ''' <summary>
    ''' Uses the same pattern, applied to C_SCOPE and cboScope.
    ''' </summary>
    Private Sub RefreshScope()
        cboScope.Items.Clear()
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter
        Dim x As Integer
        Dim Con As New OleDbConnection
        Con.ConnectionString = ValdaviaDBCS

        Con.Open()
        SQL = "SELECT DISTINCT(C_SCOPE) FROM COMPANIES"
        da = New OleDbDataAdapter(SQL, Con)
        da.Fill(ds)
        For x = 0 To ds.Rows.Count - 1
            If ds.Rows(x).Item("C_SCOPE") + "" <> "" Then
                cboScope.Items.Add(ds.Rows(x).Item("C_SCOPE"))
            End If
        Next
        Con.Close()
        Con.Dispose()
    End Sub
    ''' <summary>
    ''' Lists companies whose COMPANY_TYPE exactly equals CoyType, or CoyType plus " ACCOUNT CLOSED"
    ''' when chkAccClosed is ticked. For example, "CUSTOMER" becomes "CUSTOMER ACCOUNT CLOSED",
    ''' which is the same suffix btnCloseAccount writes.
    ''' </summary>
    Private Sub RefreshCompany()
        Dim ClosedAcc As String = ""
        If chkAccClosed.Checked = True Then ClosedAcc = " ACCOUNT CLOSED" Else ClosedAcc = ""
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter

        Dim Con As New OleDbConnection
        ' Column positions matter here. The click handlers read ID from column 0, and Highlights
        ' reads APPROVED at 10, the dd/MM/yyyy Expiry text at 12 and ON_STOP at 14. Reordering
        ' this SELECT shifts all of those.
        SQL = "SELECT 
                    ID, 
                    COMPANY_NAME as 'Company', 
                    ACC_REF as 'Ref', 
                    MAIN_TOWN as 'Town', 
                    MAIN_CODE as 'Postcode', 
                    MAIN_CONTACT as 'Contact', 
                    MAIN_PHONE as 'Phone', 
                    MAIN_EMAIL as 'Email', 
                    WEBSITE as 'Website', 
                    format(LAST_ORDER,'dd/MM/yyyy') as 'Last order', 
                    APPROVED as 'YN', 
                    format(APPROVED_DATE, 'dd/MM/yyyy') as 'Approved', 
                    format(REAPPROVE_DATE, 'dd/MM/yyyy') as 'Expiry', 
                    NOTES as 'Comments',
                    ON_STOP,
                    COMPANY_TYPE AS 'Status'
                    FROM COMPANIES WHERE COMPANY_TYPE='" & CoyType & ClosedAcc & "' ORDER BY COMPANY_NAME"
        Con.ConnectionString = ValdaviaDBCS

        ' The connection is never opened here, because Fill opens and closes a closed connection
        ' itself.
        da = New OleDbDataAdapter(SQL, Con)
        da.Fill(ds)
        da.Update(ds)
        dgvCompany.DataSource = ds

        Con.Close()
        Con.Dispose()
        ' Hides ID, the raw APPROVED flag, ON_STOP and Status. They stay in the grid only for code
        ' to read.
        dgvCompany.Columns(0).Visible = False
        dgvCompany.Columns(1).Width = 200
        dgvCompany.Columns(2).Width = 50
        dgvCompany.Columns(3).Width = 100
        dgvCompany.Columns(4).Width = 70
        dgvCompany.Columns(5).Width = 90
        dgvCompany.Columns(6).Width = 90
        dgvCompany.Columns(7).Width = 90
        dgvCompany.Columns(8).Width = 80
        dgvCompany.Columns(9).Width = 70
        dgvCompany.Columns(10).Width = 100
        dgvCompany.Columns(10).Visible = False
        dgvCompany.Columns(11).Width = 70
        dgvCompany.Columns(12).Width = 70
        dgvCompany.Columns(13).Width = 120
        dgvCompany.Columns(14).Visible = False
        dgvCompany.Columns(15).Width = 100
        dgvCompany.Columns(15).Visible = False

        ' Matches CompanySelected: the addresses grid is refreshed only for customers that are not
        ' being added to another form.
        If CoyType = "CUSTOMER" And AddCompanyTo = "" Then RefreshAddresses()

        RefreshContacts()
        RefreshRisk()
        RefreshCat()
        RefreshScope()
        RefreshAccType()
        tmrHighLight.Enabled = True
    End Sub

    ''' <summary>
    ''' Colours every row, with each later test overwriting an earlier one. On stop gives red and
    ''' beats everything; then expiry today or earlier gives pink; then expiry within 30 days gives
    ''' yellow; then a future expiry gives green; then approved gives pale green. For example, an
    ''' expiry 10 days ahead turns green and then yellow, while a row with no expiry keeps pale
    ''' green or the default.
    ''' </summary>
    Private Sub Highlights()

        Dim dateValue As Object

        For Each row As DataGridViewRow In dgvCompany.Rows
            dateValue = row.Cells(12).Value

            ' Column 10 is the APPROVED flag from RefreshCompany.
            If dgvCompany.Rows(row.Index).Cells(10).Value = 1 Then
                row.DefaultCellStyle.BackColor = Color.PaleGreen
            End If
            If dateValue IsNot Nothing AndAlso Not String.IsNullOrEmpty(dateValue.ToString()) Then
                ' The expiry is dd/MM/yyyy text (RefreshCompany), so it is read back in that format
                ' whatever the machine's date order.
                Dim x As DateTime
                If DateTime.TryParseExact(dateValue.ToString(), "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.None, x) Then
                    If DateTime.Compare(x, DateTime.Now) > 0 Then
                        row.DefaultCellStyle.BackColor = Color.Green
                    End If
                End If
                If DateTime.TryParseExact(dateValue.ToString(), "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.None, x) Then
                    ' This test also matches dates already past. The pink test after it then
                    ' overrides them.
                    If DateTime.Compare(x, DateTime.Now.AddDays(30)) <= 0 Then
                        row.DefaultCellStyle.BackColor = Color.LightYellow
                    End If
                End If
                If DateTime.TryParseExact(dateValue.ToString(), "dd/MM/yyyy", Nothing, Globalization.DateTimeStyles.None, x) Then
                    If DateTime.Compare(x, DateTime.Now) <= 0 Then
                        row.DefaultCellStyle.BackColor = Color.Pink
                    End If
                End If
            End If

            ' Checked last so that a company on stop shows red whatever its approval or expiry.
            If dgvCompany.Rows(row.Index).Cells(14).Value = 1 Then  'on stop
                row.DefaultCellStyle.BackColor = Color.Red
            End If
        Next
    End Sub


    ''' <summary>
    ''' Only copies the text boxes. The accounts address is stored when the record is next saved.
    ''' </summary>
    Private Sub btnSameAsMainAddress_Click(sender As Object, e As EventArgs) Handles btnSameAsMainAddress.Click
        txtAccAdd1.Text = txtAddL1.Text
        txtAccAdd2.Text = txtAddL2.Text
        txtAccAdd3.Text = txtAddL3.Text
        txtAccTown.Text = txtTown.Text
        txtAccCounty.Text = txtCounty.Text
        txtAccCountry.Text = txtCountry.Text
        txtAccPostCode.Text = txtPostCode.Text
    End Sub

    ''' <summary>
    ''' Closing appends " ACCOUNT CLOSED" to the current list type, and reopening strips it. Nothing
    ''' is written until Update is pressed. The button stays disabled until a company is loaded
    ''' again, which stops the toggle being repeated before the save.
    ''' </summary>
    Private Sub btnCloseAccount_Click(sender As Object, e As EventArgs) Handles btnCloseAccount.Click
        If btnCloseAccount.Text = "Open account" Then
            If MsgBox("Are you sure you want to re-open this account?", vbQuestion + vbYesNo, "Open Account") = vbYes Then
                txtCoyType.Text = Replace(txtCoyType.Text, " ACCOUNT CLOSED", "")
                btnCloseAccount.Enabled = False
                MsgBox("You will need to save this record now.", vbInformation, "Account Opened")
            Else
                Exit Sub
            End If
        Else
            If MsgBox("Are you sure you want to close this account?", vbQuestion + vbYesNo, "Close Account") = vbYes Then
                txtCoyType.Text = CoyType & " ACCOUNT CLOSED"
                btnCloseAccount.Enabled = False
                MsgBox("You will need to save this record now.", vbInformation, "Account Closed")
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' "Search" acts as placeholder text. Focus clears the box, including anything typed earlier,
    ''' and leaving it empty puts the placeholder back.
    ''' </summary>
    Private Sub txtSearch_GotFocus(sender As Object, e As EventArgs) Handles txtSearch.GotFocus
        txtSearch.Text = ""
    End Sub

    Private Sub txtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearch.KeyPress
    End Sub

    Private Sub txtSearch_LostFocus(sender As Object, e As EventArgs) Handles txtSearch.LostFocus
        If txtSearch.Text = "" Then
            txtSearch.Text = "Search"
        End If
    End Sub
End Class
