''' <summary>Purchase orders and requisitions (frmPurchase).</summary>
Public Class frmPurchaseTests

    ''' <summary>A database with two suppliers (the second on stop), a contact and a product, the
    ''' purchase and requisition templates, and the form shown.</summary>
    Private Function NewPurchase() As frmPurchase
        Dim dir As String = NewDatabase()
        ' The usable supplier, with address, phone, e-mail and ON_STOP 0, whose details the form
        ' fills in.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF, MAIN_ADD1, MAIN_TOWN, MAIN_PHONE, MAIN_EMAIL, ON_STOP) VALUES (1, 'Acme Chemicals Ltd', 'SUPPLIER', 'ACME01', '1 Works Road', 'Sheffield', '0114 000000', 'sales@acme.example', 0)")
        ' A second supplier also matching "acme", but on stop, listed second.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF, ON_STOP) VALUES (2, 'Acme Stopped Ltd', 'SUPPLIER', 'ACST01', 1)")
        ' The contact offered as FAO, carrying its own phone and e-mail.
        Query("INSERT INTO CONTACTS (FULL_NAME, TELEPHONE, EMAIL, COY_ID, COY_TYPE) VALUES ('Jane Buyer', '0114 111111', 'jane@acme.example', 1, 'SUPPLIER')")
        ' Price 50 per 1 is the base of the totals: four units give 200.00.
        Query("INSERT INTO SUPPLIED_PRODUCTS (REC_ID, COY_ID, PRODUCT_NAME, PRODUCT_CODE, PACKAGED, PRICE, PRICE_PER, QTY_UNIT, QTY_IN_STOCK) VALUES (1, 1, 'Nickel sulphate', 'NS25', '25Kg', 50, 1, 1, 3)")
        ' VAT 20 gives 40.00 on 200.00 and a total of 240.00.
        Query("UPDATE SETTINGS SET VAT=20, PDF_TIME=200")
        DPXOutputPath = dir & "/Output/"
        ' The PDF for e-mail is written under ServerPath's Shared/ObmeRen/Output folder, created
        ' below.
        ServerPath = dir & "/"
        Directory.CreateDirectory(dir & "/Output")
        Directory.CreateDirectory(dir & "/Shared/ObmeRen/Output")
        ' Slots 7 and 12 name the purchase order and requisition templates.
        OutPutFile(7) = "PurchaseOrder.dXof"
        OutPutFile(12) = "Requisition.dXof"
        ' RECORDS(20) puts 20 lines on a page, so 21 or 25 lines need 2 pages; the text between
        ' EMAIL and "/\" becomes the mail body the e-mail test checks.
        Dim template As String = "PRINTER PORTRAIT" & vbLf & "RECORDS(20)" & vbLf & "TEXT.DOCUMENTNO" & vbLf & "X150Y010" & vbLf &
            "LIST.PRODUCTNAME[6]" & vbLf & "X010Y100" & vbLf & "WRAP.NOTES" & vbLf & "X010Y240" & vbLf & "X100Y020" & vbLf &
            "EMAIL" & vbLf & "Please find attached our order." & vbLf & "/\" & vbLf & "ENDF" & vbLf
        File.WriteAllText(dir & "/Output/PurchaseOrder.dXof", template)
        File.WriteAllText(dir & "/Output/Requisition.dXof", template)
        ' Only the purchase order is mapped to a printer, so printing one sets CurrentPrinter to
        ' "PDF".
        File.WriteAllText(dir & "/Output/Printer.inf", "PurchaseOrder=PDF" & vbLf & "END" & vbLf)
        ' Shared globals reset: with Login False no rights are checked until a test sets it.
        User = "" : Login = False : CanPDFAttach = 1
        Dim f As New frmPurchase
        f.Show()
        Return f
    End Function

    ''' <summary>Raises a control's event the way Windows Forms does, through its On... method.</summary>
    Private Sub Raise(ByVal c As Control, ByVal onEvent As String, Optional ByVal e As EventArgs = Nothing)
        ' When e is omitted, EventArgs.Empty is passed; an onEvent name with no matching method
        ' leaves GetMethod returning Nothing, so Invoke fails.
        c.GetType().GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Cancels each dialog of this type as soon as it shows, until stopped.</summary>
    Private Function CloseWhenShown(ByVal dialog As Type) As Timer
        ' Every 50 ms the timer sets a Cancel result on each visible form of the given type, which
        ' closes a modal dialog and lets the test go on.
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    ' ToList takes a copy, so a form closing during the loop does
                                    ' not change the collection being walked.
                                    For Each m As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If m.GetType() Is dialog AndAlso m.Visible Then m.DialogResult = DialogResult.Cancel
                                    Next
                                End Sub
        closer.Start()
        Return closer
    End Function

    ''' <summary>Types into a lookup box, leaves it and clicks the given entry of the list.</summary>
    Private Sub Pick(ByVal f As frmPurchase, ByVal box As TextBox, ByVal typed As String, ByVal entry As Integer)
        ' The focus events run in the order a user would cause them; leaving the box with text is
        ' what fills lstRecList.
        Raise(box, "OnGotFocus")
        box.Text = typed
        Raise(box, "OnLostFocus")
        ' entry indexes the filled list, so 0 is the first match and 1 the second.
        f.lstRecList.SelectedIndex = entry
        Raise(f.lstRecList, "OnClick")
    End Sub

    ''' <summary>Supplier, FAO and one product line of qty, added.</summary>
    Private Sub AddLine(ByVal f As frmPurchase, ByVal qty As String)
        ' The supplier is picked only while empty, so repeated calls add lines for one supplier.
        If f.txtSupplier.Text = "" Then Pick(f, f.txtSupplier, "acme", 0)
        Pick(f, f.txtItemLine, "nick", 0)
        f.txtQty.Text = qty
        f.btnAddItem.PerformClick()
    End Sub

    ''' <summary>Lists the orders of every date and opens the first.</summary>
    Private Sub Reopen(ByVal f As frmPurchase)
        ' Tab 1 is the order list; showing all dates keeps older orders in it.
        f.tabPurcahsing.SelectedIndex = 1
        f.chkShowAll.Checked = True
        ' A current cell and a cell click select row 0 before the edit button opens it.
        f.dgvOrderList.CurrentCell = f.dgvOrderList.Rows(0).Cells(0)
        Raise(f.dgvOrderList, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
        f.btnEditPurchase.PerformClick()
    End Sub

    <Fact>
    Public Sub FindingASupplierShowsItsAccountAndContacts()
        Dim f = NewPurchase()
        Pick(f, f.txtSupplier, "acme", 0)
        ' Both matches are listed, the stopped one as well.
        Assert.Equal({"Acme Chemicals Ltd", "Acme Stopped Ltd"}, f.lstRecList.Items.Cast(Of String).ToArray())
        Assert.Equal("ACME01", f.txtAccNo.Text)
        Assert.Equal("sales@acme.example", f.txtEmail.Text)
        Assert.Contains("Sheffield", f.txtAddress.Text)
        Assert.False(f.lblOnStop.Visible)
        f.cboFAO.Text = "Jane Buyer"
        ' Choosing the contact replaces the supplier's e-mail with the contact's.
        Assert.Equal("jane@acme.example", f.txtEmail.Text)
        ' Picking a product keeps the FAO and its details.
        Pick(f, f.txtItemLine, "nick", 0)
        Assert.Equal("Jane Buyer", f.cboFAO.Text)
        ' The contact's phone stays after the product is picked.
        Assert.Equal("0114 111111", f.txtPhone.Text)
        f.btnExit.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub EditingTheSupplierNeedsTheRight()
        Dim f = NewPurchase()
        Pick(f, f.txtSupplier, "acme", 0)
        ' Login True turns on the rights check; AddCompanyTo is cleared so the assert below can
        ' tell whether the company form was requested.
        Login = True : LoginAuth = New String("1"c, 16) & "0" : AddCompanyTo = ""
        Answer(DialogResult.OK)
        Raise(f.txtSupplier, "OnDoubleClick")
        Pump()
        Assert.Contains(Messages, Function(m) m.Contains("permission"))
        ' AddCompanyTo stays empty, so no edit of the company was started.
        Assert.Equal("", AddCompanyTo)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnAccountOnStopIsRefusedAndTheFormReset()
        Dim f = NewPurchase()
        Answer(DialogResult.OK)
        ' Entry 1 is the supplier on stop.
        Pick(f, f.txtSupplier, "acme", 1)
        Pump()
        Assert.Contains(Messages, Function(m) m.Contains("on-stop"))
        Assert.Equal("", f.txtSupplier.Text)
        ' The refused supplier's account number is cleared with its name.
        Assert.Equal("", f.txtAccNo.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub RaisingAnOrderSavesHeaderLinesTotalsAndTheNewPrice()
        Dim f = NewPurchase()
        ' The first order of an empty database is numbered 00001.
        Assert.Equal("00001", f.txtOrderNo.Text)
        Assert.Equal("20.0", f.txtVatRate.Text)
        AddLine(f, "4")
        Assert.Equal("200.00", f.txtOrderValue.Text)
        Assert.Equal("40.00", f.txtVAT.Text)
        Assert.Equal("240.00", f.txtTotal.Text)
        ' One line fits one page of 20.
        Assert.Equal("1 item lines on 1 page(s)", f.lblOrderLines.Text)
        ' A second line at a new price, whose update of the product is accepted.
        Pick(f, f.txtItemLine, "nick", 0)
        f.txtQty.Text = "2"
        f.txtPrice.Text = "55"
        Answer(DialogResult.Yes)
        ' Answering Yes to the price change writes 55 to the product.
        f.btnAddItem.PerformClick()
        Assert.Equal(55D, CDec(Query("SELECT PRICE FROM SUPPLIED_PRODUCTS WHERE REC_ID=1").Rows(0)(0)))
        f.txtOrderRef.Text = "DR-77"
        f.dtpDateReq.Value = #1/5/2027#
        f.btnSave.PerformClick()
        Dim o = Query("SELECT REC_ID, ORDER_TYPE, COY_ID, ORDER_VALUE, ORDER_NO FROM ORDERS").Rows(0)
        ' Order value is 4 × 50 + 2 × 55 = 310, and the order reference is stored as ORDER_NO.
        Assert.Equal({"1", "PURCHASE", "1", "310", "DR-77"}, o.ItemArray.Select(Function(v) CStr(v)).ToArray())
        Assert.Equal(#1/5/2027#, CDate(Query("SELECT DATE_REQ FROM ORDERS").Rows(0)(0)))
        Assert.Equal(2, Query("SELECT * FROM ORDERED_ITEMS WHERE ORDER_ID=1").Rows.Count)
        ' Saving stamps the supplier's LAST_ORDER.
        Assert.NotEqual(DBNull.Value, Query("SELECT LAST_ORDER FROM COMPANIES WHERE REC_ID=1").Rows(0)(0))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SavingIsRefusedOnStopOrWithoutLines()
        Dim f = NewPurchase()
        Answer(DialogResult.OK)
        f.btnSave.PerformClick()
        Pump()
        ' Saving with no lines is refused.
        Assert.Contains(Messages, Function(m) m.Contains("Nothing to purchase"))
        Answer(DialogResult.OK)
        f.btnAddItem.PerformClick()
        Pump()
        ' Adding a line before a supplier is chosen is refused.
        Assert.Contains(Messages, Function(m) m.Contains("select a supplier"))
        Assert.Equal(0, Query("SELECT * FROM ORDERS").Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ARequisitionAndAPurchaseOrderTakeTheirOwnNumbers()
        Dim f = NewPurchase()
        f.cboOrderType.Text = "REQUISITION"
        ' The requisition type shows as "R".
        Assert.Equal("R", f.lblType.Text)
        AddLine(f, "1")
        f.btnResetPurchase.PerformClick()
        ' The number moves to 00002, so the requisition already holds number 1.
        Assert.Equal("00002", f.txtOrderNo.Text)
        f.cboOrderType.Text = "PURCHASE"
        AddLine(f, "3")
        ' Both rows exist though Save was never clicked, so adding a line writes the order.
        Assert.Equal({"1 REQUISITION", "2 PURCHASE"}, Query("SELECT REC_ID || ' ' || ORDER_TYPE FROM ORDERS ORDER BY REC_ID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        ' Reset cleared the requisition's line, leaving only the purchase line.
        Assert.Equal(1, f.dgvItemLines.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OrdersAreListedSearchedAndReopened()
        Dim f = NewPurchase()
        Query("INSERT INTO ORDERS (REC_ID, ORDER_NO, ORDER_DATE, ORDER_TYPE, COY_ID, ORDER_VALUE, VAT, DATE_REQ) VALUES (7, 'DR-7', '2020-03-01 10:00:00', 'PURCHASE', 1, 100, 20, '2027-01-05 00:00:00')")
        ' A requisition, so the purchase filter must hide it.
        Query("INSERT INTO ORDERS (REC_ID, ORDER_DATE, ORDER_TYPE, COY_ID, ORDER_VALUE, VAT) VALUES (8, '2020-03-02 10:00:00', 'REQUISITION', 1, 0, 20)")
        Query("INSERT INTO ORDERED_ITEMS (ORDER_ID, ITEM_LINE, ITEM_QTY, UNIT_QTY, PRICE, PRICE_PER) VALUES (7, 'Anode bags', 2, 1, 50, 1)")
        f.tabPurcahsing.SelectedIndex = 1
        f.chkShowAll.Checked = True
        Assert.Equal(2, f.dgvOrderList.Rows.Count)
        f.radPurchase.PerformClick()
        Assert.Equal(1, f.dgvOrderList.Rows.Count)
        f.txtSearch.Text = "7"
        f.btnSearch.PerformClick()
        ' The list shows REC_ID 7 padded to five digits, not the reference "DR-7".
        Assert.Equal("00007", f.dgvOrderList.Rows(0).Cells(0).Value)
        Reopen(f)
        Assert.Equal("00007", f.txtOrderNo.Text)
        Assert.Equal("DR-7", f.txtOrderRef.Text)
        Assert.Equal("Acme Chemicals Ltd", f.txtSupplier.Text)
        Assert.Equal(#1/5/2027#, f.dtpDateReq.Value.Date)
        Assert.Equal("Anode bags", f.dgvItemLines.Rows(0).Cells(1).Value)
        ' Opening an order returns to the first tab.
        Assert.Equal(0, f.tabPurcahsing.SelectedIndex)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnOrderIsMarkedReceived()
        Dim f = NewPurchase()
        AddLine(f, "1")
        Reopen(f)
        f.btnRec.PerformClick()
        ' The received date becomes editable after btnRec and is saved by the same Save button.
        f.dtpRec.Value = #2/3/2027#
        f.btnSave.PerformClick()
        Assert.Equal(#2/3/2027#, CDate(Query("SELECT DATE_REC FROM ORDERS").Rows(0)(0)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnOrderIsCancelledOnlyWhenConfirmed()
        Dim f = NewPurchase()
        AddLine(f, "1")
        Reopen(f)
        Answer(DialogResult.No)
        f.btnDelete.PerformClick()
        ' No leaves the order type unchanged.
        Assert.Equal("PURCHASE", CStr(Query("SELECT ORDER_TYPE FROM ORDERS").Rows(0)(0)))
        Answer(DialogResult.Yes)
        f.btnDelete.PerformClick()
        ' Yes keeps the row but sets its type to CANCELLED.
        Assert.Equal("CANCELLED", CStr(Query("SELECT ORDER_TYPE FROM ORDERS").Rows(0)(0)))
        ' The form then resets for a new order numbered 00002.
        Assert.Equal("00002", f.txtOrderNo.Text)
        Assert.Equal("", f.txtSupplier.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PrintingSendsTheOrderToThePrinterOfItsTemplate()
        Dim f = NewPurchase()
        For i As Integer = 1 To 25
            AddLine(f, "1")
        Next
        ' 25 lines at 20 per page need 2 pages.
        Assert.Equal("25 item lines on 2 page(s)", f.lblOrderLines.Text)
        f.btnSave.PerformClick()
        Answer()
        f.btnPrint.PerformClick()
        Pump()
        Assert.Empty(Messages)
        ' The printer comes from the template's mapping in Printer.inf.
        Assert.Equal("PDF", CurrentPrinter)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub EmailingWritesTheOrderAsAFileAndOpensTheMail()
        Dim f = NewPurchase()
        ' 21 lines, one more than a page holds, so the file must show 2 pages.
        For i As Integer = 1 To 21
            AddLine(f, "1")
        Next
        f.btnSave.PerformClick()
        Assert.True(f.btnEmailPDF.Enabled)
        ' The e-mail dialog is modal, so it is cancelled by the timer or the click would never
        ' return.
        Dim closer = CloseWhenShown(GetType(frmEmail))
        f.btnEmailPDF.PerformClick()
        ' The long pump gives the PDF time to be written before it is read.
        Pump(1500)
        closer.Stop()
        ' The file is named after the template and the order number 00001.
        Dim pdf As String = ServerPath & "Shared/ObmeRen/Output/PurchaseOrder00001.pdf"
        Assert.Contains("%%Pages: 2", File.ReadAllText(pdf))
        ' The supplier's main e-mail is used, since no contact was chosen.
        Assert.Equal("sales@acme.example", EmailToAddress)
        ' The body is the template's EMAIL text, ending in CRLF.
        Assert.Equal("Please find attached our order." & vbCrLf, EmailMsg)
        Assert.False(f.pnlAttachPDF.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AttachmentsAreCountedForThePurchaseOrder()
        Dim f = NewPurchase()
        AddLine(f, "1")
        f.btnSave.PerformClick()
        ' Attachments key on the order's ID column, not its REC_ID.
        Dim id As Long = CLng(Query("SELECT ID FROM ORDERS").Rows(0)(0))
        Query("INSERT INTO REFERENCE_TABLE (ATTCODE, REC_ID, REF_FILE) VALUES ('PO', ?, 'quote.pdf')", id)
        Reopen(f)
        ' Reopening counts the one reference row.
        Assert.Equal("Attachments (1)", f.btnAttachments.Text)
        Assert.True(f.btnAttachments.Enabled)
        Dim closer = CloseWhenShown(GetType(frmAttachments))
        f.btnAttachments.PerformClick()
        closer.Stop()
        ' The button passes the attachment code and order ID through these globals before showing
        ' the dialog.
        Assert.Equal("PO", AttCode)
        Assert.Equal(id, AttRecId)
        Assert.Equal("Attachments (1)", f.btnAttachments.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ARequisitionIsSavedAndReopened()
        Dim f = NewPurchase()
        f.cboOrderType.Text = "REQUISITION"
        AddLine(f, "2")
        f.btnSave.PerformClick()
        Reopen(f)
        Assert.Equal("REQUISITION", f.cboOrderType.Text)
        Assert.Equal(1, f.dgvItemLines.Rows.Count)
        ' A requisition leaves AttRecId at 0.
        Assert.Equal(0, AttRecId)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DoubleClickingTheSupplierOpensItForEditing()
        ' The supplier's ID (2) is not its REC_ID (1), which is the customer's ID.
        Dim m As mdiValdavia = StartProgram(beforeStart:=Sub() Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE, ACC_REF, ON_STOP) VALUES (1, 'Acme Plating', 'CUSTOMER', 'ACPL01', 0), (1, 'Bright Dip Ltd', 'SUPPLIER', 'BRIG01', 0)"))
        ' Finally quits the program even when an assert fails, so the next test starts without it.
        Try
            m.btnPurchase.PerformClick()
            Dim f = CType(m.ActiveMdiChild, frmPurchase)
            Pick(f, f.txtSupplier, "bright", 0)
            Raise(f.txtSupplier, "OnDoubleClick")
            Pump()
            Dim c = CType(m.ActiveMdiChild, frmCompany)
            ' The company form shows the supplier picked, not the customer sharing REC_ID 1.
            Assert.Equal("Bright Dip Ltd|BRIG01", c.txtCompanyName.Text & "|" & c.txtAccNo.Text)
        Finally
            Quit(m)
            DlbClkCustomer = 0 ' as frmCompany's save leaves it; later tests open frmCompany
        End Try
    End Sub
End Class
