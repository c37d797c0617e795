' Loads stock, order and lookup data from an OLE DB database into the stock form's grids, labels
' and combo boxes, and writes edited product rows back. Each method builds its own connection from
' ValdaviaDBCS, fills a DataTable through an OleDbDataAdapter, and then copies values into
' controls by column position, so query column order and grid column indexes must stay in step.
' GetStockBatchNo drives the selected-product view: it copies the current stock row into text
' boxes and sets ProductRecID, then calls Reorder, which may call GetStockedDetail, before it
' lists open batches. SaveStock sends one UPDATE per stock-level row and then calls ResetStock.
Imports System.Data.OleDb
Partial Public Class frmStockSupplies
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills dgvStockTransactions with stock movements joined to product and department, filtered
    ''' by the form's options and the transactions date picker, newest first.
    ''' </summary>
    Private Sub RefreshStockTransactions()
        Dim SQLString As String
        ' Waste mode keeps product type WASTE and normal mode keeps every other type; UCASE makes
        ' the match ignore case. Both queries share their first 13 columns, so the fixed column
        ' indexes used below are valid in either mode.
        If ShowWaste = True Then
            SQLString = "SELECT S.ID, S.STOCK_DATE AS 'DATE', P.PRODUCT_NAME AS 'PRODUCT', P.PRODUCT_CODE AS 'CODE', P.PACKAGED, S.BATCH_NO, " & _
                        " S.QTY_IN AS 'IN', S.QTY_OUT AS 'OUT', S.QTY_IN_STOCK, S.USERNAME AS 'USER', D.DEPT & ' ' & D.NOTES AS 'DEPT', S.DELIVERY AS 'DELNO', S.BATCH_DETAIL " & _
                        " FROM STOCK_TRANSACTIONS S, SUPPLIED_PRODUCTS P, DEPARTMENTS D " & _
                        " WHERE UCASE(PRODUCT_TYPE)='WASTE' AND S.DEPT_ID=D.REC_ID AND S.PRODUCT_ID=P.REC_ID "
        Else
            SQLString = "SELECT S.ID, S.STOCK_DATE AS 'DATE', P.PRODUCT_NAME AS 'PRODUCT', P.PRODUCT_CODE AS 'CODE', P.PACKAGED, S.BATCH_NO, " & _
                        " S.QTY_IN AS 'IN', S.QTY_OUT AS 'OUT', S.QTY_IN_STOCK, S.USERNAME AS 'USER', D.DEPT & ' ' & D.NOTES AS 'DEPT', S.DELIVERY AS 'DELNO', S.BATCH_DETAIL, " & _
                        " S.CERTIFICATE, S.GRN, S.EXPIRY_DATE, S.USE_BY_DATE, S.OPEN_DATE, S.OPEN_SHELF_LIFE AS 'OSL DAYS' " & _
                        " FROM STOCK_TRANSACTIONS S, SUPPLIED_PRODUCTS P, DEPARTMENTS D " & _
                        " WHERE UCASE(PRODUCT_TYPE)<>'WASTE' AND S.DEPT_ID=D.REC_ID AND S.PRODUCT_ID=P.REC_ID "
        End If

        ' The in and out radio buttons each add a filter on the matching quantity being above
        ' zero; with neither checked, both directions are listed.
        If radStockIn.Checked = True Then
            SQLString = SQLString & " AND S.QTY_IN>0 "
        End If
        If radStockOut.Checked = True Then
            SQLString = SQLString & " AND S.QTY_OUT>0 "
        End If
        ' A ProductTransID of zero or less leaves the list covering all products.
        If ProductTransID > 0 Then
            SQLString = SQLString & " AND S.PRODUCT_ID=" & ProductTransID
        End If

        ' The date is written month first with the invariant culture so the Access # literal reads
        ' it the same way on any machine locale. The comparison is strictly greater, so rows on
        ' the picked date itself are left out.
        SQLString = SQLString & " AND S.STOCK_DATE>FORMAT(#" & dtpTransactions.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/DD/YYYY')  "
        SQLString = SQLString & " ORDER BY S.STOCK_DATE DESC "

        Dim cn As OleDbConnection = New OleDbConnection
        Dim dt As DataTable = New DataTable

        cn.ConnectionString = ValdaviaDBCS

        Dim da As New OleDbDataAdapter(SQLString, cn)
        ' Fill opens the closed connection itself and closes it again when done.
        da.Fill(dt)

        dgvStockTransactions.DataSource = dt

        cn.Close()
        cn.Dispose()

        ' Both quantity columns are made visible first so that a column hidden by an earlier
        ' in-only or out-only refresh comes back. Column 0 (ID) and column 8 (QTY_IN_STOCK) stay
        ' hidden.
        dgvStockTransactions.Columns(7).Visible = True
        dgvStockTransactions.Columns(6).Visible = True
        dgvStockTransactions.Columns(0).Visible = False
        dgvStockTransactions.Columns(1).Width = 100
        dgvStockTransactions.Columns(2).Width = 200
        dgvStockTransactions.Columns(3).Width = 100
        dgvStockTransactions.Columns(5).Width = 90
        dgvStockTransactions.Columns(4).Width = 90
        dgvStockTransactions.Columns(6).Width = 50
        dgvStockTransactions.Columns(7).Width = 50
        dgvStockTransactions.Columns(8).Visible = False
        dgvStockTransactions.Columns(9).Width = 100
        dgvStockTransactions.Columns(10).Width = 80
        ' With in-only rows the OUT column (7) is hidden, and with out-only rows the IN column (6)
        ' is hidden.
        If radStockIn.Checked = True Then
            dgvStockTransactions.Columns(7).Visible = False
        End If
        If radStockOut.Checked = True Then
            dgvStockTransactions.Columns(6).Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Lists the outstanding lines of the purchase order typed in txtPurchaseOrder into
    ''' dgvOrderedItems and turns Add Stock on only when there is something left to book in.
    ''' </summary>
    Private Sub GetPurchaseOrders()
        Dim SQLString As String = ""

        ' The grid and delivery note box are cleared before the empty check, so a blank order
        ' number leaves an empty form.
        dgvOrderedItems.Rows.Clear()

        txtDeliveryNoteNo.Text = ""

        If txtPurchaseOrder.Text = "" Then Exit Sub

        ' This query lists lines not yet fully stocked and works out the
        ' outstanding quantity, e.g. 10 ordered with 4 stocked gives 6. Val reads leading digits
        ' only, so "12ab" looks up order 12 and text with no leading digits looks up order 0.
        SQLString = "SELECT I.PRODUCT_ID, FORMAT(O.REC_ID,'00000') AS 'ORDER NO', " & _
                    " O.ORDER_DATE, C.COMPANY_NAME, I.ITEM_LINE, I.ITEM_QTY, I.UNIT_QTY, I.ITEM_QTY-I.STOCKED, I.NOTES, I.STOCKED, I.ID, O.ORDER_NO, S.OPEN_SHELF_LIFE " & _
                    " FROM ORDERS O, COMPANIES C, ORDERED_ITEMS I, SUPPLIED_PRODUCTS S " & _
                    " WHERE " & _
                    " I.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='PURCHASE' AND O.COY_ID=C.REC_ID AND I.PRODUCT_ID=S.REC_ID AND " & _
                    " C.COMPANY_TYPE='SUPPLIER' AND I.STOCKED<I.ITEM_QTY AND I.PRODUCT_ID>0 AND O.REC_ID=" & Val(txtPurchaseOrder.Text)


        Dim cn As OleDbConnection = New OleDbConnection
        Dim dt As DataTable = New DataTable

        cn.ConnectionString = ValdaviaDBCS

        Dim da As New OleDbDataAdapter(SQLString, cn)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            ' The delivery note box takes ORDER_NO (query column 11) from the first row. That
            ' column does not go into the grid.
            txtDeliveryNoteNo.Text = dt.Rows(0).Item(11) + ""
            For J As Integer = 0 To dt.Rows.Count - 1
                ' Grid columns get a leading 0, then query columns 0 to 9, five empty cells (grid
                ' 11 to 15), the line ID in grid column 16 and the open shelf life in grid column
                ' 17.
                dgvOrderedItems.Rows.Add(0, dt.Rows(J).Item(0), dt.Rows(J).Item(1), dt.Rows(J).Item(2), dt.Rows(J).Item(3) + "", dt.Rows(J).Item(4) + "", dt.Rows(J).Item(5), dt.Rows(J).Item(6), dt.Rows(J).Item(7), dt.Rows(J).Item(8) + "", dt.Rows(J).Item(9), "", "", "", "", "", dt.Rows(J).Item(10), dt.Rows(J).Item(12))
            Next
            dgvOrderedItems.Columns(2).Width = 45
            dgvOrderedItems.Columns(3).Width = 75
            dgvOrderedItems.Columns(4).Width = 150
            dgvOrderedItems.Columns(5).Width = 250
            dgvOrderedItems.Columns(6).Width = 50
            dgvOrderedItems.Columns(7).Width = 50
            dgvOrderedItems.Columns(8).Width = 50
            dgvOrderedItems.Columns(9).Visible = False
            dgvOrderedItems.Columns(10).Width = 50
            dgvOrderedItems.Columns(0).Width = 45
        End If

        cn.Close()
        cn.Dispose()

        ' Add Stock is enabled only while the grid holds outstanding lines.
        If dgvOrderedItems.Rows.Count > 0 Then
            btnAddStock.Enabled = True
        Else
            btnAddStock.Enabled = False
            Exit Sub
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Writes every row of dgvStockLevel back to SUPPLIED_PRODUCTS. The tab and save button are
    ''' disabled during the loop so the grid cannot change while it is being read.
    ''' </summary>
    Private Sub SaveStock()

        tabStockSupplies.Enabled = False
        btnSaveStock.Enabled = False
        Dim SQLString As String

        Dim cn As OleDbConnection = New OleDbConnection
        Dim dt As DataTable = New DataTable


        For J As Integer = 0 To dgvStockLevel.Rows.Count - 1
            ' DoEvents lets the progress bar repaint between updates.
            System.Windows.Forms.Application.DoEvents()

            ' OleDb parameters are positional, so the AddWithValue calls below must follow the
            ' order of the ? marks, with REC_ID last.
            SQLString = "UPDATE SUPPLIED_PRODUCTS SET PRODUCT_NAME=?" & _
                         ", PRODUCT_CODE=?, " & _
                         "PRODUCT_TYPE=?, " & _
                         "PACKAGED=?, " & _
                         "PRICE=?, " & _
                         "PRICE_PER=?, " & _
                         "MIN_STOCK_LEVEL=?, " & _
                         "QTY_IN_STOCK=?, " & _
                         "QTY_UNIT=?, " & _
                         "NOTES=?, " & _
                         "STORE_NAME=? " & _
                         "WHERE REC_ID=?"

            ' Setting ConnectionString inside the loop works because the adapter closes the
            ' connection after each Fill, and a closed connection accepts a new string.
            cn.ConnectionString = ValdaviaDBCS

            Dim cmd As OleDbCommand = New OleDbCommand(SQLString, cn)
            ' Text fields use & "" so an empty cell is stored as an empty string. Numeric fields
            ' and the key use If(value, DBNull.Value) so an empty cell becomes NULL.
            cmd.Parameters.AddWithValue("?", dgvStockLevel.Rows(J).Cells(2).Value & "")
            cmd.Parameters.AddWithValue("?", dgvStockLevel.Rows(J).Cells(3).Value & "")
            cmd.Parameters.AddWithValue("?", dgvStockLevel.Rows(J).Cells(4).Value & "")
            cmd.Parameters.AddWithValue("?", dgvStockLevel.Rows(J).Cells(5).Value & "")
            cmd.Parameters.AddWithValue("?", If(dgvStockLevel.Rows(J).Cells(7).Value, DBNull.Value))
            cmd.Parameters.AddWithValue("?", If(dgvStockLevel.Rows(J).Cells(8).Value, DBNull.Value))
            cmd.Parameters.AddWithValue("?", If(dgvStockLevel.Rows(J).Cells(10).Value, DBNull.Value))
            cmd.Parameters.AddWithValue("?", If(dgvStockLevel.Rows(J).Cells(11).Value, DBNull.Value))
            cmd.Parameters.AddWithValue("?", If(dgvStockLevel.Rows(J).Cells(12).Value, DBNull.Value))
            cmd.Parameters.AddWithValue("?", dgvStockLevel.Rows(J).Cells(14).Value & "")
            cmd.Parameters.AddWithValue("?", dgvStockLevel.Rows(J).Cells(17).Value & "")
            cmd.Parameters.AddWithValue("?", If(dgvStockLevel.Rows(J).Cells(0).Value, DBNull.Value))

            Dim da As New OleDbDataAdapter(cmd)
            ' Fill is what runs the UPDATE statement here.
            da.Fill(dt)
            da.Update(dt)

            ' Value is the zero-based row index, so after the last row it equals the row count
            ' minus one.
            pbrStock.Value = J
        Next

        cn.Close()
        cn.Dispose()

        MsgBox("All products updated and stock saved.", MsgBoxStyle.Information, "Stock Update & Save")
        pbrStock.Value = 0
        ResetStock()
        tabStockSupplies.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the purchase history of the product in ProductRecID in dgvOrders and builds the
    ''' last-order summary in lblReOrder.
    ''' </summary>
    Private Sub Reorder()
        ' Reset first so that when no orders exist, the stocked-detail lookup and the REORDER flag
        ' below are both skipped.
        LastOrderStocked = 0
        ' FORMAT pads the PO number to five digits (42 becomes 00042) and shows the price with two
        ' to four decimals (2.5 becomes 2.50, 1.23456 becomes 1.2346).
        Dim SQLString As String = "SELECT I.ID, FORMAT(I.ORDER_ID,'00000') AS 'PO', FORMAT(O.ORDER_DATE,'dd/MM/yyyy') AS 'DATE', " & _
                     " I.ITEM_QTY AS 'QTY', O.ORDER_PLACED_BY AS 'BY', I.STOCKED AS 'STOCKED', FORMAT(I.PRICE,'0.00##') AS 'PRICE', I.PRICE_PER AS 'PER', " & _
                     " I.UNIT_QTY AS 'UNIT'" & _
                     " FROM ORDERED_ITEMS I, ORDERS O WHERE " & _
                     " I.ORDER_ID=O.REC_ID And O.ORDER_TYPE='PURCHASE' AND " & _
                     " I.PRODUCT_ID=" & ProductRecID & " " & " ORDER BY I.ID DESC"

        Dim cn As OleDbConnection = New OleDbConnection
        Dim dt As DataTable = New DataTable

        cn.ConnectionString = ValdaviaDBCS

        Dim da As New OleDbDataAdapter(SQLString, cn)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            dgvOrders.DataSource = dt
            ' Row 0 is the newest order line because of ORDER BY I.ID DESC. Its ID is later used
            ' by GetStockedDetail to find the stock transaction that booked it in.
            LastOrderStocked = dt.Rows(0).Item(5)
            lblReOrder.Text = "Item last ordered " & dt.Rows(0).Item(2) & " (PO No.: " & dt.Rows(0).Item(1) & ")" & " order placed by " & (dt.Rows(0).Item(4) + "") & " qty ordered=" & dt.Rows(0).Item(3)
            dgvOrders.Columns(0).Visible = False
            dgvOrders.Columns(1).Width = 50
            dgvOrders.Columns(2).Width = 80
            dgvOrders.Columns(3).Width = 40
            dgvOrders.Columns(4).Width = 90
            dgvOrders.Columns(5).Width = 50
            dgvOrders.Columns(6).Width = 80
            dgvOrders.Columns(7).Width = 40
            dgvOrders.Columns(8).Width = 40
            dgvOrders.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvOrders.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvOrders.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvOrders.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvOrders.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvOrders.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvOrders.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvOrders.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvOrders.Columns(5).Visible = False
            ' Column 5 (STOCKED) is hidden, and the panel is shown only when chkShowOrders is
            ' ticked.
            pnlOrders.Visible = chkShowOrders.Checked
        Else
            lblReOrder.Text = "No orders recorded."
            pnlOrders.Visible = False
        End If
        If LastOrderStocked > 0 Then
            ' LastOrderStocked holds the STOCKED quantity of the newest line (item 5), while item
            ' 0 passed here is that line's ID.
            GetStockedDetail(dt.Rows(0).Item(0))
        End If
        ' Val turns non-numeric text into 0. With a minimum of 10, 4 in stock and a newest line
        ' that has stock booked, REORDER is added after any stocked detail text.
        If Val(txtMinStockLevel.Text) > Val(txtStockQty.Text) And LastOrderStocked > 0 Then
            lblReOrder.Text = lblReOrder.Text & " REORDER! "
        End If

        cn.Close()
        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Appends when and by whom the given order line was booked into stock. Only the first matching
    ''' transaction is used, and the label is unchanged when there is none.
    ''' </summary>
    Private Sub GetStockedDetail(ByVal OrderLineID As Integer)
        Dim SQLString As String = "SELECT STOCK_DATE, USERNAME FROM STOCK_TRANSACTIONS WHERE ORDER_ITEM_ID=?"

        Dim cn As OleDbConnection = New OleDbConnection
        Dim dt As DataTable = New DataTable

        cn.ConnectionString = ValdaviaDBCS

        Dim da As New OleDbDataAdapter(SQLString, cn)
        da.SelectCommand.Parameters.AddWithValue("?", OrderLineID)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            lblReOrder.Text = lblReOrder.Text & " this order was stocked " & dt.Rows(0).Item(0) & " by " & (dt.Rows(0).Item(1) + "")
        End If

        cn.Close()
        cn.Dispose()

    End Sub


    ''' <summary>
    ''' Reloads cboPackaged with each distinct non-empty PACKAGED value in alphabetical order.
    ''' Clearing first stops repeated calls from adding duplicates.
    ''' </summary>
    Private Sub GetPackages()
        cboPackaged.Text = ""
        cboPackaged.Items.Clear()
        ' LEN>0 drops both empty strings and NULLs, because LEN of NULL is NULL and the comparison
        ' then fails.
        Dim SQLString As String = "SELECT DISTINCT(PACKAGED) FROM SUPPLIED_PRODUCTS WHERE LEN(PACKAGED)>0 ORDER BY PACKAGED"

        Dim cn As OleDbConnection = New OleDbConnection
        Dim dt As DataTable = New DataTable

        cn.ConnectionString = ValdaviaDBCS

        Dim da As New OleDbDataAdapter(SQLString, cn)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            For J As Integer = 0 To dt.Rows.Count - 1
                cboPackaged.Items.Add(dt.Rows(J).Item(0) + "")
            Next
        End If

        cn.Close()
        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Refills both store combos from the distinct non-empty store names.
    ''' </summary>
    Private Sub GetStoreNames()
        cboStoreName.Text = ""
        cboStoreName.Items.Clear()
        cboStoreLocation.Text = ""
        cboStoreLocation.Items.Clear()
        ' cboStoreLocation starts with the [ALL] and [NONE] choices, so real store names begin at
        ' index 2 there but at index 0 in cboStoreName.
        cboStoreLocation.Items.Add("[ALL]")
        cboStoreLocation.Items.Add("[NONE]")
        Dim SQLString As String = "SELECT DISTINCT(STORE_NAME) FROM SUPPLIED_PRODUCTS WHERE LEN(STORE_NAME)>0 ORDER BY STORE_NAME"

        Dim cn As OleDbConnection = New OleDbConnection
        Dim dt As DataTable = New DataTable

        cn.ConnectionString = ValdaviaDBCS

        Dim da As New OleDbDataAdapter(SQLString, cn)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            For J As Integer = 0 To dt.Rows.Count - 1
                cboStoreName.Items.Add(dt.Rows(J).Item(0) + "")
                cboStoreLocation.Items.Add(dt.Rows(J).Item(0) + "")
            Next
        End If

        cn.Close()
        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Refills both product-type combos. cboTypeOfProduct gets [ALL] at index 0 ahead of the types.
    ''' </summary>
    Private Sub GetProductTypes()
        cboProductType.Text = ""
        cboProductType.Items.Clear()
        cboTypeOfProduct.Text = ""
        cboTypeOfProduct.Items.Clear()
        cboTypeOfProduct.Items.Add("[ALL]")
        Dim SQLString As String = "SELECT DISTINCT(PRODUCT_TYPE) FROM SUPPLIED_PRODUCTS WHERE LEN(PRODUCT_TYPE)>0 ORDER BY PRODUCT_TYPE"

        Dim cn As OleDbConnection = New OleDbConnection
        Dim dt As DataTable = New DataTable

        cn.ConnectionString = ValdaviaDBCS

        Dim da As New OleDbDataAdapter(SQLString, cn)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            For J As Integer = 0 To dt.Rows.Count - 1
                cboProductType.Items.Add(dt.Rows(J).Item(0) + "")
                cboTypeOfProduct.Items.Add(dt.Rows(J).Item(0) + "")
            Next
        End If

        cn.Close()
        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Loads the product in the current dgvStockLevel row into the stock panel. It needs a current
    ''' row, and it reads cells by index: 0 key, 10 minimum, 11 quantity, 12 units per quantity, 19
    ''' open shelf life.
    ''' </summary>
    Private Sub GetStockBatchNo()
        Dim SQLString As String = ""


        PBatchRecID = dgvStockLevel.CurrentRow.Cells(0).Value
        ' ProductRecID must be set before Reorder runs, because Reorder's query selects by it.
        ProductRecID = PBatchRecID
        txtStockItem.Text = dgvStockLevel.CurrentRow.Cells(2).Value & " " & dgvStockLevel.CurrentRow.Cells(3).Value & " " & dgvStockLevel.CurrentRow.Cells(5).Value
        txtMinStockLevel.Text = dgvStockLevel.CurrentRow.Cells(10).Value
        txtStockQty.Text = dgvStockLevel.CurrentRow.Cells(11).Value
        txtQtyUnits.Text = dgvStockLevel.CurrentRow.Cells(12).Value
        ' Total units is quantity times units per quantity, so 3 packs of 12 gives 36. Text that
        ' is not a number counts as 0.
        txtTotalUnits.Text = Val(txtStockQty.Text) * Val(txtQtyUnits.Text)
        If Val(txtStockQty.Text) > 0 Then
            btnRemoveStock.Enabled = True
        Else
            btnRemoveStock.Enabled = False
        End If

        ' A shelf life above zero ticks the when-opened box, and its value goes into txtShelfLife
        ' either way.
        If dgvStockLevel.CurrentRow.Cells(19).Value > 0 Then
            chkWhenOpened.Checked = True
        Else
            chkWhenOpened.Checked = False
        End If
        txtShelfLife.Text = dgvStockLevel.CurrentRow.Cells(19).Value

        btnAddNewStock.Enabled = True
        pnlStockAdd.Visible = False
        btnSaveStock.Enabled = True

        Reorder()

        btnEditProduct.Enabled = True

        cboBatchNo.Items.Clear()
        cboBatchNo.Text = ""

        ' Lists only batches of this product that still have stock in hand, so a used-up batch
        ' does not appear.
        SQLString = "SELECT DISTINCT(BATCH_NO) FROM STOCK_TRANSACTIONS WHERE " & _
                    " LEN(BATCH_NO)>0 AND QTY_IN_STOCK>0 AND PRODUCT_ID=" & PBatchRecID & " ORDER BY BATCH_NO"

        Dim cn As OleDbConnection = New OleDbConnection
        Dim dt As DataTable = New DataTable

        cn.ConnectionString = ValdaviaDBCS

        Dim da As New OleDbDataAdapter(SQLString, cn)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then

            For J As Integer = 0 To dt.Rows.Count - 1
                cboBatchNo.Items.Add(dt.Rows(J).Item(0))
            Next
            cboBatchNo.Visible = True
            lblStockBatchNo.Visible = True
            lblBatchQty.Visible = True
            txtBatchQty.Visible = True
            ' A single batch is filled in automatically; with several, the text is left blank so
            ' the user must choose one.
            If dt.Rows.Count = 1 Then
                cboBatchNo.Text = dt.Rows(0).Item(0) + ""
            Else
                cboBatchNo.Text = ""
            End If
        Else
            cboBatchNo.Visible = False
            lblStockBatchNo.Visible = False
            lblBatchQty.Visible = False
            txtBatchQty.Visible = False

        End If


        cn.Close()
        cn.Dispose()

        ' Attachment controls are refreshed last, after the batch list is in place.
        btnAttachDocs.Enabled = True
        GetAttachDocs()

    End Sub

    Private Sub AttachedDoc()

    End Sub


End Class
