' Sets up the company maintenance form for either customers or suppliers. For customers with a
' configured accounts ODBC source, it also finds ledger accounts that are not yet in the local
' database. The load handler picks the visible controls and tabs from CoyType, AddCompanyTo and
' the LoginAuth flags, then runs the ledger steps in a fixed order. GetSageCustomers binds the
' ledger rows to dgvSage, GetDPXCustomers binds local customers to dgvDPXCustomers, and
' AnalyseCustomers reads dgvSage to list unmatched accounts in dgvCTA, while GetNextCoyRecID
' derives the next customer REC_ID into CoyRecID.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.Sql
Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    Private Sub frmCompany_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Pins the form to the top-left corner of the screen each time it loads.
        Me.Top = 0
        Me.Left = 0

        Me.pnlSearch.Height = 180

        'check if called from dispatch form
        If AddCompanyTo <> "" Then
            dgvCompany.Enabled = False
            txtSearch.Enabled = False
        Else
            dgvCompany.Enabled = True
            txtSearch.Enabled = True
        End If

        If ShowCustomerNotes = 1 Then
            chkDisplayNotes.Checked = True
        Else
            chkDisplayNotes.Checked = False
        End If

        ' Any CoyType other than "CUSTOMER" takes the supplier branch, while the later tab
        ' adjustments test for "SUPPLIER" exactly, so some other value hides customer controls but
        ' keeps the contacts tab.
        If CoyType = "CUSTOMER" Then
            'Only for customers with credit checking enabled then use credit limit 0 as STOP
            ckbCOC.Visible = True
            chkEmailBookedOut.Visible = True
            lblCriteria.Visible = True
            cboCriteria.Visible = True
            chkEmailBookedOut.Visible = True
            Me.Text = "Add / Edit Customers"
            tabList.Text = "Customer List"
            txtOtherRef.Visible = True
            chkOtherRef.Visible = True
            chkDisplayNotes.Visible = True
            lblOtherRef.Visible = True
            lblCustomer.Text = "Customer"
            btnReport.Visible = True

            chkEmailInvoices.Visible = True
            chkEmailInvoices.Checked = False
            chkEmailInvoices.Enabled = EmailInvoices

            CheckReportAvailable()
            chkConsentEmail.Visible = True
            chkConsentPhone.Visible = True
            chkConsentLetter.Visible = True
            lblGDPR.Visible = True

            chkNoDelivery.Visible = True
            chkIPR.Visible = True
            chkIntrastat.Visible = True
        Else
            ckbCOC.Visible = False
            chkEmailBookedOut.Visible = False
            lblCriteria.Visible = False
            cboCriteria.Visible = False

            Me.Text = "Add / Edit Suppliers"
            tabList.Text = "Supplier List"
            ' Disposing a TabPage removes it from its tab control for the rest of the form's life,
            ' so suppliers never see the addresses tab.
            Me.tabAddresses.Dispose()
            txtOtherRef.Visible = False
            chkOtherRef.Visible = False
            lblOtherRef.Visible = False
            chkDisplayNotes.Visible = False
            lblCustomer.Text = "Supplier"
            btnReport.Visible = False

            chkEmailInvoices.Visible = False
            chkEmailInvoices.Checked = False

            chkConsentEmail.Visible = False
            chkConsentPhone.Visible = False
            chkConsentLetter.Visible = False
            chkNoDelivery.Visible = False
            chkIPR.Visible = False
            chkIntrastat.Visible = False
            lblGDPR.Visible = False

        End If
        'adjustments for other forms
        If CoyType = "CUSTOMER" And AddCompanyTo <> "" Then
            Me.tabAddresses.Dispose()
            Me.tabContacts.Dispose()
        End If

        If CoyType = "SUPPLIER" And AddCompanyTo <> "" Then
            Me.tabContacts.Dispose()
        End If

        RefreshCreditTerms()

        If Login = True And CoyType = "CUSTOMER" Then
            ' Mid is 1-based, so this reads the tenth character of LoginAuth. A "0" there locks
            ' the stop checkbox; the rest of the load still runs.
            If Mid(LoginAuth, 10, 1) = "0" Then
                ckbStop.Enabled = False
            End If
        End If

        GetAccountsPassword()

        'Get list of sage customers
        If SageDSN <> "" And SageDSNInstalled = True And CoyType = "CUSTOMER" Then

            GetSageCustomers()
            GetDPXCustomers()
            AnalyseCustomers()
        Else
            Me.tabSageTransfer.Dispose()
        End If

        If DefaultMinCharge > 0 Then
            btnSetDefaultCharge.Enabled = True
        Else
            btnSetDefaultCharge.Enabled = False
        End If

        CheckCompanyDetailPrint()

        ' The ninth LoginAuth character works like the tenth above: a "0" hides every editing,
        ' printing and export button for customers, leaving a read-only view.
        If CoyType = "CUSTOMER" And Login = True And Mid(LoginAuth, 9, 1) = "0" Then
            btnAddUpdate.Visible = False
            btnEmailPDF.Visible = False
            btnReport.Visible = False
            btnDelete.Visible = False
            btnReset.Visible = False
            btnCloseAccount.Visible = False

            btnAddEditAddress.Visible = False
            btnDeleteAddress.Visible = False
            btnAddUpdateContact.Visible = False
            btnDeleteContact.Visible = False
            btnSameAsMainAddress.Visible = False
            btnAddSageCustomers.Visible = False
            btnSetDefaultCharge.Visible = False
            btnResetContacts.Visible = False

            btnAddressReset.Visible = False
            chkPrintPreview.Visible = False
            btnPrint.Visible = False
            btnCSV.Visible = False
        Else
            btnAddUpdate.Visible = True
            ' The email PDF button needs both CanPDFAttach = 1 and an existing file at
            ' DPXOutputPath joined with DocumentType; if either is missing, the button is hidden.
            If CanPDFAttach = 1 Then
                If IO.File.Exists(DPXOutputPath & DocumentType) Then
                    btnEmailPDF.Visible = True
                Else
                    btnEmailPDF.Visible = False
                End If
            Else
                btnEmailPDF.Visible = False
            End If

            ' This overrides the EmailInvoices setting applied in the customer branch, so with
            ' CanPDFAttach other than 1 the invoice box is disabled even when EmailInvoices is
            ' True.
            If CanPDFAttach = 1 Then
                chkEmailInvoices.Enabled = EmailInvoices
            Else
                chkEmailInvoices.Enabled = False
            End If

            btnReport.Visible = True
            btnDelete.Visible = True
            btnReset.Visible = True

            btnCloseAccount.Visible = True
            btnAddEditAddress.Visible = True
            btnDeleteAddress.Visible = True
            btnAddUpdateContact.Visible = True
            btnDeleteContact.Visible = True
            btnSameAsMainAddress.Visible = True
            btnAddSageCustomers.Visible = True
            btnSetDefaultCharge.Visible = True
            btnResetContacts.Visible = True

            btnAddressReset.Visible = True

            chkPrintPreview.Visible = True
            btnPrint.Visible = True
            btnCSV.Visible = True
        End If

        ' A positive DlbClkCustomer preselects that company through CoyID before the criteria and
        ' company list are refreshed.
        If DlbClkCustomer > 0 Then
            CoyID = DlbClkCustomer
            CompanySelected()
        End If
        GetCriteria()

        RefreshCompany()

    End Sub

    ''' <summary>
    ''' Reads the whole sales ledger through ODBC into dgvSage, ordered by account reference, with
    ''' the DSN extended by the stored password and user ID.
    ''' </summary>
    Private Sub GetSageCustomers()

        'connection string for sage data source
        Dim Connection As String = SageDSN & ";pwd=" & SagePassword & ";uid=" & SageUserID

        'customers sql string
        Dim SQL As String = "SELECT SALES_LEDGER.ACCOUNT_REF, SALES_LEDGER.NAME,  " &
            "SALES_LEDGER.ADDRESS_1, SALES_LEDGER.ADDRESS_2,  " &
            "SALES_LEDGER.ADDRESS_3, SALES_LEDGER.ADDRESS_4,  " &
            "SALES_LEDGER.ADDRESS_5, SALES_LEDGER.TELEPHONE,  " &
            "SALES_LEDGER.FAX, SALES_LEDGER.E_MAIL, " &
            "SALES_LEDGER.WEB_ADDRESS,  " &
            "SALES_LEDGER.BALANCE, SALES_LEDGER.CREDIT_LIMIT " &
            "FROM SALES_LEDGER  ORDER BY SALES_LEDGER.ACCOUNT_REF "

        'Open ODBC connection  
        Dim OdbcConnect As New OdbcConnection
        Dim OdbcAdptr As New OdbcDataAdapter
        Dim OdbcDataTable As New DataTable

        ' The adapter opens and closes the connection itself during Fill; on any exception the
        ' method returns without binding dgvSage, so AnalyseCustomers then compares whatever rows
        ' dgvSage already holds.
        Try
            OdbcConnect.ConnectionString = Connection
            Dim cmd As OdbcDataAdapter = New OdbcDataAdapter(SQL, OdbcConnect)

            cmd.Fill(OdbcDataTable)
            Me.dgvSage.DataSource = OdbcDataTable
            OdbcConnect.Close()
            OdbcConnect.Dispose()

        Catch ex As Exception

            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Binds every local CUSTOMER row of COMPANIES to dgvDPXCustomers; unlike GetSageCustomers it
    ''' assigns the SQL variable declared outside this method, and exceptions from Open or Fill pass
    ''' up to frmCompany_Load.
    ''' </summary>
    Private Sub GetDPXCustomers()

        Dim DPXConnect As New OleDbConnection
        Dim CustomerTable As New DataTable

        DPXConnect.ConnectionString = ValdaviaDBCS
        DPXConnect.Open()

        SQL = "SELECT ID, ACC_REF, COMPANY_NAME, MAIN_ADD1, MAIN_ADD2, MAIN_TOWN, " &
            " MAIN_COUNTY, MAIN_CODE, MAIN_PHONE, MAIN_FAX, MAIN_EMAIL, WEBSITE, " &
            " CREDIT_LIMIT, BALANCE, ACC_ADD1, ACC_ADD2, ACC_TOWN, ACC_COUNTY, ACC_CODE " &
            " FROM COMPANIES WHERE COMPANY_TYPE='CUSTOMER' ORDER BY ACC_REF"
        Dim cmd As OleDbDataAdapter = New OleDb.OleDbDataAdapter(SQL, DPXConnect)

        cmd.Fill(CustomerTable)
        Me.dgvDPXCustomers.DataSource = CustomerTable

        DPXConnect.Close()
        DPXConnect.Dispose()

    End Sub
    ''' <summary>
    ''' Builds dgvCTA from the ledger accounts that have no local customer with the same ACC_REF,
    ''' running one query per dgvSage row over a single open connection.
    ''' </summary>
    Private Sub AnalyseCustomers()


        Me.dgvCTA.Rows.Clear()
        'check sage customer is in valdavia

        Dim DPXConnect As New OleDbConnection
        Dim CustomerTable As New DataTable

        DPXConnect.ConnectionString = ValdaviaDBCS
        DPXConnect.Open()

        For i = 0 To Me.dgvSage.RowCount - 1

            SQL = "SELECT ID, ACC_REF FROM COMPANIES WHERE COMPANY_TYPE='CUSTOMER' " &
                " AND ACC_REF=?"

            Dim cmd As OleDbDataAdapter = New OleDb.OleDbDataAdapter(SQL, DPXConnect)
            ' OleDb binds parameters by position to the ? marker, so the "@AccRef" name plays no
            ' part in matching; Convert.ToString turns a null or DBNull cell into an empty string.
            cmd.SelectCommand.Parameters.AddWithValue("@AccRef", Convert.ToString(Me.dgvSage.Rows(i).Cells(0).Value))
            ' Clearing the reused table before each Fill stops matches from earlier rows making
            ' the count non-zero.
            CustomerTable.Clear()
            cmd.Fill(CustomerTable)


            If CustomerTable.Rows.Count = 0 Then
                ' Cells are read by position, so the SELECT column order in GetSageCustomers must
                ' line up with dgvCTA's columns after its first one, which always starts ticked
                ' (True: Mono shows 1 unticked). Thirteen ledger values follow, ACCOUNT_REF first.
                Me.dgvCTA.Rows.Add(True, Me.dgvSage.Rows(i).Cells(0).Value, Me.dgvSage.Rows(i).Cells(1).Value, Me.dgvSage.Rows(i).Cells(2).Value, Me.dgvSage.Rows(i).Cells(3).Value, Me.dgvSage.Rows(i).Cells(4).Value, Me.dgvSage.Rows(i).Cells(5).Value, Me.dgvSage.Rows(i).Cells(6).Value, Me.dgvSage.Rows(i).Cells(7).Value, Me.dgvSage.Rows(i).Cells(8).Value, Me.dgvSage.Rows(i).Cells(9).Value, Me.dgvSage.Rows(i).Cells(10).Value, Me.dgvSage.Rows(i).Cells(11).Value, Me.dgvSage.Rows(i).Cells(12).Value)

            End If
        Next
        DPXConnect.Close()
        DPXConnect.Dispose()

        ' Three unmatched accounts, for example, give Maximum 3 and Value 0. With none, Maximum
        ' and Value are both 1, so the bar reads full and the add button is disabled.
        If Me.dgvCTA.RowCount > 0 Then
            Me.btnAddSageCustomers.Enabled = True
            Me.pbrSage.Maximum = Me.dgvCTA.RowCount
            Me.pbrSage.Value = 0

        Else
            Me.btnAddSageCustomers.Enabled = False
            Me.pbrSage.Maximum = 1
            Me.pbrSage.Value = 1
        End If

    End Sub

    ''' <summary>
    ''' Sets CoyRecID to one more than the highest customer REC_ID, so a maximum of 41 gives 42.
    ''' </summary>
    Private Sub GetNextCoyRecID()


        Dim MaxConnect As New OleDbConnection
        Dim MaxTable As New DataTable
        MaxConnect.ConnectionString = ValdaviaDBCS
        MaxConnect.Open()

        SQL = "SELECT MAX(REC_ID) FROM COMPANIES WHERE COMPANY_TYPE='CUSTOMER'"

        Dim cmd As OleDbDataAdapter = New OleDb.OleDbDataAdapter(SQL, MaxConnect)
        cmd.Fill(MaxTable)

        ' MAX over no customer rows returns a single DBNull row, which starts numbering at 1; a
        ' maximum of -1 would give 0 and is also raised to 1.
        If Not MaxTable.Rows(0)(0) Is System.DBNull.Value Then
            CoyRecID = MaxTable.Rows(0)(0) + 1
            If CoyRecID = 0 Then CoyRecID = 1
        Else
            CoyRecID = 1
        End If


        MaxConnect.Close()
        MaxConnect.Dispose()
    End Sub

End Class
