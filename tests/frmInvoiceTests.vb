''' <summary>The Invoice window's jobs: invoices and credit notes, pricing, accounts CSV, sales analysis (frmInvoice).</summary>
Public Class frmInvoiceTests

    ''' <summary>
    ''' A new database with customer Acme Engineering (ACME01, 30 days, accounts e-mail) and Brook
    ''' Motors; a sales order PO-1 for Acme with two completed, priced jobs (100 BR-100 at 0.50 and
    ''' a 25.00 lot price) and an unpriced one; the tax, nominal, transaction and department codes;
    ''' the shipped templates; then the window shown.
    ''' </summary>
    Private Function NewInvoice() As frmInvoice
        ' NewDatabase returns the directory the new database was made in; the CSV, the output
        ' folders and ServerPath are all put under it.
        Dim dir As String = NewDatabase()
        ' SETTINGS_STRING is all zeros here; one test sets its third character to turn on
        ' e-mailing for this customer.
        Query("INSERT INTO COMPANIES (ID, REC_ID, ACC_REF, COMPANY_NAME, COMPANY_TYPE, ACC_ADD1, ACC_TOWN, MAIN_ADD1, MAIN_TOWN, ACCOUNTS_EMAIL, NOTES, CREDIT_TERMS, SETTINGS_STRING, ACC_TYPE, ON_STOP) VALUES (1, 1, 'ACME01', 'Acme Engineering', 'CUSTOMER', '1 Mill Lane', 'Sheffield', '1 Mill Lane', 'Sheffield', 'accounts@acme.test', 'Pays on time', 30, '0000000', '30 DAYS', 0)")
        Query("INSERT INTO COMPANIES (ID, REC_ID, ACC_REF, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, CREDIT_TERMS, SETTINGS_STRING, ON_STOP) VALUES (2, 2, 'BROO01', 'Brook Motors', 'CUSTOMER', '2 Brook St', 30, '0000000', 0)")
        Query("INSERT INTO PARTS (ID, REC_ID, COY_ID, PART_NO, PART_NAME, PRICE) VALUES (1, 1, 1, 'BR-100', 'Bracket', 0.5)")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC) VALUES (1, 'ZN', 'Zinc plate')")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION) VALUES (1, 'BS EN 12329')")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT, NOTES) VALUES (1, 'PLATING', '')")
        Query("INSERT INTO ORDERS (ID, REC_ID, ORDER_NO, ORDER_DATE, ORDER_TYPE, COY_ID, ORDER_VALUE, MIN_ORDER) VALUES (1, 1, 'PO-1', '2026-01-05 00:00:00', 'SALES', 1, 0, 0)")
        ' The leading values are ID, REC_ID, JOB_NO, MJC, PROCESSED_QTY, UNITS, PRICE, PRICE_PER
        ' and MIN_CHARGE: job 1 is 100 at 0.50 per 1, which is 50.00; job 2 has MIN_CHARGE 1, so
        ' its 25 is a lot price; job 3 has price 0 and counts as unpriced.
        For Each j In {"1, 1, 'J000001', 101, 100, 'EA', 0.5, 1, 0", "2, 2, 'J000002', 102, 10, 'EA', 25, 1, 1", "3, 3, 'J000003', 103, 40, 'EA', 0, 1, 0"}
            ' Each job is complete, for customer 1, order 1 and part, finish, specification and
            ' department 1, and none is invoiced (INVOICE_ID 0).
            Query("INSERT INTO JOBS (ID, REC_ID, JOB_NO, MJC, PROCESSED_QTY, UNITS, PRICE, PRICE_PER, MIN_CHARGE, ORDER_QTY, COY_ID, ORDER_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, DEPT_ID, BATCH_INV_QTY, JOB_INV_QTY, INVOICE_ID, FOC, DBS, DATE_COMPLETE) VALUES (" & j & ", 100, 1, 1, 1, 1, 1, 1, 0, 0, 0, 0, 0, '2026-02-01 00:00:00')")
        Next
        ' Tax code T1 carries the value 20, shown as a 20.0% rate, so 75.00 of goods gives 15.00
        ' tax and 90.00 in total.
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME, REF_VALUE, NOTES) VALUES ('TAX CODE', 'T1', '20', ''), ('NOM REF', '4000', '', ''), ('TRANS TYPE', 'SI', '', 'SALES INVOICE'), ('TRANS TYPE', 'SC', '', 'CREDIT NOTE'), ('DEPT CODE', '1', '', '')")
        ' New invoices start at number 100 and credit notes at 50; the form shows them padded to
        ' five digits, as 00100 and 00050.
        Query("UPDATE SETTINGS SET NEXT_INV_NO=100, NEXT_CREDIT_NO=50, PDF_TIME=200")
        DPXOutputPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output") & "/"
        ServerPath = dir & "/"
        Directory.CreateDirectory(dir & "/Output")
        Directory.CreateDirectory(dir & "/Shared/ObmeRen/Output")
        ' The printer file is copied from the build output into the local output folder, where the
        ' print test relies on it to name the print queue.
        File.Copy(DPXOutputPath & "Printer.inf", LocalPath & "Output\Printer.inf")
        ' These slots name the invoice, credit note and proforma templates.
        OutPutFile(8) = "Invoice.dXof" : OutPutFile(9) = "CreditNote.dXof" : OutPutFile(14) = "Proforma.dXof"
        ' The shared settings are set on every call because earlier tests may have changed them;
        ' MultiDocBatchPrint and the rest must start the same for each test.
        User = "" : Login = False : CanPDFAttach = 1 : MachineMode = False : MultiDocBatchPrint = True : DayBook = False
        DeliveryInvoice = 0 : ShowCustomerNotes = 0 : PromptUnpriced = 0 : DefaultPrint2Invoices = 0 : UseLastPartPrice = 0
        DocumentChar = "I" : CurrentPrinter = "" : SDF = "dd/MM/yyyy" : FDTF = "dd/MM/yyyy HH:mm:ss" : AccsPackage = "Sage" : CSVPath = dir & "/trans.csv" : SageDSN = ""
        Dim f As New frmInvoice
        f.Show()
        ' The longer pump gives the form's load, which fills several grids, time to finish.
        Pump(400)
        Return f
    End Function

    ''' <summary>Raises a protected On... event method of a control, as the user's action does.</summary>
    Friend Shared Sub Raise(ByVal c As Object, ByVal method As String, ByVal e As EventArgs)
        ' GetMethod matches the parameter type exactly, so e must be of the type the On... method
        ' declares; with any other type nothing is found and Invoke fails on Nothing.
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Clicks cell (col, row) of a grid, making it the current cell.</summary>
    Friend Shared Sub ClickCell(ByVal g As DataGridView, ByVal col As Integer, ByVal row As Integer)
        ' The current cell is set first because the click handlers read it, then the events follow
        ' in the order a mouse click raises them.
        g.CurrentCell = g.Rows(row).Cells(col)
        Raise(g, "OnCellClick", New DataGridViewCellEventArgs(col, row))
        Raise(g, "OnCellContentClick", New DataGridViewCellEventArgs(col, row))
        Raise(g, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Ticks or unticks a check-box cell as a click on it does; the edit ends as the grid is left.</summary>
    Friend Shared Sub Tick(ByVal g As DataGridView, ByVal col As Integer, ByVal row As Integer)
        ' Focus comes first so that the grid is in the state a user's click leaves it in before
        ' the cell changes.
        Raise(g, "OnGotFocus", EventArgs.Empty)
        g.CurrentCell = g.Rows(row).Cells(col)
        Raise(g, "OnCellContentClick", New DataGridViewCellEventArgs(col, row))
        ' EndEdit commits the toggled check value; without it the cell would still be in edit and
        ' the ticked row would not count.
        g.EndEdit()
    End Sub

    ''' <summary>Clicks a check box: it toggles, then its Click handlers run.</summary>
    Private Sub ClickCheck(ByVal c As CheckBox)
        Raise(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Picks Acme in the customer grid and sets the four codes.</summary>
    Private Sub PickAcme(ByVal f As frmInvoice)
        ' The customer is found by name in column 1, not by position, so the grid's sort order
        ' does not matter.
        Dim r = f.dgvCustomers.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(1).Value) = "Acme Engineering").Index
        ClickCell(f.dgvCustomers, 1, r)
        ' The four code combos get the nominal, department, transaction and tax codes added in
        ' NewInvoice.
        f.cboNominalCode.Text = "4000" : f.cboDeptCode.Text = "1" : f.cboTransactionCode.Text = "SI" : f.cboTaxCode.Text = "T1"
    End Sub

    <Fact>
    Public Sub RaisesAnInvoiceFromTheTickedCompletedJobs()
        Dim f = NewInvoice()
        PickAcme(f)
        ' Picking the customer fills in its account reference and the T1 rate read from its value
        ' of 20.
        Assert.Equal("ACME01|20.0%", f.txtCustomerAccNo.Text & "|" & f.txtVATRate.Text)
        ' Only the two priced jobs are listed; the unpriced job 3 is kept off the invoice.
        Assert.Equal(2, f.dgvInvoiceItems.Rows.Count)
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        Tick(f.dgvInvoiceItems, 0, 0)
        Tick(f.dgvInvoiceItems, 0, 1)
        ' Answer is called with no replies, so Messages holds only what the save itself shows, and
        ' the test expects nothing.
        Answer()
        f.btnSaveInvoice.PerformClick()
        Pump()
        Assert.Empty(Messages)
        Dim inv = Query("SELECT INV_NO, INV_TYPE, COY_ID, GOODS_VALUE, INV_VAT, INV_TOTAL, CSV_TRANS FROM INVOICES")
        ' 100 × 0.50 plus the 25.00 lot price gives 75 of goods, 20% adds 15, total 90; CSV_TRANS
        ' 1 leaves the invoice waiting for the accounts export.
        Assert.Equal("100|INVOICE|1|75|15|90|1", String.Join("|", inv.Rows(0).ItemArray))
        ' The two ticked jobs now carry invoice 1, and the unpriced one stays at 0.
        Assert.Equal("1|1|0", String.Join("|", Query("SELECT INVOICE_ID FROM JOBS ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(x) x(0))))
        Assert.True(f.btnPrintInvoice.Enabled)
        f.Dispose()
    End Sub
    ''' <summary>Invoice 00100 for Acme with both priced jobs, saved.</summary>
    Private Function SavedInvoice() As frmInvoice
        Dim f = NewInvoice()
        PickAcme(f)
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        Tick(f.dgvInvoiceItems, 0, 0)
        Tick(f.dgvInvoiceItems, 0, 1)
        f.btnSaveInvoice.PerformClick()
        Return f
    End Function


    <Fact>
    Public Sub PrintsTwoCopiesOnTheQueuePrinterInfNamesAndMarksItPrinted()
        ' SavedInvoice leaves the form holding the just-saved invoice, so the print button acts on
        ' it.
        Dim f = SavedInvoice()
        f.chkPrint2Copies.Checked = True
        ' The job count on the queue is read before printing so that two new jobs can be told
        ' apart from earlier ones.
        Dim before = LastJob("Valdavia")
        Answer()
        f.btnPrintInvoice.PerformClick()
        Pump()
        Assert.Empty(Messages)
        ' The printer is chosen by the name in the copied printer file, not by anything the test
        ' set.
        Assert.Equal("Valdavia", CurrentPrinter)
        Assert.True(LastJob("Valdavia") >= before + 2, "two copies did not reach the Valdavia queue")
        ' A real print sets PRINTED to 1, unlike the preview test further down.
        Assert.Equal(1, Query("SELECT PRINTED FROM INVOICES").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EmailsTheInvoiceAsAPdfToTheAccountsAddressAndMarksItSent()
        Dim f = SavedInvoice()
        Dim mail As New List(Of String)
        Dim seen As New List(Of Form)
        ' The handler records the To and Subject boxes and closes the e-mail window so the test is
        ' not held up.
        WhenShown(Of frmEmail)(Sub(w)
                                   mail.AddRange({w.txtTo.Text, w.txtSubject.Text})
                                   seen.Add(w)
                                   w.Close()
                               End Sub)
        f.btnEmailPDF.PerformClick()
        Assert.True(f.pnlAttachPDF.Visible)
        Dim until = Now.AddSeconds(10)
        ' The e-mail window comes up after the PDF is made, so the loop pumps for up to ten
        ' seconds until the handler has seen it.
        Do While seen.Count = 0 And Now < until
            Pump(100)
        Loop
        Assert.Single(seen)
        Assert.Equal("accounts@acme.test", mail(0))
        Assert.Contains("00100", mail(1))
        ' The PDF is written under ServerPath in Shared/ObmeRen/Output, named with the padded
        ' invoice number.
        Assert.True(File.Exists(Path.Combine(ServerPath, "Shared", "ObmeRen", "Output", "Invoice00100.pdf")))
        Pump()
        ' After sending, EMAIL holds 2, the same value the as-emailed button writes in the
        ' proforma test.
        Assert.Equal(2, Query("SELECT EMAIL FROM INVOICES").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ListsSearchesAndEditsAnInvoiceDroppingALine()
        Dim f = SavedInvoice()
        f.tabInvoicing.SelectedTab = f.tabInvoiceList
        Pump()
        Assert.Equal(1, f.dgvInvoices.Rows.Count)
        ' The search text is the unpadded number, and it still finds invoice 00100.
        f.txtSearch.Text = "100"
        f.btnSearch.PerformClick()
        Assert.Equal(1, f.dgvInvoices.Rows.Count)
        ClickCell(f.dgvInvoices, 1, 0)
        ' Editing switches to the invoice tab and reloads the invoice's header and its two lines.
        f.btnEdit.PerformClick()
        Assert.Same(f.tabInvoice, f.tabInvoicing.SelectedTab)
        Assert.Equal("00100|Acme Engineering", f.txtInvoiceNo.Text & "|" & f.txtCustomer.Text)
        Assert.Equal(2, f.dgvInvoiceItems.Rows.Count)
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        ' Unticking row 1, the 25.00 lot-price job, drops it from the invoice.
        Tick(f.dgvInvoiceItems, 0, 1)
        f.btnSaveInvoice.PerformClick()
        Assert.Equal("1|0|0", String.Join("|", Query("SELECT INVOICE_ID FROM JOBS ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(x) x(0))))
        ' With only job 1 left, goods are 50 and the total 60 at 20% tax, and job 2's INVOICE_ID
        ' goes back to 0.
        Assert.Equal("50|60", String.Join("|", Query("SELECT GOODS_VALUE, INV_TOTAL FROM INVOICES").Rows(0).ItemArray))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RaisesACreditNoteWithAFreeTextLine()
        Dim f = NewInvoice()
        ' Ticking credit note switches the number to the next credit number and the transaction
        ' code to SC.
        ClickCheck(f.chkCreditNote)
        Assert.True(f.chkCreditNote.Checked)
        Assert.Equal("00050|SC", f.txtInvoiceNo.Text & "|" & f.cboTransactionCode.Text)
        PickAcme(f)
        ' PickAcme sets the code to SI, so SC is set again after it.
        f.cboTransactionCode.Text = "SC"
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        Assert.True(f.pnlMiscCredit.Visible)
        f.txtOrderRef.Text = "RMA-7"
        Dim r = f.dgvMiscCredit.Rows(0)
        ' Columns 1 to 3 are the free-text line's description, quantity and price.
        r.Cells(1).Value = "Damaged in transit" : r.Cells(2).Value = "2" : r.Cells(3).Value = "10.00"
        ' The grid is given focus before the line value in column 5 is set, as a user moving into
        ' the grid does.
        Raise(f.dgvMiscCredit, "OnGotFocus", EventArgs.Empty)
        r.Cells(5).Value = "20.00"
        f.btnUpdateMiscCreditItems.PerformClick()
        f.btnSaveInvoice.PerformClick()
        ' The credit note takes number 50; 2 × 10.00 = 20 of goods, and 20% more makes 24.
        Assert.Equal("50|CREDIT NOTE|20|24", String.Join("|", Query("SELECT INV_NO, INV_TYPE, GOODS_VALUE, INV_TOTAL FROM INVOICES").Rows(0).ItemArray))
        ' The free-text line is stored as a job row on the credit note, with the description in
        ' TEXT_LINE4 and the order reference as its JOB_NO.
        Assert.Equal("Damaged in transit|2|10|RMA-7", String.Join("|", Query("SELECT TEXT_LINE4, PROCESSED_QTY, PRICE, JOB_NO FROM JOBS WHERE INVOICE_ID=1").Rows(0).ItemArray))
        ' Saving uses up credit number 50, so the next is 51.
        Assert.Equal(51, Query("SELECT NEXT_CREDIT_NO FROM SETTINGS").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ConvertsAProformaMarksEmailedAndDeletesAnEmptyInvoice()
        Dim f = NewInvoice()
        ' The proforma is written straight into the table with dates near today, so the invoice
        ' list shows it.
        Query("INSERT INTO INVOICES (REC_ID, INV_NO, INV_DATE, PAYMENT_DUE, INV_TYPE, COY_ID, INV_VALUE, CSV_TRANS, PRINTED, EMAIL, CREDIT) VALUES (1, 7, ?, ?, 'PROFORMA INVOICE', 1, 10, 1, 0, 1, 0)", Now.AddDays(-2).ToString("yyyy-MM-dd 00:00:00"), Now.AddDays(28).ToString("yyyy-MM-dd 00:00:00"))
        f.tabInvoicing.SelectedTab = f.tabInvoiceList
        Pump()
        ClickCell(f.dgvInvoices, 1, 0)
        f.btnEdit.PerformClick()
        Assert.True(f.btnConvertToInvoice.Visible)
        Assert.True(f.btnDelete.Enabled)
        ' Converting turns its type into INVOICE in the table.
        f.btnConvertToInvoice.PerformClick()
        Assert.Equal("INVOICE", Query("SELECT INV_TYPE FROM INVOICES").Rows(0)(0))
        f.tabInvoicing.SelectedTab = f.tabInvoiceList
        Answer(DialogResult.Yes)
        ' With the list tab showing and Yes answered, the as-emailed button sets EMAIL to 2.
        f.btnAsEmailed.PerformClick()
        Assert.Equal(2, Query("SELECT EMAIL FROM INVOICES").Rows(0)(0))
        f.tabInvoicing.SelectedTab = f.tabInvoice
        Answer(DialogResult.Yes)
        ' The invoice has no job lines, so the delete removes the whole invoice row.
        f.btnDelete.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM INVOICES").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ShowsTheAttachmentsDeliveryNoteAndCustomerNotes()
        Dim f = SavedInvoice()
        ' The attachment row is keyed by the invoice's ID column and the INVOICE code.
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, ATTCODE, REC_ID) VALUES ('DOCUMENT', 'po.pdf', 'INVOICE', ?)", Query("SELECT ID FROM INVOICES").Rows(0)(0))
        Dim seen As New List(Of Form)
        WhenShown(Of frmAttachments)(Sub(w)
                                         seen.Add(w)
                                         w.Close()
                                     End Sub)
        f.btnAttachments.PerformClick()
        Assert.Single(seen)
        Assert.Equal("INVOICE", AttCode)
        ' After the attachments window closes, the button caption shows the count, "Attachments
        ' (1)".
        Assert.Equal("Attachments (1)", f.btnAttachments.Text)
        f.Dispose()
        ' These settings are read when a form is built, so they are set before a new form is made;
        ' the jobs are cleared of their invoice so the customer has lines again.
        DeliveryInvoice = 1 : ShowCustomerNotes = 1
        Query("UPDATE JOBS SET INVOICE_ID=0")
        f = New frmInvoice
        f.Show()
        Pump(400)
        PickAcme(f)
        Assert.True(f.pnlCustomerNotes.Visible)
        Assert.Equal("Pays on time", f.txtCustomerNotes.Text)
        ' lblClose is a label, so its protected OnClick is raised to act as the user's click and
        ' hide the notes panel.
        Raise(f.lblClose, "OnClick", EventArgs.Empty)
        Assert.False(f.pnlCustomerNotes.Visible)
        Assert.True(f.btnDeliveryNote.Visible)
        f.btnDeliveryNote.PerformClick()
        Pump()
        ' The default form instances are reached through a non-public My.MyProject property, so
        ' reflection is used to get the dispatch window the delivery note button opened.
        Dim forms = GetType(frmInvoice).Assembly.GetType("ObmeRen.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim d = CType(forms.GetType().GetProperty("frmDispatch").GetValue(forms), Form)
        ' The dispatch window opens as a child of the main MDI window, not on its own.
        Assert.Equal("mdiValdavia", d.MdiParent.Name)
        d.Close()
        ' The two settings are put back so later tests that build a form see them off.
        DeliveryInvoice = 0 : ShowCustomerNotes = 0
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ExportsTheTickedInvoiceToTheSageCsvThenArchivesAndDeletesIt()
        Dim f = SavedInvoice()
        f.tabInvoicing.SelectedTab = f.tabCSVTransfer
        Pump()
        Assert.Equal(1, f.dgvCSVTransfer.Rows.Count)
        ' Column 1 is the tick column of the CSV transfer grid.
        Tick(f.dgvCSVTransfer, 1, 0)
        Answer(DialogResult.Yes)
        f.btnCSVTransfer.PerformClick()
        Dim lines = File.ReadAllLines(CSVPath)
        ' The only line starts with the transaction code, account reference, nominal code and
        ' department code from the invoice.
        Assert.StartsWith("SI,ACME01,4000,1,", Assert.Single(lines))
        ' An exported invoice has CSV_TRANS set to 0 and leaves the transfer grid.
        Assert.Equal(0, Query("SELECT CSV_TRANS FROM INVOICES").Rows(0)(0))
        Assert.Equal(0, f.dgvCSVTransfer.Rows.Count)
        Answer(DialogResult.Yes)
        ' Deleting the CSV first copies it into BackUpPath as a csv*.bak file, then removes it and
        ' reports the backup.
        f.btnDeleteCSVFile.PerformClick()
        Pump()
        Assert.False(File.Exists(CSVPath))
        Assert.Single(Directory.GetFiles(BackUpPath, "csv*.bak"))
        Assert.StartsWith("The CSV file has been backed up", Messages.Last())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PricesAnUnpricedJob()
        Dim f = NewInvoice()
        f.tabInvoicing.SelectedTab = f.tabUnpriced
        Assert.Equal("J000003", Assert.Single(f.dgvUnpricedJobs.Rows.Cast(Of DataGridViewRow)).Cells(2).Value)
        ' The price is typed with a currency sign, and the saved PRICE is the bare 0.75.
        f.dgvUnpricedJobs.Rows(0).Cells(13).Value = "£0.75"
        f.btnSavePrices.PerformClick()
        Assert.Equal(0.75, Query("SELECT PRICE FROM JOBS WHERE REC_ID=3").Rows(0)(0))
        ' Once priced, the job leaves the unpriced list.
        Assert.Equal(0, f.dgvUnpricedJobs.Rows.Count)
        ' With Login on and this LoginAuth, saving prices is refused with the permission message;
        ' Login is turned off again straight after.
        Login = True : LoginAuth = "111111111111111111011111"
        Answer()
        f.btnSavePrices.PerformClick()
        Login = False
        Pump()
        Assert.StartsWith("You do not have permission to change prices!", Assert.Single(Messages))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ChangesPartPricesByAPercentageAndRevertsTheBatch()
        Dim f = NewInvoice()
        ' The second part's price changed three days ago, inside the 30-day window, so the change
        ' below must skip it.
        Query("INSERT INTO PARTS (ID, REC_ID, COY_ID, PART_NO, PART_NAME, PRICE, OLD_PRICE, PRICE_CHANGED) VALUES (2, 2, 1, 'SH-200', 'Shaft', 2, 1.8, ?)", Now.AddDays(-3).ToString("yyyy-MM-dd HH:mm:ss"))
        f.tabInvoicing.SelectedTab = f.tabPricing
        Pump()
        f.txtPercentChange.Text = "10"
        f.txtDayAgo.Text = "30"
        f.chkAllParts.Checked = True
        Answer(DialogResult.Yes)
        f.btnChangePrices.PerformClick()
        ' Part 1 goes from 0.5 up 10% to 0.55 and keeps 0.5 as OLD_PRICE; part 2 stays at 2 with
        ' 1.8 because it changed recently.
        Assert.Equal("0.55|0.5|2|1.8", String.Join("|", Query("SELECT PRICE, OLD_PRICE FROM PARTS ORDER BY REC_ID").Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray)))
        ' The revert list holds one entry for each change date: the second part's earlier change
        ' and today's.
        Assert.Equal(2, f.cboRevertPrices.Items.Count)
        Answer()
        ' Choosing today's batch lists the one part it changed.
        f.cboRevertPrices.SelectedItem = f.cboRevertPrices.Items.Cast(Of String).Single(Function(d) CDate(d).Date = Today)
        Assert.Equal(1, f.dgvParts.Rows.Count)
        f.btnRevertPrices.PerformClick()
        ' Reverting puts the old price back and empties PRICE_CHANGED.
        Assert.Equal("0.5|", String.Join("|", Query("SELECT PRICE, PRICE_CHANGED FROM PARTS WHERE REC_ID=1").Rows(0).ItemArray))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnalysesSalesByCustomerLeavingOutCreditNotes()
        Dim f = SavedInvoice()
        ' A credit note of 40 dated today falls inside the range, yet the customer's figure stays
        ' at 75, so credit notes are left out.
        Query("INSERT INTO INVOICES (REC_ID, INV_NO, INV_DATE, INV_TYPE, COY_ID, INV_VALUE, CSV_TRANS, PRINTED, EMAIL, CREDIT) VALUES (9, 3, ?, 'CREDIT NOTE', 1, 40, 1, 0, 0, 0)", Now.ToString("yyyy-MM-dd 00:00:00"))
        f.tabInvoicing.SelectedTab = f.tabSalesAnalysis
        f.dtpFrom.Value = Now.AddDays(-7)
        f.dtpTo.Value = Now.AddDays(1)
        f.btnAnalyse.PerformClick()
        Dim acme = f.dgvAnalysisCustomer.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(2).Value) = "Acme Engineering")
        Assert.Equal(75.0, CDbl(acme.Cells(4).Value))
        f.btnSales.PerformClick()
        Dim forms = GetType(frmInvoice).Assembly.GetType("ObmeRen.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        ' The sales window is reached the same way as the dispatch window, through the non-public
        ' default-forms property.
        Dim sales = CType(forms.GetType().GetProperty("frmSales").GetValue(forms), Form)
        Assert.Equal("mdiValdavia", sales.MdiParent.Name)
        sales.Close()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TransfersSageBalancesThroughTheOdbcSource()
        Dim sage As String = Path.Combine(NewDatabase(), "sage.db")
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & sage)
            cn.Open()
            Using cmd = cn.CreateCommand()
                ' A one-table SQLite file stands in the ledger's place, with one balance for the
                ' ACME01 account.
                cmd.CommandText = "CREATE TABLE SALES_LEDGER (ACCOUNT_REF VARCHAR(8), NAME VARCHAR(60), BALANCE DOUBLE, CREDIT_LIMIT DOUBLE);" &
                    "INSERT INTO SALES_LEDGER VALUES ('ACME01', 'Acme Engineering', 250.5, 1000)"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Dim db = ValdaviaDBCS
        Dim f = NewInvoice()
        ' NewInvoice clears SageDSN, so the source is set after it and a new form is built that
        ' reads it while loading.
        SageDSN = "Driver=SQLite3;Database=" & sage : SageDSNInstalled = True
        f.Dispose()
        f = New frmInvoice
        f.Show()
        Pump(400)
        f.tabInvoicing.SelectedTab = f.tabSage
        Pump()
        Assert.Equal(1, f.dgvSage.Rows.Count)
        Answer(DialogResult.Yes)
        f.btnSage.PerformClick()
        ' The ledger balance is copied onto the company with the same account reference.
        Assert.Equal(250.5, Query("SELECT BALANCE FROM COMPANIES WHERE ACC_REF='ACME01'").Rows(0)(0))
        SageDSN = "" : SageDSNInstalled = False
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RaisesOneInvoicePerTickedCustomerDueFromTheMultiInvoiceDate()
        Dim f = NewInvoice()
        f.tabInvoicing.SelectedTab = f.tabMultiInvoice
        Pump()
        ' Only the one customer with completed, priced jobs is listed.
        Assert.Equal(1, f.dgvMultiInvoiceCustomers.Rows.Count)
        Tick(f.dgvMultiInvoiceCustomers, 1, 0)
        f.dtpMIDate.Value = New Date(2026, 3, 1)
        f.cboMINominal.Text = "4000" : f.cboMIDept.Text = "1" : f.cboMITrans.Text = "SI"
        Answer(DialogResult.Yes)
        f.btnInvoiceSelected.PerformClick()
        Dim inv = Query("SELECT INV_NO, INV_TYPE, GOODS_VALUE, INV_TOTAL, INV_DATE, PAYMENT_DUE FROM INVOICES").Rows(0).ItemArray
        Assert.Equal("100|INVOICE|75|90", String.Join("|", inv.Take(4)))
        ' The payment due date is the chosen invoice date plus the customer's 30 credit days.
        Assert.Equal(New Date(2026, 3, 31), CDate(inv(5)).Date)
        ' One invoice used one number, so the next is 101.
        Assert.Equal(101, Query("SELECT NEXT_INV_NO FROM SETTINGS").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ReviewsPricesThroughTheDayBookAndSubmitsThemForInvoicing()
        Dim f = NewInvoice()
        f.Dispose()
        ' The day-book setting is read when a form is built, so the first form is disposed and a
        ' new one made after setting it.
        DayBook = True
        Query("UPDATE JOBS SET DBS=1 WHERE REC_ID=1")
        f = New frmInvoice
        f.Show()
        Pump(400)
        f.tabInvoicing.SelectedTab = f.tabUnpriced
        Assert.True(f.panDayBook.Visible)
        f.btnDB1.PerformClick()
        Tick(f.dgvUnpricedJobs, 1, 0)
        Answer(DialogResult.Yes)
        ' Sending the ticked job to the day book moves its DBS from 1 to 2.
        f.btnSendToDB.PerformClick()
        Assert.Equal(2, Query("SELECT DBS FROM JOBS WHERE REC_ID=1").Rows(0)(0))
        ' The second queue now holds that job.
        f.btnDB2.PerformClick()
        Assert.Equal(1, f.dgvUnpricedJobs.Rows.Count)
        f.dgvUnpricedJobs.Rows(0).Cells(13).Value = "60"
        ' Column 12 is ticked as a minimum charge along with the price typed in column 13, and
        ' reviewing saves PRICE 60 and MIN_CHARGE 1.
        Tick(f.dgvUnpricedJobs, 12, 0)
        Answer(DialogResult.Yes)
        f.btnPricesReviewed.PerformClick()
        Assert.Equal("60|1", String.Join("|", Query("SELECT PRICE, MIN_CHARGE FROM JOBS WHERE REC_ID=1").Rows(0).ItemArray))
        Tick(f.dgvUnpricedJobs, 1, 0)
        Answer(DialogResult.Yes)
        f.btnSubmitToInvoice.PerformClick()
        ' Submitting for invoicing sets DBS back to 0.
        Assert.Equal(0, Query("SELECT DBS FROM JOBS WHERE REC_ID=1").Rows(0)(0))
        DayBook = False
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AReviewedDayBookPriceWithAThousandsCommaIsSavedInFull()
        Dim f = NewInvoice()
        f.Dispose()
        DayBook = True
        Query("UPDATE JOBS SET DBS=2 WHERE REC_ID=1")
        f = New frmInvoice
        f.Show()
        Pump(400)
        f.tabInvoicing.SelectedTab = f.tabUnpriced
        f.btnDB2.PerformClick()
        ' The price is typed with a thousands comma, and the stored value is 1250 and not a number
        ' cut off at the comma.
        f.dgvUnpricedJobs.Rows(0).Cells(13).Value = "1,250.00"
        Answer(DialogResult.Yes)
        f.btnPricesReviewed.PerformClick()
        DayBook = False
        Assert.Equal(1250.0, CDbl(Query("SELECT PRICE FROM JOBS WHERE REC_ID=1").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ChangesCustomerFinishPricesIncludingNeverChangedPartsButNotRecentOnes()
        Dim f = NewInvoice()
        Query("INSERT INTO PARTS (ID, REC_ID, COY_ID, PART_NO, PART_NAME, PRICE, OLD_PRICE, PRICE_CHANGED) VALUES (2, 2, 1, 'SH-200', 'Shaft', 2, 1.8, ?)", Now.AddDays(-3).ToString("yyyy-MM-dd HH:mm:ss"))
        ' Moving job 2 onto the second part puts that part under the customer and finish chosen
        ' below.
        Query("UPDATE JOBS SET PART_ID=2 WHERE REC_ID=2")
        f.tabInvoicing.SelectedTab = f.tabPricing
        Pump()
        ' The customer and the finish are picked by ticking column 1 of their grids, each found by
        ' its text.
        Tick(f.dgvCustomer, 1, f.dgvCustomer.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(2).Value) = "Acme Engineering").Index)
        Tick(f.dgvFinish, 1, f.dgvFinish.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(2).Value).StartsWith("ZN")).Index)
        f.txtPercentChange.Text = "10"
        f.txtDayAgo.Text = "30"
        Answer(DialogResult.Yes)
        f.btnChangePrices.PerformClick()
        ' Part 1 has never changed and is raised 10% to 0.55; part 2 changed three days ago and
        ' keeps 2.
        Assert.Equal("0.55|2", String.Join("|", Query("SELECT PRICE FROM PARTS ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheEmailFlagFollowsTheCustomersThirdSetting()
        EmailInvoices = True
        Dim f = NewInvoice()
        ' A '1' in the third character turns on e-mailing for this customer; it is reset straight
        ' after the pick, so only the first invoice can take it.
        Query("UPDATE COMPANIES SET SETTINGS_STRING='0010000' WHERE REC_ID=1")
        PickAcme(f)
        Query("UPDATE COMPANIES SET SETTINGS_STRING='0000000' WHERE REC_ID=1")
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        Tick(f.dgvInvoiceItems, 0, 0)
        f.btnSaveInvoice.PerformClick()
        f.Dispose()
        Query("UPDATE JOBS SET INVOICE_ID=0")
        f = New frmInvoice
        f.Show()
        Pump(400)
        PickAcme(f)
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        Tick(f.dgvInvoiceItems, 0, 0)
        f.btnSaveInvoice.PerformClick()
        EmailInvoices = False
        ' The first invoice was flagged for e-mail (1) from the setting read when the customer was
        ' picked; the second, with the setting off, has 0.
        Assert.Equal("1|0", String.Join("|", Query("SELECT EMAIL FROM INVOICES ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CreditsAnEarlierInvoiceFoundByItsNumber()
        Dim f = SavedInvoice()
        ' Reset clears the saved invoice so that the credit note starts empty.
        f.btnReset.PerformClick()
        ClickCheck(f.chkCreditNote)
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        f.chkCreditInvoice.Checked = True
        f.txtCreditInvoiceNo.Text = "100"
        ' Typing the number finds the earlier invoice and shows it padded, followed by " | ".
        Assert.StartsWith("00100 | ", f.txtCreditInvoiceToSelect.Text)
        Raise(f.txtCreditInvoiceToSelect, "OnClick", EventArgs.Empty)
        Assert.StartsWith("Credit invoice 00100 Dated : ", CStr(f.dgvMiscCredit.Rows(0).Cells(1).Value))
        ' Clicking the found invoice fills a credit line with its goods value and sets the order
        ' reference and customer to match it.
        Assert.Equal("75.00|00100|Acme Engineering", f.dgvMiscCredit.Rows(0).Cells(5).Value & "|" & f.txtOrderRef.Text & "|" & f.txtCustomer.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddMoreBringsFurtherJobsOntoAnInvoiceBeingEdited()
        Dim f = NewInvoice()
        PickAcme(f)
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        Tick(f.dgvInvoiceItems, 0, 0)
        f.btnSaveInvoice.PerformClick()
        f.tabInvoicing.SelectedTab = f.tabInvoiceList
        Pump()
        ClickCell(f.dgvInvoices, 1, 0)
        f.btnEdit.PerformClick()
        ' The first invoice holds only job 1.
        Assert.Equal(1, f.dgvInvoiceItems.Rows.Count)
        f.btnAddMore.PerformClick()
        ' Add More brings in job 2, the other priced job not yet invoiced; the unpriced job stays
        ' out.
        Assert.Equal(2, f.dgvInvoiceItems.Rows.Count)
        Tick(f.dgvInvoiceItems, 0, 1)
        f.btnSaveInvoice.PerformClick()
        Assert.Equal("1|1|0", String.Join("|", Query("SELECT INVOICE_ID FROM JOBS ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(x) x(0))))
        ' Both jobs on one invoice give the same 90 total as a single save of both.
        Assert.Equal(90.0, CDbl(Query("SELECT INV_TOTAL FROM INVOICES").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AMultiInvoiceCustomerWithNothingToChargeUsesNoNumber()
        Dim f = NewInvoice()
        ' With no finish on any job there is nothing to charge.
        Query("UPDATE JOBS SET FINISH_ID=0")
        f.tabInvoicing.SelectedTab = f.tabMultiInvoice
        Pump()
        Tick(f.dgvMultiInvoiceCustomers, 1, 0)
        Answer(DialogResult.Yes)
        f.btnInvoiceSelected.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM INVOICES").Rows.Count)
        ' No invoice is written and number 100 is not used up.
        Assert.Equal(100, Query("SELECT NEXT_INV_NO FROM SETTINGS").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheMultiInvoiceTotalFallsToNoneWhenNoJobIsLeftReady()
        Dim f = NewInvoice()
        f.tabInvoicing.SelectedTab = f.tabMultiInvoice
        Pump()
        ' The total covers the two priced jobs: 50.00 plus 25.00.
        Assert.Equal("2 jobs ready for invoicing at a value of 75.00", f.lblMultiInvoiceTotal.Text)
        Query("UPDATE JOBS SET INVOICE_ID=1")
        f.btnGetMICustomers.PerformClick()
        ' Once every job carries an invoice, refreshing drops the total to zero and turns off the
        ' invoice button.
        Assert.Equal("0 jobs ready for invoicing at a value of 0.00", f.lblMultiInvoiceTotal.Text)
        Assert.False(f.btnInvoiceSelected.Enabled)
        f.Dispose()
    End Sub

    ''' <summary>
    ''' The dark pixels a preview control drew on its first page between the lines table's
    ''' heading box and the next rule across the page: the invoice's lines.
    ''' </summary>
    Private Function LinesInk(ByVal ppc As PrintPreviewControl) As Integer
        ' The rendered pages are read from the preview control's non-public page_infos field, and
        ' the first page's image is scanned.
        Dim infos = CType(ppc.GetType().GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ppc), Printing.PreviewPageInfo())
        Dim page = CType(infos(0).Image, Bitmap)
        Dim ink(page.Height - 1) As Integer
        For y = 0 To page.Height - 1
            For x = 0 To page.Width - 1
                ' A pixel with brightness under 0.5 counts as ink for its row.
                If page.GetPixel(x, y).GetBrightness() < 0.5 Then ink(y) += 1
            Next
        Next
        ' A rule is a row more than 40% inked whose previous row is not, so each rule counts once
        ' at its top edge.
        Dim rules = Enumerable.Range(1, page.Height - 1).Where(Function(y) ink(y) > page.Width * 0.4 And ink(y - 1) <= page.Width * 0.4).ToList()
        ' The sum covers the rows between the second and third rules, skipping two rows next to
        ' each: with rules at 100 and 200 it adds rows 102 to 197; fewer than three rules throws.
        Return Enumerable.Range(rules(1) + 2, rules(2) - rules(1) - 4).Sum(Function(y) ink(y))
    End Function

    <Fact>
    Public Sub PreviewsTheInvoiceWithItsLinesWithoutMarkingItPrinted()
        Dim f = SavedInvoice()
        Dim drawn As Integer = -1
        ' The dialog is matched by its type name; the handler waits a second for the pages to
        ' render, measures the lines and closes it.
        WhenShown("PrintPreviewDialog", Sub(d)
                                            Pump(1000)
                                            drawn = LinesInk(CType(d, PrintPreviewDialog).PrintPreviewControl)
                                            d.Close()
                                        End Sub)
        ClickCheck(f.chkPrintPreview)
        Answer()
        f.btnPrintInvoice.PerformClick()
        Pump()
        Assert.Empty(Messages)
        ' More than 100 dark pixels in the lines area shows that the lines were drawn, and PRINTED
        ' stays 0 because this was only a preview.
        Assert.True(drawn > 100, "the invoice's lines were not drawn: " & drawn)
        Assert.Equal(0, Query("SELECT PRINTED FROM INVOICES").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RaisesAMinimumOrderInvoiceAtTheOrdersValue()
        Dim f = NewInvoice()
        ' The order is a minimum order of 40, and job 1 is given MIN_CHARGE 2.
        Query("UPDATE ORDERS SET MIN_ORDER=1, ORDER_VALUE=40")
        Query("UPDATE JOBS SET MIN_CHARGE=2 WHERE REC_ID=1")
        ClickCheck(f.chkMinimumOrderInvoice)
        ' Ticking minimum order also ticks invoice-by-order-number.
        Assert.True(f.chkInvoiceByOrderNo.Checked)
        Answer()
        PickAcme(f)
        Pump()
        ' Picking the customer brings up a message asking for an order number to be chosen.
        Assert.StartsWith("To show minimum order job items", Assert.Single(Messages))
        f.cboOrderNo.SelectedIndex = 0
        Assert.Equal(1, f.dgvInvoiceItems.Rows.Count)
        ' The order's 40.00 replaces the jobs' own prices.
        Assert.Equal("40.00", f.txtNetValue.Text)
        f.btnSaveInvoice.PerformClick()
        ' 40 of goods plus 20% gives 48; only job 1, the minimum-charge job, is put on the
        ' invoice.
        Assert.Equal("MINIMUM ORDER INVOICE|40|48", String.Join("|", Query("SELECT INV_TYPE, GOODS_VALUE, INV_TOTAL FROM INVOICES").Rows(0).ItemArray))
        Assert.Equal("1|0|0", String.Join("|", Query("SELECT INVOICE_ID FROM JOBS ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(x) x(0))))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RaisesAnInvoiceForOneOrderNumber()
        Dim f = NewInvoice()
        Query("INSERT INTO ORDERS (ID, REC_ID, ORDER_NO, ORDER_DATE, ORDER_TYPE, COY_ID, ORDER_VALUE, MIN_ORDER) VALUES (2, 2, 'PO-2', '2026-01-06 00:00:00', 'SALES', 1, 0, 0)")
        Query("UPDATE JOBS SET ORDER_ID=2 WHERE REC_ID=2")
        ClickCheck(f.chkInvoiceByOrderNo)
        PickAcme(f)
        ' The order combo lists both of the customer's orders.
        Assert.Equal(2, f.cboOrderNo.Items.Count)
        f.cboOrderNo.SelectedItem = "PO-2"
        ' Choosing PO-2 lists only its job.
        Assert.Equal("J000002", Assert.Single(f.dgvInvoiceItems.Rows.Cast(Of DataGridViewRow)).Cells(3).Value)
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        Tick(f.dgvInvoiceItems, 0, 0)
        f.btnSaveInvoice.PerformClick()
        ' Only job 2's 25.00 lot price is charged.
        Assert.Equal("INVOICE|25", String.Join("|", Query("SELECT INV_TYPE, GOODS_VALUE FROM INVOICES").Rows(0).ItemArray))
        Assert.Equal("0|1|0", String.Join("|", Query("SELECT INVOICE_ID FROM JOBS ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(x) x(0))))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RaisesABatchInvoiceFromAnOpenJobsBatch()
        Dim f = NewInvoice()
        ' Job 3 is given a price and left incomplete, so only its batch can be invoiced.
        Query("UPDATE JOBS SET PRICE=0.5, DATE_COMPLETE=NULL WHERE REC_ID=3")
        Query("INSERT INTO BATCH (REC_ID, BATCH_NO, JOB_ID, BATCH_QTY, JOB_BATCH, INVOICE_ID, DISPATCH_ID) VALUES (1, 'B1', 3, 40, 0, 0, 0)")
        ClickCheck(f.chkIncludeBatches)
        PickAcme(f)
        ' With batches included, the one line is the batch.
        Assert.Equal("BATCH", Assert.Single(f.dgvInvoiceItems.Rows.Cast(Of DataGridViewRow)).Cells(2).Value)
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        Tick(f.dgvInvoiceItems, 0, 0)
        f.btnSaveInvoice.PerformClick()
        ' 40 in the batch at 0.50 gives 20 of goods.
        Assert.Equal("BATCH INVOICE|20", String.Join("|", Query("SELECT INV_TYPE, GOODS_VALUE FROM INVOICES").Rows(0).ItemArray))
        Assert.Equal(1, Query("SELECT INVOICE_ID FROM BATCH").Rows(0)(0))
        ' The batch carries the invoice and the job records 40 batch-invoiced, while the job
        ' itself stays uninvoiced.
        Assert.Equal("40|0", String.Join("|", Query("SELECT BATCH_INV_QTY, INVOICE_ID FROM JOBS WHERE REC_ID=3").Rows(0).ItemArray))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheMinChargeTickMakesAPerUnitJobALotPrice()
        Dim f = NewInvoice()
        PickAcme(f)
        f.tabInvoices.SelectedTab = f.tabInvoiceItems
        Tick(f.dgvInvoiceItems, 0, 0)
        ' Ticking column 13 makes job 1's 0.50 a lot price, so the line is 0.50 and not 100 ×
        ' 0.50.
        Tick(f.dgvInvoiceItems, 13, 0)
        Assert.Equal("0.50", f.txtNetValue.Text)
        f.btnSaveInvoice.PerformClick()
        ' The save stores the lot as MIN_CHARGE 1 with LOT units.
        Assert.Equal("1|LOT", String.Join("|", Query("SELECT MIN_CHARGE, UNITS FROM JOBS WHERE REC_ID=1").Rows(0).ItemArray))
        Assert.Equal(0.5, CDbl(Query("SELECT GOODS_VALUE FROM INVOICES").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Theory>
    <InlineData("Xero", "*ContactName,EmailAddress,POAddressLine1,", "Acme Engineering,accounts@acme.test,1 Mill Lane,,,,Sheffield,,,,I0100,30 DAYS,{0},{1},90.00,,INVOICE,1,75.00,,ACME01,T1,15.00,,,,,GBP,")>
    <InlineData("XeroX", "*ContactName,*InvoiceNumber,*InvoiceDate,", "Acme Engineering,I0100,{0},{1},90.00,INVOICE,1,75.00,4000,T1,15.00")>
    <InlineData("XeroMP", "*ContactName,*InvoiceNumber,*InvoiceDate,", "Acme Engineering,I0100,{0},,90.00,INVOICE,1,75.00,4000,T1,15.00")>
    Public Sub ExportsTheInvoiceInTheXeroLayouts(ByVal package As String, ByVal header As String, ByVal row As String)
        Dim f = SavedInvoice()
        f.Dispose()
        ' The package is read when a form is built, so the saved invoice's form is disposed and a
        ' new one made.
        AccsPackage = package
        f = New frmInvoice
        f.Show()
        Pump(400)
        f.tabInvoicing.SelectedTab = f.tabCSVTransfer
        Pump()
        Tick(f.dgvCSVTransfer, 1, 0)
        Answer(DialogResult.Yes)
        f.btnCSVTransfer.PerformClick()
        AccsPackage = "Sage"
        ' The third layout writes to another file, so CSVPath does not exist; the lines are read
        ' from whatever path the form shows.
        Assert.Equal(package <> "XeroMP", File.Exists(CSVPath))
        Dim lines = File.ReadAllLines(f.txtCSVPath.Text)
        Assert.StartsWith(header, lines(0))
        Assert.Equal(String.Format(row, Today.ToString("dd/MM/yyyy"), Today.AddDays(30).ToString("dd/MM/yyyy")), lines(1))
        Assert.Equal(0, Query("SELECT CSV_TRANS FROM INVOICES").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RecallsExportedInvoicesAndWritesThemAgain()
        Dim f = SavedInvoice()
        f.tabInvoicing.SelectedTab = f.tabCSVTransfer
        Pump()
        Tick(f.dgvCSVTransfer, 1, 0)
        Answer(DialogResult.Yes)
        f.btnCSVTransfer.PerformClick()
        f.dtpRedoCSV.Value = Now.AddDays(-7)
        Answer(DialogResult.Yes)
        ' Redo brings back invoices exported since the chosen date, so the exported invoice is
        ' listed again.
        f.btnReCSV.PerformClick()
        Assert.Equal(1, f.dgvCSVTransfer.Rows.Count)
        Tick(f.dgvCSVTransfer, 1, 0)
        ' The second export asks two questions, both answered Yes, giving two messages.
        Answer(DialogResult.Yes, DialogResult.Yes)
        f.btnCSVTransfer.PerformClick()
        Pump()
        Assert.Equal(2, Messages.Count)
        Dim lines = File.ReadAllLines(CSVPath)
        Assert.Equal(2, lines.Length)
        ' The second export adds the same line again to the same file.
        Assert.Equal(lines(0), lines(1))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SendsReviewedJobsBackToTheDayBookQueue()
        Dim f = NewInvoice()
        f.Dispose()
        DayBook = True
        Query("UPDATE JOBS SET DBS=2 WHERE REC_ID=1")
        f = New frmInvoice
        f.Show()
        Pump(400)
        f.tabInvoicing.SelectedTab = f.tabUnpriced
        f.btnDB2.PerformClick()
        Tick(f.dgvUnpricedJobs, 1, 0)
        Assert.True(f.btnSendBack.Enabled)
        Answer(DialogResult.Yes)
        ' Sending back moves DBS from 2 to 1 and takes the job off the reviewed list.
        f.btnSendBack.PerformClick()
        DayBook = False
        Assert.Equal(1, Query("SELECT DBS FROM JOBS WHERE REC_ID=1").Rows(0)(0))
        Assert.Equal(0, f.dgvUnpricedJobs.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheSageAndMultiInvoiceTabsShowWhenTheStartSetsThemUp()
        Dim m As mdiValdavia = StartProgram(beforeStart:=Sub()
                                                             ' Before start-up the settings string gets a single
                                                             ' flag and an ODBC source named SageLine50 is
                                                             ' registered; with these the Sage and multi-invoice
                                                             ' tabs are shown.
                                                             Query("UPDATE SETTINGS SET SETTINGS_STRING=?", New String("0"c, 36) & "1" & New String("0"c, 27))
                                                             Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources").SetValue("SageLine50", "SQLite3")
                                                         End Sub)
        Try
            m.btnInvoice.PerformClick()
            Pump(600)
            Dim f = CType(m.ActiveMdiChild, frmInvoice)
            Assert.Contains(f.tabSage, f.tabInvoicing.TabPages.Cast(Of TabPage))
            Assert.Contains(f.tabMultiInvoice, f.tabInvoicing.TabPages.Cast(Of TabPage))
            f.tabInvoicing.SelectedTab = f.tabSage
            Pump()
            ' The Sage source is taken from the registered name.
            Assert.Equal("DSN=SageLine50", SageDSN)
            Assert.Equal(4, f.dgvSage.Columns.Count)
        Finally
            ' The Finally block quits the program and resets the shared settings even when an
            ' assertion fails.
            Quit(m)
            SageDSN = "" : SageDSNInstalled = False : MultiDocBatchPrint = False
        End Try
    End Sub

    <Fact>
    Public Sub AMultiInvoiceForAnEmailCustomerWaitsToBeEmailedAndKeepsItsTotalsWhenEdited()
        EmailInvoices = True
        Dim f = NewInvoice()
        ' The customer's third setting makes the multi-invoice wait to be e-mailed.
        Query("UPDATE COMPANIES SET SETTINGS_STRING='0010000' WHERE REC_ID=1")
        f.tabInvoicing.SelectedTab = f.tabMultiInvoice
        Pump()
        Tick(f.dgvMultiInvoiceCustomers, 1, 0)
        f.cboMINominal.Text = "4000" : f.cboMIDept.Text = "1" : f.cboMITrans.Text = "SI"
        Answer(DialogResult.Yes)
        f.btnInvoiceSelected.PerformClick()
        EmailInvoices = False
        f.tabInvoicing.SelectedTab = f.tabInvoiceList
        Pump()
        ' Column 28 of the invoice list shows TO EMAIL for such an invoice.
        Assert.Equal("TO EMAIL", f.dgvInvoices.Rows(0).Cells(28).Value)
        Answer(DialogResult.No)
        f.btnAsEmailed.PerformClick()
        ' The prompt counts the invoices it would mark; answering No leaves them as they are.
        Assert.StartsWith("Are you sure you want to set all 1 invoices as emailed?", Messages(0))
        ClickCell(f.dgvInvoices, 1, 0)
        f.btnEdit.PerformClick()
        f.btnSaveInvoice.PerformClick()
        ' Editing and saving again keeps 75 goods, 15 tax and 90 total, the multi-invoice figures.
        Assert.Equal("75|15|90", String.Join("|", Query("SELECT INV_VALUE, INV_VAT, INV_TOTAL FROM INVOICES").Rows(0).ItemArray))
        f.Dispose()
    End Sub
End Class
