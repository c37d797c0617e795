' Edits non-conformance reports (NCRs) on the quality form: it picks a company and part through a
' shared find panel or a job number, saves the report as a new row or an update, deletes it,
' schedules reviews and starts attaching documents. Form-level fields carry the selection between
' handlers: NCRID is the open report, NCRCoyID, NCRPartID and NCRJID are the linked company, part
' and job, and FindWhat tells the find panel which search it serves. A company has to be resolved
' before a part search, because FindPart lists only parts with COY_ID equal to NCRCoyID. Each
' database method opens its own OleDb connection from ValdaviaDBCS and runs its SQL through a data
' adapter's Fill. Saving while NCRID is 0 inserts a row and then reads NCRID back, so the next
' save becomes an update.
Imports System.Data.OleDb

Partial Public Class frmQuality
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the check cell in column 1 of every customer row to match chkSelectAll. The
    ''' save-certificate button is set only inside the loop, so with no rows its state is left
    ''' unchanged. CoyRecID is cleared before GetBatches runs.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
        Dim Index As Integer
        For Index = 0 To dgvCustomers.Rows.Count - 1
            If chkSelectAll.Checked = True Then
                dgvCustomers.Rows(Index).Cells(1).Value = CheckState.Checked
                btnSaveCertificate.Enabled = True
            Else
                dgvCustomers.Rows(Index).Cells(1).Value = CheckState.Unchecked
                btnSaveCertificate.Enabled = False
            End If
        Next
        CoyRecID = 0
        GetBatches()
    End Sub
    ''' <summary>
    ''' Switches between picking many customers (check column and select-all shown, batch column 0
    ''' and add-all hidden) and single mode. Clearing chkSelectAll when it was checked raises
    ''' chkSelectAll_CheckedChanged, which unchecks every customer row and calls GetBatches again.
    ''' </summary>
    Private Sub chkMultiCertificates_CheckedChanged(sender As Object, e As EventArgs) Handles chkMultiCertificates.CheckedChanged
        CoyRecID = 0
        If chkMultiCertificates.Checked = True Then
            chkSelectAll.Visible = True
            dgvCustomers.Columns(1).Visible = True
            dgvBatches.Columns(0).Visible = False
            chkAddAllBatches.Visible = False
        Else
            chkSelectAll.Visible = False
            chkSelectAll.Checked = False
            dgvCustomers.Columns(1).Visible = False
            dgvBatches.Columns(0).Visible = True
            chkAddAllBatches.Visible = True
        End If
    End Sub
    Private Sub tabNonConformance_Click(sender As Object, e As EventArgs) Handles tabNonConformance.Click
    End Sub
    ''' <summary>
    ''' Every keystroke reruns the search that FindWhat names. After a pick FindWhat is "", so
    ''' typing then does nothing.
    ''' </summary>
    Private Sub txtFind_TextChanged(sender As Object, e As EventArgs) Handles txtFind.TextChanged

        Select Case FindWhat
            Case "COMPANY"
                FindCompany()
            Case "PART"
                FindPart()
        End Select
    End Sub
    Private Sub btnFindCustomer_Click(sender As Object, e As EventArgs) Handles btnFindCustomer.Click

        ' FindWhat is set before txtFind is cleared, so the TextChanged that clearing raises is
        ' already routed to FindCompany.
        FindWhat = "COMPANY"
        If radCust.Checked = True Then
            lblFindWhat.Text = "Find customer"
        Else
            lblFindWhat.Text = "Find supplier"
        End If
        txtFind.Text = ""

        ' The panel is moved to sit over the button that opened it. The part search below does the
        ' same.
        pnlFind.Location = btnFindCustomer.Location
        lstFind.Items.Clear()
        pnlFind.Visible = True
        txtFind.Focus()

    End Sub
    Private Sub btnFindPart_Click(sender As Object, e As EventArgs) Handles btnFindPart.Click
        FindWhat = "PART"
        txtFind.Text = ""

        pnlFind.Location = btnFindPart.Location
        ' The label takes the company text as typed, which may not have been resolved to NCRCoyID
        ' yet.
        lblFindWhat.Text = "Find " & txtNCRCompany.Text & " part"
        lstFind.Items.Clear()
        pnlFind.Visible = True
        txtFind.Focus()

    End Sub

    ''' <summary>
    ''' Job numbers shorter than 7 characters are ignored. This is the same threshold as the Enter
    ''' check in txtNCRJobNo_KeyPress, where more than 6 is required.
    ''' </summary>
    Private Sub btnFindJob_Click(sender As Object, e As EventArgs) Handles btnFindJob.Click
        txtNCRJobNo.Text = UCase(txtNCRJobNo.Text)
        If Len(txtNCRJobNo.Text) >= 7 Then
            GetNCRJob()
        End If
    End Sub

    ''' <summary>
    ''' Copies the clicked entry into the company or part box and resolves it to an ID. A click with
    ''' no item selected copies "", which finds no match and sets that ID to 0.
    ''' </summary>
    Private Sub lstFind_Click(sender As Object, e As EventArgs) Handles lstFind.Click

        Select Case FindWhat
            Case "COMPANY"
                txtNCRCompany.Text = lstFind.Text
                GetCoyRecID()
            Case "PART"

                txtNCRPart.Text = lstFind.Text
                GetPartID()

        End Select
        ' Clearing FindWhat stops later edits of txtFind from rerunning a search while the panel
        ' is hidden.
        FindWhat = ""
        pnlFind.Visible = False
    End Sub
    ''' <summary>
    ''' Resolves the typed company name to NCRCoyID. When several companies match, the first row is
    ''' used. Part finding is enabled on a match but shown only for customers.
    ''' </summary>
    Private Sub GetCoyRecID()
        Dim sSQL As String
        ' INSTR returns a position, and Jet treats any non-zero result as true, so only companies
        ' whose type contains CUSTOMER or SUPPLIER, as the radio buttons choose, match. Both sides
        ' are upper-cased to make the name match case-insensitive.
        sSQL = "SELECT ID, ACC_REF, NOTES, MAIN_EMAIL FROM COMPANIES WHERE INSTR(COMPANY_TYPE,?)" & " AND UCASE(COMPANY_NAME)=?"

        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        ' OleDb binds "?" markers by position, not by name, so these two values must be added in
        ' the order the markers appear in the SQL.
        objDBAdapter1.SelectCommand.Parameters.AddWithValue("?", If(radCust.Checked, "CUSTOMER", "SUPPLIER"))
        objDBAdapter1.SelectCommand.Parameters.AddWithValue("?", UCase(txtNCRCompany.Text))
        objDBAdapter1.Fill(dt)

        If dt.Rows.Count > 0 Then
            NCRCoyID = dt.Rows(0).Item(0) 'Get first customer ID found
            btnFindPart.Enabled = True
            If radCust.Checked = True Then
                btnFindPart.Visible = True
            Else
                btnFindPart.Visible = False
            End If
        Else
            NCRCoyID = 0
            btnFindPart.Enabled = False
        End If
        ' Job and part always belong to the previous company, so they are cleared on every company
        ' lookup, whether it matched or not.
        txtNCRJobNo.Text = ""
        NCRJID = 0
        NCRPartID = 0
        txtNCRPart.Text = ""
        objDBConnection1.Close()
        objDBConnection1.Dispose()

    End Sub
    ''' <summary>
    ''' Turns the part text into NCRPartID by testing it against three layouts. "NO NAME" is the
    ''' layout that FindPart and GetNCRJob produce, "NONAME" has no space, and "REF NO NAME" adds
    ''' the reference. For example, PART_NO AB12 and PART_NAME Bracket match "ab12 bracket" once
    ''' both sides are upper-cased. The search covers every customer's parts, not only NCRCoyID's,
    ''' and takes the first row.
    ''' </summary>
    Private Sub GetPartID()
        Dim sSQL As String
        sSQL = "SELECT P.ID, P.PART_REF, P.PART_NO, P.PART_NAME, P.PRICE, P.PRICE_PER, P.UNITS, P.SUBSTRATE," _
                + " P.JIGGING, P.DIMENSIONS, P.PROCESS_NOTES,  P.PHOTO_FILE, P.LAST_PROCESSED, P.NOTES, C.COMPANY_NAME " _
                + " FROM PARTS P, COMPANIES C WHERE (UCASE(P.PART_NO) & ' ' & UCASE(P.PART_NAME)=?" _
                + " OR UCASE(P.PART_NO) & UCASE(P.PART_NAME)=?" _
                + " OR UCASE(P.PART_REF) & ' ' & UCASE(P.PART_NO) & ' ' & UCASE(P.PART_NAME)=?)" _
                + " AND P.COY_ID=C.REC_ID" _
                + " AND INSTR(COMPANY_TYPE,'CUSTOMER')"

        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        With objDBAdapter1.SelectCommand.Parameters
            ' The same text is bound three times because each of the three comparisons has its own
            ' positional marker.
            .AddWithValue("?", UCase(txtNCRPart.Text))
            .AddWithValue("?", UCase(txtNCRPart.Text))
            .AddWithValue("?", UCase(txtNCRPart.Text))
        End With
        objDBAdapter1.Fill(dt)

        If dt.Rows.Count > 0 Then
            NCRPartID = dt.Rows(0).Item(0)

        Else
            ' A failed match empties the box, so the user can see the part was not accepted.
            NCRPartID = 0
            txtNCRPart.Text = ""
        End If


        objDBConnection1.Close()
        objDBConnection1.Dispose()
    End Sub
    ''' <summary>
    ''' Fills the find list with parts of NCRCoyID whose number, name or reference contains the
    ''' typed text. The list is cleared first, so an empty search leaves it empty.
    ''' </summary>
    Private Sub FindPart()
        lstFind.Items.Clear()

        Dim sSQL As String
        If txtFind.Text = "" Then Exit Sub
        Dim bFilter As Boolean = True
        sSQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE COY_ID=" & NCRCoyID _
        & " AND (INSTR(PART_NO,?) OR   INSTR(PART_NAME,?) OR   INSTR(PART_REF,?))" _
       & " ORDER BY PART_NAME "

        ' "*" swaps in an unfiltered query with no markers, and bFilter then stops any parameters
        ' being bound to it.
        If txtFind.Text = "*" Then
            sSQL = "SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE COY_ID=" _
            & NCRCoyID & " ORDER BY PART_NAME"
            bFilter = False
        End If


        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        If bFilter Then
            With objDBAdapter1.SelectCommand.Parameters
                .AddWithValue("?", txtFind.Text)
                .AddWithValue("?", txtFind.Text)
                .AddWithValue("?", txtFind.Text)
            End With
        End If
        objDBAdapter1.Fill(dt)

        Dim Index As Integer
        For Index = 0 To dt.Rows.Count - 1
            ' Each entry reads "PART_NO PART_NAME". This is the first layout GetPartID accepts
            ' when the entry is clicked.
            lstFind.Items.Add(dt.Rows(Index).Item(1) + " " & dt.Rows(Index).Item(2) + "") 'adds part number to the list
        Next


        objDBConnection1.Close()
        objDBConnection1.Dispose()

    End Sub
    ''' <summary>
    ''' Inserts the form as a new NCR row. The 14 free-text values are bound as positional
    ''' parameters. IDs, quantity and dates are written straight into the SQL. Val reads the leading
    ''' number of the quantity, so "12 pcs" gives 12 and "" gives 0.
    ''' </summary>
    Private Sub NewNCR()



        Dim sSQL As String
        ' Date literals in # use MM/dd/yyyy because Jet reads # dates month first. The backslash
        ' keeps "/" literal instead of the culture's date separator. LAST_UPDATE, by contrast, is
        ' plain text in day-first order ending in " (CREATED)".
        sSQL = "INSERT INTO NCR(" _
        & "NCR_USER, NCR_TYPE, NCR_REF, COY_ID, JOB_ID, PART_ID, QTY, SUBJECT, NON_CONFORMANCE, CONTAINMENT, ROOT_CAUSE," _
        & " CORRECTIVE_ACTION, STATUS, NCR_DATE, REVIEW_NOTES, EFFECTIVE_DATE, REVIEW_FREQ, LAST_UPDATE," _
        & " NC_CODE, RC_CODE, CA_CODE, REVIEW_DATE, NEXT_REVIEW" _
        & " ) VALUES(" _
        & "?, ?, ?, " & NCRCoyID & ", " & NCRJID _
                    & ", " & NCRPartID & ", " & Val(txtNCRQty.Text) & ", " _
                   & "?, " _
                    & "?, " _
                    & "?, " _
                    & "?, " _
                    & "?, " _
                    & "?, #" _
                    & Format(dtpNCRDate.Value, "MM\/dd\/yyyy HH:mm:ss") & "#, " _
                   & "?, #" _
                   & Format(dtpEffectiveDate.Value, "MM\/dd\/yyyy HH:mm:ss") & "#, " _
                   & "?, '" _
                   & Format(Now(), "dd/MM/yyyy HH:mm:ss") & " (CREATED)'," _
                   & "?, " _
                & "?, " _
               & "?, #" & Format(dtpLastReview.Value, "MM\/dd\/yyyy HH:mm:ss") & "#, #" & Format(dtpNextReview.Value, "MM\/dd\/yyyy HH:mm:ss") & "# )"
        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        With objDBAdapter1.SelectCommand.Parameters
            ' This order must follow the markers: user, type, ref, then subject through status,
            ' then review notes, review frequency and the three codes. The values between them are
            ' spliced into the SQL.
            .AddWithValue("?", txtNCRRaisedBy.Text)
            .AddWithValue("?", cboNCRType.Text)
            .AddWithValue("?", txtNCRREf.Text)
            .AddWithValue("?", txtNCRSubject.Text)
            .AddWithValue("?", txtNonConformance.Text)
            .AddWithValue("?", txtContainment.Text)
            .AddWithValue("?", txtRootCause.Text)
            .AddWithValue("?", txtCorrectiveAction.Text)
            .AddWithValue("?", cboNCRStatus.Text)
            .AddWithValue("?", txtReviewNotes.Text)
            .AddWithValue("?", cboReviewFreq.Text)
            .AddWithValue("?", cboNCCode.Text)
            .AddWithValue("?", cboRCCode.Text)
            .AddWithValue("?", cboCACode.Text)
        End With
        ' Fill is what runs the INSERT. The statement returns no rows to load.
        objDBAdapter1.Fill(dt)
        objDBAdapter1.Update(dt)
        objDBConnection1.Close()
        objDBConnection1.Dispose()


        ' Reads the highest ID into NCRID, so the next save takes the UpdateNCR path.
        GetNCRID()


    End Sub
    ''' <summary>
    ''' Writes the form back to row NCRID with the same columns as NewNCR. LAST_UPDATE is replaced
    ''' with the current time, followed by " by " and User when User is not empty.
    ''' </summary>
    Private Sub UpdateNCR()

        Dim sSQL As String
        Dim LastUpdateText As String
        LastUpdateText = ""
        If User = "" Then
            LastUpdateText = Format(Now(), "dd/MM/yyyy HH:mm:ss")
        Else
            LastUpdateText = Format(Now(), "dd/MM/yyyy HH:mm:ss") & " by " & User
        End If

        sSQL = "UPDATE NCR SET NCR_USER=?" _
            & ", NCR_TYPE= ?" _
            & ", NCR_REF= ?" _
            & ", COY_ID= " _
             & NCRCoyID & ", JOB_ID= " & NCRJID & ", PART_ID= " & NCRPartID & ", QTY= " _
             & Val(txtNCRQty.Text) & ", SUBJECT= ?" _
           & ", NON_CONFORMANCE= ?" _
            & ", CONTAINMENT= ?" _
            & ", ROOT_CAUSE= ?" _
            & ", CORRECTIVE_ACTION= ?" _
            & ", STATUS= ?" _
            & ", REVIEW_DATE= #" _
             & Format(dtpLastReview.Value, "MM\/dd\/yyyy HH:mm:ss") & "#, REVIEW_NOTES=?" _
              & ", REVIEW_FREQ=?" _
            & ", NEXT_REVIEW=#" _
           & Format(dtpNextReview.Value, "MM\/dd\/yyyy HH:mm:ss") _
           & "#, NCR_DATE=#" _
          & Format(dtpNCRDate.Value, "MM\/dd\/yyyy HH:mm:ss") _
          & "#, EFFECTIVE_DATE=#" _
          & Format(dtpEffectiveDate.Value, "MM\/dd\/yyyy HH:mm:ss") _
          & "#, NC_CODE=?" _
         & ", RC_CODE=?" _
          & ", CA_CODE=?" _
          & ", LAST_UPDATE=?" _
       & " WHERE ID=" & NCRID

        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        ' There are 15 positional markers here. The first 14 follow the same order as NewNCR, and
        ' LastUpdateText fills the LAST_UPDATE marker just before WHERE. Adding a column means inserting
        ' its value at the matching position.
        With objDBAdapter1.SelectCommand.Parameters
            .AddWithValue("?", txtNCRRaisedBy.Text)
            .AddWithValue("?", cboNCRType.Text)
            .AddWithValue("?", txtNCRREf.Text)
            .AddWithValue("?", txtNCRSubject.Text)
            .AddWithValue("?", txtNonConformance.Text)
            .AddWithValue("?", txtContainment.Text)
            .AddWithValue("?", txtRootCause.Text)
            .AddWithValue("?", txtCorrectiveAction.Text)
            .AddWithValue("?", cboNCRStatus.Text)
            .AddWithValue("?", txtReviewNotes.Text)
            .AddWithValue("?", cboReviewFreq.Text)
            .AddWithValue("?", cboNCCode.Text)
            .AddWithValue("?", cboRCCode.Text)
            .AddWithValue("?", cboCACode.Text)
            .AddWithValue("?", LastUpdateText)
        End With
        objDBAdapter1.Fill(dt)
        objDBAdapter1.Update(dt)
        objDBConnection1.Close()
        objDBConnection1.Dispose()

    End Sub
    ''' <summary>
    ''' ReplaceIllegalChar runs over the tab before anything is saved. A name for the person raising
    ''' the NCR is required.
    ''' </summary>
    Private Sub btnSaveNCR_Click(sender As Object, e As EventArgs) Handles btnSaveNCR.Click
        ReplaceIllegalChar(tabNonConformance)
        If txtNCRRaisedBy.Text = "" Then
            MsgBox("Please enter name of person raising NCR", vbExclamation, "Name Required")
            txtNCRRaisedBy.Focus()
            Exit Sub
        End If

        ' NCRID 0 means the report has never been saved, so it is inserted. Any other value
        ' updates that row.
        If NCRID = 0 Then
            NewNCR()
        Else
            UpdateNCR()
        End If


        RefreshNCR()
        NCRCompanies()
        ' After either path NCRID is non-zero, so attaching documents is allowed.
        btnAttachNewDocument.Enabled = True
    End Sub

    ''' <summary>
    ''' MAX over an empty table still returns one row whose value is Null. The DBNull test therefore
    ''' catches the empty case first and sets NCRID to 1.
    ''' </summary>
    Private Sub GetNCRID()
        Dim sSQL As String
        sSQL = "SELECT MAX(ID) FROM NCR"

        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        objDBAdapter1.Fill(dt)

        If dt.Rows(0).Item(0) Is DBNull.Value = True Then
            NCRID = 1
        Else
            If dt.Rows.Count > 0 Then
                NCRID = dt.Rows(0).Item(0) 'get a unique id number

            Else
                NCRID = 1
            End If
        End If
        ' "0000" pads to four digits, so 7 shows as 0007. Values of five or more digits show in
        ' full.
        txtNCRNo.Text = Format(NCRID, "0000")
    End Sub
    ''' <summary>
    ''' "Never" hides every review control. The monthly and yearly choices recompute next review
    ''' from last review. Any other text leaves next review unchanged.
    ''' </summary>
    Private Sub cboReviewFreq_TextChanged(sender As Object, e As EventArgs) Handles cboReviewFreq.TextChanged
        If cboReviewFreq.Text = "Never" Then
            dtpNextReview.Visible = False
            dtpLastReview.Visible = False
            lblNextReview.Visible = False
            chkReview.Visible = False
            lblLastReview.Visible = False
            lblReviewNotes.Visible = False
            txtReviewNotes.Visible = False
        Else
            dtpNextReview.Visible = True
            lblNextReview.Visible = True
            dtpLastReview.Visible = True
            chkReview.Visible = True
            lblLastReview.Visible = True
            lblReviewNotes.Visible = True
            txtReviewNotes.Visible = True
        End If

        If cboReviewFreq.Text = "Once in a month" Then
            ' AddMonths clamps to the month's length, so 31 January plus one month gives the last
            ' day of February.
            dtpNextReview.Value = dtpLastReview.Value.AddMonths(1)
        End If
        If cboReviewFreq.Text = "Monthly" Then
            dtpNextReview.Value = dtpLastReview.Value.AddMonths(1)
        End If
        If cboReviewFreq.Text = "Once in a year" Then
            dtpNextReview.Value = dtpLastReview.Value.AddYears(1)
        End If
        If cboReviewFreq.Text = "Annually" Then
            dtpNextReview.Value = dtpLastReview.Value.AddYears(1)
        End If

    End Sub
    Private Sub btnOpenNCR_Click(sender As Object, e As EventArgs) Handles btnOpenNCR.Click
        OpenNCR()
    End Sub
    Private Sub btnResetNCR_Click(sender As Object, e As EventArgs) Handles btnResetNCR.Click
        ResetNCR()
    End Sub
    ''' <summary>
    ''' Runs only for a saved NCR and after a Yes confirmation. Fill executes the DELETE, and then
    ''' ResetNCR and RefreshNCR run.
    ''' </summary>
    Private Sub btnDeleteNCR_Click(sender As Object, e As EventArgs) Handles btnDeleteNCR.Click

        If NCRID <> 0 Then
            Dim sSQL As String
            If MsgBox("Are you sure you want to delete this NCR?", vbYesNo + vbQuestion, "Delete NCR?") <> vbYes Then Exit Sub

            Dim objDBConnection1 As New OleDb.OleDbConnection
            Dim objDBAdapter1 As New OleDb.OleDbDataAdapter
            Dim dt As New DataTable

            objDBConnection1.ConnectionString = ValdaviaDBCS
            sSQL = "DELETE FROM NCR WHERE ID=" & NCRID
            objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
            objDBAdapter1.Fill(dt)
            objDBAdapter1.Update(dt)
            objDBConnection1.Close()
            objDBConnection1.Dispose()
            ResetNCR()
            RefreshNCR()
        End If
    End Sub

    ''' <summary>
    ''' Looks up the job number, upper-cased on both sides, among customer jobs. It fills company,
    ''' part text as "NO NAME", quantity from PROCESSED_QTY, and the three IDs. Tables are joined on
    ''' REC_ID, but C.ID and P.ID are the values stored as NCRCoyID and NCRPartID.
    ''' </summary>
    Private Sub GetNCRJob()
        Dim sSQL As String


        sSQL = "SELECT J.ID, C.COMPANY_NAME, " _
            & "  P.PART_NO & ' ' & P.PART_NAME, J.PROCESSED_QTY, C.ID, P.ID " _
            & " FROM JOBS J, COMPANIES C, PARTS P WHERE " _
            & " J.COY_ID=C.REC_ID AND INSTR(COMPANY_TYPE,'CUSTOMER') " _
            & " AND P.REC_ID=J.PART_ID AND UCASE(JOB_NO)=?"

        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter

        Dim dt As New DataTable

        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        objDBAdapter1.SelectCommand.Parameters.AddWithValue("?", UCase(txtNCRJobNo.Text))
        objDBAdapter1.Fill(dt)

        If dt.Rows.Count > 0 Then
            NCRJID = dt.Rows(0).Item(0)
            txtNCRCompany.Text = dt.Rows(0).Item(1) + ""
            txtNCRPart.Text = dt.Rows(0).Item(2) + ""
            txtNCRQty.Text = dt.Rows(0).Item(3)
            NCRCoyID = dt.Rows(0).Item(4)
            NCRPartID = dt.Rows(0).Item(5)
        Else
            NCRCoyID = 0
            NCRPartID = 0
            NCRJID = 0
            txtNCRCompany.Text = ""
            txtNCRPart.Text = ""
            txtNCRQty.Text = ""
            MsgBox("Job not found.", vbExclamation, txtNCRJobNo.Text)
        End If

        objDBConnection1.Close()
        objDBConnection1.Dispose()
    End Sub
    ''' <summary>
    ''' Works the other way from GetNCRJob: it starts from NCRJID and fills the job number and the
    ''' linked fields. Unlike GetNCRJob, a miss here also clears the job number.
    ''' </summary>
    Private Sub GetNCRJobID()
        Dim sSQL As String


        sSQL = "SELECT J.JOB_NO, C.COMPANY_NAME, " _
         & "  P.PART_NO & ' ' & P.PART_NAME, J.PROCESSED_QTY, C.ID, P.ID " _
         & " FROM JOBS J, COMPANIES C, PARTS P WHERE " _
         & " J.COY_ID=C.REC_ID AND INSTR(COMPANY_TYPE,'CUSTOMER') " _
         & " AND P.REC_ID=J.PART_ID AND J.ID=" & NCRJID

        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter

        Dim dt As New DataTable

        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        objDBAdapter1.Fill(dt)

        If dt.Rows.Count > 0 Then

            txtNCRJobNo.Text = dt.Rows(0).Item(0) + ""
            txtNCRCompany.Text = dt.Rows(0).Item(1) + ""
            txtNCRPart.Text = dt.Rows(0).Item(2) + ""
            txtNCRQty.Text = dt.Rows(0).Item(3)
            NCRCoyID = dt.Rows(0).Item(4)
            NCRPartID = dt.Rows(0).Item(5)
        Else
            NCRCoyID = 0
            NCRPartID = 0
            NCRJID = 0
            txtNCRCompany.Text = ""
            txtNCRPart.Text = ""
            txtNCRQty.Text = ""
            MsgBox("Job not found.", vbExclamation, txtNCRJobNo.Text)
            txtNCRJobNo.Text = ""
        End If

        objDBConnection1.Close()
        objDBConnection1.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the name for NCRCoyID by C.ID. There is no customer-type filter, so supplier names
    ''' resolve too. A miss resets NCRCoyID to 0.
    ''' </summary>
    Private Sub GetNCRCompany()
        Dim sSQL As String


        sSQL = "SELECT C.COMPANY_NAME " _
            & " FROM  COMPANIES C WHERE " _
            & " C.ID=" & NCRCoyID

        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter

        Dim dt As New DataTable

        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        objDBAdapter1.Fill(dt)

        If dt.Rows.Count > 0 Then

            txtNCRCompany.Text = dt.Rows(0).Item(0) + ""
        Else
            NCRCoyID = 0
            txtNCRCompany.Text = ""
        End If

        objDBConnection1.Close()
        objDBConnection1.Dispose()
    End Sub
    ''' <summary>
    ''' Shows NCRPartID as "NO NAME", the layout GetPartID matches. A miss resets NCRPartID to 0.
    ''' </summary>
    Private Sub GetNCRPart()
        Dim sSQL As String


        sSQL = "SELECT P.PART_NO, P.PART_NAME " _
            & " FROM  PARTS P WHERE " _
            & " P.ID=" & NCRPartID

        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter

        Dim dt As New DataTable

        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        objDBAdapter1.Fill(dt)

        If dt.Rows.Count > 0 Then

            txtNCRPart.Text = dt.Rows(0).Item(0) + " " & dt.Rows(0).Item(1) + ""
        Else
            NCRPartID = 0
            txtNCRPart.Text = ""
        End If

        objDBConnection1.Close()
        objDBConnection1.Dispose()
    End Sub

    Private Sub txtNCRJobNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNCRJobNo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) And Len(txtNCRJobNo.Text) > 6 Then
            ' Replaces the Enter key with a null character so the text box does not act on it,
            ' then looks the job up.
            e.KeyChar = vbNullChar

            txtNCRJobNo.Text = UCase(txtNCRJobNo.Text)

            'GET COMPANY AND PART
            GetNCRJob()


        End If
    End Sub
    Private Sub txtNCRJobNo_TextChanged(sender As Object, e As EventArgs) Handles txtNCRJobNo.TextChanged


    End Sub
    Private Sub txtNCRNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNCRNo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Enter in the NCR number box opens that report.
            e.KeyChar = vbNullChar
            OpenNCR()
        End If
    End Sub
    Private Sub txtNCRNo_TextChanged(sender As Object, e As EventArgs) Handles txtNCRNo.TextChanged

    End Sub
    Private Sub btnEditNCR_Click(sender As Object, e As EventArgs) Handles btnEditNCR.Click
        If dgvNCR.Rows.Count = 0 Then Exit Sub
        ' Val of the first cell gives the NCR ID. Text that is not numeric gives 0.
        NCRID = Val(dgvNCR.CurrentRow.Cells(0).Value)
        txtNCRNo.Text = NCRID
        OpenNCR()
        tabNCRMain.SelectTab(0)
    End Sub
    Private Sub lstFind_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFind.SelectedIndexChanged

    End Sub
    Private Sub lblCloseFind_Click(sender As Object, e As EventArgs) Handles lblCloseFind.Click
        pnlFind.Visible = False
    End Sub

    ''' <summary>
    ''' Checking stamps last review with the current time and recomputes next review, using the same
    ''' frequency rules as cboReviewFreq_TextChanged. Unchecking changes nothing.
    ''' </summary>
    Private Sub chkReview_CheckedChanged(sender As Object, e As EventArgs) Handles chkReview.CheckedChanged

        If chkReview.Checked = True Then
            dtpLastReview.Value = Now

            If cboReviewFreq.Text = "Once in a month" Then
                dtpNextReview.Value = dtpLastReview.Value.AddMonths(1)
            End If
            If cboReviewFreq.Text = "Monthly" Then
                dtpNextReview.Value = dtpLastReview.Value.AddMonths(1)
            End If
            If cboReviewFreq.Text = "Once in a year" Then
                dtpNextReview.Value = dtpLastReview.Value.AddYears(1)
            End If
            If cboReviewFreq.Text = "Annually" Then
                dtpNextReview.Value = dtpLastReview.Value.AddYears(1)
            End If
        End If
    End Sub

    Private Sub cboReviewFreq_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReviewFreq.SelectedIndexChanged

    End Sub

    Private Sub btnAttachNewDocument_Click(sender As Object, e As EventArgs) Handles btnAttachNewDocument.Click

        ' Documents are tied to a saved NCR, so NCRID must be non-zero before one can be attached.
        If NCRID = 0 Then
            MsgBox("You need to create an NCR first then attach documents. Click Save and " _
                & "try again.", vbExclamation, "Attach Document")
            Exit Sub
        End If
        ResetDocuments()
        filAttachedDocuments.InitialDirectory = ServerPath
        filAttachedDocuments.ShowDialog()
        ' Mono gives the file with "/" folders; the checks below read it as ServerPath and "\" folders.
        filAttachedDocuments.FileName = Replace(Replace(filAttachedDocuments.FileName, "/", "\"), Replace(ServerPath, "/", "\"), ServerPath)
        ' An empty file name after the dialog skips everything below.
        If filAttachedDocuments.FileName <> "" Then
            ' The file must lie under ServerPath, because only the part after ServerPath is stored
            ' in txtDocumentPath.
            If InStr(filAttachedDocuments.FileName, ServerPath) = 0 Then
                MsgBox("The attcehed document file path must include '" & ServerPath & "'", vbExclamation, "Attached Documents")
                Exit Sub
            End If
            Dim AttachedFileName As String = ""
            Dim DocumentFileName As String = ""
            AttachedFileName = filAttachedDocuments.FileName
            ' Names containing an apostrophe are rejected outright and not escaped.
            If InStr(AttachedFileName, "'") <> 0 Then
                MsgBox("This file name contains a charactor (') that is not compatible with the database system." & vbNewLine & "Either rename the file or select another file", _
                    vbExclamation, "Document File")
                AttachedFileName = ""
                Exit Sub
            End If

            ' showing the file name without the path
            Dim iLen As Short
            Dim iStart As Short
            iLen = Len(AttachedFileName)
            iStart = 0
            Dim intFor As Short
            ' Scans from the end for the last "\", so iStart points just after it. For a path
            ' ending in \NCR\a.pdf, DocumentFileName becomes a.pdf.
            For intFor = iLen To 1 Step -1
                If Mid(AttachedFileName, intFor, 1) = "\" And iStart = 0 Then
                    iStart = intFor + 1
                    Exit For
                End If
            Next intFor
            DocumentFileName = Mid(AttachedFileName, iStart, iLen + 1 - iStart)

            txtDocument.Text = DocumentFileName
            ' Removing ServerPath and then the file name leaves the relative folder. With
            ' ServerPath S:\Data\ and file S:\Data\NCR\a.pdf, the folder is NCR\.
            txtDocumentPath.Text = Replace(AttachedFileName, ServerPath, "")
            txtDocumentPath.Text = Replace(txtDocumentPath.Text, DocumentFileName, "")
            pnlAttachedDocuments.Visible = True
            btnAddUpdateDocument.Text = "Add"
        End If
    End Sub
End Class
