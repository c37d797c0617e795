''' <summary>The shop floor's window (frmOrderProcessing): job list, book in, job card, book out, batches, order confirmation.</summary>
Public Class frmOrderProcessingTests

    ''' <summary>A customer with a part, a finish with a specification and a step, and a department.</summary>
    Private Shared Sub Seed()
        NewDatabase()
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, SETTINGS_STRING) VALUES (1,'ACME ENGINEERING','CUSTOMER','1 HIGH ST','0000000000')")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC, FINISH_TYPE) VALUES (1,'ANODISE','SULPHURIC ANODISE','PROCESS')")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION, FINISH_ID) VALUES (1,'DEF STAN 03-25',1)")
        Query("INSERT INTO PROCESSES (REC_ID, PROCESS_NAME, PROCESS_TYPE, PROCESS_NOTES) VALUES (1,'DEGREASE','PRE','Solvent'),(2,'SEAL','POST','Hot water')")
        Query("INSERT INTO LINK_TABLE (LINK_TYPE, REC1_ID, REC2_ID, POS) VALUES ('FINISH',1,1,100)")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT, NOTES) VALUES (1,'ANODISING','LINE 1')")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME, PRICE, PRICE_PER, UNITS, SETTINGS, REV_STR) VALUES " &
              "(1,1,'BRKT','BR-100','BRACKET',2.5,1,'EA','000000000000000','')")
    End Sub

    Private Shared Function OpenOrders() As frmOrderProcessing
        Login = False : User = "ANNE" : MJCMode = 0 : SwitchMode = 0 : PollDatabase = 0
        SDF = "dd/MM/yyyy" : LDF = "d MMM yyyy" : FDTF = "dd/MM/yyyy HH:mm:ss"
        PicturePath = LocalPath : ServerPath = LocalPath
        DPXOutputPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output") & "/"
        OutPutFile(2) = "JobSheet.dXof" : OutPutFile(3) = "BatchIDCard.dXof" : OutPutFile(6) = "MultiJobCard.dXof"
        OutPutFile(11) = "JobBatch.dXof" : OutPutFile(13) = "JobSheetPt2.dXof"
        Dim f As New frmOrderProcessing
        f.Show()
        Pump(800)
        Return f
    End Function

    ''' <summary>Raises a control's event as the user's action would (Click, DoubleClick, GotFocus, LostFocus, KeyPress).</summary>
    Private Shared Sub Fire(ByVal ctl As Control, ByVal eventName As String, Optional ByVal e As EventArgs = Nothing)
        If e Is Nothing Then e = EventArgs.Empty
        ctl.GetType().GetMethod("On" & eventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                Nothing, {e.GetType()}, Nothing).Invoke(ctl, {e})
    End Sub

    ''' <summary>Types into a box and clicks the first entry of the list that drops down under it.</summary>
    Private Shared Sub TypeAndPick(ByVal box As TextBox, ByVal text As String, ByVal list As ListBox)
        Fire(box, "GotFocus")
        box.Text = text
        Fire(box, "LostFocus")
        list.SelectedIndex = 0
        Fire(list, "Click")
    End Sub

    ''' <summary>Fills the book-in tab for one BRACKET job on the given order number.</summary>
    Private Shared Sub FillBookIn(ByVal f As frmOrderProcessing, ByVal orderNo As String, ByVal qty As String)
        TypeAndPick(f.txtCustomer, "ACME", f.lstRecList)
        TypeAndPick(f.txtPart, "BR", f.lstRecList)
        TypeAndPick(f.txtFinish, "ANOD", f.lstRecList)
        f.cboDept.Text = "ANODISING"
        f.cboUnits.Text = "EA"
        f.txtOrderNo.Text = orderNo
        f.txtOrderQty.Text = qty
    End Sub

    ''' <summary>Books in one BRACKET job as the user would and returns its job number.</summary>
    Private Shared Function BookIn(ByVal f As frmOrderProcessing, Optional ByVal orderNo As String = "PO-1", Optional ByVal qty As String = "20") As String
        FillBookIn(f, orderNo, qty)
        f.btnBookIn.PerformClick()
        Pump(300)
        Return f.txtJobNo.Text
    End Function

    ''' <summary>Opens a job by its number from the Job No box at the foot of the window.</summary>
    Private Shared Sub OpenJob(ByVal f As frmOrderProcessing, ByVal jobNo As String)
        f.txtGetJob.Text = jobNo
        f.btnGetJobNo.PerformClick()
        Pump(300)
    End Sub

    <Fact>
    Public Sub BookInSavesTheJobAndItsOrder()
        Seed()
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "20")
        f.dtpDateReq.Value = New Date(2026, 3, 4)
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Empty(Messages)
        Dim jobs = Query("SELECT J.JOB_NO, J.ORDER_QTY, O.ORDER_NO, J.DATE_REQ, C.LAST_ORDER FROM JOBS J, ORDERS O, COMPANIES C WHERE J.ORDER_ID=O.REC_ID AND C.REC_ID=J.COY_ID")
        Assert.Equal(1, jobs.Rows.Count)
        Assert.Equal({f.txtJobNo.Text, "20", "PO-1"}, {jobs.Rows(0)(0).ToString(), jobs.Rows(0)(1).ToString(), jobs.Rows(0)(2).ToString()})
        ' The required date is written month first whatever the machine's date format.
        Assert.Equal(New Date(2026, 3, 4), CDate(jobs.Rows(0)(3)))
        Assert.Equal(Today, CDate(jobs.Rows(0)(4)).Date)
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
        f.btnNewOrder.PerformClick()
        Answer(DialogResult.No)
        BookIn(f)
        Assert.Contains(Messages, Function(t) t.Contains("might be a duplication"))
        Assert.Equal(1, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
        Answer(DialogResult.Yes)
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Equal(2, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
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
        Assert.NotEqual(first, f.txtJobNo.Text)
        Assert.Equal(1, Query("SELECT COUNT(*) FROM ORDERS").Rows(0)(0))
        Assert.Equal(2, Query("SELECT COUNT(*) FROM JOBS WHERE ORDER_ID=1").Rows(0)(0))
        Assert.Equal(100.0, CDbl(Query("SELECT ORDER_VALUE FROM ORDERS").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OpeningAJobByNumberFillsItForUpdate()
        Seed()
        Dim f = OpenOrders()
        Dim jobNo = BookIn(f)
        f.btnReset.PerformClick()
        Answer()
        OpenJob(f, jobNo)
        Assert.Empty(Messages)
        Assert.Equal("PO-1", f.txtOrderNo.Text)
        Assert.Equal("ACME ENGINEERING", f.txtCustomer.Text)
        Assert.Equal("Update", f.btnBookIn.Text)
        Answer()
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
        f.tabBookInOut.SelectTab(1)
        f.btnEditJob.PerformClick()
        f.txtOrderQty.Text = "35"
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
        Assert.Equal(35.0, CDbl(Query("SELECT ORDER_QTY FROM JOBS").Rows(0)(0)))
        Assert.Equal(1, Query("SELECT COUNT(*) FROM JOBS").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EditedProcessLinesAreSavedWithTheJob()
        Seed()
        Dim f = OpenOrders()
        FillBookIn(f, "PO-1", "20")
        Assert.Equal(True, f.dgvTreatments.Rows(0).Cells(0).Value)
        f.cboTreatmentProcess.Text = "SEAL (POST)"
        f.txtPos.Text = "200"
        f.btnAddUpdateTreatment.PerformClick()
        Assert.Equal(2, f.dgvTreatments.Rows.Count)
        ' The user unticks the first step: only the ticked one is kept for the job.
        f.dgvTreatments.Rows(0).Cells(0).Value = False
        Fire(f.dgvTreatments, "CellClick", New DataGridViewCellEventArgs(0, 0))
        Answer()
        f.btnBookIn.PerformClick()
        Pump(300)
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
        f.btnBookOutMode.PerformClick()
        Assert.True(f.pnlBookOut.Visible)
        f.txtBookOutQty.Text = "20"
        Answer(DialogResult.Yes)
        f.btnBookOut.PerformClick()
        Pump(300)
        Assert.Contains(Messages, Function(t) t.Contains("Is this job complete?"))
        Dim b = Query("SELECT BATCH_NO, BATCH_QTY, CALL_OFF FROM BATCH")
        Assert.Equal(jobNo & "-00001", b.Rows(0)(0))
        Dim j = Query("SELECT PROCESSED_QTY, PRG, DATE_COMPLETE FROM JOBS")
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
        Fire(f.dgvBatches, "Click")
        Answer(DialogResult.Yes)
        f.btnUnbookOut.PerformClick()
        Pump(300)
        Assert.Equal(0, Query("SELECT COUNT(*) FROM BATCH").Rows(0)(0))
        Dim j = Query("SELECT PROCESSED_QTY, DATE_COMPLETE FROM JOBS")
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
        f.dgvJobsInProcess.Columns(3).Width = 321
        f.cboProfile.Text = "MINE"
        Answer(DialogResult.Yes)
        f.btnProfile.PerformClick()
        Dim visible = f.dgvJobsInProcess.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible)
        Assert.Equal(visible, Query("SELECT COUNT(*) FROM LINK_TABLE WHERE LINK_TYPE='JIPPROFILE' AND NOTES='MINE'").Rows(0)(0))
        f.dgvJobsInProcess.Columns(3).Width = 100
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
            Pump(1500)
            Assert.Equal(jobNo, f.txtJobNo.Text)
        Next
        f.Dispose()
    End Sub
    <Fact>
    Public Sub PrintingTheJobCardMarksTheJobPrinted()
        Seed()
        Directory.CreateDirectory(LocalPath & "Output\")
        File.WriteAllLines(LocalPath & "Output\Printer.inf", {"JobSheet=Valdavia", "END"})
        Dim f = OpenOrders()
        BookIn(f)
        Answer()
        f.btnPrintJobSheet.PerformClick()
        Pump(500)
        Assert.Empty(Messages)
        Assert.Equal(1L, Query("SELECT PRINTED FROM JOBS").Rows(0)(0))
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
        JobBatches = 0
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OrderConfirmationIsMadeAsAPdfAndShownAsAMessage()
        Seed()
        Directory.CreateDirectory(LocalPath & "Shared/ObmeRen/Output")
        Query("INSERT INTO CONTACTS (EMAIL, COY_TYPE, COY_ID, ORDCON) VALUES ('buyer@acme.test','CUSTOMER',1,1)")
        OrderConfirmation = 1 : PDFPrinterName = "PDF995"
        Dim f = OpenOrders()
        BookIn(f)
        Answer()
        f.btnOrderConfirmation.PerformClick()
        Dim until = Now.AddSeconds(10)
        Dim mail As Form = Nothing
        Do While mail Is Nothing And Now < until
            Pump(100)
            mail = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(w) w.Text.EndsWith(" - Message"))
        Loop
        Assert.NotNull(mail)
        Assert.StartsWith("Order Confirmation : PO-1 from", mail.Text)
        Assert.Contains(mail.Controls.Cast(Of Control), Function(c) c.Text = "buyer@acme.test; ")
        Assert.True(File.Exists(LocalPath & "Shared/ObmeRen/Output/OrderConfirmationPO-1.pdf"))
        mail.Close()
        OrderConfirmation = 0
        f.Dispose()
    End Sub
End Class
