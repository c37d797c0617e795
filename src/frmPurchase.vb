' Runs a purchase-order entry form against an OLE DB database. It lists purchase and requisition
' orders in a grid, suggests the next order number, and fills supplier and item fields from
' lookups. Typing in the supplier or item box fills one shared drop-down (pnlRecList holding
' lstRecList) placed under that box. Leaving the box sets RecordType and enables
' tmrPnlRecListInvisible, and GetRecordDetail reads RecordType to choose between loading supplier
' details and loading item prices. CoyRecID, set when a supplier loads, limits later product
' searches, while ProdRecID and the Product* fields carry the chosen item's pricing to CheckPrice
' and CalculateValueOfItem.
Option Explicit On
Imports System.Data
Imports System.Data.OleDb

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only while the supplier or item box has focus. txtSupplier_TextChanged returns early
    ''' when it is False, so text changed while the box is unfocused runs no lookup.
    ''' </summary>
    Dim GetRecord As Boolean
    ''' <summary>
    ''' REC_ID of the loaded supplier, or 0 when the supplier box is empty. GetProducts and the
    ''' product branch of GetRecordDetail write it into their SQL, which limits the products to this
    ''' supplier.
    ''' </summary>
    Dim CoyRecID As Integer
    ''' <summary>
    ''' Either "SUPPLIER" or "PRODUCT", set by the LostFocus handlers. GetRecordDetail uses it to
    ''' pick its branch and then clears it.
    ''' </summary>
    Dim RecordType As String
    ''' <summary>
    ''' SUPPLIED_PRODUCTS REC_ID of the chosen item. It is 0 when the item came from order history
    ''' or matched no catalogue row, and CheckPrice looks it up.
    ''' </summary>
    Dim ProdRecID As Long
    ''' <summary>
    ''' Price and price-per from the last item lookup. The price covers ProductPricePer identical
    ''' items.
    ''' </summary>
    Dim ProductPrice As Single, ProductPricePer As Single
    ''' <summary>
    ''' Number of items in one unit of the chosen product.
    ''' </summary>
    Dim ProductQtyUnit As Single
    ''' <summary>
    ''' GetRecordDetail fills only indexes 1 to 7, with MAIN_ADD1 through MAIN_COUNTRY in select
    ''' order. Index 0 is not set here.
    ''' </summary>
    Dim SupplierAddress(7) As String
    ''' <summary>
    ''' A value of 1 marks the supplier account as on stop.
    ''' </summary>
    Dim OnStop As Int16
    Dim ItemRecID As Long
    Dim TextItem As String
    Dim StockItemID As Long
    Dim StockName As String, StockCode As String, StockPAX As String
    Dim PDFEmail As Short
    Dim EmailBody As String

    Friend WithEvents txtOrderDate As System.Windows.Forms.TextBox
    Friend WithEvents txtOrderNo As System.Windows.Forms.TextBox
    Friend WithEvents txtSupplier As System.Windows.Forms.TextBox
    Friend WithEvents txtPricePer As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents txtItemLine As System.Windows.Forms.TextBox
    Friend WithEvents txtLineTotal As System.Windows.Forms.TextBox
    Friend WithEvents pnlRecList As System.Windows.Forms.Panel
    Friend WithEvents lstRecList As System.Windows.Forms.ListBox
    Friend WithEvents dgvOrderList As System.Windows.Forms.DataGridView
    Friend WithEvents dtpPurchaseDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents tmrPnlRecListInvisible As System.Windows.Forms.Timer
    Friend WithEvents txtUnitQty As System.Windows.Forms.TextBox
    Friend WithEvents txtStockQty As System.Windows.Forms.TextBox
    Friend WithEvents cboOrderMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cboItemNotes As System.Windows.Forms.ComboBox
    Friend WithEvents radBoth As System.Windows.Forms.RadioButton
    Friend WithEvents radPurchase As System.Windows.Forms.RadioButton
    Friend WithEvents radRequisitions As System.Windows.Forms.RadioButton
    Friend WithEvents chkShowAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkStrapline As System.Windows.Forms.CheckBox
    Friend WithEvents txtStrapline As System.Windows.Forms.TextBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents chkSearchOrdHist As System.Windows.Forms.CheckBox
    Friend WithEvents txtSupplierNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtReapproveDate As System.Windows.Forms.TextBox
    Friend WithEvents txtCreditLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtMinOrderCharge As System.Windows.Forms.TextBox
    Friend WithEvents txtLastOrder As System.Windows.Forms.TextBox
    Friend WithEvents txtApprovedDate As System.Windows.Forms.TextBox
    Friend WithEvents txtCreditTerms As System.Windows.Forms.TextBox
    Friend WithEvents txtVatNo As System.Windows.Forms.TextBox
    Friend WithEvents txtAccNo As System.Windows.Forms.TextBox
    Friend WithEvents lblOnStop As System.Windows.Forms.Label
    Friend WithEvents chkApproved As System.Windows.Forms.CheckBox


    ''' <summary>
    ''' Reloads the grid with supplier orders filtered by the radio buttons and, unless chkShowAll
    ''' is ticked, by the picker date, newest REC_ID first. The column indexes used below follow the
    ''' SELECT list (0 ORDER through 12 RECEIVED), so changing that list shifts every index.
    ''' </summary>
    Private Sub RefreshOrders()
        Dim SQL As String, TypeSQL As String

        ' This default stays in force when no radio button is checked.
        TypeSQL = "(O.ORDER_TYPE='PURCHASE' OR O.ORDER_TYPE='REQUISITION')"
        If radBoth.Checked = True Then TypeSQL = "(O.ORDER_TYPE='PURCHASE' OR O.ORDER_TYPE='REQUISITION')"
        If radPurchase.Checked = True Then TypeSQL = "O.ORDER_TYPE='PURCHASE'"
        If radRequisitions.Checked = True Then TypeSQL = "O.ORDER_TYPE='REQUISITION'"

        ' ORDER pads REC_ID to five digits, the same form GetNextOrderNo displays and SearchRecord
        ' searches within.
        SQL = "SELECT FORMAT(O.REC_ID,'00000') AS 'ORDER', " & _
            " O.ORDER_NO AS 'DELNO', FORMAT(O.ORDER_DATE,'DD/MM/YYYY HH:MM:SS') AS 'DATE', " & _
            " C.COMPANY_NAME AS 'SUPPLIER', O.ORDER_VALUE AS 'VALUE', O.VAT, O.ORDER_METHOD, " & _
            "O.ORDER_PLACED_BY, O.NOTES, O.COY_ID, O.ORDER_TYPE, " & _
            " FORMAT(O.DATE_REQ,'DD/MM/YYYY') AS 'REQUIRED' ," & _
            " FORMAT(O.DATE_REC,'DD/MM/YYYY HH:MM:SS') AS 'RECEIVED' " & _
                " FROM COMPANIES C, ORDERS O " & _
            " WHERE O.COY_ID=C.REC_ID AND C.COMPANY_TYPE='SUPPLIER' AND " & TypeSQL & " "
        ' The picker date is written month-first with the invariant culture, so the # literal
        ' reads the same on any machine's regional settings. For example, day 3 of month 4 becomes
        ' 04/03 followed by the year. Only orders strictly after it are kept.
        If chkShowAll.Checked = False Then SQL = SQL & " AND O.ORDER_DATE>FORMAT(#" & dtpPurchaseDate.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#,'MM/DD/YYYY') "
        SQL = SQL & " ORDER BY O.REC_ID DESC "

        Dim Data As OleDbDataAdapter, DSet As DataTable
        Dim Conn As OleDbConnection = New OleDbConnection
        Data = New OleDbDataAdapter
        DSet = New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
        da.Fill(DSet)
        dgvOrderList.DataSource = DSet

        Conn.Close()
        Conn.Dispose()

        ' Column 4 (VALUE) is shown with thousands separators and two decimals, so 1234.5 appears
        ' as 1,234.50. Columns 5, 6, 7 and 9 (VAT, ORDER_METHOD, ORDER_PLACED_BY, COY_ID) are
        ' hidden but stay in the bound table.
        dgvOrderList.Columns(0).Width = 50
        dgvOrderList.Columns(1).Width = 50
        dgvOrderList.Columns(2).Width = 90
        dgvOrderList.Columns(3).Width = 350
        dgvOrderList.Columns(4).Width = 70
        dgvOrderList.Columns(4).DefaultCellStyle.Format = "#,##0.00"
        dgvOrderList.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvOrderList.Columns(5).Visible = False
        dgvOrderList.Columns(6).Visible = False
        dgvOrderList.Columns(7).Visible = False
        dgvOrderList.Columns(8).Width = 350
        dgvOrderList.Columns(9).Visible = False
        dgvOrderList.Columns(10).Width = 70
        dgvOrderList.Columns(11).Width = 75
        dgvOrderList.Columns(12).Width = 75
    End Sub

    ''' <summary>
    ''' Lists orders whose five-digit padded number contains the search text. INSTR returns the
    ''' match position, and any non-zero position counts as true, so "12" matches 00012, 00120 and
    ''' 01234. The type radio buttons and the date filter are ignored here. VALUE comes back as text
    ''' formatted by the database, and there is no RECEIVED column, so only columns 0 to 10 exist.
    ''' </summary>
    Private Sub SearchRecord()
        Dim SQL As String, TypeSQL As String

        TypeSQL = "(O.ORDER_TYPE='PURCHASE' OR O.ORDER_TYPE='REQUISITION')"

        SQL = "SELECT FORMAT(O.REC_ID,'00000') AS 'ORDER', " & _
            " O.ORDER_NO AS 'DELNO', FORMAT(O.ORDER_DATE,'DD/MM/YYYY HH:MM:SS') AS 'DATE', " & _
            " C.COMPANY_NAME AS 'SUPPLIER', FORMAT(O.ORDER_VALUE,'0.00') AS 'VALUE', O.VAT, O.ORDER_METHOD, " & _
            "O.ORDER_PLACED_BY, O.NOTES, O.COY_ID, O.ORDER_TYPE, " & _
            " FORMAT(O.DATE_REQ,'DD/MM/YYYY') AS 'REQUIRED' " & _
                " FROM COMPANIES C, ORDERS O " & _
            " WHERE O.COY_ID=C.REC_ID AND C.COMPANY_TYPE='SUPPLIER' AND " & TypeSQL & "  AND INSTR(FORMAT(O.REC_ID,'00000'),?)"
        SQL = SQL & " ORDER BY O.REC_ID DESC "

        Dim Data As OleDbDataAdapter, DSet As DataTable
        Dim Conn As OleDbConnection = New OleDbConnection
        Data = New OleDbDataAdapter
        DSet = New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
        ' OLE DB binds parameters by position; the "?" name is only a label for the single
        ' placeholder.
        da.SelectCommand.Parameters.AddWithValue("?", txtSearch.Text)
        da.Fill(DSet)
        dgvOrderList.DataSource = DSet

        Conn.Close()
        Conn.Dispose()

        dgvOrderList.Columns(0).Width = 50
        dgvOrderList.Columns(1).Width = 50
        dgvOrderList.Columns(2).Width = 70
        dgvOrderList.Columns(3).Width = 250
        dgvOrderList.Columns(4).Width = 70
        dgvOrderList.Columns(5).Visible = False
        dgvOrderList.Columns(6).Visible = False
        dgvOrderList.Columns(7).Visible = False
        dgvOrderList.Columns(8).Width = 270
        dgvOrderList.Columns(9).Visible = False
        dgvOrderList.Columns(10).Width = 70
    End Sub

    ''' <summary>
    ''' Refills the order-method combo with distinct methods from orders that are neither SALES nor
    ''' DELETED. LEN&gt;0 keeps NULL and empty methods out of the list.
    ''' </summary>
    Private Sub GetOrderMethods()
        Dim SQL As String

        cboOrderMethod.Items.Clear()
        cboOrderMethod.Text = ""

        SQL = "SELECT DISTINCT(ORDER_METHOD) FROM ORDERS WHERE ORDER_TYPE<>'SALES' AND ORDER_TYPE<>'DELETED' AND LEN(ORDER_METHOD)>0 " & _
            " ORDER BY ORDER_METHOD"
        Dim Data As OleDbDataAdapter, DSet As DataTable
        Dim Conn As OleDbConnection = New OleDbConnection
        Data = New OleDbDataAdapter
        DSet = New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
        da.Fill(DSet)
        Dim RowCount As Long, X As Integer
        ' With no rows this is -1, so the loop body never runs.
        RowCount = DSet.Rows.Count - 1
        For X = 0 To RowCount
            cboOrderMethod.Items.Add(DSet.Rows(X).Item(0) + "")
        Next
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Same pattern as GetOrderMethods, applied to the distinct non-empty notes already used on
    ''' ordered items.
    ''' </summary>
    Private Sub GetItemNotes()
        Dim SQL As String

        cboItemNotes.Items.Clear()
        cboItemNotes.Text = ""

        SQL = "SELECT DISTINCT(NOTES) FROM ORDERED_ITEMS WHERE LEN(NOTES)>0 " & _
            " ORDER BY NOTES"
        Dim Data As OleDbDataAdapter, DSet As DataTable
        Dim Conn As OleDbConnection = New OleDbConnection
        Data = New OleDbDataAdapter
        DSet = New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
        da.Fill(DSet)
        Dim RowCount As Long, X As Integer
        RowCount = DSet.Rows.Count - 1
        For X = 0 To RowCount
            cboItemNotes.Items.Add(DSet.Rows(X).Item(0) + "")
        Next
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Offers the highest purchase, requisition or cancelled REC_ID plus one, padded to five
    ''' digits, so a maximum of 123 gives "00124". A NULL maximum (no such orders yet) gives
    ''' "00001". The number is only displayed; nothing is written here.
    ''' </summary>
    Private Sub GetNextOrderNo()
        Dim SQL As String
        Dim NextID As Long
        NextID = 0

        ' CANCELLED orders count toward the maximum, so a cancelled number is not offered again.
        SQL = "SELECT MAX(REC_ID) FROM ORDERS WHERE ORDER_TYPE='PURCHASE' OR ORDER_TYPE='REQUISITION' OR ORDER_TYPE='CANCELLED'"
        Dim Data As OleDbDataAdapter, DSet As DataTable
        Dim Conn As OleDbConnection = New OleDbConnection
        Data = New OleDbDataAdapter
        DSet = New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
        da.Fill(DSet)

        If DSet.Rows(0)(0) Is DBNull.Value Then
            NextID = 1
        Else
            If DSet.Rows.Count > 0 Then
                NextID = DSet.Rows(0)(0) + 1
            Else
                NextID = 1
            End If
        End If

        Conn.Close()
        Conn.Dispose()

        txtOrderNo.Text = Format(NextID, "00000")
        ' Shows the current date and time as text in the machine's format.
        txtOrderDate.Text = Now
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' While this box has focus, each change to its text runs a supplier lookup.
    ''' </summary>
    Private Sub txtSupplier_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSupplier.GotFocus
        GetRecord = True
    End Sub

    ''' <summary>
    ''' Stops lookups, marks the pending detail load as a supplier, and enables
    ''' tmrPnlRecListInvisible. The panel itself is not changed here.
    ''' </summary>
    Private Sub txtSupplier_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSupplier.LostFocus
        GetRecord = False
        tmrPnlRecListInvisible.Enabled = True
        RecordType = "SUPPLIER"
    End Sub

    ''' <summary>
    ''' An empty box turns light yellow, and any text turns it white. When lookups are active, the
    ''' panel is moved directly under the box at the same width before GetSuppliers fills it.
    ''' </summary>
    Private Sub txtSupplier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSupplier.TextChanged
        If Len(txtSupplier.Text) < 1 Then
            txtSupplier.BackColor = Color.LightYellow
        Else
            txtSupplier.BackColor = Color.White
        End If

        If GetRecord = False Then Exit Sub
        pnlRecList.Width = txtSupplier.Width
        pnlRecList.Top = txtSupplier.Top + txtSupplier.Height
        pnlRecList.Left = txtSupplier.Left

        Call GetSuppliers()
    End Sub

    ''' <summary>
    ''' Loads details for the supplier name or item line just chosen, according to RecordType, and
    ''' then clears RecordType. An empty supplier box sets CoyRecID to 0 and returns at once,
    ''' skipping the item branch and the strapline update too.
    ''' </summary>
    Private Sub GetRecordDetail()
        If txtSupplier.Text = "" Then
            CoyRecID = 0
            Exit Sub
        End If

        Dim SQL As String

        Dim Data As OleDbDataAdapter, DSet As DataTable
        Dim Conn As OleDbConnection = New OleDbConnection
        Data = New OleDbDataAdapter
        DSet = New DataTable
        Conn.ConnectionString = ValdaviaDBCS

        If RecordType = "SUPPLIER" Then
            CoyRecID = 0
            SQL = "SELECT REC_ID, ACC_REF, MAIN_ADD1, MAIN_ADD2, MAIN_ADD3, MAIN_TOWN, MAIN_COUNTY, " & _
                " MAIN_CODE, MAIN_COUNTRY, MAIN_PHONE, MAIN_FAX, MAIN_EMAIL, " & _
                " VAT_NO, MIN_ORDER_CHARGE, CREDIT_TERMS, LAST_ORDER, " & _
                " APPROVED_DATE, CREDIT_LIMIT, NOTES, STRAPLINE, ON_STOP, APPROVED_NOTES, " & _
                " REAPPROVE_DATE, APPROVED_BY, APPROVED" & _
                " FROM COMPANIES " & _
                " WHERE COMPANY_TYPE='SUPPLIER' AND COMPANY_NAME=?"
            Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
            da.SelectCommand.Parameters.AddWithValue("?", txtSupplier.Text)
            da.Fill(DSet)
            ' The supplier is found by exact COMPANY_NAME, and the first matching row supplies its
            ' REC_ID.
            CoyRecID = DSet.Rows(0).Item(0)
            ' Contacts first: clearing the FAO blanks the phone and email that are filled below.
            Call GetSupplierContacts()
            txtAddress.Text = ""
            ' Order-history item search is allowed only once a supplier with a positive ID is
            ' loaded.
            If CoyRecID > 0 Then
                chkSearchOrdHist.Enabled = True
            Else
                chkSearchOrdHist.Enabled = False
            End If

            ' I+1 maps I=1 to column 2 (MAIN_ADD1) up to I=7 at column 8 (MAIN_COUNTRY). Only
            ' non-empty parts are added to txtAddress, one per line, so blank address fields leave
            ' no empty lines.
            For I As Integer = 1 To 7
                SupplierAddress(I) = DSet.Rows(0).Item(I + 1) + ""

                If DSet.Rows(0).Item(I + 1) + "" <> "" Then txtAddress.Text &= DSet.Rows(0).Item(I + 1) & vbCrLf
            Next

            ' Indexes follow the SELECT list: 9 phone, 10 fax, 11 email, up to 22 REAPPROVE_DATE
            ' and 24 APPROVED. Columns 21 (APPROVED_NOTES) and 23 (APPROVED_BY) are not read here.
            txtAccNo.Text = DSet.Rows(0).Item(1) + ""
            txtPhone.Text = DSet.Rows(0).Item(9) + ""
            txtFax.Text = DSet.Rows(0).Item(10) + ""
            txtEmail.Text = DSet.Rows(0).Item(11) + ""
            txtVatNo.Text = DSet.Rows(0).Item(12) + ""
            txtMinOrderCharge.Text = DSet.Rows(0).Item(13)
            txtCreditTerms.Text = DSet.Rows(0).Item(14) + ""
            txtLastOrder.Text = DSet.Rows(0).Item(15) + ""
            txtApprovedDate.Text = DSet.Rows(0).Item(16) + ""
            txtReapproveDate.Text = DSet.Rows(0).Item(22) + ""
            txtCreditLimit.Text = DSet.Rows(0).Item(17)
            txtSupplierNotes.Text = DSet.Rows(0).Item(18) + ""
            txtStrapline.Text = DSet.Rows(0).Item(19) + ""
            ' Val turns the stored flags into numbers, so chkApproved is ticked for any non-zero
            ' APPROVED value.
            OnStop = Val(DSet.Rows(0).Item(20))
            chkApproved.Checked = CBool(Val(DSet.Rows(0).Item(24)))

            ' For an on-stop supplier, the label and message are shown and ResetPurchase is called
            ' before the connection closes.
            If OnStop = 1 Then
                lblOnStop.Visible = True
                MsgBox("The account for " & txtSupplier.Text & " is on-stop! You cannot create or print a PO for this supplier until stop is removed.", MsgBoxStyle.Critical, "Account On Stop")
                Call ResetPurchase()
            Else
                lblOnStop.Visible = False
            End If
            Conn.Close()
            Conn.Dispose()
        End If

        ' Sets neutral defaults first (price 0.00, per 1, unit qty 1, stock 0), so an item with no
        ' match leaves these values. The item line comes from the list-box selection.
        If RecordType = "PRODUCT" Then
            ProdRecID = 0
            txtPrice.Text = "0.00"
            txtPricePer.Text = "1"
            txtLineTotal.Text = "0.00"
            txtUnitQty.Text = "1"
            txtStockQty.Text = "0"

            txtItemLine.Text = lstRecList.Text

            ' When ticked, the most recent past order line for this exact item text (highest ID)
            ' supplies price and quantities. Otherwise the current supplier's catalogue row is
            ' matched on name, code and packaging joined by spaces, the same string GetProducts
            ' lists.
            If chkSearchOrdHist.Checked = True Then
                SQL = "SELECT ID, PRICE, PRICE_PER, UNIT_QTY, ITEM_QTY, NOTES FROM ORDERED_ITEMS WHERE " & _
                    " ITEM_LINE=? ORDER BY ID DESC "
            Else
                SQL = "SELECT REC_ID, PRICE, PRICE_PER, QTY_UNIT, QTY_IN_STOCK FROM SUPPLIED_PRODUCTS WHERE " & _
                    " PRODUCT_NAME & ' ' & PRODUCT_CODE & ' ' & PACKAGED=? AND COY_ID=" & CoyRecID
            End If
            Dim Da As New OleDb.OleDbDataAdapter(SQL, Conn)
            Da.SelectCommand.Parameters.AddWithValue("?", txtItemLine.Text)
            Da.Fill(DSet)

            If DSet.Rows.Count > 0 Then
                ' History rows have no catalogue ID and no stock level, so ProdRecID and stock are
                ' set to 0. Column 4 there is the past quantity, which goes to txtQty instead.
                If chkSearchOrdHist.Checked = False Then ProdRecID = DSet.Rows(0).Item(0)
                If chkSearchOrdHist.Checked = True Then ProdRecID = 0
                ' "0.00##" gives at least two and at most four decimals, so 2 shows as 2.00 and
                ' 0.1234 stays 0.1234.
                txtPrice.Text = Format(DSet.Rows(0).Item(1), "0.00##")
                txtPricePer.Text = DSet.Rows(0).Item(2)
                txtUnitQty.Text = DSet.Rows(0).Item(3)
                If chkSearchOrdHist.Checked = False Then txtStockQty.Text = DSet.Rows(0).Item(4)
                If chkSearchOrdHist.Checked = True Then txtStockQty.Text = "0"
                ProductPrice = DSet.Rows(0).Item(1)
                ProductPricePer = DSet.Rows(0).Item(2)
                ProductQtyUnit = DSet.Rows(0).Item(3)

                If chkSearchOrdHist.Checked = True Then
                    ' A history match also prefills the quantity and item note from that past
                    ' line.
                    txtQty.Text = DSet.Rows(0).Item(4) + 0
                    cboItemNotes.Text = DSet.Rows(0).Item(5) + ""
                End If
            End If

            Conn.Close()
            Conn.Dispose()

        End If
        ' Clearing RecordType means a later call without a fresh LostFocus runs only the strapline
        ' step.
        RecordType = ""

        ' Strapline controls are shown and ticked only when the loaded supplier has a strapline.
        ' This runs after either branch.
        If txtStrapline.Text = "" Then
            txtStrapline.Visible = False
            chkStrapline.Visible = False
            chkStrapline.Checked = False
        Else
            txtStrapline.Visible = True
            chkStrapline.Visible = True
            chkStrapline.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Re-reads the catalogue price, price-per and unit quantity for ProdRecID into the Product*
    ''' fields, leaving the text boxes alone. If no row matches, as with ProdRecID 0 from a history
    ''' pick, the fields keep their previous values.
    ''' </summary>
    Private Sub CheckPrice()
        Dim SQL As String
        Dim Data As OleDbDataAdapter, DSet As DataTable
        Dim Conn As OleDbConnection = New OleDbConnection
        Data = New OleDbDataAdapter
        DSet = New DataTable
        Conn.ConnectionString = ValdaviaDBCS

        SQL = "SELECT REC_ID, PRICE, PRICE_PER, QTY_UNIT, QTY_IN_STOCK FROM SUPPLIED_PRODUCTS WHERE " & _
            "REC_ID=" & ProdRecID
        Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
        da.Fill(DSet)

        If DSet.Rows.Count > 0 Then
            ProductPrice = DSet.Rows(0).Item(1)
            ProductPricePer = DSet.Rows(0).Item(2)
            ProductQtyUnit = DSet.Rows(0).Item(3)
        End If

        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Finds the catalogue REC_ID for the joined name, code and packaging in txtItemLine. No
    ''' supplier filter applies, so the first matching row from any supplier wins, and no match
    ''' gives 0.
    ''' </summary>
    Private Sub GetProductRecID()
        Dim SQL As String
        Dim Data As OleDbDataAdapter, DSet As DataTable
        Dim Conn As OleDbConnection = New OleDbConnection
        Data = New OleDbDataAdapter
        DSet = New DataTable
        Conn.ConnectionString = ValdaviaDBCS

        SQL = "SELECT REC_ID FROM SUPPLIED_PRODUCTS WHERE " & _
            " PRODUCT_NAME & ' ' & PRODUCT_CODE & ' ' & PACKAGED=?"
        Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
        da.SelectCommand.Parameters.AddWithValue("?", txtItemLine.Text)
        da.Fill(DSet)

        If DSet.Rows.Count > 0 Then
            ProdRecID = DSet.Rows(0).Item(0)
        Else
            ProdRecID = 0
        End If
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Same focus rule as the supplier box, applied to the item line.
    ''' </summary>
    Private Sub txtItemLine_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemLine.GotFocus
        GetRecord = True
    End Sub

    ''' <summary>
    ''' Marks the pending detail load as a product.
    ''' </summary>
    Private Sub txtItemLine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemLine.LostFocus
        GetRecord = False
        tmrPnlRecListInvisible.Enabled = True
        RecordType = "PRODUCT"
    End Sub

    ''' <summary>
    ''' Compares the first Len(text) characters of the upper-cased company name with the typed text.
    ''' The length is written into the SQL as a number and the text is bound as a parameter, so
    ''' typing "ab" compares LEFT(...,2).
    ''' </summary>
    Private Sub GetSuppliers()
        Dim SQL As String
        SQL = ""
        lstRecList.Items.Clear()
        If txtSupplier.Text <> "" Then
            SQL = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES " & _
                "WHERE COMPANY_TYPE='SUPPLIER' AND LEFT(UCASE(COMPANY_NAME)," & Len(txtSupplier.Text) & ")=?" & _
                " ORDER BY COMPANY_NAME"
            Dim Data As OleDbDataAdapter, DSet As DataTable
            Dim Conn As OleDbConnection = New OleDbConnection
            Data = New OleDbDataAdapter
            DSet = New DataTable
            Conn.ConnectionString = ValdaviaDBCS
            Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
            da.SelectCommand.Parameters.AddWithValue("?", txtSupplier.Text)
            da.Fill(DSet)
            If DSet.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If
            ' Each row adds 20 pixels up to nine rows, and 10 or more rows cap the height at 200.
            ' Three matches give 60, while zero matches give height 0 with the panel hidden.
            If DSet.Rows.Count < 10 Then
                pnlRecList.Height = DSet.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            Dim X As Integer
            For X = 0 To DSet.Rows.Count - 1
                lstRecList.Items.Add(DSet.Rows(X).Item(0) + "")
            Next
            Conn.Close()
            Conn.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub

    Private Sub CalculateValueOfItem()
        'Purchase price is determined by the price and the price per
        'Price per = number of identical items in the price (if price is for 4 items, price per is 4)
        'Qty_unit = the number of items in the unit (if the unit is a box of 10, the qty_unit is 10)

        If Val(txtUnitQty.Text) <= 0 Then txtUnitQty.Text = "1"
        ' A unit quantity or price-per of zero or less is replaced by 1 before the division below,
        ' so it never divides by zero.
        If Val(txtPricePer.Text) <= 0 Then txtPricePer.Text = "1"
        Dim LineValue As Single
        LineValue = 0
        ' Example: a box of 10 (unit qty 10), priced 4.00 per 4 items, ordering 3 boxes gives
        ' (10/4)*4*3 = 30.00. The value is a Single and is rounded to two decimals only for
        ' display.
        LineValue = (Val(txtUnitQty.Text) / (Val(txtPricePer.Text))) * Val(txtPrice.Text) * Val(txtQty.Text)
        txtLineTotal.Text = Format(LineValue, "0.00")
    End Sub

    ''' <summary>
    ''' Lists the current supplier's products whose name or code contains the typed text. "*" lists
    ''' all of them and binds no parameters. Each entry joins name, code and packaging with spaces,
    ''' the exact form GetRecordDetail and GetProductRecID match on.
    ''' </summary>
    Private Sub GetProducts()
        Dim SQL As String
        SQL = ""
        lstRecList.Items.Clear()
        If txtItemLine.Text <> "" Then
            SQL = "SELECT PRODUCT_NAME, PRODUCT_CODE, PACKAGED FROM SUPPLIED_PRODUCTS " & _
                " WHERE COY_ID=" & CoyRecID & " AND (INSTR(PRODUCT_NAME,?) OR  " & _
                " INSTR(PRODUCT_CODE,?)) ORDER BY PRODUCT_NAME"
            If txtItemLine.Text = "*" Then SQL = "SELECT PRODUCT_NAME, PRODUCT_CODE, PACKAGED FROM SUPPLIED_PRODUCTS " & _
                " WHERE COY_ID=" & CoyRecID & " ORDER BY PRODUCT_NAME"
            Dim Data As OleDbDataAdapter, DSet As DataTable
            Dim Conn As OleDbConnection = New OleDbConnection
            Data = New OleDbDataAdapter
            DSet = New DataTable
            Conn.ConnectionString = ValdaviaDBCS
            Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
            If txtItemLine.Text <> "*" Then
                ' The query has two positional placeholders, for name and code, so the text is
                ' bound twice, in order.
                da.SelectCommand.Parameters.AddWithValue("?", txtItemLine.Text)
                da.SelectCommand.Parameters.AddWithValue("?", txtItemLine.Text)
            End If
            da.Fill(DSet)

            If DSet.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If
            ' Same sizing rule as GetSuppliers: 20 pixels per row, capped at 200.
            If DSet.Rows.Count < 10 Then
                pnlRecList.Height = DSet.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If

            Dim X As Integer
            For X = 0 To DSet.Rows.Count - 1
                lstRecList.Items.Add(DSet.Rows(X).Item(0) + " " & DSet.Rows(X).Item(1) + " " & DSet.Rows(X).Item(2) + "")
            Next
            Conn.Close()
            Conn.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Lists distinct item lines from past orders that contain the typed text. No supplier filter
    ''' and no sort order are applied, and the panel uses the same sizing as the other lookups.
    ''' </summary>
    Private Sub GetOrderedItemsHistory()
        Dim SQL As String
        SQL = ""
        lstRecList.Items.Clear()
        If txtItemLine.Text <> "" Then
            SQL = "SELECT DISTINCT(ITEM_LINE) FROM ORDERED_ITEMS WHERE INSTR(ITEM_LINE,?)"
            Dim Data As OleDbDataAdapter, DSet As DataTable
            Dim Conn As OleDbConnection = New OleDbConnection
            Data = New OleDbDataAdapter
            DSet = New DataTable
            Conn.ConnectionString = ValdaviaDBCS
            Dim da As New OleDb.OleDbDataAdapter(SQL, Conn)
            da.SelectCommand.Parameters.AddWithValue("?", txtItemLine.Text)
            da.Fill(DSet)

            If DSet.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If
            If DSet.Rows.Count < 10 Then
                pnlRecList.Height = DSet.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            Dim X As Integer
            For X = 0 To DSet.Rows.Count - 1
                lstRecList.Items.Add(DSet.Rows(X).Item(0) + "")
            Next
            Conn.Close()
            Conn.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub


End Class
