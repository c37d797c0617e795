' Drives the order-processing form's job lookup, batch book-out, pricing prompts and cross-client
' refresh polling against an OleDb database. OpenJob checks the typed job number, refreshes the
' jobs-in-process grid and loads the job only when exactly one row remains; it can retry against
' booked-out jobs before reselecting the row. BookOutBarcodeJob confirms the quantities with the
' user, takes the next batch REC_ID from MAX(REC_ID)+1, inserts a BATCH row, updates the job's
' processed quantity and then reloads the grids. UpdatePolling bumps a shared JIP counter in
' SETTINGS row 1, and tmrDBPolling refreshes the list when that counter passes the local copy.
' Most methods share the form-level SQL string and job identifiers, and each opens and closes its
' own connection around a data adapter Fill, which is what executes the statement.
Imports ADODB
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Books out one batch for the current job: validates the quantities through prompts, writes
    ''' the BATCH row and the JOBS total in one connection, then resets the barcode state so the
    ''' next scan starts clean.
    ''' </summary>
    Private Sub BookOutBarcodeJob()
        'Book out a single barcode.
        Dim lNewBatchNo As String
        Dim lProcessedQty As Single = 0
        ' New running total, e.g. 40 already processed plus 10 booked out now gives 50; Val turns
        ' blank or non-numeric text into 0.
        lProcessedQty = Val(txtProcessedQty.Text) + Val(txtBookOutQty.Text)
        ' Stored in the COC column as 1 when a certificate is ticked, otherwise 0.
        Dim lCertGen As Short = 0
        If chkCertificate.Checked = True Then lCertGen = 1

        ' Parts processed but nothing to book out: either answer leaves the method, and Yes hands
        ' the job to ConsiderComplete instead of writing a batch.
        If Val(txtProcessedQty.Text) > 0 And Val(txtBookOutQty.Text) <= 0 Then
            If MsgBox("You must have a batch qty. Do you consider this job complete with no more parts to book out?", vbYesNo + vbQuestion, "Book Out") = vbNo Then
                Exit Sub
            Else
                ConsiderComplete()
                Exit Sub
            End If
        ElseIf Val(txtProcessedQty.Text) = 0 And Val(txtBookOutQty.Text) <= 0 Then
            MsgBox("You must have a batch qty. This job has no batches either so if there is nothing to book out, consider deleting this job!", vbExclamation, "Book Out")
            Exit Sub
        End If
        'check book out qty doesn't exceed the remaining qty
        If CallOff = 0 And Val(txtBookOutQty.Text) > Val(txtRemainingQty.Text) Then
            If MsgBox("Are you sure you want to book out more than remain?", vbYesNo + vbQuestion, "Book Out") = vbNo Then
                Exit Sub
            End If
        ElseIf Val(txtBookOutQty.Text) < Val(txtRemainingQty.Text) And chkJobComplete.Checked = True Then
            If MsgBox("Are you sure you want to complete this job with less than remain?", vbYesNo + vbQuestion, "Book Out") = vbNo Then
                Exit Sub
            End If
        ElseIf CallOff = 0 And chkJobComplete.Checked = False Then
            If Val(txtBookOutQty.Text) = Val(txtRemainingQty.Text) Then
                If MsgBox("Is this job complete?", vbYesNo + vbQuestion, "Book Out") = vbYes Then
                    chkJobComplete.Checked = True
                End If
            End If
        End If
        'Get Highest Batch ID
        SQL = "SELECT MAX(REC_ID) FROM BATCH"
        Dim DBConn As New OleDbConnection
        Dim datTable As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        Try
        DBConn.Open()
        Dim DBAdapter As New OleDbDataAdapter(SQL, DBConn)
        DBAdapter.Fill(datTable)
        ' MAX over an empty table returns a single NULL row, giving 1; otherwise a maximum of 41
        ' gives 42.
        If datTable.Rows(0).Item(0) Is System.DBNull.Value Then
            BatchRecID = 1
        ElseIf datTable.Rows.Count > 0 Then
            BatchRecID = datTable.Rows(0).Item(0) + 1
        Else
            BatchRecID = 1
        End If
        ' Form totals are updated before the insert because the INSERT text reads txtRemainingQty
        ' directly.
        txtProcessedQty.Text = lProcessedQty
        txtProcessQty.Text = txtProcessedQty.Text
        ' Remaining is ordered minus processed, clamped at zero, e.g. ordered 100 and processed
        ' 120 gives -20, stored as 0.
        txtRemainingQty.Text = Val(txtOrderedQty.Text) - lProcessedQty
        If Val(txtRemainingQty.Text) < 0 Then
            txtRemainingQty.Text = "0"
        End If
        ' Job number plus a five-digit zero-padded REC_ID, e.g. job ABC1234 with REC_ID 42 becomes
        ' ABC1234-00042.
        lNewBatchNo = txtJobNo.Text & "-" & Format(BatchRecID, "00000")
        txtBatchIDNo.Text = lNewBatchNo
        txtBatchDate.Text = Now()
        ' OleDb binds the ? placeholders by position, so the AddWithValue calls below must stay in
        ' the order BATCH_NO, BATCH_QTY, PACKED, BATCH_TEXT1, BATCH_TEXT2, USERNAME; the names are
        ' ignored. The escaped slashes keep the date in MM/dd/yyyy whatever the regional
        ' separator.
        SQL = "INSERT INTO BATCH (BATCH_NO, BATCH_DATE, BATCH_QTY, REMAINING_QTY, PACKED,  BATCH_TEXT1, BATCH_TEXT2, USERNAME, JOB_ID, CALL_OFF, REC_ID, COY_ID, COC) VALUES(?, #" & Format(Now(), "MM\/dd\/yyyy HH:mm:ss") & "#, ?, " & txtRemainingQty.Text & ", ?, ?, ?, ?," & JobRecID & "," & CallOff & "," & BatchRecID & "," & CoyRecID & "," & lCertGen & ")"
        Dim insertAdapter As New OleDbDataAdapter(SQL, DBConn)
        insertAdapter.SelectCommand.Parameters.AddWithValue("@BatchNo", lNewBatchNo)
        insertAdapter.SelectCommand.Parameters.AddWithValue("@BatchQty", Val(txtBookOutQty.Text))
        ' Appending an empty string turns a Nothing value into an empty text parameter.
        insertAdapter.SelectCommand.Parameters.AddWithValue("@Packed", cboPacked.Text & "")
        insertAdapter.SelectCommand.Parameters.AddWithValue("@BatchText1", txtBatchText1.Text & "")
        insertAdapter.SelectCommand.Parameters.AddWithValue("@BatchText2", txtBatchText2.Text & "")
        insertAdapter.SelectCommand.Parameters.AddWithValue("@UserName", User & "")
        ' Fill runs the INSERT through the adapter's select command on the already open
        ' connection.
        insertAdapter.Fill(datTable)
        insertAdapter.Update(datTable)
        ' Completion also stamps DATE_COMPLETE, sets PRG to 100 and moves the on-form progress bar
        ' and label to match.
        If chkJobComplete.Checked = True Then
            SQL = "UPDATE JOBS SET PROCESSED_QTY=" & lProcessedQty & ", PRG=100, DATE_COMPLETE=#" & Format(Now(), "MM\/dd\/yyyy HH:mm:ss") & "# WHERE REC_ID=" & JobRecID
            txtDateComplete.Text = Now()
            prg = 100
            prbPRG.Value = prg
            lblPRG.Text = "Job progress: " & prg & "%"
        Else
            SQL = "UPDATE JOBS SET PROCESSED_QTY=" & lProcessedQty & " WHERE REC_ID=" & JobRecID
        End If
        Dim updateAdapter As New OleDbDataAdapter(SQL, DBConn)
        updateAdapter.Fill(datTable)
        updateAdapter.Update(datTable)
        Finally
        DBConn.Close()
        DBConn.Dispose()
        End Try
        ' Once a batch exists, further book-out and completion are disabled until the job is
        ' reopened, and the batch card can be printed.
        btnConsiderComplete.Enabled = False
        btnBookOut.Enabled = False
        btnPrintBatchCard.Enabled = True
        GetBatches()
        If UseSubConOps Then
            GetSCBatches()
        End If
        RefreshJobsInProcess()
        ' Clearing Barcode and JobID and refocusing the box readies the form for the next scan.
        Barcode = ""
        JobID = 0
        txtBarcode.Text = ""
        txtBarcode.Focus()
    End Sub
    ''' <summary>
    ''' Polls customer credit on every tick until the accounts password panel is confirmed or
    ''' cancelled, both of which disable this timer.
    ''' </summary>
    Private Sub tmrStatus_Tick(sender As Object, e As EventArgs) Handles tmrStatus.Tick
        GetCustomerCredit()
    End Sub

    Private Sub txtJobValue_TextChanged(sender As Object, e As EventArgs) Handles txtJobValue.TextChanged
        ' Skipped during edit mode so that loading job values does not trigger a credit
        ' recalculation.
        If EditMode = False Then
            CalculateCredit()
        End If
    End Sub

    Private Sub btnAccPWOK_Click(sender As Object, e As EventArgs) Handles btnAccPWOK.Click
        ' The entry must be non-empty and match AccountsPassword; a match hides the panel and
        ' stops the credit polling, a mismatch clears the box for another try.
        If txtAccountsPassword.Text <> "" And txtAccountsPassword.Text = AccountsPassword Then
            pnlAccountsPassword.Visible = False
            tmrStatus.Enabled = False
        Else
            MsgBox("Incorrect password!", vbCritical, "Accounts Password")
            txtAccountsPassword.Text = ""
            txtAccountsPassword.Focus()
        End If
    End Sub

    Private Sub btnCancelAPW_Click(sender As Object, e As EventArgs) Handles btnCancelAPW.Click
        pnlAccountsPassword.Visible = False
        txtAccountsPassword.Text = ""
        tmrStatus.Enabled = False
    End Sub

    Private Sub btnAddMore_Click(sender As Object, e As EventArgs)
        'change enabled off if neccessary
        dgvTreatments.Enabled = True
    End Sub

    Private Sub txtSearchJobNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearchJobNo.KeyPress
        ' Enter is swallowed by replacing the key with Chr(0), and Barcode is set only when the
        ' search has narrowed the grid to a single row.
        If e.KeyChar = Chr(13) And dgvJobsInProcess.RowCount = 1 Then
            e.KeyChar = Chr(0)
            Barcode = UCase(txtSearchJobNo.Text)
        End If
    End Sub

    Private Sub chkShowAllJobs_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAllJobs.CheckedChanged
        RefreshJobsInProcess()
    End Sub

    Private Sub cboFormat_TextChanged(sender As Object, e As EventArgs) Handles cboFormat.TextChanged
        GetPages()
    End Sub
    Private Sub UpIssue()
        ' Val makes a non-numeric issue entry write 0.
        SQL = "UPDATE JOBS SET ISS=" & Val(txtIss.Text) & " WHERE REC_ID=" & JobRecID
        Dim DBConn As New OleDbConnection
        Dim datTable As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        DBConn.Open()
        Dim DBAdapter As New OleDbDataAdapter(SQL, DBConn)
        DBAdapter.Fill(datTable)
        DBAdapter.Update(datTable)
        DBConn.Close()
        DBConn.Dispose()
    End Sub

    Private Sub tmrGetBatches_Tick(sender As Object, e As EventArgs) Handles tmrGetBatches.Tick
        ' Disabled first so each enable, such as the one OpenJob sets, reloads batches exactly
        ' once.
        tmrGetBatches.Enabled = False
        GetBatches()
        If UseSubConOps Then
            GetSCBatches()
        End If
    End Sub

    Private Sub btnGetJob_Click(sender As Object, e As EventArgs) Handles btnGetJob.Click
        RefreshJobsInProcess()
    End Sub

    Private Sub dgvTreatments_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTreatments.CellClick
        ' Any click on the processes grid marks them edited and shows the page count as unknown.
        ProcessesEdited = True
        lblPages.Text = "?"
    End Sub

    Private Sub dgvTreatments_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvTreatments.CellContentClick
        ProcessesEdited = True
        lblPages.Text = "?"
        Try
            ' Column 11 equal to 1 marks a subcontract row; columns 2 and 3 fill the subcontract
            ' texts and column 12 supplies the company ID looked up next. Any exception, such as
            ' no current row, is ignored and the fields keep their values.
            If dgvTreatments.CurrentRow.Cells(11).Value = 1 And UseSubConOps = True Then
                txtSCText1.Text = dgvTreatments.CurrentRow.Cells(2).Value & ""
                txtSCText2.Text = dgvTreatments.CurrentRow.Cells(3).Value & ""
                SubConID = dgvTreatments.CurrentRow.Cells(12).Value
                GetSCName()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub GetSCName()
        SQL = "SELECT COMPANY_NAME FROM COMPANIES WHERE ID=" & SubConID
        Dim DBConn As New OleDbConnection
        Dim datTable As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        Dim DBAdapter As New OleDbDataAdapter(SQL, DBConn)
        ' The adapter opens and closes the connection itself when it is given a closed one; no
        ' matching company leaves the combo blank.
        DBAdapter.Fill(datTable)
        If datTable.Rows.Count > 0 Then
            cboSubCon.Text = datTable.Rows(0).Item(0) & ""
        Else
            cboSubCon.Text = ""
        End If
        DBConn.Close()
        DBConn.Dispose()
    End Sub

    Private Sub btnGetJobNo_Click(sender As Object, e As EventArgs) Handles btnGetJobNo.Click
        If txtGetJob.Text = "" Then Exit Sub
        OpenJob()
    End Sub

    Private Sub btnBookOutMode_Click(sender As Object, e As EventArgs) Handles btnBookOutMode.Click
        ' With price prompting on, an unpriced non-FOC job offers edit mode first, and Yes
        ' abandons the switch to book-out.
        If PromptForPrice = True And Val(txtPrice.Text) = 0 And chkFOC.Checked = False Then
            If MsgBox("This job has no price." & vbCrLf & "Do you want to add a price before booking out?", vbYesNo + vbQuestion, "Unpriced Job") = vbYes Then
                EditJobsMode()
                txtPrice.Focus()
                Exit Sub
            End If
        End If
        btnUpdateBatch.Visible = False
        ' These resets happen before the on-hold check, so a held job still has its book-out
        ' quantity zeroed.
        txtBookOutQty.Text = 0
        txtProcessQty.Text = txtProcessedQty.Text
        If chkOnHold.Checked = True Then
            MsgBox("This job is on hold." & vbCrLf & "You cannot book this job out", vbInformation, "On hold")
            Exit Sub
        End If
        BookOutMode()
        DisableBookIn()
        GetBatches()
        If UseSubConOps Then
            GetSCBatches()
        End If
    End Sub

    Private Sub tmrRefreshData_Tick(sender As Object, e As EventArgs) Handles tmrRefreshData.Tick
        ' One-shot timer: disabled before refreshing so the list reloads once per enable.
        tmrRefreshData.Enabled = False
        RefreshJobsInProcess()
    End Sub

    Private Sub OpenJob()
        txtGetJob.Text = UCase(txtGetJob.Text)
        ' Entries shorter than seven characters are rejected; only exactly seven refreshes the
        ' grid here, so a longer entry is judged against whatever the grid already shows.
        If Len(txtGetJob.Text) < 7 Then
            MsgBox("The job number length is too short. It must be 7 digits long.", vbExclamation, "Job card number too short " & txtGetJob.Text)
            txtGetJob.Focus()
            Exit Sub
        End If
        If Len(txtGetJob.Text) = 7 Then
            RefreshJobsInProcess()
        End If
        ' Exactly one remaining row counts as a match and supplies JobID from column 0 before the
        ' job is filled.
        If dgvJobsInProcess.RowCount = 1 Then
            JobID = dgvJobsInProcess.Rows(0).Cells(0).Value
            FillJob()
            btnBookIn.Text = "Update"
            tmrGetBatches.Enabled = True
            GetJobTreatments()
        Else
            ' TryBookedOut is set only for the duration of this refresh so later refreshes go back
            ' to the normal in-process list.
            If MsgBox("Either the job is booked out or " & txtGetJob.Text & " job number does not exist." & vbCrLf & "Do you want to search booked out jobs?", vbCritical + vbQuestion + vbYesNo, "Job card " & txtGetJob.Text) = vbYes Then
                TryBookedOut = True
                RefreshJobsInProcess()
                If dgvJobsInProcess.RowCount = 1 Then
                    FillJob()
                    tmrGetBatches.Enabled = True
                    GetJobTreatments()
                    btnBookIn.Text = "Update"
                    btnOpenJob.Enabled = True
                End If
                TryBookedOut = False
                ' A count of 0 reports failure; more than one row is left for the user without a
                ' message.
                If dgvJobsInProcess.RowCount = 0 Then
                    MsgBox("Nope... still can't find job " & txtGetJob.Text, vbExclamation, "Can not find " & txtGetJob.Text)
                End If
            End If
            txtGetJob.Text = ""
            txtGetJob.Focus()
        End If
        ' The list is always refreshed again afterwards so FindJIPRecord can select the opened
        ' job.
        RefreshJobsInProcess()
        FindJIPRecord()
    End Sub
    ''' <summary>
    ''' Scans the grid for the row whose column 0 equals JobID and makes it current; if none
    ''' matches, the selection is unchanged.
    ''' </summary>
    Private Sub FindJIPRecord()
        Dim lRow As DataGridViewRow
        For I As Integer = 0 To dgvJobsInProcess.RowCount - 1 Step 1
            If JobID = dgvJobsInProcess.Rows(I).Cells(0).Value Then
                lRow = dgvJobsInProcess.Rows(I)
                dgvJobsInProcess.CurrentCell = lRow.Cells(1)
                lRow.Selected = True
                Exit Sub
            End If
        Next
    End Sub
    Private Sub txtGetJob_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGetJob.KeyPress
        If e.KeyChar = Chr(13) Then
            e.KeyChar = Chr(0)
            OpenJob()
        End If
    End Sub
    ''' <summary>
    ''' Reads the shared counter, adds one and writes it back, also setting locJIP so this client
    ''' does not refresh from its own change, e.g. JIP 17 becomes 18 and other clients still holding
    ''' 17 refresh on their next poll.
    ''' </summary>
    Private Sub UpdatePolling()
        GetPubJIP()
        locJIP = pubJIP + 1
        pubJIP = locJIP
        Dim lSql As String = "UPDATE SETTINGS SET JIP=" & pubJIP & " WHERE ID=1"
        Dim datTable As New DataTable
        Dim DBConn As New OleDbConnection
        DBConn.ConnectionString = ValdaviaDBCS
        DBConn.Open()
        Dim DBAdapter As New OleDbDataAdapter(lSql, DBConn)
        DBAdapter.Fill(datTable)
        DBAdapter.Update(datTable)
        DBConn.Close()
        DBConn.Dispose()
    End Sub
    Private Sub GetPubJIP()
        'should probably be in frmMain but for ease: retrieves last refresh of the JobsInProcess List
        Dim lSql As String = "SELECT JIP FROM SETTINGS WHERE ID=1"
        Dim datTable As New DataTable
        Dim DBConn As New OleDbConnection
        DBConn.ConnectionString = ValdaviaDBCS
        DBConn.Open()
        Dim DBAdapter As New OleDbDataAdapter(lSql, DBConn)
        DBAdapter.Fill(datTable)
        ' Assumes SETTINGS row 1 exists; an empty result makes Rows(0) throw.
        pubJIP = datTable.Rows(0).Item(0)
        DBConn.Close()
        DBConn.Dispose()
    End Sub
    Private Sub GetPriorityVal()
        Dim lSql As String = "SELECT PRIORITY_VAL, ALERTERS, JCI_TEXT FROM SETTINGS WHERE ID=1"
        Dim datTable As New DataTable
        Dim DBConn As New OleDbConnection
        DBConn.ConnectionString = ValdaviaDBCS
        DBConn.Open()
        Dim DBAdapter As New OleDbDataAdapter(lSql, DBConn)
        DBAdapter.Fill(datTable)
        ' The text settings are appended to an empty string so a NULL column becomes an empty
        ' string.
        PriorityVal = datTable.Rows(0).Item(0)
        TAAlerter = datTable.Rows(0).Item(1) & ""
        JCIText = datTable.Rows(0).Item(2) & ""
        DBConn.Close()
        DBConn.Dispose()
    End Sub
    Private Sub tmrDBPolling_Tick(sender As Object, e As EventArgs) Handles tmrDBPolling.Tick
        ' Setting PollDatabase to 0 turns this timer off on its first tick.
        If PollDatabase = 0 Then tmrDBPolling.Enabled = False : Exit Sub
        GetPubJIP()
        ' Refreshes only when another client has raised the counter past the local copy, then
        ' records the new value so the next tick does not repeat the refresh.
        If pubJIP > locJIP Then
            locJIP = pubJIP
            RefreshJobsInProcess()
        End If
    End Sub
    Private Sub btnJobTracking_Click(sender As Object, e As EventArgs) Handles btnJobTracking.Click
        frmJobTracking.MdiParent = mdiValdavia
        frmJobTracking.Show()
    End Sub

    Private Sub chkPrioritise_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrioritise.CheckedChanged
        'priority can be 1 to 4000 for jobs to be prioritised above sage, 6000-7000 for regular and 9999 for sage
        If chkPrioritise.Checked = True Then
            txtPriority.Visible = True
            chkPrioritise.Text = "PRIORITY:"
            chkPrioritise.ForeColor = Color.DarkRed
            ' On ticking, a value of 9999 or more, or 0 or less, is outside the prioritised range
            ' and is cleared for entry; unticking restores 9999.
            If Val(txtPriority.Text) >= 9999 Or Val(txtPriority.Text) <= 0 Then
                txtPriority.Text = ""
                txtPriority.Focus()
            End If
        Else
            txtPriority.Text = "9999"
            txtPriority.Visible = False
            chkPrioritise.Text = "PRIORITISE"
            chkPrioritise.ForeColor = Color.Black
        End If
    End Sub

    Private Sub chkMinJobCharge_Click(sender As Object, e As EventArgs) Handles chkMinJobCharge.Click
        ' A minimum job charge replaces the price, rules out call-off and turns per-item or
        ' order-charge units into LOT.
        If chkMinJobCharge.Checked = True Then
            txtPrice.Text = txtMinCharge.Text
            chkCallOff.Enabled = False
            chkCallOff.Checked = False
            If cboUnits.Text = "EA" Or cboUnits.Text = "" Or cboUnits.Text = "ORDER CHARGE" Or cboUnits.Text = "OC" Then
                cboUnits.Text = "LOT"
            End If
        Else
            ' Unticking restores the recorded part price; "0.00##" keeps two to four decimals,
            ' e.g. 1.5 shows as 1.50 and 1.23456 as 1.2346.
            txtPrice.Text = Format(OriginalPartPrice, "0.00##")
            cboUnits.Text = "EA"
        End If
    End Sub

    Private Sub btnGetHistory_Click(sender As Object, e As EventArgs) Handles btnGetHistory.Click
        'part history retrieves the part info and last treatments
        'Job Profile Only retrieves the job info and then last completed treatments
        If UseJobProfileFirst = True Then
            GetJobProfile()
        Else
            GetPartLastJobData()
        End If
        GetPartDetails()
        GetPriceBook()
    End Sub
    Private Sub ComparePrices()
        ' A price-per of zero or less, or blank, is forced to 1 before it can be written to PARTS.
        If Val(txtPricePer.Text) <= 0 Then txtPricePer.Text = 1
        ' Character 18 of LoginAuth being "0" means the logged-in user may not change prices, so
        ' no prompts appear.
        If Login = True And Mid(LoginAuth, 18, 1) = "0" Then
            'user has the not has the right to change prices so do nothing
        ElseIf chkMinJobCharge.Checked = True Or chkMinOrderCharge.Checked = True Then
            'this is populated with the correct min charge value so do nothing here
        Else
            ' An unpriced job with a recorded part price only offers to copy that price in;
            ' nothing is written back.
            If Val(txtPrice.Text) <= 0 And Val(txtOriginalPrice.Text) > 0 Then
                'job has no price but the ptice is populated in txtOriginalPrice and Part.Price
                If MsgBox("Do you want to use the recorded part price (" & Format(OriginalPartPrice, "0.00##") & ") for this job? " & Nothing, vbYesNo + vbQuestion, "Job not priced") = vbYes Then
                    txtPrice.Text = Format(OriginalPartPrice, "0.00##")
                End If
            Else
                Dim Price As Single
                Price = Val(txtPrice.Text)
                ' Single-precision comparison, so a price only exactly equal to the recorded one
                ' skips the prompts.
                If Price = OriginalPartPrice Then
                    'do nothing - hopefully as both the prices the same!
                Else
                    ' With UseLastPartPrice set to 1, the user chooses between the recorded price
                    ' and the one already on the job, and the PARTS row is left untouched.
                    If UseLastPartPrice = 1 And OriginalPartPrice > 0 Then
                        'if the settings are to use the last part price then ask the user
                        If MsgBox("The settings are set to use the last booked in price but the recorded part price is " & Format(OriginalPartPrice, "0.00##") & " which was last changed / reviewed " & txtLastPriceReview.Text & " and the job was last processed " & txtLastProcessed.Text & " at a price of " & txtPrice.Text & " Do you want to use the recorded part price? " & Nothing, vbYesNo + vbQuestion, "Part Pricing") = vbYes Then
                            'use the recorded part price
                            txtPrice.Text = Format(OriginalPartPrice, "0.00##")
                        Else
                            'the price was edited during the last book out so use that price
                            txtPrice.Text = Format(Price, "0.00##")
                        End If
                    Else
                        ' Otherwise a differing price can be saved to the part, keeping the
                        ' previous value in OLD_PRICE and stamping PRICE_CHANGED.
                        If MsgBox("This parts recorded price is " & Format(OriginalPartPrice, "0.00##") & " Do you want to update the recorded part price to " & Format(Val(txtPrice.Text), "0.00##") & " ?", vbYesNo + vbQuestion, "Part Pricing") = vbYes Then
                            'need to update price so do it
                            Dim lPriceSql As String
                            lPriceSql = "UPDATE PARTS SET PRICE=" & Val(txtPrice.Text) & ", PRICE_PER=" & Val(txtPricePer.Text) & ", PRICE_CHANGED=#" & Format(Now(), "MM\/dd\/yyyy HH:mm:ss") & "#, OLD_PRICE=" & OriginalPartPrice & " WHERE REC_ID=" & PartRecID
                            Dim datTable As New DataTable
                            Dim DBConn As New OleDbConnection
                            DBConn.ConnectionString = ValdaviaDBCS
                            DBConn.Open()
                            Dim DBAdapter As New OleDbDataAdapter(lPriceSql, DBConn)
                            DBAdapter.Fill(datTable)
                            DBAdapter.Update(datTable)
                            DBConn.Close()
                            DBConn.Dispose()
                            ' The on-form part prices and review date are refreshed to match what
                            ' was just written.
                            txtOriginalPrice.Text = Format(Val(txtPrice.Text), "0.00##")
                            txtPartInfoPrice.Text = Format(Val(txtPrice.Text), "0.00##")
                            txtLastPriceReview.Text = Now()
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub dgvPriceBook_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPriceBook.CellClick
        ' Conversion is enabled only once the price book has rows to convert.
        If dgvPriceBook.RowCount > 0 Then
            btnConvertToJob.Enabled = True
        End If
    End Sub

    Private Sub btnConvertToJob_Click(sender As Object, e As EventArgs) Handles btnConvertToJob.Click
        ConvertToJob()
    End Sub

    Private Sub lblFOC_MouseEnter(sender As Object, e As EventArgs) Handles lblFOC.MouseEnter
        lblFOC.Visible = False
    End Sub

    Private Sub chkHighlightAlerters_Click(sender As Object, e As EventArgs) Handles chkHighlightAlerters.Click
        RefreshJobsInProcess()
    End Sub
    Private Sub tmrRefreshJIP_Tick(sender As Object, e As EventArgs) Handles tmrRefreshJIP.Tick
        tmrRefreshJIP.Enabled = False 'refreshes the JIP after tmrRefreshData refreshes the JIP list
        ' Each highlight pass runs only when its checkbox is ticked, after the list itself has
        ' been reloaded.
        If chkHighlightAlerters.Checked = True Then
            HighlightAlerters()
        End If
        InitialRefresh = False 'used when form first loads to prevent duplicating jobs to the list
        If chkSubCon.Checked Then
            HighlightSubCon()
        End If
        If chkOnStop.Checked Then
            HighlightOnStop()
        End If
    End Sub
    Private Sub UpdateProcessedQty()
        ' Keys on ID with JobID, whereas the book-out update keys on REC_ID with JobRecID; Val
        ' makes a blank quantity write 0.
        SQL = "UPDATE JOBS SET PROCESSED_QTY=" & Val(txtProcessQty.Text) & "  WHERE ID=" & JobID
        Dim DBConn As New OleDbConnection
        Dim datTable As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        DBConn.Open()
        Dim DBAdapter As New OleDbDataAdapter(SQL, DBConn)
        DBAdapter.Fill(datTable)
        DBAdapter.Update(datTable)
        DBConn.Close()
        DBConn.Dispose()
    End Sub

End Class
