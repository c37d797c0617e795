' Lists customer quotations in a grid and looks up customer and contact details through OLE DB,
' using Access-style SQL (FORMAT, IIF, INSTR and #-delimited dates). RefreshQuotations or
' SearchRecord rebuild the grid, and RefreshQuotations then recolours its rows and runs a chain of
' follow-up routines. A typed customer name is matched by GetCustomers for suggestions and
' resolved by GetCustomerRecID into CoyRecID, which GetCustomerContacts, GetEmailContacts and
' GetContactDetails then use to filter the CONTACTS table. Every query opens its own connection
' from the shared connection string and overwrites the shared SQL field, so that field only holds
' the most recent statement.
Imports System.Data.OleDb

Partial Public Class frmQuotation
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents cboFAO As System.Windows.Forms.ComboBox
    Friend WithEvents txtCustomer As System.Windows.Forms.TextBox
    Friend WithEvents dgvQuotations As System.Windows.Forms.DataGridView
    Friend WithEvents pnlRecList As System.Windows.Forms.Panel
    Friend WithEvents lstRecList As System.Windows.Forms.ListBox
    Friend WithEvents dtpQuotationSinceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtAccNo As System.Windows.Forms.TextBox
    Friend WithEvents btnAttachments As System.Windows.Forms.Button
    Friend WithEvents dtpValidtoDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblValidTo As System.Windows.Forms.Label
    Friend WithEvents chkEditValid As System.Windows.Forms.CheckBox
    Friend WithEvents btnRedate As System.Windows.Forms.Button
    Friend WithEvents lblExpiredNotWon As System.Windows.Forms.Label
    Friend WithEvents lblInDateNotWon As System.Windows.Forms.Label
    Friend WithEvents lblAllWon As System.Windows.Forms.Label
    Friend WithEvents lblTotalQuotations As System.Windows.Forms.Label
    Friend WithEvents lblTotalPriceBooks As System.Windows.Forms.Label
    Friend WithEvents tmrStartupCol As System.Windows.Forms.Timer
    Friend WithEvents dtpRFQ As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblRFQ As System.Windows.Forms.Label
    Friend WithEvents txtSendEmail As System.Windows.Forms.TextBox
    Friend WithEvents dgvJobHistory As DataGridView
    Friend WithEvents lblPartOrderHistory As Label
    Friend WithEvents btnHistory As Button
    Friend WithEvents btnCopyQ As Button
    Friend WithEvents btnCopyJ As Button

    Dim SQL As String
    ''' <summary>
    ''' REC_ID of the customer last resolved by GetCustomerRecID, or 0 when the typed name matched
    ''' nothing; the contact queries splice it into their SQL, so it must be set before they run.
    ''' </summary>
    Dim CoyRecID As Integer
    Dim QuotationSinceDate As Date
    Dim QuotationWhere As String
    ''' <summary>
    ''' Slots 1 to 7 receive the MAIN_ADD1 to MAIN_COUNTRY columns; slot 0 is never written here.
    ''' </summary>
    Dim CustomerAddress(7) As String
    ''' <summary>
    ''' The customer's SETTINGS_STRING; CustomerNotes reads its second character as a switch for
    ''' showing the notes panel.
    ''' </summary>
    Dim CoySettingString As String

    Private Sub WritePDFini()

    End Sub

    ''' <summary>
    ''' The notes panel appears only when there is note text and either the ShowCustomerNotes value
    ''' is 1 or character 2 of the settings string is "1"; for example, settings "01" with notes
    ''' shows it, and empty notes always hide it.
    ''' </summary>
    Private Sub CustomerNotes()
        If txtCustomerNotes.Text <> "" And (ShowCustomerNotes = 1 Or Mid(CoySettingString, 2, 1) = "1") Then
            pnlCustomerNotes.Visible = True
        Else
            pnlCustomerNotes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' When "show all" is not ticked, the date filter is added to the WHERE clause; otherwise every
    ''' customer quotation is listed, newest REC_ID first.
    ''' </summary>
    Private Sub RefreshQuotations()
        If chkShowAll.Checked = True Then
            QuotationWhere = ""
        Else
            QuotationSinceDate = dtpQuotationSinceDate.Value
            ' Access date literals are read month-first, and the invariant culture keeps "/" as
            ' the separator, so day 5 of month 3 always becomes #03/05/yyyy# whatever the
            ' machine's regional settings.
            QuotationWhere = " AND Q.QUOTE_DATE>= #" & QuotationSinceDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
        End If
        ' QUOTE_NO is zero-padded to five digits (42 becomes "00042"), and TO_ORDER=1 is turned
        ' into the YES/NO text that HighlightQ2O tests.
        SQL = "SELECT Q.REC_ID, FORMAT(Q.QUOTE_NO,'00000') AS 'QNO',  Q.QUOTE_DATE as 'Date', C.COMPANY_NAME as Customer, Q.FAO, " _
            & "Q.QUOTE_BY as 'Raised by', Q.QUOTE_TEXT as Comments,  Q.NOTES as Notes, Q.COY_ID, C.ACC_REF, " _
            & "IIF(Q.TO_ORDER=1,'YES','NO') AS Q2O, EXP_DATE as Expiry, DATE_RFQ as RFQ  " _
            & "FROM QUOTATIONS Q, COMPANIES C " _
            & " WHERE Q.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " _
            & QuotationWhere _
            & " ORDER BY Q.REC_ID DESC"
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DataCommand As New System.Data.OleDb.OleDbDataAdapter
        Dim dsTills As New DataTable
        MyConnection = New System.Data.OleDb.OleDbConnection
        MyConnection.ConnectionString = ValdaviaDBCS
        DataCommand = New System.Data.OleDb.OleDbDataAdapter(SQL, MyConnection)
        DataCommand.Fill(dsTills)
        dgvQuotations.DataSource = dsTills
        MyConnection.Close()
        MyConnection.Dispose()

        ' Column indexes follow the SELECT order: 0 REC_ID, 7 NOTES, 8 COY_ID and 9 ACC_REF are
        ' hidden, while 10 Q2O, 11 Expiry and 12 RFQ are shown; reordering the SELECT would shift
        ' all of these.
        dgvQuotations.Columns(0).Visible = False
        dgvQuotations.Columns(1).Width = 50
        dgvQuotations.Columns(2).Width = 100
        dgvQuotations.Columns(3).Width = 280
        dgvQuotations.Columns(4).Width = 100
        dgvQuotations.Columns(5).Width = 100
        dgvQuotations.Columns(6).Width = 300
        dgvQuotations.Columns(7).Visible = False
        dgvQuotations.Columns(8).Visible = False
        dgvQuotations.Columns(9).Visible = False
        dgvQuotations.Columns(10).Width = 45
        dgvQuotations.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvQuotations.Columns(11).Width = 75
        dgvQuotations.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvQuotations.Columns(12).Width = 75


        ' These routines run only after the grid has been rebound to the new table.
        HighlightQ2O()
        GetValidDays()
        TotalPriceBooks()
        GetExpiredNotWon()
        InDateNotWon()
        AllWon()
        TotalQuotations()

    End Sub
    ''' <summary>
    ''' The three tests run in sequence, so a later colour overwrites an earlier one: YES always
    ''' ends green; NO with an expiry before now ends pink; anything else whose expiry is now or
    ''' later stays yellow. An unexpired NO quote ends yellow, an expired NO quote pink.
    ''' </summary>
    Private Sub HighlightQ2O()
        'Quotes that are to order

        Dim i As Integer
        For i = 0 To dgvQuotations.Rows.Count - 1 Step 1

            If dgvQuotations.Rows(i).Cells(11).Value >= Now Then
                dgvQuotations.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
            End If

            ' Adding "" turns a null cell into empty text before the comparison.
            If dgvQuotations.Rows(i).Cells(10).Value + "" = "NO" And dgvQuotations.Rows(i).Cells(11).Value < Now Then
                dgvQuotations.Rows(i).DefaultCellStyle.BackColor = Color.LightPink
            End If

            If dgvQuotations.Rows(i).Cells(10).Value + "" = "YES" Then
                dgvQuotations.Rows(i).DefaultCellStyle.BackColor = Color.LightGreen
            End If

        Next
    End Sub

    ''' <summary>
    ''' Matches the search text anywhere inside the five-digit padded number, so "42" finds 00042,
    ''' 00420 and 04215; the text is passed as a parameter, not spliced in. The grid is rebound
    ''' without the row colouring and follow-up routines that RefreshQuotations runs.
    ''' </summary>
    Private Sub SearchRecord()
        SQL = "SELECT Q.REC_ID, FORMAT(Q.QUOTE_NO,'00000') AS 'QNO',  Q.QUOTE_DATE, C.COMPANY_NAME, Q.FAO, Q.QUOTE_BY, Q.QUOTE_TEXT, " _
            & " Q.NOTES, Q.COY_ID, C.ACC_REF, IIF(Q.TO_ORDER=1,'YES','NO') AS Q2O, EXP_DATE as Expiry, DATE_RFQ as RFQ " _
            & " FROM QUOTATIONS Q, COMPANIES C " _
            & " WHERE Q.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " _
            & " AND INSTR(FORMAT(Q.QUOTE_NO,'00000'),?)" _
            & " ORDER BY Q.REC_ID DESC"
        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DataCommand As New System.Data.OleDb.OleDbDataAdapter
        Dim dsTills As New DataTable
        MyConnection = New System.Data.OleDb.OleDbConnection
        MyConnection.ConnectionString = ValdaviaDBCS
        DataCommand = New System.Data.OleDb.OleDbDataAdapter(SQL, MyConnection)
        DataCommand.SelectCommand.Parameters.AddWithValue("?", txtSearch.Text)
        DataCommand.Fill(dsTills)
        dgvQuotations.DataSource = dsTills
        MyConnection.Close()
        MyConnection.Dispose()
        dgvQuotations.Columns(0).Visible = False
        dgvQuotations.Columns(1).Width = 50
        dgvQuotations.Columns(2).Width = 100
        dgvQuotations.Columns(3).Width = 300
        dgvQuotations.Columns(4).Width = 100
        dgvQuotations.Columns(5).Width = 100
        dgvQuotations.Columns(6).Width = 400
        dgvQuotations.Columns(7).Visible = False
        dgvQuotations.Columns(8).Visible = False
        dgvQuotations.Columns(9).Visible = False
        dgvQuotations.Columns(10).Width = 45
        dgvQuotations.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    ''' <summary>
    ''' Lists distinct customer names whose leading characters equal the typed text; only the length
    ''' of that text is built into the SQL, while the text itself travels as a parameter.
    ''' </summary>
    Private Sub GetCustomers()
        lstRecList.Items.Clear()

        If txtCustomer.Text <> "" Then

            SQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES WHERE COMPANY_TYPE='CUSTOMER' AND LEFT(UCASE(COMPANY_NAME)," & Len(txtCustomer.Text) & ")=? ORDER BY COMPANY_NAME"
            Dim MyConnection As System.Data.OleDb.OleDbConnection
            Dim DataCommand As System.Data.OleDb.OleDbDataAdapter
            Dim DataTable As System.Data.DataTable
            MyConnection = New System.Data.OleDb.OleDbConnection
            DataCommand = New System.Data.OleDb.OleDbDataAdapter
            DataTable = New System.Data.DataTable
            MyConnection.ConnectionString = ValdaviaDBCS
            DataCommand = New System.Data.OleDb.OleDbDataAdapter(SQL, MyConnection)
            DataCommand.SelectCommand.Parameters.AddWithValue("?", txtCustomer.Text)
            DataCommand.Fill(DataTable)
            If DataTable.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If

            ' Each name gets 20 pixels of list height, up to 200: 3 matches give 60, and 25
            ' matches give 200.
            If DataTable.Rows.Count < 10 Then
                pnlRecList.Height = DataTable.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If

            For i As Integer = 0 To DataTable.Rows.Count - 1
                lstRecList.Items.Add(DataTable.Rows(i).Item(0) + "")
            Next

            MyConnection.Close()
            MyConnection.Dispose()
        Else
            ' Empty input hides the suggestion list without querying.
            pnlRecList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' With empty text, nothing is changed and CoyRecID keeps its previous value.
    ''' </summary>
    Private Sub GetCustomerRecID()
        'Finds the REC_ID of the selected company
        If txtCustomer.Text <> "" Then
            ' Both sides are upper-cased, so the name match ignores case; INSTR accepts any
            ' COMPANY_TYPE containing CUSTOMER, and only the first returned row is used.
            SQL = "SELECT REC_ID, ACC_REF, NOTES, MAIN_PHONE, MAIN_FAX, MAIN_EMAIL, MAIN_ADD1, MAIN_ADD2, MAIN_ADD3, " _
                & " MAIN_TOWN, MAIN_COUNTY, MAIN_CODE, MAIN_COUNTRY, SETTINGS_STRING, CREDIT_TERMS, STRAPLINE " _
                & " FROM COMPANIES WHERE INSTR(COMPANY_TYPE,'CUSTOMER') AND UCASE(COMPANY_NAME)=?"

            Dim MyConnection As System.Data.OleDb.OleDbConnection
            Dim DataCommand As System.Data.OleDb.OleDbDataAdapter
            Dim DataTable As System.Data.DataTable
            MyConnection = New System.Data.OleDb.OleDbConnection
            DataCommand = New System.Data.OleDb.OleDbDataAdapter
            DataTable = New System.Data.DataTable
            MyConnection.ConnectionString = ValdaviaDBCS
            DataCommand = New System.Data.OleDb.OleDbDataAdapter(SQL, MyConnection)
            DataCommand.SelectCommand.Parameters.AddWithValue("?", UCase(txtCustomer.Text))
            DataCommand.Fill(DataTable)

            If DataTable.Rows.Count > 0 Then
                txtCustomer.BackColor = Color.Honeydew
                CoyRecID = DataTable.Rows(0).Item(0)
                txtAccNo.Text = DataTable.Rows(0).Item(1) + ""
                txtCustomerNotes.Text = DataTable.Rows(0).Item(2) + ""
                txtTel.Text = DataTable.Rows(0).Item(3) + ""
                txtFax.Text = DataTable.Rows(0).Item(4) + ""
                txtEmail.Text = DataTable.Rows(0).Item(5) + ""

                txtCreditTerms.Text = DataTable.Rows(0).Item(14) + ""
                txtStrapline.Text = DataTable.Rows(0).Item(15) + ""
            Else
                CoyRecID = 0
                txtAccNo.Text = ""
                txtCustomerNotes.Text = ""
                txtTel.Text = ""
                txtFax.Text = ""
                txtEmail.Text = ""
                pnlCustomerNotes.Visible = False
                txtCreditTerms.Text = ""
                txtStrapline.Text = ""
            End If
            ' The strapline box and its checkbox are shown and ticked only when the customer has a
            ' strapline.
            If txtStrapline.Text = "" Then
                txtStrapline.Visible = False
                chkStrapline.Visible = False
                chkStrapline.Checked = False
            Else
                txtStrapline.Visible = True
                chkStrapline.Visible = True
                chkStrapline.Checked = True
            End If

            MyConnection.Close()
            MyConnection.Dispose()

            ' Contacts are loaded only for a resolved customer, which also refreshes the quote
            ' email list.
            If CoyRecID > 0 Then
                GetCustomerContacts()
            End If
            If DataTable.Rows.Count > 0 Then
                For i As Integer = 1 To 7
                    ' Item 5+i maps i=1 to MAIN_ADD1 (item 6) through i=7 to MAIN_COUNTRY (item
                    ' 12).
                    CustomerAddress(i) = DataTable.Rows(0).Item(5 + i) + ""
                Next
                CoySettingString = DataTable.Rows(0).Item(13) + ""
            Else
                CoySettingString = ""
            End If
            ' Must come after CoySettingString is set, because the panel's visibility depends on
            ' it.
            CustomerNotes()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the contact chosen in cboFAO within the current CoyRecID and overlays their details
    ''' on the company's phone and email.
    ''' </summary>
    Private Sub GetContactDetails()
        SQL = "SELECT TELEPHONE, MOBILE, EMAIL FROM CONTACTS " _
            & " WHERE COY_ID=" & CoyRecID & "  AND FULL_NAME=? AND COY_TYPE='CUSTOMER'"

        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DataCommand As System.Data.OleDb.OleDbDataAdapter
        Dim DataTable As System.Data.DataTable
        MyConnection = New System.Data.OleDb.OleDbConnection
        DataCommand = New System.Data.OleDb.OleDbDataAdapter
        DataTable = New System.Data.DataTable
        MyConnection.ConnectionString = ValdaviaDBCS
        DataCommand = New System.Data.OleDb.OleDbDataAdapter(SQL, MyConnection)
        DataCommand.SelectCommand.Parameters.AddWithValue("?", cboFAO.Text)
        DataCommand.Fill(DataTable)
        If DataTable.Rows.Count > 0 Then
            ' Blank contact fields leave the company values in place. A phone "123" with a mobile
            ' "456" gives "123 / 456"; with no phone, " / 456" is appended to whatever txtTel
            ' already holds.
            If DataTable.Rows(0).Item(0) + "" <> "" Then
                txtTel.Text = DataTable.Rows(0).Item(0) + ""
            End If
            If DataTable.Rows(0).Item(1) + "" <> "" Then
                txtTel.Text += " / " & DataTable.Rows(0).Item(1) + ""
            End If
            If DataTable.Rows(0).Item(2) + "" <> "" Then
                txtEmail.Text = DataTable.Rows(0).Item(2) + ""
            End If
        End If

        MyConnection.Close()
        MyConnection.Dispose()
    End Sub

    ''' <summary>
    ''' Clearing the combo's text first means a name from the previous customer cannot remain
    ''' selected.
    ''' </summary>
    Private Sub GetCustomerContacts()
        'Fills in the cbo's with the contact names at the selected company
        cboFAO.Items.Clear()
        cboFAO.Text = ""
        SQL = "SELECT FULL_NAME FROM CONTACTS " _
            & " WHERE COY_TYPE='CUSTOMER' AND COY_ID=" & CoyRecID & " " _
            & " ORDER BY FULL_NAME"

        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DataCommand As System.Data.OleDb.OleDbDataAdapter
        Dim DataTable As System.Data.DataTable
        MyConnection = New System.Data.OleDb.OleDbConnection
        DataCommand = New System.Data.OleDb.OleDbDataAdapter
        DataTable = New System.Data.DataTable
        MyConnection.ConnectionString = ValdaviaDBCS
        DataCommand = New System.Data.OleDb.OleDbDataAdapter(SQL, MyConnection)
        DataCommand.Fill(DataTable)
        For i As Integer = 0 To DataTable.Rows.Count - 1
            cboFAO.Items.Add(DataTable.Rows(i).Item(0) + "")
        Next
        MyConnection.Close()
        MyConnection.Dispose()
        ' Chained here so the email list always follows the contact list for the same CoyRecID.
        GetEmailContacts()
    End Sub

    ''' <summary>
    ''' Only contacts flagged QUOTE=1 are included.
    ''' </summary>
    Private Sub GetEmailContacts()
        'Gets email addresses of contacts at the current company that want quotes
        txtSendEmail.Text = ""

        SQL = "SELECT EMAIL FROM CONTACTS " _
            & " WHERE COY_TYPE='CUSTOMER' AND COY_ID=" & CoyRecID & " " _
            & " AND QUOTE=1 "

        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DataCommand As System.Data.OleDb.OleDbDataAdapter
        Dim DataTable As System.Data.DataTable
        MyConnection = New System.Data.OleDb.OleDbConnection
        DataCommand = New System.Data.OleDb.OleDbDataAdapter
        DataTable = New System.Data.DataTable
        MyConnection.ConnectionString = ValdaviaDBCS
        DataCommand = New System.Data.OleDb.OleDbDataAdapter(SQL, MyConnection)
        DataCommand.Fill(DataTable)

        For i As Integer = 0 To DataTable.Rows.Count - 1
            ' Every address is followed by "; ", so two contacts give "a; b; " with a trailing
            ' separator.
            txtSendEmail.Text = txtSendEmail.Text & DataTable.Rows(i).Item(0) & "; "
        Next

        MyConnection.Close()
        MyConnection.Dispose()

        ' The box is hidden when no contact wants quotes.
        If txtSendEmail.Text = "" Then
            txtSendEmail.Visible = False
        Else
            txtSendEmail.Visible = True
        End If

    End Sub


End Class
