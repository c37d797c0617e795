''' <summary>The Quality window's jobs: certificates, reports and NCRs (frmQuality).</summary>
Public Class frmQualityTests

    ''' <summary>
    ''' A new database with one customer, ACME (on stop when asked), whose job J000001 for part
    ''' P100 BRACKET has two uncertified batches, and a supplier; the certificate template and its
    ''' printer line; then the Quality window shown.
    ''' </summary>
    Private Function NewQuality(Optional ByVal OnStop As Integer = 0) As frmQuality
        ' Every later path is built from the folder NewDatabase returns. The two batches total 10
        ' + 15 = 25, the same as the job's PROCESSED_QTY. Both carry COC 1 and leave CERT_ID out,
        ' which later reads back as 0, so both count as waiting for a certificate.
        Dim dir As String = NewDatabase()
        ' OnStop fills the query's one parameter, ON_STOP. NewQuality(OnStop:=1) therefore gives
        ' the same data with only the customer's on-stop flag changed.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, MAIN_TOWN, ACC_REF, MAIN_EMAIL, ON_STOP) VALUES (1, 'ACME', 'CUSTOMER', '1 High St', 'Leeds', 'ACM01', 'qa@acme.test', ?)", OnStop)
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE) VALUES (2, 'ZINC SUPPLIES', 'SUPPLIER')")
        Query("INSERT INTO ORDERS (REC_ID, ORDER_NO, ORDER_TYPE, COY_ID) VALUES (1, 'PO-77', 'SALES', 1)")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC) VALUES (1, 'ANO', 'ANODISE')")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION) VALUES (1, 'DEF STAN 03-25')")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT) VALUES (1, 'ANODISING')")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME) VALUES (1, 1, 'R1', 'P100', 'BRACKET')")
        ' The job ties together the company, part, order, finish, specification and department
        ' rows above, each with REC_ID 1. The report tests read the customer and part text back
        ' through this job.
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, COY_ID, PART_ID, ORDER_ID, FINISH_ID, SPECIFICATION_ID, DEPT_ID, COFC, UNITS, PROCESSED_QTY) VALUES (1, 'J000001', 1, 1, 1, 1, 1, 1, 1, 'EACH', 25)")
        Query("INSERT INTO BATCH (REC_ID, JOB_ID, BATCH_NO, BATCH_DATE, BATCH_QTY, COY_ID, COC) VALUES (1, 1, 'B1', '2026-12-01 00:00:00', 10, 1, 1)")
        Query("INSERT INTO BATCH (REC_ID, JOB_ID, BATCH_NO, BATCH_DATE, BATCH_QTY, COY_ID, COC) VALUES (2, 1, 'B2', '2026-12-02 00:00:00', 15, 1, 1)")
        ' Both paths end with "/" here. Tests that need the "\" ending rewrite ServerPath after
        ' the window is open.
        DPXOutputPath = dir & "/"
        ServerPath = dir & "/"
        ' Slot 5 of OutPutFile names the certificate template. The file written next is a minimal
        ' one with a certificate number, a part list of five rows and an email body; the email
        ' test looks for that body in EmailMsg.
        OutPutFile(5) = "Certificate.dXof"
        File.WriteAllText(DPXOutputPath & OutPutFile(5), String.Join(vbCrLf, "RECORDS(10)", "FONT(10)", "Arial", "TRUE",
            "TEXT.CERTNO", "X010Y010", "LIST.PARTNO[5]", "X010Y050", "EMAIL", "Please find our certificate attached.", "/\", "ENDF"))
        Directory.CreateDirectory(LocalPath & "Output")
        ' Printer.inf maps the CERTIFICATE document to the printer name that the print tests
        ' expect to find in CurrentPrinter, and it ends with its END line.
        File.WriteAllText(LocalPath & "Output\Printer.inf", "CERTIFICATE=Valdavia" & vbCrLf & "END" & vbCrLf)
        ' These globals outlive each test, so each one is set here. There is no user and no login
        ' check, PDF attaching and batch printing of several documents are on, and the on-stop
        ' warning is off, so an on-stop customer is refused without a question.
        User = "" : Login = False : MJCCert = 0 : MJCMode = 0 : CanPDFAttach = 1 : PrintNotification = 0
        MultiDocBatchPrint = True : WarnOnStop = False : DocumentChar = "C" : CurrentPrinter = ""
        ' The window is shown before it is returned, so whatever its load fills in is already
        ' there for the caller's first assert.
        Dim f As New frmQuality
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>Brings these tab pages to the front, as the user clicks their tabs.</summary>
    Private Sub Go(ByVal ParamArray pages() As TabPage)
        ' Each page is selected on its own parent TabControl. A nested page is reached by passing
        ' the outer page first and the inner one after it, as Go(f.tabNCR, f.tabNonConformance)
        ' does. A page whose parent is not a TabControl fails the cast.
        For Each p As TabPage In pages
            CType(p.Parent, TabControl).SelectedTab = p
        Next
    End Sub

    ''' <summary>Raises a protected On... event method of a control, as the user's action does.</summary>
    Private Sub Raise(ByVal c As Object, ByVal method As String, ByVal e As EventArgs)
        ' GetMethod looks for a non-public instance method whose one parameter is exactly e's
        ' runtime type, which finds protected handlers such as OnClick inherited from Control.
        ' With no match it returns Nothing and Invoke throws, so the method name and the
        ' argument's type must fit together.
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Clicks the first cell of row n of a grid.</summary>
    Private Sub ClickRow(ByVal g As DataGridView, ByVal n As Integer)
        ' CurrentCell is set first so that handlers reading the current row see row n, as after a
        ' real click. OnCellClick is then raised for column 0 of that row.
        g.CurrentCell = g.Rows(n).Cells(0)
        Raise(g, "OnCellClick", New DataGridViewCellEventArgs(0, n))
    End Sub

    ''' <summary>Clicks the check box of batch row n, then leaves the cell, as the user does.</summary>
    Private Sub Tick(ByVal f As frmQuality, ByVal n As Integer)
        f.dgvBatches.CurrentCell = f.dgvBatches.Rows(n).Cells(0)
        ' The content-click event is raised for column 0, where the batch check box sits, with row
        ' n already the current row.
        Raise(f.dgvBatches, "OnCellContentClick", New DataGridViewCellEventArgs(0, n))
        ' EndEdit commits the pending cell edit, as leaving the cell would, so the row's value is
        ' set before the caller counts the selected batches.
        f.dgvBatches.EndEdit()
        ' Callers read lblSelectedRecords straight after Tick returns, so the wait comes here.
        Pump(700)
    End Sub

    ''' <summary>
    ''' Closes the next window of this type once it shows, or accepts it as its default button does;
    ''' the list gets the windows closed.
    ''' </summary>
    Private Function CloseWhenShown(ByVal typeName As String, Optional ByVal accept As Boolean = False) As List(Of Form)
        ' The list is returned empty and is filled later from the timer. Callers check it only
        ' after the action that opens the window has returned.
        Dim seen As New List(Of Form)
        ' A Windows Forms timer ticks on the UI thread, so it still fires while a modal window
        ' runs its own message loop. That is how the window is found and closed while the button's
        ' PerformClick is still blocked showing it.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The open forms are copied with ToList first because closing a
                               ' form changes Application.OpenForms during the loop.
                               For Each w As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If w.GetType().Name = typeName AndAlso w.Visible Then
                                       seen.Add(w)
                                       ' With accept, the window's AcceptButton is clicked, so
                                       ' that window must have one. Otherwise the window is just
                                       ' closed.
                                       If accept Then w.AcceptButton.PerformClick() Else w.Close()
                                       ' The timer stops at the first match, but the rest of that
                                       ' tick's snapshot is still checked. Two matching windows
                                       ' open at once would both be handled.
                                       t.Stop()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return seen
    End Function

    ''' <summary>Picks the customer, ticks its first batch and saves: certificate 00001.</summary>
    Private Function SavedCertificate() As frmQuality
        ' In a new database the first saved certificate is numbered 00001, and only batch 1
        ' carries it. Batch 2 stays waiting.
        Dim f = NewQuality()
        ClickRow(f.dgvCustomers, 0)
        Tick(f, 0)
        f.btnSaveCertificate.PerformClick()
        Return f
    End Function

    ' ---- certificates ----

    <Fact>
    Public Sub ChoosingACustomerListsItsBatches()
        Dim f = NewQuality()
        ' Only one company is a customer, so the supplier must not appear in the customer grid.
        Assert.Equal(1, f.dgvCustomers.Rows.Count)
        ClickRow(f.dgvCustomers, 0)
        Assert.Equal("ACME", f.txtCustomer.Text)
        Assert.Equal("1 High St", f.txtAddL1.Text)
        ' Both of the job's batches are listed because neither has a certificate yet. Column 6
        ' shows the part number.
        Assert.Equal(2, f.dgvBatches.Rows.Count)
        Assert.Equal("P100", f.dgvBatches.Rows(0).Cells(6).Value)
        ' Ticking row 1 alone gives a count of one in the label.
        Tick(f, 1)
        Assert.StartsWith("1 selected batches", f.lblSelectedRecords.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub AnOnStopCustomerIsRefusedUnlessWarnOnStopLetsTheUserGoOn()
        ' Here the customer is on stop. With WarnOnStop False the customer is refused after OK and
        ' no batches load.
        Dim f = NewQuality(OnStop:=1)
        Answer(DialogResult.OK)
        ClickRow(f.dgvCustomers, 0)
        Assert.Contains(Messages, Function(m) m.Contains("on stop"))
        Assert.Equal(0, f.dgvBatches.Rows.Count)
        ' With WarnOnStop True the user is asked instead, and answering Yes lets both batches
        ' load.
        WarnOnStop = True
        Answer(DialogResult.Yes)
        ClickRow(f.dgvCustomers, 0)
        Assert.Equal(2, f.dgvBatches.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub SavingACertificateWritesItWithTheSaveTimeAndItsTickedBatches()
        Dim f = NewQuality()
        ' The date shown when the window opened is kept to compare with the saved date.
        Dim opened As Date = CDate(f.txtCertificateDate.Text)
        ' Waiting over a second makes the save time later than the time shown at opening, even if
        ' either is kept only to the second. The greater-than check below then shows that the save
        ' time was written, not the opening time.
        Threading.Thread.Sleep(1100)
        ClickRow(f.dgvCustomers, 0)
        Tick(f, 0)
        f.btnSaveCertificate.PerformClick()
        Assert.Equal("00001", f.txtCertificateNo.Text)
        Dim cert = Query("SELECT CERT_ID, COY_ID, CERT_DATE FROM CERTIFICATES").Rows(0)
        ' COY_ID is the customer's 1.
        Assert.Equal(1L, cert(1))
        Assert.True(CDate(cert(2)) > opened)
        ' Only the ticked batch takes certificate 1; the unticked one keeps 0.
        Assert.Equal(1L, Query("SELECT CERT_ID FROM BATCH WHERE REC_ID=1").Rows(0)(0))
        Assert.Equal(0L, Query("SELECT CERT_ID FROM BATCH WHERE REC_ID=2").Rows(0)(0))
        ' After a save, printing becomes available and the list shows the one certificate.
        Assert.True(f.btnPrintCertificate.Enabled)
        Assert.Equal(1, f.dgvCertificates.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub SavingWithNoBatchTickedOrWithoutTheRightIsRefused()
        Dim f = NewQuality()
        ClickRow(f.dgvCustomers, 0)
        ' Nothing is ticked yet, so the save is refused with a message asking for at least one
        ' batch.
        Answer(DialogResult.OK)
        f.btnSaveCertificate.PerformClick()
        Assert.Contains(Messages, Function(m) m.Contains("at least one batch"))
        ' With Login on, LoginAuth is set to this string. The test expects the save to be refused
        ' for permission even though a batch is now ticked.
        Login = True : LoginAuth = "111111111111111011"
        Tick(f, 0)
        Answer(DialogResult.OK)
        f.btnSaveCertificate.PerformClick()
        Assert.Contains(Messages, Function(m) m.Contains("permission"))
        ' Neither refused save may leave a certificate row.
        Assert.Equal(0, Query("SELECT * FROM CERTIFICATES").Rows.Count)
        ' Login is a shared global, so it is turned off again for later tests.
        Login = False
        f.Close()
    End Sub

    <Fact>
    Public Sub CertificatesForManyCustomersAtOnce()
        Dim f = NewQuality()
        ' This customer, job and batch are added after the window opened. The reset that follows
        ' reloads the customer list so that it includes them.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE) VALUES (3, 'BETA', 'CUSTOMER')")
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, COY_ID, PART_ID, ORDER_ID, FINISH_ID, SPECIFICATION_ID, COFC) VALUES (2, 'J000002', 3, 1, 1, 1, 1, 1)")
        Query("INSERT INTO BATCH (REC_ID, JOB_ID, BATCH_NO, BATCH_QTY, COY_ID, COC) VALUES (3, 2, 'B3', 5, 3, 1)")
        f.btnReset.PerformClick()
        ' The asserts expect many-certificates mode with select-all to certify every waiting batch
        ' of every customer. That gives one certificate each for the two customers, so 2 rows, no
        ' batch left with CERT_ID 0, and no customer left in the grid.
        f.chkMultiCertificates.Checked = True
        f.chkSelectAll.Checked = True
        f.btnSaveCertificate.PerformClick()
        Assert.Equal(2, Query("SELECT * FROM CERTIFICATES").Rows.Count)
        Assert.Equal(0, Query("SELECT * FROM BATCH WHERE CERT_ID=0").Rows.Count)
        Assert.Equal(0, f.dgvCustomers.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub PrintingACertificateMarksItPrinted()
        Dim f = SavedCertificate()
        ' With preview off, the certificate goes straight to the printer that Printer.inf names
        ' for CERTIFICATE, and CurrentPrinter then holds that name. The certificate's PRINTED
        ' becomes 1.
        f.chkPrintPreview.Checked = False
        f.btnPrintCertificate.PerformClick()
        Assert.Equal(1L, Query("SELECT PRINTED FROM CERTIFICATES").Rows(0)(0))
        Assert.Equal("Valdavia", CurrentPrinter)
        f.Close()
    End Sub

    <Fact>
    Public Sub EmailingACertificateOpensTheMailWithItsPdf()
        Dim f = SavedCertificate()
        ' The PDF is expected in ServerPath's Shared/ObmeRen/Output folder, named Certificate plus
        ' the five-digit number. The folder is made first so that the file can be written there.
        Dim pdf As String = Path.Combine(ServerPath, "Shared", "ObmeRen", "Output", "Certificate00001.pdf")
        Directory.CreateDirectory(Path.GetDirectoryName(pdf))
        ' The expected path is taken while ServerPath still ends with "/". After the switch the
        ' window works from the "\" ending and must still name the same file.
        ServerPath = ServerPath.TrimEnd("/"c) & "\" ' as the start has it
        Dim mails = CloseWhenShown("frmEmail")
        Answer()
        f.btnEmailPDF.PerformClick()
        ' The long pump gives the PDF time to be made and the mail window time to open. No message
        ' box may have appeared.
        Pump(5000)
        Assert.Empty(Messages)
        Assert.Single(mails)
        Assert.Equal(pdf, EmailAttFile)
        Assert.True(File.Exists(pdf))
        ' The recipient comes from the customer's MAIN_EMAIL, and the body comes from the
        ' template's EMAIL section.
        Assert.Equal("qa@acme.test", EmailToAddress)
        Assert.Contains("Please find our certificate attached.", EmailMsg)
        f.Close()
    End Sub

    <Fact>
    Public Sub SearchFindsAndEditReopensACertificate()
        Dim f = SavedCertificate()
        f.btnReset.PerformClick()
        Go(f.tabCertificateList)
        ' Search "1" matches certificate 00001 and "2" matches nothing. Refresh brings back the
        ' full list so that row 0 can be chosen.
        f.txtSearch.Text = "1"
        f.btnSearch.PerformClick()
        Assert.Equal(1, f.dgvCertificates.Rows.Count)
        f.txtSearch.Text = "2"
        f.btnSearch.PerformClick()
        Assert.Equal(0, f.dgvCertificates.Rows.Count)
        f.btnRefresh.PerformClick()
        ClickRow(f.dgvCertificates, 0)
        ' Editing reloads the certificate with both of the customer's batches: its own, ticked,
        ' and the one still waiting, unticked.
        f.btnEditCertificate.PerformClick()
        Assert.Equal("00001", f.txtCertificateNo.Text)
        Assert.Equal("ACME", f.txtCustomer.Text)
        Assert.Equal(2, f.dgvBatches.Rows.Count)
        Assert.StartsWith("1 selected batches", f.lblSelectedRecords.Text)
        f.txtCertificateText.Text = "Passed"
        ' Saving an edited certificate updates its row: the text changes and the count stays at 1.
        f.btnSaveCertificate.PerformClick()
        Assert.Equal("Passed", Query("SELECT CERT_TEXT FROM CERTIFICATES").Rows(0)(0))
        Assert.Equal(1, Query("SELECT * FROM CERTIFICATES").Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub CertificateAttachmentsAreCounted()
        Dim f = SavedCertificate()
        ' The attachment row points at the certificate by its ID. It carries the CERTIFICATE code
        ' that the attachments window is given through AttCode.
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REC_ID, ATTCODE) VALUES ('DOCUMENT', 'test.pdf', ?, 'CERTIFICATE')", Query("SELECT ID FROM CERTIFICATES").Rows(0)(0))
        Dim dialogs = CloseWhenShown("frmAttachments")
        f.btnCertAtt.PerformClick()
        Assert.Single(dialogs)
        Assert.Equal("CERTIFICATE", AttCode)
        ' The button caption shows the number of matching attachment rows.
        Assert.Equal("Attachments (1)", f.btnCertAtt.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ResetStartsANewCertificate()
        Dim f = SavedCertificate()
        ' Reset moves on to the next number. Batch 2 is still waiting, so the customer stays in
        ' the list.
        f.btnReset.PerformClick()
        Assert.Equal("00002", f.txtCertificateNo.Text)
        Assert.Equal("", f.txtCustomer.Text)
        Assert.Equal(0, f.dgvBatches.Rows.Count)
        Assert.True(f.btnSaveCertificate.Enabled)
        Assert.Equal(1, f.dgvCustomers.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub ACertificateIsSavedWithItsUsersSignatureAndStampAndPrintsThemFromQualityAndBatchPrint()
        Dim f = NewQuality()
        ' The shipped certificate template replaces the minimal one, which has no places for the
        ' pictures.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output", "Certificate.dXof"), DPXOutputPath & OutPutFile(5), True)
        Dim dir As String = ServerPath.TrimEnd("/"c)
        ServerPath = dir & "\" ' as the start has it
        Directory.CreateDirectory(dir & "/Shared/ObmeRen/Output")
        For Each name As String In {"sign.jpg", "stamp.jpg"}
            Using b As New Bitmap(40, 20)
                b.Save(dir & "/Shared/ObmeRen/Output/" & name, Imaging.ImageFormat.Jpeg)
            End Using
        Next
        ' The user row stores only the picture names, each with a leading "\". The files
        ' themselves are the two small JPEGs just written to ServerPath's Shared/ObmeRen/Output
        ' folder.
        Query("INSERT INTO USERS (USERNAME, SIGNATURE, STAMP) VALUES ('ANNE', '\sign.jpg', '\stamp.jpg')")
        User = "ANNE"
        ' Reset loads the current user's signature and stamp into the picture boxes.
        f.btnReset.PerformClick()
        Assert.NotNull(f.picSign.Image)
        Assert.NotNull(f.picStamp.Image)
        ClickRow(f.dgvCustomers, 0)
        Tick(f, 0)
        f.btnSaveCertificate.PerformClick()
        ' The certificate keeps the names exactly as the user row has them, so it can print the
        ' pictures later without that user.
        Assert.Equal("\sign.jpg|\stamp.jpg", String.Join("|", Query("SELECT SIGNATURE, STAMP FROM CERTIFICATES").Rows(0).ItemArray))
        ' The names were once opened with "\" folders, which GDI+ refuses, and the template had no
        ' place for them.
        Dim batch As New frmPrint
        batch.Show()
        Pump()
        ' With every other kind of document unticked, the batch print is expected to send the
        ' certificate, with both pictures placed, to the certificate printer.
        batch.chkPrintJobcards.Checked = False : batch.chkPrintDeliveryNotes.Checked = False : batch.chkPrintInvoices.Checked = False : batch.chkEmailInvoices.Checked = False
        batch.btnPrint.PerformClick()
        Assert.Equal(2, PrintedImages("Valdavia"))
        batch.Close()
        f.chkPrintPreview.Checked = False
        ' Printing the same certificate from this window must place the same two pictures.
        f.btnPrintCertificate.PerformClick()
        Assert.Equal(2, PrintedImages("Valdavia"))
        ' Opened from the list by another user, it keeps showing its own user's pictures.
        User = "BEN"
        f.btnReset.PerformClick()
        ' Keep-original-user makes the reopened certificate show the pictures named on it. The
        ' second user has no USERS row, so the pictures cannot come from the current user.
        f.chkKeepOriginalUser.Checked = True
        Go(f.tabCertificateList)
        ClickRow(f.dgvCertificates, 0)
        f.btnEditCertificate.PerformClick()
        Assert.NotNull(f.picSign.Image)
        Assert.NotNull(f.picStamp.Image)
        f.Close()
    End Sub

    ' ---- audit / test / inspection reports ----

    ''' <summary>Types the start of the job number into its box and picks it from the list shown.</summary>
    Private Sub PickJob(ByVal f As frmQuality)
        ' Focus events are raised around the typing because the job look-up happens on leaving the
        ' box. "J00" matches the only job, which is the list's first entry.
        Raise(f.txtJobNo, "OnGotFocus", EventArgs.Empty)
        f.txtJobNo.Text = "J00"
        Raise(f.txtJobNo, "OnLostFocus", EventArgs.Empty)
        f.lstRecList.SelectedIndex = 0
        Raise(f.lstRecList, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub WritingAnInspectionReportSavesIt()
        Dim f = NewQuality()
        Go(f.tabInspectNonConform)
        ' The inspection option is chosen before the job is picked, and the saved MEMO_TYPE
        ' follows it.
        f.radInspection.PerformClick()
        PickJob(f)
        Assert.Equal("ACME", f.txtCustomerName.Text)
        ' The part text joins PART_REF, PART_NO and PART_NAME with spaces.
        Assert.Equal("R1 P100 BRACKET", f.txtPart.Text)
        Assert.Equal(1, f.dgvJobHistory.Rows.Count)
        f.txtSubject.Text = "First-off check"
        f.txtReport.Text = "Thickness 25um"
        f.btnSaveReport.PerformClick()
        Dim m = Query("SELECT MEMO_TYPE, MEMO_SUBJECT, COY_ID, PART_ID, JOB_ID, QTY FROM MEMOS").Rows(0)
        Assert.Equal("INSPECTION", m(0))
        Assert.Equal("First-off check", m(1))
        Assert.Equal({1L, 1L, 1L}, {CLng(m(2)), CLng(m(3)), CLng(m(4))})
        ' QTY 25 equals the job's PROCESSED_QTY and also the sum of its two batches, 10 + 15, so
        ' this check cannot tell which one the window takes.
        Assert.Equal(25.0, CDbl(m(5)))
        ' Report numbers have five digits, and the report list shows the saved report.
        Assert.Equal("00001", f.txtReportNo.Text)
        Assert.Equal(1, f.dgvReports.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub AReportNeedsAPart()
        Dim f = NewQuality()
        Go(f.tabInspectNonConform)
        f.radInspection.PerformClick()
        ' Subject and text are filled but no job or part is picked, so the save is refused and no
        ' memo is written.
        f.txtSubject.Text = "S" : f.txtReport.Text = "R"
        Answer(DialogResult.OK)
        f.btnSaveReport.PerformClick()
        Assert.Contains(Messages, Function(m) m.Contains("select a part"))
        Assert.Equal(0, Query("SELECT * FROM MEMOS").Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub ReportsAreListedEditedAndDeleted()
        Dim f = NewQuality()
        ' The memo is stored as AUDIT with part and company 1, and it is inserted after the window
        ' opened. Selecting the list page and an option loads it.
        Query("INSERT INTO MEMOS (MEMO_DATE, MEMO_TYPE, MEMO_BY, MEMO_SUBJECT, NOTES, PART_ID, COY_ID, QTY) VALUES (?, 'AUDIT', 'ANNE', 'Line audit', 'All good', 1, 1, 0)", Now.ToString("yyyy-MM-dd HH:mm:ss"))
        Go(f.tabInspectNonConform, f.tabReportList)
        ' The memo is listed and reopened under the non-conformance option, so that option's list
        ' takes AUDIT memos as well.
        f.radNonConformanceReport.PerformClick()
        Assert.Equal(1, f.dgvReports.Rows.Count)
        f.dgvReports.CurrentCell = f.dgvReports.Rows(0).Cells(0)
        ' The grid's plain click event, not a cell click, is what picks the current row here.
        Raise(f.dgvReports, "OnClick", EventArgs.Empty)
        f.btnEditReport.PerformClick()
        Assert.Equal("Line audit", f.txtSubject.Text)
        Assert.Equal("ACME", f.txtCustomerName.Text)
        Assert.True(f.radNonConformanceReport.Checked)
        f.txtSubject.Text = "Line audit 2"
        ' Saving the edited report updates its one row rather than adding another.
        f.btnSaveReport.PerformClick()
        Assert.Equal("Line audit 2", Query("SELECT MEMO_SUBJECT FROM MEMOS").Rows(0)(0))
        Answer(DialogResult.Yes)
        f.btnDeleteReport.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM MEMOS").Rows.Count)
        ' A click on the emptied list picks nothing.
        Assert.Equal(0, f.dgvReports.Rows.Count)
        ' Raising the click on the empty grid must not throw.
        Raise(f.dgvReports, "OnClick", EventArgs.Empty)
        f.Close()
    End Sub

    <Fact>
    Public Sub ReportAttachmentsAreCounted()
        Dim f = NewQuality()
        ' In a new database this memo gets ID 1. That is why the attachment row below uses REC_ID
        ' 1 and why AttRecId is expected to be 1.
        Query("INSERT INTO MEMOS (MEMO_DATE, MEMO_TYPE, MEMO_SUBJECT, NOTES, PART_ID) VALUES (?, 'TEST', 'Salt spray', '96h', 1)", Now.ToString("yyyy-MM-dd HH:mm:ss"))
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REC_ID, ATTCODE) VALUES ('DOCUMENT', 'spray.pdf', 1, 'TEST')")
        Go(f.tabInspectNonConform, f.tabReportList)
        f.radTest.PerformClick()
        f.dgvReports.CurrentCell = f.dgvReports.Rows(0).Cells(0)
        Raise(f.dgvReports, "OnClick", EventArgs.Empty)
        Dim dialogs = CloseWhenShown("frmAttachments")
        f.btnAttachments.PerformClick()
        Assert.Single(dialogs)
        Assert.Equal("TEST", AttCode)
        Assert.Equal(1, AttRecId)
        Assert.Equal("Attachments (1)", f.btnAttachments.Text)
        f.Close()
    End Sub

    ' ---- NCR ----

    ''' <summary>Finds a company by part of its name and picks it from the list.</summary>
    Private Sub PickCompany(ByVal f As frmQuality, ByVal part As String)
        ' Go selects the outer NCR tab and then its inner page. Typing into txtFind fills lstFind,
        ' whose first entry is then clicked.
        Go(f.tabNCR, f.tabNonConformance)
        f.btnFindCustomer.PerformClick()
        f.txtFind.Text = part
        f.lstFind.SelectedIndex = 0
        Raise(f.lstFind, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub RecordingAnNcrStoresItsDate()
        Dim f = NewQuality()
        ' "CM" lies inside the customer's name, so the find matches a part of a name, not only its
        ' start.
        PickCompany(f, "CM")
        Assert.Equal("ACME", f.txtNCRCompany.Text)
        ' The date is set ten days back so that the check below shows NCR_DATE comes from the
        ' picker, not from today.
        f.dtpNCRDate.Value = Now.Date.AddDays(-10)
        f.txtNCRSubject.Text = "Pitting"
        f.cboNCRStatus.Text = "OPEN"
        f.btnSaveNCR.PerformClick()
        ' NCR numbers have four digits, unlike the five of certificates and reports.
        Assert.Equal("0001", f.txtNCRNo.Text)
        Dim n = Query("SELECT NCR_DATE, COY_ID, SUBJECT, STATUS FROM NCR").Rows(0)
        Assert.Equal(Now.Date.AddDays(-10), CDate(n(0)).Date)
        ' COY_ID holds the company's ID column, not its REC_ID.
        Assert.Equal(Query("SELECT ID FROM COMPANIES WHERE REC_ID=1").Rows(0)(0), n(1))
        Assert.Equal(1, f.dgvNCR.Rows.Count)
        f.txtNCRSubject.Text = "Pitting on bracket"
        ' A second save updates the open NCR: the subject changes and the count stays at 1.
        f.btnSaveNCR.PerformClick()
        Assert.Equal("Pitting on bracket", Query("SELECT SUBJECT FROM NCR").Rows(0)(0))
        Assert.Equal(1, Query("SELECT * FROM NCR").Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub AfterPickingACustomerItsPartsCanBeSearched()
        Dim f = NewQuality()
        PickCompany(f, "ACME")
        ' After a company is picked, the part find lists its parts. "BRA" matches, and the part
        ' text joins PART_NO and PART_NAME without PART_REF.
        f.btnFindPart.PerformClick()
        f.txtFind.Text = "BRA"
        f.lstFind.SelectedIndex = 0
        Raise(f.lstFind, "OnClick", EventArgs.Empty)
        Assert.Equal("P100 BRACKET", f.txtNCRPart.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ASupplierNcrIsRecordedAgainstTheSupplier()
        Dim f = NewQuality()
        ' Choosing the supplier option before the find lets "ZINC" reach the supplier, whose ID is
        ' then stored in COY_ID.
        f.radSupp.Checked = True
        PickCompany(f, "ZINC")
        f.txtNCRSubject.Text = "Wrong grade"
        f.btnSaveNCR.PerformClick()
        Assert.Equal(Query("SELECT ID FROM COMPANIES WHERE REC_ID=2").Rows(0)(0), Query("SELECT COY_ID FROM NCR").Rows(0)(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub NcrsAreOpenedFilteredAndDeleted()
        Dim f = NewQuality()
        Dim acme = Query("SELECT ID FROM COMPANIES WHERE REC_ID=1").Rows(0)(0)
        ' Two NCRs are set up: one five days old for the customer, and one a year old with COY_ID
        ' 2.
        Query("INSERT INTO NCR (NCR_DATE, SUBJECT, COY_ID, QTY, REVIEW_DATE, STATUS) VALUES (?, 'Stain', ?, 3, ?, 'OPEN')", Now.AddDays(-5).ToString("yyyy-MM-dd HH:mm:ss"), acme, Now.ToString("yyyy-MM-dd HH:mm:ss"))
        Query("INSERT INTO NCR (NCR_DATE, SUBJECT, COY_ID, REVIEW_DATE) VALUES (?, 'Old one', 2, ?)", Now.AddYears(-1).ToString("yyyy-MM-dd HH:mm:ss"), Now.ToString("yyyy-MM-dd HH:mm:ss"))
        Go(f.tabNCR, f.tabNonConformance)
        f.btnResetNCR.PerformClick()
        ' Setting the since-date to two months back leaves only the recent NCR in the grid.
        f.dtpNCRSince.Value = Now.Date.AddMonths(-2)
        Assert.Equal(1, f.dgvNCR.Rows.Count)
        ' Filtering by the supplier's name leaves none, since the recent NCR belongs to the
        ' customer.
        f.cboNCRCoys.Text = "ZINC SUPPLIES"
        Assert.Equal(0, f.dgvNCR.Rows.Count)
        f.cboNCRCoys.Text = ""
        Go(f.tabNonConformance)
        ' NCR 1 is the first row inserted, and the open button loads it by that number.
        f.txtNCRNo.Text = "1"
        f.btnOpenNCR.PerformClick()
        Assert.Equal("Stain", f.txtNCRSubject.Text)
        Assert.Equal("ACME", f.txtNCRCompany.Text)
        Answer(DialogResult.Yes)
        ' Deleting leaves the year-old NCR in the table. The grid stays empty because that NCR is
        ' outside the date filter.
        f.btnDeleteNCR.PerformClick()
        Assert.Equal(1, Query("SELECT * FROM NCR").Rows.Count)
        Assert.Equal(0, f.dgvNCR.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub DocumentsAreLinkedToAnNcr()
        Dim f = NewQuality()
        PickCompany(f, "ACME")
        f.txtNCRSubject.Text = "Burn"
        f.btnSaveNCR.PerformClick()
        Directory.CreateDirectory(ServerPath & "QA")
        File.WriteAllText(ServerPath & "QA\burn.doc", "")
        ' The document lies under ServerPath. The dialog's FileName is the path relative to it,
        ' and the dialog is accepted as its default button would accept it.
        f.filAttachedDocuments.FileName = "QA\burn.doc"
        Dim dialogs = CloseWhenShown("DialogForm", accept:=True)
        f.btnAttachNewDocument.PerformClick()
        Assert.Single(dialogs)
        ' The chosen name is split into the file name and its folder under ServerPath.
        Assert.Equal(("burn.doc", "QA\"), (f.txtDocument.Text, f.txtDocumentPath.Text))
        f.cboDocumentType.Text = "PHOTO"
        f.btnAddUpdateDocument.PerformClick()
        Dim d = Query("SELECT REF_FILE, REF_PATH, DOC_TYPE, REC_ID, ATTCODE FROM REFERENCE_TABLE").Rows(0)
        ' The reference row ties the document to NCR 1 with the NCR code, and it keeps the folder
        ' with its trailing "\".
        Assert.Equal({"burn.doc", "QA\", "PHOTO", "1", "NCR"}, d.ItemArray.Select(Function(v) v.ToString()).ToArray())
        Assert.Equal(1, f.dgvAttachedDocuments.Rows.Count)
        ' Clicking the documents grid selects the row and enables printing. Deleting after Yes
        ' removes the row.
        Raise(f.dgvAttachedDocuments, "OnClick", EventArgs.Empty)
        Assert.True(f.btnPrintDocument.Enabled)
        Answer(DialogResult.Yes)
        f.btnDeleteDocument.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM REFERENCE_TABLE").Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub AiAnalysisOfTheNcrsWritesAnHtmlReportWithTheAnswer()
        ' The report is written to the program's own Output folder. It is deleted first so that
        ' only newly written text can pass.
        Dim report As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output", "NCR AI Analysis Report.html")
        File.Delete(report)
        ' The key and the two NCRs go in before the program starts. The main window then enables
        ' the AI menu item, and the Quality window counts 2 records on its button.
        Dim m = StartProgram(beforeStart:=Sub()
                                              Query("UPDATE SETTINGS SET AI_API_KEY='sk-test' WHERE ID=1")
                                              Query("INSERT INTO NCR (SUBJECT) VALUES ('Pitting on bracket')")
                                              Query("INSERT INTO NCR (SUBJECT) VALUES ('Stain')")
                                          End Sub)
        Try
            ' The start's update check failed offline and left the program's aincr.exe in place.
            Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "aincr.exe")))
            Assert.True(m.tsmNCRAIReport.Enabled)
            m.btnQuality.PerformClick()
            Dim f = CType(m.ActiveMdiChild, frmQuality)
            Assert.Equal("AI Analysis (2 records)", f.btnAIAnalysis.Text)
            Assert.True(f.btnAIAnalysis.Enabled)
            Go(f.tabNCR, f.tabNCRList)
            Answer(DialogResult.Yes)
            f.btnAIAnalysis.PerformClick()
            ' Written polls every 200 for up to 30 seconds until the file ends with "</html>", so
            ' a file still being written is not taken. On timeout it returns whatever it last
            ' read, and the asserts then fail.
            Dim Written = Function() As String
                              Dim text As String = ""
                              Dim until As Date = Now.AddSeconds(30)
                              Do Until text.EndsWith("</html>") OrElse Now > until
                                  Pump(200)
                                  If File.Exists(report) Then text = File.ReadAllText(report)
                              Loop
                              Return text
                          End Function
            Dim html As String = Written()
            ' Each NCR subject appears as its own table cell.
            Assert.Contains("<td>Pitting on bracket</td>", html)
            Assert.Contains("<td>Stain</td>", html)
            Assert.Contains("SUBJECT: Stain", html) ' the service's answer, which repeats the question
            ' The Reports menu's item runs it too.
            File.Delete(report)
            ' The report was just deleted, so this check passes only if the menu item writes it
            ' again.
            Answer(DialogResult.Yes)
            m.tsmNCRAIReport.PerformClick()
            Assert.Contains("<td>Pitting on bracket</td>", Written())
        Finally
            ' Quit runs in Finally so that the started program is closed even when an assert
            ' fails.
            Quit(m)
        End Try
    End Sub

    <Fact>
    Public Sub NcrDocumentsAreTakenAsMonosDialogGivesThemFromUnderTheServerFolderOnly()
        Dim f = NewQuality()
        Dim dir As String = ServerPath.TrimEnd("/"c)
        ' ServerPath takes its "\" ending. Of the three files below, one lies under ServerPath,
        ' one in a subfolder of it, and one in the temp folder outside it.
        ServerPath = dir & "\" ' as the start has it
        Answer()
        PickCompany(f, "ACME")
        f.txtNCRSubject.Text = "Burn"
        f.btnSaveNCR.PerformClick()
        Directory.CreateDirectory(dir & "/QA/Old")
        For Each name As String In {dir & "/QA/burn.doc", dir & "/QA/Old/burn1.doc", Path.GetTempPath() & "burn.doc"}
            File.WriteAllText(name, "")
        Next
        ' The user picks the file in Mono's open-file dialog, which gives it with "/" folders.
        Dim Choose = Sub(name As String) ChooseInDialog(f.filAttachedDocuments, name)
        Choose(dir & "/QA/burn.doc")
        f.btnAttachNewDocument.PerformClick()
        f.cboDocumentType.Text = "PHOTO"
        f.btnAddUpdateDocument.PerformClick()
        ' The "/" path from the dialog is stored relative to ServerPath with "\" folders, giving
        ' "QA\".
        Assert.Equal({"burn.doc", "QA\"}, Query("SELECT REF_FILE, REF_PATH FROM REFERENCE_TABLE").Rows(0).ItemArray)
        Raise(f.dgvAttachedDocuments, "OnClick", EventArgs.Empty)
        ' Editing and then changing to the subfolder file gives "QA\Old\" as the path.
        f.btnEditDocument.PerformClick()
        Choose(dir & "/QA/Old/burn1.doc")
        f.btnChangeDocument.PerformClick()
        Assert.Equal(("burn1.doc", "QA\Old\"), (f.txtDocument.Text, f.txtDocumentPath.Text))
        ' A file outside ServerPath is refused with this one message, which quotes ServerPath with
        ' its "\" ending.
        Choose(Path.GetTempPath() & "burn.doc")
        f.btnAttachNewDocument.PerformClick()
        Assert.Equal({"The attcehed document file path must include '" & ServerPath & "'"}, Messages.ToArray())
        f.Close()
    End Sub

End Class
