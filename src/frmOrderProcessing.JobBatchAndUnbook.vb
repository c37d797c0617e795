' Handles part of the order-processing form: quality notes for the current part, creating and
' deleting job batches, dragging the customer-notes panel, and reacting to price and barcode
' input. A batch is created by btnJobBatch_Click, which sets up the book-out panel, and then
' btnCreateBatch_Click, which numbers and inserts a BATCH row. A batch is removed by
' btnUnbookOut_Click, which checks that no CoC, delivery note or invoice uses it, then calls
' UnBookOut, which calls AddBatchQty to return the quantity to the job. Several timers run their
' handlers once and then switch themselves off, which delays grid reloads, the NCR lookup and
' barcode reading. The form-level state that these methods share includes SQL, PartID, JobID,
' BatchRecID, BatchType and Barcode.
Imports System.Data.OleDb

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every NCR row for PartID in ID order and writes them as one text block into
    ''' txtPartQNotes. The Item indexes follow the SELECT column order, so 0 is ID and 14 is STATUS.
    ''' The text is replaced and lblAlert shown only when rows exist; with no rows, the textbox
    ''' keeps whatever it held before.
    ''' </summary>
    Private Sub GetNCRs()
        Dim Con As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim i As Integer

        Con.ConnectionString = ValdaviaDBCS
        ' There is no Catch, so a failed open or query still closes the connection in Finally, but
        ' the exception passes on to the caller.
        Try
        Con.Open()
        SQL = "SELECT ID, NCR_DATE, NCR_USER, NCR_TYPE, NCR_REF, QTY, SUBJECT, NC_CODE, NON_CONFORMANCE, CONTAINMENT, RC_CODE, ROOT_CAUSE, CA_CODE, CORRECTIVE_ACTION, STATUS FROM NCR WHERE PART_ID=" & PartID & " ORDER BY ID "

        da = New OleDbDataAdapter(SQL, Con)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            txtPartQNotes.Text = dt.Rows.Count & " NCRs" & vbCrLf

            For i = 0 To dt.Rows.Count - 1
                ' The "00000" format pads the ID to five digits, so ID 42 shows as "00042".
                txtPartQNotes.Text += "NCR: " & Format(dt.Rows(i).Item(0), "00000") & " - STATUS: " & dt.Rows(i).Item(14) & vbCrLf
                txtPartQNotes.Text += "DATE: " & dt.Rows(i).Item(1) & vbCrLf
                txtPartQNotes.Text += "REFERENCE: " & dt.Rows(i).Item(4) + "" & vbCrLf
                txtPartQNotes.Text += "SUBJECT: " & dt.Rows(i).Item(6) + "" & vbCrLf
                txtPartQNotes.Text += "QUANTITY AFFECTED: " & dt.Rows(i).Item(5) & vbCrLf
                txtPartQNotes.Text += vbCrLf
                txtPartQNotes.Text += "NC Code / Phrase: " & dt.Rows(i).Item(7) + "" & vbCrLf
                txtPartQNotes.Text += "NON CONFORMANCE" & vbCrLf
                txtPartQNotes.Text += dt.Rows(i).Item(8) & vbCrLf
                txtPartQNotes.Text += vbCrLf
                txtPartQNotes.Text += "CONTAINMENT ACTION" & vbCrLf
                txtPartQNotes.Text += dt.Rows(i).Item(9) & vbCrLf
                txtPartQNotes.Text += vbCrLf
                txtPartQNotes.Text += "RC Code / Phrase: " & dt.Rows(i).Item(10) + "" & vbCrLf
                txtPartQNotes.Text += "ROOT CAUSE" & vbCrLf
                txtPartQNotes.Text += dt.Rows(i).Item(11) & vbCrLf
                txtPartQNotes.Text += vbCrLf
                txtPartQNotes.Text += "CA Code / Phrase: " & dt.Rows(i).Item(12) + "" & vbCrLf
                txtPartQNotes.Text += "CORRECTIVE / PREVENTATIVE ACTION" & vbCrLf
                txtPartQNotes.Text += dt.Rows(i).Item(13) & vbCrLf
                txtPartQNotes.Text += vbCrLf
                txtPartQNotes.Text += vbCrLf
            Next i

            lblAlert.Visible = True
            ' lblAlert is shown whenever NCRs exist, but the message box also needs AlertPrompt to
            ' be True.
            If AlertPrompt = True Then
                MsgBox("There are quality alerts for this job", MsgBoxStyle.Exclamation, "Quality Alert")
            End If
        End If

        Finally
            Con.Close()
            Con.Dispose()
        End Try
    End Sub

    Private Sub txtPartQNotes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPartQNotes.KeyPress
        ' Every key except the one with character code 112 has its KeyChar replaced by Chr(0).
        If e.KeyChar <> Convert.ToChar(112) Then
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub tmrAlert_Tick(sender As Object, e As EventArgs) Handles tmrAlert.Tick
        ' The timer switches itself off first, so each enabling gives one NCR lookup, and only
        ' when a part is loaded.
        tmrAlert.Enabled = False

        If PartID > 0 Then GetNCRs()
    End Sub

    Private Sub tabNotes_Click(sender As Object, e As EventArgs) Handles tabNotes.Click
        lblAlert.Visible = False
    End Sub

    ''' <summary>
    ''' Puts the book-out panel into job-batch mode: BatchType 1, lblPacked relabelled "Reason",
    ''' Create Batch shown and Book Out hidden. It then loads the reasons and the existing batches.
    ''' </summary>
    Private Sub btnJobBatch_Click(sender As Object, e As EventArgs) Handles btnJobBatch.Click
        btnConsiderComplete.Visible = False
        chkJobComplete.Visible = False
        lblPacked.Text = "Reason"
        BatchType = 1
        btnBookOut.Visible = False
        btnCreateBatch.Visible = True
        btnCreateBatch.Enabled = True
        pnlBookOut.Visible = True
        GetReasons()
        pnlBookedOutInfo.Visible = True
        txtOrderedQty.Visible = False
        txtRemainingQty.Visible = True
        lblOrderedQty.Visible = False
        lblRemainingQty.Visible = True
        GetBatches()
        If UseSubConOps = True Then GetSCBatches()
        ' Val reads the leading number and gives 0 for text that isn't numeric, so ordered 100 and
        ' processed 30 gives 70.
        txtRemainingQty.Text = Val(txtOrderedQty.Text) - Val(txtProcessedQty.Text)
        txtBookOutQty.Text = "0"
        btnBookOut.Enabled = True
        btnUpdateBatch.Enabled = False
        btnUpdateBatch.Visible = False
    End Sub

    Private Sub btnCreateBatch_Click(sender As Object, e As EventArgs) Handles btnCreateBatch.Click
        Dim BID As String
        Dim ProcessedQty As Single = 0

        ProcessedQty = Val(txtProcessedQty.Text)

        ' Stops on a zero, negative or non-numeric batch quantity before any database work starts.
        If Val(txtBookOutQty.Text) <= 0 Then
            MsgBox("You must have a batch qty!", MsgBoxStyle.Exclamation, "Create Job Batch")
            Exit Sub
        End If

        ReplaceIllegalChar(pnlBookOut)

        Dim NewCoC As Short = 0
        If chkCertificate.Checked Then NewCoC = 1

        ' The new REC_ID is the highest existing REC_ID plus 1. On an empty table, MAX returns
        ' DBNull, so numbering starts at 1.
        SQL = "SELECT MAX(REC_ID) FROM BATCH"
        Dim Con As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        Con.ConnectionString = ValdaviaDBCS
        Con.Open()
        da = New OleDbDataAdapter(SQL, Con)
        da.Fill(dt)

        If dt.Rows(0).Item(0) Is DBNull.Value Then
            BatchRecID = 1
        ElseIf dt.Rows.Count > 0 Then
            BatchRecID = dt.Rows(0).Item(0) + 1
        Else
            BatchRecID = 1
        End If

        ' Uses the processed quantity captured on entry, so with ordered 100 and processed 30 the
        ' stored REMAINING_QTY is 70, whatever this batch's quantity is.
        txtRemainingQty.Text = Val(txtOrderedQty.Text) - ProcessedQty
        ' Batch number is the job number, a dash and the zero-padded REC_ID, for example job J123
        ' with REC_ID 57 gives "J123-00057".
        BID = txtJobNo.Text & "-" & Format(BatchRecID, "00000")
        txtBatchIDNo.Text = BID
        txtBatchDate.Text = Now
        ' The date is written in as a # literal in month/day/year order, and the escaped slashes
        ' stay as slashes in any culture. OleDb binds ? placeholders by position, not by name, so
        ' the AddWithValue calls below must stay in column order: BATCH_NO, BATCH_QTY,
        ' REMAINING_QTY, PACKED, BATCH_TEXT1, BATCH_TEXT2, USERNAME.
        SQL = "INSERT INTO BATCH (BATCH_NO, BATCH_DATE, BATCH_QTY, REMAINING_QTY, PACKED, " & _
        " BATCH_TEXT1, BATCH_TEXT2, USERNAME, JOB_ID, CALL_OFF, REC_ID, JOB_BATCH, COC) VALUES(?, #" & Format(Now, "MM\/dd\/yyyy HH:mm:ss") & "#, ?, ?, ?, ?, ?, ?," & JobRecID & "," & CallOff & "," & BatchRecID & ",1, " & NewCoC & ")"

        da = New OleDbDataAdapter(SQL, Con)
        da.SelectCommand.Parameters.AddWithValue("@BatchNo", BID)
        da.SelectCommand.Parameters.AddWithValue("@BatchQty", Val(txtBookOutQty.Text))
        da.SelectCommand.Parameters.AddWithValue("@RemainingQty", Val(txtRemainingQty.Text))
        da.SelectCommand.Parameters.AddWithValue("@Packed", cboPacked.Text)
        da.SelectCommand.Parameters.AddWithValue("@BatchText1", txtBatchText1.Text)
        da.SelectCommand.Parameters.AddWithValue("@BatchText2", txtBatchText2.Text)
        da.SelectCommand.Parameters.AddWithValue("@UserName", User)
        ' The INSERT is run by Fill, which executes the adapter's select command.
        da.Fill(dt)
        da.Update(dt)
        Con.Close()
        Con.Dispose()

        btnCreateBatch.Enabled = False
        btnPrintBatchCard.Enabled = True
        btnPrintJobSheet.Visible = False
        Pages = 1
        lblPages.Text = "1 Page jobcard"
        cboFormat.Text = ""
        cboFormat.Visible = False
        btnPrintBatchCard.Visible = True

        ' Shows the job's processed total including the new batch, so 30 already processed plus a
        ' 20 batch shows 50.
        txtProcessQty.Text = OriginalProcessedQty + Val(txtBookOutQty.Text)
        BatchType = 1
        ' The batch grid is reloaded later by tmrGetBatches, and other clients are told through
        ' UpdatePolling only when PollDatabase is 1.
        tmrGetBatches.Enabled = True
        If PollDatabase = 1 Then UpdatePolling()
    End Sub

    Private Sub chkMJCMode_Click(sender As Object, e As EventArgs) Handles chkMJCMode.Click
        If chkMJCMode.Checked Then
            MJCMode = 1
        Else
            MJCMode = 0
        End If
        ' MJCMode must match the checkbox before ModeSwitch runs; GetPages then runs under the new
        ' mode.
        ModeSwitch()
        GetPages()
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        pnlCustomerNotes.Visible = False
    End Sub

    Private Sub cboDept_TextChanged(sender As Object, e As EventArgs) Handles cboDept.TextChanged
        GetDeptRecID()
    End Sub

    Private Sub SetPositions()
        ' Records the panel location in form coordinates and the cursor location in screen
        ' coordinates.
        PanelLocation = pnlCustomerNotes.Location
        CursorLocation = Cursor.Position
    End Sub

    ''' <summary>
    ''' While a drag is on, moves the notes panel so that it follows the screen cursor, less the
    ''' form location and a fixed offset. For example, cursor (500,400) and form (100,50) give
    ''' (315,250). Hitting any edge clamps the panel and switches the timer off, which ends the drag
    ''' even while the mouse is still down.
    ''' </summary>
    Private Sub tmrPanelMove_Tick(sender As Object, e As EventArgs) Handles tmrPanelMove.Tick
        Dim formLocation As Point = New Point
        Dim cursorPos As Point
        Dim dragOffset As Point

        formLocation = Me.Location

        cursorPos = Cursor.Position
        dragOffset = New Point(85, 100)
        pnlCustomerNotes.Location = cursorPos - formLocation - dragOffset

        If pnlCustomerNotes.Top <= 0 Then
            pnlCustomerNotes.Top = 1
            tmrPanelMove.Enabled = False
        End If

        If pnlCustomerNotes.Left <= 0 Then
            pnlCustomerNotes.Left = 1
            tmrPanelMove.Enabled = False
        End If

        ' The far edges are limited by tabBookIn's size, and the panel is pulled back 15 pixels
        ' inside it.
        If pnlCustomerNotes.Top >= tabBookIn.Height Then
            pnlCustomerNotes.Top = tabBookIn.Height - 15
            tmrPanelMove.Enabled = False
        End If

        If pnlCustomerNotes.Left >= tabBookIn.Width Then
            pnlCustomerNotes.Left = tabBookIn.Width - 15
            tmrPanelMove.Enabled = False
        End If

        ' OP_CNP keeps the panel's latest position after each move.
        OP_CNP = pnlCustomerNotes.Location
    End Sub

    Private Sub lblMove_MouseDown(sender As Object, e As MouseEventArgs) Handles lblMove.MouseDown
        ' Holding the mouse down on lblMove starts following the cursor, and releasing it stops
        ' that and stores the final location.
        tmrPanelMove.Enabled = True
    End Sub

    Private Sub lblMove_MouseUp(sender As Object, e As MouseEventArgs) Handles lblMove.MouseUp
        tmrPanelMove.Enabled = False
        OP_CNP = pnlCustomerNotes.Location
    End Sub

    Private Sub txtPrice_MouseLeave(sender As Object, e As EventArgs) Handles txtPrice.MouseLeave
        ' Only shows lblFOC; nothing here hides it again when FOC is unchecked.
        If chkFOC.Checked = True Then
            lblFOC.Visible = True
        End If
    End Sub

    Private Sub txtPrice_TextChanged(sender As Object, e As EventArgs) Handles txtPrice.TextChanged
        CalculateJobValue()
    End Sub

    Private Sub txtPricePer_TextChanged(sender As Object, e As EventArgs) Handles txtPricePer.TextChanged
        ' A zero or non-numeric price-per becomes "1". That change fires this handler again, so
        ' CalculateJobValue runs twice, the second time with 1.
        If Val(txtPricePer.Text) = 0 Then txtPricePer.Text = "1"
        CalculateJobValue()
    End Sub

    Private Sub dgvBatches_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBatches.CellContentClick

    End Sub

    ''' <summary>
    ''' Deletes the BATCH row whose ID is in column 0 of the selected grid row, with Fill running
    ''' the DELETE. It then calls AddBatchQty, which needs txtBookOutQty to already hold that
    ''' batch's quantity.
    ''' </summary>
    Private Sub UnBookOut()
        Dim sQuery As String

        sQuery = "DELETE FROM BATCH WHERE ID=" & dgvBatches.CurrentRow.Cells(0).Value

        Dim Con As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        Con.ConnectionString = ValdaviaDBCS
        Con.Open()
        da = New OleDbDataAdapter(sQuery, Con)
        da.Fill(dt)
        da.Update(dt)
        Con.Close()
        Con.Dispose()

        AddBatchQty()
    End Sub

    Private Sub AddBatchQty()
        ' Takes the batch quantity off the job's processed total, with 0 as the floor: 50 less 20
        ' gives 30, and 10 less 20 gives 0. DATE_COMPLETE is cleared because the job now has
        ' quantity outstanding again.
        Dim BookOutQty As Single = Val(txtBookOutQty.Text)
        Dim ProcessedQty As Single = Val(txtProcessedQty.Text) - BookOutQty
        If ProcessedQty < 0 Then ProcessedQty = 0

        SQL = "UPDATE JOBS SET PROCESSED_QTY= " & ProcessedQty & ", DATE_COMPLETE=NULL " & _
            "WHERE ID=" & JobID

        Dim Con As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        Con.ConnectionString = ValdaviaDBCS

        ' Con is never opened here. Fill opens a closed connection itself and closes it again
        ' afterwards.
        da = New OleDbDataAdapter(SQL, Con)
        da.Fill(dt)
        da.Update(dt)

        Con.Close()
        Con.Dispose()

        JobBatchCount = 0

        txtProcessedQty.Text = ProcessedQty
        txtProcessQty.Text = ProcessedQty
        ' The grid is reloaded later by tmrUnBookOut, not straight away.
        tmrUnBookOut.Enabled = True
        ' Ordered 100 with 30 now processed gives 70 remaining.
        txtRemainingQty.Text = Val(txtOrderedQty.Text) - Val(txtProcessedQty.Text)
        RefreshJobsInProcess()
    End Sub

    Private Sub btnUnbookOut_Click(sender As Object, e As EventArgs) Handles btnUnbookOut.Click
        Dim TextMsg As String
        ' An empty grid has no current row, so the button is disabled and nothing else runs.
        If dgvBatches.Rows.Count = 0 Then
            btnUnbookOut.Enabled = False
            Exit Sub
        End If

        TextMsg = ""
        ' Columns 8, 10 and 9 mark a CoC, a delivery note and an invoice. Any value above 0 blocks
        ' the delete, and every document found is listed in the message.
        If Val(dgvBatches.CurrentRow.Cells(8).Value) > 0 Then
            TextMsg += "Certificate of Conformity" + vbCrLf
        End If
        If Val(dgvBatches.CurrentRow.Cells(10).Value) > 0 Then
            TextMsg += "Delivery note" + vbCrLf
        End If
        If Val(dgvBatches.CurrentRow.Cells(9).Value) > 0 Then
            TextMsg += "Invoice" + vbCrLf
        End If
        If TextMsg <> "" Then
            TextMsg = "This batch cannot be deleted as it is included on a: -" & vbCrLf & TextMsg
            MsgBox(TextMsg, MsgBoxStyle.Exclamation, "Unbook Out")
        Else
            If MsgBox("Are you sure you want to delete this batch and add the booked out amount to qty remaining?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Batch") = vbNo Then Exit Sub

            ' Copies the selected batch into the panel fields; txtBookOutQty in particular is what
            ' AddBatchQty subtracts.
            BatchRecID = dgvBatches.CurrentRow.Cells(0).Value
            txtBatchIDNo.Text = dgvBatches.CurrentRow.Cells(1).Value + ""
            txtBatchDate.Text = dgvBatches.CurrentRow.Cells(2).Value + ""
            txtOrderedQty.Text = txtOrderQty.Text
            txtBookOutQty.Text = dgvBatches.CurrentRow.Cells(3).Value
            cboPacked.Text = dgvBatches.CurrentRow.Cells(4).Value + ""
            txtBatchText1.Text = dgvBatches.CurrentRow.Cells(5).Value + ""
            txtBatchText2.Text = dgvBatches.CurrentRow.Cells(6).Value + ""
            UnBookOut()
        End If

        btnUpdateBatch.Enabled = False
        btnUpdateBatch.Visible = False
    End Sub

    Private Sub CheckUnBookOut()

    End Sub

    Private Sub tmrUnBookOut_Tick(sender As Object, e As EventArgs) Handles tmrUnBookOut.Tick
        ' Runs once per enabling and reloads the batch grids after an unbook, including
        ' sub-contract batches when UseSubConOps is True.
        tmrUnBookOut.Enabled = False
        GetBatches()
        If UseSubConOps = True Then GetSCBatches()
    End Sub

    Private Sub chkBarcode_CheckedChanged(sender As Object, e As EventArgs) Handles chkBarcode.CheckedChanged
        txtBarcode.Visible = chkBarcode.Checked
        If chkBarcode.Checked = True Then
            txtBarcode.Focus()
        End If
    End Sub

    Private Sub txtBarcode_TextChanged(sender As Object, e As EventArgs) Handles txtBarcode.TextChanged
        ' From the third character on, tmrBarcode is switched on, so the text is read on its tick
        ' and not on each character.
        If Len(txtBarcode.Text) > 2 Then
            tmrBarcode.Enabled = True
        End If
    End Sub

    Private Sub tmrBarcode_Tick(sender As Object, e As EventArgs) Handles tmrBarcode.Tick
        tmrBarcode.Enabled = False
        panBarcode.Visible = False
        ' Only codes of 7 or 8 characters are used. Any other length clears the box and returns
        ' focus to it for a new scan.
        If Len(txtBarcode.Text) >= 7 And Len(txtBarcode.Text) < 9 Then
            ' A scan is taken only while Barcode is empty. It is emptied once the job is loaded,
            ' and the code selected so the next scan replaces it.
            If Barcode = "" Then
                Barcode = txtBarcode.Text
                RefreshJobsInProcess()
                FillJob()
                Barcode = ""
                txtBarcode.SelectAll()
            End If
        Else
            txtBarcode.Text = ""
            txtBarcode.Focus()
        End If
    End Sub
End Class
