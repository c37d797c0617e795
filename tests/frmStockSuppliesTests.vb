''' <summary>The stock and supplied products window's jobs (frmStockSupplies).</summary>
Public Class frmStockSuppliesTests

    ''' <summary>A supplier with one product in stock and a department to book stock out to.</summary>
    Private Function OpenWithProduct() As frmStockSupplies
        NewDatabase()
        User = "ANNE"
        Query("INSERT INTO COMPANIES (REC_ID, COMPANY_NAME, COMPANY_TYPE) VALUES (7, 'ACME CHEMICALS', 'SUPPLIER')")
        Query("INSERT INTO SUPPLIED_PRODUCTS (REC_ID, COY_ID, PRODUCT_NAME, PRODUCT_CODE, PRODUCT_TYPE, PACKAGED, PRICE, PRICE_PER, " &
              "QTY_UNIT, MIN_STOCK_LEVEL, QTY_IN_STOCK, STORE_NAME, HIDE, LAST_PRICE, LAST_PRICED) VALUES " &
              "(42, 7, 'NICKEL SULPHATE', 'NS1', 'GENERAL CHEMICAL', '25KG', 12, 1, 25, 2, 4, 'STORE A', 0, 12, '2025-01-01 00:00:00')")
        Query("INSERT INTO DEPARTMENTS (REC_ID, DEPT, NOTES) VALUES (1, 'PLATING', 'LINE 1')")
        Dim f As New frmStockSupplies
        f.Show()
        Pump()
        Return f
    End Function

    Private Sub ClickCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal col As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(col)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(col, row)})
    End Sub

    <Fact>
    Public Sub ExplorePO()
        Dim f0 = OpenWithProduct()
        f0.Dispose()
        Query("INSERT INTO ORDERS (REC_ID, ORDER_DATE, ORDER_TYPE, COY_ID, ORDER_PLACED_BY) VALUES (5, '2026-12-01 00:00:00', 'PURCHASE', 7, 'BOB')")
        Query("INSERT INTO ORDERED_ITEMS (ORDER_ID, PRODUCT_ID, ITEM_LINE, ITEM_QTY, UNIT_QTY, PRICE, PRICE_PER, STOCKED) VALUES (5, 42, 'NICKEL', 10, 25, 12, 1, 0)")
        Dim f As New frmStockSupplies
        f.Show()
        Pump()
        f.tabStockSupplies.SelectedTab = f.tabAddPurchasedStock
        Pump()
        Console.WriteLine("unbooked=" & f.dgvUnbookedIn.Rows.Count)
        ClickCell(f.dgvUnbookedIn, 0, 2)
        Console.WriteLine("po=" & f.txtPurchaseOrder.Text & " lines=" & f.dgvOrderedItems.Rows.Count & " add=" & f.btnAddStock.Enabled)
        For c = 0 To 18
            Console.Write(c & ":" & If(f.dgvOrderedItems.Rows(0).Cells(c).Value, "<N>").ToString() & "|")
        Next
        Console.WriteLine()
        f.btnStockAll.PerformClick()
        f.dgvOrderedItems.Rows(0).Cells(8).Value = 12
        f.dgvOrderedItems.Rows(0).Cells(11).Value = "B77"
        f.txtDeliveryNoteNo.Text = "DN-1"
        Answer(DialogResult.Yes)
        f.btnAddStock.PerformClick()
        Pump()
        Console.WriteLine("msgs=" & String.Join("|", Messages))
        Console.WriteLine(Query("SELECT QTY_IN_STOCK FROM SUPPLIED_PRODUCTS").Rows(0)(0))
        For Each t In {"STOCK_TRANSACTIONS", "ORDERED_ITEMS", "ORDERS"}
            For Each r As DataRow In Query("SELECT * FROM " & t).Rows
                Console.WriteLine(t & ": " & String.Join(",", r.ItemArray))
            Next
        Next
        Console.WriteLine("hist=" & f.dgvStockTransactions.Rows.Count & " unbooked=" & f.dgvUnbookedIn.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ExploreMore()
        Dim f = OpenWithProduct()
        ' manual book in
        ClickCell(f.dgvStockLevel, 0, 2)
        f.btnAddNewStock.PerformClick()
        f.txtQtyInOut.Text = "3"
        f.txtBatchNo.Text = "B1"
        f.txtCert.Text = "C1"
        f.txtGRN.Text = "G1"
        f.chkExpiry.Checked = True
        f.dtpExpiry.Value = New Date(2027, 6, 30)
        Answer()
        f.btnAmendStock.PerformClick()
        Pump()
        Console.WriteLine("msgs=" & String.Join("|", Messages))
        Console.WriteLine(Query("SELECT QTY_IN_STOCK FROM SUPPLIED_PRODUCTS").Rows(0)(0))
        For Each r As DataRow In Query("SELECT * FROM STOCK_TRANSACTIONS").Rows
            Console.WriteLine("ST: " & String.Join(",", r.ItemArray))
        Next
        ' history
        f.tabStockSupplies.SelectedTab = f.tabStockTransactions
        Pump()
        Console.WriteLine("items=" & f.cboStockItem.Items.Count & " hist=" & f.dgvStockTransactions.Rows.Count)
        f.cboStockItem.SelectedIndex = 1
        Console.WriteLine("sel=" & f.cboStockItem.Text & " hist=" & f.dgvStockTransactions.Rows.Count)
        f.radStockOut.PerformClick()
        Console.WriteLine("out hist=" & f.dgvStockTransactions.Rows.Count)
        ' save grid
        f.tabStockSupplies.SelectedTab = f.tabProductStock
        Pump()
        ClickCell(f.dgvStockLevel, 0, 2)
        f.dgvStockLevel.Rows(0).Cells(10).Value = 9
        f.dgvStockLevel.Rows(0).Cells(14).Value = "KEEP DRY"
        Answer(DialogResult.Yes)
        f.btnSaveStock.PerformClick()
        Pump()
        Console.WriteLine("msgs=" & String.Join("|", Messages))
        For Each r As DataRow In Query("SELECT * FROM SUPPLIED_PRODUCTS").Rows
            Console.WriteLine("SP: " & String.Join(",", r.ItemArray))
        Next
        ' edit product
        ClickCell(f.dgvStockLevel, 0, 2)
        f.btnEditProduct.PerformClick()
        Pump()
        Console.WriteLine("tab=" & f.tabStockSupplies.SelectedIndex & " name=" & f.txtProductName.Text & " sup=" & f.txtSupplier.Text & " price=" & f.txtPrice.Text)
        f.txtPrice.Text = "15.00"
        f.txtProductNotes.Text = "EDITED"
        Answer(DialogResult.No)
        f.btnSaveProduct.PerformClick()
        Pump()
        Console.WriteLine("msgs=" & String.Join("|", Messages))
        For Each r As DataRow In Query("SELECT * FROM SUPPLIED_PRODUCTS").Rows
            Console.WriteLine("SP: " & String.Join(",", r.ItemArray))
        Next
        ' add product
        f.txtSupplier.Text = "ACME CHEMICALS"
        f.txtProductName.Text = "BORIC ACID"
        f.txtProductCode.Text = "BA1"
        f.cboProductType.Text = "PPE"
        f.txtPrice.Text = "3.50"
        Answer(DialogResult.No)
        f.btnSaveProduct.PerformClick()
        Pump()
        Console.WriteLine("msgs=" & String.Join("|", Messages))
        For Each r As DataRow In Query("SELECT * FROM SUPPLIED_PRODUCTS").Rows
            Console.WriteLine("SP: " & String.Join(",", r.ItemArray))
        Next
        Console.WriteLine("grid=" & f.dgvStockLevel.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Explore()
        Dim f = OpenWithProduct()
        Console.WriteLine("rows=" & f.dgvStockLevel.Rows.Count & " cols=" & f.dgvStockLevel.Columns.Count)
        ClickCell(f.dgvStockLevel, 0, 2)
        Console.WriteLine("item=" & f.txtStockItem.Text & " qty=" & f.txtStockQty.Text & " reorder=" & f.lblReOrder.Text)
        f.btnRemoveStock.PerformClick()
        f.txtQtyInOut.Text = "1"
        f.cboDept.Text = "PLATING LINE 1"
        Answer()
        f.btnAmendStock.PerformClick()
        Pump()
        Console.WriteLine("msgs=" & String.Join("|", Messages))
        Console.WriteLine(Query("SELECT QTY_IN_STOCK FROM SUPPLIED_PRODUCTS").Rows(0)(0))
        Dim t = Query("SELECT * FROM STOCK_TRANSACTIONS")
        For Each r As DataRow In t.Rows
            Console.WriteLine(String.Join(",", r.ItemArray))
        Next
        Console.WriteLine("hist=" & f.dgvStockTransactions.Rows.Count)
        f.Dispose()
    End Sub
End Class
