' Edits purchase orders and their item lines in the database through OLE DB, and drives the order
' header, the item grid and the totals shown on the form. The record IDs kept on the form tie the
' steps together. An OrderRecID of zero means no order exists yet, so the first added item creates
' the header. An ItemRecID of zero makes the next item write an insert rather than an update.
' Every write runs its statement through an OleDbDataAdapter's Fill on a new connection, with "?"
' placeholders filled strictly in the order the parameters are added, and item changes end in
' RefreshItems, which reloads the grid and recomputes subtotal, VAT, total and page count.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Data.OleDb
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts the edited line into the current order when ItemRecID is zero, otherwise updates
    ''' that row. Numbers are inlined through Val, which reads leading digits and gives 0 for empty
    ''' text (Val("12.5kg") is 12.5), while item text and notes go in as parameters. It then offers
    ''' to copy a changed price to the product, reloads the grid and clears the editor.
    ''' </summary>
    Private Sub AddUpdateItem()

        ReplaceIllegalChar(tabPurcahseOrder)
        Dim sSQL As String

        If ItemRecID = 0 Then
            sSQL = "INSERT INTO ORDERED_ITEMS " & "(ORDER_ID, PRODUCT_ID, ITEM_LINE, " & _
            " ITEM_QTY, PRICE, PRICE_PER, UNIT_QTY, NOTES) " & "" & _
            "VALUES(" & OrderRecID & ", " & ProdRecID & ", ?, " & Val(txtQty.Text) & ", " & Val(txtPrice.Text) & ", " & Val(txtPricePer.Text) & ", " & Val(txtUnitQty.Text) & ", ?)"
        Else

            sSQL = "UPDATE ORDERED_ITEMS " & "SET PRODUCT_ID=" & ProdRecID & ", " & "ITEM_LINE=?, " & "ITEM_QTY=" & Val(txtQty.Text) & ", " & _
                    "PRICE=" & Val(txtPrice.Text) & ", " & "UNIT_QTY=" & Val(txtUnitQty.Text) & ", PRICE_PER=" & Val(txtPricePer.Text) & ", NOTES=? WHERE ID=" & ItemRecID
        End If

        Dim Conn As New OleDbConnection
        Dim dt As New DataTable

        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        ' OLE DB ignores the parameter names, so the item text must be added before the notes to
        ' match the ITEM_LINE and NOTES placeholders in both statements.
        da.SelectCommand.Parameters.AddWithValue("?", txtItemLine.Text)
        da.SelectCommand.Parameters.AddWithValue("?", cboItemNotes.Text)
        ' Fill executes the INSERT or UPDATE; it returns no rows, so the following Update has
        ' nothing to send.
        da.Fill(dt)
        da.Update(dt)
        Conn.Close()
        Conn.Dispose()
        Dim PrevPrice As Single, PrevPricePer As Single, PrevQtyUnit As Single
        PrevPrice = Val(txtPrice.Text) : PrevPricePer = Val(txtPricePer.Text) : PrevQtyUnit = Val(txtUnitQty.Text)
        ' Only lines tied to a product are compared, and the user is asked only when price,
        ' price-per or unit quantity differs from the product's stored values.
        If ProdRecID > 0 Then   'update product pricing if different
            If ProductPrice = PrevPrice And ProductPricePer = PrevPricePer And ProductQtyUnit = PrevQtyUnit Then
            Else
                Dim sMsg As String, sOldPrice As String, sNewPrice As String
                sOldPrice = "Product recorded price : " & Format(ProductPrice, "0.00##") & " per " & ProductPricePer & " unit qty (" & ProductQtyUnit & ")"
                sNewPrice = "Line entered price : " & Format(PrevPrice, "0.00##") & " per " & PrevPricePer & " unit qty (" & PrevQtyUnit & ")"
                sMsg = txtSupplier.Text & vbNewLine & txtItemLine.Text & vbNewLine & sOldPrice & vbNewLine & sNewPrice & vbNewLine & "There has been a change in the pricing details,do you want to update product recorded details?"
                If MsgBox(sMsg, vbYesNo + vbQuestion, txtItemLine.Text) = vbYes Then
                    UpdateProductPricing()
                End If
            End If
        End If

        RefreshItems()
        ClearItemLine()
        If dgvItemLines.Rows.Count > 0 Then
            ' Rounds the page count up: 25 lines with RecordMax 20 give 1.25 + 0.999 = 2.249,
            ' which Int turns into 2 pages; exactly 40 lines give 2.999, still 2.
            Pages = Int(dgvItemLines.Rows.Count / RecordMax + 0.999)
        Else
            Pages = 1
        End If
        lblOrderLines.Text = dgvItemLines.Rows.Count & " item lines on " & Pages & " page(s)"
    End Sub

    ''' <summary>
    ''' Writes the editor's price, unit quantity and price-per onto the supplied product row
    ''' ProdRecID; AddUpdateItem calls it only after the user answers yes.
    ''' </summary>
    Private Sub UpdateProductPricing()
        Dim sSQL As String = "UPDATE SUPPLIED_PRODUCTS SET PRICE=" & Val(txtPrice.Text) & ", QTY_UNIT=" & Val(txtUnitQty.Text) & ", PRICE_PER=" & Val(txtPricePer.Text) & "  WHERE REC_ID=" & ProdRecID
        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        da.Fill(dt)
        da.Update(dt)
        Conn.Close()
        Conn.Dispose()
    End Sub
    ''' <summary>
    ''' Sets PRICE_PER to 1 on every ordered item in the table whose value is 0, across all orders,
    ''' since RefreshItems divides by PRICE_PER when computing line totals.
    ''' </summary>
    Private Sub CheckZeroPer()
        Dim sSQL As String = "UPDATE ORDERED_ITEMS SET PRICE_PER=1 WHERE PRICE_PER=0"
        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        da.Fill(dt)
        da.Update(dt)
        Conn.Close()
        Conn.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the current order's lines. The select order fixes the grid column indices used below
    ''' and in dgvItemLines_CellClick: 0 ID, 1 item, 2 unit qty, 3 qty, 4 price, 5 per, 6 total, 7
    ''' notes, 8 product ID.
    ''' </summary>
    Private Sub RefreshItems()
        ' The line total is unit quantity divided by price-per, times price, times quantity: 5
        ' units priced 2.50 per 1, ordered 3 times, give (5/1)*2.50*3 = 37.50.
        Dim sSQL As String = "SELECT ID, ITEM_LINE AS 'ITEM', UNIT_QTY AS 'L/Kg/Ea', ITEM_QTY AS 'QTY', FORMAT(PRICE,'0.00##') AS 'PRICE', PRICE_PER AS 'PER', " & _
        "FORMAT(((UNIT_QTY/PRICE_PER)*PRICE)*ITEM_QTY,'0.00') AS 'TOTAL', NOTES, PRODUCT_ID FROM ORDERED_ITEMS WHERE ORDER_ID=" & OrderRecID & " ORDER BY ID"
        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        da.Fill(dt)
        dgvItemLines.DataSource = (dt)
        Conn.Close()
        Conn.Dispose()
        With dgvItemLines
            ' The ID and product ID columns are hidden but still carry the values read back when a
            ' line is clicked.
            .Columns(0).Visible = False
            .Columns(1).Width = 400 : .Columns(2).Width = 60 : .Columns(3).Width = 50 : .Columns(4).Width = 60
            ' Column 8 takes its MinimumWidth, as .NET makes of 0; Mono refuses a width below it.
            .Columns(5).Width = 45 : .Columns(6).Width = 50 : .Columns(7).Width = 550 : .Columns(8).Width = .Columns(8).MinimumWidth : .Columns(8).Visible = False
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        Dim SubAmount As Single
        SubAmount = 0
        ' Sums the TOTAL column, which arrives as text formatted "0.00" with no thousands
        ' separator, so Val parses each value whole.
        For i As Integer = 0 To dgvItemLines.Rows.Count - 1
            SubAmount = SubAmount + Val(dgvItemLines.Rows(i).Cells(6).Value)
        Next

        txtOrderValue.Text = Format(SubAmount, "0.00")

        ' Runs after txtOrderValue is set because the tax is computed from that text box.
        CalculateOrderTotal()
        If dgvItemLines.Rows.Count > 0 Then
            Pages = Int(dgvItemLines.Rows.Count / RecordMax + 0.999)
        Else
            Pages = 1
        End If
        lblOrderLines.Text = dgvItemLines.Rows.Count & " item lines on " & Pages & " page(s)"
    End Sub
    ''' <summary>
    ''' VAT is the order value times the rate as a percent: 200.00 at rate 20 gives 200 * 0.01 * 20
    ''' = 40.00. The total adds the already-rounded VAT text, so the three boxes agree to the penny.
    ''' </summary>
    Private Sub CalculateOrderTotal()
        Dim TotalTax As Single = 0
        TotalTax = Val(txtOrderValue.Text) * 0.01 * Val(txtVatRate.Text)
        txtVAT.Text = Format(TotalTax, "0.00")
        txtTotal.Text = Format(Val(txtOrderValue.Text) + Val(txtVAT.Text), "0.00")
    End Sub
    ''' <summary>
    ''' Returns the editor to a new line. ItemRecID zero makes the next save an insert, and a
    ''' price-per of 1 keeps the line total's divisor nonzero.
    ''' </summary>
    Private Sub ClearItemLine()
        txtItemLine.Text = ""
        ItemRecID = 0
        txtPrice.Text = "0.00"
        txtPricePer.Text = "1"
        txtUnitQty.Text = "1"
        txtStockQty.Text = "0"
        txtQty.Text = "1"
        GetItemNotes()
    End Sub

    ''' <summary>
    ''' Keeps the search list filling its panel.
    ''' </summary>
    Private Sub pnlRecList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlRecList.Resize
        lstRecList.Height = pnlRecList.Height
        lstRecList.Width = pnlRecList.Width
    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself before hiding the list panel.
    ''' </summary>
    Private Sub tmrPnlRecListInvisible_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPnlRecListInvisible.Tick
        tmrPnlRecListInvisible.Enabled = False
        pnlRecList.Visible = False
    End Sub

    ''' <summary>
    ''' Empty item text is shaded yellow as a prompt. When GetRecord is set, the results panel is
    ''' moved just below the text box at its width and filled from either order history or products,
    ''' depending on the checkbox.
    ''' </summary>
    Private Sub txtItemLine_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtItemLine.TextChanged

        If Len(txtItemLine.Text) < 1 Then
            txtItemLine.BackColor = Color.LightYellow
        Else
            txtItemLine.BackColor = Color.White
        End If

        If GetRecord = True Then
            pnlRecList.Width = txtItemLine.Width
            pnlRecList.Top = txtItemLine.Top + txtItemLine.Height
            pnlRecList.Left = txtItemLine.Left
            If chkSearchOrdHist.Checked = True Then
                GetOrderedItemsHistory()
            Else
                GetProducts()
            End If
        End If
    End Sub
    ''' <summary>
    ''' For a supplier search, the chosen list text goes into the supplier box before
    ''' GetRecordDetail runs.
    ''' </summary>
    Private Sub lstRecList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lstRecList.Click
        If RecordType = "SUPPLIER" Then
            txtSupplier.Text = lstRecList.Text
        End If
        GetRecordDetail()
    End Sub
    ''' <summary>
    ''' Reads the VAT rate from the settings row with ID 1 and shows "0.0" when that column is null.
    ''' </summary>
    Private Sub GetVATRate()
        Dim sSQL As String = "SELECT VAT FROM SETTINGS WHERE ID=1"
        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        da.Fill(dt)
        If dt.Rows(0).Item(0) Is System.DBNull.Value Then
            txtVatRate.Text = "0.0"
        Else
            txtVatRate.Text = Format(dt.Rows(0).Item(0), "0.0##")
        End If
        Conn.Close()
        Conn.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the order under the list's current row into the header fields by fixed cell position,
    ''' then loads its supplier detail, item lines and attachments; rows with a null ID are ignored.
    ''' </summary>
    Private Sub OrderSelected()
        If dgvOrderList.Rows.Count = 0 Then Exit Sub
        If dgvOrderList.CurrentRow.Cells(0).Value Is System.DBNull.Value Then Exit Sub
        OrderRecID = Val(dgvOrderList.CurrentRow.Cells(0).Value)

        txtSupplier.Text = dgvOrderList.CurrentRow.Cells(3).Value + ""
        txtOrderNo.Text = Format(OrderRecID, "00000")
        txtOrderRef.Text = dgvOrderList.CurrentRow.Cells(1).Value + ""
        txtOrderDate.Text = dgvOrderList.CurrentRow.Cells(2).Value + ""
        txtSupplier.Text = dgvOrderList.CurrentRow.Cells(3).Value + ""
        txtOrderValue.Text = dgvOrderList.CurrentRow.Cells(4).Value
        txtVatRate.Text = dgvOrderList.CurrentRow.Cells(5).Value
        cboOrderMethod.Text = dgvOrderList.CurrentRow.Cells(6).Value + ""
        txtUsername.Text = dgvOrderList.CurrentRow.Cells(7).Value + ""
        txtNotes.Text = dgvOrderList.CurrentRow.Cells(8).Value + ""
        CoyRecID = dgvOrderList.CurrentRow.Cells(9).Value
        cboOrderType.Text = dgvOrderList.CurrentRow.Cells(10).Value + ""
        dtpDateReq.Text = dgvOrderList.CurrentRow.Cells(11).Value + ""
        ' Clearing the editor first resets ItemRecID, so the next item save inserts a new line
        ' instead of updating one picked from a previously open order.
        ClearItemLine()
        ' RecordType is set to SUPPLIER before GetRecordDetail, matching the supplier case in
        ' lstRecList_Click.
        RecordType = "SUPPLIER"
        GetRecordDetail()
        btnPrint.Enabled = True
        btnSave.Enabled = True
        txtSupplier.Enabled = False
        RefreshItems()
        tabPurcahsing.SelectTab(0)
        btnDelete.Enabled = True
        GetRecordAttachments()
    End Sub
    ''' <summary>
    ''' Saves the header fields and marks the order CANCELLED. The WHERE clause leaves sales and
    ''' deleted orders untouched, and afterwards the list and form are reset.
    ''' </summary>
    Private Sub CancelOrder()
        ReplaceIllegalChar(tabPurcahseOrder)
        Dim sSQL As String
        sSQL = "UPDATE ORDERS SET ORDER_VALUE=" & Val(txtOrderValue.Text) & ", VAT=" & Val(txtVatRate.Text) & ", ORDER_METHOD=?, ORDER_PLACED_BY=?," & _
            " ORDER_NO=?, NOTES=?, ORDER_TYPE='CANCELLED'  WHERE ORDER_TYPE<>'SALES' AND ORDER_TYPE<>'DELETED' AND REC_ID=" & OrderRecID

        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        ' Added in placeholder order: method, placed-by, order number (taken from the reference
        ' box), notes.
        da.SelectCommand.Parameters.AddWithValue("?", cboOrderMethod.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtUsername.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtOrderRef.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtNotes.Text)
        da.Fill(dt)
        da.Update(dt)
        Conn.Close()
        Conn.Dispose()
        RefreshOrders()
        ResetPurchase()
    End Sub
    ''' <summary>
    ''' Saves the header, including the chosen order type and the required date; the same guard
    ''' skips sales and deleted orders.
    ''' </summary>
    Private Sub UpdatePurchaseOrder()
        ReplaceIllegalChar(tabPurcahseOrder)
        Dim sSQL As String
        ' The backslashes make the slashes literal, so the #...# date literal stays month/day/year
        ' whatever the system date separator.
        sSQL = "UPDATE ORDERS SET ORDER_VALUE=" & Val(txtOrderValue.Text) & ", VAT=" & Val(txtVatRate.Text) & ", ORDER_METHOD=?, ORDER_PLACED_BY=?," & _
            " ORDER_NO=?, NOTES=?, ORDER_TYPE=?, DATE_REQ=FORMAT(#" & Format(dtpDateReq.Value, "MM\/dd\/yyyy") & "#,'MM/dd/yyyy') WHERE ORDER_TYPE<>'SALES' AND ORDER_TYPE<>'DELETED' AND REC_ID=" & OrderRecID

        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        da.SelectCommand.Parameters.AddWithValue("?", cboOrderMethod.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtUsername.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtOrderRef.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtNotes.Text)
        da.SelectCommand.Parameters.AddWithValue("?", cboOrderType.Text)
        da.Fill(dt)
        da.Update(dt)
        Conn.Close()
        Conn.Dispose()
        btnSave.Enabled = False
        btnPrint.Enabled = True

        ' The received date is written only while its picker is showing; btnEditPurchase_Click
        ' hides it.
        If dtpRec.Visible = True Then
            OrderReceived()
        End If
    End Sub
    ''' <summary>
    ''' Stamps the received date on the current order and does nothing when no order is open.
    ''' InvariantCulture keeps the literal in month/day/year form.
    ''' </summary>
    Private Sub OrderReceived()
        If OrderRecID = 0 Then Exit Sub
        Dim sSQL As String
        sSQL = "UPDATE ORDERS SET DATE_REC=FORMAT(#" & dtpRec.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy') WHERE ORDER_TYPE<>'SALES' AND ORDER_TYPE<>'DELETED' AND REC_ID=" & OrderRecID
        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        da.Fill(dt)
        da.Update(dt)
        Conn.Close()
        Conn.Dispose()
    End Sub
    ''' <summary>
    ''' Records the current time as the supplier's last order date, limited to rows whose company
    ''' type is SUPPLIER.
    ''' </summary>
    Private Sub UpdateSupplierOrderDate()
        Dim sSQL As String
        sSQL = "UPDATE COMPANIES SET LAST_ORDER=FORMAT(#" & Now().ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm:ss')  WHERE COMPANY_TYPE='SUPPLIER' AND REC_ID=" & CoyRecID

        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        da.Fill(dt)
        da.Update(dt)
        Conn.Close()
        Conn.Dispose()
    End Sub
    ''' <summary>
    ''' Allocates the next order ID, inserts the header with the current timestamp, then stamps the
    ''' supplier's last order date.
    ''' </summary>
    Private Sub CreatePurchaseOrder()
        Dim sSQL As String
        ' The new order's ID is one above the highest purchase, requisition or cancelled order ID,
        ' as these share ORDERED_ITEMS.ORDER_ID and the UPDATEs by REC_ID.
        sSQL = "SELECT MAX(REC_ID) FROM ORDERS WHERE ORDER_TYPE='PURCHASE' OR ORDER_TYPE='REQUISITION' OR ORDER_TYPE='CANCELLED'"
        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        da.Fill(dt)
        ' MAX over no matching rows still returns one row holding null, so a null result starts
        ' numbering at 1.
        If dt.Rows(0).Item(0) Is System.DBNull.Value Then
            OrderRecID = 1
        Else
            If dt.Rows.Count > 0 Then
                OrderRecID = dt.Rows(0).Item(0) + 1

            Else
                OrderRecID = 1

            End If
        End If
        txtOrderNo.Text = Format(OrderRecID, "00000")
        txtOrderDate.Text = Now()
        sSQL = "INSERT INTO ORDERS" & "(REC_ID, ORDER_DATE, ORDER_TYPE, COY_ID, ORDER_VALUE, VAT, ORDER_METHOD, ORDER_PLACED_BY, NOTES, ORDER_NO, DATE_REQ) " & "" & _
            "VALUES(" & OrderRecID & ", FORMAT(#" & Now().ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm:ss'), ?, " & CoyRecID & ", " & Val(txtOrderValue.Text) & ", " & Val(txtVatRate.Text) & ", ?, ?, ?, ?, FORMAT(#" & Format(dtpDateReq.Value, "MM\/dd\/yyyy") & "#,'MM/dd/yyyy HH:mm'))"

        ' The same connection and table are reused, and the INSERT adds no rows to dt.
        da = New OleDbDataAdapter(sSQL, Conn)
        ' Placeholder order here differs from the UPDATE statements: type, method, placed-by,
        ' notes, then order number from the reference box.
        da.SelectCommand.Parameters.AddWithValue("?", cboOrderType.Text)
        da.SelectCommand.Parameters.AddWithValue("?", cboOrderMethod.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtUsername.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtNotes.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtOrderRef.Text)
        da.Fill(dt)
        da.Update(dt)
        Conn.Close()
        Conn.Dispose()
        UpdateSupplierOrderDate()
    End Sub
    ''' <summary>
    ''' Validates supplier, item text and quantity, stopping at the first failure with focus on that
    ''' field. A price-per of zero or less is silently reset to 1.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddItem.Click

        If CoyRecID = 0 Or txtSupplier.Text = "" Then
            MsgBox("You need to select a supplier!", vbExclamation, "Item")
            txtSupplier.Focus()
            Exit Sub
        End If
        If txtItemLine.Text = "" Then
            MsgBox("You need to have an item to add to this purchase order", vbExclamation, "Item")
            txtItemLine.Focus()
            Exit Sub
        End If
        If Val(txtPricePer.Text) <= 0 Then txtPricePer.Text = "1"
        If Val(txtQty.Text) <= 0 Then
            MsgBox("You need to have an item qty to add to this purchase order", vbExclamation, "Item")
            txtQty.Focus()
            Exit Sub
        End If
        ' The order header is created lazily on the first item, so OrderRecID is set before the
        ' line is inserted against it.
        If OrderRecID = 0 Then CreatePurchaseOrder()
        ' GetProductRecID runs before AddUpdateItem, which writes ProdRecID into the line and uses
        ' it to decide whether to check pricing.
        GetProductRecID()
        AddUpdateItem()
        btnDeleteItem.Enabled = False
        btnAddItem.Text = "Add item"
        btnSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Deletes the selected line by ItemRecID. The page label set here still counts the grid before
    ''' reload, and the caller's RefreshItems then recomputes it.
    ''' </summary>
    Private Sub DeleteItem()
        Dim sSQL As String
        sSQL = "DELETE FROM ORDERED_ITEMS WHERE ID=" & ItemRecID

        Dim Conn As New OleDbConnection
        Dim dt As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDbDataAdapter(sSQL, Conn)
        da.Fill(dt)
        da.Update(dt)
        Conn.Close()
        Conn.Dispose()
        If dgvItemLines.Rows.Count > 0 Then
            Pages = Int(dgvItemLines.Rows.Count / RecordMax + 0.999)
        Else
            Pages = 1
        End If
        lblOrderLines.Text = dgvItemLines.Rows.Count & " item lines on " & Pages & " page(s)"
    End Sub

    Private Sub btnDeleteItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteItem.Click
        ' ItemRecID zero means no saved line is selected.
        If ItemRecID = 0 Then Exit Sub

        DeleteItem()
        ' Clearing before the refresh drops the deleted ID, so a later save inserts.
        ClearItemLine()
        RefreshItems()
        btnDeleteItem.Enabled = False
        btnAddItem.Text = "Add item"
    End Sub
    ''' <summary>
    ''' Saving is refused for an account on stop or an order with no lines. Emailing a PDF is
    ''' enabled only for PURCHASE orders when CanPDFAttach is 1.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If OnStop = 1 Then
            MsgBox("You cannot proceed while this account is on stop.", vbCritical, "On Stop")
            Exit Sub
        End If
        If dgvItemLines.Rows.Count = 0 Then
            MsgBox("Nothing to purchase!", vbExclamation, "No Items")
            Exit Sub
        End If
        UpdatePurchaseOrder()
        RefreshOrders()
        If CanPDFAttach = 1 And cboOrderType.Text = "PURCHASE" Then
            btnEmailPDF.Enabled = True
        Else
            btnEmailPDF.Enabled = False
        End If
        GetRecordAttachments()
    End Sub

    Private Sub dtpPurchaseDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPurchaseDate.ValueChanged
        RefreshOrders()
    End Sub

    ''' <summary>
    ''' Edit is enabled only when the list has a current row with a non-null ID.
    ''' </summary>
    Private Sub dgvOrderList_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOrderList.CellClick
        btnEditPurchase.Enabled = False
        If dgvOrderList.Rows.Count = 0 Then Exit Sub
        If dgvOrderList.CurrentRow.Cells(0).Value Is System.DBNull.Value Then Exit Sub
        btnEditPurchase.Enabled = True
    End Sub

    ''' <summary>
    ''' Hiding the received-date picker keeps UpdatePurchaseOrder from writing a received date on
    ''' the next save.
    ''' </summary>
    Private Sub btnEditPurchase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditPurchase.Click
        Call OrderSelected()
        dtpRec.Visible = False
        If CanPDFAttach = 1 And cboOrderType.Text = "PURCHASE" Then
            btnEmailPDF.Enabled = True
        Else
            btnEmailPDF.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Copies the clicked line into the editor and sets ItemRecID, so the next add becomes an
    ''' update of that row, as the button caption shows.
    ''' </summary>
    Private Sub dgvItemLines_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItemLines.CellClick
        If dgvItemLines.Rows.Count = 0 Then Exit Sub
        If dgvItemLines.CurrentRow.Cells(0).Value Is System.DBNull.Value Then Exit Sub
        btnEditPurchase.Enabled = True
        ItemRecID = dgvItemLines.CurrentRow.Cells(0).Value
        ProdRecID = dgvItemLines.CurrentRow.Cells(8).Value
        txtItemLine.Text = dgvItemLines.CurrentRow.Cells(1).Value + ""
        If dgvItemLines.CurrentRow.Cells(2).Value Is System.DBNull.Value Then
            txtUnitQty.Text = "1"
        Else
            txtUnitQty.Text = dgvItemLines.CurrentRow.Cells(2).Value
        End If
        txtQty.Text = dgvItemLines.CurrentRow.Cells(3).Value
        ' The price cell holds the text formatted by the query, such as "2.50", not the stored
        ' number.
        txtPrice.Text = dgvItemLines.CurrentRow.Cells(4).Value
        txtPricePer.Text = dgvItemLines.CurrentRow.Cells(5).Value
        cboItemNotes.Text = dgvItemLines.CurrentRow.Cells(7).Value + ""
        btnDeleteItem.Enabled = True
        btnAddItem.Text = "Update item"
        ' Only product-linked lines get CheckPrice.
        If ProdRecID > 0 Then
            CheckPrice()
        End If
    End Sub

    ''' <summary>
    ''' Any change to the unit quantity recalculates the item value.
    ''' </summary>
    Private Sub txtUnitQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnitQty.TextChanged
        Call CalculateValueOfItem()
    End Sub
End Class
