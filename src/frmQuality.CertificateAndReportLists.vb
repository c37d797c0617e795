Imports System.Data.OleDb

Partial Public Class frmQuality
    Inherits System.Windows.Forms.Form

#Region "Certificates"

    Private Sub GetCertificateCustomers()
        Dim CustSQL As String
        Dim CustCN As OleDbConnection
        Dim CustDA As OleDbDataAdapter
        Dim CustDT As DataTable

        ' The grid is cleared before the query runs, so repeated calls never stack rows, and it
        ' stays empty when no customer has a waiting batch.
        dgvCustomers.Rows.Clear()

        ' Customers with at least one batch waiting for a certificate. Grid cells: 0 REC_ID, 1 tick
        ' ("0"/"1"), 2 name, 3 on stop (1 = on stop).
        CustSQL = "SELECT DISTINCT(C.REC_ID), 0, C.COMPANY_NAME, C.ON_STOP " & _
            " FROM COMPANIES C, JOBS J, BATCH B " & _
            " WHERE J.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " & _
            " AND B.JOB_ID=J.REC_ID AND J.COFC=1 AND B.CERT_ID=0 " & _
            " AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 " & _
            " ORDER BY C.COMPANY_NAME"

        CustCN = New OleDbConnection
        CustDA = New OleDbDataAdapter
        CustDT = New DataTable
        CustCN.ConnectionString = ValdaviaDBCS
        ' The connection is opened here and stays open through the Fill, so it must be closed
        ' below.
        CustCN.Open()
        CustDA = New OleDbDataAdapter(CustSQL, CustCN)
        CustDA.Fill(CustDT)

        For CustLoop = 0 To CustDT.Rows.Count - 1
            ' Appending "" turns a null name into an empty string, and Val of a null ON_STOP gives
            ' 0. CustomerSelected compares cell 3 with 1, so a missing flag counts as not on stop.
            ' The tick cell starts as the text "0", which MCSave reads through CBool as unticked.
            dgvCustomers.Rows.Add(CustDT.Rows(CustLoop).Item(0), "0", CustDT.Rows(CustLoop).Item(2) & "", Val(CustDT.Rows(CustLoop).Item(3) & ""))
        Next

        CustCN.Close()
        CustCN.Dispose()
    End Sub

    Private Sub GetCertMJCs()
        Dim MJCSQL As String
        Dim MJCCN As OleDbConnection
        Dim MJCDA As OleDbDataAdapter
        Dim MJCDT As DataTable

        ' This list replaces the customer list in the same grid when MJCCert is not 0. MJCSelected
        ' then reads cell 3 as CoyRecID, and GetBatches and GetMJCDetails read cell 0.
        dgvCustomers.Rows.Clear()

        ' One row per multi-job card with batches waiting for a certificate. Grid cells: 0 MJC
        ' ("00087"), 1 tick, 2 customer name, 3 customer REC_ID.
        MJCSQL = "SELECT DISTINCT(J.MJC), 0, C.COMPANY_NAME, C.REC_ID " & _
            " FROM JOBS J, COMPANIES C, BATCH B " & _
            " WHERE J.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " & _
            " AND B.JOB_ID=J.REC_ID AND J.COFC=1 AND B.CERT_ID=0 " & _
            " AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 AND J.MJC>0 " & _
            " ORDER BY J.MJC"

        MJCCN = New OleDbConnection
        MJCDA = New OleDbDataAdapter
        MJCDT = New DataTable
        MJCCN.ConnectionString = ValdaviaDBCS
        MJCCN.Open()
        MJCDA = New OleDbDataAdapter(MJCSQL, MJCCN)
        MJCDA.Fill(MJCDT)

        For MJCLoop = 0 To MJCDT.Rows.Count - 1
            ' The MJC is padded to five digits, for example 87 becomes "00087". GetBatches and
            ' GetMJCDetails read it back with Val as 87.
            dgvCustomers.Rows.Add(Format(MJCDT.Rows(MJCLoop).Item(0), "00000"), "0", MJCDT.Rows(MJCLoop).Item(2) & "", MJCDT.Rows(MJCLoop).Item(3))
        Next

        MJCCN.Close()
        MJCCN.Dispose()
    End Sub

    ''' <summary>
    ''' The number shown is only a preview. CreateCertificate reads MAX(CERT_ID) again at save time,
    ''' so a certificate saved elsewhere in between gives the saved one a higher number than shown.
    ''' </summary>
    Private Sub GetNextCertificateNo()
        Dim NextSQL As String
        Dim NextCN As OleDbConnection
        Dim NextDA As OleDbDataAdapter
        Dim NextDT As DataTable
        Dim NextNo As Long

        NextSQL = "SELECT MAX(CERT_ID) FROM CERTIFICATES"
        NextCN = New OleDbConnection
        NextDA = New OleDbDataAdapter
        NextDT = New DataTable
        NextCN.ConnectionString = ValdaviaDBCS
        NextDA = New OleDbDataAdapter(NextSQL, NextCN)
        ' The connection is never opened here. The adapter opens it for the Fill and closes it
        ' again, so the Close below has nothing left to do.
        NextDA.Fill(NextDT)

        ' The same rule as CreateCertificate: an empty table gives 1, otherwise the highest plus one.
        If NextDT.Rows(0).Item(0) Is DBNull.Value Then
            NextNo = 1
        Else
            NextNo = NextDT.Rows(0).Item(0) + 1
        End If

        NextCN.Close()
        NextCN.Dispose()

        ' For example, a highest CERT_ID of 41 gives 42, which is shown as "00042".
        txtCertificateNo.Text = Format(NextNo, "00000")
    End Sub

    Private Sub GetBatches()
        Dim BatchSQL As String
        Dim BatchCN As OleDbConnection
        Dim BatchDA As OleDbDataAdapter
        Dim BatchDT As DataTable
        ' VB array bounds are inclusive, so this gives 29 slots, 0 to 28, one for each grid
        ' column. The array is reused for every row, and each slot is assigned again on every
        ' pass.
        Dim BatchCells(28) As Object

        dgvBatches.Rows.Clear()

        ' With no customer chosen there is nothing to list, but the selected count is still
        ' refreshed for the empty grid.
        If CoyRecID = 0 Then
            GetSelectedCount()
            Exit Sub
        End If

        ' A new certificate lists the customer's uncertified batches. An opened certificate also
        ' lists its own batches, which come back ticked.
        BatchSQL = "SELECT B.REC_ID, B.BATCH_NO, B.BATCH_DATE, B.BATCH_QTY, J.UNITS, " & _
            " P.PART_NO, P.PART_NAME, J.MJC, O.ORDER_NO, J.BATCH_NO, J.SERIAL_NO, " & _
            " J.RELEASE_NO, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, B.BATCH_TEXT1, " & _
            " B.BATCH_TEXT2, J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, " & _
            " J.TEXT_LINE6, B.CERT_ID, B.DISPATCH_ID, J.PART_ISS, J.PRIORITY_TEXT, J.DELAYED " & _
            " FROM BATCH B, JOBS J, SPECIFICATIONS S, PARTS P, ORDERS O, FINISH F " & _
            " WHERE B.JOB_ID=J.REC_ID AND F.REC_ID=J.FINISH_ID AND J.SPECIFICATION_ID=S.REC_ID " & _
            " AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.PART_ID=P.REC_ID " & _
            " AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 AND J.COFC=1 AND J.COY_ID=" & CoyRecID

        If CertRecID > 0 Then
            ' For example, with CertRecID 42 this adds "AND (B.CERT_ID=0 OR B.CERT_ID=42)", so
            ' batches on other certificates stay hidden.
            BatchSQL = BatchSQL & " AND (B.CERT_ID=0 OR B.CERT_ID=" & CertRecID & ")"
        Else
            BatchSQL = BatchSQL & " AND B.CERT_ID=0"
        End If

        ' Multi-job card filter: the chosen MJC in the drop-down, or the MJC row picked in MJC mode.
        If MJCCert = 0 Then
            ' Val turns the padded drop-down text back into a number, so "00087" filters on
            ' J.MJC=87. An empty box adds no MJC filter.
            If cboMJC.Text <> "" Then BatchSQL = BatchSQL & " AND J.MJC=" & Val(cboMJC.Text)
        Else
            ' If no MJC row is current, the batches are not filtered by MJC.
            If dgvCustomers.CurrentRow IsNot Nothing Then BatchSQL = BatchSQL & " AND J.MJC=" & Val(dgvCustomers.CurrentRow.Cells(0).Value)
        End If

        BatchSQL = BatchSQL & " ORDER BY B.REC_ID"

        BatchCN = New OleDbConnection
        BatchDA = New OleDbDataAdapter
        BatchDT = New DataTable
        BatchCN.ConnectionString = ValdaviaDBCS
        BatchCN.Open()
        BatchDA = New OleDbDataAdapter(BatchSQL, BatchCN)
        BatchDA.Fill(BatchDT)

        ' The tick cell is set after the other cells, because it depends on cell 24, the CERT_ID
        ' that the copy loop has just written.
        For BatchLoop = 0 To BatchDT.Rows.Count - 1
            ' Every cell is stored as text, because PrintStuff joins the cells with + "". Grid cell
            ' N holds query column N-1 up to cell 24 (CERT_ID); 25 is the delivery number or "NO",
            ' 26 PART_ISS, 27 PRIORITY_TEXT, 28 DELAYED.
            For CellLoop = 1 To 24
                BatchCells(CellLoop) = BatchDT.Rows(BatchLoop).Item(CellLoop - 1) & ""
            Next
            ' Cell 3 holds the batch date. A real date is reformatted with SDF, and anything else
            ' keeps the text from the loop, so a null date shows as an empty cell.
            If IsDate(BatchDT.Rows(BatchLoop).Item(2)) Then BatchCells(3) = Format(CDate(BatchDT.Rows(BatchLoop).Item(2)), SDF)
            If Val(BatchDT.Rows(BatchLoop).Item(24) & "") > 0 Then
                ' For example, DISPATCH_ID 312 shows as "00312", while 0 or null shows "NO".
                BatchCells(25) = Format(Val(BatchDT.Rows(BatchLoop).Item(24) & ""), "00000")
            Else
                BatchCells(25) = "NO"
            End If
            BatchCells(26) = BatchDT.Rows(BatchLoop).Item(25) & ""
            BatchCells(27) = BatchDT.Rows(BatchLoop).Item(26) & ""
            BatchCells(28) = BatchDT.Rows(BatchLoop).Item(27) & ""
            ' Batches already on this certificate are ticked.
            If CertRecID > 0 And Val(BatchCells(24)) = CertRecID Then
                BatchCells(0) = "1"
            Else
                BatchCells(0) = "0"
            End If
            dgvBatches.Rows.Add(BatchCells)
        Next

        BatchCN.Close()
        BatchCN.Dispose()

        ' Column 1 holds B.REC_ID. It is hidden but still read by ICSave to know which batch to
        ' update.
        dgvBatches.Columns(1).Visible = False
        dgvBatches.Columns(2).Width = 90
        dgvBatches.Columns(3).Width = 80
        dgvBatches.Columns(4).Width = 50
        dgvBatches.Columns(5).Width = 80
        dgvBatches.Columns(6).Width = 100
        dgvBatches.Columns(8).Width = 60
        dgvBatches.Columns(9).Width = 70
        dgvBatches.Columns(10).Width = 80
        ' Column 8 holds J.MJC (query column 7), which is shown only when MJCMode is 1.
        If MJCMode = 1 Then
            dgvBatches.Columns(8).Visible = True
        Else
            dgvBatches.Columns(8).Visible = False
        End If

        ' GetSelectedCount runs on both exit paths, so the count always matches the grid.
        GetSelectedCount()
    End Sub

    ''' <summary>
    ''' The result table is bound directly to the grid. ICSave and the date picker call this again
    ''' to redraw the list.
    ''' </summary>
    Private Sub RefreshCertificates()
        Dim RefreshSQL As String
        Dim RefreshCN As OleDbConnection
        Dim RefreshDA As OleDbDataAdapter
        Dim RefreshDT As DataTable

        ' Column order is read by btnEditCertificate_Click: 0 number, 1 date, 2 customer, 3 text,
        ' 4 notes, 5 customer REC_ID, 6 DITS, 7 printed, 8 user, 9 signature, 10 stamp, 11 release.
        RefreshSQL = "SELECT FORMAT(T.CERT_ID,'00000') AS 'COFC', T.CERT_DATE AS 'DATE', C.COMPANY_NAME AS 'CUSTOMER', " & _
            " T.CERT_TEXT AS 'CERTIFICATE TEXT', T.NOTES AS 'NOTES', C.REC_ID, T.DITS, " & _
            " IIF(T.PRINTED=1,'YES','NO') AS 'PRINTED', T.USERNAME, T.SIGNATURE, T.STAMP, T.RELEASE_TEXT " & _
            " FROM CERTIFICATES T, COMPANIES C " & _
            " WHERE T.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' "

        ' Show all lists every certificate; otherwise those dated on or after the picker's day.
        If chkShowAll.Checked = False Then
            ' The ? is positional. Its value is bound below only when this clause was added, so
            ' the SQL and the parameter list always agree.
            RefreshSQL = RefreshSQL & " AND T.CERT_DATE>=? "
        End If
        RefreshSQL = RefreshSQL & " ORDER BY T.CERT_ID DESC"

        RefreshCN = New OleDbConnection
        RefreshDA = New OleDbDataAdapter
        RefreshDT = New DataTable
        RefreshCN.ConnectionString = ValdaviaDBCS
        RefreshDA = New OleDbDataAdapter(RefreshSQL, RefreshCN)
        If chkShowAll.Checked = False Then
            ' .Date drops the time of day. With the picker at 14:30, certificates from midnight of
            ' that day onward are still listed.
            RefreshDA.SelectCommand.Parameters.AddWithValue("@CERT_DATE", dtpCertificateDate.Value.Date)
        End If
        RefreshDA.Fill(RefreshDT)
        ' The grid's columns exist only after binding, so the widths and visibility below must be
        ' set after this line.
        dgvCertificates.DataSource = RefreshDT

        RefreshCN.Close()
        RefreshCN.Dispose()

        dgvCertificates.Columns(0).Width = 50
        dgvCertificates.Columns(1).Width = 110
        dgvCertificates.Columns(2).Width = 250
        dgvCertificates.Columns(3).Width = 250
        dgvCertificates.Columns(4).Width = 200
        dgvCertificates.Columns(5).Visible = False
        dgvCertificates.Columns(6).Visible = False
        dgvCertificates.Columns(7).Width = 60
        dgvCertificates.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvCertificates.Columns(8).Width = 100
        dgvCertificates.Columns(9).Visible = False
        dgvCertificates.Columns(10).Visible = False
        dgvCertificates.Columns(11).Width = 150
    End Sub

    Private Sub SearchRecord()
        Dim SearchSQL As String
        Dim SearchCN As OleDbConnection
        Dim SearchDA As OleDbDataAdapter
        Dim SearchDT As DataTable

        ' The same columns as RefreshCertificates. The digits typed may sit anywhere in the
        ' five-digit number, so "12" finds certificate 120 as "00120".
        SearchSQL = "SELECT FORMAT(T.CERT_ID,'00000') AS 'COFC', T.CERT_DATE AS 'DATE', C.COMPANY_NAME AS 'CUSTOMER', " & _
            " T.CERT_TEXT AS 'CERTIFICATE TEXT', T.NOTES AS 'NOTES', C.REC_ID, T.DITS, " & _
            " IIF(T.PRINTED=1,'YES','NO') AS 'PRINTED', T.USERNAME, T.SIGNATURE, T.STAMP, T.RELEASE_TEXT " & _
            " FROM CERTIFICATES T, COMPANIES C " & _
            " WHERE T.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " & _
            " AND INSTR(FORMAT(T.CERT_ID,'00000'),?) " & _
            " ORDER BY T.CERT_ID DESC"

        SearchCN = New OleDbConnection
        SearchDA = New OleDbDataAdapter
        SearchDT = New DataTable
        SearchCN.ConnectionString = ValdaviaDBCS
        SearchDA = New OleDbDataAdapter(SearchSQL, SearchCN)
        ' The typed text is bound as a parameter, so quotes in it cannot alter the SQL.
        SearchDA.SelectCommand.Parameters.AddWithValue("@Search", txtSearch.Text)
        SearchDA.Fill(SearchDT)
        dgvCertificates.DataSource = SearchDT

        SearchCN.Close()
        SearchCN.Dispose()

        dgvCertificates.Columns(0).Width = 50
        dgvCertificates.Columns(1).Width = 110
        dgvCertificates.Columns(2).Width = 250
        dgvCertificates.Columns(3).Width = 250
        dgvCertificates.Columns(4).Width = 200
        dgvCertificates.Columns(5).Visible = False
        dgvCertificates.Columns(6).Visible = False
        dgvCertificates.Columns(7).Width = 60
        dgvCertificates.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvCertificates.Columns(8).Width = 100
        dgvCertificates.Columns(9).Visible = False
        dgvCertificates.Columns(10).Visible = False
        dgvCertificates.Columns(11).Width = 150
    End Sub

    Private Sub ResetCertificate()
        ' Back to a new certificate: no customer, no certificate record, and the next number.
        CertRecID = 0
        CoyRecID = 0
        ToEdit = 0
        Printed = False

        txtCustomer.Text = ""
        txtAddL1.Text = ""
        txtAddL2.Text = ""
        txtAddL3.Text = ""
        txtTown.Text = ""
        txtCounty.Text = ""
        txtPostCode.Text = ""
        txtCountry.Text = ""
        txtAccNo.Text = ""
        txtEmail.Text = ""
        txtSendEmail.Text = ""
        txtStrapline.Text = ""
        txtStrapline.Visible = False
        chkStrapline.Checked = False
        chkStrapline.Visible = False
        txtCustomerNotes.Text = ""
        pnlCustomerNotes.Visible = False
        txtCertificateText.Text = ""
        txtCertificateNotes.Text = ""
        cboRelease.Text = ""
        cboMJC.Text = ""
        cboFAO.Items.Clear()
        cboFAO.Text = ""
        chkAddAllBatches.Checked = False

        dgvBatches.Rows.Clear()
        dgvCustomers.Visible = True
        If MJCCert = 0 Then
            ' MJCCert decides which list fills dgvCustomers, and dgvCustomers_CellClick uses the
            ' same flag to interpret the rows.
            GetCertificateCustomers()
        Else
            GetCertMJCs()
        End If

        ' OriginalDate holds the same text as the date box. If the user leaves the date alone,
        ' CreateCertificate replaces it with the time of saving.
        txtCertificateDate.Text = Now
        OriginalDate = txtCertificateDate.Text
        txtDC.Text = DocumentChar
        ' The number is fetched after the fields are cleared, so a new certificate always shows
        ' the next free number.
        GetNextCertificateNo()
        GetSelectedCount()

        btnSaveCertificate.Enabled = True
        ' Printing before saving is allowed only when print preview is ticked.
        btnPrintCertificate.Enabled = chkPrintPreview.Checked
        btnEmailPDF.Enabled = False
        btnEditCertificate.Enabled = False
        btnCertAtt.Enabled = False
        btnCertAtt.Text = "Attachments (0)"

        ' An opened certificate may have shown its original user; the current user comes back.
        If User <> "" Then GetUserSignStamp()
    End Sub

#End Region

#Region "Reports"

    ''' <summary>
    ''' Column 0 is MEMOS.ID, read by dgvReports_Click and GetReportDetails.
    ''' </summary>
    Private Sub RefreshReports()
        Dim sSQL As String

        ' Reports since the chosen day, of the chosen type, or of all three report types when none
        ' is chosen. Column 0 is MEMOS.ID, read by dgvReports_Click and GetReportDetails.
        sSQL = "SELECT M.ID, M.MEMO_DATE AS 'DATE', M.MEMO_TYPE AS 'TYPE', M.MEMO_SUBJECT AS 'SUBJECT', " _
            & " M.MEMO_BY AS 'BY', M.QTY, M.END_DATE AS 'EXPIRES', M.NOTES " _
            & " FROM MEMOS M WHERE M.MEMO_DATE>=? "
        If txtReportType.Text <> "" Then
            sSQL = sSQL & " AND M.MEMO_TYPE=? "
        Else
            sSQL = sSQL & " AND (M.MEMO_TYPE='INSPECTION' OR M.MEMO_TYPE='AUDIT' OR M.MEMO_TYPE='TEST') "
        End If
        sSQL = sSQL & " ORDER BY M.ID DESC"

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        oleCon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(sSQL, oleCon)
        ' OleDb binds by position, so the date must be added before the type, matching the order
        ' of the ? marks.
        da.SelectCommand.Parameters.AddWithValue("?", dtpReports.Value.Date)
        If txtReportType.Text <> "" Then
            da.SelectCommand.Parameters.AddWithValue("?", txtReportType.Text)
        End If
        da.Fill(dt)
        dgvReports.DataSource = dt

        oleCon.Close()
        oleCon.Dispose()

        dgvReports.Columns(0).Width = 50
        dgvReports.Columns(1).Width = 110
        dgvReports.Columns(2).Width = 80
        dgvReports.Columns(3).Width = 250
        dgvReports.Columns(4).Width = 100
        dgvReports.Columns(5).Width = 50
        dgvReports.Columns(6).Width = 80
        dgvReports.Columns(7).Width = 250
    End Sub

    Private Sub GetReportDetails()
        Dim sSQL As String

        ' A ReportIDNo of 0 tells btnEditReport_Click that nothing was loaded.
        If dgvReports.Rows.Count = 0 OrElse dgvReports.CurrentRow Is Nothing Then
            ReportIDNo = 0
            Exit Sub
        End If

        sSQL = "SELECT ID, MEMO_DATE, COY_ID, PART_ID, JOB_ID, MEMO_BY, MEMO_TYPE, MEMO_SUBJECT, NOTES, QTY, ALERT_USERS, END_DATE " _
            & " FROM MEMOS WHERE ID=" & Val(dgvReports.CurrentRow.Cells(0).Value)

        Dim oleCon As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        oleCon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(sSQL, oleCon)
        da.Fill(dt)

        ' The connection is closed on this early exit too, because the rest of the method, which
        ' would close it, is skipped.
        If dt.Rows.Count = 0 Then
            ReportIDNo = 0
            oleCon.Close()
            oleCon.Dispose()
            Exit Sub
        End If

        ' The type goes first, because the radio handlers clear the expiry, alert and attachment
        ' state that is loaded after them.
        Select Case dt.Rows(0).Item(6) & ""
            Case "INSPECTION"
                radInspection.Checked = True
            Case "AUDIT"
                radNonConformanceReport.Checked = True
            Case "TEST"
                radTest.Checked = True
        End Select

        ' For example, ID 7 is shown as "00007".
        ReportIDNo = dt.Rows(0).Item(0)
        txtReportNo.Text = Format(ReportIDNo, "00000")
        txtReportDate.Text = dt.Rows(0).Item(1) & ""
        ReportCoyID = Val(dt.Rows(0).Item(2) & "")
        ReportPartRecID = Val(dt.Rows(0).Item(3) & "")
        ReportJobRecID = Val(dt.Rows(0).Item(4) & "")
        txtReportUser.Text = dt.Rows(0).Item(5) & ""
        txtSubject.Text = dt.Rows(0).Item(7) & ""
        txtReport.Text = dt.Rows(0).Item(8) & ""
        ' Val turns a null QTY into 0.
        txtQty.Text = Val(dt.Rows(0).Item(9) & "")
        ' Only the value 1 ticks the alert box, so null or any other value leaves it unticked.
        chkAlert.Checked = (Val(dt.Rows(0).Item(10) & "") = 1)
        ' A stored expiry date ticks the box and sets the picker. Without one the picker keeps its
        ' previous value and only the box is unticked.
        If IsDate(dt.Rows(0).Item(11)) Then
            chkExpire.Checked = True
            dtpExpire.Value = CDate(dt.Rows(0).Item(11))
        Else
            chkExpire.Checked = False
        End If

        ' Names for the stored customer, part and job, in the forms the type-ahead boxes use.
        txtCustomerName.Text = ""
        txtCustomerAccNo.Text = ""
        txtPart.Text = ""
        txtJobNo.Text = ""

        ' A fresh table is used for each lookup so the columns of the previous query do not mix
        ' in. The adapter opens and closes the shared connection for each Fill.
        dt = New DataTable
        ' An ID of 0 matches no company, so the name and account boxes stay empty.
        da = New OleDbDataAdapter("SELECT COMPANY_NAME, ACC_REF FROM COMPANIES WHERE REC_ID=" & ReportCoyID, oleCon)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            txtCustomerName.Text = dt.Rows(0).Item(0) & ""
            txtCustomerAccNo.Text = dt.Rows(0).Item(1) & ""
        End If

        dt = New DataTable
        da = New OleDbDataAdapter("SELECT PART_REF, PART_NO, PART_NAME FROM PARTS WHERE REC_ID=" & ReportPartRecID, oleCon)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            ' The three part fields are joined with single spaces, for example "REF PN NAME".
            txtPart.Text = dt.Rows(0).Item(0) & " " & dt.Rows(0).Item(1) & " " & dt.Rows(0).Item(2)
        End If

        dt = New DataTable
        da = New OleDbDataAdapter("SELECT JOB_NO FROM JOBS WHERE REC_ID=" & ReportJobRecID, oleCon)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            txtJobNo.Text = dt.Rows(0).Item(0) & ""
        End If

        oleCon.Close()
        oleCon.Dispose()

        ' Job history is loaded only when the report names a part. Otherwise the grid is unbound
        ' so the previous report's history does not remain.
        If ReportPartRecID > 0 Then
            GetPartLastJobData()
        Else
            dgvJobHistory.DataSource = Nothing
        End If

        ' This runs last because it reads the ReportIDNo set above.
        GetRecordAttachments()
    End Sub

    Private Sub GetRecordAttachments()
        ' A report's attachments hang off its MEMOS.ID under the report type, as btnAttachments
        ' passes them to frmAttachments.
        AttRecId = ReportIDNo
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If

        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim AttCount As Int16 = 0

        cn.ConnectionString = ValdaviaDBCS
        ' COUNT always returns exactly one row, even when nothing matches, so Rows(0) below is
        ' always there. The report type text is bound as ATTCODE.
        da = New OleDbDataAdapter("SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE=? AND REC_ID=" & AttRecId, cn)
        da.SelectCommand.Parameters.AddWithValue("?", txtReportType.Text)
        da.Fill(dt)
        ' Adding 0 makes the count a number. With no matches the button reads "Attachments (0)".
        AttCount = dt.Rows(0).Item(0) + 0
        btnAttachments.Text = "Attachments (" & AttCount & ")"

        cn.Close()
        cn.Dispose()
    End Sub

#End Region

#Region "NCR"

    Private Sub GetNCRTypes()
        ' The list is cleared first so repeated calls do not duplicate entries.
        cboNCRType.Items.Clear()
        Dim SelectCmd As String
        ' LEN>0 drops empty types. A null type gives a null length and is dropped too.
        SelectCmd = "SELECT DISTINCT(NCR_TYPE) FROM NCR WHERE LEN(NCR_TYPE)>0 ORDER BY NCR_TYPE"

        Dim cn5 As New OleDbConnection
        Dim dscmd5 As New OleDbDataAdapter
        Dim ds5 As New DataTable
        cn5.ConnectionString = ValdaviaDBCS
        cn5.Open()
        dscmd5 = New OleDbDataAdapter(SelectCmd, cn5)
        dscmd5.Fill(ds5)
        For i As Integer = 0 To ds5.Rows.Count - 1
            cboNCRType.Items.Add(ds5.Rows(i).Item(0) & "")
        Next
        cn5.Close()
        cn5.Dispose()
    End Sub

    Private Sub FindCompany()
        ' The list is cleared before the empty-text check, so clearing the search box also empties
        ' the results.
        lstFind.Items.Clear()

        Dim sSQL As String
        If txtFind.Text = "" Then Exit Sub
        Dim bFilter As Boolean = True
        Dim FindType As String

        ' The radio buttons choose between customers and suppliers.
        If radCust.Checked = True Then
            FindType = "CUSTOMER"
        Else
            FindType = "SUPPLIER"
        End If

        ' FindType comes only from the two fixed words above. INSTR matches any COMPANY_TYPE
        ' containing the word, and a nonzero INSTR on the name means it contains the typed text,
        ' so "ACME" finds every name containing ACME.
        sSQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES WHERE INSTR(COMPANY_TYPE,'" & FindType & "')" _
            & " AND INSTR(COMPANY_NAME,?) ORDER BY COMPANY_NAME"

        ' "*" lists every company of the chosen type.
        If txtFind.Text = "*" Then
            sSQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES WHERE INSTR(COMPANY_TYPE,'" & FindType & "')" _
                & " ORDER BY COMPANY_NAME"
            bFilter = False
        End If

        Dim objDBConnection1 As New OleDb.OleDbConnection
        Dim objDBAdapter1 As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        objDBConnection1.ConnectionString = ValdaviaDBCS
        objDBAdapter1 = New OleDb.OleDbDataAdapter(sSQL, objDBConnection1)
        If bFilter Then
            ' The typed text is bound only for the filtered query, because the "*" query has no ?
            ' mark.
            objDBAdapter1.SelectCommand.Parameters.AddWithValue("?", txtFind.Text)
        End If
        objDBAdapter1.Fill(dt)

        For Index As Integer = 0 To dt.Rows.Count - 1
            lstFind.Items.Add(dt.Rows(Index).Item(0) & "")
        Next

        objDBConnection1.Close()
        objDBConnection1.Dispose()
    End Sub

#End Region

End Class
