''' <summary>The Batch print window's jobs: printing and e-mailing the queued documents (frmPrint).</summary>
Public Class frmPrintTests

    ''' <summary>
    ''' A new database with customer Acme (ACME01, prints its invoices) and customer Bolt (BOLT01,
    ''' invoices by e-mail to accounts@bolt.test), one queued job card for Acme's part BR-100, one
    ''' certificate, delivery note and invoice; templates for the four documents (the job card's
    ''' without its ENDF line) and a Printer.inf without its END line; then the window shown.
    ''' </summary>
    Private Function NewPrint() As frmPrint
        ' Each test gets a fresh database, so every PRINTED count below starts from the rows
        ' inserted here and nothing carries over from an earlier test.
        Dim dir As String = NewDatabase()
        ' The printing customer, REC_ID 1, owns the order, job and every queued document inserted
        ' below, so each of the four "Print 1 ..." captions comes from this customer.
        Query("INSERT INTO COMPANIES (REC_ID, ACC_REF, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, ACC_ADD1, SETTINGS_STRING) VALUES (1, 'ACME01', 'Acme', 'CUSTOMER', '1 Mill Lane', '1 Mill Lane', '000')")
        ' No document of this second customer is queued here; tests add invoices with COY_ID 2 to
        ' fill the e-mail queue or the all-customers invoice count.
        Query("INSERT INTO COMPANIES (REC_ID, ACC_REF, COMPANY_NAME, COMPANY_TYPE, ACC_ADD1, SETTINGS_STRING, ACCOUNTS_EMAIL) VALUES (2, 'BOLT01', 'Bolt', 'CUSTOMER', '2 Dock Road', '001', 'accounts@bolt.test')")
        Query("INSERT INTO ORDERS (REC_ID, ORDER_NO, ORDER_TYPE, COY_ID) VALUES (1, 'PO1', 'SALES', 1)")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_NO, PART_NAME, PROCESS_NOTES, FREEFORM) VALUES (1, 1, 'BR-100', 'Bracket', 'Mask the holes', 'Free text')")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC) VALUES (1, 'ZN', 'Zinc plate')")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION) VALUES (1, 'BS EN 12329')")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT) VALUES (1, 'Plating')")
        ' PRINTED 0 puts this job in the job card queue, and INVOICE_ID 1 points at the invoice
        ' inserted below.
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, COY_ID, ORDER_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, DEPT_ID, ORDER_QTY, PROCESSED_QTY, PRICE, PRICE_PER, INVOICE_ID, COFC, PRINTED) VALUES (1, 'J1', 1, 1, 1, 1, 1, 1, 100, 100, 1.5, 1, 1, 1, 0)")
        ' The batch joins job 1 to certificate 1, delivery note 1 and invoice 1.
        Query("INSERT INTO BATCH (REC_ID, BATCH_NO, BATCH_QTY, JOB_ID, CERT_ID, DISPATCH_ID, INVOICE_ID) VALUES (1, 'B1', 100, 1, 1, 1, 1)")
        ' The certificate is queued because its PRINTED is 0; the reprint test sets this row back
        ' and forth.
        Query("INSERT INTO CERTIFICATES (CERT_ID, CERT_DATE, COY_ID, CERT_TEXT, PRINTED) VALUES (1, '2025-11-03 00:00:00', 1, 'Passed', 0)")
        Query("INSERT INTO DISPATCHED (REC_ID, DEL_NO, DEL_DATE, COY_ID, PRINTED) VALUES (1, 1, '2025-11-03 00:00:00', 1, 0)")
        ' EMAIL 0 and PRINTED 0 put this invoice in the print queue rather than the e-mail queue.
        Query("INSERT INTO INVOICES (REC_ID, INV_NO, INV_DATE, COY_ID, INV_TYPE, INV_TOTAL, EMAIL, PRINTED) VALUES (1, 1, '2025-11-04 00:00:00', 1, 'INVOICE', 180, 0, 0)")
        ' Template names are appended straight onto DPXOutputPath, so it must end with a
        ' separator.
        DPXOutputPath = dir & "/"
        ' Only slots 2, 4, 5 and 8 are named, for the job card, delivery note, certificate and
        ' invoice templates the print run opens.
        OutPutFile(2) = "JobSheet.dXof" : OutPutFile(4) = "DeliveryNote.dXof" : OutPutFile(5) = "Certificate.dXof" : OutPutFile(8) = "Invoice.dXof"
        ' TEXT.PARTPROCESSNOTES is the field the last test reads back through GetJobText.
        File.WriteAllText(DPXOutputPath & "JobSheet.dXof", String.Join(vbCrLf, "TEXT.PARTPROCESSNOTES", "X010Y010", "OPER.FREEFORM[5]", "X010Y050Y020Y250"))
        For Each t As String In {"DeliveryNote", "Certificate", "Invoice"}
            ' One RECORDS(10) layout, with a document number and list fields, serves the three
            ' non-job documents.
            File.WriteAllText(DPXOutputPath & t & ".dXof", String.Join(vbCrLf, "RECORDS(10)", "TEXT.DOCUMENTNO", "X010Y010", "LIST.COMPANYADDRESS[5]", "X010Y020", "LIST.PARTNO[5]", "X010Y060", "LIST.TOTAL[5]", "X150Y060", "ENDF"))
        Next
        ' Printer.inf is read from LocalPath's Output folder, not DPXOutputPath, and
        ' File.WriteAllText does not create missing folders, so the folder is made first.
        Directory.CreateDirectory(LocalPath & "Output")
        ' Only the job sheet and the invoice are mapped to a printer.
        File.WriteAllText(LocalPath & "Output\Printer.inf", "JobSheet=Valdavia" & vbCrLf & "Invoice=Valdavia" & vbCrLf)
        PDFPrinterINIFile = dir & "/pdf995.ini"
        ' These are shared globals, so each is reset here to keep one test's values out of the
        ' next.
        SDF = "dd/MM/yyyy" : DocumentChar = "" : CurrentPrinter = "" : NadcapFreeForms = 0
        DefaultPrint2CofCs = 0 : DefaultPrint2DeliveryNotes = 0 : DefaultPrint2Invoices = 0
        ' This name appears in the e-mail subject that the e-mail test searches for.
        ThisCompany(0) = "Valdavia Finishing"
        Dim f As New frmPrint
        ' Pump after Show lets the form's load run and count the queue before the tests read the
        ' captions.
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' ORDER BY 1 sorts by PRINTED itself, so the result tells how many rows reached each state,
    ''' not which rows; three invoices with one printed give "0,0,1".
    ''' </summary>
    Private Function Printed(ByVal table As String) As String
        Return String.Join(",", Query("SELECT PRINTED FROM " & table & " ORDER BY 1").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Function

    <Fact>
    Public Sub PrintsTheQueuedDocumentsAndMarksOnlyThemPrinted()
        Dim f = NewPrint()
        ' Not in the print queue: a miscellaneous invoice, and an invoice of the e-mail customer.
        Query("INSERT INTO INVOICES (REC_ID, INV_NO, COY_ID, INV_TYPE, EMAIL, PRINTED) VALUES (2, 2, 1, 'MISC INVOICE', 0, 0)")
        ' Neither added invoice may reach the queue: the first is a miscellaneous invoice and the
        ' second belongs to the e-mail customer but has EMAIL 0.
        Query("INSERT INTO INVOICES (REC_ID, INV_NO, COY_ID, INV_TYPE, EMAIL, PRINTED) VALUES (3, 3, 2, 'INVOICE', 0, 0)")
        ' 350 is the narrow layout; opening the reprint panel widens the window to 690.
        Assert.Equal(350, f.Width)
        ' Each count is 1 from NewPrint's rows alone, so the two invoices just added raised no
        ' count, and EMAIL 0 keeps the e-mail queue empty.
        Assert.Equal({"Print 1 jobcards", "Print 1 certificates", "Print 1 delivery notes", "Print 1 invoices", "No invoices to email"},
                     {f.chkPrintJobcards.Text, f.chkPrintCertificates.Text, f.chkPrintDeliveryNotes.Text, f.chkPrintInvoices.Text, f.chkEmailInvoices.Text})
        ' The last check box must fit inside the client area at this width.
        Assert.True(f.chkEmailInvoices.Bottom <= f.ClientSize.Height)
        ' Answer() sets the reply to any message box; Messages stays empty only if no box was
        ' shown.
        Answer()
        f.btnPrint.PerformClick()
        Pump()
        ' No message box appears, although the job card template lacks ENDF and Printer.inf lacks
        ' END.
        Assert.Empty(Messages)
        Assert.Equal("1", Printed("JOBS"))
        Assert.Equal("1", Printed("CERTIFICATES"))
        Assert.Equal("1", Printed("DISPATCHED"))
        ' Only invoice 1 flips to 1; the miscellaneous invoice and the e-mail customer's invoice
        ' stay 0.
        Assert.Equal("0,0,1", Printed("INVOICES"))
        Assert.Equal("No jobcards to print", f.chkPrintJobcards.Text)
        ' With every queue empty after the print, the Print button is disabled.
        Assert.False(f.btnPrint.Enabled)

        ' The queue is refreshed again after a print.
        Query("UPDATE JOBS SET PRINTED=0")
        ' A short timer interval makes the refresh fire within the 400 ms pump.
        f.tmrRefresh.Interval = 100
        Pump(400)
        Assert.Equal("Print 1 jobcards", f.chkPrintJobcards.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EmailsTheInvoiceRaisedForAnEmailCustomerAsAPDF()
        Dim f = NewPrint()
        ' Random.Next excludes its upper bound, giving 10000 to 99998, so the subject searched in
        ' the mail folder matches only this run's message.
        Dim No As Integer = New Random().Next(10000, 99999)
        ' The invoice saved below takes NEXT_INV_NO as its number, which makes No predictable for
        ' the PDF name and the subject.
        Query("UPDATE SETTINGS SET NEXT_INV_NO=?", No)
        Query("INSERT INTO ORDERS (REC_ID, ORDER_NO, ORDER_TYPE, COY_ID) VALUES (2, 'PO2', 'SALES', 2)")
        ' A completed job of the e-mail customer with INVOICE_ID 0, so it is listed for invoicing.
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, COY_ID, ORDER_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, DEPT_ID, ORDER_QTY, PROCESSED_QTY, PRICE, PRICE_PER, UNITS, INVOICE_ID, DATE_COMPLETE) VALUES (2, 'J2', 2, 2, 1, 1, 1, 1, 60, 60, 1.5, 1, 'EA', 0, '2025-11-04 00:00:00')")
        ' The global is true only while the invoice is saved and is set back at once, so later
        ' code sees its usual value.
        EmailInvoices = True
        Dim inv As New frmInvoice
        inv.Show()
        Pump(400)
        ' Selects the customer in row 1 of the customer grid, whose job is then ticked for
        ' invoicing.
        frmInvoiceTests.ClickCell(inv.dgvCustomers, 1, 0)
        inv.tabInvoices.SelectedTab = inv.tabInvoiceItems
        frmInvoiceTests.Tick(inv.dgvInvoiceItems, 0, 0)
        inv.btnSaveInvoice.PerformClick()
        EmailInvoices = False
        inv.tabInvoicing.SelectedTab = inv.tabInvoiceList
        Pump()
        ' Column 28 of the invoice list shows the state the save gave the new invoice.
        Assert.Equal("TO EMAIL", inv.dgvInvoices.Rows(0).Cells(28).Value)
        f.tmrRefresh.Interval = 100
        Pump(300)
        ' Invoice 1 is still to print, and the new invoice is queued for e-mail.
        Assert.Equal({"Print 1 invoices", "Email 1 invoices"}, {f.chkPrintInvoices.Text, f.chkEmailInvoices.Text})
        f.chkEmailInvoices.Checked = True
        ' Unticking every print box leaves only the e-mail path to run.
        f.chkPrintJobcards.Checked = False : f.chkPrintCertificates.Checked = False
        f.chkPrintDeliveryNotes.Checked = False : f.chkPrintInvoices.Checked = False
        Assert.True(f.btnPrint.Enabled)
        ' Short intervals for the timers that chain the e-mail run; the test waits on them below.
        f.tmrStartEmail.Interval = 100 : f.tmrEmail.Interval = 100 : f.tmrSendEmail.Interval = 500
        Answer()
        f.btnPrint.PerformClick()
        ' The label is set as soon as the button is clicked, before any timer fires.
        Assert.Equal("Preparing invoices to email. DO NOT CLOSE!", f.lblEmailing.Text)
        ' Polls up to 100 times at 100 ms, about 10 seconds, for the e-mail run to clear the
        ' label.
        For i As Integer = 1 To 100
            If f.lblEmailing.Text = "" Then Exit For
            Pump(100)
        Next
        ' Format "00000" pads to five digits; No already has five, e.g. 12345 gives "Invoice
        ' 12345.pdf".
        Dim Name As String = "Invoice " & Format(No, "00000") & ".pdf"
        Assert.True(File.Exists(LocalPath & "Output/" & Name))
        Dim Mail As String = MailWith("Invoice : " & Format(No, "00000") & " from Valdavia Finishing")
        Assert.Contains("accounts@bolt.test", Mail)
        Assert.Contains("Please find attached invoice " & Format(No, "00000") & " in pdf format.", Mail)
        Assert.Contains(Name, Mail)
        ' Sorted values: invoice 1 still 0 and the e-mailed invoice 11.
        Assert.Equal("0,11", Printed("INVOICES"))
        Assert.Equal("No invoices to email", f.chkEmailInvoices.Text)
        Assert.Empty(Messages)
        inv.btnRefresh.PerformClick()
        ' Refreshing the invoice window shows the e-mailed state in the same column 28.
        Assert.Equal("EMAILED", inv.dgvInvoices.Rows(0).Cells(28).Value)
        f.Dispose()
        inv.Dispose()
    End Sub

    <Fact>
    Public Sub PrintsAndEmailsAMachineInvoiceThatHasNoItems()
        Dim f = NewPrint()
        ' Invoice 2 is a machine invoice to print; invoice 3 is already flagged for e-mail with
        ' PRINTED 10.
        Query("INSERT INTO INVOICES (REC_ID, INV_NO, COY_ID, INV_TYPE, EMAIL, PRINTED) VALUES (2, 2, 1, 'MACHINE INVOICE', 0, 0)")
        Query("INSERT INTO INVOICES (REC_ID, INV_NO, COY_ID, INV_TYPE, EMAIL, PRINTED) VALUES (3, 3, 2, 'MACHINE INVOICE', 1, 10)")
        f.tmrRefresh.Interval = 100
        Pump(300)
        ' Two to print (invoices 1 and 2) and one to e-mail (invoice 3), although the machine
        ' invoices have no items.
        Assert.Equal({"Print 2 invoices", "Email 1 invoices"}, {f.chkPrintInvoices.Text, f.chkEmailInvoices.Text})
        f.chkEmailInvoices.Checked = True
        f.tmrStartEmail.Interval = 100 : f.tmrEmail.Interval = 100 : f.tmrSendEmail.Interval = 500
        Answer()
        f.btnPrint.PerformClick()
        For i As Integer = 1 To 100
            If f.lblEmailing.Text = "" Then Exit For
            Pump(100)
        Next
        ' The print boxes were left ticked, so both print and e-mail ran: sorted, invoices 1 and 2
        ' are 1 and invoice 3 is 11.
        Assert.Equal("1,1,11", Printed("INVOICES"))
        Assert.Empty(Messages)
        f.Dispose()
    End Sub

    Private Function MailWith(ByVal Text As String) As String
        ' The mail folder comes from VALDAVIA_MAIL_DIR, or the fixed default when that variable is
        ' unset.
        Dim MailDir As String = If(Environment.GetEnvironmentVariable("VALDAVIA_MAIL_DIR"), "/tmp/valdavia-mail")
        ' Tries 50 times at 100 ms, about 5 seconds, and returns the whole text of the first .eml
        ' holding Text, or "" if none appears.
        For i As Integer = 1 To 50
            For Each eml As String In Directory.GetFiles(MailDir, "*.eml")
                If File.ReadAllText(eml).Contains(Text) Then Return File.ReadAllText(eml)
            Next
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub SetsDocumentsToPrintOrPrintedByNumber()
        Dim f = NewPrint()
        For n As Integer = 2 To 5
            ' Invoices 2 to 5, each numbered as its REC_ID.
            Query("INSERT INTO INVOICES (REC_ID, INV_NO, COY_ID, INV_TYPE, PRINTED) VALUES (?, ?, 1, 'INVOICE', 0)", n, n)
        Next
        ' A credit note shares invoice number 4 with REC_ID 4.
        Query("INSERT INTO INVOICES (REC_ID, INV_NO, COY_ID, INV_TYPE, PRINTED) VALUES (6, 4, 1, 'CREDIT NOTE', 0)")
        f.btnRPrint.PerformClick()
        ' The reprint button widens the window to show the reprint panel.
        Assert.Equal(690, f.Width)
        f.radInv.Checked = True : f.radPrinted.Checked = True
        ' A list of single numbers and ranges: "1, 3-4" names numbers 1, 3 and 4.
        f.txtReprint.Text = "1, 3-4"
        Answer(DialogResult.Yes)
        f.btnRePrint.PerformClick()
        ' Three rows end printed although four rows carry the numbers 1, 3 or 4.
        Assert.Equal("0,0,0,1,1,1", Printed("INVOICES"))
        Assert.Equal(350, f.Width)
        Assert.Equal("", f.txtReprint.Text)
        ' Three rows are still 0, yet only two are counted in the invoice print queue.
        Assert.Equal("Print 2 invoices", f.chkPrintInvoices.Text)

        ' A range typed high to low, or with no end, sets nothing.
        f.btnRPrint.PerformClick()
        f.radToPrint.Checked = True
        ' "4-3" runs high to low and "5-" has no end.
        f.txtReprint.Text = "4-3, 5-"
        Answer(DialogResult.Yes)
        f.btnRePrint.PerformClick()
        Assert.Equal("0,0,0,1,1,1", Printed("INVOICES"))
        ' The panel closes even though nothing was set.
        Assert.Equal(350, f.Width)

        f.radCerts.Checked = True : f.radToPrint.Checked = True
        ' The certificate is first marked printed so that setting it to print can be seen.
        Query("UPDATE CERTIFICATES SET PRINTED=1")
        f.txtReprint.Text = "1"
        ' Answering No to the confirmation leaves the certificate as it is.
        Answer(DialogResult.No)
        f.btnRePrint.PerformClick()
        Assert.Equal("1", Printed("CERTIFICATES"))
        Answer(DialogResult.Yes)
        f.btnRePrint.PerformClick()
        ' Yes sets it back to 0, and the queue caption follows at once.
        Assert.Equal("0", Printed("CERTIFICATES"))
        Assert.Equal("Print 1 certificates", f.chkPrintCertificates.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub KeepsTheQueueCurrentAndWidensInvoicesToAllCustomers()
        Dim f = NewPrint()
        ' With its one certificate printed, the next refresh must show an empty certificate queue.
        Query("UPDATE CERTIFICATES SET PRINTED=1")
        ' This invoice belongs to the second customer and is counted only once all customers are
        ' included.
        Query("INSERT INTO INVOICES (REC_ID, INV_NO, COY_ID, INV_TYPE, EMAIL, PRINTED) VALUES (3, 3, 2, 'INVOICE', 0, 0)")
        ' A second queued delivery note makes that count 2.
        Query("INSERT INTO DISPATCHED (REC_ID, DEL_NO, COY_ID, PRINTED) VALUES (2, 2, 1, 0)")
        f.tmrRefresh.Interval = 100
        Pump(300)
        Assert.Equal("No certificates to print", f.chkPrintCertificates.Text)
        ' An empty queue leaves its check box both disabled and unchecked.
        Assert.False(f.chkPrintCertificates.Enabled Or f.chkPrintCertificates.Checked)
        Assert.Equal("Print 2 delivery notes", f.chkPrintDeliveryNotes.Text)
        Assert.Equal("Print 1 invoices", f.chkPrintInvoices.Text)
        f.chkAllCustomers.Checked = True
        ' Including all customers adds the second customer's invoice.
        Assert.Equal("Print 2 invoices", f.chkPrintInvoices.Text)
        f.btnExit.PerformClick()
        Assert.True(f.IsDisposed)
        ' The closed window's refresh once went on querying the database.
        Assert.False(f.tmrRefresh.Enabled)
    End Sub

    <Fact>
    Public Sub JobCardPartProcessNotesAreThePartsProcessNotes()
        Dim f = NewPrint()
        Dim t As Type = GetType(frmPrint)
        ' GetJobText and TextItem are private members of frmPrint, so they are reached through
        ' reflection; the call fills TextItem for the field name passed.
        t.GetMethod("GetJobText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {"TEXT.PARTPROCESSNOTES"})
        Assert.Equal("Mask the holes", t.GetField("TextItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
        f.Dispose()
    End Sub

End Class
