' Loads the stock and supplies form and fills its lists: purchase orders with items not yet fully
' stocked, supplied products for the stock item picker, and the next inventory code. Each query
' method opens its own OleDb connection from ValdaviaDBCS, fills a DataTable through an
' OleDbDataAdapter, uses the rows, then closes and disposes the connection. The Load handler runs
' these refresh routines one after another, and GetUnbookedOrders runs last.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports ADODB

Partial Public Class frmStockSupplies
    Inherits System.Windows.Forms.Form

#Region "Supplier Orders"

    Private Sub GetUnbookedOrders()
        Dim SQLOrders As String = ""

        ' The join returns one row per outstanding ordered item, and DISTINCT folds them back to
        ' one row per order. For example, an order with two items at STOCKED 0 of ITEM_QTY 5 is
        ' listed once.
        SQLOrders = "SELECT DISTINCT(O.REC_ID), O.ORDER_DATE, " & _
                  "FORMAT(O.REC_ID,'00000') AS 'ORDER NO', " & _
                  "C.COMPANY_NAME FROM ORDERS O, COMPANIES C, ORDERED_ITEMS I " & _
                  "WHERE O.ORDER_TYPE='PURCHASE' AND O.COY_ID=C.REC_ID AND " & _
                  " C.COMPANY_TYPE='SUPPLIER' AND I.STOCKED<I.ITEM_QTY AND I.PRODUCT_ID>0 AND " & _
                  " I.ORDER_ID=O.REC_ID "

        Try
            Dim MyConnection As System.Data.OleDb.OleDbConnection
            Dim DtSet As System.Data.DataTable

            MyConnection = New System.Data.OleDb.OleDbConnection
            DtSet = New System.Data.DataTable

            MyConnection.ConnectionString = ValdaviaDBCS

            Dim daOrders As New OleDbDataAdapter(SQLOrders, MyConnection)
            daOrders.Fill(DtSet)
            dgvUnbookedIn.DataSource = DtSet
            MyConnection.Close()
            MyConnection.Dispose()
            ' Whether stock can be added depends on the ordered-items grid having rows, not on
            ' this grid.
            If dgvOrderedItems.Rows.Count > 0 Then
                btnAddStock.Enabled = True
            Else
                btnAddStock.Enabled = False
            End If
            ' Column 0 is the raw REC_ID, hidden here; the zero-padded ORDER NO column shows it
            ' instead.
            dgvUnbookedIn.Columns(0).Visible = False
            dgvUnbookedIn.Columns(1).Width = 100
            dgvUnbookedIn.Columns(2).Width = 90
            dgvUnbookedIn.Columns(3).Width = 600
        Catch ex As Exception
            ' Any query or grid error only shows a message box, so the form stays open with
            ' whatever the grid held before.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub


#End Region

#Region "Basic Form Stuff"
    Private Sub ResizeStockForm()
        ' Keeps the tab control filling the form, less fixed margins of 58 pixels in height and 6
        ' in width.
        tabStockSupplies.Height = Me.Height - 58
        tabStockSupplies.Width = Me.Width - 6
    End Sub

    Private Sub frmStockSupplies_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RefreshStock()
        GetSuppliers()
        RefreshStockItems
        RefreshStockTransactions()
        GetDepts()
        txtStockDate.Text = Now
        ' With no application user set, the Windows login name is suggested and left editable;
        ' otherwise the user is fixed.
        If User = "" Then
            txtUserName.Enabled = True
            txtUserName.Text = Environment.UserName
        Else
            txtUserName.Enabled = False
            txtUserName.Text = User
        End If
        ' The transaction filter date starts one year before today.
        dtpTransactions.Value = Now.Date.AddYears(-1)
        GetPackages()
        GetInventryCode()
        GetProductTypes()
        GetStoreNames()
        GetUnbookedOrders()
    End Sub

    Private Sub RefreshStockItems()
        cboStockItem.Items.Clear()
        ' "[All items]" is both the first entry and the initial selection, so the list works
        ' unfiltered by default.
        cboStockItem.Text = "[All items]"
        cboStockItem.Items.Add("[All items]")
        Dim SQLStockItems As String = "SELECT P.PRODUCT_NAME, P.PRODUCT_CODE, P.PACKAGED, C.COMPANY_NAME   " & _
                                  "FROM SUPPLIED_PRODUCTS P,  COMPANIES C WHERE P.COY_ID=C.REC_ID AND C.COMPANY_TYPE='SUPPLIER' ORDER BY P.PRODUCT_NAME"

        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DtSet As System.Data.DataTable

        MyConnection = New System.Data.OleDb.OleDbConnection
        DtSet = New System.Data.DataTable

        MyConnection.ConnectionString = ValdaviaDBCS

        Dim daItems As New OleDbDataAdapter(SQLStockItems, MyConnection)
        daItems.Fill(DtSet)
        For Cnt As Integer = 0 To DtSet.Rows.Count - 1
            ' Each entry joins product name, code, packaged value and supplier name with single
            ' spaces.
            cboStockItem.Items.Add(DtSet.Rows(Cnt).Item(0) & " " & DtSet.Rows(Cnt).Item(1) & " " & DtSet.Rows(Cnt).Item(2) & " " & DtSet.Rows(Cnt).Item(3))
        Next
        MyConnection.Close()
        MyConnection.Dispose()
    End Sub
#End Region


#Region "Generate Inventry Code"
    Private Sub GetInventryCode()
        Dim SQLInventryCode As String = ""
        SQLInventryCode = "SELECT MAX(REC_ID) FROM SUPPLIED_PRODUCTS"

        Dim MyConnection As System.Data.OleDb.OleDbConnection
        Dim DtSet As System.Data.DataTable

        MyConnection = New System.Data.OleDb.OleDbConnection
        DtSet = New System.Data.DataTable

        MyConnection.ConnectionString = ValdaviaDBCS

        Dim daICode As New OleDbDataAdapter(SQLInventryCode, MyConnection)
        daICode.Fill(DtSet)
        ' MAX returns DBNull when SUPPLIED_PRODUCTS is empty, so numbering starts at 1. Otherwise
        ' the code is one past the highest REC_ID, for example 41 gives 42, shown as "00042".
        If DtSet.Rows(0).Item(0) Is DBNull.Value Then
            InventryCode = 1
        ElseIf DtSet.Rows.Count > 0 Then
            InventryCode = DtSet.Rows(0).Item(0) + 1
        Else
            InventryCode = 1
        End If
        MyConnection.Close()
        MyConnection.Dispose()

        txtInventryCode.Text = Format(InventryCode, "00000")

    End Sub

#End Region

End Class
