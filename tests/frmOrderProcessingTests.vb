''' <summary>The shop floor's window (frmOrderProcessing): job list, book in, job card, book out, batches, order confirmation.</summary>
Public Class frmOrderProcessingTests

    ''' <summary>A customer with a part, a finish with a specification and a step, and a department.</summary>
    Private Shared Sub Seed()
        ' Each test calls Seed first, so it starts from a new database with known record ids.
        ' These are customer 1, finish 1, specification 1, processes 1 and 2, department 1 and
        ' part 1, and later asserts such as ORDER_ID=1 or REC2_ID=2 rely on them.
        NewDatabase()
        ' Typing "ACME" in the customer box finds only this company, so TypeAndPick's pick of the
        ' first list entry lands on it.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, SETTINGS_STRING) VALUES (1,'ACME ENGINEERING','CUSTOMER','1 HIGH ST','0000000000')")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC, FINISH_TYPE) VALUES (1,'ANODISE','SULPHURIC ANODISE','PROCESS')")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION, FINISH_ID) VALUES (1,'DEF STAN 03-25',1)")
        ' The two steps are a PRE and a POST step. The window shows a step in its combo as name
        ' then type in brackets, so tests pick this one with the text "SEAL (POST)".
        Query("INSERT INTO PROCESSES (REC_ID, PROCESS_NAME, PROCESS_TYPE, PROCESS_NOTES) VALUES (1,'DEGREASE','PRE','Solvent'),(2,'SEAL','POST','Hot water')")
        ' This FINISH link puts process 1 under finish 1 at position 100. Picking ANODISE
        ' therefore gives one ticked process row before any step is added, as
        ' EditedProcessLinesAreSavedWithTheJob checks.
        Query("INSERT INTO LINK_TABLE (LINK_TYPE, REC1_ID, REC2_ID, POS) VALUES ('FINISH',1,1,100)")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT, NOTES) VALUES (1,'ANODISING','LINE 1')")
        ' The part is priced at 2.5 per 1 EA. Two jobs of 20 on one order make 2 × 20 × 2.5 = 100,
        ' the order value that NextJobKeepsTheOrderAndAddsAJobToIt expects.
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME, PRICE, PRICE_PER, UNITS, SETTINGS, REV_STR) VALUES " &
              "(1,1,'BRKT','BR-100','BRACKET',2.5,1,'EA','000000000000000','')")
    End Sub

    ''' <summary>
    ''' Opens the window after setting the globals it reads. A test can pass an existing instance,
    ''' such as the project's default form, instead of a new one. modeSwitch goes into SwitchMode,
    ''' and 1 is the value the multi-job-card tests pass.
    ''' </summary>
    Private Shared Function OpenOrders(Optional ByVal f As frmOrderProcessing = Nothing, Optional ByVal modeSwitch As Integer = 0) As frmOrderProcessing
        ' Each open starts with MJCMode at 0, whatever an earlier test in the same process left
        ' behind. User is set to a fixed name here, which the department and user test later
        ' clears.
        Login = False : User = "ANNE" : MJCMode = 0 : SwitchMode = modeSwitch : PollDatabase = 0
        ' The three date patterns are fixed here so the window's date text does not depend on the
        ' machine running the tests.
        SDF = "dd/MM/yyyy" : LDF = "d MMM yyyy" : FDTF = "dd/MM/yyyy HH:mm:ss"
        ' Pictures and server files both resolve under LocalPath. The photo test builds its file
        ' name from PicturePath, and the document tests create their Docs folders under
        ' ServerPath.
        PicturePath = LocalPath : ServerPath = LocalPath
        ' Layout templates are read from an Output folder beside the test binaries, and the path
        ' is given a trailing "/". The job card drawing test points DPXOutputPath at its own
        ' folder instead.
        DPXOutputPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output") & "/"
        ' Templates are named in the OutPutFile slots that the prints use. Their base names
        ' (JobSheet, BatchIDCard, MultiJobCard) are the same keys the Printer.inf files in later
        ' tests use.
        OutPutFile(2) = "JobSheet.dXof" : OutPutFile(3) = "BatchIDCard.dXof" : OutPutFile(6) = "MultiJobCard.dXof"
        OutPutFile(11) = "JobBatch.dXof" : OutPutFile(13) = "JobSheetPt2.dXof"
        If f Is Nothing Then f = New frmOrderProcessing
        f.Show()
        ' The pump after Show is longer than the 300 used after single clicks, giving the window's
        ' load work time to finish before the test reads its controls.
        Pump(800)
        Return f
    End Function

    ''' <summary>Raises a control's event as the user's action would (Click, DoubleClick, GotFocus, LostFocus, KeyPress).</summary>
    Private Shared Sub Fire(ByVal ctl As Control, ByVal eventName As String, Optional ByVal e As EventArgs = Nothing)
        ' When no arguments are given, EventArgs.Empty is used, so the method looked up is
        ' On<name>(EventArgs).
        If e Is Nothing Then e = EventArgs.Empty
        ' The protected On<event> method is found by the exact runtime type of e. CellClick must
        ' therefore be passed a DataGridViewCellEventArgs; with an unmatched type GetMethod
        ' returns Nothing and Invoke throws NullReferenceException. Calling On<event> raises the
        ' event to the form's handlers as the control would, with no real mouse or focus needed.
        ctl.GetType().GetMethod("On" & eventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
    End Sub

    ''' <summary>Types into a box and clicks the first entry of the list that drops down under it.</summary>
    Private Shared Sub TypeAndPick(ByVal box As TextBox, ByVal text As String, ByVal list As ListBox)
        ' The box's focus handlers run before and after the text changes, as when a user moves
        ' into the box, types and leaves. The list clicked afterwards is the one the window fills
        ' from the typed text.
        Fire(box, "GotFocus")
        box.Text = text
        Fire(box, "LostFocus")
        ' Index 0 is taken because every search text the tests use matches a single seeded or
        ' newly added record, so the first entry is the intended one.
        list.SelectedIndex = 0
        ' The pick is completed by firing Click after setting the index, because the test relies
        ' on the list's Click handler to carry the choice back to the box.
        Fire(list, "Click")
    End Sub

    ''' <summary>Fills the book-in tab for one BRACKET job on the given order number.</summary>
    Private Shared Sub FillBookIn(ByVal f As frmOrderProcessing, ByVal orderNo As String, ByVal qty As String)
        ' Customer, part and finish are picked in that order, and all three share lstRecList as
        ' the drop-down.
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        TypeAndPick(f.txtFinish, "ANOD", f.lstRecList)
        ' Department and units are set as plain text. ANODISING and EA match the seeded department
        ' and the part's units.
        f.cboDept.Text = "ANODISING"
        f.cboUnits.Text = "EA"
        f.txtOrderNo.Text = orderNo
        ' The quantity is passed as text. The call-off test passes "0", and other tests pass 5, 8
        ' or 20.
        f.txtOrderQty.Text = qty
    End Sub

    ''' <summary>Books in one BRACKET job as the user would and returns its job number.</summary>
    Private Shared Function BookIn(ByVal f As frmOrderProcessing, Optional ByVal orderNo As String = "PO-1", Optional ByVal qty As String = "20") As String
        ' No Answer is set here, so a caller that expects a prompt during booking sets its reply
        ' before calling BookIn.
        FillBookIn(f, orderNo, qty)
        f.btnBookIn.PerformClick()
        Pump(300)
        ' After the click, txtJobNo holds the number of the job just booked. Tests reopen the job
        ' with it, and the first batch number is built from it plus "-00001".
        Return f.txtJobNo.Text
    End Function

    ''' <summary>Opens a job by its number from the Job No box at the foot of the window.</summary>
    Private Shared Sub OpenJob(ByVal f As frmOrderProcessing, ByVal jobNo As String)
        ' The number goes into the box at the foot of the window and is loaded by the button.
        ' OpeningAJobByNumberFillsItForUpdate shows that a number such as "L12" is refused as too
        ' short.
        f.txtGetJob.Text = jobNo
        f.btnGetJobNo.PerformClick()
        Pump(300)
    End Sub

    <Fact>
    Public Sub BookInSavesTheJobAndItsOrder()
        Seed()
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "20")
        ' 4 March is used because reading it with day and month swapped would give 4 March as 3
        ' April, a different date, which the check on DATE_REQ would catch.
        f.dtpDateReq.Value = New Date(2026, 3, 4)
        ' The machine writes its dates with dots.
        Dim Machine = Threading.Thread.CurrentThread.CurrentCulture
        ' The en-GB culture is cloned because GetCultureInfo returns a read-only culture, whose
        ' DateSeparator cannot be changed.
        Dim Dotted = CType(Globalization.CultureInfo.GetCultureInfo("en-GB").Clone(), Globalization.CultureInfo)
        Dotted.DateTimeFormat.DateSeparator = "."
        ' Only the booking click runs under the dotted culture. The filling above and the queries
        ' below use the machine's own culture.
        Threading.Thread.CurrentThread.CurrentCulture = Dotted
        ' Answer is called with no reply before the click, and Messages must be empty afterwards.
        ' So booking under dotted dates must raise no message at all.
        Answer()
        Try
            f.btnBookIn.PerformClick()
            Pump(300)
        Finally
            ' The Finally block puts the thread's culture back even if the click throws, so later
            ' tests on the same thread do not run with dotted dates.
            Threading.Thread.CurrentThread.CurrentCulture = Machine
        End Try
        Assert.Empty(Messages)
        ' This joins job to order and to customer. A single row proves there is one job, on one
        ' order, tied to the company that was picked.
        Dim jobs = Query("SELECT J.JOB_NO, J.ORDER_QTY, O.ORDER_NO, J.DATE_REQ, C.LAST_ORDER FROM JOBS J, ORDERS O, COMPANIES C WHERE J.ORDER_ID=O.REC_ID AND C.REC_ID=J.COY_ID")
        Assert.Equal(1, jobs.Rows.Count)
        ' Job number, quantity and order number are compared as text, so a quantity stored as 20.0
        ' would fail the check.
        Assert.Equal({f.txtJobNo.Text, "20", "PO-1"}, {jobs.Rows(0)(0).ToString(), jobs.Rows(0)(1).ToString(), jobs.Rows(0)(2).ToString()})
        ' The required date is written month first whatever the machine's date format.
        Assert.Equal(New Date(2026, 3, 4), CDate(jobs.Rows(0)(3)))
        ' The customer's LAST_ORDER gets today's date at booking. Only the date part is compared,
        ' as a time of day may be stored with it.
        Assert.Equal(Today, CDate(jobs.Rows(0)(4)).Date)
        ' After a new booking, Book In is off while Next Job and the job sheet print are on. The
        ' jobs-in-process grid shows the one new job.
        Assert.False(f.btnBookIn.Enabled)
        Assert.True(f.btnNextJob.Enabled And f.btnPrintJobSheet.Enabled)
        Assert.Equal(1, f.dgvJobsInProcess.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DuplicateOrderNumberAsksAndNoStopsTheBooking()
        Seed()
        Dim f = OpenOrders()
        BookIn(f)
        Answer()
        ' New Order, unlike Next Job, starts a fresh order. Booking PO-1 again on it is what
        ' raises the duplication prompt.
        f.btnNewOrder.PerformClick()
        Answer(DialogResult.No)
        BookIn(f)
        ' After the No, the prompt text is in Messages and the job count is still the first job's
        ' 1.
        Assert.Contains(Messages, Function(t) t.Contains("might be a duplication"))
        Assert.Equal(1, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
        ' The form stays filled after the refused booking, so clicking again with Yes books it
        ' without filling in the form again.
        Answer(DialogResult.Yes)
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Equal(2, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
        ' Two ORDERS rows show that the repeated number got an order of its own rather than
        ' joining the first one.
        Assert.Equal(2, Query("SELECT COUNT(*) FROM ORDERS").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NextJobKeepsTheOrderAndAddsAJobToIt()
        Seed()
        Dim f = OpenOrders()
        Dim first = BookIn(f)
        Answer()
        f.btnNextJob.PerformClick()
        Assert.Equal("PO-1", f.txtOrderNo.Text)
        Assert.Equal("ACME ENGINEERING", f.txtCustomer.Text)
        BookIn(f)
        Assert.Empty(Messages)
        ' Both bookings use the same order and part, so only the job number tells them apart. It
        ' must change for the second job.
        Assert.NotEqual(first, f.txtJobNo.Text)
        Assert.Equal(1, Query("SELECT COUNT(*) FROM ORDERS").Rows(0)(0))
        Assert.Equal(2, Query("SELECT COUNT(*) FROM JOBS WHERE ORDER_ID=1").Rows(0)(0))
        ' 2 jobs × 20 EA × 2.5 gives an order value of 100.
        Assert.Equal(100.0, CDbl(Query("SELECT ORDER_VALUE FROM ORDERS").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OpeningAJobByNumberFillsItForUpdate()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        ' Reset clears the form, so the values checked next can only come from opening the job by
        ' its number.
        f.btnReset.PerformClick()
        Answer()
        OpenJob(f, jobNo)
        Assert.Empty(Messages)
        Assert.Equal("PO-1", f.txtOrderNo.Text)
        Assert.Equal("ACME ENGINEERING", f.txtCustomer.Text)
        ' The button reads "Update" once an opened job is loaded, and
        ' EditingAJobUpdatesItsQuantity relies on its next click saving changes to the same job.
        Assert.Equal("Update", f.btnBookIn.Text)
        Answer()
        ' "L12" is refused with a "too short" message rather than being looked up.
        OpenJob(f, "L12")
        Assert.Contains(Messages, Function(t) t.Contains("too short"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EditingAJobUpdatesItsQuantity()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        ' Edit Job sits on the second page of tabBookInOut (index 1), which is selected before the
        ' button is clicked.
        f.tabBookInOut.SelectTab(1)
        f.btnEditJob.PerformClick()
        f.txtOrderQty.Text = "35"
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        ' The new quantity replaces the old one on the job, and the count of 1 shows that clicking
        ' the Update button books no second job.
        Assert.Equal(35.0, CDbl(Query("SELECT ORDER_QTY FROM JOBS").Rows(0)(0)))
        Assert.Equal(1, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EditedProcessLinesAreSavedWithTheJob()
        Seed()
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "20")
        ' Picking ANODISE fills the process grid from the finish's linked step, and that row's
        ' tick box in column 0 starts ticked.
        Assert.Equal(True, f.dgvTreatments.Rows(0).Cells(0).Value)
        f.cboTreatmentProcess.Text = "SEAL (POST)"
        ' Position 200 places the new step after the linked step at 100.
        f.txtPos.Text = "200"
        f.btnAddUpdateTreatment.PerformClick()
        Assert.Equal(2, f.dgvTreatments.Rows.Count)
        ' The user unticks the first step: only the ticked one is kept for the job.
        f.dgvTreatments.Rows(0).Cells(0).Value = False
        Fire(f.dgvTreatments, "CellClick", New DataGridViewCellEventArgs(0, 0))
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        ' Only process 2, SEAL, is saved as a JOB link. The unticked linked step is left out.
        Dim links = Query("SELECT REC2_ID FROM LINK_TABLE WHERE LINK_TYPE='JOB'")
        Assert.Equal(1, links.Rows.Count)
        Assert.Equal(2L, links.Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BookingOutRecordsABatchAndCompletesTheJob()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        ' Book-out mode shows pnlBookOut, where the quantity box and Book Out button are found.
        f.btnBookOutMode.PerformClick()
        Assert.True(f.pnlBookOut.Visible)
        ' Booking out 20 of the 20 ordered raises "Is this job complete?", and Yes to it closes
        ' the job.
        f.txtBookOutQty.Text = "20"
        Answer(DialogResult.Yes)
        f.btnBookOut.PerformClick()
        Pump(300)
        Assert.Contains(Messages, Function(t) t.Contains("Is this job complete?"))
        Dim b = Query("SELECT BATCH_NO, BATCH_QTY, CALL_OFF FROM BATCH")
        ' The first batch of a job is numbered as the job number plus a five-digit sequence
        ' starting at 00001.
        Assert.Equal(jobNo & "-00001", b.Rows(0)(0))
        Dim j = Query("SELECT PROCESSED_QTY, PRG, DATE_COMPLETE FROM JOBS")
        ' With 20 booked out of 20 ordered, PROCESSED_QTY becomes 20 and PRG 100.
        Assert.Equal({"20", "100"}, {j.Rows(0)(0).ToString(), j.Rows(0)(1).ToString()})
        Assert.False(IsDBNull(j.Rows(0)(2)))
        Assert.Equal(1, f.dgvBatches.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CallOffJobBooksOutMoreThanRemainsWithoutAsking()
        Seed()
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "0")
        f.chkCallOff.Checked = True
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        Dim jobNo = f.txtJobNo.Text
        ' chkCallOff is saved on the job as 1 in CALL_OFF.
        Assert.Equal(1L, Query("SELECT CALL_OFF FROM JOBS").Rows(0)(0))
        f.btnReset.PerformClick()
        OpenJob(f, jobNo)
        f.btnBookOutMode.PerformClick()
        f.txtBookOutQty.Text = "5"
        Answer()
        f.btnBookOut.PerformClick()
        Pump(300)
        Assert.DoesNotContain(Messages, Function(t) t.Contains("more than remain"))
        Assert.Equal(1L, Query("SELECT CALL_OFF FROM BATCH").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub UnbookingOutDeletesTheBatchAndReopensTheJob()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        f.btnBookOutMode.PerformClick()
        f.txtBookOutQty.Text = "20"
        Answer(DialogResult.Yes)
        f.btnBookOut.PerformClick()
        Pump(300)
        ' Clicking the batch grid selects the one batch, which Unbook Out then acts on.
        Fire(f.dgvBatches, "Click")
        Answer(DialogResult.Yes)
        f.btnUnbookOut.PerformClick()
        Pump(300)
        Assert.Equal(0, Query("SELECT COUNT(*) FROM BATCH").Rows(0)(0))
        Dim j = Query("SELECT PROCESSED_QTY, DATE_COMPLETE FROM JOBS")
        ' PROCESSED_QTY returns from 20 to 0 once the only batch of 20 is removed.
        Assert.Equal(0.0, CDbl(j.Rows(0)(0)))
        Assert.True(IsDBNull(j.Rows(0)(1)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ConsiderCompleteClosesTheJobAndReopenOpensIt()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        f.btnBookOutMode.PerformClick()
        Answer(DialogResult.Yes)
        f.btnConsiderComplete.PerformClick()
        Pump(300)
        Assert.False(IsDBNull(Query("SELECT DATE_COMPLETE FROM JOBS").Rows(0)(0)))
        ' The test enables Open Job itself because PerformClick raises no Click on a disabled
        ' button.
        f.btnOpenJob.Enabled = True
        f.btnOpenJob.PerformClick()
        Assert.True(IsDBNull(Query("SELECT DATE_COMPLETE FROM JOBS").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DeletingAJobTakesItOffItsOrder()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        Answer(DialogResult.Yes)
        f.btnDeleteJob.PerformClick()
        Pump(300)
        Dim j = Query("SELECT ORDER_ID, FOC, DELAYED FROM JOBS")
        Assert.Equal({"0", "99"}, {j.Rows(0)(0).ToString(), j.Rows(0)(1).ToString()})
        Assert.StartsWith("DELETED", j.Rows(0)(2).ToString())
        Assert.Equal(0, f.dgvJobsInProcess.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ClearUnprintedMarksEveryJobPrinted()
        Seed()
        Dim f = OpenOrders()
        BookIn(f)
        Assert.Equal(0L, Query("SELECT PRINTED FROM JOBS").Rows(0)(0))
        f.tabBookInOut.SelectTab(1)
        Answer(DialogResult.Yes)
        f.btnClearUnprinted.PerformClick()
        Assert.Equal(1L, Query("SELECT PRINTED FROM JOBS").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ASavedColumnProfileKeepsEveryVisibleColumnAndIsApplied()
        Seed()
        Dim f = OpenOrders()
        BookIn(f)
        f.tabBookInOut.SelectTab(1)
        ' 321 is an unusual width, so finding it again after the reset to 100 shows that it came
        ' from the profile.
        f.dgvJobsInProcess.Columns(3).Width = 321
        f.cboProfile.Text = "MINE"
        Answer(DialogResult.Yes)
        f.btnProfile.PerformClick()
        Dim visible = f.dgvJobsInProcess.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible)
        ' The JIPPROFILE row count must equal the number of visible columns, so hidden columns are
        ' not saved in the profile.
        Assert.Equal(visible, Query("SELECT COUNT(*) FROM LINK_TABLE WHERE LINK_TYPE='JIPPROFILE' AND NOTES='MINE'").Rows(0)(0))
        f.dgvJobsInProcess.Columns(3).Width = 100
        ' The combo's items are rebuilt so that MINE sits at index 1. Selecting it then raises the
        ' combo's index change, which applies the saved widths.
        f.cboProfile.Items.Clear()
        f.cboProfile.Items.AddRange({"Default", "MINE"})
        f.cboProfile.SelectedIndex = 1
        Assert.Equal(321, f.dgvJobsInProcess.Columns(3).Width)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EachBarcodeScanLoadsItsJob()
        Seed()
        Dim f = OpenOrders()
        Dim first = BookIn(f)
        Answer()
        f.btnNextJob.PerformClick()
        Dim second = BookIn(f)
        f.btnReset.PerformClick()
        f.chkBarcode.Checked = True
        For Each jobNo In {first, second}
            f.txtBarcode.Text = jobNo
            ' No button is pressed. The test waits 1500 ms after setting the text and then expects
            ' the job shown, so loading follows from the text alone.
            Pump(1500)
            Assert.Equal(jobNo, f.txtJobNo.Text)
        Next
        f.Dispose()
    End Sub
    <Fact>
    Public Sub PrintingTheJobCardMarksTheJobPrinted()
        Seed()
        Directory.CreateDirectory(LocalPath & "Output\")
        ' Printer.inf maps a template's base name to a printer, one entry per line, with END as
        ' the last line.
        File.WriteAllLines(LocalPath & "Output\Printer.inf", {"JobSheet=Valdavia", "END"})
        Dim f = OpenOrders()
        BookIn(f)
        Answer()
        f.btnPrintJobSheet.PerformClick()
        Pump(500)
        Assert.Empty(Messages)
        Assert.Equal(1L, Query("SELECT PRINTED FROM JOBS").Rows(0)(0))
        ' CurrentPrinter holds the printer the job sheet went to, which is the one named in
        ' Printer.inf.
        Assert.Equal("Valdavia", CurrentPrinter)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AJobBatchIsRecordedForTheJob()
        Seed()
        JobBatches = 1
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        f.tabQtys.SelectTab(1)
        f.btnJobBatch.PerformClick()
        f.txtBookOutQty.Text = "5"
        Answer()
        f.btnCreateBatch.PerformClick()
        Pump(300)
        Dim b = Query("SELECT BATCH_QTY, JOB_BATCH FROM BATCH")
        Assert.Equal({"5", "1"}, {b.Rows(0)(0).ToString(), b.Rows(0)(1).ToString()})
        ' JobBatches is shared state, so the test sets it back to 0 for the tests that follow.
        JobBatches = 0
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OrderConfirmationIsMadeAsAPdfAndShownAsAMessage()
        Seed()
        Directory.CreateDirectory(LocalPath & "Shared/ObmeRen/Output")
        ' The contact is for customer 1 with ORDCON 1, which makes its email the address the
        ' message is sent to.
        Query("INSERT INTO CONTACTS (EMAIL, COY_TYPE, COY_ID, ORDCON) VALUES ('buyer@acme.test','CUSTOMER',1,1)")
        OrderConfirmation = 1 : PDFPrinterName = "PDF995"
        ' The window reads the job sheet's layout as it opens: here landscape, on tray 2.
        Dim JobSheet As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output", "JobSheet.dXof")
        ' The template's text is kept so it can be written back. The Finally block restores it as
        ' soon as the window has opened, so later tests read the original file.
        Dim Portrait As String = File.ReadAllText(JobSheet)
        ' Replacing the PORTRAIT line with a tray line and a LANDSCAPE line gives the job sheet a
        ' landscape layout on tray 2. The assertions then show that this layout does not carry
        ' over into the confirmation.
        File.WriteAllText(JobSheet, Portrait.Replace("PRINTER PORTRAIT", "PRINTER TRAY {Tray 2}" & vbLf & "PRINTER LANDSCAPE"))
        Dim f As frmOrderProcessing
        Try
            f = OpenOrders()
        Finally
            File.WriteAllText(JobSheet, Portrait)
        End Try
        BookIn(f)
        Answer()
        f.btnOrderConfirmation.PerformClick()
        ' The message window may take time to appear, so the loop checks every 100 ms for a form
        ' titled "... - Message" and gives up after 10 seconds.
        Dim until = Now.AddSeconds(10)
        Dim mail As Form = Nothing
        Do While mail Is Nothing And Now < until
            Pump(100)
            mail = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(w) w.Text.EndsWith(" - Message"))
        Loop
        ' If no message window appeared within the 10 seconds, mail is still Nothing and this
        ' check fails.
        Assert.NotNull(mail)
        Assert.StartsWith("Order Confirmation : PO-1 from", mail.Text)
        ' The recipient is shown as the contact's address followed by "; ".
        Assert.Contains(mail.Controls.Cast(Of Control), Function(c) c.Text = "buyer@acme.test; ")
        Assert.True(File.Exists(LocalPath & "Shared/ObmeRen/Output/OrderConfirmationPO-1.pdf"))
        ' The first confirmation after the window opens once printed "Page 0 of 1", then a page without job lines.
        Dim gs = Process.Start(New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -sOutputFile=- """ & LocalPath & "Shared/ObmeRen/Output/OrderConfirmationPO-1.pdf""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Exactly one "Page n of n" match, and that match "Page 1 of 1", rules out a "Page 0 of 1"
        ' footer and any second page.
        Assert.Equal({"Page 1 of 1"}, Text.RegularExpressions.Regex.Matches(gs.StandardOutput.ReadToEnd(), "Page \d+ of \d+").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value).ToArray())
        ' The confirmation's own layout is portrait, with no tray (the file is PostScript under Mono).
        Assert.Contains("%%DocumentMedia: A4 595 842", File.ReadAllText(LocalPath & "Shared/ObmeRen/Output/OrderConfirmationPO-1.pdf"))
        ' The main window's printer status text must not carry the job sheet's tray.
        Assert.DoesNotContain("Tray 2", ObmeRen.My.MyProject.Forms.mdiValdavia.tssPrinter.Text)
        mail.Close()
        OrderConfirmation = 0
        f.Dispose()
    End Sub

    ''' <summary>Books a job in, opens it and puts the window in book-out mode.</summary>
    Private Shared Function ToBookOut(ByVal f As frmOrderProcessing) As String
        ' The job is opened after booking so that book-out mode acts on it as a loaded job.
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        f.btnBookOutMode.PerformClick()
        Return jobNo
    End Function

    <Fact>
    Public Sub TheBookOutButtonIsOnTopInBookOutMode()
        Seed()
        Dim f = OpenOrders()
        ToBookOut(f)
        ' The button's centre is mapped to the screen and then into tabBookIn's coordinates, so
        ' GetChildAtPoint tests the same spot the user would click.
        Dim centre = f.tabBookIn.PointToClient(f.btnBookOut.PointToScreen(New Point(f.btnBookOut.Width \ 2, f.btnBookOut.Height \ 2)))
        ' GetChildAtPoint returns the topmost child at that point. It must be pnlBookOut, the
        ' panel that holds the button, and not a control lying over it.
        Assert.Same(f.pnlBookOut, f.tabBookIn.GetChildAtPoint(centre))
        ' Child index 0 is the top of the Z-order in Windows Forms.
        Assert.Equal(0, f.tabBookIn.Controls.GetChildIndex(f.pnlBookOut))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EditingABookedOutBatchChangesItsQuantityAndTheJobs()
        Seed()
        Dim f = OpenOrders()
        ToBookOut(f)
        f.txtBookOutQty.Text = "10"
        ' Answering No to the completion prompt leaves the job open after the first 10 are booked
        ' out.
        Answer(DialogResult.No)
        f.btnBookOut.PerformClick()
        Pump(300)
        Fire(f.dgvBatches, "Click")
        f.btnEditBatch.PerformClick()
        Assert.Equal("10", f.txtBookOutQty.Text)
        f.txtBookOutQty.Text = "15"
        f.txtBatchText1.Text = "RACK 2"
        Answer(DialogResult.Yes)
        f.btnUpdateBatch.PerformClick()
        Pump(300)
        Dim b = Query("SELECT BATCH_QTY, BATCH_TEXT1 FROM BATCH")
        Assert.Equal({"15", "RACK 2"}, {b.Rows(0)(0).ToString(), b.Rows(0)(1).ToString()})
        ' The job's processed quantity becomes 15, the edited figure, rather than 10 + 15 = 25. So
        ' the edit replaces the batch's old quantity on the job instead of adding to it.
        Assert.Equal(15.0, CDbl(Query("SELECT PROCESSED_QTY FROM JOBS").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheJobsOfOneOrderAreBookedOutTogether()
        Seed()
        Dim f = OpenOrders()
        BookIn(f)
        Answer()
        f.btnNextJob.PerformClick()
        ' The second job's quantity is 8, so the two batches can be told apart by size (20 and 8).
        BookIn(f, qty:="8")
        f.tabBookInOut.SelectTab(2)
        f.txtMJCOrderCustomer.Text = "ACME"
        ' The customer text filters the order list, and clicking its first entry loads that order
        ' into dgvMJCOrder. Clicking that grid then fills the job grid.
        f.lstMJCOrder.SelectedIndex = 0
        Fire(f.lstMJCOrder, "Click")
        Pump(300)
        Fire(f.dgvMJCOrder, "Click")
        Assert.Equal(2, f.dgvMJCOrderJobs.Rows.Count)
        ' Column 7 of the order's job grid shows the finish code and description separated by a
        ' space.
        Assert.Equal("ANODISE SULPHURIC ANODISE", f.dgvMJCOrderJobs.Rows(0).Cells(7).Value)
        Answer(DialogResult.Yes)
        f.btnBookOutCheckedJobs.PerformClick()
        Pump(300)
        Assert.Equal({"20", "8"}, Query("SELECT BATCH_QTY FROM BATCH ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray())
        ' No job is left open or with a processed quantity different from its order quantity.
        Assert.Equal(0, Query("SELECT COUNT(*) FROM JOBS WHERE DATE_COMPLETE IS NULL OR PROCESSED_QTY<>ORDER_QTY").Rows(0)(0))
        Assert.Equal(0, f.dgvMJCOrderJobs.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ASubContractBatchIsSentOutAndReturned()
        Seed()
        ' The supplier is company 2, which is why SC_ID is expected to be 2.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE) VALUES (2,'PLATERS LTD','SUPPLIER')")
        UseSubConOps = True
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        f.tabQtys.SelectTab(f.tabSubCon)
        f.cboSubCon.Text = "PLATERS LTD"
        f.txtSCQty.Text = "20"
        f.txtSCText1.Text = "BEAD BLAST"
        Answer()
        f.btnSCSave.PerformClick()
        Pump(300)
        Dim b = Query("SELECT JOB_BATCH, SC_ID, PACKED, RTN_DATE FROM BATCH")
        ' The batch is saved with JOB_BATCH 2 and the supplier's id and name, and it has no return
        ' date yet.
        Assert.Equal({"2", "2", "PLATERS LTD"}, {b.Rows(0)(0).ToString(), b.Rows(0)(1).ToString(), b.Rows(0)(2).ToString()})
        Assert.True(IsDBNull(b.Rows(0)(3)))
        Assert.Equal(2L, Query("SELECT SUBCON FROM JOBS").Rows(0)(0))
        Assert.Equal(1, f.dgvSubCon.Rows.Count)
        ' Clicking column 2 of the first sub-contract row loads that batch back into the form,
        ' including the supplier name.
        Fire(f.dgvSubCon, "CellClick", New DataGridViewCellEventArgs(2, 0))
        Assert.Equal("PLATERS LTD", f.cboSubCon.Text)
        f.chkSCRtn.Checked = True
        Answer(DialogResult.Yes)
        f.btnSCSave.PerformClick()
        Pump(300)
        b = Query("SELECT RTN_DATE FROM BATCH")
        ' The return updates the existing batch. There is still a single row.
        Assert.Equal(1, b.Rows.Count)
        Assert.False(IsDBNull(b.Rows(0)(0)))
        Assert.Equal(4L, Query("SELECT SUBCON FROM JOBS").Rows(0)(0))
        UseSubConOps = False
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SplittingAJobPutsItOnANewOrder()
        Seed()
        Dim f = OpenOrders()
        Dim first = BookIn(f)
        Answer()
        f.btnNextJob.PerformClick()
        BookIn(f)
        OpenJob(f, first)
        ' The split button is checked here with two jobs on PO-1 and the first one opened.
        Assert.True(f.btnSplitOrder.Enabled)
        Answer(DialogResult.Yes)
        f.btnSplitOrder.PerformClick()
        Pump(300)
        Dim o = Query("SELECT O.REC_ID, O.ORDER_NO FROM ORDERS O, JOBS J WHERE J.ORDER_ID=O.REC_ID AND J.JOB_NO=?", first)
        Assert.Equal(2L, o.Rows(0)(0))
        Assert.Equal("PO-1", o.Rows(0)(1))
        Assert.Equal(1, Query("SELECT COUNT(*) FROM JOBS WHERE ORDER_ID=1").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheJobMemoIsSavedWithTheJobAndShownAgain()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        f.tabBookInOut.SelectTab(1)
        f.btnEditJob.PerformClick()
        ' Clicking lblM shows the memo panel.
        Fire(f.lblM, "Click")
        Assert.True(f.pnlMemo.Visible)
        f.txtMemo.Text = "Mask the threads"
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        Dim m = Query("SELECT NOTES, MEMO_TYPE, MEMO_SUBJECT FROM MEMOS")
        Assert.Equal({"Mask the threads", "JOB", jobNo}, {m.Rows(0)(0).ToString(), m.Rows(0)(1).ToString(), m.Rows(0)(2).ToString()})
        Assert.Equal(1L, Query("SELECT POSTIT FROM JOBS").Rows(0)(0))
        f.btnReset.PerformClick()
        ' Reset is clicked first, so the memo text seen after reopening must come from the
        ' database.
        OpenJob(f, jobNo)
        Assert.Equal("Mask the threads", f.txtMemo.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheOrderDateIsSetToTheReceivedDate()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        OpenJob(f, jobNo)
        ' A time of 09:30 is included so the check shows that the time is stored as well as the
        ' day.
        f.dtpOR.Value = New Date(2026, 2, 3, 9, 30, 0)
        Answer(DialogResult.Yes)
        Fire(f.lblORD2OD, "DoubleClick")
        Dim o = Query("SELECT ORDER_DATE, DATE_REQ FROM ORDERS")
        Assert.Equal(New Date(2026, 2, 3, 9, 30, 0), CDate(o.Rows(0)(0)))
        Assert.Equal(New Date(2026, 2, 3, 9, 30, 0), CDate(o.Rows(0)(1)))
        f.Dispose()
    End Sub


    <Fact>
    Public Sub ACustomerAndAPartAddedThroughTheirWindowsAreBookedIn()
        Seed()
        ' The Sage settings are cleared and ReqMat is turned off for this test.
        SageDSN = "" : SageDSNInstalled = False : ReqMat = False
        Dim f = OpenOrders(ObmeRen.My.MyProject.Forms.frmOrderProcessing)
        ' WhenShown is registered before the button that opens frmCompany. It fills and saves the
        ' new company when that window shows.
        WhenShown(Of frmCompany)(Sub(c)
                                     c.txtCompanyName.Text = "CHROME CO"
                                     c.txtAccNo.Text = "CHRO01"
                                     c.btnAddUpdate.PerformClick()
                                 End Sub)
        Answer()
        f.btnAddCustomer.PerformClick()
        Assert.Equal("CHROME CO", f.txtCustomer.Text)
        WhenShown(Of frmParts)(Sub(p)
                                   p.txtPartRef.Text = "PN" : p.txtPartNo.Text = "PN-7" : p.txtPartName.Text = "PIN"
                                   p.txtPrice.Text = "0.5" : p.cboUnits.Text = "EA"
                                   p.btnAddUpdatePart.PerformClick()
                               End Sub)
        f.btnAddPart.PerformClick()
        ' The part text comes back as reference, number and name separated by spaces.
        Assert.Equal("PN PN-7 PIN", f.txtPart.Text)
        TypeAndPick(f.txtFinish, "ANOD", f.lstRecList)
        f.cboDept.Text = "ANODISING" : f.txtOrderNo.Text = "PO-9" : f.txtOrderQty.Text = "4"
        f.btnBookIn.PerformClick()
        Pump(300)
        Dim j = Query("SELECT C.COMPANY_NAME, P.PART_NO, J.PRICE FROM JOBS J, COMPANIES C, PARTS P WHERE C.REC_ID=J.COY_ID AND P.REC_ID=J.PART_ID")
        Assert.Equal({"CHROME CO", "PN-7", "0.5"}, {j.Rows(0)(0).ToString(), j.Rows(0)(1).ToString(), j.Rows(0)(2).ToString()})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AFinishSpecificationAndProcessAddedThroughTheirWindowComeBackToTheJob()
        Seed()
        Dim f = OpenOrders(ObmeRen.My.MyProject.Forms.frmOrderProcessing)
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        ' One handler is registered before each button that opens frmFinSpecPro, so each opening
        ' fills a different part of that window.
        WhenShown(Of frmFinSpecPro)(Sub(w)
                                        w.txtFinish.Text = "ZP" : w.txtFinishDesc.Text = "ZINC PLATE"
                                        w.btnAddUpdateFinish.PerformClick()
                                    End Sub)
        Answer()
        f.btnAddFinish.PerformClick()
        ' The new finish is shown as its code and description.
        Assert.Equal("ZP ZINC PLATE", f.txtFinish.Text)
        WhenShown(Of frmFinSpecPro)(Sub(w)
                                        w.txtSpecification.Text = "BS EN 12329"
                                        w.btnAddUpdateSpecification.PerformClick()
                                    End Sub)
        f.btnAddSpecification.PerformClick()
        Assert.Equal("BS EN 12329", f.txtSpecification.Text)
        WhenShown(Of frmFinSpecPro)(Sub(w)
                                        ' The process fields are reset before the new process is
                                        ' typed into the same window.
                                        w.btnResetProcesses.PerformClick()
                                        w.txtProcessName.Text = "PASSIVATE" : w.cboProcessType.Text = "POST"
                                        w.btnAddUpdateProcess.PerformClick()
                                    End Sub)
        f.btnAddTreatmentProcess.PerformClick()
        ' GetNewTreatmentProcess is set back to 0 once the new process has come back into the
        ' combo.
        GetNewTreatmentProcess = 0
        Assert.Equal("PASSIVATE (POST)", f.cboTreatmentProcess.Text)
        f.txtPos.Text = "300"
        f.btnAddUpdateTreatment.PerformClick()
        f.cboDept.Text = "ANODISING" : f.txtOrderNo.Text = "PO-2" : f.txtOrderQty.Text = "5"
        f.btnBookIn.PerformClick()
        Pump(300)
        Dim j = Query("SELECT F.FINISH, S.SPECIFICATION FROM JOBS J, FINISH F, SPECIFICATIONS S WHERE F.REC_ID=J.FINISH_ID AND S.REC_ID=J.SPECIFICATION_ID")
        Assert.Equal({"ZP", "BS EN 12329"}, {j.Rows(0)(0).ToString(), j.Rows(0)(1).ToString()})
        ' One JOB link to PASSIVATE shows that the added step was saved with the job.
        Assert.Equal(1, Query("SELECT COUNT(*) FROM LINK_TABLE L, PROCESSES P WHERE L.LINK_TYPE='JOB' AND L.REC2_ID=P.REC_ID AND P.PROCESS_NAME='PASSIVATE'").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ThePartsDataAndPhotoAreSavedFromTheJob()
        Seed()
        Dim f = OpenOrders()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        f.tabJobDetails.SelectTab(f.tabPartInformation)
        f.txtPartProcessNotes.Text = "Mask the holes"
        f.txtPartInfoPrice.Text = "3.00"
        Answer()
        f.btnSavePartDetails.PerformClick()
        Assert.Empty(Messages)
        Dim p = Query("SELECT PROCESS_NOTES, PRICE, OLD_PRICE, PRICE_CHANGED FROM PARTS")
        ' The price moves from the seeded 2.5 to 3, and 2.5 is kept in OLD_PRICE.
        Assert.Equal({"Mask the holes", "3", "2.5"}, {p.Rows(0)(0).ToString(), p.Rows(0)(1).ToString(), p.Rows(0)(2).ToString()})
        Assert.False(IsDBNull(p.Rows(0)(3)))
        f.tabJobDetails.SelectTab(f.tabPicture)
        ' The full path under PicturePath is typed, and only "bracket.jpg" is stored.
        f.txtPhotoFile.Text = PicturePath & "bracket.jpg"
        f.btnSavePhoto.PerformClick()
        Assert.Equal("bracket.jpg", Query("SELECT PHOTO_FILE FROM PARTS").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub APartWithoutDimensionsPickedAfterAnotherIsSavedWithoutTheOthersDimensions()
        Seed()
        ' Part 1 gets a dimension string of the form L:…xW:…xH:… followed by AREA and WEIGHT. Part
        ' 2 is inserted with an empty one.
        Query("UPDATE PARTS SET DIMENSIONS='L:10xW:5xH:2 AREA:100 WEIGHT:3' WHERE REC_ID=1")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME, PRICE, PRICE_PER, UNITS, SETTINGS, REV_STR, DIMENSIONS) VALUES " &
              "(2,1,'CLP','CL-200','CLIP',1,1,'EA','000000000000000','','')")
        Dim f = OpenOrders()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        ' The length 10 is read from part 1's dimensions when it is picked.
        Assert.Equal("10", f.txtLength.Text)
        TypeAndPick(f.txtPart, "CL", f.lstRecList)
        f.tabJobDetails.SelectTab(f.tabPartInformation)
        Assert.Equal({"0", "0", "0", "0", "0"}, {f.txtLength.Text, f.txtWidth.Text, f.txtHeight.Text, f.txtSurfaceArea.Text, f.txtWeight.Text})
        Answer()
        f.btnSavePartDetails.PerformClick()
        Assert.Empty(Messages)
        ' Saving part 2 writes its zero dimensions in the same form as the seeded string.
        Assert.Equal("L:0xW:0xH:0 AREA:0 WEIGHT:0", Query("SELECT DIMENSIONS FROM PARTS WHERE REC_ID=2").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AQuotationInThePriceBookBecomesTheJob()
        Seed()
        Query("INSERT INTO QUOTATIONS (ID, REC_ID, QUOTE_NO, QUOTE_DATE, QUOTE_BY, TO_ORDER) VALUES (5, 1, 42, '2026-11-02 00:00:00', 'BOB', 0)")
        ' The price book line quotes 50 EA at 1.75 for part 1 with finish 1 and specification 1.
        ' Its QUOTE_ID is 1, while the quotation's ID is 5 and its REC_ID is 1.
        Query("INSERT INTO PRICE_BOOK (QUOTE_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, PRICE_TYPE, QTY, PRICE, PRICE_PER, UNITS, MIN_CHARGE) VALUES (1, 1, 1, 1, 'STD', 50, 1.75, 1, 'EA', 0)")
        Dim f = OpenOrders()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        ' Picking the part raises a prompt about the quotation. No is given, and the price book
        ' grid is filled anyway.
        Answer(DialogResult.No)
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        Pump(300)
        Assert.Contains(Messages, Function(t) t.Contains("There is a quotation recorded for this part"))
        Assert.Equal(1, f.dgvPriceBook.Rows.Count)
        f.tabJobDetails.SelectTab(f.tabHistory)
        f.tabPartHistory.SelectTab(f.tabPriceBook)
        ' Clicking column 1 of the first price book row selects the line that Convert to Job uses.
        Fire(f.dgvPriceBook, "CellClick", New DataGridViewCellEventArgs(1, 0))
        Answer(DialogResult.Yes)
        f.btnConvertToJob.PerformClick()
        ' The job takes the quotation's quantity of 50 and price of 1.75 along with its finish.
        Assert.Equal({"50", "1.75", "ANODISE SULPHURIC ANODISE"}, {f.txtOrderQty.Text, f.txtPrice.Text, f.txtFinish.Text})
        f.cboDept.Text = "ANODISING" : f.txtOrderNo.Text = "PO-Q"
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Equal(1L, Query("SELECT TO_ORDER FROM QUOTATIONS").Rows(0)(0))
        Assert.Equal(Query("SELECT REC_ID FROM JOBS").Rows(0)(0), Query("SELECT JOB_ID FROM PRICE_BOOK").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PartHistoryListsTheLastJobsOfThePart()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        f.btnReset.PerformClick()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        ' The grid's source is cleared after the part is picked, so the count checked comes only
        ' from Get History.
        f.dgvJobHistory.DataSource = Nothing
        f.tabJobDetails.SelectTab(f.tabHistory)
        f.btnGetHistory.PerformClick()
        Assert.Equal(1, f.dgvJobHistory.Rows.Count)
        Assert.Equal(jobNo, f.dgvJobHistory.Rows(0).Cells(1).Value)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ADocumentIsAttachedToThePartAndCountedOnItsLabel()
        Seed()
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "20")
        ' With no documents attached, the label reads plain "Part".
        Assert.Equal("Part", f.lblPart.Text)
        Directory.CreateDirectory(ServerPath & "Docs")
        File.WriteAllText(ServerPath & "Docs/drawing.pdf", "%PDF")
        f.tabJobDetails.SelectTab(f.tabAttachedDocuments)
        ' The user picks the file in the open-file dialog (Mono's DialogForm) and presses OK.
        ChooseInDialog(f.filAttachedDocuments, ServerPath & "Docs/drawing.pdf")
        f.btnAttachNewDocument.PerformClick()
        ' The document is shown by file name and by its folder relative to ServerPath, written
        ' with "/".
        Assert.Equal({"drawing.pdf", "Docs/"}, {f.txtDocument.Text, f.txtDocumentPath.Text})
        Assert.True(f.pnlAttachedDocuments.Visible)
        f.cboDocumentType.Text = "DRAWING"
        f.radAttPart.Checked = True
        Answer(DialogResult.Yes)
        f.btnAddUpdateDocument.PerformClick()
        Pump(300)
        Dim d = Query("SELECT REF_FILE, ATTCODE, PART_ID FROM REFERENCE_TABLE WHERE REF_TYPE='DOCUMENT'")
        Assert.Equal({"drawing.pdf", "PART", "1"}, {d.Rows(0)(0).ToString(), d.Rows(0)(1).ToString(), d.Rows(0)(2).ToString()})
        Dim seen = ""
        Answer(DialogResult.Yes)
        WhenShown(Of frmAttachments)(Sub(a)
                                         ' The attachments window is given its code and record id
                                         ' through AttCode and AttRecId before it shows, and here
                                         ' they read PART and 1.
                                         seen = AttCode & AttRecId
                                         a.Close()
                                     End Sub)
        Fire(f.lblPart, "Click")
        Assert.Equal("PART1", seen)
        ' After one document, the label reads "Part (1)".
        Assert.Equal("Part (1)", f.lblPart.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub MultiJobCardModePutsTheJobsOnOneCardAndPrintsIt()
        Seed()
        Directory.CreateDirectory(LocalPath & "Output\")
        File.WriteAllLines(LocalPath & "Output\Printer.inf", {"MultiJobCard=Valdavia", "END"})
        ' SwitchMode 1 is what makes the mode tick box visible.
        Dim f = OpenOrders(modeSwitch:=1)
        Assert.True(f.chkMJCMode.Visible)
        Fire(f.chkMJCMode, "Click")
        Assert.Equal(1, MJCMode)
        BookIn(f)
        Answer()
        f.btnNextJob.PerformClick()
        BookIn(f)
        ' DISTINCT MJC returning one row shows that both jobs carry the same card value.
        Dim m = Query("SELECT DISTINCT MJC FROM JOBS")
        Assert.Equal(1, m.Rows.Count)
        Assert.Equal(1, Query("SELECT COUNT(*) FROM MULTI_JOBCARD WHERE MJC=?", m.Rows(0)(0)).Rows(0)(0))
        ' LastJob is read before and after printing, and a larger value afterwards shows a new
        ' print reached that printer.
        Dim before = LastJob("Valdavia")
        Assert.True(f.btnPrintMJC.Visible And f.btnPrintMJC.Enabled)
        Answer()
        f.btnPrintMJC.PerformClick()
        Pump(500)
        Assert.Empty(Messages)
        Assert.True(LastJob("Valdavia") > before)

        ' A printer that is not installed is reported.
        File.WriteAllLines(LocalPath & "Output\Printer.inf", {"MultiJobCard=Gone Laser", "END"})
        Answer()
        f.btnPrintMJC.PerformClick()
        Pump(500)
        Assert.Single(Messages)
        ' The mode, the switch and the current printer are shared globals, so they are cleared for
        ' later tests.
        MJCMode = 0 : SwitchMode = 0 : CurrentPrinter = ""
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheBatchCardOfABookedOutBatchIsPrinted()
        Seed()
        Directory.CreateDirectory(LocalPath & "Output\")
        File.WriteAllLines(LocalPath & "Output\Printer.inf", {"BatchIDCard=Valdavia", "END"})
        Dim f = OpenOrders()
        ToBookOut(f)
        f.txtBookOutQty.Text = "10"
        ' No leaves the job open after booking out 10, and the new batch enables the batch card
        ' button.
        Answer(DialogResult.No)
        f.btnBookOut.PerformClick()
        Pump(300)
        Assert.True(f.btnPrintBatchCard.Enabled)
        Dim before = LastJob("Valdavia")
        Answer()
        f.btnPrintBatchCard.PerformClick()
        Pump(500)
        Assert.Empty(Messages)
        Assert.True(LastJob("Valdavia") > before)
        ' The first card after the window opens once came out twice, its page counter starting at 0.
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(PrintedText("Valdavia"), "BATCH CARD").Count)

        ' Printer.inf can leave the choice to the user: the print dialog asks, and the card goes
        ' to the printer picked there (the default, Valdavia).
        File.WriteAllLines(LocalPath & "Output\Printer.inf", {"BatchIDCard=<Printer Dialog>", "END"})
        before = LastJob("Valdavia")
        ' Pressing OK in the print dialog keeps its preselected printer.
        WhenShown("DialogForm", Sub(d) d.DialogResult = DialogResult.OK)
        Answer()
        f.btnPrintBatchCard.PerformClick()
        Pump(500)
        Assert.Empty(Messages)
        Assert.True(LastJob("Valdavia") > before)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AMinimumJobChargeAndAFreeOfChargeJobArePricedSo()
        Seed()
        Query("UPDATE COMPANIES SET MIN_ORDER_CHARGE=35")
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "20")
        ' Clicking the tick box applies MIN_ORDER_CHARGE at once, before booking.
        Fire(f.chkMinJobCharge, "Click")
        Assert.Equal({"35.00", "35.00"}, {f.txtPrice.Text, f.txtJobValue.Text})
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        f.btnNextJob.PerformClick()
        FillBookIn(f, "PO-1", "5")
        f.chkFOC.Checked = True
        ' Ticking FOC turns the 5 × 2.5 job's value into 0.00.
        Assert.Equal("0.00", f.txtJobValue.Text)
        f.btnBookIn.PerformClick()
        Pump(300)
        Dim j = Query("SELECT PRICE, MIN_CHARGE, FOC FROM JOBS ORDER BY ID")
        ' The first job is stored with PRICE 35, MIN_CHARGE 1 and FOC 0, and the second with FOC
        ' 1.
        Assert.Equal({"35", "1", "0"}, {j.Rows(0)(0).ToString(), j.Rows(0)(1).ToString(), j.Rows(0)(2).ToString()})
        Assert.Equal("1", j.Rows(1)(2).ToString())
        Assert.Equal(35.0, CDbl(Query("SELECT ORDER_VALUE FROM ORDERS").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OverTheCreditLimitOnlyTheAccountsPasswordLetsTheJobIn()
        Seed()
        Query("UPDATE COMPANIES SET CREDIT_LIMIT=40, BALANCE=30")
        ' SageDSN and AccountsPassword are set for this test only and cleared at its end.
        SageDSN = "SageLine50" : AccountsPassword = "ACC"
        Dim f = OpenOrders()
        ' With the balance at 30 and the limit at 40, the job of 20 × 2.5 = 50 is stopped.
        FillBookIn(f, "PO-1", "20")
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Contains(Messages, Function(t) t.Contains("credit limit before booking"))
        ' No job is saved, and the password panel is shown.
        Assert.Equal(0, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
        Assert.True(f.pnlAccountsPassword.Visible)
        f.txtAccountsPassword.Text = "acc"
        Answer()
        f.btnAccPWOK.PerformClick()
        Assert.Contains("Incorrect password!", Messages)
        f.txtAccountsPassword.Text = "ACC"
        f.btnAccPWOK.PerformClick()
        Assert.False(f.pnlAccountsPassword.Visible)
        ' Once the password is accepted, the panel hides and the same click books the job.
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Equal(1, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
        SageDSN = "" : AccountsPassword = ""
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ATurnaroundSetsTheRequiredDateAndAFullDayStopsTheBooking()
        Seed()
        ' The 5 DAY turnaround has REF_VALUE 5.
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME, REF_VALUE, VAL1, VAL2, VAL3, SETTING_STRING) VALUES ('TURNAROUND','5 DAY',5,0,0,0,'0')")
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_TEXT, NOTES, VAL1, VAL2, SETTING_STRING) VALUES ('DAILY JOB CAPACITY','FULL','No more jobs this day',1,99,'24')")
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "20")
        f.txtOrderDate.Text = New Date(2026, 12, 14).ToString()
        f.cboUrgency.Text = "5 DAY"
        ' 14 December 2026 is a Monday, and 21 December is the Monday after. That is seven
        ' calendar days, and five weekdays on.
        Assert.Equal(New Date(2026, 12, 21), f.dtpDateReq.Value.Date)
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        f.btnNextJob.PerformClick()
        FillBookIn(f, "PO-1", "5")
        ' Setting 20 first makes the change to 21 a real one, so the picker's change handling runs
        ' even if 21 was already there.
        f.dtpDateReq.Value = New Date(2026, 12, 20)
        f.dtpDateReq.Value = New Date(2026, 12, 21)
        ' One job already due that day reaches the FULL capacity row, and the label says so.
        Assert.StartsWith("Jobs in process due: 1 - FULL", f.lblWFJ.Text)
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Contains(Messages, Function(t) t.StartsWith("STOP! You have reached a work flow capacity"))
        ' The STOP message leaves the job count at the first job's 1.
        Assert.Equal(1, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnOutstandingContractReviewStopsTheBookingAndOpensTheReview()
        Seed()
        ReqCR = True
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "20")
        Assert.Equal(Color.DarkRed, f.lblCR.ForeColor)
        Dim reviewed = 0L
        WhenShown(Of frmContractReview)(Sub(c)
                                            reviewed = ContractReviewID
                                            c.Close()
                                        End Sub)
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Contains(Messages, Function(t) t.StartsWith("A contract review"))
        ' The review window is opened for record 1, read from ContractReviewID as it shows.
        Assert.Equal(1L, reviewed)
        Assert.Equal(0, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
        ReqCR = False
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnNcrOnThePartRaisesAQualityAlert()
        Seed()
        Query("INSERT INTO NCR (PART_ID, NCR_DATE, NCR_REF, QTY, SUBJECT, NON_CONFORMANCE, STATUS) VALUES (1, '2026-11-05 00:00:00', 'R-9', 3, 'PITTING', 'Pits on face', 'OPEN')")
        ' AlertPrompt is turned on for this test and off at its end.
        AlertPrompt = True
        Dim f = OpenOrders()
        Answer()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        ' A longer wait follows the pick before the message and the notes are checked.
        Pump(1500)
        Assert.Contains("There are quality alerts for this job", Messages)
        Assert.StartsWith("1 NCRs", f.txtPartQNotes.Text)
        Assert.Contains("SUBJECT: PITTING", f.txtPartQNotes.Text)
        AlertPrompt = False
        f.Dispose()
    End Sub

    <Fact>
    Public Sub JobTrackingAndTheAiQueryOpenInTheMainWindow()
        Seed()
        ' The main window is the project's default instance, the same one the child windows must
        ' name as their MdiParent.
        Dim main = ObmeRen.My.MyProject.Forms.mdiValdavia
        Dim f = OpenOrders()
        f.tabBookInOut.SelectTab(1)
        f.btnJobTracking.PerformClick()
        f.tabBookInOut.SelectTab(0)
        Assert.Same(main, ObmeRen.My.MyProject.Forms.frmJobTracking.MdiParent)
        TypeAndPick(f.txtFinish, "ANOD", f.lstRecList)
        f.btnAIFinish.PerformClick()
        Assert.Equal("Finish", AIQueryType)
        Assert.Same(main, ObmeRen.My.MyProject.Forms.frmAIQuery.MdiParent)
        f.Dispose()
        ' The main window is disposed here because the test took it from the default instances.
        main.Dispose()
    End Sub

    <Fact>
    Public Sub UsingTheJobProfileFirstFillsTheJobFromIt()
        Seed()
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, BATCH_NO, COY_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, DEPT_ID, TEXT_LINE1, ROHS) VALUES (9, 'PROFILE', 'JOB PROFILE', 1, 1, 1, 1, 1, 'RACK ON HOOKS', 0)")
        UseJobProfileFirst = True
        Dim f = OpenOrders()
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        Answer()
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        Assert.Contains(Messages, Function(t) t.StartsWith("The job data is from a 'Job Profile'"))
        Assert.Equal({"ANODISE SULPHURIC ANODISE", "DEF STAN 03-25", "ANODISING", "RACK ON HOOKS"}, {f.txtFinish.Text, f.txtSpecification.Text, f.cboDept.Text, f.txtText1.Text})
        UseJobProfileFirst = False
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AttachingADocumentToAnUnsavedJobSavesTheJobFirst()
        Seed()
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "20")
        f.tabJobDetails.SelectTab(f.tabAttachedDocuments)
        ' The panel is shown and the file fields are set directly, with no file dialog.
        f.pnlAttachedDocuments.Visible = True
        f.txtDocument.Text = "order.pdf" : f.txtDocumentPath.Text = "Docs\"
        f.radAttJob.Checked = True
        Answer(DialogResult.Yes)
        f.btnAddUpdateDocument.PerformClick()
        Pump(300)
        Dim j = Query("SELECT REC_ID FROM JOBS")
        Assert.Equal(1, j.Rows.Count)
        Assert.Equal(j.Rows(0)(0), Query("SELECT JOB_ID FROM REFERENCE_TABLE WHERE ATTCODE='JOB'").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub APartBookedAgainAfterResetOrNextJobTakesItsLastDepartmentAndTheWindowsUser()
        Seed()
        Dim f = OpenOrders()
        ' User is cleared after the window has opened, and every job, the first included, is then
        ' saved under Environment.UserName.
        User = ""
        BookIn(f)
        For Each nextOne In {f.btnReset, f.btnNextJob}
            Answer()
            nextOne.PerformClick()
            ' In VB's one-line If, every statement after Then (split by ":") runs only when the
            ' condition holds. So the customer and order number are set only on the Reset pass.
            If nextOne Is f.btnReset Then TypeAndPick(f.txtCustomer, "ACME", f.lstRecList) : f.txtOrderNo.Text = "PO-2"
            TypeAndPick(f.txtPart, "BR", f.lstRecList)
            ' No department is set in the loop, so ANODISING here comes from the part's earlier
            ' job.
            Assert.Equal("ANODISING", f.cboDept.Text)
            f.txtOrderQty.Text = "5"
            f.btnBookIn.PerformClick()
            Pump(300)
            Assert.Empty(Messages)
        Next
        ' Three jobs in ID order, all with the Windows user name.
        Assert.Equal({Environment.UserName, Environment.UserName, Environment.UserName}, Query("SELECT USERNAME FROM JOBS ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheSecondJobOnAMultiJobCardGetsItsOwnProcessLines()
        Seed()
        Dim f = OpenOrders(modeSwitch:=1)
        Fire(f.chkMJCMode, "Click")
        FillBookIn(f, "PO-1", "20")
        ' SEAL is added to the first job's process lines before booking.
        f.cboTreatmentProcess.Text = "SEAL (POST)"
        f.btnAddUpdateTreatment.PerformClick()
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        f.btnNextJob.PerformClick()
        ' Only the part and quantity are given for the second job, and everything else carries
        ' over from Next Job.
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        f.txtOrderQty.Text = "5"
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Empty(Messages)
        Dim l = Query("SELECT J.JOB_NO FROM JOBS J, LINK_TABLE L WHERE L.LINK_TYPE='JOB' AND L.REC1_ID=J.REC_ID ORDER BY J.ID")
        Assert.Equal(2, l.Rows.Count)
        ' The later of the two link rows by job ID must belong to the job just booked.
        Assert.Equal(f.txtJobNo.Text, l.Rows(1)(0))
        MJCMode = 0 : SwitchMode = 0
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DocumentsAreTakenAsMonosDialogGivesThemFromUnderTheServerFolderOnly()
        Seed()
        Dim f = OpenOrders()
        ' Trailing "/" is trimmed so the folder can be joined with either separator.
        Dim dir As String = ServerPath.TrimEnd("/"c)
        ServerPath = dir & "\" ' as the start has it
        ' Two files are made, one in Docs and one in Docs/Old, to test folder depth.
        Directory.CreateDirectory(dir & "/Docs/Old")
        For Each name As String In {dir & "/Docs/drawing.pdf", dir & "/Docs/Old/drawing1.pdf"}
            File.WriteAllText(name, "%PDF")
        Next
        ' The user picks the file in Mono's open-file dialog, which gives it with "/" folders.
        Dim Choose = Sub(name As String) ChooseInDialog(f.filAttachedDocuments, name)
        FillBookIn(f, "PO-1", "20")
        f.tabJobDetails.SelectTab(f.tabAttachedDocuments)
        Answer()
        Choose(Path.GetTempPath() & "outside.pdf")
        f.btnAttachNewDocument.PerformClick()
        ' The message names ServerPath exactly as set, and it is the only message.
        Assert.Equal({"The attcehed document file path must include '" & ServerPath & "'"}, Messages.ToArray())
        Choose(dir & "/Docs/drawing.pdf")
        f.btnAttachNewDocument.PerformClick()
        Assert.Equal({"drawing.pdf", "Docs/"}, {f.txtDocument.Text, f.txtDocumentPath.Text})
        f.cboDocumentType.Text = "DRAWING"
        f.radAttPart.Checked = True
        Answer(DialogResult.Yes)
        f.btnAddUpdateDocument.PerformClick()
        Fire(f.dgvAttachedDocuments, "Click")
        f.btnEditDocument.PerformClick()
        Choose(dir & "/Docs/Old/drawing1.pdf")
        f.btnChangeDocument.PerformClick()
        ' The changed file gives both the new name and the deeper relative folder.
        Assert.Equal({"drawing1.pdf", "Docs/Old/"}, {f.txtDocument.Text, f.txtDocumentPath.Text})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ACancelledFileDialogAttachesNoFile()
        Seed()
        Dim f = OpenOrders()
        Directory.CreateDirectory(ServerPath & "Docs")
        File.WriteAllText(ServerPath & "Docs/drawing.pdf", "%PDF")
        FillBookIn(f, "PO-1", "20")
        f.tabJobDetails.SelectTab(f.tabAttachedDocuments)
        ChooseInDialog(f.filAttachedDocuments, ServerPath & "Docs/drawing.pdf")
        f.btnAttachNewDocument.PerformClick()
        Assert.Equal("drawing.pdf", f.txtDocument.Text)
        ' The next time the user closes the dialog with Cancel.
        WhenShown("DialogForm", Sub(d) d.DialogResult = DialogResult.Cancel)
        f.btnAttachNewDocument.PerformClick()
        Assert.Equal({"", ""}, {f.txtDocument.Text, f.txtDocumentPath.Text})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnOrderDocumentMovedToThePartIsNoLongerTheOrders()
        Seed()
        Dim f = OpenOrders()
        OpenJob(f, BookIn(f))
        f.tabBookInOut.SelectTab(1)
        f.btnEditJob.PerformClick()
        f.tabJobDetails.SelectTab(f.tabAttachedDocuments)
        f.pnlAttachedDocuments.Visible = True
        f.txtDocument.Text = "order.pdf" : f.txtDocumentPath.Text = "Docs\"
        f.radPO.Checked = True
        Answer(DialogResult.Yes)
        f.btnAddUpdateDocument.PerformClick()
        Pump(300)
        Fire(f.dgvAttachedDocuments, "Click")
        ' Clicking the documents grid loads the saved row and ticks the option it was stored with.
        Assert.True(f.radPO.Checked)
        f.btnEditDocument.PerformClick()
        f.radAttPart.Checked = True
        Answer(DialogResult.Yes)
        f.btnAddUpdateDocument.PerformClick()
        Pump(300)
        ' ItemArray follows the SELECT's column order: ATTCODE, PART_ID, REC_ID.
        Assert.Equal({"PART", "1", "0"}, Query("SELECT ATTCODE, PART_ID, REC_ID FROM REFERENCE_TABLE").Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
        Fire(f.dgvAttachedDocuments, "Click")
        Assert.True(f.radAttPart.Checked)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheJobCardsBoxAndItemLinesAreDrawnWhereTheTemplatePutsThem()
        Seed()
        Dim f = OpenOrders()
        BookIn(f)
        ' A box 100 wide at X 10, and a line from X 20 to 180 over each process; the PDF offset
        ' moves the box and the start of the line 20 to the right.
        Dim dir As String = LocalPath & "Layout/"
        Directory.CreateDirectory(dir)
        ' After the template's comment, the line runs from X 20 to 180 over the process field
        ' placed at X 20, Y 100.
        File.WriteAllLines(dir & "JobSheet.dXof", {"BOX (1)", "X010Y010", "X100Y030", "OPER.PROCESS [10]", "X020Y100", "LINE (1)", "X020", "X180", "ENDF"})
        ' DPXOutputPath is pointed at the test's folder, so this template is used in place of the
        ' one beside the binaries.
        DPXOutputPath = dir
        PDFOffset = 20
        Dim page As Bitmap = Nothing, paperWidth As Integer = 0
        ' The preview is captured when its dialog shows. After a pump to let it render, the first
        ' page image is read from the control's private page_infos field.
        WhenShown("PrintPreviewDialog", Sub(d)
                                            Pump(1000)
                                            Dim ppc = CType(d, PrintPreviewDialog).PrintPreviewControl
                                            Dim infos = CType(ppc.GetType().GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ppc), Printing.PreviewPageInfo())
                                            ' The page image is copied into a new Bitmap so it can
                                            ' still be read after the dialog closes.
                                            page = New Bitmap(infos(0).Image)
                                            ' PaperSize.Width is in hundredths of an inch.
                                            paperWidth = ppc.Document.DefaultPageSettings.PaperSize.Width
                                            d.Close()
                                        End Sub)
        ' Print preview is ticked so the job sheet goes to the preview dialog instead of a
        ' printer.
        f.chkPrintPreview.Checked = True
        Answer()
        f.btnPrintJobSheet.PerformClick()
        Pump()
        ' The offset is set back to 0 before the asserts, so a failing assert does not leave 20
        ' for later tests.
        PDFOffset = 0
        Assert.Empty(Messages)
        ' One template unit in pixels, and the dark pixels of each row from top to bottom.
        Dim u As Double = 3.95 * page.Width / paperWidth
        ' For each pixel row, the x positions whose brightness is under 0.5 are collected.
        Dim dark = Enumerable.Range(0, page.Height).Select(Function(y) Enumerable.Range(0, page.Width).Where(Function(x) page.GetPixel(x, y).GetBrightness() < 0.5).ToList()).ToList()
        ' The box spans X 30 to 130.
        Dim boxRight = Enumerable.Range(CInt(5 * u), CInt(40 * u)).Where(Function(y) dark(y).Count > 0).Max(Function(y) dark(y).Max())
        ' 10 + 100 + the offset of 20 gives 130, and 125 to 135 allows for line width and
        ' rounding.
        Assert.InRange(boxRight / u, 125, 135)
        ' The line over the first process lies across the page at Y 98, from X 40 to 180.
        Assert.InRange(Enumerable.Range(CInt(95 * u), CInt(6 * u)).Max(Function(y) dark(y).Count) / u, 130, 145)
        f.Dispose()
    End Sub
End Class
