' Drives the quality report tab, the customer notes panel and the emailing of a certificate as a
' PDF. Typing a job number or customer name pops up a pick list of matches. Choosing a job fills
' the customer, part and quantity boxes and loads that part's sales-job history into
' dgvJobHistory. The form-level ids ReportCoyID, ReportPartRecID and ReportJobRecID carry those
' lookups into the MEMOS insert or update, and ReportIDNo decides which of the two runs. Emailing
' prints the certificate to a PDF file, then waits for tmrAttachPDFtoEmail, whose interval comes
' from SETTINGS, before opening the email form with that file attached.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class frmQuality
    Inherits System.Windows.Forms.Form

#Region "Reports"
    ''' <summary>
    ''' Customer is looked up before part, and the part record id is taken from the job itself.
    ''' </summary>
    Private Sub GetSelectedJob()
        'The text ID is a job number
        'and needs to be converted to a record id
        'before we can save it
        Dim sSQL As String = ""

        ' COMPANIES and PARTS are joined to the job in the WHERE clause. A nonzero INSTR result
        ' acts as true, so only companies whose COMPANY_TYPE contains CUSTOMER qualify. The job
        ' number match ignores case because both sides are uppercased. The code below reads
        ' columns by position, so items 0 to 4 must stay in this order.
        sSQL = "SELECT J.REC_ID, " _
            & "C.COMPANY_NAME, " _
            & " P.PART_REF & ' ' & P.PART_NO & ' ' & P.PART_NAME, " _
            & "J.PROCESSED_QTY, J.PART_ID " _
            & " FROM JOBS J, COMPANIES C, PARTS P" _
            & " WHERE " _
            & " J.COY_ID=C.REC_ID AND INSTR(COMPANY_TYPE,'CUSTOMER') " _
            & " AND P.REC_ID=J.PART_ID" _
            & " AND UCASE(JOB_NO)=?"

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        oleCon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(sSQL, oleCon)
        ' OleDb binds "?" markers by position, so the name given is only a placeholder. The value
        ' is uppercased to match UCASE(JOB_NO): typing "ab12" searches for "AB12".
        da.SelectCommand.Parameters.AddWithValue("?", UCase(txtJobNo.Text))

        da.Fill(dt)

        If dt.Rows.Count > 0 Then

            'the job record id should be set
            'before other process 
            ReportJobRecID = dt.Rows(0).Item(0)
            ' Appending "" turns a DBNull column into an empty string, so a job with no linked
            ' name leaves the box blank instead of failing.
            txtCustomerName.Text = dt.Rows(0).Item(1) & ""
            txtPart.Text = dt.Rows(0).Item(2) & ""
            txtQty.Text = dt.Rows(0).Item(3)

            ' The customer id is resolved again by name through GetCustomerRecID, not read from
            ' J.COY_ID. An empty name sets ReportCoyID to 0, and that value is saved as COY_ID.
            If txtCustomerName.Text <> "" Then
                GetCustomerRecID()
            Else
                ReportCoyID = 0
            End If
            If txtPart.Text <> "" Then
                ' Item 4 is J.PART_ID. It is used only when the joined part text is non-empty.
                ' GetPartLastJobData needs a positive id because it splices the id into its SQL as
                ' a number.
                ReportPartRecID = dt.Rows(0).Item(4)
            Else
                ReportPartRecID = 0
            End If
            If ReportPartRecID > 0 Then
                GetPartLastJobData()
            End If
        Else
            ' With no matching job the part id drops to 0, and btnSaveReport_Click then refuses to
            ' save until a part is found.
            ReportPartRecID = 0
            dgvJobHistory.DataSource = Nothing
        End If

        ' Fill opened and closed the connection on its own, so these calls only release it.
        oleCon.Close()
        oleCon.Dispose()
    End Sub

    ''' <summary>
    ''' Resolves the part typed into txtPart by comparing it with three uppercased forms of the
    ''' part: number and name joined by a space, the same two joined with nothing, and ref, number
    ''' and name joined by spaces. The third form is what GetSelectedJob writes into txtPart. For
    ''' example, ref R1, number 123 and name BRACKET match "R1 123 BRACKET". The same text is bound
    ''' three times because each "?" takes its own positional value. The first matching row wins.
    ''' </summary>
    Private Sub GetPartRecID()

        Dim sSQL As String = ""

        sSQL = "SELECT P.REC_ID, P.PART_REF, " _
            & "P.PART_NO, P.PART_NAME, P.PRICE, P.PRICE_PER, P.UNITS, P.SUBSTRATE, P.JIGGING, P.DIMENSIONS, P.PROCESS_NOTES, " _
            & " P.PHOTO_FILE, P.LAST_PROCESSED, P.NOTES, C.COMPANY_NAME " _
            & " FROM PARTS P, COMPANIES C" _
            & " WHERE (UCASE(P.PART_NO) & ' ' & UCASE(P.PART_NAME)=?" _
            & " OR UCASE(P.PART_NO) & UCASE(P.PART_NAME)=?" _
            & " OR UCASE(P.PART_REF) & ' ' & UCASE(P.PART_NO) & ' ' & UCASE(P.PART_NAME)=?)" _
            & " AND P.COY_ID=C.REC_ID AND INSTR(COMPANY_TYPE,'CUSTOMER')"

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        oleCon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(sSQL, oleCon)
        da.SelectCommand.Parameters.AddWithValue("?", UCase(txtPart.Text))
        da.SelectCommand.Parameters.AddWithValue("?", UCase(txtPart.Text))
        da.SelectCommand.Parameters.AddWithValue("?", UCase(txtPart.Text))

        da.Fill(dt)

        If dt.Rows.Count > 0 Then

            ReportPartRecID = dt.Rows(0).Item(0)

            ' Item 14 is C.COMPANY_NAME, the last selected column.
            txtCustomerName.Text = dt.Rows(0).Item(14) & ""

            ' The customer is looked up only while ReportCoyID is still 0. A customer already
            ' resolved keeps its id even though the name box has just been overwritten.
            If txtCustomerName.Text <> "" And ReportCoyID = 0 Then
                GetCustomerRecID()
            End If
            If ReportPartRecID > 0 Then
                GetPartLastJobData()

            End If

        Else
            ReportPartRecID = 0
            dgvJobHistory.DataSource = Nothing
        End If

        oleCon.Close()
        oleCon.Dispose()

    End Sub

    ''' <summary>
    ''' Finds a customer by exact name, ignoring case, and fills the account ref, notes and main
    ''' email boxes. That email later becomes the default recipient in MakePDFEmail. If several
    ''' companies share the name, the first row is used. No match zeroes ReportCoyID and clears the
    ''' three boxes.
    ''' </summary>
    Private Sub GetCustomerRecID()
        Dim sSQL As String = ""

        sSQL = "SELECT REC_ID, ACC_REF, NOTES, MAIN_EMAIL FROM COMPANIES" _
            & " WHERE INSTR(COMPANY_TYPE,'CUSTOMER') AND UCASE(COMPANY_NAME)=?"

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        oleCon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(sSQL, oleCon)
        da.SelectCommand.Parameters.AddWithValue("?", UCase(txtCustomerName.Text))

        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            ReportCoyID = dt.Rows(0).Item(0)
            txtCustomerAccNo.Text = dt.Rows(0).Item(1) & ""
            txtCustomerNotes.Text = dt.Rows(0).Item(2) & ""
            txtEmail.Text = dt.Rows(0).Item(3) & ""
        Else
            ReportCoyID = 0
            txtCustomerNotes.Text = ""
            txtCustomerAccNo.Text = ""
            txtEmail.Text = ""
        End If

        oleCon.Close()
        oleCon.Dispose()
    End Sub

    Private Sub txtJobNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobNo.GotFocus
        ' RecList is true only while the box has focus. TextChanged therefore rebuilds the pick
        ' list only for typing, not when code such as ResetReport sets the text.
        RecList = True
    End Sub

    Private Sub txtJobNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobNo.LostFocus
        ' Records in SelectFromList which box the pick list was serving, and enables
        ' tmrPnlRecListInvisible.
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "JOBNO"
        RecList = False
    End Sub

    Private Sub txtJobNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobNo.TextChanged
        If RecList = True Then
            ' Places pnlRecList directly under the job box at the same width before filling it.
            pnlRecList.Width = txtJobNo.Width
            pnlRecList.Top = txtJobNo.Top + txtJobNo.Height
            pnlRecList.Left = txtJobNo.Left

            GetJobNumbers()
        End If

    End Sub

    ''' <summary>
    ''' Same focus flag as the job box, so filling the customer name from a job lookup does not open
    ''' the list.
    ''' </summary>
    Private Sub txtCustomerName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomerName.GotFocus
        RecList = True
    End Sub

    Private Sub txtCustomerName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomerName.LostFocus
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "CUSTOMER"
        RecList = False
    End Sub

    Private Sub txtCustomerName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomerName.TextChanged
        If RecList = True Then
            pnlRecList.Width = txtCustomerName.Width
            pnlRecList.Top = txtCustomerName.Top + txtCustomerName.Height
            pnlRecList.Left = txtCustomerName.Left
            GetCustomers()
        End If
    End Sub

    ''' <summary>
    ''' Loads every job for ReportPartRecID that belongs to a SALES order, newest first by J.ID. The
    ''' jobs are joined to specification, department, finish and order. Because these joins sit in
    ''' the WHERE clause, a job missing any of those linked records is left out. Callers check that
    ''' the part id is above 0 before calling, because the id is concatenated into the SQL.
    ''' </summary>
    Private Sub GetPartLastJobData()

        'get data from last processed job
        Dim sSQL As String = ""

        sSQL = "SELECT J.REC_ID, J.JOB_NO, " _
            & " J.MJC, " _
            & " O.ORDER_NO, " _
            & " O.ORDER_DATE, " _
            & " J.ORDER_QTY, " _
            & " J.PROCESSED_QTY, " _
            & " J.UNITS, J.PRICE, J.PRICE_PER, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, D.DEPT & ' ' & D.NOTES, J.BATCH_NO, J.SERIAL_NO, J.RELEASE_NO, J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6" _
            & " FROM " _
            & " JOBS J, SPECIFICATIONS S, DEPARTMENTS D, " _
            & " FINISH F, " _
            & " ORDERS O " _
            & " WHERE " _
            & " J.FINISH_ID=F.REC_ID AND J.DEPT_ID=D.REC_ID " _
            & " AND J.SPECIFICATION_ID=S.REC_ID " _
            & " AND J.PART_ID=" & ReportPartRecID & " AND J.ORDER_ID=O.REC_ID " _
            & " AND O.ORDER_TYPE='SALES' " _
            & " ORDER BY J.ID DESC"

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        oleCon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(sSQL, oleCon)

        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            dgvJobHistory.DataSource = dt
            ' Grid columns follow the select list: 0 is the job REC_ID, which is hidden, 1 is
            ' JOB_NO, 2 is MJC, 3 is ORDER_NO and 5 is ORDER_QTY.
            dgvJobHistory.Columns(0).Visible = False
            dgvJobHistory.Columns(1).Width = 60
            ' The MJC column is shown only when MJCMode is 1 and is hidden in every other mode.
            If MJCMode = 1 Then
                dgvJobHistory.Columns(2).Width = 50
            Else
                dgvJobHistory.Columns(2).Visible = False
            End If

            dgvJobHistory.Columns(3).Width = 75
            dgvJobHistory.Columns(5).Width = 60
        Else
            dgvJobHistory.DataSource = Nothing



        End If

        oleCon.Close()
        oleCon.Dispose()

    End Sub

    ''' <summary>
    ''' Fills the pick list with distinct customer names. When chkAnyPartOfName is ticked, names
    ''' containing the typed text match; otherwise only names starting with it match. For a prefix
    ''' match the text's length is written into the SQL: typing "ab" compares
    ''' LEFT(UCASE(COMPANY_NAME),2) with "ab". Unlike the lookups above, which accept any
    ''' COMPANY_TYPE containing CUSTOMER, this list takes only rows whose type is exactly CUSTOMER.
    ''' Empty text hides the list without querying.
    ''' </summary>
    Private Sub GetCustomers()
        Dim sSQL As String

        sSQL = ""
        lstRecList.Items.Clear()

        If txtCustomerName.Text <> "" Then

            If chkAnyPartOfName.Checked = True Then
                sSQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES" _
                    & " WHERE COMPANY_TYPE='CUSTOMER'" _
                    & " AND INSTR(COMPANY_NAME,?)" _
                    & " ORDER BY COMPANY_NAME"
            Else
                sSQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES" _
                    & " WHERE COMPANY_TYPE='CUSTOMER'" _
                    & " AND LEFT(UCASE(COMPANY_NAME)," & Len(txtCustomerName.Text) & ")=?" _
                    & " ORDER BY COMPANY_NAME"
            End If

            Dim i As Integer
            Dim oleCon As New OleDbConnection
            Dim da As New OleDbDataAdapter
            Dim dt As New DataTable

            oleCon.ConnectionString = ValdaviaDBCS
            da = New OleDbDataAdapter(sSQL, oleCon)
            da.SelectCommand.Parameters.AddWithValue("?", txtCustomerName.Text)

            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If

            ' The panel allows 20 pixels per row for up to 9 rows and caps at 200 from 10 rows.
            ' For example, 4 rows give 80 and 25 rows give 200. Zero rows give height 0, and the
            ' panel is already hidden.
            If dt.Rows.Count < 10 Then
                pnlRecList.Height = dt.Rows.Count * 20

            Else
                pnlRecList.Height = 200

            End If

            For i = 0 To dt.Rows.Count - 1
                lstRecList.Items.Add(dt.Rows(i).Item(0) & "")
            Next

            oleCon.Close()
            oleCon.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pick-list pattern as GetCustomers, but prefix match only, and only for jobs whose
    ''' ORDER_ID is above 0.
    ''' </summary>
    Private Sub GetJobNumbers()
        Dim sSQL As String

        sSQL = ""
        lstRecList.Items.Clear()

        If txtJobNo.Text <> "" Then

            sSQL = "SELECT DISTINCT(JOB_NO) FROM JOBS" _
                & " WHERE ORDER_ID>0 AND  LEFT(UCASE(JOB_NO)," & Len(txtJobNo.Text) & ")=?" _
                & " ORDER BY JOB_NO"

            Dim i As Integer
            Dim oleCon As New OleDbConnection
            Dim da As New OleDbDataAdapter
            Dim dt As New DataTable

            oleCon.ConnectionString = ValdaviaDBCS
            da = New OleDbDataAdapter(sSQL, oleCon)
            da.SelectCommand.Parameters.AddWithValue("?", txtJobNo.Text)

            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If

            If dt.Rows.Count < 10 Then
                pnlRecList.Height = dt.Rows.Count * 20

            Else
                pnlRecList.Height = 200

            End If

            For i = 0 To dt.Rows.Count - 1
                lstRecList.Items.Add(dt.Rows(i).Item(0) & "")
            Next

            oleCon.Close()
            oleCon.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub

    Private Sub GetReportDate()
        ' Now() is turned into text in the current culture's date format.
        txtReportDate.Text = Now()
    End Sub

    ''' <summary>
    ''' Switching radio buttons fires this handler and radInspection_CheckedChanged, one for the
    ''' button being unchecked and one for the button being checked. AUDIT is written only when this
    ''' button becomes checked. The expiry checkbox is shown only for this report type. Both
    ''' handlers clear the attachment state the same way CreateReport and GetLastReportID do.
    ''' </summary>
    Private Sub radNonConformanceReport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radNonConformanceReport.CheckedChanged
        If radNonConformanceReport.Checked = True Then
            txtReportType.Text = "AUDIT"
        End If
        chkExpire.Visible = radNonConformanceReport.Checked
        If chkExpire.Visible = False Then
            chkExpire.Checked = False
        End If
        dtpExpire.Visible = chkExpire.Checked

        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False
    End Sub

    Private Sub radInspection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radInspection.CheckedChanged
        If radInspection.Checked = True Then
            txtReportType.Text = "INSPECTION"
        End If
        ' Visibility follows radNonConformanceReport, not radInspection. Choosing Inspection
        ' therefore hides and unchecks expiry, so an insert omits END_DATE and an update writes
        ' END_DATE=NULL. Inspection also clears the alert flag.
        chkExpire.Visible = radNonConformanceReport.Checked
        If chkExpire.Visible = False Then
            chkExpire.Checked = False
        End If
        dtpExpire.Visible = chkExpire.Checked
        chkAlert.Checked = False

        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False

    End Sub

    ''' <summary>
    ''' Returns the tab to a new report. With ReportIDNo at 0 the next save inserts, and all three
    ''' link ids start at 0. Unchecking a checked radio button fires its CheckedChanged handler,
    ''' which also clears the attachments.
    ''' </summary>
    Private Sub ResetReport()
        radInspection.Checked = False
        radNonConformanceReport.Checked = False
        txtJobNo.Text = ""
        txtCustomerName.Text = ""
        txtCustomerAccNo.Text = ""
        txtPart.Text = ""
        txtSubject.Text = ""
        txtReport.Text = ""

        GetReportDate()
        chkAlert.Checked = False

        dgvJobHistory.DataSource = Nothing

        ReportCoyID = 0
        ReportJobRecID = 0
        ReportPartRecID = 0
        ReportIDNo = 0

        ' The User field is tried first, with the process's login name as the fallback. The box
        ' stays editable only if both are empty.
        txtReportUser.Text = User
        If txtReportUser.Text = "" Then
            txtReportUser.Text = Environment.UserName.ToString()
        End If

        btnDeleteReport.Enabled = False
        btnSaveReport.Enabled = True

        txtReportNo.Text = ""

        If txtReportUser.Text = "" Then
            txtReportUser.Enabled = True
        Else
            txtReportUser.Enabled = False
        End If

        txtReportType.Text = ""
        txtQty.Text = "0"
    End Sub

    ''' <summary>
    ''' Reads the highest ID in MEMOS into ReportIDNo and shows it padded to five digits, so 42 is
    ''' shown as "00042". Once ReportIDNo is nonzero, the next save updates that record instead of
    ''' inserting. The attachment state is then cleared and reloaded for it.
    ''' </summary>
    Private Sub GetLastReportID()
        Dim sSQL As String

        sSQL = "SELECT MAX(ID) FROM MEMOS"

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        oleCon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(sSQL, oleCon)
        da.Fill(dt)

        ' MAX over an empty table still returns one row, holding DBNull, so that case maps to 0.
        If dt.Rows(0).Item(0) Is System.DBNull.Value = True Then
            ReportIDNo = 0
        ElseIf dt.Rows.Count > 0 Then
            ReportIDNo = dt.Rows(0).Item(0)
        Else
            ReportIDNo = 0
        End If

        oleCon.Close()
        oleCon.Dispose()

        txtReportNo.Text = Format(ReportIDNo, "00000")

        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False

        GetRecordAttachments()
    End Sub

    Private Sub btnResetReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetReport.Click
        ResetReport()
    End Sub

    ''' <summary>
    ''' Inserts a new MEMOS row. Dates are spliced in as #MM/dd/yyyy HH:mm:ss# literals. The escaped
    ''' "\/" keeps the slash literal, so the month comes first whatever the culture. The ids, the
    ''' alert flag and Val(txtQty.Text) are spliced in as numbers: Val("12 pcs") gives 12 and
    ''' Val("") gives 0. The four text values go through "?" markers in column order MEMO_BY,
    ''' MEMO_TYPE, MEMO_SUBJECT, NOTES, so parameters must be added in that order.
    ''' </summary>
    Private Sub CreateReport()
        Dim sSQL As String

        'insert new record

        GetReportDate()
        Dim sAlert As Short = 0
        If chkAlert.Checked = True Then
            sAlert = 1
        Else
            sAlert = 0
        End If
        sSQL = "INSERT INTO MEMOS(ALERT_USERS,MEMO_DATE, COY_ID, PART_ID, JOB_ID, MEMO_BY, MEMO_TYPE, MEMO_SUBJECT, NOTES, QTY"
        ' The END_DATE column and its value are each added only when expiry is checked, which
        ' keeps the column and value counts equal.
        If chkExpire.Checked = True Then
            sSQL = sSQL & ", END_DATE "
        End If
        sSQL = sSQL & ") VALUES(" & sAlert & ", #" & Format(Now(), "MM\/dd\/yyyy HH:mm:ss") & "#, " _
            & ReportCoyID & ", " & ReportPartRecID & ", " & ReportJobRecID & ", " _
            & "?, " _
            & "?, " _
            & "?, " _
            & "?, " _
            & Val(txtQty.Text)
        If chkExpire.Checked = True Then
            sSQL = sSQL & ", #" & Format(dtpExpire.Value, "MM\/dd\/yyyy HH:mm:ss") & "# "
        End If
        sSQL = sSQL & ")"

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        oleCon.ConnectionString = ValdaviaDBCS
        ' Opened explicitly because Fill leaves an already open connection open. That lets SELECT
        ' @@IDENTITY run on the same connection afterwards.
        oleCon.Open()
        da = New OleDbDataAdapter(sSQL, oleCon)
        da.SelectCommand.Parameters.AddWithValue("?", txtReportUser.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtReportType.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtSubject.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtReport.Text)

        ' The INSERT runs as the adapter's select command during Fill. It returns no rows, so dt
        ' stays empty.
        da.Fill(dt)
        da.Update(dt)

        Dim cmdNewId As New OleDbCommand("SELECT @@IDENTITY", oleCon)
        Dim newId As Object = cmdNewId.ExecuteScalar()

        oleCon.Close()
        oleCon.Dispose()

        ' The number of the report just inserted is read on the same connection as the insert.
        ReportIDNo = newId
        txtReportNo.Text = Format(ReportIDNo, "00000")
        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False

        GetRecordAttachments()

        GetAttachedDocuments()
        RefreshReports()

    End Sub

    ''' <summary>
    ''' Asks for confirmation and returns on No. Otherwise it deletes the MEMOS row matching
    ''' ReportIDNo through Fill. ResetReport then sets ReportIDNo back to 0, so the next save
    ''' inserts a new report.
    ''' </summary>
    Private Sub DeleteReport()
        Dim vbResponse As MsgBoxResult

        vbResponse = MsgBox("Are you sure you want to delete this report ?", vbYesNo + vbQuestion, "Delete Report?")

        If vbResponse = vbNo Then
            Exit Sub
        End If

        Dim sSQL As String = ""

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        oleCon.ConnectionString = ValdaviaDBCS

        sSQL = "DELETE FROM MEMOS"
        sSQL = sSQL & " WHERE ID=" & ReportIDNo

        da = New OleDbDataAdapter(sSQL, oleCon)

        da.Fill(dt)
        da.Update(dt)

        oleCon.Close()
        oleCon.Dispose()

        ResetReport()
        RefreshReports()
        btnDeleteReport.Enabled = False

    End Sub

    ''' <summary>
    ''' Rewrites the MEMOS row whose ID is ReportIDNo. MEMO_BY and MEMO_DATE are not touched, so the
    ''' original author and date stay. The three "?" markers bind subject, type and notes in the
    ''' order they appear in the SQL, which differs from CreateReport's order.
    ''' </summary>
    Private Sub UpdateReport()
        Dim sSQL As String
        Dim sAlert As Short = 0

        If chkAlert.Checked = True Then
            sAlert = 1
        Else
            sAlert = 0
        End If

        sSQL = "UPDATE MEMOS SET MEMO_SUBJECT=?, " _
            & " MEMO_TYPE=?," _
            & " COY_ID=" & ReportCoyID & ", " _
            & " PART_ID=" & ReportPartRecID & ", " _
            & " JOB_ID=" & ReportJobRecID & ", " _
            & " ALERT_USERS=" & sAlert & ", " _
            & " NOTES=?, " _
            & " QTY=" & Val(txtQty.Text)

        If chkExpire.Checked = True Then
            sSQL = sSQL & ", END_DATE=#" & Format(dtpExpire.Value, "MM\/dd\/yyyy HH:mm:ss") & "# "
        Else
            ' An unchecked expiry clears any stored end date instead of leaving it in place.
            sSQL = sSQL & ", END_DATE=NULL "
        End If
        sSQL = sSQL & " WHERE ID=" & ReportIDNo

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        oleCon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(sSQL, oleCon)
        da.SelectCommand.Parameters.AddWithValue("?", txtSubject.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtReportType.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtReport.Text)

        da.Fill(dt)
        da.Update(dt)

        oleCon.Close()
        oleCon.Dispose()

        RefreshReports()

    End Sub

    Private Sub chkExpire_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpire.CheckedChanged
        dtpExpire.Visible = chkExpire.Checked
    End Sub

    Private Sub btnSaveReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveReport.Click

        ' ReplaceIllegalChar runs over the tab's controls before any of the checks below.
        ReplaceIllegalChar(tabCreateUpdateReport)

        If txtSubject.Text = "" Then
            MsgBox("Please enter a subject or name of the report", vbExclamation, "Report")
            txtSubject.Focus()
            Exit Sub
        End If
        If txtReport.Text = "" Then
            MsgBox("Please enter text for the report", vbExclamation, "Report")
            txtReport.Focus()
            Exit Sub
        End If
        If txtReportType.Text = "" Then
            MsgBox("Please select the type of report", vbExclamation, "Report")
            Exit Sub
        End If
        If ReportPartRecID = 0 Then
            MsgBox("Please select a part", vbExclamation, "Report")
            Exit Sub
        End If
        ' Only Inspection reports need a resolved job. A non-conformance report can be saved with
        ' just a part.
        If radInspection.Checked = True And ReportJobRecID = 0 Then
            MsgBox("Please select a valid job number for inspection", vbExclamation, "Report")
            Exit Sub
        End If

        ' ReportIDNo is 0 after ResetReport or a delete, which leads to an insert. GetLastReportID
        ' and CreateReport set it nonzero, which leads to an update.
        If ReportIDNo = 0 Then
            CreateReport()
        Else
            UpdateReport()
        End If

    End Sub

    Private Sub btnDeleteReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteReport.Click

        ' With no loaded report the button does nothing.
        If ReportIDNo > 0 Then
            DeleteReport()
        End If

    End Sub

#End Region

#Region "Customer Notes Panel"

    ''' <summary>
    ''' While lblMove is held down, each tick moves pnlCustomerNotes to the cursor's screen position
    ''' minus the form's location minus a fixed (85,125). For example, a cursor at (500,400) with
    ''' the form at (100,50) places the panel at (315,225). Reaching any edge of
    ''' tabCreateCertificate clamps the panel and stops the timer, so the drag ends there until the
    ''' label is pressed again.
    ''' </summary>
    Private Sub tmrPanelMove_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPanelMove.Tick
        Dim CurrentPosition As Point = Me.Location
        Dim CurrentCursorPosition As Point = Cursor.Position
        Dim PanelOffset As New Point(85, 125)
        pnlCustomerNotes.Location = CurrentCursorPosition - CurrentPosition - PanelOffset

        If pnlCustomerNotes.Top <= 0 Then
            pnlCustomerNotes.Top = 1
            tmrPanelMove.Enabled = False
        End If
        If pnlCustomerNotes.Left <= 0 Then
            pnlCustomerNotes.Left = 1
            tmrPanelMove.Enabled = False
        End If
        If pnlCustomerNotes.Top >= tabCreateCertificate.Height Then
            pnlCustomerNotes.Top = tabCreateCertificate.Height - 15
            tmrPanelMove.Enabled = False
        End If
        If pnlCustomerNotes.Left >= tabCreateCertificate.Width Then
            pnlCustomerNotes.Left = tabCreateCertificate.Width - 15
            tmrPanelMove.Enabled = False
        End If

        ' CC_CNP keeps the panel's last position after each move.
        CC_CNP = pnlCustomerNotes.Location
    End Sub

    Private Sub lblMove_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMove.MouseDown
        tmrPanelMove.Enabled = True
    End Sub

    Private Sub lblMove_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMove.MouseUp
        tmrPanelMove.Enabled = False
        CC_CNP = pnlCustomerNotes.Location
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        pnlCustomerNotes.Visible = False
    End Sub

#End Region

#Region "Create certificate"
    ''' <summary>
    ''' Points EmailAttFile at the same PDF path btnEmailPDF_Click printed to. The recipient is
    ''' txtSendEmail when filled, otherwise the customer's main email. These shared values are all
    ''' set before frmEmail is shown modally.
    ''' </summary>
    Private Sub MakePDFEmail()
        EmailAttFile = Replace(ServerPath & "Shared\ObmeRen\Output\Certificate" & txtCertificateNo.Text & ".pdf", "\", IO.Path.DirectorySeparatorChar)

        If txtSendEmail.Text = "" Then
            EmailToAddress = txtEmail.Text
        Else
            EmailToAddress = txtSendEmail.Text
        End If

        EmailType = "Certificate"
        EmailSub = "Certificate Of Conformity : " & txtCertificateNo.Text & " from " & ThisCompany(0)
        EmailMsg = EmailBody
        frmEmail.ShowDialog()
    End Sub

#End Region

#Region "Quality Traveller"
    ''' <summary>
    ''' Reads PDF_TIME from the SETTINGS row with ID 1 and uses it as the timer interval in
    ''' milliseconds. A missing row throws on Rows(0), and Val giving 0 makes Interval throw,
    ''' because a Timer interval must be at least 1. Either failure is caught and falls back to
    ''' 3500.
    ''' </summary>
    Private Sub GetPDFTime()
        Dim sSQL As String = ""

        sSQL = "SELECT PDF_TIME "
        sSQL = sSQL & " FROM SETTINGS WHERE ID=1"

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        oleCon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(sSQL, oleCon)
        da.Fill(dt)

        Try
            tmrAttachPDFtoEmail.Interval = Val(dt.Rows(0).Item("PDF_TIME"))
        Catch ex As Exception
            tmrAttachPDFtoEmail.Interval = 3500
        End Try

        oleCon.Close()
        oleCon.Dispose()
    End Sub
    Private Sub btnEmailPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailPDF.Click
        ' A visible database status item means training mode, where emailing is refused.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            MsgBox("Not available in training mode", vbInformation, "Training Database")
            Exit Sub
        End If

        GetPDFTime()
        ' The delay is loaded first, then PDFEmail is set and the progress panel shown. The email
        ' is built only when the timer ticks after printing.
        PDFEmail = 1
        pnlAttachPDF.Visible = True

        Dim iCopies As Integer = 1

        GetPrinterSettings()

        ' iCopies is fixed at 1, so this loop prints once. ListStart, ListFinish and Page are set
        ' back around each pass.
        For i As Integer = 1 To iCopies
            ListStart = 1
            ListFinish = RecordMax
            Try
                Dim pd As New PrintDocument
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    pd.DefaultPageSettings.Landscape = True
                Else
                    pd.DefaultPageSettings.Landscape = False
                End If
                AddHandler pd.PrintPage, AddressOf PrintStuff


                '------ SELECT TRAY -----------
                If PrinterTray <> "" Then
                    Dim aInstalledPrinters As New PrinterSettings

                    For Each oPaperSource As PaperSource In aInstalledPrinters.PaperSources
                        If oPaperSource.SourceName = PrinterTray Then
                            pd.DefaultPageSettings.PaperSource = oPaperSource
                        End If

                    Next
                End If
                '------------------------------

                CurrentPrinter = pd.PrinterSettings.PrinterName

                ' Printing goes to PDFPrinterName as a file at the path MakePDFEmail later
                ' attaches, and the previous printer name is put back afterwards.
                pd.PrinterSettings.PrinterName = PDFPrinterName
                ' Mono's printing writes the file under the name as given, so the folder separators are
                ' made the system's own.
                pd.PrinterSettings.PrintFileName = Replace(ServerPath & "Shared\ObmeRen\Output\Certificate" & txtCertificateNo.Text & ".pdf", "\", IO.Path.DirectorySeparatorChar)
                pd.PrinterSettings.PrintToFile = True
                pd.PrintController = New MonoPrintController
                pd.Print()

                pd.PrinterSettings.PrinterName = CurrentPrinter
                pd.PrinterSettings.PrintToFile = False
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "There is a problem attaching PDF to email")
                Page = 1
                pnlAttachPDF.Visible = False
                Exit Sub
            End Try

            Page = 1
        Next
        tmrAttachPDFtoEmail.Enabled = True
    End Sub

    Private Sub tmrAttachPDFtoEmail_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAttachPDFtoEmail.Tick
        ' The timer is disabled first so the email form opens once per click. ShowDialog blocks,
        ' so the panel is hidden only after the email form closes.
        tmrAttachPDFtoEmail.Enabled = False
        MakePDFEmail()
        pnlAttachPDF.Visible = False

    End Sub
#End Region

#Region "Ini files"
    Private Sub WritePDFini()

    End Sub


#End Region

    Private Sub chkShowAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowAll.CheckedChanged
        ' Show-all hides the since-date picker and its label. The certificate list is refreshed in
        ' both cases.
        If chkShowAll.Checked = True Then
            dtpCertificateDate.Visible = False
            lblCertificateSinceDate.Visible = False
        Else
            dtpCertificateDate.Visible = True
            lblCertificateSinceDate.Visible = True
        End If
        RefreshCertificates()
    End Sub
End Class
