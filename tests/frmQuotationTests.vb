''' <summary>The Quotation window's jobs: quotations and their lines (frmQuotation).</summary>
Public Class frmQuotationTests

    ''' <summary>
    ''' A new database with customer Acme Engineering (ACME01, contact Jane Smith who takes quotes),
    ''' its parts BR-100 Bracket and SH-200 Shaft, finish ZN Zinc plate with specification BS EN
    ''' 12329; the quotation template and a Printer.inf without its END line; then the window shown.
    ''' </summary>
    Private Function NewQuotation() As frmQuotation
        ' Every later path is built from the folder NewDatabase returns. The company's phone
        ' differs from the contact's so that the tests can tell which one fills the telephone box.
        Dim dir As String = NewDatabase()
        Query("INSERT INTO COMPANIES (REC_ID, ACC_REF, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, MAIN_TOWN, MAIN_PHONE, MAIN_EMAIL, NOTES, CREDIT_TERMS) VALUES (1, 'ACME01', 'Acme Engineering', 'CUSTOMER', '1 Mill Lane', 'Sheffield', '0114 111', 'orders@acme.test', 'Wants certificates', '30 days')")
        ' The tests expect this contact's telephone and email, not the company's, to fill the
        ' quotation.
        Query("INSERT INTO CONTACTS (FULL_NAME, TELEPHONE, EMAIL, COY_ID, COY_TYPE, QUOTE) VALUES ('Jane Smith', '0114 222', 'jane@acme.test', 1, 'CUSTOMER', 1)")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME, UNITS, ISS) VALUES (1, 1, 'R1', 'BR-100', 'Bracket', 'ea', 'B')")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME, UNITS, ISS) VALUES (2, 1, 'R2', 'SH-200', 'Shaft', 'kg', 'C')")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC) VALUES (1, 'ZN', 'Zinc plate')")
        ' The specification belongs to finish 1, the finish the look-ups pick.
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION, FINISH_ID) VALUES (1, 'BS EN 12329', 1)")
        DPXOutputPath = dir & "/"
        ServerPath = dir & "/"
        ' The Shared/ObmeRen/Output folder is made here so that emailing can write
        ' Quotation00001.pdf into it.
        Directory.CreateDirectory(Path.Combine(dir, "Output"))
        Directory.CreateDirectory(Path.Combine(dir, "Shared", "ObmeRen", "Output"))
        ' This is a minimal template: a document number, part-number and units lists of five rows,
        ' and an email body that the email test looks for in EmailMsg.
        File.WriteAllText(DPXOutputPath & "Quotation.dXof", String.Join(vbCrLf, "RECORDS(12)", "TEXT.DOCUMENTNO", "X010Y010",
            "LIST.PARTNO[5]", "X010Y050", "LIST.UNITS[5]", "X080Y050", "EMAIL", "Please find our quotation attached.", "/\", "ENDF"))
        ' This Printer.inf has no END line. The print test checks that the printer is still found
        ' from it.
        File.WriteAllText(LocalPath & "Output\Printer.inf", "Quotation=Valdavia" & vbCrLf)
        ' Shared globals are reset: no login checks, PDF attaching on, universal parts off, dates
        ' unlocked, customer notes hidden and no sorting by part number.
        User = "" : Login = False : CanPDFAttach = 1 : UniversalPart = 0 : LockDates = False
        ShowCustomerNotes = 0 : SortByPartNo = 0 : CurrentPrinter = ""
        Dim f As New frmQuotation
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>Raises a protected On... event method of a control, as the user's action does.</summary>
    Private Sub Raise(ByVal c As Object, ByVal method As String, ByVal e As EventArgs)
        ' The handler must take exactly e's runtime type. Otherwise GetMethod returns Nothing and
        ' Invoke throws.
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Types into a look-up box, leaves it and clicks the first entry of the list it shows.</summary>
    Private Sub Pick(ByVal f As frmQuotation, ByVal box As TextBox, ByVal typed As String)
        ' The look-up happens between taking and leaving focus. The assert names the typed text
        ' when nothing was found, instead of failing with an index error on an empty list.
        Raise(box, "OnGotFocus", EventArgs.Empty)
        box.Text = typed
        Raise(box, "OnLostFocus", EventArgs.Empty)
        Assert.True(f.lstRecList.Items.Count > 0, "no list for " & typed)
        f.lstRecList.SelectedIndex = 0
        Raise(f.lstRecList, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Makes the current row of a grid row n, as a click on it does.</summary>
    Private Sub ClickRow(ByVal g As DataGridView, ByVal n As Integer)
        ' The first visible column is used because a DataGridView refuses a hidden cell as its
        ' current cell, and the quotations grid hides column 0.
        g.CurrentCell = g.Rows(n).Cells(g.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
        Raise(g, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Acts on the next window whose type name holds this text once it shows, then closes it.</summary>
    Private Function WhenShown(ByVal typeName As String, Optional ByVal act As Action(Of Form) = Nothing) As List(Of Form)
        ' The list is returned empty and is filled from the timer while the caller's button is
        ' still blocked showing its modal window.
        Dim seen As New List(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each w As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   ' Matching a part of the type name lets "Dialog" catch any
                                   ' window whose type name holds that word.
                                   If w.GetType().Name.Contains(typeName) AndAlso w.Visible Then
                                       ' Stopping before acting means the timer does not fire
                                       ' again, even if act or Close brings up another window.
                                       t.Stop()
                                       seen.Add(w)
                                       If act IsNot Nothing Then act(w)
                                       w.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return seen
    End Function

    ''' <summary>Quotation 00001 for Acme, FAO Jane Smith, with 100 EA BR-100 in ZN to BS EN 12329 at 0.45.</summary>
    Private Function QuotationWithALine() As frmQuotation
        Dim f = NewQuotation()
        ' Each look-up takes part of the text: "Acm" for the customer, "BR" for BR-100, "zin" in
        ' lower case for the Zinc plate finish, and "BS" for the specification.
        Pick(f, f.txtCustomer, "Acm")
        f.cboFAO.Text = "Jane Smith"
        Pick(f, f.txtPart, "BR")
        Pick(f, f.txtFinish, "zin")
        Pick(f, f.txtSpecification, "BS")
        f.txtQty.Text = "100" : f.txtPrice.Text = "0.45" : f.cboUnits.Text = "EA"
        ' Adding the item already writes the quotation and its line.
        f.btnAddItem.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub CreatesAQuotationWithItsLineAndSavesIt()
        Dim f = QuotationWithALine()
        ' After the customer and contact are picked, the telephone box holds the contact's number.
        ' The email box holds the address followed by "; ", ready for more addresses.
        Assert.Equal("ACME01", f.txtAccNo.Text)
        Assert.Equal("0114 222", f.txtTel.Text)
        Assert.Equal("jane@acme.test; ", f.txtSendEmail.Text)
        ' The quotation row exists before btnSaveQuotation is clicked, because it was written when
        ' the line was added.
        Dim q = Query("SELECT REC_ID, QUOTE_NO, COY_ID, FAO, EXP_DATE FROM QUOTATIONS")
        Assert.Equal(1, q.Rows.Count)
        Assert.Equal("1|1|1|Jane Smith", String.Join("|", q.Rows(0)(0), q.Rows(0)(1), q.Rows(0)(2), q.Rows(0)(3)))
        ' The expiry date is 90 days from today's date.
        Assert.Equal(Now.Date.AddDays(90), CDate(q.Rows(0)(4)))
        Dim p = Query("SELECT QUOTE_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, QTY, UNITS, PRICE, PRICE_TYPE FROM PRICE_BOOK")
        ' The line goes to PRICE_BOOK as type QUOTE, tied to quotation 1 and to part, finish and
        ' specification 1.
        Assert.Equal("1|1|1|1|100|EA|0.45|QUOTE", String.Join("|", p.Rows(0).ItemArray.Select(Function(v) CStr(v))))
        Assert.Equal(1, f.dgvQuoteItems.Rows.Count)
        ' The part box is cleared after the add, ready for the next line.
        Assert.Equal("", f.txtPart.Text)
        Assert.Equal("1 line item(s)  -  1 pages", f.lblSelectedRecords.Text)
        ' After saving, no more lines can be added, and print and email become available.
        f.btnSaveQuotation.PerformClick()
        Assert.False(f.btnAddItem.Enabled)
        Assert.True(f.btnPrint.Enabled)
        Assert.True(f.btnEmailPDF.Enabled)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnItemNeedsACustomerAPartAFinishAndAPrice()
        Dim f = NewQuotation()
        ' There are four adds, each with one more piece filled: nothing, then the customer, then
        ' the part, then a finish typed rather than picked plus a quantity. Each add is refused
        ' with one message. The typed finish passes its check, since the last message is about the
        ' price.
        Answer()
        f.btnAddItem.PerformClick()
        Pick(f, f.txtCustomer, "Acme")
        f.btnAddItem.PerformClick()
        Pick(f, f.txtPart, "Shaft")
        f.btnAddItem.PerformClick()
        f.txtFinish.Text = "ZN Zinc plate"
        f.txtQty.Text = "5"
        f.btnAddItem.PerformClick()
        Pump()
        Assert.Equal({"A customer is required.", "A part is required.", "A finish is required.", "A value is required in the price box."}, Messages.ToArray())
        ' No refused add may create a quotation.
        Assert.Equal(0, Query("SELECT * FROM QUOTATIONS").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ListsSearchesAndReopensQuotationsWithTheirCounts()
        Dim f = NewQuotation()
        ' d gives the date the given number of days from now, in the format the tables store.
        Dim d = Function(days As Integer) Now.AddDays(days).ToString("yyyy-MM-dd HH:mm:ss")
        ' Quotation 1 is won (TO_ORDER 1), quotation 2 expired yesterday, and quotation 3 is still
        ' current.
        Query("INSERT INTO QUOTATIONS (REC_ID, QUOTE_NO, QUOTE_DATE, COY_ID, FAO, EXP_DATE, DATE_RFQ, TO_ORDER) VALUES (1, 1, ?, 1, 'Won', ?, ?, 1)", d(-20), d(70), d(-20))
        Query("INSERT INTO QUOTATIONS (REC_ID, QUOTE_NO, QUOTE_DATE, COY_ID, FAO, EXP_DATE, DATE_RFQ) VALUES (2, 2, ?, 1, 'Expired', ?, ?)", d(-60), d(-1), d(-60))
        Query("INSERT INTO QUOTATIONS (REC_ID, QUOTE_NO, QUOTE_DATE, COY_ID, FAO, EXP_DATE, DATE_RFQ) VALUES (3, 3, ?, 1, 'Current', ?, ?)", d(-2), d(88), d(-2))
        Query("INSERT INTO PRICE_BOOK (REC_ID, PRICE_TYPE, QUOTE_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, QTY, PRICE, PRICE_PER, JOB_ID) VALUES (1, 'QUOTE', 1, 1, 1, 1, 10, 2.5, 1, 7)")
        Query("INSERT INTO PRICE_BOOK (REC_ID, PRICE_TYPE, QUOTE_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, QTY, PRICE, PRICE_PER) VALUES (2, 'QUOTE', 2, 2, 1, 1, 20, 1.5, 1)")
        Query("INSERT INTO PRICE_BOOK (REC_ID, PRICE_TYPE, QUOTE_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, QTY, PRICE, PRICE_PER) VALUES (3, 'QUOTE', 3, 1, 1, 1, 30, 0.5, 1)")
        ' Showing the history tab loads the quotation list.
        f.tabQuotation.SelectedTab = f.tabQuoteHistory
        Pump()
        Dim g = f.dgvQuotations
        Assert.Equal(3, g.Rows.Count)
        Assert.False(g.Columns(0).Visible)
        ' Each row's back colour marks its state, and the three states give three different
        ' colours.
        Assert.Equal("Yellow|LightPink|LightGreen", String.Join("|", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor.Name)))
        Assert.Equal("3 total quotations (can include multiple line items)", f.lblTotalQuotations.Text)
        Assert.StartsWith("1 expired", f.lblExpiredNotWon.Text)
        Assert.StartsWith("1 current", f.lblInDateNotWon.Text)
        Assert.Equal("1 total quotation line items converted to a job (33.3%)", f.lblAllWon.Text)
        ' Search "2" leaves only quotation 2.
        f.txtSearch.Text = "2"
        f.btnSearch.PerformClick()
        Assert.Equal(1, g.Rows.Count)
        ClickRow(g, 0)
        Assert.True(f.btnEdit.Enabled)
        ' Edit switches to the quote tab and loads quotation 2: its number padded to 00002, its
        ' FAO and its SH-200 line. The customer box is then locked.
        f.btnEdit.PerformClick()
        Assert.Same(f.tabQuote, f.tabQuotation.SelectedTab)
        Assert.Equal("00002", f.txtQuotationNo.Text)
        Assert.Equal("Expired", f.cboFAO.Text)
        Assert.Equal("SH-200", f.dgvQuoteItems.Rows(0).Cells(1).Value)
        Assert.False(f.txtCustomer.Enabled)
        f.Dispose()
    End Sub


    <Fact>
    Public Sub PrintsToThePrinterThatPrinterInfNamesThoughItHasNoEndLine()
        Dim f = QuotationWithALine()
        f.btnSaveQuotation.PerformClick()
        ' The job count on the printer named in Printer.inf is read before printing, so the check
        ' afterwards can see a new job.
        Dim before = LastJob("Valdavia")
        Answer()
        f.btnPrint.PerformClick()
        Pump()
        ' No message may appear, even though Printer.inf has no END line.
        Assert.Empty(Messages)
        Assert.Equal("Valdavia", CurrentPrinter)
        Assert.True(LastJob("Valdavia") > before, "no print job reached the Valdavia queue")
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EmailsTheQuotationAsAPdf()
        Dim f = QuotationWithALine()
        f.btnSaveQuotation.PerformClick()
        Dim mail As New List(Of String)
        ' The handler reads the mail window's To and Subject boxes before the window is closed.
        Dim seen = WhenShown("frmEmail", Sub(w) mail.AddRange({CType(w, frmEmail).txtTo.Text, CType(w, frmEmail).txtSubject.Text}))
        f.btnEmailPDF.PerformClick()
        ' The PDF panel shows while the PDF is being made and hides again once the mail window has
        ' come.
        Assert.True(f.pnlAttachPDF.Visible)
        Dim until = Now.AddSeconds(10)
        ' The loop waits up to 10 seconds for the mail window.
        Do While seen.Count = 0 And Now < until
            Pump(100)
        Loop
        Assert.Single(seen)
        Assert.Equal("jane@acme.test; ", mail(0))
        Assert.StartsWith("Quotation : 00001 from", mail(1))
        Assert.Contains("Please find our quotation attached.", EmailMsg)
        ' The PDF is named Quotation plus the five-digit number, in ServerPath's
        ' Shared/ObmeRen/Output folder.
        Assert.True(File.Exists(Path.Combine(ServerPath, "Shared", "ObmeRen", "Output", "Quotation00001.pdf")))
        Assert.False(f.pnlAttachPDF.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ShowsAPartsPriceHistoryAndCopiesFromAnEarlierQuoteOrJob()
        Dim f = NewQuotation()
        ' One earlier quotation and one job are set up for part 1, each with its own price,
        ' quantity and minimum charge.
        Query("INSERT INTO QUOTATIONS (REC_ID, QUOTE_NO, QUOTE_DATE, COY_ID, QUOTE_TEXT, EXP_DATE, DATE_RFQ) VALUES (1, 1, '2026-01-05 10:00:00', 1, 'Old text', '2026-04-05 00:00:00', '2026-01-05 00:00:00')")
        Query("INSERT INTO PRICE_BOOK (REC_ID, PRICE_TYPE, QUOTE_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, QTY, UNITS, PRICE, PRICE_PER, NOTES) VALUES (1, 'QUOTE', 1, 1, 1, 1, 40, 'EA', 2.5, 1, 'Masked')")
        Query("INSERT INTO ORDERS (REC_ID, ORDER_NO, ORDER_DATE, ORDER_TYPE, COY_ID) VALUES (1, 'PO-9', '2026-02-01 00:00:00', 'SALES', 1)")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT) VALUES (1, 'PLATING')")
        Query("INSERT INTO JOBS (REC_ID, JOB_NO, ORDER_ID, COY_ID, DEPT_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, ORDER_QTY, PRICE, MIN_CHARGE) VALUES (1, 'J000001', 1, 1, 1, 1, 1, 1, 60, 3.25, 1)")
        Pick(f, f.txtCustomer, "Acme")
        ' Yes answers the question asked when the part has history. The message counts one
        ' quotation and one job, and the price book panel opens.
        Answer(DialogResult.Yes)
        Pick(f, f.txtPart, "BR")
        Pump()
        Assert.StartsWith("There are 1 quoations and 1 jobs recorded for this part.", Assert.Single(Messages))
        Assert.True(f.pnlPriceBook.Visible)
        ClickRowHeader(f.dgvPriceBook, 0)
        f.btnCopyQ.PerformClick()
        ' Copying from the quotation takes the price (shown with two decimals), quantity, units,
        ' note, finish code, specification and quotation text, and leaves the minimum charge
        ' unticked.
        Assert.Equal("2.50|40|EA|Masked|ZN|BS EN 12329|Old text|False", String.Join("|", f.txtPrice.Text, f.txtQty.Text, f.cboUnits.Text, f.cboItemNote.Text, f.txtFinish.Text, f.txtSpecification.Text, f.txtQuotationText.Text, f.chkMinProCharge.Checked))
        f.btnHistory.PerformClick()
        ClickRowHeader(f.dgvJobHistory, 0)
        ' Copying from the job takes its price, its ORDER_QTY, and its MIN_CHARGE of 1 as ticked.
        f.btnCopyJ.PerformClick()
        Assert.Equal("3.25|60|True", String.Join("|", f.txtPrice.Text, f.txtQty.Text, f.chkMinProCharge.Checked))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddsAndDeletesAPartDocument()
        Dim f = NewQuotation()
        f.tabDocument.SelectedTab = f.tabAttachedDocuments
        Answer()
        ' Attaching before a part is picked is refused.
        f.btnAttachNewDocument.PerformClick()
        Pump()
        Assert.Equal({"Please select a part to attach document."}, Messages.ToArray())
        Pick(f, f.txtCustomer, "Acme")
        Pick(f, f.txtPart, "BR")
        ' The file is chosen in the file dialog; its name must lie under ServerPath.
        Dim seen = WhenShown("Dialog", Sub(w) f.filAttachedDocuments.FileName = ServerPath & "Drawings\br100.doc")
        ' The file need not exist. Its path under ServerPath is stored relative to ServerPath, as
        ' "Drawings\".
        f.btnAttachNewDocument.PerformClick()
        Assert.Single(seen)
        Assert.True(f.pnlAttachedDocuments.Visible)
        f.cboDocumentType.Text = "DRAWING"
        f.btnAddUpdateDocument.PerformClick()
        ' The reference row is a DOCUMENT tied to part 1 and carrying its document type.
        Assert.Equal("DOCUMENT|br100.doc|Drawings\|DRAWING|1", String.Join("|", Query("SELECT REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, PART_ID FROM REFERENCE_TABLE").Rows(0).ItemArray))
        Assert.Equal(1, f.dgvAttachedDocuments.Rows.Count)
        ClickRow(f.dgvAttachedDocuments, 0)
        Assert.True(f.btnPrintDocument.Enabled)
        ' Selecting an attached document switches the add button's caption to Update.
        Assert.Equal("Update", f.btnAddUpdateDocument.Text)
        Answer(DialogResult.Yes)
        f.btnDeleteDocument.PerformClick()
        Assert.Equal(0, Query("SELECT * FROM REFERENCE_TABLE").Rows.Count)
        Assert.Equal(0, f.dgvAttachedDocuments.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ShowsTheQuotationsAttachmentsWindowAndCountsThem()
        Dim f = QuotationWithALine()
        ' The attachment row refers to the quotation's ID with the code QUOTE.
        Query("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, ATTCODE, REC_ID) VALUES ('DOCUMENT', 'rfq.pdf', 'QUOTE', ?)", Query("SELECT ID FROM QUOTATIONS").Rows(0)(0))
        Dim seen = WhenShown("frmAttachments")
        f.btnAttachments.PerformClick()
        Assert.Single(seen)
        Assert.Equal("QUOTE", AttCode)
        Assert.Equal("Attachments (1)", f.btnAttachments.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddsACustomerOrPartThroughTheirWindowsWhenAllowed()
        Dim f = NewQuotation()
        Answer()
        ' The first add opens the company window, set through AddCompanyTo and CoyType to add a
        ' customer for a quotation.
        Dim seen = WhenShown("frmCompany")
        f.btnAddCustomer.PerformClick()
        Assert.Single(seen)
        Assert.Equal("QUOTATION|CUSTOMER", AddCompanyTo & "|" & CoyType)
        ' With Login on and this LoginAuth string, the second add is refused for permission. With
        ' no customer picked, adding a part is refused too, and exactly these two messages appear.
        Login = True : LoginAuth = "11111111011111"
        Answer()
        f.btnAddCustomer.PerformClick()
        Login = False
        f.btnAddPart.PerformClick()
        Pump()
        Assert.Equal({"You do not have permission to add or edit customers!" & vbCrLf & "Contact your system administrator.", "Add or select a customer before adding a new part"}, Messages.ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ShowsTheCustomerNotesPanelAndClosesIt()
        Dim f = NewQuotation()
        ' ShowCustomerNotes is set after the window opened and still takes effect when the
        ' customer is picked, with the company's NOTES shown in the panel.
        ShowCustomerNotes = 1
        Pick(f, f.txtCustomer, "Acme")
        Assert.True(f.pnlCustomerNotes.Visible)
        Assert.Equal("Wants certificates", f.txtCustomerNotes.Text)
        Raise(f.lblClose, "OnClick", EventArgs.Empty)
        Assert.False(f.pnlCustomerNotes.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ResetStartsTheNextQuotationAndExitCloses()
        Dim f = QuotationWithALine()
        f.btnSaveQuotation.PerformClick()
        f.btnReset.PerformClick()
        ' Reset moves on to 00002 with the customer and FAO empty and adding allowed again. Exit
        ' then disposes the window.
        Assert.Equal("00002|||True", String.Join("|", f.txtQuotationNo.Text, f.txtCustomer.Text, f.cboFAO.Text, f.btnAddItem.Enabled))
        Assert.Equal(0, f.dgvQuoteItems.Rows.Count)
        f.btnExit.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheCustomersCopyShowsEachLinesQuantityAndNoInternalNotes()
        Dim f = QuotationWithALine()
        ' The shipped template replaces the minimal one, because this test reads the printed
        ' quotation.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output", "Quotation.dXof"), DPXOutputPath & "Quotation.dXof", True)
        ' A second line with long part, finish and specification texts tests the column widths.
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_REF, PART_NO, PART_NAME, UNITS, ISS) VALUES (3, 1, 'R3', 'HM-3000', 'Hydraulic manifold blocks', 'ea', 'A')")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC) VALUES (2, 'QUO-ZNNI-BLACK', 'Zinc nickel black')")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION, FINISH_ID) VALUES (2, 'MIL-A-8625F Type II Class 1', 2)")
        Pick(f, f.txtPart, "HM")
        Pick(f, f.txtFinish, "QUO")
        Pick(f, f.txtSpecification, "MIL")
        f.txtQty.Text = "1500" : f.txtPrice.Text = "1.80" : f.cboUnits.Text = "EA"
        f.btnAddItem.PerformClick()
        ' These internal notes must not appear on the customer's copy.
        f.txtQuotationNotes.Text = "Cost 1.20 + 50pc"
        f.btnSaveQuotation.PerformClick()
        f.btnEmailPDF.PerformClick()
        ' Ghostscript's txtwrite device turns the emailed PDF into text on standard output.
        Dim gs = Process.Start(New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -sOutputFile=- """ & ServerPath & "Shared/ObmeRen/Output/Quotation00001.pdf""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim printed As String = gs.StandardOutput.ReadToEnd()
        ' The shipped template once printed the internal notes box and no quantity column, then
        ' columns too narrow for such values, each running into the next.
        Assert.Contains("100 EA", printed)
        ' The pattern needs each value of the new line in order, with spaces between them, so that
        ' none runs into the next column.
        Assert.Matches("HM-3000 +Hydraulic manifold blocks +QUO-ZNNI-BLACK +MIL-A-8625F Type II Class 1 +1500 EA +1.80", printed)
        Assert.DoesNotContain("Cost 1.20", printed)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PartDocumentsAreTakenAsMonosDialogGivesThemFromUnderTheServerFolderOnly()
        Dim f = NewQuotation()
        ' ServerPath takes its "\" ending, while the dialog gives "/" paths.
        Dim dir As String = ServerPath.TrimEnd("/"c)
        ServerPath = dir & "\" ' as the start has it
        Answer()
        Pick(f, f.txtCustomer, "Acme")
        Pick(f, f.txtPart, "BR")
        f.tabDocument.SelectedTab = f.tabAttachedDocuments
        ' Mono's file dialog gives the file with "/" folders.
        WhenShown("Dialog", Sub(w) f.filAttachedDocuments.FileName = dir & "/Drawings/br100.doc")
        f.btnAttachNewDocument.PerformClick()
        f.cboDocumentType.Text = "DRAWING"
        f.btnAddUpdateDocument.PerformClick()
        ' The "/" path is stored relative to ServerPath with "\" folders.
        Assert.Equal("br100.doc|Drawings\", String.Join("|", Query("SELECT REF_FILE, REF_PATH FROM REFERENCE_TABLE").Rows(0).ItemArray))
        ClickRow(f.dgvAttachedDocuments, 0)
        f.btnEditDocument.PerformClick()
        WhenShown("Dialog", Sub(w) f.filAttachedDocuments.FileName = dir & "/Drawings/Old/br100a.doc")
        f.btnChangeDocument.PerformClick()
        ' Changing to the subfolder file gives "Drawings\Old\" as the path.
        Assert.Equal("br100a.doc|Drawings\Old\", f.txtDocument.Text & "|" & f.txtDocumentPath.Text)
        WhenShown("Dialog", Sub(w) f.filAttachedDocuments.FileName = Path.GetTempPath() & "br100.doc")
        f.btnAttachNewDocument.PerformClick()
        ' A file outside ServerPath is refused with this one message, which quotes ServerPath with
        ' its "\" ending.
        Assert.Equal({"The attcehed document file path must include '" & ServerPath & "'"}, Messages.ToArray())
        f.Dispose()
    End Sub
End Class
