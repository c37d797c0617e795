' Saves a job booking from the order-processing form and keeps related records in step with it:
' job numbering in SETTINGS, multi-job cards, price book entries, batch certificate flags, and
' part lookups by typed text. AddEditBookIn is the central routine; it chooses insert or update
' from JobID and JobRecID, builds one SQL statement from the form's controls and shared form
' fields, and runs it. It then calls the helpers that depend on the saved job. Each method opens
' its own OleDb connection on the shared connection string and disposes it afterwards. Results
' pass between methods through form-level fields such as JobRecID, PartRecID and MJCRecID.
Imports ADODB
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Drawing.Text
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Drawing
Imports System.Data.SqlClient

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    Private Sub GetMJCInfo()
        ' In "PART" mode the card is found through any job for the current part, and ORDER BY M.ID
        ' DESC puts the newest card in row 0. Otherwise the card comes straight from MJCRecID.
        If GetMJCMode = "PART" Then
            SQL = "SELECT M.ID, M.MJC_TEXT, M.NOTES FROM MULTI_JOBCARD M, JOBS J " &
                " WHERE J.MJC=M.MJC AND " &
                "J.PART_ID=" & PartRecID & " ORDER BY M.ID DESC"
        Else
            SQL = "SELECT M.ID, M.MJC_TEXT, M.NOTES FROM MULTI_JOBCARD M " &
                " WHERE M.MJC=" & MJCRecID
        End If

        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataTable As New DataTable
        ' The connection is never opened here; OleDbDataAdapter.Fill opens a closed connection
        ' itself and closes it again when it finishes.
        OleDbConn.ConnectionString = ValdaviaDBCS

        OleDbAdapter = New OleDbDataAdapter(SQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataTable)
        If OleDbDataTable.Rows.Count > 0 Then
            ' Only blank boxes are filled, so text the user has already typed into either box is
            ' kept.
            If txtMJC1.Text = "" Then
                txtMJC1.Text = OleDbDataTable.Rows(0).Item(1) + ""
            End If
            If txtMJC2.Text = "" Then
                txtMJC2.Text = OleDbDataTable.Rows(0).Item(2) + ""
            End If
        End If
        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub
    ''' <summary>
    ''' The new-or-edit choice rests on JobID and JobRecID both being zero. On success this routine
    ''' also refreshes the form's quantities, order value and summary, and runs the follow-up
    ''' updates for the price book, multi-job card and minimum-order status.
    ''' </summary>
    Private Sub AddEditBookIn()
        If UseSubConOps = True Then
            SubConOps()
        End If
        Dim AOGPrice As Single = 0
        Dim StandardPrice As Single = 0
        Dim CertOfConformity As Short = 0
        Dim MinCharge As Short = 0
        Dim FOC As Short = 0
        Dim RoHS As Integer = 0

        ' Each check box becomes a 0/1 flag for the SQL. FOC and MinCharge take the value 2 when
        ' their second box is ticked, whatever the first box says.
        If chkRoHS.Checked = True Then RoHS = 1 Else RoHS = 0
        If chkCallOff.Checked = True Then CallOff = 1 Else CallOff = 0
        If chkFOC.Checked = True Then FOC = 1 Else FOC = 0
        If chkInvoiceFOC.Checked = True Then FOC = 2
        If chkMinJobCharge.Checked = True Then MinCharge = 1 Else MinCharge = 0
        If chkMinOrderCharge.Checked = True Then MinCharge = 2
        If chkCertificate.Checked = True Then CertOfConformity = 1 Else CertOfConformity = 0
        If chkFAI.Checked = True Then FAI = 1 Else FAI = 0
        If chkJCI.Checked = True Then JCI = 1 Else JCI = 0


        ' Val reads the leading number, so "12abc" stays as 12, while "12000" or "-5" becomes
        ' 9999; zero or negative means no priority and sorts last.
        If Val(txtPriority.Text) > 9999 Then
            txtPriority.Text = "9999"
        End If
        If Val(txtPriority.Text) <= 0 Then
            txtPriority.Text = "9999"
        End If
        If txtPriority.Text = "" Then
            txtPriority.Text = "9999"
        End If

        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataTable As New DataTable
        Dim Adapter As New OleDbDataAdapter
        Dim JobsDataTable As New DataTable
        Dim OnHold As Short = 0
        If chkOnHold.Checked = True Then OnHold = 1

        OleDbConn.ConnectionString = ValdaviaDBCS

        Dim PriceToUse As Single = Val(txtPrice.Text)
        ' A minimum order charge zeroes the job price. In the new-job path, accepting the premium
        ' later replaces it with standard plus premium.
        If chkMinOrderCharge.Checked = True Then
            PriceToUse = 0
        End If
        ' No Catch: a failure still closes and disposes the connection, but the exception
        ' propagates and every step after End Try is skipped.
        Try
        If JobID = 0 And JobRecID = 0 Then
            btnPrevious.Visible = False
            btnNext.Visible = False
            txtRemainingQty.Text = txtOrderQty.Text
            txtProcessedQty.Text = "0"
            txtProcessQty.Text = txtProcessedQty.Text
            Dim monthLetter As String
            Dim NewNo As Integer = 0
            Dim StoredNo As Integer = 0
            ' Month number plus 64 gives a letter: January is 65 "A", March is 67 "C", December is
            ' 76 "L".
            monthLetter = Chr(Val(Format(Now, "MM")) + 64)
            SQL = "SELECT JOB_LET, JOB_NO FROM SETTINGS WHERE ID=1"
            OleDbConn.Open()
            OleDbAdapter = New OleDbDataAdapter(SQL, OleDbConn)
            OleDbAdapter.Fill(OleDbDataTable)
            Dim StoredLet As String = OleDbDataTable.Rows(0).Item(0) + ""
            StoredNo = OleDbDataTable.Rows(0).Item(1)
            ' The counter restarts when the month letter changes. Example: stored "C", 41 in March
            ' gives 42 and job "C" & yy & "0042"; stored "B" in March gives 1 and "0001".
            If StoredLet <> monthLetter Then
                NewNo = 1
            End If
            If NewNo = 0 Then
                NewNo = StoredNo + 1
            End If
            ' The new counter is written back before the job row exists, so this number is used up
            ' even if the later INSERT fails.
            SQL = "UPDATE SETTINGS SET JOB_LET='" & monthLetter & "', JOB_NO=" & NewNo & " WHERE ID=1"
            OleDbAdapter = New OleDbDataAdapter(SQL, OleDbConn)
            OleDbAdapter.Fill(OleDbDataTable)
            OleDbAdapter.Update(OleDbDataTable)

            txtJobNo.Text = monthLetter & Format(Now, "yy") & Format(NewNo, "0000")
            OleDbDataTable.Rows.Clear()

            SQL = "SELECT MAX(REC_ID) FROM JOBS"
            OleDbAdapter = New OleDbDataAdapter(SQL, OleDbConn)
            OleDbAdapter.Fill(JobsDataTable)
            ' MAX over an empty JOBS table returns one row holding DBNull, which starts numbering
            ' at 1; otherwise the next id is max plus one, e.g. 57 gives 58.
            If JobsDataTable.Rows(0).Item(0) Is DBNull.Value Then
                JobRecID = 1
            Else
                If JobsDataTable.Rows.Count > 0 Then
                    JobRecID = JobsDataTable.Rows(0).Item(0)
                    JobRecID += 1
                Else
                    JobRecID = 1
                End If
            End If
            If txtMemo.Text <> "" Then
                SaveMemo()
            End If
            ' These calls come before the INSERT text is built, so the statement picks up whatever
            ' OrderRecID and MJCRecID hold after them.
            If OrderRecID = 0 Then
                CreateOrder()
            Else
                UpdateOrder()
            End If

            If MJCMode = 1 And MJCRecID = 0 Then
                CreateMJC()
            End If
            If PremiumPercent > 0 Then
                ' Declining the premium leaves PREMIUM and STANDARD as zero and PriceToUse
                ' unchanged.
                If MsgBox("Do you want to include the " & PremiumPercent & " % premium on this job?", vbQuestion + vbYesNo, cboUrgency.Text & " Premium Price") = vbYes Then
                    AOGPrice = Val(txtAOGPrice.Text)
                    StandardPrice = Val(txtPrice.Text)
                    PriceToUse = StandardPrice + AOGPrice
                Else
                    AOGPrice = 0
                    StandardPrice = 0

                End If
            End If

            SQL = "INSERT INTO JOBS (JOB_NO, MJC, ORDER_ID, COY_ID, PART_ID, BATCH_NO, SERIAL_NO, RELEASE_NO, " &
                "TEXT_LINE1, TEXT_LINE2, TEXT_LINE3, TEXT_LINE4, TEXT_LINE5, TEXT_LINE6, " &
                "COFC, MIN_CHARGE, PRICE, PRICE_PER, FOC, CALL_OFF, ORDER_QTY, TEXT_QTY, UNITS, " &
                    "FINISH_ID, SPECIFICATION_ID, " &
                    "DEPT_ID, USERNAME, REC_ID, " &
                    "DATE_REQ, DATE_SCHEDULED, PRIORITY_TEXT, DELAYED, FAI, " &
                    "PRIORITY_VALUE, PRICE_BOOK_ID, JCI, ROHS, " &
                    "PART_ISS, POSTIT, SUBCON, ON_HOLD, " &
                    "PREMIUM, STANDARD, START_DATE, BOOKIN_DATE, PLANNING) "

            ' Text values have single quotes doubled to fit in SQL literals. Dates become Access
            ' #MM/dd/yyyy# literals wrapped in FORMAT; BOOKIN_DATE takes the current time to the
            ' second. SUBCON is written here but not by the edit path.
            SQL &= "VALUES ('" & Replace(txtJobNo.Text, "'", "''") & "', " & MJCRecID & ", " & OrderRecID &
                ", " & CoyRecID & ", " & PartRecID & ", " &
                "'" & Replace(txtBatchNo.Text, "'", "''") & "', " &
                "'" & Replace(txtSerialNo.Text, "'", "''") & "', '" & Replace(txtReleaseNo.Text, "'", "''") & "', '" & Replace(txtText1.Text, "'", "''") & "', '" & Replace(txtText2.Text, "'", "''") & "', '" & Replace(txtText3.Text, "'", "''") & "', " &
                "'" & Replace(txtText4.Text, "'", "''") & "', '" & Replace(txtText5.Text, "'", "''") & "', '" & Replace(txtText6.Text, "'", "''") & "', " & CertOfConformity & ", " & MinCharge & ", " &
                PriceToUse & ", " & Val(txtPricePer.Text) & ", " & FOC & ", " & CallOff & ", " & Val(txtOrderQty.Text) & ", " &
                    "'" & Replace(txtTextQty.Text, "'", "''") & "', '" & Replace(cboUnits.Text, "'", "''") & "', " & FinishRecID & ", " & SpecRecID & ", " & DeptRecID & ", " &
                    "'" & Replace(txtUserName.Text, "'", "''") & "', " & JobRecID & ", FORMAT(#" & Format(dtpDateReq.Value, "MM\/dd\/yyyy") & "#,'MM/dd/yyyy HH:mm'), " &
                    "FORMAT(#" & Format(dtpDateScheduled.Value, "MM\/dd\/yyyy") & "#,'MM/dd/yyyy HH:mm'), " &
                    "'" & Replace(cboUrgency.Text, "'", "''") & "','" & Replace(cboDelayed.Text, "'", "''") & "', " & FAI & ", " &
                    Val(txtPriority.Text) & "," & PriceBookID & "," & JCI & "," & RoHS & ", " &
                    "'" & Replace(txtPartIss.Text, "'", "''") & "', " & PostIt & ", " & JobSubCon & ", " &
                    OnHold & ", " & AOGPrice & ", " & StandardPrice & ", FORMAT(#" & Format(dtpStartDate.Value, "MM\/dd\/yyyy") & "#,'MM/dd/yyyy'), FORMAT(#" & Format(Now, "MM\/dd\/yyyy HH:mm:ss") & "#,'MM/dd/yyyy HH:mm:ss'),'" & Replace(txtPlan.Text, "'", "''") & "')"
        Else
            If txtMemo.Text <> "" Then
                SaveMemo()
            End If

            ' SaveMemo also runs when the memo box was cleared but a memo already exists, so the
            ' stored memo is updated too.
            If txtMemo.Text = "" And MemoId > 0 Then
                SaveMemo()
            End If
            AOGPrice = Val(txtAOGPrice.Text)
            StandardPrice = Val(txtPrice.Text)
            ' In the edit path the prompt depends on a premium amount being present, not on
            ' PremiumPercent.
            If AOGPrice > 0 Then
                If MsgBox("Do you want to include the " & PremiumPercent & " % premium on this job?", vbQuestion + vbYesNo, cboUrgency.Text & " Premium Price") = vbYes Then
                    PriceToUse = StandardPrice + AOGPrice
                Else
                    AOGPrice = 0
                    StandardPrice = 0
                    ' If the premium is declined, the price reverts to the standard price, except
                    ' under a minimum order charge, where it stays zero.
                    If chkMinOrderCharge.Checked = False Then PriceToUse = Val(txtPrice.Text)
                End If
            End If
            If MJCMode = 1 And MJCRecID > 0 Then
                UpdateMJC()
            End If
            ' The edit path also writes ISS from txtIss, which the insert never sets, and leaves
            ' SUBCON untouched.
            SQL = "UPDATE JOBS SET JOB_NO= '" & Replace(txtJobNo.Text, "'", "''") & "', " &
                "MJC= " & MJCRecID & ", ORDER_ID= " & OrderRecID & ", COY_ID= " & CoyRecID &
                    ", PART_ID= " & PartRecID & ", " &
                    "BATCH_NO= '" & Replace(txtBatchNo.Text, "'", "''") & "', SERIAL_NO= '" & Replace(txtSerialNo.Text, "'", "''") & "', " &
                    "RELEASE_NO= '" & Replace(txtReleaseNo.Text, "'", "''") & "', " &
                    "TEXT_LINE1= '" & Replace(txtText1.Text, "'", "''") & "', TEXT_LINE2= '" & Replace(txtText2.Text, "'", "''") & "', " &
                    "TEXT_LINE3= '" & Replace(txtText3.Text, "'", "''") & "', TEXT_LINE4= '" & Replace(txtText4.Text, "'", "''") & "', " &
                    "TEXT_LINE5= '" & Replace(txtText5.Text, "'", "''") & "', TEXT_LINE6= '" & Replace(txtText6.Text, "'", "''") & "', " &
                    "COFC= " & CertOfConformity & ", MIN_CHARGE= " & MinCharge & ", " &
                    "PRICE= " & PriceToUse & ", PRICE_PER= " & Val(txtPricePer.Text) & ", " &
                        "FOC= " & FOC & ", CALL_OFF= " & CallOff &
                        ", ORDER_QTY= " & Val(txtOrderQty.Text) & ", TEXT_QTY= '" & Replace(txtTextQty.Text, "'", "''") &
                        "', UNITS= '" & Replace(cboUnits.Text, "'", "''") & "', " &
                    "FINISH_ID= " & FinishRecID & ", SPECIFICATION_ID= " & SpecRecID & ", DEPT_ID= " & DeptRecID & ", " &
                        "DATE_REQ=FORMAT(#" & Format(dtpDateReq.Value, "MM\/dd\/yyyy") & "#,'MM/dd/yyyy HH:mm'), " &
                        "DATE_SCHEDULED=FORMAT(#" & Format(dtpDateScheduled.Value, "MM\/dd\/yyyy") & "#,'MM/dd/yyyy HH:mm'), " &
                        "PRIORITY_TEXT='" & Replace(cboUrgency.Text, "'", "''") & "',DELAYED='" & Replace(cboDelayed.Text, "'", "''") & "', " &
                        "FAI=" & FAI & ", PRIORITY_VALUE=" & Val(txtPriority.Text) & ", " &
                        "ISS=" & Val(txtIss.Text) & ", " & "PRICE_BOOK_ID=" & PriceBookID & ", " &
                        "JCI=" & JCI & ", ROHS=" & RoHS & ", " &
                        "PART_ISS='" & Replace(txtPartIss.Text, "'", "''") & "', " &
                        "POSTIT=" & PostIt & ", ON_HOLD=" & OnHold & ", " &
                        "PREMIUM=" & AOGPrice & ", STANDARD=" & StandardPrice & ", " &
                    "START_DATE=FORMAT(#" & Format(dtpStartDate.Value, "MM\/dd\/yyyy") & "#,'MM/dd/yyyy'),PLANNING='" & Replace(txtPlan.Text, "'", "''") & "' "
            ' The job row is keyed by ID (JobID) here, while UpdateJobBatches filters batches by
            ' JobRecID.
            SQL &= " WHERE ID=" & JobID
            ' This runs, in its own connection, before the job UPDATE below executes.
            Call UpdateJobBatches()
        End If


        ' Fill carries out the INSERT or UPDATE text as the adapter's command; it opens the
        ' connection itself on the edit path, which skips the explicit Open.
        Adapter = New OleDbDataAdapter(SQL, OleDbConn)
        Adapter.Fill(OleDbDataTable)

        Adapter.Update(OleDbDataTable)


        Finally
        OleDbConn.Close()
        OleDbConn.Dispose()
        End Try
        txtOrderedQty.Text = txtOrderQty.Text
        ' Remaining is ordered minus processed, e.g. 100 ordered and 40 processed leaves 60. For a
        ' new job processed was set to "0", so remaining equals the ordered quantity.
        txtRemainingQty.Text = Val(txtOrderedQty.Text) - Val(txtProcessedQty.Text)
        txtProcessQty.Text = OriginalProcessedQty
        ' Q2O together with a price book entry marks a job booked from a quotation.
        If PriceBookID > 0 And Q2O > 0 Then
            QuotationToOrder()
        End If
        If MJCMode = 1 And MJCRecID > 0 Then
            GetMJCJobs()
        End If
        LastOrThisJobRecID = JobRecID
        Application.DoEvents()
        CalculateOrderValue()
        btnSplitOrder.Enabled = False
        ' Minimum-order status is updated only when the box differs from its original state: newly
        ' ticked against 0, or newly cleared against 1.
        If chkMinOrderCharge.Checked = True And OriginalMinOrder = 0 Then
            UpdateMinOrderStatus()
        End If
        If chkMinOrderCharge.Checked = False And OriginalMinOrder = 1 Then
            UpdateMinOrderStatus()
        End If
        RefreshJobsInProcess()
        txtGetJob.Focus()
        ProcessingSummary()
        ' This runs last, so the price book entry points at the JobRecID that was just assigned or
        ' kept.
        If PriceBookID > 0 Then
            UpdatePriceBook()
        End If
    End Sub
    Private Sub UpdatePriceBook()
        ' Links one price book entry to the current job record id; no rows change if PriceBookID
        ' matches none.
        Dim SQL As String = "UPDATE PRICE_BOOK SET JOB_ID=" & JobRecID & " WHERE ID=" & PriceBookID

        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataTable As New DataTable

        OleDbConn.ConnectionString = ValdaviaDBCS
        OleDbAdapter = New OleDbDataAdapter(SQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataTable)

        OleDbAdapter.Update(OleDbDataTable)

        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub
    Private Sub UpdateJobBatches()
        Dim BatchSql As String
        Dim cocFlag As Short = 0
        If chkCertificate.Checked = True Then
            cocFlag = 1
        End If

        ' Sets the certificate flag on every batch of the job to the form's current check box
        ' state, 1 or 0.
        BatchSql = "UPDATE BATCH SET COC=" & cocFlag & " WHERE JOB_ID=" & JobRecID

        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataTable As New DataTable

        OleDbConn.ConnectionString = ValdaviaDBCS
        OleDbAdapter = New OleDbDataAdapter(BatchSql, OleDbConn)
        OleDbAdapter.Fill(OleDbDataTable)

        OleDbAdapter.Update(OleDbDataTable)

        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub
    Private Sub GetPartRecID()
        ' The typed text matches, case-insensitively, any of three joins: number and name with a
        ' space, number and name run together, or reference, number and name with spaces. E.g.
        ' "AB12" and "Bracket" match "ab12 bracket" or "AB12Bracket". Only parts of the current
        ' company are searched.
        SQL = "SELECT REC_ID, PART_REF, PART_NO, PART_NAME, PRICE, PRICE_PER, UNITS, SUBSTRATE, JIGGING, " &
            "DIMENSIONS, PROCESS_NOTES,  PHOTO_FILE, LAST_PROCESSED, NOTES, ID " &
            " FROM PARTS WHERE (LCASE(PART_NO) & ' ' & LCASE(PART_NAME)='" & Replace(LCase(txtPart.Text), "'", "''") & "' OR " &
            "LCASE(PART_NO) & LCASE(PART_NAME)='" & Replace(LCase(txtPart.Text), "'", "''") & "' OR " &
            "LCASE(PART_REF) & ' ' & LCASE(PART_NO) & ' ' & LCASE(PART_NAME)='" & Replace(LCase(txtPart.Text), "'", "''") & "')" &
            " AND COY_ID=" & CoyRecID

        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataTable As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS

        OleDbAdapter = New OleDbDataAdapter(SQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataTable)
        If OleDbDataTable.Rows.Count > 0 Then
            ' Column 0 (REC_ID) and column 14 (ID) are stored separately; when several rows match,
            ' the first one returned is used.
            PartRecID = OleDbDataTable.Rows(0).Item(0)
            PartID = OleDbDataTable.Rows(0).Item(14)
        Else
            PartRecID = 0
            PartID = 0

            ' With no match, both ids are zeroed and the box turns pink to flag the unknown part;
            ' nothing here clears the colour after a later match.
            txtPart.BackColor = Color.LightPink
        End If
        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub

End Class
