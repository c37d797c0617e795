''' <summary>The stock and supplied products window's jobs (frmStockSupplies).</summary>
Public Class frmStockSuppliesTests

    ''' <summary>A supplier with one product, 4 in stock, and a department to book stock out to.</summary>
    Private Function OpenWithProduct(Optional ByVal seed As String = "") As frmStockSupplies
        ' Each open starts from a new database and sets User to "ANNE", the name the booking tests
        ' later expect in the USERNAME column of STOCK_TRANSACTIONS.
        NewDatabase()
        User = "ANNE"
        ' Product 42 below belongs to company 7 and has QTY_IN_STOCK 4. The tests' expected totals
        ' start from that 4: booking 3 in gives 7, and booking 2 out gives 2.
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE) VALUES (7, 'ACME CHEMICALS', 'SUPPLIER')")
        Query("INSERT INTO SUPPLIED_PRODUCTS (REC_ID, COY_ID, PRODUCT_NAME, PRODUCT_CODE, PRODUCT_TYPE, PACKAGED, PRICE, PRICE_PER, " &
              "QTY_UNIT, MIN_STOCK_LEVEL, QTY_IN_STOCK, STORE_NAME, HIDE, LAST_PRICE, LAST_PRICED) VALUES " &
              "(42, 7, 'NICKEL SULPHATE', 'NS1', 'GENERAL CHEMICAL', '25KG', 12, 1, 25, 2, 4, 'STORE A', 0, 12, '2025-01-01 00:00:00')")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT, NOTES) VALUES (1, 'PLATING', 'LINE 1')")
        ' The extra statement runs after the base rows and before the form is created, so the
        ' form's first load already sees it. An empty seed adds nothing.
        If seed <> "" Then Query(seed)
        Dim f As New frmStockSupplies
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>Raises a control's event as the user's mouse or keyboard would (OnCellClick, OnClick, OnGotFocus).</summary>
    Private Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' The lookup needs the exact parameter type, so e's runtime type selects the overload.
        ' Protected On... methods are non-public instance members, which is why these binding
        ' flags are used. A misspelt method name gives Nothing, and the Invoke on the next line
        ' then throws.
        Dim m = c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing)
        m.Invoke(c, {e})
    End Sub

    Private Sub ClickCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal col As Integer)
        ' The current cell is set as well as raising the click, as a real click would do both. The
        ' event args take the column first, then the row.
        grid.CurrentCell = grid.Rows(row).Cells(col)
        Raise(grid, "OnCellClick", New DataGridViewCellEventArgs(col, row))
    End Sub

    Private Function Value(ByVal sql As String) As Object
        ' Returns column 0 of row 0, so the query must return at least one row.
        Return Query(sql).Rows(0)(0)
    End Function

    ''' <summary>The first row's values joined with "|".</summary>
    Private Function Row(ByVal sql As String) As String
        Return String.Join("|", Query(sql).Rows(0).ItemArray)
    End Function

    ''' <summary>
    ''' In every test, column 2 of a grid is the cell clicked to pick a row. In the stock grid it
    ''' holds the product name.
    ''' </summary>
    <Fact>
    Public Sub StockListFiltersByProductType()
        Dim f = OpenWithProduct("INSERT INTO SUPPLIED_PRODUCTS (REC_ID, COY_ID, PRODUCT_NAME, PRODUCT_TYPE, PRICE_PER, QTY_UNIT, HIDE) VALUES (43, 7, 'GLOVES', 'PPE', 1, 1, 0)")
        ' Both products are listed at first. Setting only the type box's text then narrows the
        ' grid to the single PPE product.
        Assert.Equal(2, f.dgvStockLevel.Rows.Count)
        f.cboTypeOfProduct.Text = "PPE"
        Assert.Equal(1, f.dgvStockLevel.Rows.Count)
        Assert.Equal("GLOVES", f.dgvStockLevel.Rows(0).Cells(2).Value)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SelectingAProductShowsItsStockAndDataDocuments()
        Dim f = OpenWithProduct("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, PART_ID) VALUES ('PRODUCT DATA', 'sds.pdf', 'Specs\', 'SDS', 42)")
        ClickCell(f.dgvStockLevel, 0, 2)
        ' The item box joins the name, code and packaging with single spaces.
        Assert.Equal("NICKEL SULPHATE NS1 25KG", f.txtStockItem.Text)
        Assert.Equal("4", f.txtStockQty.Text)
        Assert.True(f.pnlDocuments.Visible)
        ' The seeded PRODUCT DATA row is tied to the product through PART_ID 42, which is why it
        ' appears once product 42 is selected.
        Assert.Equal("sds.pdf", f.dgvAttachedDocuments.Rows(0).Cells(2).Value)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BookStockInByHand()
        Dim f = OpenWithProduct()
        ClickCell(f.dgvStockLevel, 0, 2)
        f.btnAddNewStock.PerformClick()
        f.txtQtyInOut.Text = "3"
        f.txtBatchNo.Text = "B1"
        f.txtCert.Text = "C1"
        Answer()
        f.btnAmendStock.PerformClick()
        ' 4 already in stock plus the 3 booked in gives 7.
        Assert.Equal(7.0, CDbl(Value("SELECT QTY_IN_STOCK FROM SUPPLIED_PRODUCTS")))
        ' A booking in writes one transaction in which QTY_IN_STOCK starts equal to QTY_IN. That
        ' is the amount left in the batch for later booking out.
        Assert.Equal("B1|3|3|ANNE|C1", Row("SELECT BATCH_NO, QTY_IN, QTY_IN_STOCK, USERNAME, CERTIFICATE FROM STOCK_TRANSACTIONS"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BookStockOutToADepartmentDrawsDownTheBatch()
        Dim f = OpenWithProduct("INSERT INTO STOCK_TRANSACTIONS (PRODUCT_ID, BATCH_NO, QTY_IN, QTY_IN_STOCK) VALUES (42, 'B1', 3, 3)")
        ClickCell(f.dgvStockLevel, 0, 2)
        ClickCell(f.dgvStockLevel, 0, 2)   ' the batch is chosen again on a second click
        f.btnRemoveStock.PerformClick()
        ' The batch's remaining quantity of 3 is shown once booking out is chosen.
        Assert.Equal("3", f.txtBatchQty.Text)
        f.txtQtyInOut.Text = "2"
        f.cboDept.Text = "PLATING LINE 1"
        Answer()
        f.btnAmendStock.PerformClick()
        Assert.Empty(Messages)
        ' The product total falls from 4 to 2.
        Assert.Equal(2.0, CDbl(Value("SELECT QTY_IN_STOCK FROM SUPPLIED_PRODUCTS")))
        ' Batch B1 is drawn down from 3 to 1, on the same row that booked it in.
        Assert.Equal(1.0, CDbl(Value("SELECT QTY_IN_STOCK FROM STOCK_TRANSACTIONS WHERE BATCH_NO='B1' AND QTY_IN=3")))
        ' The out transaction stores QTY_OUT 2 and DEPT_ID 1, resolved from the department text.
        Assert.Equal("2|1", Row("SELECT QTY_OUT, DEPT_ID FROM STOCK_TRANSACTIONS WHERE QTY_OUT>0"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BookOutRefusesTooMuchNoBatchOrAnUnknownDepartment()
        ' There are two batches: B1 with 3 left and B2 with 1 left.
        Dim f = OpenWithProduct("INSERT INTO STOCK_TRANSACTIONS (PRODUCT_ID, BATCH_NO, QTY_IN, QTY_IN_STOCK) VALUES (42, 'B1', 3, 3), (42, 'B2', 1, 1)")
        ClickCell(f.dgvStockLevel, 0, 2)
        f.btnRemoveStock.PerformClick()
        f.cboDept.Text = "PLATING LINE 1"
        f.txtQtyInOut.Text = "1"
        Answer()
        ' No batch has been picked yet, so the first save is refused.
        f.btnAmendStock.PerformClick()
        f.cboBatchNo.Text = "B2"
        f.txtQtyInOut.Text = "2"
        ' B2 holds only 1, so a request for 2 is refused.
        f.btnAmendStock.PerformClick()
        f.txtQtyInOut.Text = "1"
        f.cboDept.Text = "STORES"
        ' "STORES" matches no department, so the third save is refused too.
        f.btnAmendStock.PerformClick()
        Assert.Equal({"You must select a batch no.!", "You must enter a qty less then the batch qty!", "Department not recognised!"}, Messages)
        ' None of the three refused saves wrote an out transaction.
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM STOCK_TRANSACTIONS WHERE QTY_OUT>0")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AfterAnUnknownDepartmentTheListStillOffersTheDepartments()
        Dim f = OpenWithProduct()
        ClickCell(f.dgvStockLevel, 0, 2)
        f.btnRemoveStock.PerformClick()
        f.txtQtyInOut.Text = "1"
        f.cboDept.Text = "STORES"
        Answer()
        f.btnAmendStock.PerformClick()
        Assert.Equal({"Department not recognised!"}, Messages)
        f.cboDept.SelectedIndex = 0
        f.btnAmendStock.PerformClick()
        Assert.Equal("1|1", Row("SELECT QTY_OUT, DEPT_ID FROM STOCK_TRANSACTIONS WHERE QTY_OUT>0"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SaveTheEditedStockGrid()
        Dim f = OpenWithProduct()
        ClickCell(f.dgvStockLevel, 0, 2)
        ' Cells 10 and 14 map to MIN_STOCK_LEVEL and NOTES. The expected row shows that saving the
        ' grid leaves QTY_IN_STOCK at 4.
        f.dgvStockLevel.Rows(0).Cells(10).Value = 9
        f.dgvStockLevel.Rows(0).Cells(14).Value = "KEEP DRY"
        Answer(DialogResult.Yes)
        f.btnSaveStock.PerformClick()
        Assert.Equal("9|KEEP DRY|4", Row("SELECT MIN_STOCK_LEVEL, NOTES, QTY_IN_STOCK FROM SUPPLIED_PRODUCTS"))
        f.Dispose()
    End Sub

    ''' <summary>PO 5 orders 10 of the product, 4 of them already booked in.</summary>
    Private Function OpenOnOrder() As frmStockSupplies
        ' This first form is disposed at once. It is used only so that the database, supplier and
        ' order exist before the order line is added.
        Dim f = OpenWithProduct("INSERT INTO ORDERS (REC_ID, ORDER_DATE, ORDER_TYPE, COY_ID) VALUES (5, '2026-01-05 00:00:00', 'PURCHASE', 7)")
        f.Dispose()
        ' 10 are ordered and STOCKED is 4, so 6 are outstanding. That is the 6 checked in the
        ' booking test.
        Query("INSERT INTO ORDERED_ITEMS (ORDER_ID, PRODUCT_ID, ITEM_LINE, ITEM_QTY, UNIT_QTY, STOCKED) VALUES (5, 42, 'NICKEL', 10, 25, 4)")
        ' A new form is opened so that its load sees the order line just inserted.
        f = New frmStockSupplies
        f.Show()
        ' The tab is switched and pumped before the first unbooked order is clicked.
        f.tabStockSupplies.SelectedTab = f.tabAddPurchasedStock
        Pump()
        ClickCell(f.dgvUnbookedIn, 0, 2)
        Return f
    End Function

    <Fact>
    Public Sub BookInPurchasedStockAgainstAPO()
        Dim f = OpenOnOrder()
        ' The order number is shown zero-padded to five digits, so 5 becomes "00005".
        Assert.Equal("00005", f.txtPurchaseOrder.Text)
        Assert.Equal(6.0, CDbl(f.dgvOrderedItems.Rows(0).Cells(8).Value))
        f.dgvOrderedItems.Rows(0).Cells(0).Value = True   ' a ticked cell, as Mono gives it
        f.dgvOrderedItems.Rows(0).Cells(11).Value = "B9"
        f.txtDeliveryNoteNo.Text = "DN-77"
        Answer()
        ' Booking the 6 outstanding makes stock 4+6=10 and STOCKED 4+6=10. The delivery note goes
        ' into the transaction's DELIVERY and into ORDERS.ORDER_NO, and the fully booked order
        ' leaves the unbooked list.
        f.btnAddStock.PerformClick()
        Assert.Empty(Messages)
        Assert.Equal(10.0, CDbl(Value("SELECT QTY_IN_STOCK FROM SUPPLIED_PRODUCTS")))
        Assert.Equal(10.0, CDbl(Value("SELECT STOCKED FROM ORDERED_ITEMS")))
        Assert.Equal("B9|6|DN-77", Row("SELECT BATCH_NO, QTY_IN, DELIVERY FROM STOCK_TRANSACTIONS"))
        Assert.Equal("DN-77", Value("SELECT ORDER_NO FROM ORDERS"))
        Assert.Equal(0, f.dgvUnbookedIn.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TheNewestOrderLineShowsTheTransactionThatBookedItIn()
        Dim f = OpenOnOrder()
        ' Transaction 3, by ANNE, has ORDER_ITEM_ID 1. Transaction 4, by BEN, is newer but has
        ' ORDER_ITEM_ID 0. The label naming ANNE shows it follows the order line's transaction,
        ' not simply the latest one.
        Query("INSERT INTO STOCK_TRANSACTIONS (ID, STOCK_DATE, PRODUCT_ID, QTY_IN, USERNAME, ORDER_ITEM_ID) VALUES (3, '2026-01-07 00:00:00', 42, 4, 'ANNE', 1), (4, '2026-02-01 00:00:00', 42, 1, 'BEN', 0)")
        f.tabStockSupplies.SelectedTab = f.tabProductStock
        ClickCell(f.dgvStockLevel, 0, 2)
        Assert.Contains(" by ANNE", f.lblReOrder.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BookingMoreThanIsOutstandingWarnsAndNoStopsIt()
        Dim f = OpenOnOrder()
        ' Stock All fills in the outstanding amount. The 7 typed next is more than the 6
        ' outstanding.
        f.btnStockAll.PerformClick()
        f.dgvOrderedItems.Rows(0).Cells(8).Value = 7
        f.txtDeliveryNoteNo.Text = "DN-77"
        ' Answering No to the warning stops the booking, so no transaction is written.
        Answer(DialogResult.No)
        f.btnAddStock.PerformClick()
        Assert.Contains(Messages, Function(m) m.StartsWith("Line item 1 book in value is greater"))
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM STOCK_TRANSACTIONS")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TransactionHistoryByProductAndDirection()
        ' Dates are built from Now so both rows stay recent whenever the test runs. The first row
        ' is 5 in; the second is 2 out to department 1.
        Dim f = OpenWithProduct("INSERT INTO STOCK_TRANSACTIONS (STOCK_DATE, PRODUCT_ID, QTY_IN, QTY_OUT, DEPT_ID) VALUES " &
                                "('" & Now.AddDays(-2).ToString("yyyy-MM-dd HH:mm:ss") & "', 42, 5, 0, 0), ('" & Now.AddDays(-1).ToString("yyyy-MM-dd HH:mm:ss") & "', 42, 0, 2, 1)")
        f.tabStockSupplies.SelectedTab = f.tabStockTransactions
        f.cboStockItem.SelectedIndex = 1
        Assert.Equal(2, f.dgvStockTransactions.Rows.Count)
        f.radStockOut.PerformClick()
        ' Choosing Stock Out leaves only the out row.
        Assert.Equal(1, f.dgvStockTransactions.Rows.Count)
        ' Column 10 shows the department as DEPT and NOTES joined.
        Assert.Equal("PLATING LINE 1", f.dgvStockTransactions.Rows(0).Cells(10).Value)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddEditAndDeleteASuppliedProduct()
        Dim f = OpenWithProduct()
        f.tabStockSupplies.SelectedTab = f.tabAddEditProducts
        f.txtSupplier.Text = "ACME CHEMICALS"
        f.txtProductName.Text = "GLOVES"
        f.cboProductType.Text = "PPE"
        f.txtPrice.Text = "3.50"
        ' A total typed key by key, not a whole number of packs, stays as typed.
        f.txtQtyUnit.Text = "3"
        ' Each value is set and then followed by a key-up, as typing "1" and then "0" would be.
        For Each typed As String In {"1", "10"}
            f.txtTotalStock.Text = typed
            Raise(f.txtTotalStock, "OnKeyUp", New KeyEventArgs(Keys.D0))
        Next
        Assert.Equal("10", f.txtTotalStock.Text)
        ' The initial stock is the total divided by the unit quantity: 10/3 is about 3.333333,
        ' compared to six decimal places.
        Assert.Equal(10 / 3, Val(f.txtInitialStock.Text), 6)
        Answer(DialogResult.No)
        f.btnSaveProduct.PerformClick()
        ' The supplier text resolves to COY_ID 7, and "3.50" is stored as 3.5. The new product
        ' takes REC_ID 43, next after 42.
        Assert.Equal("7|PPE|3.5", Row("SELECT COY_ID, PRODUCT_TYPE, PRICE FROM SUPPLIED_PRODUCTS WHERE REC_ID=43"))

        f.tabStockSupplies.SelectedTab = f.tabProductStock
        ClickCell(f.dgvStockLevel, 0, 2)
        f.btnEditProduct.PerformClick()
        Assert.Equal("GLOVES", f.txtProductName.Text)
        f.txtPrice.Text = "4.00"
        f.btnSaveProduct.PerformClick()
        ' Changing the price moves the old 3.5 into LAST_PRICE.
        Assert.Equal("4|3.5", Row("SELECT PRICE, LAST_PRICE FROM SUPPLIED_PRODUCTS WHERE REC_ID=43"))

        f.tabStockSupplies.SelectedTab = f.tabProductStock
        ClickCell(f.dgvStockLevel, 0, 2)
        f.btnEditProduct.PerformClick()
        Answer(DialogResult.Yes)
        f.btnDeleteProduct.PerformClick()
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM SUPPLIED_PRODUCTS WHERE REC_ID=43")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AChemicalReferenceDeletedThenTickedAgainIsMadeAnew()
        Dim f = OpenWithProduct("INSERT INTO REFERENCE_TABLE (ID, REF_TYPE, REF_NAME, PART_ID) VALUES (5, 'CHEMICAL', 'NICKEL SULPHATE', 42)")
        ClickCell(f.dgvStockLevel, 0, 2)
        f.btnEditProduct.PerformClick()
        Assert.True(f.chkChemical.Checked)
        Answer(DialogResult.Yes)
        ' Unticking with a Yes answer deletes the chemical reference at once, before any save.
        f.chkChemical.Checked = False
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM REFERENCE_TABLE")))
        f.chkChemical.Checked = True
        Answer()
        ' Ticking again and saving creates a new reference with the product's name and PART_ID 42.
        f.btnSaveProduct.PerformClick()
        Assert.Equal("CHEMICAL|NICKEL SULPHATE|42", Row("SELECT REF_TYPE, REF_NAME, PART_ID FROM REFERENCE_TABLE"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SavingAProductNeedsAKnownSupplier()
        Dim f = OpenWithProduct()
        f.tabStockSupplies.SelectedTab = f.tabAddEditProducts
        f.txtSupplier.Text = "NOBODY LTD"
        f.txtProductName.Text = "GLOVES"
        Answer()
        ' "NOBODY LTD" matches no company, so the save is refused and the count stays at 1.
        f.btnSaveProduct.PerformClick()
        Assert.Contains(Messages, Function(m) m.StartsWith("Can not find this supplier"))
        Assert.Equal(1L, CLng(Value("SELECT COUNT(*) FROM SUPPLIED_PRODUCTS")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ReachCompositionLinksAndRemovesAChemical()
        Dim f = OpenWithProduct("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME, REF_TEXT, REF_FILE) VALUES ('CHEMICAL', 'NICKEL SULPHATE HEXAHYDRATE', '232-104-9', '10101-97-0')")
        ClickCell(f.dgvStockLevel, 0, 2)
        f.btnEditProduct.PerformClick()
        ' The got-focus event is raised before typing so the lookup list responds. The lowercase
        ' "nick" still finds the uppercase chemical.
        Raise(f.txtChemical, "OnGotFocus", EventArgs.Empty)
        f.txtChemical.Text = "nick"
        f.lstRecList.SelectedIndex = 0
        Raise(f.lstRecList, "OnClick", EventArgs.Empty)
        ' The CAS box is filled from the chosen reference's REF_FILE.
        Assert.Equal("10101-97-0", f.txtCAS.Text)
        f.txtLinkNotes.Text = "98 PCT"
        f.btnAddtoProduct.PerformClick()
        ' The link records the product as REC1_ID, with the typed notes.
        Assert.Equal("42|98 PCT", Row("SELECT REC1_ID, NOTES FROM LINK_TABLE WHERE LINK_TYPE='REACH'"))
        ' Column 4 of the chemical grid shows the reference's REF_TEXT.
        Assert.Equal("232-104-9", f.dgvChemical.Rows(0).Cells(4).Value)

        ClickCell(f.dgvChemical, 0, 3)
        Answer(DialogResult.Yes)
        ' Removing the clicked chemical row, confirmed with Yes, deletes its LINK_TABLE row.
        f.btmRemove.PerformClick()
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM LINK_TABLE")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ProductDataDocumentIsEditedAndDeleted()
        Dim f = OpenWithProduct("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, PART_ID) VALUES ('PRODUCT DATA', 'sds.pdf', 'Specs\', 'SDS', 42)")
        ClickCell(f.dgvStockLevel, 0, 2)
        ClickCell(f.dgvAttachedDocuments, 0, 2)
        f.btnEditDocument.PerformClick()
        f.txtDocumentNotes.Text = "ISSUE 2"
        f.btnAddUpdateDocument.PerformClick()
        ' The file and path stay as they were; only the notes change.
        Assert.Equal("sds.pdf|Specs\|ISSUE 2", Row("SELECT REF_FILE, REF_PATH, NOTES FROM REFERENCE_TABLE WHERE PART_ID=42"))

        ClickCell(f.dgvAttachedDocuments, 0, 2)
        Answer(DialogResult.Yes)
        f.btnDeleteDocument.PerformClick()
        Assert.Equal(0L, CLng(Value("SELECT COUNT(*) FROM REFERENCE_TABLE WHERE REF_TYPE='PRODUCT DATA'")))
        ' After the delete, the documents grid is reloaded and is empty.
        Assert.Equal(0, f.dgvAttachedDocuments.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Dim f = OpenWithProduct()
        f.btnExitStock.PerformClick()
        ' Exit disposes the form and stops the refresh timer.
        Assert.True(f.IsDisposed)
        Assert.False(f.tmrDateRefresh.Enabled)
    End Sub

    <Fact>
    Public Sub ProductDocumentsAreTakenAsMonosDialogGivesThemFromUnderTheServerFolderOnly()
        Dim f = OpenWithProduct("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, PART_ID) VALUES ('PRODUCT DATA', 'sds.pdf', 'Specs\', 'SDS', 42)")
        ' ServerPath ends in a backslash, while the dialog gives paths under dir with "/"
        ' separators.
        Dim dir As String = LocalPath.TrimEnd("/"c)
        ServerPath = dir & "\" ' as the start has it
        ' The user picks the file in Mono's open-file dialog, which gives it with "/" folders.
        Dim Choose = Sub(name As String) ChooseInDialog(f.filAttachedDocuments, name)
        Answer()
        ClickCell(f.dgvStockLevel, 0, 2)
        ' A file under the server folder is stored as its name plus a folder path relative to
        ' ServerPath, with backslashes and a trailing "\".
        Choose(dir & "/Specs/sheet.pdf")
        f.btnAttachNewDocument.PerformClick()
        Assert.Equal({"sheet.pdf", "Specs\"}, {f.txtDocument.Text, f.txtDocumentPath.Text})
        ClickCell(f.dgvAttachedDocuments, 0, 2)
        f.btnEditDocument.PerformClick()
        ' A nested folder keeps every level, giving "Specs\Old\".
        Choose(dir & "/Specs/Old/sds1.pdf")
        f.btnChangeDocument.PerformClick()
        Assert.Equal({"sds1.pdf", "Specs\Old\"}, {f.txtDocument.Text, f.txtDocumentPath.Text})
        ' A file outside ServerPath is refused with a single message that quotes ServerPath.
        Choose(Path.GetTempPath() & "sheet.pdf")
        f.btnAttachNewDocument.PerformClick()
        Assert.Equal({"The attcehed document file path must include '" & ServerPath & "'"}, Messages.ToArray())
        f.Dispose()
    End Sub
End Class
