' Shows supplier stock levels and books goods from a purchase order into stock. RefreshStock
' builds a filtered query from the form's controls and binds it to the stock grid.
' btnAddStock_Click walks the ticked rows of the ordered-items grid, copies each row into
' form-level fields, then calls AddPurchasedStock, which chains GetCurrentStockQty, UpdateStock,
' the transaction insert, GetAddedStockID and Stocked. These helpers pass data only through shared
' fields such as ProductRecID, ItemQty and QtyInStock, so the fields must be set first and the
' calls kept in that order. Each helper opens its own OleDb connection, runs one statement through
' a data adapter and disposes the connection.
Imports System.Data.OleDb
Partial Public Class frmStockSupplies
    Inherits Form

    ''' <summary>
    ''' The two queries differ only in the WASTE test, and their column order fixes the grid indices
    ''' used below. OleDb binds "?" markers by position, so each Params.Add must follow the same
    ''' order in which its marker is appended.
    ''' </summary>
    Private Sub RefreshStock()
        Dim SQL As String
        Dim Params As New List(Of String)
        If ShowWaste Then
            ' VALUE is PRICE * (QTY_UNIT / PRICE_PER) * QTY_IN_STOCK. For example, a price of 10
            ' per 5, a unit of 2.5 and 4 in stock gives 10 * 0.5 * 4 = 20.00.
            SQL = "SELECT FORMAT(P.REC_ID,'00000') AS 'ICODE', C.COMPANY_NAME AS 'SUPPLIER', P.PRODUCT_NAME AS 'PRODUCT', P.PRODUCT_CODE AS 'CODE', P.PRODUCT_TYPE, " _
                & " P.PACKAGED AS 'PACK', P.SHELF_LIFE, P.PRICE, P.PRICE_PER, P.PACKAGE_DEPOSIT, P.MIN_STOCK_LEVEL AS 'MIN', P.QTY_IN_STOCK AS 'STOCK', P.QTY_UNIT, P.QTY_IN_STOCK*P.QTY_UNIT AS 'KG/L/EA', P.NOTES, P.REC_ID, " _
                & " FORMAT((P.PRICE*(P.QTY_UNIT/P.PRICE_PER))*P.QTY_IN_STOCK,'0.00') AS 'VALUE', P.STORE_NAME, P.COMMON_NAME, P.OPEN_SHELF_LIFE, P.HIDE, LAST_PRICE, LAST_PRICED " _
                & " FROM SUPPLIED_PRODUCTS P, COMPANIES C WHERE UCASE(PRODUCT_TYPE)='WASTE' AND P.COY_ID=C.REC_ID " _
                & " AND C.COMPANY_TYPE='SUPPLIER'"
        Else
            SQL = "SELECT FORMAT(P.REC_ID,'00000') AS 'ICODE', C.COMPANY_NAME AS 'SUPPLIER', P.PRODUCT_NAME AS 'PRODUCT', P.PRODUCT_CODE AS 'CODE', P.PRODUCT_TYPE, " _
                & " P.PACKAGED AS 'PACK', P.SHELF_LIFE, P.PRICE, P.PRICE_PER, P.PACKAGE_DEPOSIT, P.MIN_STOCK_LEVEL AS 'MIN', P.QTY_IN_STOCK AS 'STOCK', P.QTY_UNIT, P.QTY_IN_STOCK*P.QTY_UNIT AS 'KG/L/EA', P.NOTES, P.REC_ID, " _
                & " FORMAT((P.PRICE*(P.QTY_UNIT/P.PRICE_PER))*P.QTY_IN_STOCK,'0.00') AS 'VALUE', P.STORE_NAME, P.COMMON_NAME, P.OPEN_SHELF_LIFE, P.HIDE, LAST_PRICE, LAST_PRICED " _
                & " FROM SUPPLIED_PRODUCTS P, COMPANIES C WHERE UCASE(PRODUCT_TYPE)<>'WASTE' AND P.COY_ID=C.REC_ID " _
                & " AND C.COMPANY_TYPE='SUPPLIER'"
        End If
        If chkShowHidden.Checked = False Then
            SQL = SQL & " AND P.HIDE =0 "
        End If
        ' The barcode and txtRPID filters both test REC_ID, so two different numbers give no rows.
        ' Val returns 0 for text that isn't numeric, which then matches REC_ID 0.
        If Barcode <> "" And chkBarcode.Checked Then
            SQL = SQL & " AND P.REC_ID=" & Val(Barcode) & " "
        End If
        If txtRPID.Text <> "" Then
            SQL = SQL & " AND P.REC_ID=" & Val(txtRPID.Text) & " "
        End If
        If cboSupplier.Text <> "" Then
            SQL = SQL & " AND C.COMPANY_NAME=? "
            Params.Add(cboSupplier.Text)
        End If
        ' "[ALL]" in a combo means no filter, the same as an empty box.
        If cboTypeOfProduct.Text <> "" And cboTypeOfProduct.Text <> "[ALL]" Then
            SQL = SQL & " AND P.PRODUCT_TYPE=? "
            Params.Add(cboTypeOfProduct.Text)
        End If
        If cboStoreLocation.Text <> "" And cboStoreLocation.Text <> "[ALL]" Then
            SQL = SQL & " AND P.STORE_NAME=? "
            Params.Add(cboStoreLocation.Text)
        End If
        ' Each of the three stock-level radio buttons adds its own condition only while it is
        ' checked.
        If radShowQtysAtMin.Checked Then
            SQL = SQL & " AND P.QTY_IN_STOCK <= P.MIN_STOCK_LEVEL "
        End If
        If radShowZeroQtys.Checked Then
            SQL = SQL & " AND P.QTY_IN_STOCK <= 0 "
        End If
        If radOnlyInStock.Checked Then
            SQL = SQL & " AND P.QTY_IN_STOCK > 0 "
        End If
        ' The "Search" placeholder counts as no search. Both sides are lowercased, so matching
        ' ignores case, and a nonzero INSTR position counts as a hit. The text is added twice
        ' because there are two markers.
        If txtSearch.Text <> "" And txtSearch.Text <> "Search" Then
            SQL = SQL & " AND (INSTR(LCASE(P.PRODUCT_NAME),?)" _
                & "      OR INSTR(LCASE(P.COMMON_NAME),?))"
            Params.Add(LCase(txtSearch.Text))
            Params.Add(LCase(txtSearch.Text))
        End If
        SQL = SQL & " ORDER BY P.PRODUCT_NAME "
        ' Fill opens the closed connection itself and closes it again afterwards.
        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        For Each Param As String In Params
            myDA.SelectCommand.Parameters.AddWithValue("?", Param)
        Next
        myDA.Fill(myDT)
        dgvStockLevel.DataSource = myDT
        myDB.Close()
        myDB.Dispose()
        ' When exactly one row comes back, that row is selected and its batch number is loaded.
        If dgvStockLevel.RowCount = 1 Then
            dgvStockLevel.Rows(0).Selected = True
            GetStockBatchNo()
        End If
        ' The indices follow the SELECT list: 11 is STOCK (red), 15 is REC_ID (hidden), 16 is
        ' VALUE (blue), and 21 and 22 are LAST_PRICE and LAST_PRICED.
        dgvStockLevel.Columns(0).Width = 50
        dgvStockLevel.Columns(1).Width = 150
        ' When a supplier is chosen, every row has the same supplier, so that column is hidden.
        If cboSupplier.Text <> "" Then
            dgvStockLevel.Columns(1).Visible = False
        Else
            dgvStockLevel.Columns(1).Visible = True
        End If
        dgvStockLevel.Columns(2).Width = 250
        dgvStockLevel.Columns(3).Width = 60
        dgvStockLevel.Columns(4).Visible = True
        dgvStockLevel.Columns(4).Width = 100
        dgvStockLevel.Columns(5).Width = 70
        dgvStockLevel.Columns(6).Visible = False
        dgvStockLevel.Columns(7).Visible = False
        dgvStockLevel.Columns(8).Visible = False
        dgvStockLevel.Columns(9).Visible = False
        dgvStockLevel.Columns(10).Width = 50
        dgvStockLevel.Columns(11).Width = 50
        dgvStockLevel.Columns(12).Visible = False
        dgvStockLevel.Columns(13).Width = 50
        dgvStockLevel.Columns(14).Visible = False
        dgvStockLevel.Columns(15).Visible = False
        dgvStockLevel.Columns(16).Width = 60
        dgvStockLevel.Columns(17).Width = 110
        dgvStockLevel.Columns(18).Width = 5
        dgvStockLevel.Columns(18).Visible = False  'COMMON NAME
        dgvStockLevel.Columns(19).Visible = False
        dgvStockLevel.Columns(20).Visible = False
        dgvStockLevel.Columns(21).Width = 90
        dgvStockLevel.Columns(21).Visible = False
        dgvStockLevel.Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvStockLevel.Columns(22).Width = 90
        dgvStockLevel.Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvStockLevel.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvStockLevel.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvStockLevel.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvStockLevel.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvStockLevel.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvStockLevel.Columns(16).DefaultCellStyle.ForeColor = Color.Blue
        dgvStockLevel.Columns(11).DefaultCellStyle.ForeColor = Color.Red
    End Sub
    ''' <summary>
    ''' Clears the combo, then refills it with supplier names sorted by name.
    ''' </summary>
    Private Sub GetSuppliers()
        cboSupplier.Items.Clear()
        cboSupplier.Text = ""
        Dim SQL As String
        SQL = "SELECT C.COMPANY_NAME FROM COMPANIES C WHERE C.COMPANY_TYPE='SUPPLIER' ORDER BY C.COMPANY_NAME"
        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.Fill(myDT)
        For i = 0 To myDT.Rows.Count - 1
            cboSupplier.Items.Add(myDT.Rows(i).Item(0) + "")
        Next
        myDB.Close()
        myDB.Dispose()
    End Sub

    ''' <summary>
    ''' Unchecking clears the supplier and queries again straight away. Checking only enables the
    ''' combo, and the query runs when a supplier is picked.
    ''' </summary>
    Private Sub chkOnlySupplierStock_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnlySupplierStock.CheckedChanged
        If chkOnlySupplierStock.Checked Then
            cboSupplier.Enabled = True
        Else
            cboSupplier.Enabled = False
            cboSupplier.Text = ""
            RefreshStock()
        End If
    End Sub

    Private Sub cboSupplier_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboSupplier.SelectedValueChanged
        RefreshStock()
    End Sub

    ''' <summary>
    ''' GetPurchase is true only while the box has focus. Typing there reloads the orders, but
    ''' setting the text from code elsewhere, as btnAddStock_Click does, doesn't.
    ''' </summary>
    Private Sub txtPurchaseOrder_GotFocus(sender As Object, e As EventArgs) Handles txtPurchaseOrder.GotFocus
        GetPurchase = True
    End Sub

    Private Sub txtPurchaseOrder_LostFocus(sender As Object, e As EventArgs) Handles txtPurchaseOrder.LostFocus
        GetPurchase = False
    End Sub

    Private Sub txtPurchaseOrder_TextChanged(sender As Object, e As EventArgs) Handles txtPurchaseOrder.TextChanged
        If GetPurchase Then GetPurchaseOrders()
    End Sub

    ''' <summary>
    ''' Ticks column 0 on every row and puts the form's delivery note into each blank column-18
    ''' cell. Values already in a row are kept.
    ''' </summary>
    Private Sub btnStockAll_Click(sender As Object, e As EventArgs) Handles btnStockAll.Click
        For i = 0 To dgvOrderedItems.Rows.Count - 1
            If txtDeliveryNoteNo.Text <> "" And dgvOrderedItems.Rows(i).Cells(18).Value + "" = "" Then
                dgvOrderedItems.Rows(i).Cells(18).Value = txtDeliveryNoteNo.Text
            End If
            dgvOrderedItems.Rows(i).Cells(0).Value = 1
        Next
    End Sub

    Private Sub btnAddStock_Click(sender As Object, e As EventArgs) Handles btnAddStock.Click
        txtStockDate.Text = Now()
        ' A username is needed only when the box is enabled.
        If txtUserName.Text = "" And txtUserName.Enabled Then
            MsgBox("Enter your name / username.", MsgBoxStyle.Exclamation, "Name / Username")
            txtUserName.Focus()
            Exit Sub
        End If
        ' Answering Yes sends focus back to the delivery note box. Answering No books the stock
        ' without one.
        If txtDeliveryNoteNo.Text = "" Then
            If MsgBox("Is there a delivery note number?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delivery Note") = MsgBoxResult.Yes Then
                txtDeliveryNoteNo.Focus()
                Exit Sub
            End If
        End If
        ' This first pass only collects warnings, and nothing is written until the user confirms.
        ' A row is booked when column 0 is nonzero and the quantity in column 8 is positive. It
        ' warns when that quantity is more than ordered (6) minus already stocked (10): ordered
        ' 10, stocked 7 and booking 5 gives 5 > 3. Line numbers shown to the user start at 1.
        Dim Quest As String = ""
        For i As Integer = 0 To dgvOrderedItems.Rows.Count - 1
            If dgvOrderedItems.Rows(i).Cells(0).Value <> 0 And dgvOrderedItems.Rows(i).Cells(8).Value > 0 Then
                If dgvOrderedItems.Rows(i).Cells(8).Value > (dgvOrderedItems.Rows(i).Cells(6).Value - dgvOrderedItems.Rows(i).Cells(10).Value) Then
                    Quest &= "Line item " & i + 1 & " book in value is greater than oder qty minus already stocked qty from this order" & vbCrLf
                End If
            End If
        Next
        If Quest <> "" Then
            If MsgBox(Quest & "Do you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delivery Note") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' The second pass uses the same row test. It loads every shared field before
        ' AddPurchasedStock, because that method and its helpers read those fields.
        For i = 0 To dgvOrderedItems.Rows.Count - 1
            If dgvOrderedItems.Rows(i).Cells(0).Value <> 0 And dgvOrderedItems.Rows(i).Cells(8).Value > 0 Then
                ProductRecID = Val(dgvOrderedItems.Rows(i).Cells(1).Value)
                ItemQty = Val(dgvOrderedItems.Rows(i).Cells(8).Value)
                OrderItemID = Val(dgvOrderedItems.Rows(i).Cells(16).Value)
                BatchNo = dgvOrderedItems.Rows(i).Cells(11).Value + ""
                CertNo = dgvOrderedItems.Rows(i).Cells(12).Value + ""
                GRN = dgvOrderedItems.Rows(i).Cells(13).Value + ""
                ExDate = dgvOrderedItems.Rows(i).Cells(14).Value + ""
                UbDate = dgvOrderedItems.Rows(i).Cells(15).Value + ""
                OpenShelfLife = dgvOrderedItems.Rows(i).Cells(17).Value
                ' A blank delivery note cell is filled from the form before it is read into DelNo,
                ' so rows without their own note get the form's note.
                If txtDeliveryNoteNo.Text <> "" And dgvOrderedItems.Rows(i).Cells(18).Value + "" = "" Then
                    dgvOrderedItems.Rows(i).Cells(18).Value = txtDeliveryNoteNo.Text
                End If
                DelNo = dgvOrderedItems.Rows(i).Cells(18).Value + ""
                AddPurchasedStock()
            End If
        Next
        ' The order header is updated once, after all rows are booked. Then the lists are reloaded
        ' and the PO and delivery boxes are cleared. UpdatePurchaseDelivery must run before
        ' txtPurchaseOrder is emptied.
        btnAddStock.Enabled = False
        UpdatePurchaseDelivery()
        RefreshStock()
        RefreshStockTransactions()
        GetPurchaseOrders()
        GetUnbookedOrders()
        txtPurchaseOrder.Text = ""
        txtDeliveryNoteNo.Text = ""
    End Sub
    ''' <summary>
    ''' Matches the same "DEPT NOTES" text that GetDepts puts in the combo, lowercased on both
    ''' sides. With no match, DeptRecID is set to 0.
    ''' </summary>
    Private Sub GetDeptRecID()
        Dim SQL As String

        SQL = "SELECT REC_ID FROM DEPARTMENTS WHERE  LCASE(DEPT & ' ' & NOTES)=?"
        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.SelectCommand.Parameters.AddWithValue("?", LCase(cboDept.Text))
        myDA.Fill(myDT)
        If myDT.Rows.Count > 0 Then
            DeptRecID = myDT.Rows(0).Item(0)
        Else
            DeptRecID = 0
        End If
        myDB.Close()
        myDB.Dispose()
    End Sub
    Private Sub GetDepts()
        cboDept.Items.Clear()
        Dim SQL As String
        ' Leaves out departments with a blank DEPT and the row with REC_ID 0.
        SQL = "SELECT DEPT & ' ' & NOTES FROM DEPARTMENTS WHERE LEN(DEPT)>0 AND REC_ID>0"
        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.Fill(myDT)
        If myDT.Rows.Count > 0 Then
            For i = 0 To myDT.Rows.Count - 1
                cboDept.Items.Add(myDT.Rows(i).Item(0) + "")
            Next
        End If
        myDB.Close()
        myDB.Dispose()
    End Sub
    ''' <summary>
    ''' Saves the delivery note number into ORDER_NO and stamps DATE_REC with the current time on
    ''' the purchase order named in txtPurchaseOrder. The date is written month-first with the
    ''' invariant culture, the order in which Access reads # literals.
    ''' </summary>
    Private Sub UpdatePurchaseDelivery()

        Dim SQL As String
        SQL = "UPDATE ORDERS SET ORDER_NO=?, DATE_REC=FORMAT(#" & Now().ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm:ss') WHERE ORDER_TYPE='PURCHASE' AND REC_ID=" & Val(txtPurchaseOrder.Text)

        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        ' Fill runs the UPDATE through the SelectCommand. The table stays empty, so Update has no
        ' rows to send.
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.SelectCommand.Parameters.AddWithValue("?", txtDeliveryNoteNo.Text)
        myDA.Fill(myDT)
        myDA.Update(myDT)
        myDB.Close()
        myDB.Dispose()
    End Sub
    ''' <summary>
    ''' Reads the product's quantity and pricing, or zeros if the product isn't found. It then adds
    ''' ItemQty, so QtyInStock holds the new total: 12 in stock plus 5 booked gives 17.
    ''' </summary>
    Private Sub GetCurrentStockQty()
        Dim SQL As String
        SQL = "SELECT QTY_IN_STOCK, PRICE, PRICE_PER, QTY_UNIT FROM SUPPLIED_PRODUCTS WHERE REC_ID=" & ProductRecID
        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.Fill(myDT)
        If myDT.Rows.Count > 0 Then
            QtyInStock = myDT.Rows(0).Item(0)
            ProductPrice = myDT.Rows(0).Item(1)
            ProductPricePer = myDT.Rows(0).Item(2)
            ProductQtyUnit = myDT.Rows(0).Item(3)
        Else
            QtyInStock = 0
            ProductPrice = 0
            ProductPricePer = 0
            ProductQtyUnit = 0
        End If
        QtyInStock += ItemQty
        myDB.Close()
        myDB.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the absolute total from GetCurrentStockQty, so it must follow that call for the same
    ''' ProductRecID.
    ''' </summary>
    Private Sub UpdateStock()
        Dim SQL As String
        SQL = "UPDATE SUPPLIED_PRODUCTS SET QTY_IN_STOCK=" & QtyInStock & " WHERE REC_ID=" & ProductRecID
        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.Fill(myDT)
        myDA.Update(myDT)
        myDB.Close()
        myDB.Dispose()
    End Sub

    ''' <summary>
    ''' Raises the order line's STOCKED by ItemQty. That is the already-stocked figure in column 10
    ''' that the warning pass compares.
    ''' </summary>
    Private Sub Stocked()
        Dim SQL As String
        SQL = "UPDATE ORDERED_ITEMS SET STOCKED=STOCKED+" & ItemQty & " WHERE ID=" & OrderItemID
        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.Fill(myDT)
        myDA.Update(myDT)
        myDB.Close()
        myDB.Dispose()
    End Sub
    Private Sub AddPurchasedStock()

        ' Loads QtyInStock and the pricing fields that the value calculation and UpdateStock use.
        GetCurrentStockQty()

        ' A zero PRICE_PER or QTY_UNIT is treated as 1 to keep the ratio finite. A price of 8, a
        ' unit of 0 and a price-per of 0 with 3 booked gives 8 * (1 / 1) * 3 = 24.
        If ProductPricePer = 0 Then
            ProductPricePer = 1
        End If
        If ProductQtyUnit = 0 Then
            ProductQtyUnit = 1
        End If
        ' Values only this delivery's ItemQty, not the new stock total.
        StockValue = ProductPrice * (ProductQtyUnit / ProductPricePer) * ItemQty

        UpdateStock()
        Dim SQL As String
        SQL = "INSERT INTO STOCK_TRANSACTIONS (STOCK_DATE, PRODUCT_ID, BATCH_NO, QTY_IN, QTY_IN_STOCK, USERNAME, ORDER_ITEM_ID, STOCK_VALUE, OPEN_SHELF_LIFE, CERTIFICATE, GRN, DELIVERY "
        ' The date columns are added only when the text parses as a date. Their values are added
        ' below in the same order, so the column and value lists stay aligned.
        If IsDate(UbDate) Then
            SQL = SQL & ", USE_BY_DATE"
        End If
        If IsDate(ExDate) Then
            SQL = SQL & ", EXPIRY_DATE"
        End If
        ' The five markers bind in this order: batch, username, certificate, GRN and delivery
        ' note. This matches the AddWithValue calls. QTY_IN and QTY_IN_STOCK both get ItemQty.
        SQL = SQL & ") VALUES(FORMAT(#" & Now().ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm:ss'), " & ProductRecID & ", ?, " & ItemQty & ", " & ItemQty & ", ?, " & OrderItemID & ", " & StockValue & ", " & OpenShelfLife & ", ?, ?, ?"
        If IsDate(UbDate) Then
            SQL = SQL & ",#" & CDate(UbDate).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
        End If
        If IsDate(ExDate) Then
            SQL = SQL & ",#" & CDate(ExDate).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
        End If
        SQL = SQL & ")"

        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.SelectCommand.Parameters.AddWithValue("?", BatchNo)
        myDA.SelectCommand.Parameters.AddWithValue("?", txtUserName.Text)
        myDA.SelectCommand.Parameters.AddWithValue("?", CertNo)
        myDA.SelectCommand.Parameters.AddWithValue("?", GRN)
        myDA.SelectCommand.Parameters.AddWithValue("?", DelNo)
        myDA.Fill(myDT)
        myDA.Update(myDT)
        myDB.Close()
        myDB.Dispose()

        ' GetAddedStockID runs after the insert and ends by calling Stocked, so each booked row
        ' also updates its order line.
        GetAddedStockID()
    End Sub
    ''' <summary>
    ''' Takes the highest ID in STOCK_TRANSACTIONS as StockedID, then calls Stocked.
    ''' </summary>
    Private Sub GetAddedStockID()
        Dim SQL As String
        SQL = "SELECT MAX(ID) FROM STOCK_TRANSACTIONS"
        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.Fill(myDT)
        If myDT.Rows.Count > 0 Then
            StockedID = myDT.Rows(0).Item(0)
        Else
            StockedID = 1
        End If
        myDB.Close()
        myDB.Dispose()
        Stocked()
    End Sub
    ''' <summary>
    ''' Looks up the product whose "name code pack supplier" text equals the combo text. With no
    ''' match, including "[All items]", ProductTransID becomes 0. The transaction list then reloads
    ''' using that id.
    ''' </summary>
    Private Sub cboStockItem_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboStockItem.SelectedValueChanged
        If cboStockItem.Text = "[All items]" Then
            ProductTransID = 0
        End If
        Dim SQL As String
        SQL = "SELECT P.REC_ID FROM SUPPLIED_PRODUCTS P, COMPANIES C " _
            & " WHERE P.PRODUCT_NAME & ' ' & P.PRODUCT_CODE & ' ' & P.PACKAGED & ' ' & C.COMPANY_NAME=? " _
            & "AND P.COY_ID=C.REC_ID AND C.COMPANY_TYPE='SUPPLIER' "
        Dim myDB As New OleDbConnection, myDT As New DataTable
        myDB.ConnectionString = ValdaviaDBCS
        Dim myDA As New OleDbDataAdapter(SQL, myDB)
        myDA.SelectCommand.Parameters.AddWithValue("?", cboStockItem.Text)
        myDA.Fill(myDT)
        If myDT.Rows.Count > 0 Then
            ProductTransID = myDT.Rows(0).Item(0)
        Else
            ProductTransID = 0
        End If
        myDB.Close()
        myDB.Dispose()
        RefreshStockTransactions()
    End Sub

    ''' <summary>
    ''' Each direction radio button just reloads the transaction list.
    ''' </summary>
    Private Sub radStockIn_Click(sender As Object, e As EventArgs) Handles radStockIn.Click
        RefreshStockTransactions()
    End Sub

    Private Sub radStockInOut_Click(sender As Object, e As EventArgs) Handles radStockInOut.Click
        RefreshStockTransactions()
    End Sub

    Private Sub radStockOut_Click(sender As Object, e As EventArgs) Handles radStockOut.Click
        RefreshStockTransactions()
    End Sub

    ''' <summary>
    ''' The expiry date picker is usable only while its box is ticked.
    ''' </summary>
    Private Sub chkExpiry_Click(sender As Object, e As EventArgs) Handles chkExpiry.Click
        If chkExpiry.Checked Then
            dtpExpiry.Enabled = True
        Else
            dtpExpiry.Enabled = False
        End If
    End Sub

    Private Sub chkUseBy_Click(sender As Object, e As EventArgs) Handles chkUseBy.Click
        If chkUseBy.Checked Then
            dtpUseBy.Enabled = True
        Else
            dtpUseBy.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the stock date showing the current time; btnAddStock_Click also sets it before
    ''' booking.
    ''' </summary>
    Private Sub tmrDateRefresh_Tick(sender As Object, e As EventArgs) Handles tmrDateRefresh.Tick
        txtStockDate.Text = Now()
    End Sub

    Private Sub dtpTransactions_ValueChanged(sender As Object, e As EventArgs) Handles dtpTransactions.ValueChanged
        RefreshStockTransactions()
    End Sub

    Private Sub btnSaveStock_Click(sender As Object, e As EventArgs) Handles btnSaveStock.Click
        If MsgBox("This may take a few minutes to update. Are you sure you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Save") = MsgBoxResult.Yes Then
            ' The progress bar's maximum is the last zero-based row index of the stock grid.
            pbrStock.Maximum = dgvStockLevel.Rows.Count - 1
            pbrStock.Value = 0
            SaveStock()
        End If
    End Sub

End Class
