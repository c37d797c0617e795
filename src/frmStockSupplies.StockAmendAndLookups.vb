' Handles the stock amendment part of the supplies form and the type-ahead lookups for suppliers,
' products and chemicals. The remove and add buttons set AmendStock to -1 or 1 and configure the
' shared pnlStockAdd panel. btnAmendStock then validates the input and dispatches to RemoveStock
' or AddStock, and each of those inserts a STOCK_TRANSACTIONS row and writes a new stock total
' through UpdateStock. A removal can also draw down per-batch quantities, taking the oldest rows
' first through BatchStock and RemoveFromBatch. The text-box focus handlers set GetSupplier,
' GetProduct and SelectFrom, which decide what the shared pnlRecList/lstRecList pop-up queries and
' where a clicked entry is written.
Partial Public Class frmStockSupplies
    Inherits System.Windows.Forms.Form

    Private Sub btnRemoveStock_Click(sender As Object, e As EventArgs) Handles btnRemoveStock.Click
        GetDepts()
        ' -1 marks remove mode. btnAmendStock_Click tests for exactly this value and treats
        ' anything else as an add.
        AmendStock = -1
        btnAddNewStock.Enabled = False
        btnRemoveStock.Enabled = False
        pnlStockAdd.Visible = True
        lblDept.Visible = True
        cboDept.Visible = True
        ' Batch selection and batch quantity are offered only when cboBatchNo already holds batch
        ' numbers; otherwise the removal is recorded without touching any batch rows.
        If cboBatchNo.Items.Count > 0 Then
            lblStockBatchNo.Visible = True
            cboBatchNo.Visible = True
            lblBatchQty.Visible = True
            txtBatchQty.Visible = True
        Else
            lblStockBatchNo.Visible = False
            cboBatchNo.Visible = False
            lblBatchQty.Visible = False
            txtBatchQty.Visible = False
        End If
        lblCert.Visible = False
        txtCert.Visible = False
        chkWhenOpened.Visible = True
        lblBatchNo.Visible = False
        txtBatchNo.Visible = False
        chkExpiry.Visible = False
        chkUseBy.Visible = False
        dtpExpiry.Visible = False
        dtpUseBy.Visible = False
        btnAmendStock.Text = "Remove>"
        btnSaveStock.Enabled = False
        dgvStockLevel.Enabled = False
        txtGRN.Visible = False
        lblGRN.Visible = False
    End Sub

    Private Sub GetBatchQtys()
        ' SUM always returns one row, holding null when no batch row matches. Assigning that null
        ' to Text throws, so the Catch below turns "no stock in this batch" into "0".
        Dim strSQL As String = "SELECT SUM(QTY_IN_STOCK) FROM STOCK_TRANSACTIONS WHERE QTY_IN_STOCK>0 " & _
                                      " AND PRODUCT_ID=" & PBatchRecID & " AND LEN(BATCH_NO)>0 AND BATCH_NO=?"
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        ' OleDb binds parameters by position, so this value fills the single ? placeholder
        ' whatever name it is given.
        da.SelectCommand.Parameters.AddWithValue("@BATCH_NO", cboBatchNo.Text)
        da.Fill(dt)
        Try
            If dt.Rows.Count > 0 Then
                txtBatchQty.Text = dt.Rows(0)(0)
            Else
                txtBatchQty.Text = "0"
            End If
        Catch
            txtBatchQty.Text = "0"
        End Try
        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the attached-documents grid with the PRODUCT DATA references for the current
    ''' ProductRecID. The documents panel is shown only when a product is selected.
    ''' </summary>
    Private Sub GetAttachedDocs()
        Dim strSQL As String = ""

        strSQL = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES" & _
                " FROM REFERENCE_TABLE " & _
                " WHERE REF_TYPE='PRODUCT DATA' AND PART_ID=" & ProductRecID

        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.Fill(dt)
        dgvAttachedDocuments.DataSource = dt

        If ProductRecID > 0 Then
            pnlDocuments.Visible = True
        Else
            pnlDocuments.Visible = False
        End If

        cn.Close()
        cn.Dispose()

        ' The first two result columns, ID and REF_PATH, are hidden and the three remaining ones
        ' get a fixed width. This depends on the column order in the SELECT above.
        dgvAttachedDocuments.Columns.Item(0).Visible = False
        dgvAttachedDocuments.Columns.Item(1).Visible = False
        dgvAttachedDocuments.Columns.Item(2).Width = 160
        dgvAttachedDocuments.Columns.Item(3).Width = 160
        dgvAttachedDocuments.Columns.Item(4).Width = 160
    End Sub

    ''' <summary>
    ''' Any cell click reloads both the batch numbers and the attached documents, so both follow the
    ''' product row currently selected in the grid.
    ''' </summary>
    Private Sub dgvStockLevel_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStockLevel.CellClick
        GetStockBatchNo()
        GetAttachedDocs()
    End Sub

    ''' <summary>
    ''' Both events are wired so that typing a batch number and picking one from the list both
    ''' refresh the available batch quantity.
    ''' </summary>
    Private Sub cboBatchNo_TextChanged(sender As Object, e As EventArgs) Handles cboBatchNo.TextChanged, cboBatchNo.SelectedIndexChanged
        GetBatchQtys()
    End Sub

    Private Sub btnAddNewStock_Click(sender As Object, e As EventArgs) Handles btnAddNewStock.Click
        ' 1 selects add mode. The add layout swaps the department and batch-selection controls for
        ' the new-batch fields: batch number, expiry and use-by dates, certificate and GRN.
        AmendStock = 1
        btnRemoveStock.Enabled = False
        btnAddNewStock.Enabled = False
        pnlStockAdd.Visible = True
        btnSaveStock.Enabled = False
        lblDept.Visible = False
        cboDept.Visible = False

        lblStockBatchNo.Visible = False
        cboBatchNo.Visible = False
        lblBatchQty.Visible = False
        txtBatchQty.Visible = False
        dgvStockLevel.Enabled = False
        lblBatchNo.Visible = True
        txtBatchNo.Visible = True
        chkExpiry.Visible = True
        chkUseBy.Visible = True
        dtpExpiry.Visible = True
        dtpUseBy.Visible = True
        lblCert.Visible = True
        txtCert.Visible = True
        chkWhenOpened.Visible = True
        txtGRN.Visible = True
        lblGRN.Visible = True
        btnAmendStock.Text = "Add>"
    End Sub

    ''' <summary>
    ''' Applies a single set of checks, in order, and stops at the first failure, leaving the panel
    ''' open for correction. An add needs only a username; a removal is checked further. ResetStock
    ''' runs after either action and clears the form back to no selected product.
    ''' </summary>
    Private Sub btnAmendStock_Click(sender As Object, e As EventArgs) Handles btnAmendStock.Click
        ReplaceIllegalChar(pnlStockAdd)
        ' The username is required only while its box is enabled, so a pre-filled, locked username
        ' passes.
        If txtUserName.Text = "" And txtUserName.Enabled = True Then
            MsgBox("You must enter a username!", MsgBoxStyle.Information, "Username")
            txtUserName.Focus()
            Exit Sub
        End If
        If AmendStock = -1 Then
            ' Val returns 0 for empty or non-numeric text, so "" or "abc" are rejected here just
            ' like an explicit 0.
            If Val(txtQtyInOut.Text) = 0 Then
                MsgBox("You must enter a qty to remove!", MsgBoxStyle.Information, "Remove Stock")
                txtQtyInOut.Text = ""
                txtQtyInOut.Focus()
                Exit Sub
            End If
            If cboBatchNo.Text = "" And cboBatchNo.Items.Count > 0 And cboBatchNo.Visible = True Then
                MsgBox("You must select a batch no.!", MsgBoxStyle.Information, "Remove Stock")
                cboBatchNo.Focus()
                Exit Sub
            End If
            ' With the batch list visible, the quantity cannot exceed the selected batch's
            ' quantity. For example, 8 against a batch quantity of 5 is refused.
            If Val(txtQtyInOut.Text) > Val(txtBatchQty.Text) And cboBatchNo.Visible = True Then
                MsgBox("You must enter a qty less then the batch qty!", MsgBoxStyle.Information, "Remove Stock")
                txtQtyInOut.Focus()
                Exit Sub
            End If
            If Val(txtQtyInOut.Text) > Val(txtStockQty.Text) Then
                MsgBox("You must enter a qty less then the stock qty!", MsgBoxStyle.Information, "Remove Stock")
                txtQtyInOut.Focus()
                Exit Sub
            End If
            If cboDept.Text = "" Then
                MsgBox("You must select a dept where the stock is going to be used!", MsgBoxStyle.Information, "Remove Stock")
                cboDept.Focus()
                Exit Sub
            Else
                ' GetDeptRecID resolves the typed department into DeptRecID. A value of 0 after
                ' the call means the name did not resolve, and the removal is refused.
                GetDeptRecID()
                If DeptRecID = 0 Then
                    MsgBox("Department not recognised!", MsgBoxStyle.Information, "Department")
                    cboDept.Focus()
                    Exit Sub
                End If
            End If
            RemoveStock()
        Else
            AddStock()
        End If
        ResetStock()
    End Sub

    ''' <summary>
    ''' Records a removal as a QTY_OUT transaction, lowers the product total, optionally draws down
    ''' batch rows and warns when the new total falls below the minimum level.
    ''' </summary>
    Private Sub RemoveStock()
        BatchNo = cboBatchNo.Text
        ItemQty = Val(txtQtyInOut.Text)
        ' Price, price-per and quantity-unit are read from fixed cell positions 7, 8 and 12 of the
        ' selected grid row, so a product row must be current.
        ProductPrice = dgvStockLevel.CurrentRow.Cells(7).Value
        ProductPricePer = dgvStockLevel.CurrentRow.Cells(8).Value
        ProductQtyUnit = dgvStockLevel.CurrentRow.Cells(12).Value
        Dim ShelfLifeDays As Short = Val(txtShelfLife.Text)

        ' Zero divisors are replaced by 1. For example, price 12, price-per 4, unit 2 and quantity
        ' 3 give 12 * (2 / 4) * 3 = 18, and with price-per 0 the result is 12 * 2 * 3 = 72.
        If ProductPricePer = 0 Then ProductPricePer = 1
        If ProductQtyUnit = 0 Then ProductQtyUnit = 1
        StockValue = ProductPrice * (ProductQtyUnit / ProductPricePer) * ItemQty

        Dim strSQL As String = "INSERT INTO STOCK_TRANSACTIONS (STOCK_DATE, OPEN_DATE, OPEN_SHELF_LIFE, PRODUCT_ID, BATCH_NO, QTY_OUT, USERNAME, STOCK_VALUE, DEPT_ID, BATCH_DETAIL"
        ' The current time is written in month/day/year form with invariant culture, so the #...#
        ' literal is the same on any regional setting. The three ? placeholders take batch number,
        ' username and batch detail, in that order.
        strSQL = strSQL & ") VALUES(FORMAT(#" & Now().ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm:ss'), FORMAT(#" & Now().ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm:ss'), " & ShelfLifeDays & ", " & ProductRecID & ", ?, " & ItemQty & ", ?, " & StockValue & ", " & DeptRecID & ", ?"
        strSQL = strSQL & ")"
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@BATCH_NO", BatchNo)
        da.SelectCommand.Parameters.AddWithValue("@USERNAME", txtUserName.Text)
        da.SelectCommand.Parameters.AddWithValue("@BATCH_DETAIL", txtBatchDetail.Text)
        ' Fill runs the INSERT through the adapter's select command. The statement returns no
        ' rows, so dt stays empty.
        da.Fill(dt)
        da.Update(dt)

        cn.Close()
        cn.Dispose()

        ' The new total is computed from the displayed stock quantity. For example, 20 on hand
        ' minus 5 removed sets QtyInStock to 15 before UpdateStock writes it.
        QtyInStock = Val(txtStockQty.Text) - ItemQty
        UpdateStock()

        ' Batch rows are drawn down only when a batch number was given and the batch controls were
        ' shown.
        If cboBatchNo.Text <> "" And cboBatchNo.Visible = True Then
            BatchStock()
        End If

        RefreshStock()
        RefreshStockTransactions()
        ' The warning compares the new total, not the old one. With a minimum of 20, a drop from
        ' 20 to 15 triggers it.
        If QtyInStock < Val(txtMinStockLevel.Text) Then
            MsgBox("The stock level for this item is below the minimum stock level!", MsgBoxStyle.Information, txtStockItem.Text)
        End If
    End Sub

    ''' <summary>
    ''' Spreads the removed quantity over this batch's transaction rows that still have stock, in
    ''' ascending ID order, so earlier receipts are used up first. RemoveQty carries the amount
    ''' still to take from one row to the next.
    ''' </summary>
    Private Sub BatchStock()
        RemoveQty = ItemQty
        Dim strSQL As String = "SELECT ID, QTY_IN_STOCK FROM STOCK_TRANSACTIONS WHERE PRODUCT_ID=" & _
            PBatchRecID & " AND QTY_IN_STOCK>0 AND BATCH_NO=? ORDER BY ID"
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@BATCH_NO", BatchNo)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                BatchID = dt.Rows(i)(0)
                BatchQtyInStock = dt.Rows(i)(1)
                RemoveFromBatch()
                ' Stops once the full quantity is covered, leaving later rows untouched.
                If RemoveQty <= 0 Then
                    Exit For
                End If
            Next i
        End If

        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Takes as much of RemoveQty as BatchQtyInStock allows from row BatchID and writes the row's
    ''' remainder. For example, a row of 5 with 8 to remove goes to 0 and leaves 3 to remove; a next
    ''' row of 10 then goes to 7 and RemoveQty becomes 0.
    ''' </summary>
    Private Sub RemoveFromBatch()
        Dim RemainingQty As Single = 0
        If BatchQtyInStock >= RemoveQty Then
            RemainingQty = BatchQtyInStock - RemoveQty
            RemoveQty = 0
        End If
        ' When the first branch ran, RemoveQty is already 0, so this test fails for any
        ' non-negative batch quantity and the two branches do not both apply.
        If BatchQtyInStock < RemoveQty Then
            RemainingQty = 0
            RemoveQty -= BatchQtyInStock
        End If

        Dim strSQL As String = "UPDATE STOCK_TRANSACTIONS SET QTY_IN_STOCK=" & RemainingQty & " WHERE ID=" & BatchID
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.Fill(dt)
        da.Update(dt)

        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Records a receipt as a new STOCK_TRANSACTIONS row whose QTY_IN_STOCK starts at the full
    ''' received quantity. That is the value BatchStock later draws from. The product total then
    ''' rises by the same amount.
    ''' </summary>
    Private Sub AddStock()
        BatchNo = txtBatchNo.Text
        ItemQty = Val(txtQtyInOut.Text)
        Dim ShelfLifeDays As Short = Val(txtShelfLife.Text)
        ProductPrice = dgvStockLevel.CurrentRow.Cells(7).Value
        ProductPricePer = dgvStockLevel.CurrentRow.Cells(8).Value
        ProductQtyUnit = dgvStockLevel.CurrentRow.Cells(12).Value
        If ProductPricePer = 0 Then ProductPricePer = 1
        If ProductQtyUnit = 0 Then ProductQtyUnit = 1
        StockValue = ProductPrice * (ProductQtyUnit / ProductPricePer) * ItemQty
        Dim strSQL As String = "INSERT INTO STOCK_TRANSACTIONS (STOCK_DATE, PRODUCT_ID, BATCH_NO, QTY_IN, QTY_IN_STOCK, USERNAME, STOCK_VALUE, BATCH_DETAIL, CERTIFICATE, GRN, OPEN_SHELF_LIFE"
        ' The optional date columns are appended here and their values appended below in the same
        ' order (use-by, then expiry), so columns and values stay aligned for every combination of
        ' the two checkboxes.
        If chkUseBy.Checked = True Then
            strSQL = strSQL & ", USE_BY_DATE"
        End If
        If chkExpiry.Checked = True Then
            strSQL = strSQL & ", EXPIRY_DATE"
        End If
        ' The five ? placeholders are filled positionally by the parameters added below: batch
        ' number, username, batch detail, certificate, GRN.
        strSQL = strSQL & ") VALUES(" & _
        "FORMAT(#" & Now().ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm:ss'), " & ProductRecID & ", ?, " & ItemQty & ", " & ItemQty & ", ?, " & StockValue & ", ?, ?, ?, " & ShelfLifeDays

        If chkUseBy.Checked = True Then
            strSQL = strSQL & ",#" & dtpUseBy.Value.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
        End If
        If chkExpiry.Checked = True Then
            strSQL = strSQL & ",#" & dtpExpiry.Value.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
        End If

        strSQL = strSQL & ")"

        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@BATCH_NO", BatchNo)
        da.SelectCommand.Parameters.AddWithValue("@USERNAME", txtUserName.Text)
        da.SelectCommand.Parameters.AddWithValue("@BATCH_DETAIL", txtBatchDetail.Text)
        da.SelectCommand.Parameters.AddWithValue("@CERTIFICATE", txtCert.Text)
        da.SelectCommand.Parameters.AddWithValue("@GRN", txtGRN.Text)
        da.Fill(dt)
        da.Update(dt)
        cn.Close()
        cn.Dispose()

        ' For example, 20 on hand plus 12 received sets QtyInStock to 32 for UpdateStock.
        QtyInStock = Val(txtStockQty.Text) + ItemQty
        UpdateStock()
    End Sub

    ''' <summary>
    ''' Returns the form to its idle state. It hides the add/remove panel, disables the
    ''' product-specific buttons, re-enables the grid and zeroes the selected product, department
    ''' and batch IDs before reloading the stock and transaction lists.
    ''' </summary>
    Private Sub ResetStock()
        pnlDocuments.Visible = False
        pnlAttachedDocuments.Visible = False
        DocumentID = 0
        btnAddNewStock.Enabled = False
        btnEditProduct.Enabled = False
        btnRemoveStock.Enabled = False
        btnAttachDocs.Enabled = False
        pnlStockAdd.Visible = False
        dgvStockLevel.Enabled = True
        btnSaveStock.Enabled = False
        lblReOrder.Text = "Order information"
        txtBatchQty.Text = "0"
        cboBatchNo.Text = ""
        cboBatchNo.Items.Clear()
        txtStockItem.Text = ""
        txtBatchNo.Text = ""
        txtQtyInOut.Text = "0"
        chkExpiry.Checked = False
        chkUseBy.Checked = False
        txtMinStockLevel.Text = "0"
        txtStockQty.Text = "0"
        ' These IDs are cleared before RefreshStock and RefreshStockTransactions run, so the
        ' reloads run with no product selected.
        ProductRecID = 0
        DeptRecID = 0
        PBatchRecID = 0
        LastOrderStocked = 0
        cboDept.Text = ""
        RefreshStock()
        RefreshStockTransactions()

        txtMinStockLevel.Text = "0"
        txtTotalUnits.Text = "0"
        txtQtyInOut.Text = "0"
        txtUnits.Text = "0"
        txtStockQty.Text = "0"
        txtStockItem.Text = ""
        cboBatchNo.Items.Clear()
        cboDept.Text = ""
        txtBatchDetail.Text = ""
        txtGRN.Text = ""
        txtCert.Text = ""
        chkWhenOpened.Checked = False
    End Sub

    Private Sub btnResetStock_Click(sender As Object, e As EventArgs) Handles btnResetStock.Click
        ResetStock()
    End Sub

    ''' <summary>
    ''' The date pickers are editable only while their checkbox is ticked, which matches AddStock
    ''' writing a date only for ticked boxes.
    ''' </summary>
    Private Sub chkExpiry_CheckedChanged(sender As Object, e As EventArgs) Handles chkExpiry.CheckedChanged
        dtpExpiry.Enabled = chkExpiry.Checked
    End Sub

    Private Sub chkUseBy_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseBy.CheckedChanged
        dtpUseBy.Enabled = chkUseBy.Checked
    End Sub

    ''' <summary>
    ''' Fills the pop-up list with distinct supplier names matching the typed text and sizes the
    ''' panel to the result. Empty text just hides the panel.
    ''' </summary>
    Private Sub GetTypedSupplier()
        lstRecList.Items.Clear()
        Dim strSQL As String
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        If txtSupplier.Text <> "" Then
            ' In any-part mode, INSTR returns a non-zero position when the text occurs anywhere in
            ' the name, and that counts as true. Otherwise, the first N characters of the name are
            ' compared, with N being the typed length; for example, "Ac" compares the first 2
            ' characters.
            If chkAnyPartOfName.Checked = True Then
                strSQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES WHERE COMPANY_TYPE='SUPPLIER' AND INSTR(COMPANY_NAME,?) ORDER BY COMPANY_NAME"
            Else
                strSQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES WHERE COMPANY_TYPE='SUPPLIER' AND LEFT(UCASE(COMPANY_NAME)," & Len(txtSupplier.Text) & ")=? ORDER BY COMPANY_NAME"
            End If

            cn.ConnectionString = ValdaviaDBCS
            Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
            da.SelectCommand.Parameters.AddWithValue("@COMPANY_NAME", txtSupplier.Text)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If
            ' The height is 20 per row up to nine rows and capped at 200. For example, 4 matches
            ' give 80, and 25 matches give 200 with the list scrolling.
            If dt.Rows.Count < 10 Then
                pnlRecList.Height = dt.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            For i = 0 To dt.Rows.Count - 1
                lstRecList.Items.Add(dt.Rows(i)(0) + "")
            Next i
            cn.Close()
            cn.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sets ProductExists to True when a product with the same name exists, ignoring case, since
    ''' both sides are lower-cased. It never sets the flag to False, so the caller's earlier value
    ''' stands when there is no match.
    ''' </summary>
    Private Sub CheckProductName()
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        Dim strSQL As String

        strSQL = "SELECT PRODUCT_NAME FROM SUPPLIED_PRODUCTS WHERE LCASE(PRODUCT_NAME)=?"
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@PRODUCT_NAME", LCase(txtProductName.Text))
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            ProductExists = True
        End If
        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Works like CheckProductName, but checks the product code, and likewise only ever sets
    ''' ProductExists to True.
    ''' </summary>
    Private Sub CheckProductCode()
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        Dim strSQL As String

        strSQL = "SELECT PRODUCT_CODE FROM SUPPLIED_PRODUCTS WHERE LCASE(PRODUCT_CODE)=?"
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@PRODUCT_CODE", LCase(txtProductCode.Text))
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            ProductExists = True
        End If
        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the pop-up with distinct product names containing the typed text, ignoring case. A
    ''' lone "*" lists every product, and in that case no parameter is added because that query has
    ''' no placeholder.
    ''' </summary>
    Private Sub GetTypedProduct()
        lstRecList.Items.Clear()
        Dim strSQL As String
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable

        If txtProductName.Text <> "" Then
            If txtProductName.Text = "*" Then
                strSQL = "SELECT DISTINCT(PRODUCT_NAME) FROM SUPPLIED_PRODUCTS ORDER BY PRODUCT_NAME"
            Else
                strSQL = "SELECT DISTINCT(PRODUCT_NAME) FROM SUPPLIED_PRODUCTS WHERE " & _
                    " INSTR(LCASE(PRODUCT_NAME),?) ORDER BY PRODUCT_NAME"
            End If
            cn.ConnectionString = ValdaviaDBCS
            Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
            If txtProductName.Text <> "*" Then
                da.SelectCommand.Parameters.AddWithValue("@PRODUCT_NAME", LCase(txtProductName.Text))
            End If
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If
            If dt.Rows.Count < 10 Then
                pnlRecList.Height = dt.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            For i = 0 To dt.Rows.Count - 1
                lstRecList.Items.Add(dt.Rows(i)(0) + "")
            Next i
            cn.Close()
            cn.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Focus sets the flag that lets TextChanged run the lookup, and sets SelectFrom so a click in
    ''' the list writes back into this box.
    ''' </summary>
    Private Sub txtSupplier_GotFocus(sender As Object, e As EventArgs) Handles txtSupplier.GotFocus
        GetSupplier = True
        SelectFrom = "SUPPLIER"
    End Sub

    Private Sub txtSupplier_LostFocus(sender As Object, e As EventArgs) Handles txtSupplier.LostFocus
        GetSupplier = False
        ' The pop-up is hidden by the timer rather than directly, so it stays on screen for one
        ' tick after focus leaves, while a click on lstRecList is still being handled.
        tmrPnlRecListInvisible.Enabled = True
        If Len(txtSupplier.Text) < 1 Then
            txtSupplier.BackColor = Color.LightYellow
        Else
            txtSupplier.BackColor = Color.White
        End If
    End Sub

    Private Sub txtSupplier_TextChanged(sender As Object, e As EventArgs) Handles txtSupplier.TextChanged
        If Len(txtSupplier.Text) < 1 Then
            txtSupplier.BackColor = Color.LightYellow
        Else
            txtSupplier.BackColor = Color.White
        End If
        ' Programmatic changes made while the box lacks focus, such as lstRecList_Click filling it
        ' in, do not trigger another lookup, because GetSupplier is False then.
        If GetSupplier = True Then
            GetTypedSupplier()
            pnlRecList.Width = txtSupplier.Width
            pnlRecList.Top = txtSupplier.Top + txtSupplier.Height
            pnlRecList.Left = txtSupplier.Left
        End If
    End Sub

    Private Sub txtProductName_GotFocus(sender As Object, e As EventArgs) Handles txtProductName.GotFocus
        GetProduct = True
        SelectFrom = "PRODUCT"
    End Sub

    Private Sub txtProductName_LostFocus(sender As Object, e As EventArgs) Handles txtProductName.LostFocus
        tmrPnlRecListInvisible.Enabled = True
        GetProduct = False
    End Sub

    ''' <summary>
    ''' The pop-up is moved under the product box on every change, but it is only queried while the
    ''' box has focus.
    ''' </summary>
    Private Sub txtProductName_TextChanged(sender As Object, e As EventArgs) Handles txtProductName.TextChanged
        pnlRecList.Width = txtProductName.Width
        pnlRecList.Top = txtProductName.Top + txtProductName.Height
        pnlRecList.Left = txtProductName.Left
        If GetProduct = True Then
            GetTypedProduct()
        End If
    End Sub

    Private Sub lstRecList_Click(sender As Object, e As EventArgs) Handles lstRecList.Click

        ' SelectFrom holds the value set by whichever lookup box last got focus. An unmatched
        ' value does nothing.
        Select Case SelectFrom

            Case "SUPPLIER"
                txtSupplier.Text = lstRecList.Text

            Case "PRODUCT"
                txtProductName.Text = lstRecList.Text

            ' A chosen chemical also loads its details and the products linked to it.
            Case "CHEMICAL"
                txtChemical.Text = lstRecList.Text
                GetChemical()
                GetReachList()

        End Select
    End Sub

    ''' <summary>
    ''' Looks up the CHEMICAL reference whose name matches the text box, ignoring case. It copies
    ''' columns 0, 2, 3 and 4 of the first match into the detail boxes, or clears them with ID 0
    ''' when none is found. GetReachList then relies on txtID.
    ''' </summary>
    Private Sub GetChemical()
        Dim strSQL As String = "SELECT ID, REF_NAME, REF_TEXT, REF_FILE, NOTES FROM REFERENCE_TABLE" & _
                " WHERE REF_TYPE='CHEMICAL' AND LCASE(REF_NAME)=?"
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@REF_NAME", LCase(txtChemical.Text))
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            txtID.Text = dt.Rows(0)(0)
            txtECList.Text = dt.Rows(0)(2) + ""
            txtCAS.Text = dt.Rows(0)(3) + ""
            txtChemicalNotes.Text = dt.Rows(0)(4) + ""
        Else
            txtID.Text = 0
            txtECList.Text = ""
            txtCAS.Text = ""
            txtChemicalNotes.Text = ""
        End If

        cn.Close()
        cn.Dispose()

        pnlRecList.Visible = False
    End Sub

    ''' <summary>
    ''' Lists the products linked to the chosen chemical through REACH rows in LINK_TABLE, where
    ''' REC1_ID is the product and REC2_ID the chemical ID from txtID. Product IDs are shown padded
    ''' to five digits, so 42 appears as "00042". The tab caption carries the row count.
    ''' </summary>
    Private Sub GetReachList()
        Dim strSQL As String = "SELECT  distinct(format(P.REC_ID,'00000')) AS 'Inventry', " & _
            " P.PRODUCT_NAME AS 'Product', " & _
                " P.PRODUCT_CODE AS 'Code', " & _
                    " P.NOTES AS 'Notes'  " & _
            " FROM  SUPPLIED_PRODUCTS P, " & _
                    " LINK_TABLE L  " & _
            " WHERE  L.LINK_TYPE='REACH' AND " & _
                    " L.REC1_ID=P.REC_ID AND " & _
                    " L.REC2_ID=" & Val(txtID.Text) & _
            " ORDER BY P.PRODUCT_NAME "

        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.Fill(dt)
        dgvReach.DataSource = dt
        TabPage2.Text = "(" & dt.Rows.Count & ") Products containing " & txtChemical.Text
        ' The column widths are set by position, matching the four aliased columns of the SELECT.
        dgvReach.Columns.Item(0).Width = 70
        dgvReach.Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvReach.Columns.Item(1).Width = 200
        dgvReach.Columns.Item(2).Width = 80
        dgvReach.Columns.Item(3).Width = 200
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub tmrPnlRecListInvisible_Tick(sender As Object, e As EventArgs) Handles tmrPnlRecListInvisible.Tick
        ' The timer is a one-shot: it disables itself on the first tick, so each LostFocus hides
        ' the panel once.
        tmrPnlRecListInvisible.Enabled = False
        pnlRecList.Visible = False
    End Sub

    ''' <summary>
    ''' Resolves the typed supplier name to its REC_ID, ignoring case, using the first match.
    ''' SuppRecID is 0 when no supplier of that name exists.
    ''' </summary>
    Private Sub GetSupplierRecID()
        Dim strSQL As String = "Select REC_ID FROM COMPANIES" & _
                                " WHERE COMPANY_TYPE='SUPPLIER' AND" & _
                                " LCASE(COMPANY_NAME)=?"
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(strSQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@COMPANY_NAME", LCase(txtSupplier.Text))
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            SuppRecID = dt.Rows(0)(0)
        Else
            SuppRecID = 0
        End If
        cn.Close()
        cn.Dispose()
    End Sub

End Class
