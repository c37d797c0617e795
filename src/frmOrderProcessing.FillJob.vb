' Loads the job on the current row of the jobs-in-process grid into the form's text boxes, check
' boxes, labels and class-level fields, reading each value from a fixed cell index between 0 and
' 118. It first clears state that belongs to the previous job. If the current row cannot be read,
' it falls back to the first row. Along the way it derives values: the photo path, days since the
' last price review and the last processing run, whether a price review is due, and the remaining
' quantity. Helper routines such as GetMJCInfo, GetPartDims, GetQuotationDetail and the attachment
' loaders run only after the fields they follow have been set. Fields such as PicturePath, MJCMode
' and JobRecID keep their values between calls.
Imports ADODB
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmOrderProcessing
    Inherits Form

#Region "FillJob"
    ''' <summary>
    ''' Expects the grid's columns in a fixed order, because every value is read by position.
    ''' Adding, removing or reordering a column in the grid's source shifts every index that follows
    ''' it.
    ''' </summary>
    Private Sub FillJob()
        ' These three resets come before the empty-grid exit, so they run even when there are no
        ' jobs. Every other control keeps whatever it showed before.
        JobProfileID = 0
        chkPriceReviewed.Checked = False
        cboUrgency.BackColor = Color.White

        ' With no rows there is no CurrentRow to read, so the method stops here.
        If dgvJobsInProcess.RowCount = 0 Then
            Exit Sub
        End If

        txtMJC1.Text = ""
        txtMJC2.Text = ""

        ' Lets the form repaint the cleared boxes and handle queued messages before the long fill
        ' starts.
        Application.DoEvents()

        GetCustomerOn = False
        GetPartOn = False
        GetFinishOn = False
        GetSpecOn = False
        Try
            JobID = dgvJobsInProcess.CurrentRow.Cells(0).Value
            ' Adding "" turns a null or DBNull cell into an empty string, so the text box never
            ' receives a null. The same pattern is used for most text cells below.
            txtJobNo.Text = dgvJobsInProcess.CurrentRow.Cells(1).Value + ""

        Catch ex As Exception
            ' Reading CurrentRow fails when no row is current, even though rows exist. Setting
            ' CurrentCell to cell 1 of the first row makes that row current, and then both values
            ' are read again.
            Dim dgvr As DataGridViewRow
            dgvr = dgvJobsInProcess.Rows(0)
            dgvJobsInProcess.CurrentCell = dgvr.Cells(1)
            dgvr.Selected = True
            JobID = dgvJobsInProcess.CurrentRow.Cells(0).Value
            txtJobNo.Text = dgvJobsInProcess.CurrentRow.Cells(1).Value + ""

        End Try

        ' Pads the MJC number to five digits, for example 42 becomes "00042". The same cell also
        ' decides the MJC branch below.
        txtMJCNo.Text = Format((dgvJobsInProcess.CurrentRow.Cells(2).Value), "00000")
        MJCRecID = dgvJobsInProcess.CurrentRow.Cells(2).Value
        ' MJC mode is entered only when SwitchMode or MJCMode is 1 and the row has a positive MJC
        ' number. MJCMode is set to 1 before the three calls that follow. Otherwise the MJC grid
        ' is cleared, and mode is switched off only when SwitchMode is 1.
        If (SwitchMode = 1 Or MJCMode = 1) And dgvJobsInProcess.CurrentRow.Cells(2).Value > 0 Then
            chkMJCMode.Checked = True
            GetMJCMode = ""
            MJCMode = 1
            GetMJCInfo()
            GetMJCJobs()
            ModeSwitch()
        Else
            dgvMJCJobs.DataSource = Nothing
            tabJobDetails.SelectTab(0)
            If SwitchMode = 1 Then
                MJCMode = 0
                chkMJCMode.Checked = False
                ModeSwitch()
            End If
        End If

        'Customer data
        txtCustomer.Text = dgvJobsInProcess.CurrentRow.Cells(3).Value + ""
        txtCustomerAccNo.Text = dgvJobsInProcess.CurrentRow.Cells(4).Value + ""

        'Order data
        OrderID = dgvJobsInProcess.CurrentRow.Cells(5).Value
        OrderRecID = dgvJobsInProcess.CurrentRow.Cells(6).Value

        txtOrderNo.Text = dgvJobsInProcess.CurrentRow.Cells(7).Value + ""
        ' Keeps the order number as loaded, separate from the editable text box.
        OriginalOrdernumber = txtOrderNo.Text
        txtOrderDate.Text = dgvJobsInProcess.CurrentRow.Cells(8).Value

        ' A zero in cell 9 turns the minimum order charge off, enables both minimum-charge boxes
        ' and locks the order value. Any other value checks the box and unlocks the value, but
        ' leaves both boxes' enabled state as it was.
        If dgvJobsInProcess.CurrentRow.Cells(9).Value = 0 Then
            chkMinOrderCharge.Checked = False
            chkMinJobCharge.Enabled = True
            chkMinOrderCharge.Enabled = True
            txtOrderValue.Enabled = False
            OriginalMinOrder = 0
        Else
            chkMinOrderCharge.Checked = True
            OriginalMinOrder = 1
            txtOrderValue.Enabled = True
        End If

        ' Shows two decimals, for example 12.5 becomes "12.50".
        txtOrderValue.Text = Format((dgvJobsInProcess.CurrentRow.Cells(10).Value), "0.00")

        PartID = dgvJobsInProcess.CurrentRow.Cells(11).Value
        txtPartRef.Text = dgvJobsInProcess.CurrentRow.Cells(12).Value + ""
        txtPartNo.Text = dgvJobsInProcess.CurrentRow.Cells(13).Value + ""
        txtPartName.Text = dgvJobsInProcess.CurrentRow.Cells(14).Value + ""
        ' Because + binds tighter than &, only the part name is null-guarded here. The result is
        ' part number, a space, then the name.
        txtPart.Text = dgvJobsInProcess.CurrentRow.Cells(13).Value & " " & dgvJobsInProcess.CurrentRow.Cells(14).Value + ""
        CoyRecID = dgvJobsInProcess.CurrentRow.Cells(15).Value

        cboSubstrate.Text = dgvJobsInProcess.CurrentRow.Cells(16).Value + ""
        cboJigging.Text = dgvJobsInProcess.CurrentRow.Cells(17).Value + ""

        txtPartDimensions.Text = dgvJobsInProcess.CurrentRow.Cells(18).Value + ""
        txtPartProcessNotes.Text = dgvJobsInProcess.CurrentRow.Cells(19).Value + ""

        If (dgvJobsInProcess.CurrentRow.Cells(20).Value + "") <> "" Then
            ' Joins the folder and the file name with exactly one backslash. For example,
            ' "C:\Pics\" plus "\a.jpg" drops the folder's trailing slash, and "C:\Pics" plus
            ' "a.jpg" adds one. Either way the result is "C:\Pics\a.jpg". PicturePath itself is
            ' changed, so later calls start from the adjusted value.
            If Mid(PicturePath, Len(PicturePath), 1) = "\" And Mid(dgvJobsInProcess.CurrentRow.Cells(20).Value + "", 1, 1) = "\" Then
                PicturePath = Mid(PicturePath, 1, Len(PicturePath) - 1)
            End If
            If Mid(PicturePath, Len(PicturePath), 1) <> "\" And Mid(dgvJobsInProcess.CurrentRow.Cells(20).Value + "", 1, 1) <> "\" Then
                PicturePath = PicturePath + "\"
            End If
            txtPhotoFile.Text = PicturePath & dgvJobsInProcess.CurrentRow.Cells(20).Value + ""
        Else
            txtPhotoFile.Text = ""
        End If

        ' Set before GetPartDims runs.
        PartDimensions = dgvJobsInProcess.CurrentRow.Cells(18).Value + ""

        GetPartDims()

        Dim dtPrint As Date
        Dim dtProcessed As Date
        ' Both dates default to now, so a missing date gives zero elapsed days.
        dtPrint = Now() : dtProcessed = Now()
        ' Clears the picture box before disposing the old image so the box never paints a disposed
        ' image. Image.FromFile holds the file open until its image is disposed.
        If picPartPhoto.Image IsNot Nothing Then
            Dim oldImage As Image = picPartPhoto.Image
            picPartPhoto.Image = Nothing
            oldImage.Dispose()
        End If
        If txtPhotoFile.Text <> "" Then
            Try
                ' A missing or unreadable file leaves the box empty and shows the path followed by
                ' " not found".
                picPartPhoto.Image = Image.FromFile(txtPhotoFile.Text)
            Catch ex As Exception
                picPartPhoto.Image = Nothing
                lblNoPicture.Visible = True
                lblNoPicture.Text = txtPhotoFile.Text + " not found"
            End Try
        Else
            picPartPhoto.Image = Nothing
            lblNoPicture.Visible = False
        End If

        ' Cell 108 is read out of column order. It drives the review check below.
        PartReviewDays = dgvJobsInProcess.CurrentRow.Cells(108).Value

        txtLastProcessed.Text = dgvJobsInProcess.CurrentRow.Cells(21).Value + ""
        lblReviewDays.Text = ("Review every " & PartReviewDays & " days")


        'Price Review
        Try
            ' A blank review date shows "Never" and leaves dtPrint at now, so the day count is 0.
            ' A value that is not a date fails the conversion, and the Catch block shows "Error"
            ' and "(? days ago)".
            If dgvJobsInProcess.CurrentRow.Cells(23).Value + "" = "" Then
                txtLastPriceReview.Text = "Never"
                DaysSinceLastPriceChange = 0
            Else
                txtLastPriceReview.Text = dgvJobsInProcess.CurrentRow.Cells(23).Value + ""
                dtPrint = dgvJobsInProcess.CurrentRow.Cells(23).Value + ""
            End If

            ' DateDiff counts day boundaries crossed. For example, a review 30 calendar days ago
            ' gives "(30 days ago)".
            DaysSinceLastPriceChange = DateDiff(DateInterval.Day, dtPrint, Now())
            lblPriceReviewDaysAgo.Text = ("(" & DaysSinceLastPriceChange & " days ago)")
        Catch ex As Exception
            txtLastPriceReview.Text = "Error"
            lblPriceReviewDaysAgo.Text = "(? days ago)"
        End Try

        ' The first character of this settings string switches the price-review check on when it
        ' is "1".
        PartSettings = dgvJobsInProcess.CurrentRow.Cells(88).Value + ""
        Try
            ' Same pattern as the price review. Here "Never" overwrites the text set from cell 21
            ' earlier.
            If dgvJobsInProcess.CurrentRow.Cells(21).Value + "" = "" Then
                DaysSinceLastProcessed = 0
                txtLastProcessed.Text = "Never"
            Else
                dtProcessed = dgvJobsInProcess.CurrentRow.Cells(21).Value + ""
            End If
            DaysSinceLastProcessed = DateDiff(DateInterval.Day, dtProcessed, Now())
            lblProcessedDaysAgo.Text = ("(" & DaysSinceLastProcessed & " days ago)")
        Catch ex As Exception
            lblProcessedDaysAgo.Text = "(? days ago)"
        End Try

        lblReviewPrice.Visible = False
        lblReviewDays.Visible = False
        ' With review days above zero, the warning shows once the days since the last review reach
        ' the limit. If the part was never reviewed, the days since it was last processed are used
        ' instead. For example, "review every 90 days" with a review 120 days ago shows the
        ' warning. With review days of zero or less, the warning always shows.
        If Mid(PartSettings, 1, 1) = "1" Then
            lblReviewDays.Visible = True
            If PartReviewDays > 0 Then
                If txtLastPriceReview.Text <> "Never" And txtLastPriceReview.Text <> "Error" Then
                    If DaysSinceLastPriceChange >= PartReviewDays Then
                        lblReviewPrice.Visible = True
                    End If
                Else
                    If txtLastProcessed.Text <> "Never" And txtLastProcessed.Text <> "Error" Then
                        If DaysSinceLastProcessed >= PartReviewDays Then
                            lblReviewPrice.Visible = True
                        End If
                    End If
                End If
            Else
                lblReviewPrice.Visible = True
                lblReviewDays.Visible = True
            End If
        End If

        txtPartNotes.Text = dgvJobsInProcess.CurrentRow.Cells(24).Value + ""

        PartRecID = dgvJobsInProcess.CurrentRow.Cells(25).Value

        txtFreeForm.Text = dgvJobsInProcess.CurrentRow.Cells(26).Value + ""
        ITAR = dgvJobsInProcess.CurrentRow.Cells(27).Value + ""

        txtOrderQty.Text = dgvJobsInProcess.CurrentRow.Cells(28).Value
        OriginalOrderQty = dgvJobsInProcess.CurrentRow.Cells(28).Value
        txtTextQty.Text = dgvJobsInProcess.CurrentRow.Cells(29).Value + ""
        txtProcessedQty.Text = dgvJobsInProcess.CurrentRow.Cells(30).Value
        txtProcessQty.Text = txtProcessedQty.Text
        OriginalProcessedQty = dgvJobsInProcess.CurrentRow.Cells(30).Value

        ' A job that has any processed quantity cannot be deleted.
        If dgvJobsInProcess.CurrentRow.Cells(30).Value > 0 Then
            btnDeleteJob.Enabled = False
        Else
            btnDeleteJob.Enabled = True
        End If

        cboUnits.Text = dgvJobsInProcess.CurrentRow.Cells(31).Value + ""
        txtPrice.Text = dgvJobsInProcess.CurrentRow.Cells(32).Value
        txtPricePer.Text = dgvJobsInProcess.CurrentRow.Cells(33).Value

        ' Cell 34 codes are 0 for no minimum charge, 1 for the job minimum, and 2 for the order
        ' minimum instead. Any other value leaves both boxes as they were.
        If dgvJobsInProcess.CurrentRow.Cells(34).Value = 0 Then
            chkMinJobCharge.Checked = False
        End If

        If dgvJobsInProcess.CurrentRow.Cells(34).Value = 1 Then
            chkMinJobCharge.Checked = True
        End If

        If dgvJobsInProcess.CurrentRow.Cells(34).Value = 2 Then
            chkMinJobCharge.Checked = False
            chkMinOrderCharge.Checked = True
        End If

        ' Cell 35 codes are 0 for not free of charge, with invoicing disabled; 1 for free of
        ' charge but not invoiced; and 2 for free of charge and invoiced. Other values leave the
        ' boxes unchanged.
        If dgvJobsInProcess.CurrentRow.Cells(35).Value = 1 Then
            chkFOC.Checked = True
            chkInvoiceFOC.Checked = False

            chkInvoiceFOC.Enabled = True


        End If
        If dgvJobsInProcess.CurrentRow.Cells(35).Value = 0 Then
            chkFOC.Checked = False
            chkInvoiceFOC.Checked = False
            chkInvoiceFOC.Enabled = False

        End If
        If dgvJobsInProcess.CurrentRow.Cells(35).Value = 2 Then
            chkFOC.Checked = True
            chkInvoiceFOC.Checked = True
            chkInvoiceFOC.Enabled = True
        End If
        If dgvJobsInProcess.CurrentRow.Cells(36).Value = 1 Then
            chkCertificate.Checked = True
        Else
            chkCertificate.Checked = False
        End If
        If dgvJobsInProcess.CurrentRow.Cells(37).Value = 1 Then
            chkCallOff.Checked = True
            CallOff = 1
        Else
            chkCallOff.Checked = False
            CallOff = 0
        End If
        'Finish data

        FinishRecID = dgvJobsInProcess.CurrentRow.Cells(38).Value
        txtFinish.Text = dgvJobsInProcess.CurrentRow.Cells(39).Value & " " & dgvJobsInProcess.CurrentRow.Cells(40).Value + ""

        'Specification data

        SpecRecID = dgvJobsInProcess.CurrentRow.Cells(42).Value
        txtSpecification.Text = dgvJobsInProcess.CurrentRow.Cells(43).Value + ""

        'Batch data

        DeptRecID = dgvJobsInProcess.CurrentRow.Cells(45).Value
        cboDept.Text = dgvJobsInProcess.CurrentRow.Cells(46).Value
        txtBatchNo.Text = dgvJobsInProcess.CurrentRow.Cells(48).Value + ""
        txtSerialNo.Text = dgvJobsInProcess.CurrentRow.Cells(49).Value + ""
        txtReleaseNo.Text = dgvJobsInProcess.CurrentRow.Cells(50).Value + ""
        txtText1.Text = dgvJobsInProcess.CurrentRow.Cells(51).Value + ""
        txtText2.Text = dgvJobsInProcess.CurrentRow.Cells(52).Value + ""
        txtText3.Text = dgvJobsInProcess.CurrentRow.Cells(53).Value + ""
        txtText4.Text = dgvJobsInProcess.CurrentRow.Cells(54).Value + ""
        txtText5.Text = dgvJobsInProcess.CurrentRow.Cells(55).Value + ""
        txtText6.Text = dgvJobsInProcess.CurrentRow.Cells(56).Value + ""
        ' A null or non-date cell falls back to today rather than aborting the fill.
        Try
            dtpDateReq.Value = dgvJobsInProcess.CurrentRow.Cells(57).Value
        Catch ex As Exception
            dtpDateReq.Value = Now()
        End Try
        Try
            dtpDateScheduled.Value = dgvJobsInProcess.CurrentRow.Cells(59).Value
        Catch ex As Exception
            dtpDateScheduled.Value = Now()
        End Try
        cboDelayed.Text = dgvJobsInProcess.CurrentRow.Cells(58).Value + ""
        cboUrgency.Text = dgvJobsInProcess.CurrentRow.Cells(60).Value + ""
        txtPriority.Text = dgvJobsInProcess.CurrentRow.Cells(61).Value
        ' A priority below 9999 marks the job as prioritised. Val returns 0 for non-numeric text,
        ' so such text also counts as prioritised.
        If Val(txtPriority.Text) >= 9999 Then chkPrioritise.Checked = False
        If Val(txtPriority.Text) < 9999 Then chkPrioritise.Checked = True
        txtDateComplete.Text = dgvJobsInProcess.CurrentRow.Cells(62).Value + ""
        txtCustomerNotes.Text = dgvJobsInProcess.CurrentRow.Cells(63).Value + ""

        ' Copies cells 64 to 70 into CustomerAddress(1) to CustomerAddress(7). Element 0 is not
        ' touched.
        For addressLine As Integer = 1 To 7
            CustomerAddress(addressLine) = dgvJobsInProcess.CurrentRow.Cells(63 + addressLine).Value + ""
        Next

        OtherRef = dgvJobsInProcess.CurrentRow.Cells(71).Value + ""
        CoySettingsString = dgvJobsInProcess.CurrentRow.Cells(72).Value + ""
        ' Needs an exact, case-sensitive text match to set FrozenProcess.
        If (dgvJobsInProcess.CurrentRow.Cells(73).Value + "") = "FROZEN PROCESS" Then
            FrozenProcess = True
        Else
            FrozenProcess = False
        End If

        JobRecID = dgvJobsInProcess.CurrentRow.Cells(74).Value

        ' The same record id is also copied into LastOrThisJobRecID further down.
        LastPartJobIDForTreatment = JobRecID

        txtOrderRef.Text = dgvJobsInProcess.CurrentRow.Cells(75).Value + ""

        If dgvJobsInProcess.CurrentRow.Cells(76).Value > 0 Then
            chkFAI.Checked = True
        Else
            chkFAI.Checked = False
        End If
        txtIss.Text = dgvJobsInProcess.CurrentRow.Cells(77).Value

        If dgvJobsInProcess.CurrentRow.Cells(78).Value = 1 Then
            lblNadcap.Visible = True
            ' The card format is only changed when the format box is visible and NadComFormat is
            ' set.
            If cboFormat.Visible = True And NadComFormat = True Then
                cboFormat.Text = "Nadcap jobcard"
            End If
        Else
            lblNadcap.Visible = False
            If cboFormat.Visible = True And NadComFormat = True Then
                cboFormat.Text = "Commercial Jobcard"
            End If
        End If

        OriginalPartPrice = dgvJobsInProcess.CurrentRow.Cells(79).Value
        OriginalPricePer = dgvJobsInProcess.CurrentRow.Cells(80).Value
        PriceBookID = dgvJobsInProcess.CurrentRow.Cells(81).Value

        ' Shows at least two and at most four decimals. For example, 1.5 becomes "1.50" and
        ' 1.23456 becomes "1.2346".
        txtOriginalPrice.Text = Format(OriginalPartPrice, "0.00##")
        txtPartInfoPrice.Text = txtOriginalPrice.Text

        LastOrThisJobRecID = JobRecID

        txtOrderedQty.Text = txtOrderQty.Text
        ' For example, 100 ordered and 40 processed gives 60. Val treats a blank box as 0.
        txtRemainingQty.Text = Val(txtOrderedQty.Text) - Val(txtProcessedQty.Text)
        txtBookOutQty.Text = "0"
        txtSearchJobNo.Text = ""
        txtBarcode.Text = ""
        txtGetJob.Text = ""
        btnBookOutMode.Enabled = True

        If ITAR = "" Then
            lblITAR.Visible = False
            pnlITAR.Visible = False
        Else
            lblITAR.Visible = True
            pnlITAR.Visible = True
        End If

        GetAttachedDocuments()
        ' The timer's handler runs after this method returns, once the form is processing messages
        ' again.
        tmrDoPartPrompts.Enabled = True

        ' Quotation details are loaded only when the job is linked to a price book entry.
        If PriceBookID > 0 Then
            GetQuotationDetail()
        Else
            lblQuotation.Text = ""
        End If

        If dgvJobsInProcess.CurrentRow.Cells(82).Value > 0 Then
            chkJCI.Checked = True
        Else
            chkJCI.Checked = False
        End If

        UniPartCoyID = dgvJobsInProcess.CurrentRow.Cells(83).Value
        ' A company id of 0 marks a universal part. Attachments then default to the job, and the
        ' part option is disabled. Otherwise part attachments are selected by default.
        If UniPartCoyID = 0 Then
            lblUniversalPart.Text = ("UNIVERSAL PART")
            pnlAttachedDocuments.Enabled = True
            radAttJob.Enabled = True
            radAttPart.Checked = False
            radPO.Checked = False
            radAttPart.Enabled = False
            radAttJob.Checked = True
        Else
            lblUniversalPart.Text = ("")
            pnlAttachedDocuments.Enabled = True
            radAttJob.Checked = False
            radAttJob.Enabled = True
            radPO.Checked = False
            radAttPart.Checked = True
            radAttPart.Enabled = True
        End If

        If dgvJobsInProcess.CurrentRow.Cells(85).Value = 1 Then
            chkRoHS.Checked = True
        Else
            chkRoHS.Checked = False
        End If

        txtSpecNotes.Text = dgvJobsInProcess.CurrentRow.Cells(86).Value + ""
        txtJigging.Text = dgvJobsInProcess.CurrentRow.Cells(87).Value + ""

        BatchInvQty = dgvJobsInProcess.CurrentRow.Cells(90).Value

        txtJigQty.Text = dgvJobsInProcess.CurrentRow.Cells(91).Value
        txtJigLoad.Text = dgvJobsInProcess.CurrentRow.Cells(92).Value
        txtLoadTime.Text = dgvJobsInProcess.CurrentRow.Cells(93).Value

        JobSubCon = dgvJobsInProcess.CurrentRow.Cells(94).Value

        txtPartIss.Text = dgvJobsInProcess.CurrentRow.Cells(95).Value + ""
        txtPIss.Text = dgvJobsInProcess.CurrentRow.Cells(96).Value + ""
        cboPOC.Text = dgvJobsInProcess.CurrentRow.Cells(98).Value + ""
        Try
            dtpOR.Value = dgvJobsInProcess.CurrentRow.Cells(99).Value
        Catch ex As Exception
            dtpOR.Value = Now()
        End Try
        txtUserName.Text = dgvJobsInProcess.CurrentRow.Cells(100).Value + ""

        CustomerEmail = dgvJobsInProcess.CurrentRow.Cells(101).Value + ""

        ReviewStr = dgvJobsInProcess.CurrentRow.Cells(103).Value + ""

        If dgvJobsInProcess.CurrentRow.Cells(104).Value = 1 Then
            CustomerOnStop = True
        Else
            CustomerOnStop = False
        End If

        ' Strips the percent sign before converting, for example "75%" becomes 75.
        prg = Val(Replace(dgvJobsInProcess.CurrentRow.Cells(106).Value + "", "%", ""))

        prbPRG.Value = prg
        lblPRG.Text = "Job progress: " & prg & "%"

        lblOnStop.Visible = CustomerOnStop

        txtAccType.Text = dgvJobsInProcess.CurrentRow.Cells(105).Value + ""

        AccCriteria = dgvJobsInProcess.CurrentRow.Cells(109).Value + ""

        If dgvJobsInProcess.CurrentRow.Cells(110).Value = 1 Then
            chkOnHold.Checked = True
        Else
            chkOnHold.Checked = False
        End If

        ' A positive premium price shows the premium fields. It also replaces the price loaded
        ' from cell 32 with the value in cell 112. GetPremiumPercent runs before either is shown.
        Dim premiumPrice As Object = dgvJobsInProcess.CurrentRow.Cells(111).Value

        If premiumPrice > 0 Then
            GetPremiumPercent()
            txtAOGPrice.Text = Format(premiumPrice, "0.00##")
            txtAOGPrice.Visible = True
            lblPremium.Visible = True
            lblPercent.Visible = True
            txtPrice.Text = dgvJobsInProcess.CurrentRow.Cells(112).Value
        Else
            txtAOGPrice.Visible = False
            lblPremium.Visible = False
            lblPercent.Visible = False
            txtAOGPrice.Text = "0.00"
        End If

        cboPretreat.Text = dgvJobsInProcess.CurrentRow.Cells(113).Value + ""

        txtPacking.Text = dgvJobsInProcess.CurrentRow.Cells(114).Value + ""

        Try
            dtpStartDate.Value = dgvJobsInProcess.CurrentRow.Cells(115).Value
        Catch ex As Exception
            ' Unlike the other dates, a missing start date falls back to the picker's minimum
            ' date, not to today.
            dtpStartDate.Value = dtpStartDate.MinDate
        End Try

        SpecAttID = dgvJobsInProcess.CurrentRow.Cells(116).Value

        DlbClkCustomer = dgvJobsInProcess.CurrentRow.Cells(117).Value

        txtPlan.Text = dgvJobsInProcess.CurrentRow.Cells(118).Value + ""

        ' Each newly loaded job starts with batch update hidden and previous/next navigation
        ' shown.
        btnUpdateBatch.Enabled = False
        btnUpdateBatch.Visible = False
        btnPrevious.Visible = True
        btnNext.Visible = True

        ' These follow-up routines run last, after every field above has been set for the new job.
        CheckJobsOnOrder()

        ProcessingSummary()

        GetMemo()

        GetRiskValue()

        GetSpecAtts()
        GetCustAtts()
        GetOrdAtts()
        GetPartAtts()

    End Sub
#End Region

End Class
