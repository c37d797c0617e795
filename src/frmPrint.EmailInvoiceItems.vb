' Loads the line items of the invoice selected in dgvEmails into dgvEmailItems, then works out
' each line's net value and fills in its delivery note. GetEmailItems picks a query by invoice
' kind and runs it with the invoice's id. It copies each result row into the grid, prices every
' row, and last calls PopulateEmailDel. PopulateEmailDel passes each row's id through the field
' DelNoJBID and reads DeliveryNote after each GetDeliveryNos call, so those steps must stay in
' that order.
Imports System.Data.OleDb
Imports System.IO.Path
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    Private Sub GetEmailItems()
        Dim sSQL As String = ""
        ' ItemType goes into grid cell 2 of every row: BATCH for batch invoices, JOB for the other
        ' kinds that have a query.
        Dim ItemType As String

        dgvEmailItems.Rows.Clear()
        ItemType = ""

        ' Row must point at the chosen invoice in dgvEmails; its column 26 holds the invoice kind
        ' that picks the query. A kind with no query here loads no items.
        InvoiceType = dgvEmails.Rows(Row).Cells(26).Value

        Select Case InvoiceType
            Case "INVOICE"
                ItemType = "JOB"
                ' Quantity here is the processed quantity less the batch-invoiced quantity, e.g.
                ' 500 processed with 200 already batch-invoiced gives 300.
                sSQL = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " & _
                   " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID  " & _
                   " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " & _
                   " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " & _
                   " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=? " & _
                   " ORDER BY J.REC_ID"
            Case "PROFORMA INVOICE"
                ItemType = "JOB"
                ' A proforma uses JOB_INV_QTY as its quantity. The rest of the column list matches
                ' the invoice query, so the grid mapping below holds for both.
                sSQL = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.JOB_INV_QTY, " & _
                   " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID  " & _
                   " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, " & _
                   " DEPARTMENTS D " & _
                   " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " & _
                   " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=? " & _
                   " ORDER BY J.REC_ID"
            Case "BATCH INVOICE"
                ItemType = "BATCH"
                ' Rows come from BATCH, one per batch with JOB_BATCH=0. Quantity is BATCH_QTY and
                ' slot 15 gets the dispatch number. Slots 17 and 18 carry the batch's JOB_ID and
                ' INVOICE_ID, where the job queries carry J.REC_ID and JOB_INV_QTY.
                sSQL = "SELECT DISTINCT(B.REC_ID), B.BATCH_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, B.BATCH_QTY, " & _
             " J.UNITS,  FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, FORMAT(B.DISPATCH_ID,'00000'), D.DEPT, B.JOB_ID, B.INVOICE_ID, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID   " & _
             " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, BATCH B, DEPARTMENTS D " & _
             " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " & _
             " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND B.INVOICE_ID=? AND B.JOB_ID=J.REC_ID AND B.JOB_BATCH=0 ORDER BY B.REC_ID"
            Case "MINIMUM ORDER PROFORMA INVOICE"
                ItemType = "JOB"
                sSQL = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " & _
                   " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID  " & _
                   " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " & _
                   " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " & _
                   " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=?" & _
                   " ORDER BY J.REC_ID"
            Case "MINIMUM ORDER INVOICE"
                ItemType = "JOB"
                ' The join on BATCH brings in the dispatch number; only the first batch of each
                ' job is joined, so a job with several batches still comes back once.
                sSQL = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " & _
                   " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, FORMAT(B.DISPATCH_ID,'00000'), D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID  " & _
                   " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, BATCH B, DEPARTMENTS D " & _
                   " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " & _
                   " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=? AND B.JOB_ID=J.REC_ID " & _
                   " AND B.REC_ID=(SELECT MIN(B2.REC_ID) FROM BATCH B2 WHERE B2.JOB_ID=J.REC_ID) ORDER BY J.REC_ID"
            ' Misc invoices and credit notes set no query, so sSQL stays empty, nothing is filled
            ' and the grid stays empty.
            Case "MISC INVOICE"
            Case "CREDIT NOTE"
        End Select

        Dim oleDbConnection1 As OleDbConnection = New OleDbConnection()
        Dim ResultTable As DataTable = New DataTable()
        oleDbConnection1.ConnectionString = ValdaviaDBCS
        Dim oleDbDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(sSQL, oleDbConnection1)
        ' The parameter is added for every kind, even with no query, so column 0 of the chosen
        ' dgvEmails row must convert to Long. OleDb parameters are positional, so the single ? in
        ' each query takes this value.
        oleDbDataAdapter.SelectCommand.Parameters.AddWithValue("INVOICE_ID", CLng(dgvEmails.Rows(Row).Cells(0).Value))
        ' Fill opens and closes the connection itself. With an empty query the table keeps zero
        ' rows and the loop below never runs.
        If sSQL <> "" Then oleDbDataAdapter.Fill(ResultTable)
        Dim iCount As Integer

        For iCount = 0 To ResultTable.Rows.Count - 1
            Dim MinCharge As Short
            MinCharge = 0
            ' Any value in result column 11 other than 0, 1 or 2 leaves MinCharge at 0.
            If ResultTable.Rows(iCount).Item(11) = 1 Then MinCharge = 1
            If ResultTable.Rows(iCount).Item(11) = 0 Then MinCharge = 0
            If ResultTable.Rows(iCount).Item(11) = 2 Then MinCharge = 2
            ' Grid cell 0 gets 1, 1 the record id, 2 ItemType, 3 to 12 result columns 1 to 10, 13
            ' MinCharge, 14 to 16 result 12 to 14. Cell 17 gets a 0.00 placeholder, 18 and 19
            ' result 15 and 16, and 20 and 21 second copies of price and quantity. Cells 22 to 24
            ' get result 17 to 19, 25 FOC and 26 ID; result column 20 is not copied.
            dgvEmailItems.Rows.Add(1, ResultTable.Rows(iCount).Item(0), ItemType, ResultTable.Rows(iCount).Item(1), ResultTable.Rows(iCount).Item(2), ResultTable.Rows(iCount).Item(3), ResultTable.Rows(iCount).Item(4), ResultTable.Rows(iCount).Item(5), ResultTable.Rows(iCount).Item(6), ResultTable.Rows(iCount).Item(7), ResultTable.Rows(iCount).Item(8), ResultTable.Rows(iCount).Item(9), ResultTable.Rows(iCount).Item(10), MinCharge, ResultTable.Rows(iCount).Item(12), ResultTable.Rows(iCount).Item(13), ResultTable.Rows(iCount).Item(14), "0.00", ResultTable.Rows(iCount).Item(15), ResultTable.Rows(iCount).Item(16), ResultTable.Rows(iCount).Item(9), ResultTable.Rows(iCount).Item(7), ResultTable.Rows(iCount).Item(17), ResultTable.Rows(iCount).Item(18), ResultTable.Rows(iCount).Item(19), ResultTable.Rows(iCount).Item(21), ResultTable.Rows(iCount).Item(22))
        Next

        oleDbConnection1.Close()
        oleDbConnection1.Dispose()

        'Set default Quantity and calculate netvalue

        Dim TotalPrice As Single
        TotalPrice = 0

        ' Cells used below: 9 quantity, 11 price, 12 price-per, 13 minimum-charge flag, 25 FOC, 17
        ' net value.
        For iCount = 0 To dgvEmailItems.Rows.Count - 1
            TotalPrice = 0
            ' A price-per of zero or less becomes 1 so the division below never divides by zero.
            If dgvEmailItems.Rows(iCount).Cells(12).Value <= 0 Then dgvEmailItems.Rows(iCount).Cells(12).Value = 1
            If dgvEmailItems.Rows(iCount).Cells(9).Value <= 0 Then
                dgvEmailItems.Rows(iCount).Cells(9).Value = dgvEmailItems.Rows(iCount).Cells(21).Value
            End If
            ' Flag 1 charges the price once as a flat amount, whatever the quantity.
            If dgvEmailItems.Rows(iCount).Cells(13).Value = 1 Then
                TotalPrice = dgvEmailItems.Rows(iCount).Cells(11).Value
            End If
            ' Normal pricing is quantity / price-per * price, e.g. 250 / 100 * 4.00 = 10.00. A row
            ' with FOC 1 and flag 0 matches neither case and keeps 0.
            If dgvEmailItems.Rows(iCount).Cells(13).Value = 0 And dgvEmailItems.Rows(iCount).Cells(25).Value = 0 Then
                TotalPrice = (dgvEmailItems.Rows(iCount).Cells(9).Value / dgvEmailItems.Rows(iCount).Cells(12).Value) * dgvEmailItems.Rows(iCount).Cells(11).Value
            End If
            ' FOC 2 wins over every flag: the net value is zero and the price cell shows the text
            ' FOC. Otherwise flag 2 also zeroes the value but leaves the price shown.
            If dgvEmailItems.Rows(iCount).Cells(25).Value = 2 Then
                TotalPrice = 0
                dgvEmailItems.Rows(iCount).Cells(11).Value = "FOC"
            ElseIf dgvEmailItems.Rows(iCount).Cells(13).Value = 2 Then
                TotalPrice = 0
            End If

            ' Overwrites the 0.00 placeholder. TotalPrice is a Single and is rounded to two places
            ' only here, when formatted.
            dgvEmailItems.Rows(iCount).Cells(17).Value = Format(TotalPrice, "0.00")

        Next
        ' Runs after the grid is filled because it reads each row's id from cell 1.
        PopulateEmailDel()
    End Sub

    Private Sub PopulateEmailDel()
        Dim i As Integer
        For i = 0 To dgvEmailItems.RowCount - 1
            ' The id goes to GetDeliveryNos through the field DelNoJBID rather than an argument,
            ' so it must be set before each call. It is the batch REC_ID for batch rows and the
            ' job REC_ID for job rows.
            DelNoJBID = dgvEmailItems.Rows(i).Cells(1).Value
            GetDeliveryNos()
            ' Replaces the dispatch number the query put in cell 18, on every row.
            dgvEmailItems.Rows(i).Cells(18).Value = DeliveryNote
        Next
    End Sub

End Class
