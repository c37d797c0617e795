''' <summary>The Dispatch window's jobs: delivery notes (frmDispatch).</summary>
Public Class frmDispatchTests

    ''' <summary>
    ''' A new database with customers Acme Engineering (ACME01, a delivery address, contacts Jane
    ''' Smith and Dispatch Desk) and Brook Motors, supplier Coat Co; a sales order with two jobs
    ''' for Acme (the second on hold) and one for Brook, their delivery batches 1-3, a job batch 4
    ''' and a subcontract batch 5 for Coat Co; the delivery note template; then the window shown.
    ''' </summary>
    Private Function NewDispatch() As frmDispatch
        ' NewDatabase returns the folder of a fresh database, and every path below is built from
        ' it, so each test starts with empty folders and an empty DISPATCHED table; that is why
        ' the first note number expected is 00001.
        Dim dir As String = NewDatabase()
        AddAcmeAndBrook()
        ' Both paths end in "/" because the tests append file names straight onto them, as in
        ' DPXOutputPath & "DeliveryNote.dXof".
        DPXOutputPath = dir & "/Output/"
        ServerPath = dir & "/"
        Directory.CreateDirectory(dir & "/Output")
        ' The e-mail test expects the generated DeliveryNote00001.pdf in this folder under
        ' ServerPath.
        Directory.CreateDirectory(dir & "/Shared/ObmeRen/Output")
        ' The lines are joined with bare line feeds. The text after EMAIL is the body that the
        ' e-mail test expects back as EmailMsg with a CRLF added, and the portrait line is what
        ' the tray test swaps for landscape.
        File.WriteAllText(dir & "/Output/DeliveryNote.dXof", String.Join(vbLf, "PRINTER PORTRAIT", "RECORDS(20)", "TEXT.DOCUMENTNO", "X150Y010",
            "TEXT.DISPATCHCOMPANY", "X010Y030", "LIST.DELIVERYADDRESS[4]", "X010Y035", "LIST.BATCH[5]", "X010Y100", "LIST.QTY[5]", "X060Y100",
            "EMAIL", "Please find our delivery note attached.", "/\", "ENDF"))
        ' The print test expects CurrentPrinter to become "PDF" after printing, which is the value
        ' given to DeliveryNote here.
        File.WriteAllText(dir & "/Output/Printer.inf", "DeliveryNote=PDF" & vbLf & "END" & vbLf)
        ' These are shared settings, and several tests change them without setting them back
        ' (DelRef, WarnOnStop, ShowCustomerNotes, PrintNotification), so each new form must reset
        ' all of them first.
        User = "" : Login = False : CanPDFAttach = 1 : LockDates = False : DelRef = False : MultiDocBatchPrint = True
        UseSubConOps = True : WarnOnStop = False : ShowCustomerNotes = 0 : PrintNotification = 0 : MJCMode = 0
        ' CurrentPrinter is cleared so the print test can see it become "PDF", and "D" is the
        ' character the PDF layout test looks for in the extracted text.
        DefaultPrint2DeliveryNotes = 0 : DocumentChar = "D" : CurrentPrinter = ""
        Dim f As New frmDispatch
        f.Show()
        ' Pump lets the form's load handlers run and fill its grids before any test reads them.
        Pump()
        Return f
    End Function

    ''' <summary>Customers Acme Engineering and Brook Motors, supplier Coat Co, and their jobs' batches, as NewDispatch's summary tells.</summary>
    Private Sub AddAcmeAndBrook()
        ' The first customer has notes, an e-mail and ON_STOP 0. Its NOTES text is what the
        ' customer-notes panel shows, and ACC_REF is read back as txtAccNo.
        Query("INSERT INTO COMPANIES (ID, REC_ID, ACC_REF, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, MAIN_TOWN, MAIN_CODE, MAIN_EMAIL, NOTES, SETTINGS_STRING, STRAPLINE, ACC_TYPE, ON_STOP) VALUES (1, 1, 'ACME01', 'Acme Engineering', 'CUSTOMER', '1 Mill Lane', 'Sheffield', 'S1 2AB', 'orders@acme.test', 'Goods in at the back', '0000000', 'Quality first', 'A', 0)")
        ' The on-stop test later sets this customer's ON_STOP to 1.
        Query("INSERT INTO COMPANIES (ID, REC_ID, ACC_REF, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, MAIN_TOWN, SETTINGS_STRING, ON_STOP) VALUES (2, 2, 'BROO01', 'Brook Motors', 'CUSTOMER', '2 Brook St', 'Leeds', '0000000', 0)")
        ' As a SUPPLIER it stays out of the customer grid. It is the only row listed in
        ' subcontract mode, and its town is checked there.
        Query("INSERT INTO COMPANIES (ID, REC_ID, ACC_REF, COMPANY_NAME, COMPANY_TYPE, MAIN_ADD1, MAIN_TOWN, SETTINGS_STRING) VALUES (3, 3, 'COAT01', 'Coat Co', 'SUPPLIER', '3 Dip Road', 'Hull', '0000000')")
        ' This is the first customer's only delivery address and the first row of dgvAddresses,
        ' which the first test clicks.
        Query("INSERT INTO ADDRESSES (ID, COY_ID, ADDRESS_NAME, COMPANY, ADD_L1, TOWN, POST_CODE) VALUES (1, 1, 'Works 2', 'Acme Works Two', '9 Canal Side', 'Rotherham', 'S60 1AA')")
        Query("INSERT INTO CONTACTS (FULL_NAME, EMAIL, COY_ID, COY_TYPE, DISPATCH) VALUES ('Jane Smith', 'jane@acme.test', 1, 'CUSTOMER', 0)")
        ' Only the contact with DISPATCH 1 reaches txtSendEmail, so this pair checks that the flag
        ' filters out the other contact.
        Query("INSERT INTO CONTACTS (FULL_NAME, EMAIL, COY_ID, COY_TYPE, DISPATCH) VALUES ('Dispatch Desk', 'desk@acme.test', 1, 'CUSTOMER', 1)")
        Query("INSERT INTO PARTS (REC_ID, COY_ID, PART_NO, PART_NAME) VALUES (1, 1, 'BR-100', 'Bracket')")
        Query("INSERT INTO FINISH (REC_ID, FINISH, FINISH_DESC) VALUES (1, 'ZN', 'Zinc plate')")
        Query("INSERT INTO SPECIFICATIONS (REC_ID, SPECIFICATION) VALUES (1, 'BS EN 12329')")
        ' All three jobs share this one order. Ownership for the batch lists comes from COY_ID on
        ' the jobs and batches, not from the order.
        Query("INSERT INTO ORDERS (REC_ID, ORDER_NO, ORDER_DATE, ORDER_TYPE, COY_ID) VALUES (1, 'PO-1', '2026-01-05 00:00:00', 'SALES', 1)")
        Query("INSERT INTO JOBS (ID, REC_ID, COY_ID, ORDER_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, UNITS, MJC, ON_HOLD, COFC) VALUES (1, 1, 1, 1, 1, 1, 1, 'ea', 101, 0, 0)")
        ' ON_HOLD 1 on job 2 makes its batch 102/1 listed but not tickable, and it makes lblOnHold
        ' visible.
        Query("INSERT INTO JOBS (ID, REC_ID, COY_ID, ORDER_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, UNITS, MJC, ON_HOLD, COFC) VALUES (2, 2, 1, 1, 1, 1, 1, 'ea', 102, 1, 0)")
        Query("INSERT INTO JOBS (ID, REC_ID, COY_ID, ORDER_ID, PART_ID, FINISH_ID, SPECIFICATION_ID, UNITS, MJC, ON_HOLD, COFC) VALUES (3, 3, 2, 1, 1, 1, 1, 'ea', 103, 0, 0)")
        ' Batches 1-3 have JOB_BATCH 0 and DISPATCH_ID 0, so they are undelivered delivery
        ' batches. Batches 1 and 2 belong to customer 1 and batch 3 to customer 2.
        Query("INSERT INTO BATCH (REC_ID, BATCH_NO, BATCH_DATE, BATCH_QTY, JOB_ID, JOB_BATCH, DISPATCH_ID, COY_ID) VALUES (1, '101/1', '2026-01-06 00:00:00', 10, 1, 0, 0, 1)")
        Query("INSERT INTO BATCH (REC_ID, BATCH_NO, BATCH_DATE, BATCH_QTY, JOB_ID, JOB_BATCH, DISPATCH_ID, COY_ID) VALUES (2, '102/1', '2026-01-06 00:00:00', 5, 2, 0, 0, 1)")
        Query("INSERT INTO BATCH (REC_ID, BATCH_NO, BATCH_DATE, BATCH_QTY, JOB_ID, JOB_BATCH, DISPATCH_ID, COY_ID) VALUES (3, '103/1', '2026-01-06 00:00:00', 7, 3, 0, 0, 2)")
        ' JOB_BATCH 1 here and JOB_BATCH 2 with SC_ID 3 next are left out of a customer's list.
        ' The second one is what subcontract mode offers for supplier 3.
        Query("INSERT INTO BATCH (REC_ID, BATCH_NO, BATCH_DATE, BATCH_QTY, JOB_ID, JOB_BATCH, DISPATCH_ID, COY_ID) VALUES (4, '101/J', '2026-01-06 00:00:00', 3, 1, 1, 0, 1)")
        Query("INSERT INTO BATCH (REC_ID, BATCH_NO, BATCH_DATE, BATCH_QTY, JOB_ID, JOB_BATCH, DISPATCH_ID, COY_ID, SC_ID) VALUES (5, '101/S', '2026-01-06 00:00:00', 4, 1, 2, 0, 1, 3)")
        ' This UPDATE assumes NewDatabase already made the SETTINGS row; with no row it changes
        ' nothing.
        Query("UPDATE SETTINGS SET PDF_TIME=200")
    End Sub

    ''' <summary>Raises a protected On... event method of a control, as the user's action does.</summary>
    Private Sub Raise(ByVal c As Object, ByVal method As String, ByVal e As EventArgs)
        ' GetMethod looks for a non-public instance method whose single parameter is exactly e's
        ' runtime type. If the argument type differs from the method's, the lookup returns Nothing
        ' and Invoke throws.
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Clicks the content of cell (col, row) of a grid, making it the current cell.</summary>
    Private Sub ClickCell(ByVal g As DataGridView, ByVal col As Integer, ByVal row As Integer)
        ' CurrentCell is set first, as a real click would, so handlers that read the current cell
        ' or row rather than the event's indices see the clicked one.
        g.CurrentCell = g.Rows(row).Cells(col)
        ' The three events are raised in the order a mouse click fires them, so handlers hooked to
        ' any one of them run.
        Raise(g, "OnCellClick", New DataGridViewCellEventArgs(col, row))
        Raise(g, "OnCellContentClick", New DataGridViewCellEventArgs(col, row))
        Raise(g, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Picks the customer of this name in the customers grid.</summary>
    Private Sub PickCustomer(ByVal f As frmDispatch, ByVal name As String)
        ' Column 2 holds the company name. First throws when no row matches, which fails the test
        ' at once.
        Dim row = f.dgvCustomers.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = name)
        ClickCell(f.dgvCustomers, 2, row.Index)
    End Sub

    ''' <summary>Clicks the tick box of the batch row with this batch number (under Mono the click
    ''' toggles the box only in the cell's edit), and waits for the form's selection timer.</summary>
    Private Sub Tick(ByVal f As frmDispatch, ByVal batchNo As String)
        ' Column 2 of the batch grid holds the batch number, and column 0 is the tick box clicked
        ' below.
        Dim row = f.dgvBatches.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = batchNo)
        ClickCell(f.dgvBatches, 0, row.Index)
        ' The 300 ms pump gives the timer time to fire, so lblSelectedRecords is current when the
        ' caller asserts on it.
        Pump(300)
    End Sub

    ''' <summary>Acme's first batch ticked and saved as a new note.</summary>
    Private Sub SaveAcmeNote(ByVal f As frmDispatch)
        PickCustomer(f, "Acme Engineering")
        Tick(f, "101/1")
        f.cboMethod.Text = "Our van"
        f.txtNotes.Text = "Two boxes"
        ' PerformClick runs the save synchronously, so callers can query DISPATCHED as soon as
        ' this returns.
        f.btnAddUpdateDispatch.PerformClick()
    End Sub

    ''' <summary>Cancels each dialog of this type as soon as it shows, until stopped.</summary>
    Private Function CloseWhenShown(ByVal dialog As Type) As Timer
        ' A WinForms Timer ticks on the UI thread, so it keeps firing inside a modal dialog's
        ' message loop and can end the dialog that PerformClick is blocked on.
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    ' ToList takes a snapshot, because closing forms changes
                                    ' Application.OpenForms while the loop runs.
                                    For Each m As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        ' IsAssignableFrom also matches subclasses, and the
                                        ' Visible check skips forms not yet shown. Setting
                                        ' DialogResult on a modal form ends its ShowDialog.
                                        If dialog.IsAssignableFrom(m.GetType()) AndAlso m.Visible Then m.DialogResult = DialogResult.Cancel
                                    Next
                                End Sub
        closer.Start()
        ' The caller must Stop the timer, or it goes on cancelling every later dialog of that type
        ' in the same test.
        Return closer
    End Function

    <Fact>
    Public Sub RecordsADeliveryNoteForACustomerToItsDeliveryAddress()
        Dim f = NewDispatch()
        Assert.Equal("00001", f.txtDeliveryNo.Text)
        ' Only the two customers are listed, in this order; the supplier is left out.
        Assert.Equal({"Acme Engineering", "Brook Motors"}, f.dgvCustomers.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
        PickCustomer(f, "Acme Engineering")
        ' Only Acme's delivery batches are offered; the job batch and the subcontract batch are not.
        Assert.Equal({"101/1", "102/1"}, f.dgvBatches.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
        Assert.Equal("ACME01", f.txtAccNo.Text)
        Assert.Equal("desk@acme.test; ", f.txtSendEmail.Text)
        ' This is visible because the held batch 102/1 is among the customer's batches.
        Assert.True(f.lblOnHold.Visible)
        ' The address grid is on the second tab. Clicking row 0 copies that address into the
        ' delivery fields checked next.
        f.tabDispatch.SelectedIndex = 1
        ClickCell(f.dgvAddresses, 4, 0)
        Assert.Equal("Acme Works Two", f.txtCompany.Text)
        Assert.Equal("Rotherham", f.txtTown.Text)
        f.tabDispatch.SelectedIndex = 0
        Tick(f, "101/1")
        ' Exactly one batch is ticked; the held batch is not counted.
        Assert.Equal("1 selected batches  -  1 pages", f.lblSelectedRecords.Text)
        f.cboMethod.Text = "Our van"
        f.txtNotes.Text = "Two boxes"
        f.btnAddUpdateDispatch.PerformClick()
        Dim d = Query("SELECT REC_ID, DEL_NO, COY_ID, METHOD, ADDRESS_ID, DITS, NOTES, SC_ID FROM DISPATCHED").Rows(0)
        ' The expected values are: note 1 with DEL_NO 1, customer 1, the method typed, ADDRESS_ID
        ' 1 from the clicked address, DITS "D", the notes, and SC_ID 0 because this is not a
        ' subcontract note.
        Assert.Equal({"1", "1", "1", "Our van", "1", "D", "Two boxes", "0"}, d.ItemArray.Select(Function(v) CStr(v)).ToArray())
        ' The SQL || operator joins the values into strings: ticked batch 1 now points at note 1,
        ' while unticked batch 2 still has 0.
        Assert.Equal({"1 1", "2 0"}, Query("SELECT REC_ID || ' ' || DISPATCH_ID FROM BATCH WHERE REC_ID<3 ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        ' The grid shows the note number padded to five digits.
        Assert.Equal("00001", f.dgvDispatched.Rows(0).Cells(1).Value)
        Assert.True(f.btnPrint.Enabled)
        f.Dispose()
    End Sub
    <Fact>
    Public Sub PrintsOneOrTwoCopiesOrAPreviewOfTheNote()
        Dim f = NewDispatch()
        PickCustomer(f, "Acme Engineering")
        Tick(f, "101/1")
        ' Before saving only a preview is allowed, shown in the preview window.
        f.chkPrintPreview.Checked = True
        ' The global is cleared first, so NotNull proves that this click set it.
        PrintPreviewDocument = Nothing
        f.btnPrint.PerformClick()
        Pump()
        Assert.NotNull(PrintPreviewDocument)
        f.chkPrintPreview.Checked = False
        f.btnAddUpdateDispatch.PerformClick()
        f.chkPrint2Copies.Checked = True
        Answer()
        f.btnPrint.PerformClick()
        Pump()
        Assert.Empty(Messages)
        Assert.Equal("PDF", CurrentPrinter)
        ' PRINTED must come back as a 64-bit integer for Assert.Equal with 1L to pass; an Int32 1
        ' would not be equal.
        Assert.Equal(1L, Query("SELECT PRINTED FROM DISPATCHED WHERE REC_ID=1").Rows(0)(0))
        ' Column 9 of the notes grid shows the printed flag as "YES".
        Assert.Equal("YES", f.dgvDispatched.Rows(0).Cells(9).Value)
        ' Once saved, the preview is the print preview dialog.
        f.chkPrintPreview.Checked = True
        ' PerformClick blocks inside the preview dialog until the timer cancels it. The timer is
        ' stopped straight after so it cannot touch later dialogs.
        Dim closer = CloseWhenShown(GetType(PrintPreviewDialog))
        f.btnPrint.PerformClick()
        closer.Stop()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub APortraitTemplateWithoutATrayReadAfterALandscapeOneOnATrayKeepsNeither()
        Dim f = NewDispatch()
        PickCustomer(f, "Acme Engineering")
        Tick(f, "101/1")
        f.chkPrintPreview.Checked = True
        Dim portrait As String = File.ReadAllText(DPXOutputPath & "DeliveryNote.dXof")
        ' The template now has a tray line before the PRINTER line, and LANDSCAPE in place of
        ' PORTRAIT. The first print must pick up both.
        File.WriteAllText(DPXOutputPath & "DeliveryNote.dXof", "PRINTER TRAY {Tray 2}" & vbLf & portrait.Replace("PRINTER PORTRAIT", "PRINTER LANDSCAPE"))
        f.btnPrint.PerformClick()
        Pump()
        ' This reads the default instance of the preview form, which the preview print fills.
        Assert.True(ObmeRen.My.MyProject.Forms.frmPrintPreview.docToPrint.DefaultPageSettings.Landscape)
        Assert.EndsWith(" - Tray 2", ObmeRen.My.MyProject.Forms.mdiValdavia.tssPrinter.Text)
        ' The plain portrait template is written back with no tray line. The second print must
        ' reset both settings rather than keep what the landscape read left behind.
        File.WriteAllText(DPXOutputPath & "DeliveryNote.dXof", portrait)
        f.btnPrint.PerformClick()
        Pump()
        Assert.False(ObmeRen.My.MyProject.Forms.frmPrintPreview.docToPrint.DefaultPageSettings.Landscape)
        Assert.DoesNotContain("Tray 2", ObmeRen.My.MyProject.Forms.mdiValdavia.tssPrinter.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EmailsTheNoteAsAPdfToTheDispatchContacts()
        Dim f = NewDispatch()
        SaveAcmeNote(f)
        Assert.True(f.btnEmailPDF.Enabled)
        Dim closer = CloseWhenShown(GetType(frmEmail))
        f.btnEmailPDF.PerformClick()
        ' The long pump gives the PDF time to be made and written before the file is checked.
        Pump(1500)
        closer.Stop()
        Assert.True(File.Exists(ServerPath & "Shared/ObmeRen/Output/DeliveryNote00001.pdf"))
        ' The note's number stands near the right edge; the text once printed 1.39 times too far
        ' right under Mono and fell off the A4 page (595 points wide).
        Dim gs = Process.Start(New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -dTextFormat=0 -sOutputFile=- """ & ServerPath & "Shared/ObmeRen/Output/DeliveryNote00001.pdf""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Layout As String = gs.StandardOutput.ReadToEnd()
        Assert.Contains("c=""D""", Layout)
        ' The regex captures the third bbox number, the right x edge of each character. For
        ' example, a character with bbox "540 30 552" gives 552, and the largest of these must lie
        ' between 1 and 595.
        Assert.InRange(Text.RegularExpressions.Regex.Matches(Layout, "<char bbox=""\d+ \d+ (\d+)").Cast(Of Text.RegularExpressions.Match).Max(Function(m) CInt(m.Groups(1).Value)), 1, 595)
        ' Only the contact flagged for dispatch is addressed, with the separator the form adds.
        Assert.Equal("desk@acme.test; ", EmailToAddress)
        Assert.Equal("Please find our delivery note attached." & vbCrLf, EmailMsg)
        Assert.Equal(1L, Query("SELECT EMAILED FROM DISPATCHED").Rows(0)(0))
        ' The attach panel is hidden once the e-mail has gone.
        Assert.False(f.pnlAttachPDF.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EditsANoteAndListsAllItsCustomersBatches()
        Dim f = NewDispatch()
        SaveAcmeNote(f)
        ' Next clears the form. Clicking the saved note's row and then Edit loads it back and
        ' turns the save button into Update.
        f.btnNext.PerformClick()
        ClickCell(f.dgvDispatched, 1, 0)
        f.btnEdit.PerformClick()
        Assert.Equal("Update", f.btnAddUpdateDispatch.Text)
        Assert.Equal("Acme Engineering", f.txtCustomer.Text)
        Assert.Equal("Our van", f.cboMethod.Text)
        ' While editing, only the note's own batch is listed.
        Assert.Equal({"101/1"}, f.dgvBatches.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
        ' Including all batches adds the customer's undelivered delivery batches, not job batch 101/J.
        Query("INSERT INTO BATCH (REC_ID, BATCH_NO, BATCH_QTY, JOB_ID, JOB_BATCH, DISPATCH_ID, COY_ID) VALUES (6, '101/2', 2, 1, 0, 0, 1)")
        Raise(f.chkIncludeAllBatches, "OnClick", EventArgs.Empty)
        ' The rows are sorted because this checks which batches are listed, not their order.
        Assert.Equal({"101/1", "101/2", "102/1"}, f.dgvBatches.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).OrderBy(Function(b) b).ToArray())
        ' Listing more batches does not tick them; only the note's own batch stays ticked.
        Assert.Equal("1 selected batches  -  1 pages", f.lblSelectedRecords.Text)
        f.txtNotes.Text = "Re-delivered"
        Answer()
        f.btnAddUpdateDispatch.PerformClick()
        Pump()
        Assert.Empty(Messages)
        Assert.Equal("Re-delivered", CStr(Query("SELECT NOTES FROM DISPATCHED").Rows(0)(0)))
        ' Batch 6 stays at 0 because it was listed but never ticked.
        Assert.Equal({"1 1", "6 0"}, Query("SELECT REC_ID || ' ' || DISPATCH_ID FROM BATCH WHERE REC_ID IN (1, 6) ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ReDeliversANoteWithAnotherBatchInsteadOfItsOwn()
        Dim f = NewDispatch()
        SaveAcmeNote(f)
        f.btnNext.PerformClick()
        ClickCell(f.dgvDispatched, 1, 0)
        f.btnEdit.PerformClick()
        Query("INSERT INTO BATCH (REC_ID, BATCH_NO, BATCH_QTY, JOB_ID, JOB_BATCH, DISPATCH_ID, COY_ID) VALUES (6, '101/2', 2, 1, 0, 0, 1)")
        Raise(f.chkIncludeAllBatches, "OnClick", EventArgs.Empty)
        Tick(f, "101/2")
        ' Ticking the new batch adds to the note's own ticked one, which gives two.
        Assert.Equal("2 selected batches  -  1 pages", f.lblSelectedRecords.Text)
        Tick(f, "101/1")
        ' Clicking 101/1 again unticks it and leaves only 101/2.
        Assert.Equal("1 selected batches  -  1 pages", f.lblSelectedRecords.Text)
        Answer()
        f.btnAddUpdateDispatch.PerformClick()
        Pump()
        Assert.Empty(Messages)
        ' The update releases batch 1 back to 0 and assigns batch 6 to note 1.
        Assert.Equal({"1 0", "6 1"}, Query("SELECT REC_ID || ' ' || DISPATCH_ID FROM BATCH WHERE REC_ID IN (1, 6) ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ListsNotesSinceADateOrAllAndSearchesByNumber()
        Dim f = NewDispatch()
        ' This note is dated long ago, so the default since-date filter hides it.
        Query("INSERT INTO DISPATCHED (REC_ID, DEL_NO, DEL_DATE, COY_ID, METHOD) VALUES (7, 7, '2020-03-01 10:00:00', 1, 'Courier')")
        ' The ? parameter binds the current time in the same text format as the other dates.
        Query("INSERT INTO DISPATCHED (REC_ID, DEL_NO, DEL_DATE, COY_ID, METHOD) VALUES (12, 12, ?, 2, 'Our van')", Now.ToString("yyyy-MM-dd HH:mm:ss"))
        f.btnRefresh.PerformClick()
        Assert.Equal({"00012"}, f.dgvDispatched.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        ' The method list holds only "Our van", which is the method of the one note the filter
        ' shows.
        Assert.Equal({"Our van"}, f.cboMethod.Items.Cast(Of String).ToArray())
        f.chkShowAll.Checked = True
        ' With every note shown, the newest comes first.
        Assert.Equal({"00012", "00007"}, f.dgvDispatched.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        Assert.False(f.dtpDispatchedSinceDate.Visible)
        f.txtSearch.Text = "7"
        ' ChrW(13) is Enter, which runs the search. "7" matches note 7 and not 12.
        Raise(f.txtSearch, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Equal({"00007"}, f.dgvDispatched.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RecordsOneNoteForEachTickedCustomer()
        Dim f = NewDispatch()
        ' In multi-note mode, column 1 of the customer grid shows the tick boxes.
        f.chkMultiDeliveryNotes.Checked = True
        Assert.True(f.dgvCustomers.Columns(1).Visible)
        f.chkSelectAll.Checked = True
        ' Acme is unticked again by a click, which leaves False under Mono.
        f.dgvCustomers.Rows(0).Cells(1).Value = False
        f.txtNotes.Text = "Weekly run"
        f.btnAddUpdateDispatch.PerformClick()
        ' Only customer 2 stays ticked, so only one note is saved; it takes REC_ID 1 and carries
        ' the shared notes.
        Assert.Equal({"1 2 Weekly run"}, Query("SELECT REC_ID || ' ' || COY_ID || ' ' || NOTES FROM DISPATCHED").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        ' Customer 2's batch 3 is assigned to the note, while customer 1's batches stay
        ' undelivered.
        Assert.Equal({"1 0", "2 0", "3 1"}, Query("SELECT REC_ID || ' ' || DISPATCH_ID FROM BATCH WHERE REC_ID<4 ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        ' The mode switches itself off after the save.
        Assert.False(f.chkMultiDeliveryNotes.Checked)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SendsGoodsToASubcontractor()
        Dim f = NewDispatch()
        Assert.True(f.chkSubCon.Visible)
        ' Subcontract mode swaps the customer list for suppliers.
        f.chkSubCon.Checked = True
        Assert.Equal({"Coat Co"}, f.dgvCustomers.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
        PickCustomer(f, "Coat Co")
        Assert.Equal("Hull", f.txtTown.Text)
        Tick(f, "101/S")
        f.btnAddUpdateDispatch.PerformClick()
        ' A subcontract note stores COY_ID 0 and the supplier in SC_ID.
        Assert.Equal({"0 3"}, Query("SELECT COY_ID || ' ' || SC_ID FROM DISPATCHED").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        Assert.Equal(1L, Query("SELECT DISPATCH_ID FROM BATCH WHERE REC_ID=5").Rows(0)(0))
        ' Column 4 of the notes grid shows the supplier's name for such a note.
        Assert.Equal("Coat Co", f.dgvDispatched.Rows(0).Cells(4).Value)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CountsAndOpensTheNotesAttachments()
        Dim f = NewDispatch()
        SaveAcmeNote(f)
        Assert.Equal("Attachments (0)", f.btnAttachments.Text)
        ' Attachments link to the note by its ID column, not REC_ID, so the ID is read back here.
        Dim id As Long = CLng(Query("SELECT ID FROM DISPATCHED").Rows(0)(0))
        ' The count covers REFERENCE_TABLE rows with ATTCODE 'DELIVERY' and this note's ID.
        Query("INSERT INTO REFERENCE_TABLE (ATTCODE, REC_ID, REF_FILE) VALUES ('DELIVERY', ?, 'pod.pdf')", id)
        Dim closer = CloseWhenShown(GetType(frmAttachments))
        f.btnAttachments.PerformClick()
        closer.Stop()
        ' The window is told which records to show through the shared AttCode and AttRecId before
        ' it opens.
        Assert.Equal("DELIVERY", AttCode)
        Assert.Equal(id, AttRecId)
        ' The caption is counted again after the window closes, and now includes the inserted row.
        Assert.Equal("Attachments (1)", f.btnAttachments.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ShowsTheCustomerNotesPanelAndClosesIt()
        Dim f = NewDispatch()
        ' The setting is changed after the form opened, and the pick below reads it at that
        ' moment.
        ShowCustomerNotes = 1
        PickCustomer(f, "Acme Engineering")
        Assert.True(f.pnlCustomerNotes.Visible)
        Assert.Equal("Goods in at the back", f.txtCustomerNotes.Text)
        ' Clicking lblClose hides the panel.
        Raise(f.lblClose, "OnClick", EventArgs.Empty)
        Assert.False(f.pnlCustomerNotes.Visible)
        ' Without the setting, only the customer's own settings character shows it.
        ShowCustomerNotes = 0
        PickCustomer(f, "Acme Engineering")
        Assert.False(f.pnlCustomerNotes.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ACustomerOnStopIsRefusedAndTheFormReset()
        Dim f = NewDispatch()
        ' The stop flag is changed in the database, then Reset clears the form before the pick
        ' that must see the change.
        Query("UPDATE COMPANIES SET ON_STOP=1 WHERE REC_ID=2")
        f.btnReset.PerformClick()
        ' OK is set as the answer before the pick, which shows the on-stop message.
        Answer(DialogResult.OK)
        PickCustomer(f, "Brook Motors")
        Pump()
        Assert.Contains(Messages, Function(m) m.Contains("on stop"))
        Assert.Equal("", f.txtCustomer.Text)
        ' The refusal leaves no customer and no batches loaded.
        Assert.Equal(0, f.dgvBatches.Rows.Count)
        ' With WarnOnStop the user may go on.
        WarnOnStop = True
        ' With WarnOnStop on, answering Yes to the warning lets the pick go through.
        Answer(DialogResult.Yes)
        PickCustomer(f, "Brook Motors")
        Pump()
        Assert.Equal("Brook Motors", f.txtCustomer.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub HeldBatchesAreNotTickedAndSavingNeedsATickAndAReference()
        Dim f = NewDispatch()
        PickCustomer(f, "Acme Engineering")
        Answer(DialogResult.OK)
        ' Ticking the held batch shows an "on hold" message and leaves nothing ticked.
        Tick(f, "102/1")
        Pump()
        Assert.Contains(Messages, Function(m) m.Contains("on hold"))
        Assert.Equal("0 selected batches  -  1 pages", f.lblSelectedRecords.Text)
        Answer(DialogResult.OK)
        ' A save with nothing ticked is refused with a message.
        f.btnAddUpdateDispatch.PerformClick()
        Pump()
        Assert.Contains(Messages, Function(m) m.Contains("No batches selected"))
        ' Add-all ticks only the one batch that can be ticked, skipping held 102/1, so the count
        ' is 1.
        f.btnAddAllBatches.PerformClick()
        Assert.Equal("1 selected batches  -  1 pages", f.lblSelectedRecords.Text)
        ' With DelRef on, the save is refused while txtDelRef is empty, and no row is written.
        DelRef = True
        Answer(DialogResult.OK)
        f.btnAddUpdateDispatch.PerformClick()
        Pump()
        Assert.Contains(Messages, Function(m) m.Contains("delivery reference"))
        Assert.Equal(0, Query("SELECT * FROM DISPATCHED").Rows.Count)
        f.txtDelRef.Text = "ACME-DN-1"
        f.btnAddUpdateDispatch.PerformClick()
        Assert.Equal("ACME-DN-1", CStr(Query("SELECT DEL_REF FROM DISPATCHED").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NextWarnsOfAnUnprintedNoteBeforeStartingTheNext()
        Dim f = NewDispatch()
        PrintNotification = 1
        SaveAcmeNote(f)
        ' With PrintNotification on, answering No to the unprinted warning keeps the current note
        ' on the form.
        Answer(DialogResult.No)
        f.btnNext.PerformClick()
        Pump()
        Assert.Contains(Messages, Function(m) m.Contains("not printed"))
        Assert.Equal("Acme Engineering", f.txtCustomer.Text)
        Answer(DialogResult.Yes)
        ' Answering Yes clears the form and moves to the next number, 00002.
        f.btnNext.PerformClick()
        Pump()
        Assert.Equal("", f.txtCustomer.Text)
        Assert.Equal("00002", f.txtDeliveryNo.Text)
        Answer(DialogResult.Yes)
        ' Exit asks for confirmation; Yes closes and disposes the form, so no Dispose call
        ' follows.
        f.btnExit.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub TheFirstNoteAfterTheWindowOpensPrintsPageOneOfOneOnOnePage()
        Dim f = NewDispatch()
        ' The minimal template is replaced with the template in the test's build output folder,
        ' overwriting the file.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output", "DeliveryNote.dXof"), DPXOutputPath & "DeliveryNote.dXof", True)
        SaveAcmeNote(f)
        Answer()
        f.btnPrint.PerformClick()
        ' The page counter once started at 0: "Page 0 of 1" with the batches, then an empty "Page 1 of 1".
        Assert.Equal({"Page 1 of 1"}, Text.RegularExpressions.Regex.Matches(PrintedText("PDF"), "Page \d+ of \d+").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value).ToArray())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ANoteFromTheStartedProgramPrintsTheLogoOfItsOutputFolder()
        ' The start names the Output folder beside the program, which holds the shipped Logo.jpg.
        Dim m As mdiValdavia = StartProgram(beforeStart:=AddressOf AddAcmeAndBrook)
        Try
            m.btnDispatch.PerformClick()
            Pump(300)
            ' The dispatch window that the button opened is the active MDI child.
            Dim f = CType(m.ActiveMdiChild, frmDispatch)
            SaveAcmeNote(f)
            Answer()
            f.btnPrint.PerformClick()
            ' GDI+ once refused the folder's name with "\" and the note printed without its logo.
            Assert.Equal(1, PrintedImages("Valdavia"))
        Finally
            ' Quit runs in Finally so the program closes even when an assert throws.
            Quit(m)
        End Try
    End Sub
End Class
