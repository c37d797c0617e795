' Manages the order processing form's jobs-in-process navigation, batch quantity edits, order
' splitting, minimum-charge choices, the processing-time summary, part photos, and sub-contract
' batch records. Next and Previous move the current row of dgvJobsInProcess and reload the job
' through FillJob. They then start tmrScroll, whose tick resets the form state and reloads the
' job's related lists. Database work builds an SQL string, connects with ValdaviaDBCS, and runs
' the statement through OleDbDataAdapter.Fill. The sub-contract methods share SubConID, SCBID,
' JobSC and BatchRecID, and btnSCSave_Click calls them in a fixed order.
Imports System.Data.OleDb
Imports System.Media
Imports Newtonsoft.Json
Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The change in batch qty is added to the processed qty, and the remaining qty follows.
    ''' Example: original batch 50, new 80, processed 200, order 500 gives processed 230 and
    ''' remaining 270. Cancel restores the box and returns before saving. No restores the box but
    ''' still saves the other batch fields through UpdateBatch.
    ''' </summary>
    Private Sub btnUpdateBatch_Click(sender As Object, e As EventArgs) Handles btnUpdateBatch.Click
        ' Val reads leading numeric text, so a blank or non-numeric box gives 0.
        Dim newBatchQty As Single = Val(txtBookOutQty.Text)
        Dim newProcessedQty As Single = 0
        ReplaceIllegalChar(Me.pnlBookOut)
        If newBatchQty <> OriginalBatchQty Then
            Dim Reply As DialogResult
            Reply = MessageBox.Show("You have changed the batch qty. " & vbCrLf & "This will change the processed qty. Are you sure to want to do this?", "Batch Quantity", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If Reply = Windows.Forms.DialogResult.Cancel Then
                txtBookOutQty.Text = OriginalBatchQty
                Exit Sub
            ElseIf Reply = Windows.Forms.DialogResult.No Then
                txtBookOutQty.Text = OriginalBatchQty
            ElseIf Reply = Windows.Forms.DialogResult.Yes Then
                If newBatchQty > OriginalBatchQty Then
                    ' Updating increased qty
                    newProcessedQty = Val(txtProcessQty.Text) + (newBatchQty - OriginalBatchQty)
                    txtProcessQty.Text = newProcessedQty
                    txtRemainingQty.Text = OriginalOrderQty - newProcessedQty
                Else
                    'updating decreased qty
                    newProcessedQty = Val(txtProcessQty.Text) - (OriginalBatchQty - newBatchQty)
                    txtProcessQty.Text = newProcessedQty
                    txtRemainingQty.Text = OriginalOrderQty - newProcessedQty
                End If
                ' Keeps the second processed-qty box in step before UpdateProcessedQty runs.
                txtProcessedQty.Text = txtProcessQty.Text
                UpdateProcessedQty()
            End If
        End If
        ' Reached for Yes, for No, and when the qty is unchanged. Only Cancel skips the save.
        UpdateBatch()
        Me.btnUpdateBatch.Enabled = False
        Me.txtBatchText1.Enabled = False
        Me.txtBatchText2.Enabled = False
        Me.cboPacked.Enabled = False
        ' The box is read again because No put the original value back. The job list is refreshed
        ' only when the saved qty really differs.
        newBatchQty = Val(Me.txtBookOutQty.Text)
        If newBatchQty <> OriginalBatchQty Then
            RefreshJobsInProcess()
        End If
    End Sub
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        NextJIP()
        ' The rest of the reload for the new row runs on the next tick of tmrScroll.
        Me.tmrScroll.Enabled = True
    End Sub
    ''' <summary>
    ''' Moves down one row unless the current row is the last. Setting CurrentCell moves the grid's
    ''' current row, so FillJob loads the new job. The button states are rechecked whether or not
    ''' the row moved.
    ''' </summary>
    Private Sub NextJIP()
        If Me.dgvJobsInProcess.CurrentRow.Index < Me.dgvJobsInProcess.Rows.Count - 1 Then
            Dim row As DataGridViewRow = Me.dgvJobsInProcess.Rows(Me.dgvJobsInProcess.CurrentRow.Index + 1)
            Me.dgvJobsInProcess.CurrentCell = row.Cells(1)
            row.Selected = True
            Me.FillJob()
            Me.dgvTreatments.Rows.Clear()
        End If
        CheckJIPRecords()
    End Sub
    ''' <summary>
    ''' Mirrors NextJIP but moves up one row, stopping at row 0.
    ''' </summary>
    Private Sub PreviousJIP()
        If Me.dgvJobsInProcess.CurrentRow.Index > 0 Then
            Dim row As DataGridViewRow = Me.dgvJobsInProcess.Rows(Me.dgvJobsInProcess.CurrentRow.Index - 1)
            Me.dgvJobsInProcess.CurrentCell = row.Cells(1)
            row.Selected = True
            Me.FillJob()
            Me.dgvTreatments.Rows.Clear()
        End If
        CheckJIPRecords()
    End Sub
    ''' <summary>
    ''' With 3 rows, index 0 enables only Next, index 1 enables both, and index 2 enables only
    ''' Previous. A single row disables both.
    ''' </summary>
    Private Sub CheckJIPRecords()
        If Me.dgvJobsInProcess.Rows.Count > 1 And Me.dgvJobsInProcess.CurrentRow.Index > 0 Then
            Me.btnPrevious.Enabled = True
        Else
            Me.btnPrevious.Enabled = False
        End If
        If Me.dgvJobsInProcess.Rows.Count > 1 And Me.dgvJobsInProcess.CurrentRow.Index < Me.dgvJobsInProcess.Rows.Count - 1 Then
            Me.btnNext.Enabled = True
        Else
            Me.btnNext.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Moves to the next row like btnNext, but does not start tmrScroll, so the full reload does
    ''' not follow.
    ''' </summary>
    Private Sub btnNextDGV_Click(sender As Object, e As EventArgs)
        NextJIP()
    End Sub
    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        PreviousJIP()
        Me.tmrScroll.Enabled = True
    End Sub
    ''' <summary>
    ''' The timer turns itself off first, so each start gives one reload. It resets the edit and
    ''' print state and the tabs for the job FillJob loaded. It then reloads treatments, pages,
    ''' documents and batches. Sub-con batches load only when UseSubConOps is set, and NCRs only
    ''' when PartID is above 0.
    ''' </summary>
    Private Sub tmrScroll_Tick(sender As Object, e As EventArgs) Handles tmrScroll.Tick
        Me.tmrScroll.Enabled = False
        If Me.dgvJobsInProcess.Rows.Count = 0 Then Exit Sub
        EditMode = True
        EditDate = True
        Me.pnlBookOut.Visible = False
        Me.tabBookInOut.SelectTab(0)
        ProcessesEdited = False
        Me.pnlBookOut.Visible = False
        Me.btnEditJob.Enabled = True
        Printed = False
        Me.btnPrintJobSheet.Enabled = True
        Me.btnPrintMJC.Enabled = True
        Me.btnJobBatch.Enabled = True
        GetCustomerCofCStatus = 1
        ' A frozen process locks the process details tab and shows the frozen label.
        If FrozenProcess = True Then
            Me.tabProcessDetails.Enabled = False
            Me.lblFrozenProcess.Visible = True
        Else
            Me.tabProcessDetails.Enabled = True
            Me.lblFrozenProcess.Visible = False
        End If
        Me.txtSearchJobNo.Text = ""
        Me.btnNextJob.Enabled = True
        Me.btnPrintBatchCard.Visible = False
        ' MJC mode 1 swaps the job sheet print button for the MJC one. MJC jobs load only when an
        ' MJC record id is also set.
        If MJCMode = 1 Then
            Me.btnPrintJobSheet.Visible = False
            Me.btnPrintMJC.Visible = True
        Else
            Me.btnPrintJobSheet.Visible = True
            Me.btnPrintMJC.Visible = False
        End If
        Me.tabQtys.SelectTab(0)
        Me.btnBookIn.Enabled = True
        Me.btnBookIn.Text = "Update"
        ' Shows the price with two to four decimals. For example, "12.5" becomes "12.50" and
        ' 3.14159 becomes "3.1416".
        Me.txtPrice.Text = Format(Val(Me.txtPrice.Text), "0.00##")
        If MJCMode = 1 And MJCRecID > 0 Then
            GetMJCJobs()
        End If
        EnableBookIn()
        GetJobTreatments()
        GetPages()
        GetAttachedDocuments()
        GetBatches()
        If UseSubConOps Then
            GetSCBatches()
        End If
        ' This only enables the button. When OrderConfirmation is not 1, the button keeps whatever
        ' state it already had.
        If OrderConfirmation = 1 Then
            Me.btnOrderConfirmation.Enabled = True
        End If
        CustomerNotes()
        Me.txtBatchText1.Text = ""
        Me.txtBatchText2.Text = ""
        Me.cboPacked.Text = ""
        Me.txtPartQNotes.Text = ""
        Me.lblAlert.Visible = False
        If PartID > 0 Then
            GetNCRs()
        End If

    End Sub
    ''' <summary>
    ''' Moves the job JobID onto the order OrderRecID. btnSplitOrder_Click calls it after
    ''' CreateOrder.
    ''' </summary>
    Private Sub UpdateJobOrder()
        Dim SQL As String
        SQL = "UPDATE JOBS SET ORDER_ID=" & OrderRecID & " WHERE ID=" & JobID
        Dim DT As DataTable = New DataTable
        Dim CN As OleDbConnection = New OleDbConnection()
        CN.ConnectionString =
            ValdaviaDBCS
        CN.Open()
        Dim DA As OleDbDataAdapter = New OleDbDataAdapter(SQL, CN)
        ' Fill is what runs the UPDATE statement. It returns no rows, so DT stays empty and
        ' DA.Update has nothing to write.
        DA.Fill(DT)
        DA.Update(DT)
        CN.Close()
        CN.Dispose()
    End Sub
    ''' <summary>
    ''' Counts the jobs on the current order with MIN_CHARGE below 2. Splitting is allowed only when
    ''' there are at least two. Any failure, such as a connection error, counts as 0 and disables
    ''' the button.
    ''' </summary>
    Private Sub CheckJobsOnOrder()
        Dim SQL As String
        Dim JobCount As Integer = 0
        Try
            SQL = "SELECT COUNT(ID) FROM JOBS WHERE MIN_CHARGE<2 AND ORDER_ID=" & OrderRecID
            Dim DT As DataTable = New DataTable
            Dim CN As OleDbConnection = New OleDbConnection()
            CN.ConnectionString =
                ValdaviaDBCS
            CN.Open()
            Dim DA As OleDbDataAdapter = New OleDbDataAdapter(SQL, CN)
            DA.Fill(DT)
            ' COUNT always returns one row, holding 0 when no job matches.
            JobCount = DT.Rows(0).Item(0)
            CN.Close()
            CN.Dispose()
        Catch ex As Exception
            JobCount = 0
        End Try
        If JobCount > 1 Then
            Me.btnSplitOrder.Enabled = True
        Else
            Me.btnSplitOrder.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' OrderID and OrderRecID are cleared first so CreateOrder starts a new order. UpdateJobOrder
    ''' then writes whatever OrderRecID holds after CreateOrder onto the current job.
    ''' </summary>
    Private Sub btnSplitOrder_Click(sender As Object, e As EventArgs) Handles btnSplitOrder.Click
        Dim Reply As MsgBoxResult
        Reply = MsgBox("Are you sure you want to split this order?", MsgBoxStyle.YesNo + vbQuestion, "Split Order")
        If Reply = MsgBoxResult.Yes Then
            OrderID = 0
            OrderRecID = 0
            Me.btnSplitOrder.Enabled = False
            CreateOrder()
            UpdateJobOrder()
            RefreshJobsInProcess()
        End If
    End Sub
    ''' <summary>
    ''' Marks every job with PRINTED=0, not just the current one.
    ''' </summary>
    Private Sub btnClearUnprinted_Click(sender As Object, e As EventArgs) Handles btnClearUnprinted.Click
        Dim Reply As MsgBoxResult
        Reply = MsgBox("This will mark all unprinted jobs as printed. Do you want to continue?", MsgBoxStyle.YesNo + vbQuestion, "Clear Unprinted?")
        If Reply = MsgBoxResult.Yes Then
            Dim SQL As String
            SQL = "UPDATE JOBS SET PRINTED=1 WHERE PRINTED=0"
            Dim DT As DataTable = New DataTable
            Dim CN As OleDbConnection = New OleDbConnection()
            CN.ConnectionString =
                ValdaviaDBCS
            ' The connection is not opened here. OleDbDataAdapter.Fill opens a closed connection
            ' and closes it again itself.
            Dim DA As OleDbDataAdapter = New OleDbDataAdapter(SQL, CN)
            DA.Fill(DT)
            DA.Update(DT)
            CN.Close()
            CN.Dispose()
            RefreshJobsInProcess()
        End If
    End Sub
    ''' <summary>
    ''' Hides the MJC/order grid and its panel while all jobs are listed. The job list reloads
    ''' either way.
    ''' </summary>
    Private Sub chkAllJobs_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllJobs.CheckedChanged
        If chkAllJobs.Checked = True Then
            Me.dgvMJCOrder.Visible = False
            pnlMJCorOrder.Visible = False
        Else
            Me.dgvMJCOrder.Visible = True
            pnlMJCorOrder.Visible = True
        End If
        GetMJCOrderJobList()
    End Sub
    ''' <summary>
    ''' Clicking the label unlocks the job number box and highlights it. LostFocus locks it again
    ''' and restores the white background.
    ''' </summary>
    Private Sub lblJobNo_Click(sender As Object, e As EventArgs) Handles lblJobNo.Click
        Me.txtJobNo.Enabled = True
        Me.txtJobNo.BackColor = Color.Yellow
        Me.txtJobNo.Focus()
    End Sub
    Private Sub txtJobNo_LostFocus(sender As Object, e As EventArgs) Handles txtJobNo.LostFocus
        Me.txtJobNo.Enabled = False
        Me.txtJobNo.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' A CheckBox toggles Checked before raising Click, so True here means the user has just ticked
    ''' it. Yes switches to the minimum job charge: the price comes from txtMinCharge, call-off is
    ''' cleared and disabled, and EA or blank units become LOT. No keeps the order charge with the
    ''' unit ORDER CHARGE, or OC on a name match. Unticking sets the units to EA.
    ''' </summary>
    Private Sub chkMinOrderCharge_Click(sender As Object, e As EventArgs) Handles chkMinOrderCharge.Click
        If Me.chkMinOrderCharge.Checked = True Then
            Dim Reply As MsgBoxResult
            Reply = MsgBox("If there is only one job / item line for this order please use minimum job charge instead." & vbCrLf & vbCrLf & "Do you want to use minimum job charge?", MsgBoxStyle.YesNo + vbQuestion, "Minimum Charges")
            If Reply = MsgBoxResult.Yes Then
                Me.chkMinOrderCharge.Checked = False
                Me.chkMinJobCharge.Checked = True
                Me.txtPrice.Text = Me.txtMinCharge.Text
                Me.chkCallOff.Enabled = False
                Me.chkCallOff.Checked = False
                If Me.cboUnits.Text = "EA" Or Me.cboUnits.Text = "" Then
                    Me.cboUnits.Text = "LOT"
                End If
            Else
                Me.cboUnits.Text = "ORDER CHARGE"
                ' InStr returns the match position, and any non-zero position counts as True. Only
                ' ThisCompany(0) is upper-cased before the search.
                If InStr(UCase(ThisCompany(0)), RegisteredCompany(4)) Then
                    Me.cboUnits.Text = "OC"
                End If
            End If
        Else
            Me.cboUnits.Text = "EA"
        End If
    End Sub
    ''' <summary>
    ''' A one-shot timer: it turns itself off and runs DoPartSettings once.
    ''' </summary>
    Private Sub tmrDoPartPrompts_Tick(sender As Object, e As EventArgs) Handles tmrDoPartPrompts.Tick
        Me.tmrDoPartPrompts.Enabled = False
        DoPartSettings()
    End Sub
    ''' <summary>
    ''' Jigs are the remaining qty divided by the jig qty, rounded up. Loads are the jigs divided by
    ''' the jig load, rounded up. Time is loads times the load time in minutes. Example: remaining
    ''' 250, jig qty 40, jig load 3, load time 45 gives 7 jigs, 3 loads and 135 minutes (2 hours 15
    ''' mins).
    ''' </summary>
    Private Sub ProcessingSummary()
        Dim LoadTime As Integer = Val(Me.txtLoadTime.Text)
        Dim JigQty As Integer = Val(Me.txtJigQty.Text)
        Dim JigLoad As Integer = Val(Me.txtJigLoad.Text)
        Dim RemainingQty As Single = Val(Me.txtRemainingQty.Text)
        ' A blank or zero remaining box falls back to the order qty minus the processed qty, and a
        ' negative result is clamped to 0.
        If RemainingQty = 0 Then
            RemainingQty = Val(Me.txtOrderQty.Text) - Val(Me.txtProcessedQty.Text)
        End If
        If RemainingQty < 0 Then RemainingQty = 0
        ' A zero in any input gives the unavailable text, which also keeps the divisions below
        ' from dividing by zero.
        If LoadTime = 0 Or JigQty = 0 Or JigLoad = 0 Or RemainingQty = 0 Then
            Me.lblProcessingSummary.Text = "Processing summary unavailable"
            Exit Sub
        End If
        ' Adding 0.99999 before Int rounds up. 6.25 becomes 7, while an exact 6 stays 6.
        Dim JigCount As Integer = Int(RemainingQty / JigQty + 0.99999)
        Dim LoadCount As Integer = Int(JigCount / JigLoad + 0.99999)
        Dim TotalTime As Single = LoadTime * LoadCount
        Dim Dte As New DateTime(TotalTime)
        ' Integer division gives the whole hours, and minutes are the remainder. For example, 135
        ' gives 2 and 15.
        Dim hours As Integer = TotalTime \ 60
        Dim minutes As Integer = TotalTime - (hours * 60)
        Dim durationText As String = hours & " hours " & minutes & " mins"
        Me.lblProcessingSummary.Text = JigCount & " jigs in " & LoadCount & " loads in " & TotalTime & " minutes (" & durationText & ")"
    End Sub
    ''' <summary>
    ''' The photo is hidden first and shown again only after a successful load. The file name comes
    ''' from column 20 of the current row. Path errors are swallowed by the outer Try, and a file
    ''' that fails to load just leaves the picture hidden.
    ''' </summary>
    Private Sub GetPartPhoto()
        Try
            Dim PicFile As String = ""
            Me.picPartPic.Visible = False
            If Me.dgvJobsInProcess.Rows.Count = 0 Then Exit Sub
            If Me.dgvJobsInProcess.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
            PicFile = Me.dgvJobsInProcess.CurrentRow.Cells(20).Value + ""
            If PicFile <> "" Then
                ' Joins the folder and file with exactly one backslash. "C:\Pics\" with "\a.jpg"
                ' drops the file's leading one, and "C:\Pics" with "a.jpg" adds one.
                If Mid(PicturePath, Len(PicturePath), 1) = "\" And Mid(PicFile, 1, 1) = "\" Then
                    PicFile = Mid(PicFile, 2, Len(PicFile))
                End If
                If Mid(PicturePath, Len(PicturePath), 1) <> "\" And Mid(PicFile, 1, 1) <> "\" Then
                    ' PicturePath itself is changed, so later calls find it already ends in a
                    ' backslash.
                    PicturePath = PicturePath & "\"
                End If
                Try
                    Dim oldPic As Image = Me.picPartPic.Image
                    Me.picPartPic.Image = Image.FromFile(PicturePath & PicFile)
                    ' The old image is disposed only after the new one is assigned, so the
                    ' PictureBox never holds a disposed image.
                    If oldPic IsNot Nothing Then oldPic.Dispose()
                    Me.picPartPic.Visible = True
                    Me.picPartPhoto.BringToFront()
                Catch ex As Exception
                    Me.picPartPic.Visible = False
                End Try
            End If
        Catch ex As Exception

        End Try
        ' Reached only when the grid has rows and a non-null first cell. Otherwise the Exit Sub
        ' calls above leave the method first.
        If Me.chkJPA.Checked = True And Me.chkJPA.Enabled = True Then
            JIPPreviewAltPhoto()
        End If
    End Sub
    Private Sub dgvJobsInProcess_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvJobsInProcess.ColumnHeaderMouseClick
        If Me.chkHighlightAlerters.Checked = True Then
            HighlightAlerters()
        End If
        If Me.chkSubCon.Checked = True Then
            HighlightSubCon()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the photo on each selection change, but only while JIPPic is True.
    ''' </summary>
    Private Sub dgvJobsInProcess_SelectionChanged(sender As Object, e As EventArgs) Handles dgvJobsInProcess.SelectionChanged
        If JIPPic = True Then
            GetPartPhoto()
        End If
    End Sub
    Private Sub chkSubCon_CheckedChanged(sender As Object, e As EventArgs) Handles chkSubCon.CheckedChanged
        RefreshJobsInProcess()
    End Sub
    ''' <summary>
    ''' Fills the sub-contractor list with distinct supplier company names in alphabetical order.
    ''' </summary>
    Private Sub GetSubContractors()
        Me.cboSubCon.Items.Clear()
        SQL = "SELECT DISTINCT(COMPANY_NAME)FROM COMPANIES WHERE COMPANY_TYPE='SUPPLIER'  ORDER BY COMPANY_NAME "
        Dim DT As DataTable = New DataTable
        Dim CN As OleDbConnection = New OleDbConnection()
        CN.ConnectionString =
            ValdaviaDBCS
        Dim DA As OleDbDataAdapter = New OleDbDataAdapter(SQL, CN)
        DA.Fill(DT)
        If DT.Rows.Count > 0 Then
            For I = 0 To DT.Rows.Count - 1
                Me.cboSubCon.Items.Add(DT.Rows(I)(0) + "")
            Next
        End If
        CN.Close()
        CN.Dispose()
    End Sub
    ''' <summary>
    ''' Updates the existing sub-con batch SCBID. RTN_DATE is written only when Returned is ticked
    ''' and is otherwise left as stored. The PACKED column takes the sub-contractor name from
    ''' cboSubCon. The "\/" in each format writes a literal slash in place of the culture's date
    ''' separator, so the Access # literal is always in month/day/year form.
    ''' </summary>
    Private Sub SaveSC()
        If Me.chkSCRtn.Checked = True Then
            SQL = "UPDATE BATCH SET " &
                "  BATCH_TEXT1=?" &
                ",  BATCH_TEXT2=?" &
                ",  BATCH_QTY=" & Val(Me.txtSCQty.Text) &
                ",  PACKED=?" &
                ",  EXP_DATE=FORMAT(#" & Format(Me.dtpExpDate.Value, "MM\/dd\/yyyy HH:mm:ss") &
                "#,'MM/dd/yyyy HH:mm')" &
                ",  RTN_DATE=FORMAT(#" & Format(Me.dtpReturn.Value, "MM\/dd\/yyyy HH:mm:ss") &
                "#,'MM/dd/yyyy HH:mm')" &
                ",  BATCH_DATE=FORMAT(#" & Format(Me.dtpSent.Value, "MM\/dd\/yyyy HH:mm:ss") &
                "#,'MM/dd/yyyy HH:mm')" &
                ",  SC_ID=" & SubConID &
                "  WHERE ID=" & SCBID
        Else
            SQL = "UPDATE BATCH SET " &
                "  BATCH_TEXT1=?" &
                ",  BATCH_TEXT2=?" &
                ",  BATCH_QTY=" & Val(Me.txtSCQty.Text) &
                ",  PACKED=?" &
                ",  EXP_DATE=FORMAT(#" & Format(Me.dtpExpDate.Value, "MM\/dd\/yyyy HH:mm:ss") &
                "#,'MM/dd/yyyy HH:mm')" &
                ",  BATCH_DATE=FORMAT(#" & Format(Me.dtpSent.Value, "MM\/dd\/yyyy HH:mm:ss") &
                "#,'MM/dd/yyyy HH:mm')" &
                ",  SC_ID=" & SubConID &
                "  WHERE ID=" & SCBID

        End If


        Dim DT As DataTable = New DataTable
        Dim CN As OleDbConnection = New OleDbConnection()
        CN.ConnectionString =
            ValdaviaDBCS
        CN.Open()
        Dim DA As OleDbDataAdapter = New OleDbDataAdapter(SQL, CN)
        ' OleDb ignores these names and fills the ? placeholders by position, so they must be
        ' added in the same order as the SQL: text1, text2, then packed.
        DA.SelectCommand.Parameters.AddWithValue("@BatchText1", Me.txtSCText1.Text)
        DA.SelectCommand.Parameters.AddWithValue("@BatchText2", Me.txtSCText2.Text)
        DA.SelectCommand.Parameters.AddWithValue("@Packed", Me.cboSubCon.Text)
        DA.Fill(DT)
        DA.Update(DT)
        CN.Close()
        CN.Dispose()
        If UseSubConOps Then
            GetSCBatches()
        End If
    End Sub
    ''' <summary>
    ''' Stores JobSC on the job. btnSCSave_Click sets it to 2 when not returned, 4 when all parts
    ''' are back, and 3 when only some are.
    ''' </summary>
    Private Sub UpdateJobSC()
        SQL = "UPDATE JOBS SET " &
                "SUBCON=" & JobSC &
                " WHERE ID=" & JobID
        Dim DT As DataTable = New DataTable
        Dim CN As OleDbConnection = New OleDbConnection()
        CN.ConnectionString =
            ValdaviaDBCS
        CN.Open()
        Dim DA As OleDbDataAdapter = New OleDbDataAdapter(SQL, CN)
        DA.Fill(DT)
        DA.Update(DT)
        CN.Close()
        CN.Dispose()
    End Sub
    ''' <summary>
    ''' The new REC_ID is MAX(REC_ID)+1, or 1 for an empty table, where MAX returns one null row.
    ''' The batch number is the job number, a dash, and the REC_ID in five digits. For example, job
    ''' "J1234" with REC_ID 57 gives "J1234-00057".
    ''' </summary>
    Private Sub NewSC()
        GetSubConID()
        SQL = "SELECT MAX(REC_ID) FROM BATCH"
        Dim DT As DataTable = New DataTable
        Dim CN As OleDbConnection = New OleDbConnection()
        CN.ConnectionString =
            ValdaviaDBCS
        CN.Open()
        Dim DA As OleDbDataAdapter = New OleDbDataAdapter(SQL, CN)
        DA.Fill(DT)
        If DT.Rows(0).Item(0) Is DBNull.Value Then
            BatchRecID = 1
        Else
            If DT.Rows.Count > 0 Then
                BatchRecID = DT.Rows(0).Item(0) + 1
            Else
                BatchRecID = 1
            End If
        End If

        ' Must follow the REC_ID lookup because the number is built from BatchRecID.
        Dim batchNo As String = Me.txtJobNo.Text & "-" & Format(BatchRecID, "00000")
        BatchType = 2
        If Me.chkSCRtn.Checked = True Then
            SQL = "INSERT INTO BATCH (BATCH_NO," &
                    " BATCH_DATE," &
                    " EXP_DATE," &
                    " RTN_DATE," &
                    " BATCH_QTY," &
                    " COY_ID," &
                    " PACKED, " &
                    " BATCH_TEXT1," &
                    " BATCH_TEXT2," &
                    " USERNAME," &
                    " JOB_ID," &
                    " CALL_OFF," &
                    " REC_ID," &
                    " JOB_BATCH," &
                    " SC_ID) VALUES(" &
                    "?" &
                    ", FORMAT(#" & Format(Me.dtpSent.Value, "MM\/dd\/yyyy HH:mm:ss") &
                    "#,'MM/dd/yyyy HH:mm:ss')" &
                    ", FORMAT(#" & Format(Me.dtpExpDate.Value, "MM\/dd\/yyyy HH:mm:ss") &
                    "#,'MM/dd/yyyy HH:mm:ss')" &
                    ",FORMAT(#" & Format(Me.dtpReturn.Value, "MM\/dd\/yyyy HH:mm:ss") &
                    "#,'MM/dd/yyyy HH:mm:ss')," &
                    Val(Me.txtSCQty.Text) &
                    ", " & CoyRecID &
                    ", ?" &
                    ",?" &
                    ", ?" &
                    ",?," & JobRecID &
                    "," & CallOff &
                    "," & BatchRecID &
                    ",2, " & SubConID &
                    ")"

        Else
            SQL = "INSERT INTO BATCH (BATCH_NO," &
                    " BATCH_DATE," &
                    " EXP_DATE," &
                    " BATCH_QTY," &
                    " COY_ID," &
                    " PACKED, " &
                    " BATCH_TEXT1," &
                    " BATCH_TEXT2," &
                    " USERNAME," &
                    " JOB_ID," &
                    " CALL_OFF," &
                    " REC_ID," &
                    " JOB_BATCH," &
                    " SC_ID) VALUES(" &
                    "?" &
                    ", FORMAT(#" & Format(Me.dtpSent.Value, "MM\/dd\/yyyy HH:mm:ss") &
                    "#,'MM/dd/yyyy HH:mm:ss')" &
                    ",FORMAT(#" & Format(Me.dtpExpDate.Value, "MM\/dd\/yyyy HH:mm:ss") &
                    "#,'MM/dd/yyyy HH:mm:ss')," &
                    Val(Me.txtSCQty.Text) &
                    ", " & CoyRecID &
                    ", ?" &
                    ",?" &
                    ", ?" &
                    ",?," & JobRecID &
                    "," & CallOff &
                    "," & BatchRecID &
                    ",2, " & SubConID &
                    ")"


        End If

        ' Reuses the connection still open from the MAX query, and the same DataTable.
        Dim insertAdapter As New OleDbDataAdapter(SQL, CN)
        ' Added in the order the ? marks appear: BATCH_NO, then PACKED, BATCH_TEXT1, BATCH_TEXT2
        ' and USERNAME.
        insertAdapter.SelectCommand.Parameters.AddWithValue("@BatchNo", batchNo)
        insertAdapter.SelectCommand.Parameters.AddWithValue("@Packed", Me.cboSubCon.Text)
        insertAdapter.SelectCommand.Parameters.AddWithValue("@BatchText1", Me.txtSCText1.Text)
        insertAdapter.SelectCommand.Parameters.AddWithValue("@BatchText2", Me.txtSCText2.Text)
        insertAdapter.SelectCommand.Parameters.AddWithValue("@UserName", Me.txtUserName.Text)
        insertAdapter.Fill(DT)
        insertAdapter.Update(DT)
        CN.Close()
        CN.Dispose()
        ' tmrGetBatches reloads the batch lists on its tick, and polling is updated only when
        ' PollDatabase is 1.
        Me.tmrGetBatches.Enabled = True
        If PollDatabase = 1 Then
            UpdatePolling()
        End If
    End Sub
    ''' <summary>
    ''' Both sides are lower-cased, so the match ignores case. If several suppliers match, the first
    ''' row wins. A blank or unknown name gives 0.
    ''' </summary>
    Private Sub GetSubConID()
        'gets the id for the sub contractor
        SQL = "SELECT ID FROM COMPANIES WHERE COMPANY_TYPE='SUPPLIER' AND LCASE(COMPANY_NAME)=?"
        Dim DT As DataTable = New DataTable
        Dim CN As OleDbConnection = New OleDbConnection()
        CN.ConnectionString =
            ValdaviaDBCS
        Dim DA As OleDbDataAdapter = New OleDbDataAdapter(SQL, CN)
        DA.SelectCommand.Parameters.AddWithValue("@CompanyName", LCase(Me.cboSubCon.Text))
        DA.Fill(DT)
        If DT.Rows.Count > 0 Then
            SubConID = DT.Rows(0)(0)
        Else
            SubConID = 0
        End If
        CN.Close()
        CN.Dispose()
    End Sub
    ''' <summary>
    ''' A job must be selected. GetSubConID runs before the branch so both NewSC and SaveSC use the
    ''' current combo text. SCBID 0 means insert, and any other value updates that batch. The job
    ''' status is written next, and ClearSC then returns the panel to new-batch state.
    ''' </summary>
    Private Sub btnSCSave_Click(sender As Object, e As EventArgs) Handles btnSCSave.Click
        Dim Reply As MsgBoxResult
        If JobID = 0 Then
            MsgBox("No job selected", vbOKOnly + vbExclamation, "Sub Con Batch")
            Exit Sub
        End If
        JobSC = 2
        If Me.chkSCRtn.Checked = True Then
            Reply = MsgBox("Are all parts returned back and this job can be progressed in-house?", MsgBoxStyle.YesNo + vbQuestion, "Returned")
            If Reply = MsgBoxResult.Yes Then
                JobSC = 4
            Else
                JobSC = 3
            End If
        End If
        GetSubConID()
        If SCBID = 0 Then
            NewSC()
        Else
            SaveSC()
        End If
        UpdateJobSC()
        ClearSC()
    End Sub
    ''' <summary>
    ''' After a Yes, deletes batch SCBID and resets SCBID to 0, so the next save inserts a new
    ''' batch.
    ''' </summary>
    Private Sub DeleteSC()
        Dim Reply As MsgBoxResult
        Reply = MsgBox("Are you sure you want to delete this sub contract batch?", MsgBoxStyle.YesNo + vbQuestion, "Delete")
        If Reply = MsgBoxResult.No Then Exit Sub
        SQL = "DELETE FROM BATCH WHERE ID=" & SCBID
        Dim DT As DataTable = New DataTable
        Dim CN As OleDbConnection = New OleDbConnection()
        CN.ConnectionString =
            ValdaviaDBCS
        CN.Open()
        Dim DA As OleDbDataAdapter = New OleDbDataAdapter(SQL, CN)
        DA.Fill(DT)
        DA.Update(DT)
        CN.Close()
        CN.Dispose()
        SCBID = 0
        GetSCBatches()

    End Sub
    ''' <summary>
    ''' Resets the panel to new-batch state. The qty defaults to the ordered qty, all dates to now,
    ''' and SCBID 0 makes the next save insert.
    ''' </summary>
    Private Sub ClearSC()
        SubConID = 0
        Me.cboSubCon.Text = ""
        Me.txtSCQty.Text = Val(Me.txtOrderedQty.Text)
        Me.txtSCText1.Text = ""
        Me.txtSCText2.Text = ""
        SCBID = 0
        Me.dtpSent.Value = Now()
        Me.dtpReturn.Value = Now()
        Me.dtpExpDate.Value = Now()
        Me.chkSCRtn.Checked = False
    End Sub
    ''' <summary>
    ''' The return date is shown only while Returned is ticked. SaveSC and NewSC also write RTN_DATE
    ''' only in that case.
    ''' </summary>
    Private Sub chkSCRtn_CheckedChanged(sender As Object, e As EventArgs) Handles chkSCRtn.CheckedChanged
        If Me.chkSCRtn.Checked = True Then
            Me.dtpReturn.Visible = True
        Else
            Me.dtpReturn.Visible = False
        End If
    End Sub
End Class
