' Supports the quotation form: loading it, and resolving what the user types for customer, part,
' finish and specification into record IDs held in shared fields. Every lookup opens its own OleDb
' connection with the shared connection string, fills a DataTable and disposes the connection.
' Typing in a lookup box fills one shared list panel, pnlRecList. Clicking an entry copies its
' text back and calls the matching GetXRecID routine. The flags GetCustomerOn, GetPartOn,
' GetFinishOn and GetSpecOn and the mode string SelectFromList decide which box a keystroke
' searches for and which box a list click fills.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.IO.Compression
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Partial Public Class frmQuotation
    Inherits Form


    ''' <summary>
    ''' Expiry dates are backfilled before anything else is read. GetQuoteNo runs before the
    ''' quotation date is set further down. At that point OriginalDate and the date box still match,
    ''' so its date refresh has no effect.
    ''' </summary>
    Private Sub frmQuotation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CheckQuotationExpiry()
        Me.Top = 0
        Me.Left = 0
        pnlCustomerNotes.Location = QU_CNP
        GetQuoteNo()
        GetItemNotes()
        ' A logged-in user with a name has that name locked into the quote-by box. Otherwise the
        ' Windows account name is filled in and stays editable.
        If Login = True And User <> "" Then
            txtQuoteBy.Text = User
            txtQuoteBy.Enabled = False
        Else
            txtQuoteBy.Text = Environment.UserName.ToString
        End If
        ' The quotation list shows only quotations from three months before today onward, by
        ' default.
        QuotationSinceDate = Now.Date.AddMonths(-3)
        dtpQuotationSinceDate.Value = QuotationSinceDate
        RefreshQuotations()
        GetUnits()
        GetPrinterSettings()
        If CanPDFAttach = 1 Then
            btnEmailPDF.Visible = True
        Else
            btnEmailPDF.Visible = False
        End If
        ' When the universal-parts setting is off, the checkbox is both unchecked and disabled.
        ' This means GetParts and GetPartRecID only ever search the selected customer's own parts.
        If UniversalPart = 1 Then
            chkUniversalParts.Enabled = True
            chkUniversalParts.Checked = True
        Else
            chkUniversalParts.Enabled = False
            chkUniversalParts.Checked = False
        End If
        txtQuotationDate.Text = Now
        ' OriginalDate remembers the stamped date. GetQuoteNo uses it to re-stamp the date with
        ' Now only while the user has not typed a different date.
        OriginalDate = txtQuotationDate.Text
        If LockDates = True Then
            txtQuotationDate.Enabled = False
        Else
            txtQuotationDate.Enabled = True
        End If
        GetDocumentTypes()

        tmrStartupCol.Enabled = True
    End Sub
    ''' <summary>
    ''' Gives every quotation without an expiry date one 90 days after QUOTE_DATE, stored as text in
    ''' dd/MM/yyyy form. The UPDATE runs when the adapter's Fill executes the command. Any error is
    ''' caught and ignored so the form still loads.
    ''' </summary>
    Private Sub CheckQuotationExpiry()
        Dim SQL As String = "UPDATE QUOTATIONS SET EXP_DATE=format(DATEADD('d',90,QUOTE_DATE),'dd/MM/yyyy') where EXP_DATE is null"
        Dim DBConnection As New OleDbConnection
        Dim dbAdp As OleDbDataAdapter

        Dim DBDataTable As DataTable

        dbAdp = New OleDbDataAdapter
        DBDataTable = New DataTable
        DBConnection.ConnectionString = ValdaviaDBCS
        Try
            dbAdp = New OleDbDataAdapter(SQL, DBConnection)
            dbAdp.Fill(DBDataTable)
            dbAdp.Update(DBDataTable)
        Catch ex As Exception
        End Try
        DBConnection.Close()
        DBConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Reads the quote validity period from the SETTINGS row with ID 1 and sets the valid-to picker
    ''' to now plus that many days. For example, 30 gives a date 30 days ahead. A missing row makes
    ''' Rows(0) throw.
    ''' </summary>
    Private Sub GetValidDays()
        SQL = "SELECT QUOTEDAYS FROM SETTINGS WHERE ID=1"
        Dim DBConnection As New OleDbConnection
        Dim dbAdp As OleDbDataAdapter

        Dim DBDataTable As DataTable

        dbAdp = New OleDbDataAdapter
        DBDataTable = New DataTable
        DBConnection.ConnectionString = ValdaviaDBCS
        dbAdp = New OleDbDataAdapter(SQL, DBConnection)
        dbAdp.Fill(DBDataTable)

        lblValidTo.Text = "Quotation valid for " & DBDataTable.Rows(0).Item(0) & " days"
        ValidDays = DBDataTable.Rows(0).Item(0)
        dtpValidtoDate.Value = Now.AddDays(ValidDays)
        DBConnection.Close()
        DBConnection.Dispose()
    End Sub
    ''' <summary>
    ''' The next quotation number is the highest REC_ID plus one. For example, a maximum of 41 gives
    ''' 42, displayed as "00042".
    ''' </summary>
    Private Sub GetQuoteNo()
        SQL = "SELECT MAX(REC_ID) FROM QUOTATIONS"
        Dim DBConnection As New OleDbConnection
        Dim dbAdp As OleDbDataAdapter

        Dim DBDataTable As DataTable

        dbAdp = New OleDbDataAdapter
        DBDataTable = New DataTable
        DBConnection.ConnectionString = ValdaviaDBCS
        dbAdp = New OleDbDataAdapter(SQL, DBConnection)
        dbAdp.Fill(DBDataTable)
        ' An empty table makes MAX return one row holding DBNull, so numbering starts at 1.
        If DBDataTable.Rows(0).Item(0) Is DBNull.Value Then
            QuoteNo = 1
        Else
            If DBDataTable.Rows.Count > 0 Then
                QuoteNo = DBDataTable.Rows(0).Item(0) + 1
            Else
                QuoteNo = 1
            End If
        End If
        DBConnection.Close()
        DBConnection.Dispose()
        txtQuotationNo.Text = Format(QuoteNo, "00000")
        ' The date is refreshed only if the user has not edited it since it was last stamped.
        If OriginalDate = txtQuotationDate.Text Then
            txtQuotationDate.Text = Now
        End If
    End Sub
    ''' <summary>
    ''' Loads the lines of the current quotation: PRICE_BOOK rows of type QUOTE for QuoteRecID,
    ''' joined to their part, finish and specification. JOB shows the linked job number when JOB_ID
    ''' is above zero, otherwise 'None'.
    ''' </summary>
    Private Sub RefreshQuoteItems()
        SQL = "SELECT Q.REC_ID, P.PART_NO, P.PART_NAME, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, Q.QTY, Q.UNITS, " &
              " Q.PRICE, Q.PRICE_PER, Q.MIN_CHARGE, Q.NOTES, Q.PART_ID, Q.FINISH_ID, Q.SPECIFICATION_ID, Q.QUOTE_ID, " &
              " P.ISS, IIF(Q.JOB_ID>0, (select job_no from jobs where rec_id=Q.Job_id),'None') as JOB " &
              " FROM PARTS P, FINISH F, SPECIFICATIONS S, PRICE_BOOK Q WHERE " &
              " Q.SPECIFICATION_ID=S.REC_ID AND Q.FINISH_ID=F.REC_ID AND Q.PART_ID=P.REC_ID  " &
           " AND Q.PRICE_TYPE='QUOTE' AND Q.QUOTE_ID=" & QuoteRecID & " ORDER BY Q.REC_ID "

        Dim DBConnection As New OleDbConnection
        Dim dbAdp As OleDbDataAdapter

        Dim DBDataTable As DataTable

        dbAdp = New OleDbDataAdapter
        DBDataTable = New DataTable
        DBConnection.ConnectionString = ValdaviaDBCS
        dbAdp = New OleDbDataAdapter(SQL, DBConnection)
        dbAdp.Fill(DBDataTable)
        dgvQuoteItems.DataSource = DBDataTable
        DBConnection.Close()
        DBConnection.Dispose()
        ' Column indexes follow the SELECT list order. The REC_ID, FINISH_DESC, the four ID
        ' columns and ISS are hidden. Adding or reordering selected columns shifts every index
        ' below.
        dgvQuoteItems.Columns(0).Visible = False
        dgvQuoteItems.Columns(4).Visible = False
        dgvQuoteItems.Columns(12).Visible = False
        dgvQuoteItems.Columns(13).Visible = False
        dgvQuoteItems.Columns(14).Visible = False
        dgvQuoteItems.Columns(15).Visible = False
        dgvQuoteItems.Columns(16).Visible = False

        dgvQuoteItems.Columns(1).Width = 100
        dgvQuoteItems.Columns(2).Width = 100
        dgvQuoteItems.Columns(3).Width = 150
        dgvQuoteItems.Columns(4).Width = 150
        dgvQuoteItems.Columns(5).Width = 150
        dgvQuoteItems.Columns(6).Width = 50
        dgvQuoteItems.Columns(7).Width = 50
        dgvQuoteItems.Columns(8).Width = 50
        dgvQuoteItems.Columns(9).Width = 50
        dgvQuoteItems.Columns(10).Width = 50
        dgvQuoteItems.Columns(11).Width = 300
        dgvQuoteItems.Columns(17).Width = 70
        dgvQuoteItems.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub
    ''' <summary>
    ''' Resolves the finish text to FINISH.REC_ID, ignoring case. It accepts either the combined
    ''' "FINISH FINISH_DESC" text that GetFinish puts in the list, or the bare FINISH code. If
    ''' several rows match, the first is taken, and no match gives 0.
    ''' </summary>
    Private Sub GetFinishRecID()
        SQL = "SELECT REC_ID FROM FINISH WHERE " &
              " UCASE(FINISH) & ' ' & UCASE(FINISH_DESC)=? " &
              " OR UCASE(FINISH)=? "
        Dim DBConnection As New OleDbConnection
        Dim dbAdp As OleDbDataAdapter

        Dim DBDataTable As DataTable

        dbAdp = New OleDbDataAdapter
        DBDataTable = New DataTable
        DBConnection.ConnectionString = ValdaviaDBCS
        dbAdp = New OleDbDataAdapter(SQL, DBConnection)
        dbAdp.SelectCommand.Parameters.AddWithValue("@p1", UCase(txtFinish.Text))
        dbAdp.SelectCommand.Parameters.AddWithValue("@p2", UCase(txtFinish.Text))
        dbAdp.Fill(DBDataTable)
        If DBDataTable.Rows.Count > 0 Then
            FinishRecID = DBDataTable.Rows(0).Item(0)
        Else
            FinishRecID = 0
        End If
        DBConnection.Close()
        DBConnection.Dispose()
        ' A specification belongs to a finish, so changing the finish drops any resolved
        ' specification. The specification text is cleared only if one had been resolved.
        If SpecRecID > 0 Then
            txtSpecification.Text = ""
        End If
        SpecRecID = 0
        If FinishRecID > 0 Then
            btnAddSpecification.Enabled = True
        Else
            btnAddSpecification.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Customer lookups set the list mode when the box gains focus. The other lookup boxes set it
    ''' when they lose focus.
    ''' </summary>
    Private Sub txtCustomer_GotFocus(sender As Object, e As EventArgs) Handles txtCustomer.GotFocus
        GetCustomerOn = True
        SelectFromList = "CUSTOMER"
    End Sub
    Private Sub txtCustomer_LostFocus(sender As Object, e As EventArgs) Handles txtCustomer.LostFocus
        GetCustomerOn = False
        ' The panel is hidden on the timer's tick rather than here, so it is still showing when
        ' focus moves into the list to click an entry.
        tmrPnlRecListInvisible.Enabled = True
        If Len(txtCustomer.Text) < 1 Then
            txtCustomer.BackColor = Color.LightYellow
        Else
            txtCustomer.BackColor = Color.White
        End If
    End Sub
    Private Sub txtCustomer_TextChanged(sender As Object, e As EventArgs) Handles txtCustomer.TextChanged
        If Len(txtCustomer.Text) < 1 Then
            txtCustomer.BackColor = Color.LightYellow
        Else
            txtCustomer.BackColor = Color.White
        End If
        ' Searching happens only while this box has focus. Text set from code elsewhere, such as a
        ' list click, does not reopen the panel.
        If GetCustomerOn = True Then
            pnlRecList.Width = txtCustomer.Width
            pnlRecList.Top = txtCustomer.Top + txtCustomer.Height
            pnlRecList.Left = txtCustomer.Left
            GetCustomers()
        End If
    End Sub
    ''' <summary>
    ''' Dispatches on the mode set by the last lookup box. Clicking the list takes focus from that
    ''' box, and its LostFocus handler has already set SelectFromList.
    ''' </summary>
    Private Sub lstRecList_Click(sender As Object, e As EventArgs) Handles lstRecList.Click
        Select Case SelectFromList
            Case "CUSTOMER"
                txtCustomer.Text = lstRecList.Text
                ' A new customer invalidates the chosen part, so the part text and PartRecID are
                ' cleared. GetPartOn is false at this point, so clearing the text triggers no
                ' search.
                txtPart.Text = ""
                PartRecID = 0
                GetCustomerRecID()
            Case "PART"
                txtPart.Text = lstRecList.Text
                dgvJobHistory.DataSource = Nothing
                dgvPriceBook.DataSource = Nothing
                GetPartRecID()
                GetPriceBook()
                GetPartLastJobData()
                QueryQuotation()
            Case "FINISH"
                txtSpecification.Text = ""
                txtFinish.Text = lstRecList.Text
                GetFinishRecID()
                If FinishRecID > 0 Then
                    btnAddSpecification.Enabled = True
                    FinishRecIDForSpec = FinishRecID
                Else
                    btnAddSpecification.Enabled = False
                    FinishRecIDForSpec = 0
                End If
                ' A non-empty finish that matched no record is flagged pink.
                If FinishRecID = 0 And txtFinish.Text <> "" Then
                    txtFinish.BackColor = Color.LightPink
                End If
            Case "SPECIFICATION"
                txtSpecification.Text = lstRecList.Text
                GetSpecRecID()
        End Select
    End Sub
    ''' <summary>
    ''' Fills the list with "PART_REF PART_NO PART_NAME" entries whose number, name or ref contain
    ''' the typed text. With universal parts checked, shared parts with COY_ID 0 are included
    ''' alongside the customer's own. A lone "*" lists all of them.
    ''' </summary>
    Private Sub GetParts()
        lstRecList.Items.Clear()
        If txtPart.Text <> "" Then
            Dim sortby As String
            If SortByPartNo = 1 Then
                sortby = " PART_NO "
            Else
                sortby = " PART_NAME "
            End If
            If chkUniversalParts.Checked = True Then
                SQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE " & "(COY_ID=0" &
                        " OR COY_ID=" & CoyRecID & ") AND (INSTR(PART_NO,?) OR " &
                      "  INSTR(PART_NAME,?) OR  " &
                      " INSTR(PART_REF,?)) ORDER BY " & sortby

                If txtPart.Text = "*" Then
                    SQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE " & "(COY_ID=0" &
                            " OR COY_ID=" & CoyRecID & ") ORDER BY " & sortby
                End If
            Else
                SQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE COY_ID=" & CoyRecID & " AND " &
                        "(INSTR(PART_NO,?) OR  " &
                      "INSTR(PART_NAME,?) OR  " &
                      "INSTR(PART_REF,?)) ORDER BY " & sortby
                If txtPart.Text = "*" Then
                    SQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE COY_ID=" & CoyRecID & " ORDER BY " & sortby
                End If
            End If
            Dim DBConnection As New OleDbConnection
            Dim dbAdp As OleDbDataAdapter

            Dim DBDataTable As DataTable

            dbAdp = New OleDbDataAdapter
            DBDataTable = New DataTable
            DBConnection.ConnectionString = ValdaviaDBCS
            dbAdp = New OleDbDataAdapter(SQL, DBConnection)
            ' The "*" queries have no placeholders, so parameters are added only for a text
            ' search. Their order must match the three INSTR placeholders.
            If txtPart.Text <> "*" Then
                dbAdp.SelectCommand.Parameters.AddWithValue("@p1", txtPart.Text)
                dbAdp.SelectCommand.Parameters.AddWithValue("@p2", txtPart.Text)
                dbAdp.SelectCommand.Parameters.AddWithValue("@p3", txtPart.Text)
            End If
            dbAdp.Fill(DBDataTable)
            If DBDataTable.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False

            End If
            ' The panel grows 20 pixels per row up to 200. For example, 3 matches give 60 pixels,
            ' while 12 give the 200 cap and a scrolling list.
            If DBDataTable.Rows.Count < 10 Then
                pnlRecList.Height = DBDataTable.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            For i = 0 To DBDataTable.Rows.Count - 1
                lstRecList.Items.Add(DBDataTable.Rows(i).Item(0) + " " + DBDataTable.Rows(i).Item(1) + " " +
                                     DBDataTable.Rows(i).Item(2))
            Next
            DBConnection.Close()
            DBConnection.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Clears the item entry fields for the next line. Finish and specification, with their IDs,
    ''' survive when Keep Finish is ticked. The units list is reloaded before the box is set to
    ''' "ea".
    ''' </summary>
    Private Sub ResetQuoteItem()
        ItemRecID = 0
        chkMinProCharge.Checked = False
        txtPart.Text = ""
        PartRecID = 0
        txtQty.Text = ""
        txtPricePer.Text = "1"
        txtPrice.Text = "0.00"
        cboItemNote.Text = ""
        GetItemNotes()
        If chkKeepFinish.Checked = False Then
            FinishRecID = 0
            SpecRecID = 0
            txtFinish.Text = ""
            txtSpecification.Text = ""
        End If
        GetUnits()
        cboUnits.Text = "ea"
        btnAddItem.Text = "Add Item"
        lblSelectedRecords.Text = ""
        pnlPriceBook.Visible = False
    End Sub
    ''' <summary>
    ''' Builds the units choices from every distinct non-empty UNITS value in PARTS, uppercased.
    ''' </summary>
    Private Sub GetUnits()
        cboUnits.Items.Clear()
        SQL = "SELECT DISTINCT(UCASE(UNITS)) FROM PARTS WHERE LEN(UNITS)>0"
        Dim DBConnection As New OleDbConnection
        Dim dbAdp As OleDbDataAdapter

        Dim DBDataTable As DataTable

        dbAdp = New OleDbDataAdapter
        DBDataTable = New DataTable
        DBConnection.ConnectionString = ValdaviaDBCS
        dbAdp = New OleDbDataAdapter(SQL, DBConnection)
        dbAdp.Fill(DBDataTable)
        If DBDataTable.Rows.Count > 0 Then
            For i = 0 To DBDataTable.Rows.Count - 1
                cboUnits.Items.Add(DBDataTable.Rows(i).Item(0) + "")
            Next
        End If
        DBConnection.Close()
        DBConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Matches the specification text exactly, ignoring case. It does not filter by finish, so when
    ''' the name exists under several finishes the first returned row wins. No match gives 0.
    ''' </summary>
    Private Sub GetSpecRecID()
        SQL = "SELECT REC_ID FROM SPECIFICATIONS WHERE " &
              " UCASE(SPECIFICATION)=?"
        Dim DBConnection As New OleDbConnection
        Dim dbAdp As OleDbDataAdapter

        Dim DBDataTable As DataTable

        dbAdp = New OleDbDataAdapter
        DBDataTable = New DataTable
        DBConnection.ConnectionString = ValdaviaDBCS
        dbAdp = New OleDbDataAdapter(SQL, DBConnection)
        dbAdp.SelectCommand.Parameters.AddWithValue("@p1", UCase(txtSpecification.Text))
        dbAdp.Fill(DBDataTable)
        If DBDataTable.Rows.Count > 0 Then
            SpecRecID = DBDataTable.Rows(0).Item(0)
        Else
            SpecRecID = 0
        End If
        DBConnection.Close()
        DBConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Accepts either "PART_NO PART_NAME" or the "PART_REF PART_NO PART_NAME" form that GetParts
    ''' lists, uppercased on both sides. The company filter mirrors GetParts. After resolving, it
    ''' reloads the price book and attached documents for the part.
    ''' </summary>
    Private Sub GetPartRecID()
        If chkUniversalParts.Checked = True Then
            SQL = "SELECT REC_ID FROM PARTS WHERE " &
              " (UCASE(PART_NO) & ' ' & UCASE(PART_NAME)=?" &
              " OR UCASE(PART_REF) & ' ' & UCASE(PART_NO) & ' ' & UCASE(PART_NAME)=?)" &
              " AND (COY_ID=0 OR COY_ID=" & CoyRecID & ")"
        Else
            SQL = "SELECT REC_ID FROM PARTS WHERE " &
              " (UCASE(PART_NO) & ' ' & UCASE(PART_NAME)=?" &
              " OR UCASE(PART_REF) & ' ' & UCASE(PART_NO) & ' ' & UCASE(PART_NAME)=?)" &
              " AND COY_ID=" & CoyRecID
        End If

        Dim DBConnection As New OleDbConnection
        Dim dbAdp As OleDbDataAdapter

        Dim DBDataTable As DataTable

        dbAdp = New OleDbDataAdapter
        DBDataTable = New DataTable
        DBConnection.ConnectionString = ValdaviaDBCS
        dbAdp = New OleDbDataAdapter(SQL, DBConnection)
        dbAdp.SelectCommand.Parameters.AddWithValue("@p1", UCase(txtPart.Text))
        dbAdp.SelectCommand.Parameters.AddWithValue("@p2", UCase(txtPart.Text))
        dbAdp.Fill(DBDataTable)
        If DBDataTable.Rows.Count > 0 Then
            PartRecID = DBDataTable.Rows(0).Item(0)
        Else
            PartRecID = 0
        End If
        DBConnection.Close()
        DBConnection.Dispose()
        GetPriceBook()
        GetAttachedDocuments()
    End Sub
    ''' <summary>
    ''' Each lookup sets the panel height, and this keeps the list filling the panel.
    ''' </summary>
    Private Sub pnlRecList_Resize(sender As Object, e As EventArgs) Handles pnlRecList.Resize
        lstRecList.Height = pnlRecList.Height
        lstRecList.Width = pnlRecList.Width
    End Sub
    Private Sub txtPart_GotFocus(sender As Object, e As EventArgs) Handles txtPart.GotFocus
        GetPartOn = True
    End Sub
    Private Sub txtPart_LostFocus(sender As Object, e As EventArgs) Handles txtPart.LostFocus
        GetPartOn = False
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "PART"
        If Len(txtPart.Text) < 1 Then
            txtPart.BackColor = Color.LightYellow
        Else
            txtPart.BackColor = Color.White
        End If
    End Sub
    Private Sub txtPart_TextChanged(sender As Object, e As EventArgs) Handles txtPart.TextChanged
        If Len(txtPart.Text) < 1 Then
            txtPart.BackColor = Color.LightYellow
        Else
            txtPart.BackColor = Color.White
        End If
        If GetPartOn = True Then
            pnlRecList.Width = txtPart.Width
            pnlRecList.Top = txtPart.Top + txtPart.Height
            pnlRecList.Left = txtPart.Left
            GetParts()
        End If
    End Sub
    Private Sub tmrPnlRecListInvisible_Tick(sender As Object, e As EventArgs) Handles tmrPnlRecListInvisible.Tick
        tmrPnlRecListInvisible.Enabled = False
        pnlRecList.Visible = False
    End Sub
    ''' <summary>
    ''' The ninth character of LoginAuth being "0" blocks adding or editing customers, and the check
    ''' applies only when logged in.
    ''' </summary>
    Private Sub btnAddCustomer_Click(sender As Object, e As EventArgs) Handles btnAddCustomer.Click
        If Login = True Then
            If Mid(LoginAuth, 9, 1) = "0" Then
                MsgBox("You do not have permission to add or edit customers!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If
        CoyType = "CUSTOMER"
        AddCompanyTo = "QUOTATION"
        ' If showing the dialog throws, its default instance is closed and disposed, then shown
        ' again. Afterwards the customer text is re-resolved, picking up a newly added customer.
        Try
            frmCompany.ShowDialog()
        Catch ex As Exception
            frmCompany.Close()
            frmCompany.Dispose()
            frmCompany.ShowDialog()
        End Try
        GetCustomerRecID()
    End Sub
    Private Sub btnAddPart_Click(sender As Object, e As EventArgs) Handles btnAddPart.Click
        ' CoyRecID is refreshed from the customer box first, because a part cannot be added
        ' without a resolved customer.
        GetCustomerRecID()
        If Login = True Then
            ' The eleventh LoginAuth character governs adding or editing parts.
            If Mid(LoginAuth, 11, 1) = "0" Then
                MsgBox("You do not have permission to add or edit parts!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If
        If CoyRecID = 0 Then
            MsgBox("Add or select a customer before adding a new part", MsgBoxStyle.Exclamation, "Add New Part")
            Exit Sub
        End If
        AddPartTo = "QUOTATION"
        Try
            frmParts.ShowDialog()
        Catch ex As Exception
            frmParts.Close()
            frmParts.Dispose()
            frmParts.ShowDialog()
        End Try
        GetPartRecID()
    End Sub
    ''' <summary>
    ''' The panel is positioned on focus here, while customer and part position it on each
    ''' keystroke.
    ''' </summary>
    Private Sub txtFinish_GotFocus(sender As Object, e As EventArgs) Handles txtFinish.GotFocus
        GetFinishOn = True
        pnlRecList.Width = txtFinish.Width
        pnlRecList.Top = txtFinish.Top + txtFinish.Height
        pnlRecList.Left = txtFinish.Left
    End Sub
    Private Sub txtFinish_LostFocus(sender As Object, e As EventArgs) Handles txtFinish.LostFocus
        GetFinishOn = False
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "FINISH"
        If Len(txtFinish.Text) < 1 Then
            txtFinish.BackColor = Color.LightYellow
        Else
            txtFinish.BackColor = Color.White
        End If
    End Sub
    Private Sub txtFinish_TextChanged(sender As Object, e As EventArgs) Handles txtFinish.TextChanged
        If Len(txtFinish.Text) < 1 Then
            txtFinish.BackColor = Color.LightYellow
        Else
            txtFinish.BackColor = Color.White
        End If
        If GetFinishOn = True Then
            GetFinish()
        End If
    End Sub
    ''' <summary>
    ''' Lists "FINISH FINISH_DESC" entries whose code or description contain the typed text. This
    ''' combined form is what GetFinishRecID matches first.
    ''' </summary>
    Private Sub GetFinish()
        lstRecList.Items.Clear()
        If txtFinish.Text <> "" Then
            SQL = "SELECT FINISH & ' ' & FINISH_DESC FROM FINISH " &
                  " WHERE (INSTR(FINISH,?) OR  " &
                  " INSTR(FINISH_DESC,?)) ORDER BY FINISH "
            Dim DBConnection As New OleDbConnection
            Dim dbAdp As OleDbDataAdapter

            Dim DBDataTable As DataTable

            dbAdp = New OleDbDataAdapter
            DBDataTable = New DataTable
            DBConnection.ConnectionString = ValdaviaDBCS
            dbAdp = New OleDbDataAdapter(SQL, DBConnection)
            dbAdp.SelectCommand.Parameters.AddWithValue("@p1", txtFinish.Text)
            dbAdp.SelectCommand.Parameters.AddWithValue("@p2", txtFinish.Text)
            dbAdp.Fill(DBDataTable)
            If DBDataTable.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False

            End If
            If DBDataTable.Rows.Count < 10 Then
                pnlRecList.Height = DBDataTable.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            For i = 0 To DBDataTable.Rows.Count - 1
                lstRecList.Items.Add(DBDataTable.Rows(i).Item(0) + "")
            Next
            DBConnection.Close()
            DBConnection.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub
    Private Sub txtSpecification_GotFocus(sender As Object, e As EventArgs) Handles txtSpecification.GotFocus
        GetSpecOn = True
        pnlRecList.Width = txtSpecification.Width
        pnlRecList.Top = txtSpecification.Top + txtSpecification.Height
        pnlRecList.Left = txtSpecification.Left
    End Sub
    Private Sub txtSpecification_LostFocus(sender As Object, e As EventArgs) Handles txtSpecification.LostFocus
        GetSpecOn = False
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "SPECIFICATION"
        If Len(txtSpecification.Text) < 1 Then
            txtSpecification.BackColor = Color.LightYellow
        Else
            txtSpecification.BackColor = Color.White
        End If
    End Sub
    Private Sub txtSpecification_TextChanged(sender As Object, e As EventArgs) Handles txtSpecification.TextChanged
        If GetSpecOn = True Then
            GetSpecifications()
        End If
    End Sub
    ''' <summary>
    ''' Only specifications under the currently resolved finish are offered. With FinishRecID at 0,
    ''' only rows whose FINISH_ID is 0 can match.
    ''' </summary>
    Private Sub GetSpecifications()
        lstRecList.Items.Clear()
        If txtSpecification.Text <> "" Then
            SQL = "SELECT SPECIFICATION FROM SPECIFICATIONS " &
                  " WHERE INSTR(SPECIFICATION,?) " &
                  "AND FINISH_ID=" & FinishRecID & " ORDER BY SPECIFICATION "
            Dim DBConnection As New OleDbConnection
            Dim dbAdp As OleDbDataAdapter

            Dim DBDataTable As DataTable

            dbAdp = New OleDbDataAdapter
            DBDataTable = New DataTable
            DBConnection.ConnectionString = ValdaviaDBCS
            dbAdp = New OleDbDataAdapter(SQL, DBConnection)
            dbAdp.SelectCommand.Parameters.AddWithValue("@p1", txtSpecification.Text)
            dbAdp.Fill(DBDataTable)
            If DBDataTable.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False

            End If
            If DBDataTable.Rows.Count < 10 Then
                pnlRecList.Height = DBDataTable.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            For i = 0 To DBDataTable.Rows.Count - 1
                lstRecList.Items.Add(DBDataTable.Rows(i).Item(0) + "")
            Next
            DBConnection.Close()
            DBConnection.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub
    Private Sub btnAddFinish_Click(sender As Object, e As EventArgs) Handles btnAddFinish.Click
        If Login = True Then
            ' The thirteenth LoginAuth character governs adding finishes.
            If Mid(LoginAuth, 13, 1) = "0" Then
                MsgBox("You do not have permission to add finishes!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If
        ' FinishRecIDForSpec is zeroed before the shared dialog opens for a finish. The typed
        ' finish is resolved again afterwards.
        FinishRecIDForSpec = 0
        AddFinishTo = "QUOTATION"
        frmFinSpecPro.ShowDialog()
        GetFinishRecID()
    End Sub
    Private Sub btnAddSpecification_Click(sender As Object, e As EventArgs) Handles btnAddSpecification.Click
        If Login = True Then
            ' The fourteenth LoginAuth character governs adding specifications.
            If Mid(LoginAuth, 14, 1) = "0" Then
                MsgBox("You do not have permission to add specifications!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If
        AddSpecTo = "QUOTATION"
        ' The current finish ID is placed in FinishRecIDForSpec before the shared dialog opens.
        ' The typed specification is resolved again afterwards.
        FinishRecIDForSpec = FinishRecID
        frmFinSpecPro.ShowDialog()
        GetSpecRecID()
    End Sub
    ''' <summary>
    ''' Contact details are reloaded on every change to the FAO text, including each keystroke.
    ''' </summary>
    Private Sub cboFAO_TextChanged(sender As Object, e As EventArgs) Handles cboFAO.TextChanged
        GetContactDetails()
    End Sub
End Class
