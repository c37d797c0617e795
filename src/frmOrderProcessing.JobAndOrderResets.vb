' Resets and saves the order-processing form. One group writes the part being processed back to
' the PARTS table; the other clears form controls and module-level state between jobs and orders.
' UpdatePartData checks for a duplicate part before writing and reports the outcome through
' PartDataSaved, which the save button reads to decide whether to move the original-price
' baseline. NextJob clears job- and part-level values, and ResetBookIn goes further, clearing
' customer, order and MJC ids and reapplying LoginAuth price visibility. NewOrder sits between the
' two: it clears the book-in tab, calls NextJob and may then restore the previous customer. Each
' database call opens its own OleDb connection on the shared connection string and passes text
' fields as positional ? parameters.
Imports System.Data.OleDb
Partial Public Class frmOrderProcessing
    Inherits Form

    ''' <summary>
    ''' Outcome flag written by UpdatePartData. It is False after a duplicate is found or an
    ''' exception is caught, and True otherwise, including when the method exits early without
    ''' writing anything. btnSavePartDetails_Click reads it straight after the call.
    ''' </summary>
    Private PartDataSaved As Boolean = True


    ''' <summary>
    ''' Runs two statements on one connection: a duplicate lookup, then the UPDATE. Text fields go
    ''' in as ? parameters, while the numeric fields are inlined through Val. Non-numeric input such
    ''' as "abc" is therefore written as 0, and "12kg" as 12.
    ''' </summary>
    Private Sub UpdatePartData()
        'This updates the part record with changes made while being processed

        PartDataSaved = True
        ' Created outside the Try so the Catch block can dispose it.
        Dim SQLCon As New OleDbConnection()
        Try
            ' A zero PartRecID means no part is loaded, so nothing is checked or written.
            If PartRecID = 0 Then Exit Sub
            If txtPartName.Text = "" Then Exit Sub


            ' Rebuilt before the duplicate check, so this field changes even when the save is
            ' abandoned. Example: length 100, width 50, height 20, area 0.5 and weight 2 give
            ' "L:100xW:50xH:20 AREA:0.5 WEIGHT:2".
            PartDimensions = "L:" & txtLength.Text & "xW:" & txtWidth.Text & "xH:" & txtHeight.Text & _
            " AREA:" & txtSurfaceArea.Text & " WEIGHT:" & txtWeight.Text

            Dim SQLDat As New OleDb.OleDbDataAdapter
            Dim SQLDst As New DataTable
            SQLCon.ConnectionString = ValdaviaDBCS
            SQLCon.Open()
            ' Looks for another part of the same company with the same ref, number and name.
            ' Excluding the part's own REC_ID lets an unchanged part save over itself. All three
            ' values must match, so a part that differs only in name is allowed.
            SQL = "SELECT ID FROM PARTS WHERE PART_REF=? " &
                "AND PART_NO=? " &
                "AND PART_NAME=? " &
                "AND REC_ID <>" & PartRecID & " " &
                "AND COY_ID=" & CoyRecID
            SQLDat = New OleDb.OleDbDataAdapter(SQL, SQLCon)
            ' OleDb binds ? placeholders by position, not by the names given here, so these three
            ' must stay in the same order as the placeholders above.
            SQLDat.SelectCommand.Parameters.AddWithValue("@PART_REF", txtPartRef.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@PART_NO", txtPartNo.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@PART_NAME", txtPartName.Text)
            SQLDat.Fill(SQLDst)
            ' On a clash the connection is released and focus returns to the name box; the UPDATE
            ' is never built.
            If SQLDst.Rows.Count > 0 Then
                MsgBox("A part for " & txtCustomer.Text & " already has this ref, no. and name!", vbExclamation, "Part Exists")
                PartDataSaved = False
                SQLCon.Close()
                SQLCon.Dispose()
                txtPartName.Focus()
                Exit Sub
            End If

            ' Has fourteen ? placeholders. JIG_QTY, JIG_LOAD, LOAD_TIME and PRICE are inlined as
            ' Val numbers between them, which does not shift the positional parameters. The string
            ' ends without a WHERE because the price clause may still be appended.
            SQL = "UPDATE PARTS SET " &
            "PART_REF=?," &
            "PART_NO=?," &
            "PART_NAME=?," &
            "SUBSTRATE=?," &
            "JIGGING=?," &
            "PROCESS_NOTES=?," &
            "NOTES=?," &
            "FREEFORM=?, " &
            "JIG_DETAIL=?, " &
            " DIMENSIONS= ?, " &
            " JIG_QTY=" & Val(txtJigQty.Text) & ", " &
            " JIG_LOAD=" & Val(txtJigLoad.Text) & ", " &
            " LOAD_TIME=" & Val(txtLoadTime.Text) & ", " &
            " POC=?, " &
            " ISS=?," &
            " PRICE=" & Val(txtPartInfoPrice.Text) & "," &
            " PRETREAT=?," &
            " PACKING=? "
            ' Compares the two boxes as text, so "12.5" against "12.50" counts as a change. A
            ' ticked review box forces the date stamp even when the price is unchanged.
            If txtPartInfoPrice.Text <> txtOriginalPrice.Text Or chkPriceReviewed.Checked = True Then

                lblReviewPrice.Visible = False
                lblPriceReviewDaysAgo.Text = "(0 days ago)"

                ' The # delimiters mark a date literal, and the escaped slashes keep the separator
                ' a literal / whatever the regional settings. Example: original 12.50 and new
                ' 13.00 write PRICE=13 and OLD_PRICE=12.5, stamped with the current time.
                SQL &= ", PRICE_CHANGED=#" & Format(Now, "MM\/dd\/yyyy HH:mm:ss") & "#, " &
                "OLD_PRICE=" & Val(txtOriginalPrice.Text) & " "

                ' The on-form review date and job price follow the new price here, before the
                ' write has been attempted.
                txtLastPriceReview.Text = Now
                txtPrice.Text = txtPartInfoPrice.Text
            End If

            ' Appended last so the optional price clause lands inside the SET list.
            SQL &= " WHERE REC_ID=" & PartRecID

            SQLDat = New OleDb.OleDbDataAdapter(SQL, SQLCon)
            ' The fourteen values are added in placeholder order. Adding a column to the UPDATE
            ' means adding its parameter at the matching position.
            SQLDat.SelectCommand.Parameters.AddWithValue("@PART_REF", txtPartRef.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@PART_NO", txtPartNo.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@PART_NAME", txtPartName.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@SUBSTRATE", cboSubstrate.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@JIGGING", cboJigging.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@PROCESS_NOTES", txtPartProcessNotes.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@NOTES", txtPartNotes.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@FREEFORM", txtFreeForm.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@JIG_DETAIL", txtJigging.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@DIMENSIONS", PartDimensions & "")
            SQLDat.SelectCommand.Parameters.AddWithValue("@POC", cboPOC.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@ISS", txtPIss.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@PRETREAT", cboPretreat.Text)
            SQLDat.SelectCommand.Parameters.AddWithValue("@PACKING", txtPacking.Text)
            ' Fill executes the adapter's command text, which here is the UPDATE statement, so the
            ' record is written during this call.
            SQLDat.Fill(SQLDst)
            SQLDat.Update(SQLDst)
            SQLCon.Close()
            SQLCon.Dispose()

            ' Only reached after the write: the part box shows ref, number and name joined by
            ' single spaces, for example "AB 123 Bracket".
            txtPart.Text = txtPartRef.Text & " " & txtPartNo.Text & " " & txtPartName.Text

        Catch ex As Exception
            ' Any failure lands here, including opening the connection. The flag goes False, so
            ' the caller leaves the price baseline where it was.
            MsgBox("Part information did not save.", vbExclamation, "Part Information")
            PartDataSaved = False
            SQLCon.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Apart from the price baseline, the steps after UpdatePartData run even when it returned
    ''' early or failed to save.
    ''' </summary>
    Private Sub btnSavePartDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePartDetails.Click

        UpdatePartData()

        cboSubstrate.Text = cboSubstrate.Text
        ' The baseline moves whenever the flag is True, which includes UpdatePartData's early
        ' exits. The next save then compares against this value.
        If PartDataSaved Then
            OriginalPartPrice = Val(txtPartInfoPrice.Text)
            ' Format "0.00##" keeps two to four decimals: 12.5 shows as "12.50", 12.3456 stays
            ' "12.3456" and 12.34567 rounds to "12.3457".
            txtOriginalPrice.Text = Format(OriginalPartPrice, "0.00##")
        End If
        ' Copies the part-information issue into the part issue box whether or not the save
        ' worked.
        txtPartIss.Text = txtPIss.Text


        ProcessingSummary()

    End Sub
    ''' <summary>
    ''' Stores the loaded part's photo path without the PicturePath prefix, and does nothing when no
    ''' part is loaded.
    ''' </summary>
    Private Sub btnSavePhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePhoto.Click

        If PartRecID = 0 Then Exit Sub

        ' Removes the PicturePath prefix. For example, "P:\Pics\A\1.jpg" with PicturePath
        ' "P:\Pics\" is stored as "A\1.jpg".
        Dim relativePhotoFile As String = Replace(txtPhotoFile.Text, PicturePath, "")

        SQL = "UPDATE PARTS" &
            " SET PHOTO_FILE=?" &
            " WHERE REC_ID=" & PartRecID

        Dim SQLCon As New OleDbConnection()
        Dim SQLDat As New OleDb.OleDbDataAdapter
        Dim SQLDst As New DataTable
        SQLCon.ConnectionString = ValdaviaDBCS
        SQLCon.Open()

        SQLDat = New OleDb.OleDbDataAdapter(SQL, SQLCon)
        ' Appending "" ensures a String rather than Nothing is bound to the single placeholder.
        SQLDat.SelectCommand.Parameters.AddWithValue("@PHOTO_FILE", relativePhotoFile & "")
        SQLDat.Fill(SQLDst)
        ' As in UpdatePartData, the UPDATE runs when Fill executes the command text.
        SQLDat.Update(SQLDst)
        SQLCon.Close()
        SQLCon.Dispose()

    End Sub
    ''' <summary>
    ''' Unlike ResetBookIn, this leaves CoyRecID, OrderID and OrderRecID as they are, so the next
    ''' job stays on the same order.
    ''' </summary>
    Private Sub NextJob()
        'reset the main screen to clear all part details

        JobProfileID = 0
        lblCR.Enabled = False
        BatchInvQty = 0
        EnableBookIn()
        EditMode = False
        EditDate = False
        ' User is preferred; the Windows login name fills in when it is blank.
        txtUserName.Text = User
        If txtUserName.Text = "" Then txtUserName.Text = System.Environment.UserName.ToString

        ClearTextBox(tabDetails)

        ClearTextBox(tabPartInformation)
        ' With PartRecID zero, UpdatePartData and btnSavePhoto_Click return without writing until
        ' another part is loaded.
        PartRecID = 0
        PartID = 0
        JobID = 0
        JobRecID = 0
        Q2O = 0
        txtPartQNotes.Text = ""
        lblAlert.Visible = False
        dgvJobHistory.DataSource = Nothing
        cboJigging.Text = ""
        txtJigging.Text = ""
        txtJigQty.Text = "0"
        txtJigLoad.Text = "0"
        txtLoadTime.Text = "0"
        lblProcessingSummary.Text = "Processing Summary"

        cboSubstrate.Text = ""
        txtJobValue.Text = "0.00"
        txtProcessedVal.Text = "0.00"


        JobValue = 0
        ' Locks the customer box; NewOrder unlocks it again unless chkKeepCoy keeps the customer.
        txtCustomer.Enabled = False
        txtOrderQty.Text = ""
        ' With a nonzero MinOrder the job price is left as it is; otherwise it returns to 0.00.
        If MinOrder = 0 Then
            txtPrice.Text = "0.00"
        End If
        txtOriginalPrice.Text = "0.00"
        txtPartInfoPrice.Text = "0.00"
        txtLastPriceReview.Text = ""
        lblPriceReviewDaysAgo.Text = "(0 days ago)"
        lblProcessedDaysAgo.Text = "(0 days ago)"
        DaysSinceLastPriceChange = 0
        DaysSinceLastProcessed = 0
        OriginalPartPrice = 0
        OriginalPricePer = 1
        txtPricePer.Text = "1"
        txtBatchNo.Text = ""
        txtSerialNo.Text = ""
        txtReleaseNo.Text = ""
        txtText1.Text = ""
        txtText2.Text = ""
        txtText3.Text = ""
        txtText4.Text = ""
        txtText5.Text = ""
        txtText6.Text = ""
        chkMinJobCharge.Checked = False
        chkCallOff.Checked = False

        picPartPhoto.Image = Nothing
        txtPhotoFile.Text = ""

        txtPart.Text = ""

        ' MJC mode keeps finish, specification and department from the last job and locks their
        ' fields. Otherwise the fields and their record ids are cleared.
        If MJCMode = 0 Then
            FinishRecID = 0
            SpecRecID = 0
            txtFinish.Text = ""
            txtSpecification.Text = ""
            cboDept.Text = ""
            DeptRecID = 0
        Else
            txtFinish.Enabled = False
            txtSpecification.Enabled = False
            cboDept.Enabled = False
        End If

        If FinishRecID > 0 And MJCMode = 0 Then
            btnAddSpecification.Enabled = True
            FinishRecIDForSpec = FinishRecID
        Else
            btnAddSpecification.Enabled = False
            FinishRecIDForSpec = 0
        End If

        GetJobNo()


        btnBookIn.Enabled = True
        btnBookIn.Text = "Book In"
        btnNextJob.Enabled = False

        btnCloseMJC.Enabled = False

        ' Outside MJC mode the grid is emptied here, so the loop below only finds rows in MJC
        ' mode.
        If MJCMode = 0 Then dgvTreatments.Rows.Clear()
        ' The rows kept in MJC mode are the new job's steps to insert, not the last job's links.
        For Each r As DataGridViewRow In dgvTreatments.Rows
            ' In a single-line If both colon-joined statements belong to the Then part, so cells 6
            ' and 9 are reset together and only on JOB rows.
            If r.Cells(8).Value = "JOB" Then r.Cells(6).Value = 0 : r.Cells(9).Value = 0
        Next

        dgvAttachedDocuments.DataSource = Nothing

        OriginalPartPrice = 0
        OriginalPricePer = 1
        LastJobPartPrice = 0
        LastPricePer = 1
        ProcessesEdited = True
        FAI = 0
        chkFAI.Checked = False
        chkJCI.Checked = False
        txtRemainingQty.Text = "0"
        LastOrThisJobRecID = 0
        txtProcessedQty.Text = "0"
        txtProcessQty.Text = txtProcessedQty.Text
        chkFOC.Checked = False
        lblReviewPrice.Visible = False

        txtIss.Text = "1"

        btnPrintJobSheet.Enabled = False
        JobSubCon = 0
        lblSubCon.Visible = False

        txtPIss.Text = ""
        txtPartIss.Text = ""

        PPIss = ""
        PJIss = ""

        pnlMemo.Visible = False
        MemoId = 0
        txtMemo.Text = ""
        lblM.ForeColor = Color.Gray
        lblM.BackColor = Color.White

        lblMemo.Text = "Memo"
        PostIt = 0

        lblRiskValue.Text = "0 - Risk not evaluated"
        lblRiskValue.ForeColor = Color.Black
        AttJobDoc = False

        chkPriceReviewed.Checked = False
        chkOnHold.Checked = False

        VSA = 0
        ISA = 0
        SAlm = 0
        FAlm = 0
        MAlm = 0
        SAdm = 0
        FAdm = 0
        MAdm = 0
        JAlm = 0
        JAdm = 0
        DAlm = 0
        DAdm = 0
        RAlm = 0
        RAdm = 0
        TAlm = 0
        TAdm = 0
        WAlm = 0
        WAdm = 0
        Cost = 0
        SubCost = 0
        CostNote = ""
        SubNote = ""

        SpecAttID = 0
        lblSpecification.Text = "Specification"
        lblSpecification.ForeColor = Color.Black
        ' FontStyle is a flag set, so And Not removes only the underline bit. The new Font keeps
        ' bold or italic as they were.
        Me.lblSpecification.Font = New System.Drawing.Font(Me.lblSpecification.Font, Me.lblSpecification.Font.Style And (Not System.Drawing.FontStyle.Underline))

        lblPart.Text = "Part"
        lblPart.ForeColor = Color.Black
        Me.lblPart.Font = New System.Drawing.Font(Me.lblPart.Font, Me.lblPart.Font.Style And (Not System.Drawing.FontStyle.Underline))

        txtPlan.Text = ""

    End Sub
    ''' <summary>
    ''' Guards NextJob with up to two Yes/No prompts; a No on either leaves the form untouched.
    ''' </summary>
    Private Sub btnNextJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextJob.Click

        ' Prompts when AttJobDoc is set while Book In is still enabled, that is, before the job
        ' has been booked in.
        If AttJobDoc = True And btnBookIn.Enabled = True Then
            If MsgBox("You have not saved this job!" & vbCr &
                      "Are you sure you want to continue? You will lose this information if you continue.", vbYesNo + vbQuestion, "Save Job") = vbNo Then Exit Sub
        End If

        ' The print reminder only applies once Book In is disabled, PrintNotification is 1 and MJC
        ' mode is off.
        If Printed = False And PrintNotification = 1 And btnBookIn.Enabled = False And MJCMode = 0 Then
            If MsgBox("You have not printed this job card!" & vbCr &
            "Are you sure you want to continue?", vbYesNo + vbQuestion, "Print") = vbNo Then Exit Sub
        End If

        NextJob()
        lblAlert.Visible = False

    End Sub
    ''' <summary>
    ''' Does not call NextJob and covers more than it does. It also zeroes CoyRecID, OrderID,
    ''' OrderRecID, PriceBookID and MJCRecID, and reapplies the LoginAuth price permissions.
    ''' </summary>
    Private Sub ResetBookIn()
        'this procedure resets the main screen contents after a booking in, or after book in is cancelled

        txtAccType.Text = ""
        lblCR.Enabled = False
        lblOnStop.Visible = False
        CustomerOnStop = False
        cboPOC.Text = ""
        txtSpecNotes.Text = ""


        ClearTextBox(tabBookIn)

        txtUserName.Text = User

        txtJigging.Text = ""
        txtJigQty.Text = "0"
        txtJigLoad.Text = "0"
        txtLoadTime.Text = "0"

        EditMode = False
        EditDate = False

        dtpOR.Value = Now
        lblFOC.Visible = False
        lblAlert.Visible = False
        txtMJC1.Text = ""
        txtMJC2.Text = ""
        chkJobComplete.Checked = False

        MinOrder = 0
        MJCRecID = 0
        PriceBookID = 0
        JCI = 0
        JobID = 0
        JobRecID = 0
        OrderID = 0
        OrderRecID = 0
        PartRecID = 0
        DeptRecID = 0
        PartID = 0
        FinishRecID = 0
        ProPos = 0

        txtPos.Text = "000"
        SpecRecID = 0
        OrderValue = 0
        GetCustomerCofCStatus = 0
        txtOrderValue.Text = "0.00"
        txtPartQNotes.Text = ""
        lblAlert.Visible = False
        txtAOGPrice.Visible = False
        txtAOGPrice.Text = "0.00"

        CoyRecID = 0

        btnNextJob.Enabled = False

        btnBookIn.Enabled = True

        txtLength.Text = "0"
        txtWidth.Text = "0"
        txtHeight.Text = "0"
        txtSurfaceArea.Text = "0"
        txtWeight.Text = "0"

        dtpDateReq.Value = Now
        dtpDateScheduled.Value = Now

        pnlBookOut.Visible = False
        EnableBookIn()

        btnPrintBatchCard.Enabled = False

        txtOrderedQty.Text = "0"
        txtOrderQty.Text = "0"
        txtJobValue.Text = "0.00"
        txtProcessedVal.Text = "0.00"
        txtOrderValue.Text = "0.00"
        txtPrice.Text = "0.00"
        txtProcessedQty.Text = "0"
        txtRemainingQty.Text = "0"
        txtPricePer.Text = "1"
        txtTextQty.Text = ""
        cboUrgency.Text = ""
        cboUrgency.BackColor = Color.White
        txtCustomerNotes.Text = ""
        cboUnits.Text = "ea"
        txtDateComplete.Text = ""
        chkCertificate.Checked = False
        chkCallOff.Checked = False
        chkCallOff.Enabled = True
        chkAnyPartOfName.Checked = False
        chkFOC.Checked = False
        chkMinJobCharge.Checked = False
        chkMinOrderCharge.Checked = False
        chkMinJobCharge.Enabled = True
        chkMinOrderCharge.Enabled = True
        dgvMJCJobs.DataSource = Nothing
        dgvAttachedDocuments.DataSource = Nothing
        dgvJobHistory.DataSource = Nothing
        FrozenProcess = False

        dgvTreatments.DataSource = Nothing

        dgvBatches.DataSource = Nothing

        btnAddSpecification.Enabled = False
        btnDeleteJob.Enabled = False
        btnBookIn.Text = "Book in"
        btnConvertToJob.Enabled = False

        ' Runs before the MJC block below, which also fetches a number when MJC mode is on.
        GetJobNo()

        If MJCMode = 1 Then
            GetMJCNo()
            ' The MJC number is shown padded to five digits, so 42 becomes "00042". MJCRecID is
            ' then zeroed, leaving the number only in txtMJCNo, and no MJC counts as loaded.
            txtMJCNo.Text = Format(MJCRecID, "00000")
            MJCRecID = 0
        End If

        btnOrderConfirmation.Enabled = False
        chkFOC.Enabled = True
        chkInvoiceFOC.Enabled = False
        dgvPriceBook.DataSource = Nothing

        picPartPhoto.Image = Nothing
        txtPhotoFile.Text = ""

        btnPrintJobSheet.Enabled = False
        btnPrintMJC.Enabled = False

        txtPartQNotes.Text = ""
        lblNoPicture.Visible = False

        btnJobBatch.Enabled = False
        chkMJCMode.Enabled = True
        BatchType = 0

        btnConsiderComplete.Visible = True
        chkJobComplete.Visible = True
        btnCreateBatch.Visible = False
        btnBookOut.Visible = True
        btnCreateBatch.Enabled = True
        txtOrderedQty.Visible = True
        txtRemainingQty.Visible = True
        lblOrderedQty.Visible = True
        lblRemainingQty.Visible = True

        ' Runs after DataSource was set to Nothing above; Rows.Clear is only allowed on an unbound
        ' grid.
        dgvTreatments.Rows.Clear()
        txtBatchNo.Text = ""
        txtSerialNo.Text = ""
        txtReleaseNo.Text = ""
        txtText1.Text = ""
        txtText2.Text = ""
        txtText3.Text = ""
        txtText4.Text = ""
        txtText5.Text = ""
        txtText6.Text = ""

        CoySettingsString = ""
        lblQuotation.Text = ""
        txtLastProcessed.Text = ""

        OtherRef = ""

        txtOriginalPrice.Text = "0.00"
        txtPartInfoPrice.Text = "0.00"
        btnSplitOrder.Enabled = False
        pnlCustomerNotes.Visible = False
        OriginalPartPrice = 0
        OriginalPricePer = 1
        LastJobPartPrice = 0
        LastPricePer = 1
        txtOrderValue.Enabled = False
        lblUniversalPart.Text = ""
        UniPartCoyID = 0
        txtBalance.Text = "0.00"
        txtCreditLimit.Text = "0.00"
        txtAvailable.Text = "0.00"
        txtMinCharge.Text = "0.00"
        txtFreeForm.Text = ""
        txtNadcapFreeForm.Text = ""
        FinishFreeForm = ""
        SpecFreeForm = ""
        lblPages.Text = ""

        PartRecID = 0
        PartID = 0
        LastOrThisJobRecID = 0
        LastPartJobIDForTreatment = 0
        LastJobPartPrice = 0
        LastPartJobMJCInfoRecID = 0

        tabProcessDetails.Visible = True
        lblFrozenProcess.Visible = False

        lblITAR.Visible = False
        pnlITAR.Visible = False
        ITAR = ""

        btnPrintBatchCard.Visible = False
        If MJCMode = 1 Then
            btnPrintJobSheet.Visible = False
            btnPrintMJC.Visible = True

        Else
            btnPrintJobSheet.Enabled = True
            btnPrintMJC.Visible = False
        End If

        GetPages()

        tabQtys.SelectTab(0)
        cboDelayed.Text = ""
        txtBookOutQty.Text = "0"
        BatchType = 0
        ProcessesEdited = True
        TryBookedOut = False

        txtGetJob.Focus()

        btnBookOutMode.Enabled = False

        FAI = 0
        chkFAI.Checked = False
        chkJCI.Checked = False
        JCI = 0

        txtIss.Text = "1"

        ' Mid is 1-based. A "0" as the 12th character of LoginAuth switches the form to book-out
        ' and hides the price controls.
        If Login = True And Mid(LoginAuth, 12, 1) = "0" Then
            pnlPrice.Visible = False
            BookOutMode()
            DisableBookIn()
            pnlOpenJob.Enabled = True
            lblPartPrice.Visible = False
            txtPartInfoPrice.Visible = False
        Else
            pnlPrice.Visible = True
            lblPartPrice.Visible = True
            txtPartInfoPrice.Visible = True
        End If

        ' Sets the same three controls again from the 18th character, so this test decides final
        ' price visibility. With "0" at 12 and "1" at 18, prices end up shown; with Login False,
        ' both tests fail and prices are shown.
        If Login = True And Mid(LoginAuth, 18, 1) = "0" Then
            pnlPrice.Visible = False
            lblPartPrice.Visible = False
            txtPartInfoPrice.Visible = False
        Else
            pnlPrice.Visible = True
            lblPartPrice.Visible = True
            txtPartInfoPrice.Visible = True
        End If

        txtBatchText1.Text = ""
        txtBatchText2.Text = ""
        cboPacked.Text = ""
        lblNadcap.Visible = False
        btnPrintJobSheet.Visible = True
        If MJCMode = 1 Then
            btnPrintJobSheet.Visible = False
            btnPrintMJC.Visible = True
        Else
            btnPrintJobSheet.Enabled = True
            btnPrintMJC.Visible = False
        End If

        ' Overrides the Enabled = True set in either non-MJC branch, so the job-sheet button
        ' always ends a reset disabled.
        btnPrintJobSheet.Enabled = False

        GetPages()
        GetFormats()

        txtPriority.Text = "9999"
        txtPriority.Visible = False
        chkPrioritise.Checked = False
        Q2O = 0

        chkRoHS.Checked = False

        btnUpdateBatch.Enabled = False
        btnUpdateBatch.Visible = False
        btnPrevious.Visible = False
        btnNext.Visible = False

        JobProfileID = 0

        OriginalBatchQty = 0
        OriginalProcessedQty = 0
        OriginalOrderQty = 0
        txtProcessQty.Text = "0"
        OriginalMinOrder = 0

        ' Falls back first to User, then to the Windows login name, while the box is still blank.
        If txtUserName.Text = "" Then txtUserName.Text = User
        If txtUserName.Text = "" Then txtUserName.Text = System.Environment.UserName.ToString

        txtLastPriceReview.Text = ""
        lblPriceReviewDaysAgo.Text = "(0 days ago)"
        lblProcessedDaysAgo.Text = "(0 days ago)"
        lblReviewPrice.Visible = False

        txtAvailable.Text = "0.00"

        BatchInvQty = 0

        lblProcessingSummary.Text = "Processing Summary"

        OriginalOrdernumber = ""

        JobSubCon = 0
        lblSubCon.Visible = False

        txtPIss.Text = ""
        txtPartIss.Text = ""

        PPIss = ""
        PJIss = ""

        pnlMemo.Visible = False
        MemoId = 0
        txtMemo.Text = ""
        lblM.ForeColor = Color.Gray
        lblM.BackColor = Color.White

        lblMemo.Text = "Memo"
        PostIt = 0

        chkKeepCoy.Checked = False
        CapStop = False

        lblRiskValue.Text = "0 - Risk not evaluated"
        lblRiskValue.ForeColor = Color.Black

        txtAltPhoto.Text = ""
        txtAltPhoto.Visible = False

        txtPhotoFile.Visible = True
        txtPhotoFile.Text = ""
        radAttPart.Enabled = True

        radPO.Checked = False
        radAttJob.Checked = False
        radAttPart.Checked = True

        AttJobDoc = False

        ' prg drives both the progress bar and its label; 0 gives "Job progress: 0%".
        prg = 0
        prbPRG.Value = prg
        lblPRG.Text = "Job progress: " & prg & "%"

        chkPriceReviewed.Checked = False

        'reset attachments

        DlbClkCustomer = 0
        DlbClkPart = 0
        AccCriteria = ""
        modValdavia.AttRecId = 0
        AttCode = ""

        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False

        chkOnHold.Checked = False

        ' Runs after dtpDateReq and cboUrgency were reset; when a default turnaround is found it
        ' also calls CalculateDateReq.
        GetDefaultTurnaround()
        ResetDocuments()

        ' Set to the picker's minimum date rather than to now.
        dtpStartDate.Value = dtpStartDate.MinDate

        SpecAttID = 0
        lblSpecification.Text = "Specification"
        lblSpecification.ForeColor = Color.Black
        Me.lblSpecification.Font = New System.Drawing.Font(Me.lblSpecification.Font, Me.lblSpecification.Font.Style And (Not System.Drawing.FontStyle.Underline))

        lblCustomer.Text = "Customer"
        lblCustomer.ForeColor = Color.Black
        Me.lblCustomer.Font = New System.Drawing.Font(Me.lblCustomer.Font, Me.lblCustomer.Font.Style And (Not System.Drawing.FontStyle.Underline))
        lblOrderNo.Text = "Order"
        lblOrderNo.ForeColor = Color.Black
        Me.lblOrderNo.Font = New System.Drawing.Font(Me.lblOrderNo.Font, Me.lblOrderNo.Font.Style And (Not System.Drawing.FontStyle.Underline))
        lblPart.Text = "Part"
        lblPart.ForeColor = Color.Black
        Me.lblPart.Font = New System.Drawing.Font(Me.lblPart.Font, Me.lblPart.Font.Style And (Not System.Drawing.FontStyle.Underline))

        txtPlan.Text = ""

        chkAD.Checked = False
    End Sub
    ''' <summary>
    ''' Reads the turnaround marked JOB_ID=1 in REFERENCE_TABLE. If several rows match, only the
    ''' first one returned is used. No match leaves the urgency box blank and skips the
    ''' required-date calculation.
    ''' </summary>
    Private Sub GetDefaultTurnaround()
        'This adds the default turnaround to the turnaround combobox

        SQL = "SELECT REF_NAME FROM REFERENCE_TABLE WHERE REF_TYPE='TURNAROUND' AND JOB_ID=1"

        Dim SQLCon As New OleDbConnection()
        Dim SQLDat As New OleDb.OleDbDataAdapter
        Dim SQLDst As New DataTable
        SQLCon.ConnectionString = ValdaviaDBCS
        SQLCon.Open()

        SQLDat = New OleDb.OleDbDataAdapter(SQL, SQLCon)
        SQLDat.Fill(SQLDst)

        If SQLDst.Rows.Count > 0 Then
            cboUrgency.Text = SQLDst.Rows(0).Item(0) + ""
            CalculateDateReq()
        Else
            cboUrgency.Text = ""
        End If

        SQLCon.Close()
        SQLCon.Dispose()

    End Sub
    ''' <summary>
    ''' Starts a new order on top of NextJob. The book-in tab is cleared with the user name
    ''' preserved, then order ids and order-level controls are reset. With chkKeepCoy ticked, the
    ''' previous customer name is put back.
    ''' </summary>
    Private Sub NewOrder()
        'This resets the form

        EnableBookIn()
        DlbClkCustomer = 0
        DlbClkPart = 0

        BatchInvQty = 0

        ' Captured before the book-in tab is cleared and NextJob runs, so the customer can be
        ' restored at the end.
        Dim keptCustomerName As String = txtCustomer.Text
        dtpOR.Value = Now
        ' Saved across ClearTextBox so the current user name survives the reset.
        Dim savedUserName As String = txtUserName.Text

        ClearTextBox(tabBookIn)

        txtUserName.Text = savedUserName

        ' Called after the tab clear; it leaves txtCustomer locked, which the checks below may
        ' undo.
        NextJob()

        ' Both branches clear the MJC text boxes and customer notes. The only difference is that
        ' MJCRecID is zeroed when an MJC is loaded in MJC mode.
        If MJCMode = 1 And MJCRecID > 0 Then
            'if an MJC is being displayed by an MJC, or if the current order was loaded from an existing MJC

            txtMJC1.Text = ""
            txtMJC2.Text = ""
            MJCRecID = 0
            txtCustomerNotes.Text = ""

        Else
            txtMJC1.Text = ""
            txtMJC2.Text = ""
            txtCustomerNotes.Text = ""
        End If

        txtOrderNo.Enabled = True

        txtFinish.Enabled = True
        txtSpecification.Enabled = True
        cboDept.Enabled = True
        ' The customer box reopens unless the customer is being kept and there is a name to keep.
        ' For example, chkKeepCoy ticked with a blank name still enables it.
        If chkKeepCoy.Checked = False Or keptCustomerName = "" Then
            txtCustomer.Enabled = True
        Else
            txtCustomer.Enabled = False
        End If
        JobID = 0
        JobRecID = 0
        MinOrder = 0
        OrderID = 0
        OrderRecID = 0
        PartRecID = 0
        PartID = 0
        DeptRecID = 0
        OrderValue = 0
        txtOrderValue.Text = "0.00"

        btnNextJob.Enabled = False
        btnBookIn.Enabled = True

        cboUrgency.Text = ""
        dtpDateReq.Value = Now
        dtpDateScheduled.Value = Now
        dgvMJCJobs.DataSource = Nothing
        btnOrderConfirmation.Enabled = False
        chkFOC.Enabled = True
        chkInvoiceFOC.Enabled = False
        chkMinJobCharge.Enabled = True
        chkMinOrderCharge.Enabled = True
        chkMinJobCharge.Checked = False
        chkMinOrderCharge.Checked = False
        chkMJCMode.Enabled = True

        lblUniversalPart.Text = ""
        UniPartCoyID = 0

        txtBalance.Text = "0.00"
        txtCreditLimit.Text = "0.00"
        txtAvailable.Text = "0.00"
        txtMinCharge.Text = "0.00"

        txtRemainingQty.Text = "0"
        txtProcessedQty.Text = "0"

        txtLastPriceReview.Text = ""
        lblPriceReviewDaysAgo.Text = "(0 days ago)"
        lblProcessedDaysAgo.Text = "(0 days ago)"
        lblReviewPrice.Visible = False

        lblProcessingSummary.Text = "Processing Summary"

        txtProcessQty.Text = txtProcessedQty.Text
        txtOrderValue.Enabled = False

        dgvTreatments.Rows.Clear()

        OriginalMinOrder = 0
        OriginalOrdernumber = ""

        txtIss.Text = "1"

        chkRoHS.Checked = False

        If chkKeepCoy.Checked = False Then
            chkCertificate.Checked = False
        End If
        ' Restores the name captured before the clear. A blank result then drops CoyRecID, so a
        ' company id does not outlive its name.
        If chkKeepCoy.Checked = True Then txtCustomer.Text = keptCustomerName
        If txtCustomer.Text = "" Then CoyRecID = 0

        'reset all warnings
        chkOnHold.Checked = False
        ' Customer label styling is reset only when the customer is not being kept, while the
        ' order label is reset every time.
        If chkKeepCoy.Checked = False Then
            lblCustomer.Text = "Customer"
            lblCustomer.ForeColor = Color.Black
            Me.lblCustomer.Font = New System.Drawing.Font(Me.lblCustomer.Font, Me.lblCustomer.Font.Style And (Not System.Drawing.FontStyle.Underline))
        End If

        lblOrderNo.Text = "Order"
        lblOrderNo.ForeColor = Color.Black
        Me.lblOrderNo.Font = New System.Drawing.Font(Me.lblOrderNo.Font, Me.lblOrderNo.Font.Style And (Not System.Drawing.FontStyle.Underline))


        ' Called last, after cboUrgency and the dates were reset above, to put back the default
        ' turnaround.
        GetDefaultTurnaround()

    End Sub

End Class
