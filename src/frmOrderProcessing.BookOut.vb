' Books finished quantities out of a job on the order-processing form: it writes a BATCH row,
' updates the job's processed quantity and completion in JOBS, and refreshes the grids and
' summaries that show them. btnBookOut_Click runs a fixed chain of checks (customer on stop,
' contract review, quantity prompts) before it opens one connection, takes the next REC_ID from
' MAX, inserts the batch and updates the job. ConsiderComplete closes a job without a new batch,
' and UpdateBatch rewrites an existing batch's text fields and quantity. Form-level values such as
' SQL, JobRecID, BatchRecID and OriginalProcessedQty carry state between these methods. The same
' file also drives the customer prefix lookup that pops a list under txtMJCOrderCustomer.
Imports System.Data.OleDb
Imports System.IO
Imports System.Math

Partial Public Class frmOrderProcessing
    Inherits Form

    ''' <summary>
    ''' Brings the first tab of tabBookInOut to the front.
    ''' </summary>
    Private Sub FrontTab()
        tabBookInOut.SelectTab(0)
    End Sub
    ''' <summary>
    ''' Ticking complete with an empty or zero book-out quantity fills it with the whole remaining
    ''' quantity. The processed total is then always rebuilt from OriginalProcessedQty, e.g.
    ''' original 40 and remaining 60 gives a book-out of 60 and a processed total of 100. Unticking
    ''' does not clear the filled quantity.
    ''' </summary>
    Private Sub chkJobComplete_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJobComplete.CheckedChanged

        If chkJobComplete.Checked = True And Val(txtBookOutQty.Text) = 0 Then
            txtBookOutQty.Text = txtRemainingQty.Text
        End If

        txtProcessQty.Text = OriginalProcessedQty + Val(txtBookOutQty.Text)

    End Sub

    ''' <summary>
    ''' Fills dgvBatches with the current job's batches of types 0 and 1 only, since the WHERE keeps
    ''' JOB_BATCH below 2. TYPE shows 0 as BOOKED OUT and 1 as JOB BATCH; DELIVERY? is N/A for job
    ''' batches, otherwise YES once DISPATCH_ID is non-zero.
    ''' </summary>
    Private Sub GetBatches()
        'List out processed quantities sorted by batch and/or deliveries (dispatches)
        SQL = "SELECT ID, BATCH_NO as 'BATCH', BATCH_DATE AS 'DATE', BATCH_QTY as 'QTY', " & _
            " PACKED, BATCH_TEXT1, BATCH_TEXT2, USERNAME, " & _
            " CERT_ID, INVOICE_ID, DISPATCH_ID, IIF(JOB_BATCH=0,'BOOKED OUT',IIF(JOB_BATCH=1,'JOB BATCH','SUB CON')) as 'TYPE', " & _
            " IIF(JOB_BATCH=1,'N/A',IIF (DISPATCH_ID=0,'NO','YES')) as 'DELIVERY?' " & _
            " FROM BATCH WHERE JOB_BATCH<2 AND JOB_ID=" & JobRecID

        Dim cn As New OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        cn.Open()
        'Get data and populate DatGridView
        Dim sda As New OleDbDataAdapter(SQL, cn)
        sda.Fill(dt)

        dgvBatches.DataSource = dt

        ' Column indexes follow the SELECT order, so ID and PACKED through DISPATCH_ID are hidden
        ' and only BATCH, DATE, QTY, TYPE and DELIVERY? stay visible. Reordering the SELECT list
        ' shifts these indexes.
        dgvBatches.Columns(0).Visible = False
        dgvBatches.Columns(4).Visible = False
        dgvBatches.Columns(5).Visible = False
        dgvBatches.Columns(6).Visible = False
        dgvBatches.Columns(7).Visible = False
        dgvBatches.Columns(8).Visible = False
        dgvBatches.Columns(9).Visible = False
        dgvBatches.Columns(10).Visible = False
        dgvBatches.Columns(1).Width = 90
        dgvBatches.Columns(2).Width = 120
        dgvBatches.Columns(3).Width = 50
        dgvBatches.Columns(11).Width = 80
        dgvBatches.Columns(12).Width = 80
        cn.Close()
        cn.Dispose()

    End Sub
    ''' <summary>
    ''' Offers as Packed choices the distinct non-empty PACKED values of booked-out batches
    ''' (JOB_BATCH=0) from the last three months, e.g. from 15 February onward when today is 15 May.
    ''' </summary>
    Private Sub GetPacked()
        Dim DateNow As Date = Now().Date
        Dim Last3Months As Date = DateNow.AddMonths(-3)

        cboPacked.Items.Clear()
        cboPacked.Text = ""

        ' The date goes in as a # literal in month/day/year order, the form the Access SQL dialect
        ' reads.
        SQL = "SELECT DISTINCT(PACKED) FROM BATCH WHERE JOB_BATCH=0 AND LEN(PACKED)>0 AND BATCH_DATE>=#" & Format(Last3Months, "MM\/dd\/yyyy HH:mm:ss") & "#"

        Dim cn As New OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        cn.Open()

        Dim sda As New OleDbDataAdapter(SQL, cn)
        sda.Fill(dt)

        For I = 0 To dt.Rows.Count - 1
            ' Nulls cannot arrive here because LEN(PACKED)>0 drops them in the query.
            cboPacked.Items.Add(dt.Rows(I).Item(0) + "")
        Next

        cn.Close()
        cn.Dispose()

    End Sub
    ''' <summary>
    ''' Same as GetPacked, except it takes PACKED values from batches with JOB_BATCH above 0.
    ''' </summary>
    Private Sub GetReasons()

        'NOT SURE WHERE THIS IS USED, BUT IT WAS IN THE CODE!!
        'GetReasons is the procedure used for the "Packed" options!

        Dim DateNow As Date = Now().Date
        Dim Last3Months As Date = DateNow.AddMonths(-3)

        cboPacked.Items.Clear()
        cboPacked.Text = ""

        SQL = "SELECT DISTINCT(PACKED) FROM BATCH WHERE JOB_BATCH>0 AND LEN(PACKED)>0"

        ' This second assignment replaces the first, so the three-month date bound applies.
        SQL = "SELECT DISTINCT(PACKED) FROM BATCH WHERE JOB_BATCH>0 AND LEN(PACKED)>0 AND BATCH_DATE>=#" & Format(Last3Months, "MM\/dd\/yyyy HH:mm:ss") & "#"

        Dim cn As New OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        cn.Open()

        Dim sda As New OleDbDataAdapter(SQL, cn)
        sda.Fill(dt)

        For I = 0 To dt.Rows.Count - 1
            cboPacked.Items.Add(dt.Rows(I).Item(0) + "")
        Next

        cn.Close()
        cn.Dispose()

    End Sub
    ''' <summary>
    ''' Each check below can end the click early, and nothing is written to the database until every
    ''' check has passed.
    ''' </summary>
    Private Sub btnBookOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBookOut.Click


        ' With WarnOnStop the user may override the stop; without it the booking is refused and
        ' the book-in form is reset.
        If CustomerOnStop = True Then
            If WarnOnStop = True Then
                If MsgBox("This customer is on stop! Are you sure you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, txtCustomer.Text & " on stop") = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                MsgBox(txtCustomer.Text & " is on stop!" & Chr(13) & "You cannot book work out. Contact accounts.", MsgBoxStyle.Critical, txtCustomer.Text & " On Stop")
                ResetBookIn()
                Exit Sub
            End If
        End If

        ' A pending contract review opens the review dialog for the part and always exits, so Book
        ' Out must be clicked again once the review is done.
        If ReqCR = True And lblCR.ForeColor = Color.DarkRed Then
            MsgBox("A contract review (in accordance with ISO9001 8.2.3 Review of the Requirements) is required before booking out this job.", MsgBoxStyle.Exclamation, "Contract Review")
            ContractReviewID = PartID
            If ContractReviewID <> 0 Then
                frmContractReview.ShowDialog()
            End If
            Exit Sub
        End If

        ' The DBS flag stored on the job is 1 only when DayBook is on and BatchInvQty is zero.
        Dim DBS As Integer = 0
        If DayBook = True Then
            DBS = 1
        End If

        If BatchInvQty > 0 Then
            DBS = 0
        End If

        Dim CofC As Short = 0

        If chkCertificate.Checked = True Then
            CofC = 1
        End If

        ReplaceIllegalChar(pnlBookOut)

        Dim ProcessedQty As Single = 0

        ' The new processed total is the previous total plus this batch, e.g. 40 + 25 = 65. A zero
        ' or negative batch on a job that already has batches is treated as a request to complete
        ' it instead.
        ProcessedQty = Val(Me.txtProcessedQty.Text) + Val(txtBookOutQty.Text)

        'Check if user just wants to mark job as complete
        If Val(Me.txtProcessedQty.Text) > 0 And Val(txtBookOutQty.Text) <= 0 Then
            If MsgBox("You must have a batch qty. Do you consider this job complete with no more parts to book out?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Book Out") = MsgBoxResult.No Then
                Exit Sub
            Else
                ConsiderComplete()
                Exit Sub
            End If
        End If

        ' No earlier batches and no batch quantity leaves nothing to book out.
        If Val(Me.txtProcessedQty.Text) = 0 And Val(txtBookOutQty.Text) <= 0 Then
            MsgBox("You must have a batch qty. This job has no batches either so if there is nothing to book out, consider deleting this job!", MsgBoxStyle.Exclamation, "Book Out")
            Exit Sub
        End If

        ' Over-booking is only questioned on jobs that are not call-offs (CallOff = 0).
        If CallOff = 0 And Val(txtBookOutQty.Text) > Val(txtRemainingQty.Text) Then
            If MsgBox("Are you sure you want to book out more than remain?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Book Out") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        If Val(txtBookOutQty.Text) < Val(txtRemainingQty.Text) And chkJobComplete.Checked = True Then
            If MsgBox("Are you sure you want to complete this job with less than remain?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Book Out") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        'If user doesn't check the job complete checkbox, prompt them if all the work has been processed (batch qty=remaining)
        If CallOff = 0 Then
            ' When the batch exactly equals the remaining quantity, the user is offered to tick
            ' complete before the writes below use that checkbox.
            If chkJobComplete.Checked = False Then
                If Val(txtBookOutQty.Text) = Val(txtRemainingQty.Text) Then
                    If MsgBox("Is this job complete?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Book Out") = MsgBoxResult.Yes Then
                        chkJobComplete.Checked = True
                    End If
                End If
            End If
        End If
        'Get max. record id (increment it to insert into batch file as batch number)
        SQL = "SELECT MAX(REC_ID) FROM BATCH"
        ' The Finally below closes this connection whatever happens in the queries inside the Try.
        Dim cn As New OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        cn.Open()
        Try

        Dim sda As New OleDbDataAdapter(SQL, cn)
        sda.Fill(dt)
        'Increment to fetch next available 
        If dt.Rows(0).Item(0) Is System.DBNull.Value Then
            BatchRecID = 1
        ElseIf dt.Rows.Count > 0 Then
            BatchRecID = dt.Rows(0).Item(0) + 1
        Else
            BatchRecID = 1
        End If

        ' The processed figures are updated on screen before the insert, and OriginalProcessedQty
        ' moves to the new total.
        Me.txtProcessedQty.Text = ProcessedQty

        txtProcessQty.Text = ProcessedQty
        ' The job's processed qty now includes this batch, so a batch edited next starts from it.
        OriginalProcessedQty = ProcessedQty

        ' Remaining is ordered minus processed, floored at zero and rounded to two places, e.g.
        ' 100 - 33.333 = 66.667, then 6666.7 + 0.5 = 6667.2, Int gives 6667, shown as 66.67.
        Dim RemainingQty As Single = Val(txtOrderedQty.Text) - ProcessedQty

        If RemainingQty < 0 Then
            RemainingQty = 0
        End If

        RemainingQty = RemainingQty * 100
        RemainingQty = Int(RemainingQty + 0.5)
        RemainingQty = RemainingQty * 0.01

        txtRemainingQty.Text = RemainingQty

        ' The batch number is the job number plus the REC_ID padded to five digits, e.g. job J123
        ' and REC_ID 42 give J123-00042.
        Dim BatchNumb As String = txtJobNo.Text & "-" & Format(BatchRecID, "00000")
        txtBatchIDNo.Text = BatchNumb
        txtBatchDate.Text = Format(Now, FDTF)

        ' The user name falls back to User, then to the Windows login name.
        If txtUserName.Text = "" Then
            txtUserName.Text = User
        End If
        If txtUserName.Text = "" Then
            txtUserName.Text = System.Environment.UserName.ToString()
        End If

        'Insert batch into file
        SQL = "INSERT INTO BATCH (BATCH_NO, BATCH_DATE, BATCH_QTY, REMAINING_QTY, PACKED, " & _
            " BATCH_TEXT1, BATCH_TEXT2, USERNAME, JOB_ID, CALL_OFF, REC_ID, COY_ID, COC) VALUES(" & _
            "?, #" & Format(Now(), "MM\/dd\/yyyy HH:mm:ss") & "#,?, " & txtRemainingQty.Text & ", " & _
            "?,?, " & _
            "?,?," & _
            JobRecID & "," & CallOff & "," & BatchRecID & "," & CoyRecID & "," & CofC & ")"

        ' OleDb binds ? parameters by position, so the AddWithValue calls must stay in the order
        ' batch no, qty, packed, text1, text2, username. Fill runs the INSERT, and Update finds no
        ' changed rows to send.
        Dim sdaBatch As New OleDbDataAdapter(SQL, cn)
        sdaBatch.SelectCommand.Parameters.AddWithValue("?", BatchNumb)
        sdaBatch.SelectCommand.Parameters.AddWithValue("?", Val(txtBookOutQty.Text))
        sdaBatch.SelectCommand.Parameters.AddWithValue("?", cboPacked.Text)
        sdaBatch.SelectCommand.Parameters.AddWithValue("?", txtBatchText1.Text)
        sdaBatch.SelectCommand.Parameters.AddWithValue("?", txtBatchText2.Text)
        sdaBatch.SelectCommand.Parameters.AddWithValue("?", If(User <> "", User, System.Environment.UserName.ToString()))
        sdaBatch.Fill(dt)
        sdaBatch.Update(dt)

        ' Completing sets progress to 100 and stamps DATE_COMPLETE. An open job stores DBS only
        ' when DBBatch is set; otherwise DBS is forced to 0.
        If chkJobComplete.Checked = True Then
            SQL = "UPDATE JOBS SET PRG=100, PROCESSED_QTY=" & ProcessedQty & ", DATE_COMPLETE=#" & Format(Now(), "MM\/dd\/yyyy HH:mm:ss") & "#, DBS=" & DBS & " WHERE REC_ID=" & JobRecID
            txtDateComplete.Text = Now()
            prg = 100
            Me.prbPRG.Value = prg
            Me.lblPRG.Text = "Job progress: " & prg & "%"
        Else
            If DBBatch = True Then
                SQL = "UPDATE JOBS SET PROCESSED_QTY=" & ProcessedQty & ", DBS=" & DBS & " WHERE REC_ID=" & JobRecID
            Else
                SQL = "UPDATE JOBS SET PROCESSED_QTY=" & ProcessedQty & ", DBS=0 WHERE REC_ID=" & JobRecID
            End If
        End If

        'Update job record
        Dim sdaJobs As New OleDbDataAdapter(SQL, cn)
        sdaJobs.Fill(dt)
        sdaJobs.Update(dt)
        Finally
            cn.Close()
            cn.Dispose()
        End Try

        ' Book Out stays disabled after a batch is written, so a second click cannot insert
        ' another batch, and the batch card can now be printed.
        btnConsiderComplete.Enabled = False
        btnBookOut.Enabled = False
        btnPrintBatchCard.Enabled = True

        'Refresh data grid view to show new batch
        GetBatches()

        ' Up issue is offered only while the job stays open with quantity left; it raises the
        ' issue number by one before UpIssue runs.
        If chkJobComplete.Checked = False Then
            'Issue new job sheets (if necessary)
            If Val(txtRemainingQty.Text) > 0 Then
                If MsgBox("Do you want to up issue and Re-print jobcard " & txtJobNo.Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Re Print Jobcard?") = MsgBoxResult.Yes Then
                    txtIss.Text = Val(txtIss.Text) + 1

                    UpIssue()

                    'Set print button / display formats and enable button
                    btnPrintJobSheet.Visible = True
                    btnPrintJobSheet.Enabled = True
                    GetFormats()
                End If
            End If
        End If

        UpdateLastProcessed()

        RefreshJobsInProcess()

        ProcessingSummary()

        CalculateJobValue()

        'Update polling table so HHT and/or Display Board are updated...
        If PollDatabase = 1 Then
            UpdatePolling()
        End If

        'Reload Subcon batches
        If UseSubConOps = True Then
            GetSCBatches()
        End If

        txtGetJob.Focus()

        If PromptCofC = True And chkCertificate.Checked = True Then
            MsgBox("This batch requires a certificate of conformity.", MsgBoxStyle.Information, "Certification")
        End If

        'Email notification of work booked out
        If Mid(CoySettingsString, 10, 1) = "1" Then
            If MsgBox(txtCustomer.Text & " requires an email notification when jobs are booked out. Do you want to send the email now?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Email notification?") = MsgBoxResult.Yes Then
                SendJobsReadyEmail()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds one line per undispatched batch on the current sales order, newest first, and opens
    ''' the email form with it. Any error ends the method without showing the form.
    ''' </summary>
    Private Sub SendJobsReadyEmail()
        Try
            Dim MessageBody As String = ""
            MessageBody = "ORDER NO: " & txtOrderNo.Text & " DATED: " & txtOrderDate.Text & vbCrLf & vbCrLf

            SQL = "SELECT B.BATCH_NO, J.MJC, P.PART_NO, P.PART_NAME, J.BATCH_NO, B.BATCH_QTY, J.UNITS, " & _
            " F.FINISH, F.FINISH_DESC, S.SPECIFICATION, " & _
            " J.DATE_COMPLETE, J.PRICE, J.PRICE_PER, J.MIN_CHARGE, J.FOC, J.PRIORITY_TEXT, B.BATCH_DATE, B.ID " & _
            " FROM JOBS J, PARTS P, SPECIFICATIONS S, ORDERS O, BATCH B, FINISH F " & _
            "WHERE B.JOB_ID=J.REC_ID AND " & _
                " J.FINISH_ID=F.REC_ID And J.SPECIFICATION_ID=S.REC_ID And J.ORDER_ID=O.REC_ID  " & _
                " AND B.DISPATCH_ID=0 And J.PART_ID=P.REC_ID And O.ORDER_TYPE='SALES' AND O.REC_ID=" & OrderRecID & " ORDER BY B.ID DESC "

            Dim con As New OleDbConnection
            Dim dt As New DataTable
            con.ConnectionString = ValdaviaDBCS

            con.Open()
            Dim sda As New OleDbDataAdapter(SQL, con)
            sda.Fill(dt)

            For I = 0 To dt.Rows.Count - 1
                ' Fields used, by index: 0 batch no, 2 part no, 3 part name, 4 job batch no, 5
                ' qty, 6 units, 7 finish, 8 finish description, 9 specification, 16 batch date.
                ' The completion date (10) is added only when it is a date.
                MessageBody += dt.Rows(I).Item(0) + " | " & dt.Rows(I).Item(2) + " | " & dt.Rows(I).Item(3) + " | " & dt.Rows(I).Item(4) + " | " & dt.Rows(I).Item(5) & " | " & dt.Rows(I).Item(6) + " | " & dt.Rows(I).Item(7) + " | " & dt.Rows(I).Item(8) + " | " & dt.Rows(I).Item(9) + " | booked out : " & dt.Rows(I).Item(16) + " "
                If IsDate(dt.Rows(I).Item(10)) = True Then
                    MessageBody += " | Job completed : " & dt.Rows(I).Item(10)
                End If
                MessageBody += vbCrLf
            Next

            con.Close()
            con.Dispose()

            ' These shared fields are set before frmEmail opens modally.
            EmailType = "Bookout"
            EmailToAddress = CustomerEmail
            EmailSub = "JOB COMPLETE : " & txtOrderNo.Text & " FROM " & ThisCompany(0)
            EmailMsg = MessageBody
            EmailAttFile = ""

            frmEmail.ShowDialog()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Disables the fields and add buttons that define a job, including Delete Job.
    ''' </summary>
    Private Sub DisableBookIn()
        'Disable booking in fields for existing jobs (prevents user errors)
        txtCustomer.Enabled = False
        txtOrderNo.Enabled = False
        txtPart.Enabled = False
        txtFinish.Enabled = False
        txtSpecification.Enabled = False
        cboDept.Enabled = False
        tabJobDetails.Enabled = False
        tabProcessDetails.Enabled = False
        pnlQtyPrice.Enabled = False
        btnDeleteJob.Enabled = False
        btnAddCustomer.Enabled = False
        btnAddPart.Enabled = False
        btnAddFinish.Enabled = False
        btnAddSpecification.Enabled = False
        btnAddDept.Enabled = False
        btnBookIn.Enabled = False
        txtOrderRef.Enabled = False
    End Sub
    ''' <summary>
    ''' Re-enables the same fields. It does not touch btnDeleteJob, and it also enables pnlOpenJob,
    ''' which DisableBookIn does not change.
    ''' </summary>
    Private Sub EnableBookIn()
        'Enable booking in fields
        txtCustomer.Enabled = True
        txtOrderNo.Enabled = True
        txtPart.Enabled = True
        txtFinish.Enabled = True
        txtSpecification.Enabled = True
        cboDept.Enabled = True
        tabJobDetails.Enabled = True
        tabProcessDetails.Enabled = True
        pnlQtyPrice.Enabled = True
        btnAddCustomer.Enabled = True
        btnAddPart.Enabled = True
        btnAddFinish.Enabled = True
        btnAddSpecification.Enabled = True
        btnAddDept.Enabled = True
        btnBookIn.Enabled = True
        txtOrderRef.Enabled = True
        pnlOpenJob.Enabled = True
    End Sub

    ''' <summary>
    ''' Acts only while the job has no completion date, and only after the user confirms.
    ''' </summary>
    Private Sub btnConsiderComplete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConsiderComplete.Click

        If txtDateComplete.Text = "" Then
            If MsgBox("Are you sure you want to close this job as complete with only " & txtProcessedQty.Text & " processed without booking any more parts out?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Close Job?") = MsgBoxResult.No Then
                Exit Sub
            End If

            ConsiderComplete()
        End If

    End Sub
    ''' <summary>
    ''' Rewrites the BATCH row whose ID equals BatchRecID. Packed and the two texts bind by position
    ''' to the three ? parameters; the quantity is joined into the SQL text as a number. JOBS totals
    ''' are not changed here.
    ''' </summary>
    Private Sub UpdateBatch()
        'Update batch record to include packed/text details etc...
        SQL = "UPDATE BATCH SET PACKED=?, " & _
            " BATCH_TEXT1=?, " & _
            " BATCH_TEXT2=?, " & _
            " BATCH_QTY=" & Val(txtBookOutQty.Text) & _
            " WHERE ID=" & BatchRecID
        Dim Cn As New OleDbConnection
        Dim dt As New DataTable
        Cn.ConnectionString = ValdaviaDBCS
        Cn.Open()
        Dim sda As New OleDbDataAdapter(SQL, Cn)
        sda.SelectCommand.Parameters.AddWithValue("?", cboPacked.Text)
        sda.SelectCommand.Parameters.AddWithValue("?", txtBatchText1.Text)
        sda.SelectCommand.Parameters.AddWithValue("?", txtBatchText2.Text)
        sda.Fill(dt)
        sda.Update(dt)
        Cn.Close()
        Cn.Dispose()

        'Refresh batch grid view
        GetBatches()
        If UseSubConOps = True Then
            GetSCBatches()
        End If


    End Sub
    ''' <summary>
    ''' Stamps DATE_COMPLETE and DBS, using the same DBS rule as book out, but leaves PRG and
    ''' PROCESSED_QTY unchanged. It then disables both booking buttons.
    ''' </summary>
    Private Sub ConsiderComplete()

        'Mark job as complete and update date complete etc...
        Dim DBS As Integer = 0
        If DayBook = True Then
            DBS = 1
        End If
        If BatchInvQty > 0 Then
            DBS = 0
        End If

        SQL = "UPDATE JOBS SET DATE_COMPLETE=#" & Format(Now(), "MM\/dd\/yyyy HH:mm:ss") & "#, DBS=" & DBS & " WHERE REC_ID=" & JobRecID
        Dim Cn As New OleDbConnection
        Dim dt As New DataTable
        Cn.ConnectionString = ValdaviaDBCS
        Cn.Open()
        Dim sda As New OleDbDataAdapter(SQL, Cn)
        sda.Fill(dt)
        sda.Update(dt)
        Cn.Close()
        Cn.Dispose()

        txtDateComplete.Text = Now()
        btnBookOut.Enabled = False
        btnConsiderComplete.Enabled = False

        'Update polling table so HHT and/or Display Board are updated...
        If PollDatabase = 1 Then
            UpdatePolling()
        End If

        'Update job in processing grid NOT last processed list! - if user wants this removed, they close the job
        RefreshJobsInProcess()

    End Sub

    ''' <summary>
    ''' Places the suggestion panel directly under the textbox and matches its width, then reloads
    ''' the matches.
    ''' </summary>
    Private Sub txtMJCOrderCustomer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMJCOrderCustomer.TextChanged
        pnlMJCOrder.Width = txtMJCOrderCustomer.Width
        pnlMJCOrder.Top = txtMJCOrderCustomer.Top + txtMJCOrderCustomer.Height
        pnlMJCOrder.Left = txtMJCOrderCustomer.Left
        GetMJCOrderCustomers()
    End Sub
    ''' <summary>
    ''' Lists customers whose names start with the typed text and who have uncompleted jobs on sales
    ''' orders. The MJC option further requires the job to be on a multi-jobcard. Typing "ac"
    ''' compares LEFT(name, 2) with "ac".
    ''' </summary>
    Private Sub GetMJCOrderCustomers()
        lstMJCOrder.Items.Clear()

        If txtMJCOrderCustomer.Text <> "" Then
            If radMJC.Checked = True Then
                SQL = "SELECT DISTINCT(C.COMPANY_NAME) FROM COMPANIES C, ORDERS O, JOBS J, MULTI_JOBCARD M WHERE " & _
                                " C.REC_ID=J.COY_ID AND J.MJC=M.MJC AND J.ORDER_ID=O.REC_ID AND J.DATE_COMPLETE IS NULL " & _
                                " AND O.ORDER_TYPE='SALES' " & _
                                " AND C.COMPANY_TYPE='CUSTOMER' " & _
                                " AND LEFT(UCASE(C.COMPANY_NAME)," & Len(txtMJCOrderCustomer.Text) & ")=? ORDER BY C.COMPANY_NAME"

            Else
                SQL = "SELECT DISTINCT(C.COMPANY_NAME) FROM COMPANIES C, ORDERS O, JOBS J WHERE " & _
                    " C.REC_ID=J.COY_ID AND J.ORDER_ID=O.REC_ID AND J.DATE_COMPLETE IS NULL " & _
                    " AND O.ORDER_TYPE='SALES' " & _
                    " AND C.COMPANY_TYPE='CUSTOMER' " & _
                    " AND LEFT(UCASE(C.COMPANY_NAME)," & Len(txtMJCOrderCustomer.Text) & ")=? ORDER BY C.COMPANY_NAME"
            End If

            Dim cn As New OleDbConnection
            Dim dt As New DataTable
            cn.ConnectionString = ValdaviaDBCS

            ' The connection is never opened here; Fill opens a closed connection itself and
            ' closes it again.
            Dim sda As New OleDbDataAdapter(SQL, cn)
            sda.SelectCommand.Parameters.AddWithValue("?", txtMJCOrderCustomer.Text)
            sda.Fill(dt)

            If dt.Rows.Count > 0 Then
                pnlMJCOrder.Visible = True
            Else
                pnlMJCOrder.Visible = False
            End If

            ' The panel grows 20 pixels per match up to nine matches and is capped at 200 from ten
            ' on, e.g. 4 matches give 80. With no matches it is hidden above.
            If dt.Rows.Count < 10 Then
                pnlMJCOrder.Height = dt.Rows.Count * 20
            Else
                pnlMJCOrder.Height = 200
            End If

            For I = 0 To dt.Rows.Count - 1
                lstMJCOrder.Items.Add(dt.Rows(I).Item(0) + "")
            Next

            cn.Close()
            cn.Dispose()

        Else
            pnlMJCOrder.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the list filling the whole panel whenever the lookup resizes it.
    ''' </summary>
    Private Sub pnlMJCOrder_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMJCOrder.Resize
        lstMJCOrder.Height = pnlMJCOrder.Height
        lstMJCOrder.Width = pnlMJCOrder.Width
    End Sub

End Class
