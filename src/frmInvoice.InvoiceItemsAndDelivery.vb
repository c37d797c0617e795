' Writes the invoice grid back to the database: each job or batch row is attached to or detached
' from the current invoice, and batch quantities are rolled into their parent job. For delivery
' invoices, batches are also tied to a dispatch record that is created when first needed. The
' methods pass state through form fields rather than arguments, so IRow, InBatchItemRecID,
' ItemOnInvoice, DispatchRecID and JobBatchInvQtyAddSub must be set before UpdateJobBatch or
' BatchOnDelivery runs. A separate path saves the miscellaneous credit lines in dgvMiscCredit as
' JOBS rows on the invoice, then reloads that grid. Every statement runs through an
' OleDbDataAdapter's Fill, with ? parameters bound by position.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class frmInvoice
    Inherits Form

    ''' <summary>
    ''' Saves each grid row against InvoiceRecId for an invoice that can carry a delivery. Column 0
    ''' non-zero means the row belongs on the invoice, column 1 holds the JOBS or BATCH REC_ID and
    ''' column 2 holds the row type.
    ''' </summary>
    Private Sub InvoiceItems()
        Dim SQLQuery As String = ""
        Dim ItemParams As New List(Of Object)
        Dim conn As New OleDbConnection
        Dim dt As New DataTable
        ' The connection is left closed here; each Fill below opens and closes it by itself.
        conn.ConnectionString = ValdaviaDBCS

        ' The dispatch record is created only on the first save of a delivery invoice. After that
        ' DispatchRecID is non-zero, so later saves reuse it.
        If DeliveryInvoice = 1 And DispatchRecID = 0 Then
            CreateDelivery()
        End If

        For L = 0 To dgvInvoiceItems.Rows.Count - 1
            InvItemType = dgvInvoiceItems.Rows(L).Cells(2).Value
            InItemRecID = dgvInvoiceItems.Rows(L).Cells(1).Value
            ItemOnInvoice = dgvInvoiceItems.Rows(L).Cells(0).Value
            Select Case InvItemType
                Case "JOB"
                    If ItemOnInvoice <> 0 Then 'Add Job to Invoice 
                        ' Values bind by position: PRICE from column 11, MIN_CHARGE from column
                        ' 13, UNITS from column 10 sent as text, then JOB_INV_QTY from column 9.
                        SQLQuery = "UPDATE JOBS SET PRICE=?, " & " MIN_CHARGE=?, " & " UNITS=?, " & " JOB_INV_QTY=?, " & " INVOICE_ID=" & InvoiceRecId & " WHERE REC_ID=" & InItemRecID
                        ItemParams = New List(Of Object) From {dgvInvoiceItems.Rows(L).Cells(11).Value, dgvInvoiceItems.Rows(L).Cells(13).Value, dgvInvoiceItems.Rows(L).Cells(10).Value & "", dgvInvoiceItems.Rows(L).Cells(9).Value}
                    Else 'Remove from Invoice
                        ' Column 26 holds the job's ID, so the job is detached only when both
                        ' REC_ID and ID match.
                        SQLQuery = "UPDATE JOBS SET INVOICE_ID=0 WHERE REC_ID=? AND ID=?"
                        ItemParams = New List(Of Object) From {dgvInvoiceItems.Rows(L).Cells(1).Value, dgvInvoiceItems.Rows(L).Cells(26).Value}
                    End If
                    If DeliveryInvoice = 1 Then
                        InBatchItemRecID = 0
                        BatchOnDelivery()
                    End If
                    ' Runs for every job row, delivery or not. It walks the job's batches and sets
                    ' or clears their DISPATCH_ID according to ItemOnInvoice.
                    JobBatchOnDelivery()
                Case "BATCH"
                    If ItemOnInvoice <> 0 Then 'Add Batch to Invoice 
                        SQLQuery = "UPDATE BATCH SET INVOICE_ID=" & InvoiceRecId & " WHERE REC_ID=" & InItemRecID
                        ItemParams = New List(Of Object)
                        ' UpdateJobBatch reads the row from IRow and the direction from
                        ' JobBatchInvQtyAddSub, so both are set before it is called.
                        IRow = L
                        JobBatchInvQtyAddSub = 1
                        ' The batch quantity is added to its job only when column 23 is zero, and
                        ' removed below only when column 23 is positive.
                        If dgvInvoiceItems.Rows(L).Cells(23).Value = 0 Then
                            UpdateJobBatch()
                        End If
                    Else 'Remove from Invoice
                        SQLQuery = "UPDATE BATCH SET INVOICE_ID=0 WHERE REC_ID=" & InItemRecID
                        ItemParams = New List(Of Object)
                        '10 Jan 2018
                        JobBatchInvQtyAddSub = 0
                        IRow = L
                        If dgvInvoiceItems.Rows(L).Cells(23).Value > 0 Then
                            UpdateJobBatch()
                        End If
                    End If
                    ' BatchOnDelivery reads InBatchItemRecID, so this points it at the current
                    ' batch.
                    InBatchItemRecID = InItemRecID
                    If DeliveryInvoice = 1 Then
                        BatchOnDelivery()
                    End If
            End Select
            Dim da1 As New OleDbDataAdapter(SQLQuery, conn)
            ' OleDb ignores parameter names, so the list order must match the order of the ?
            ' placeholders. For batch rows here the list is empty.
            For Each ItemParam In ItemParams
                da1.SelectCommand.Parameters.AddWithValue("?", ItemParam)
            Next
            da1.Fill(dt)
            da1.Update(dt)
        Next
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Creates the DISPATCHED row for this invoice and stores its id in DispatchRecID, which
    ''' BatchOnDelivery then writes into BATCH.DISPATCH_ID.
    ''' </summary>
    Private Sub CreateDelivery()
        Dim SQLQuery As String
        Dim conn As New OleDbConnection
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS


        conn.Open()
        SQLQuery = "SELECT MAX(REC_ID) FROM DISPATCHED"
        Dim da1 As New OleDbDataAdapter(SQLQuery, conn)

        da1.Fill(dt)
        ' MAX over an empty table returns one row holding DBNull, so the first dispatch gets id 1.
        ' Otherwise the new id is one past the highest, so 41 becomes 42.
        If dt.Rows(0).Item(0) Is DBNull.Value Then
            DispatchRecID = 1
        Else
            If dt.Rows.Count > 0 Then
                DispatchRecID = dt.Rows(0).Item(0) + 1
            Else
                DispatchRecID = 1
            End If
        End If
        'Insert delivery
        SQLQuery = "INSERT INTO DISPATCHED(REC_ID, DEL_DATE, DEL_NO, COY_ID, METHOD, ADDRESS_ID, INVOICE_NO) VALUES(" & DispatchRecID & ", FORMAT(#" & dtpInvoiceDate.Value.ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#,'MM/dd/yyyy HH:mm:ss'), " & DispatchRecID & ", " & CoyRecID & ", '" & "Invoice Delivery" & "', " & 0 & ", ?)"
        ' The invoice date goes into the SQL as a #...# literal in MM/dd/yyyy form under the
        ' invariant culture, so a local date format cannot swap day and month. The new id is also
        ' used as DEL_NO.
        Dim da2 As New OleDbDataAdapter(SQLQuery, conn)
        da2.SelectCommand.Parameters.AddWithValue("?", txtInvoiceNo.Text)
        da2.Fill(dt)
        da2.Update(dt)
        conn.Close()
        conn.Dispose()

    End Sub

    ''' <summary>
    ''' Only batches of job InItemRecID that have no dispatch, or that are already on DispatchRecID,
    ''' are picked, so a batch dispatched elsewhere is left alone.
    ''' </summary>
    Private Sub JobBatchOnDelivery()
        Dim SQLQuery As String = ""

        SQLQuery = "SELECT REC_ID FROM BATCH WHERE (DISPATCH_ID=0 OR DISPATCH_ID=" & DispatchRecID & ") AND JOB_ID=" &
            InItemRecID
        Dim conn As New OleDbConnection
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        Dim da1 As New OleDbDataAdapter(SQLQuery, conn)
        da1.Fill(dt)
        For L = 0 To dt.Rows.Count - 1 'Loop thru batch item
            InBatchItemRecID = dt.Rows(L).Item(0)
            BatchOnDelivery()
        Next
        conn.Close()
        conn.Dispose()
    End Sub
    ''' <summary>
    ''' Sets DISPATCH_ID on batch InBatchItemRecID to DispatchRecID when ItemOnInvoice is non-zero,
    ''' or back to 0 otherwise; all three fields must be set before the call.
    ''' </summary>
    Private Sub BatchOnDelivery()

        Dim conn As New OleDbConnection
        Dim dt As New DataTable
        Dim SQLQuery As String = ""
        conn.ConnectionString = ValdaviaDBCS
        conn.Open()
        'Set delivery of batch
        If ItemOnInvoice <> 0 Then 'Assign batch to delivery
            SQLQuery = "UPDATE BATCH SET DISPATCH_ID=" & DispatchRecID & " WHERE REC_ID=" & InBatchItemRecID
            Dim da1 As New OleDbDataAdapter(SQLQuery, conn)
            da1.Fill(dt)
            da1.Update(dt)
        Else 'Remove batch from delivery
            SQLQuery = "UPDATE BATCH SET DISPATCH_ID=0 WHERE REC_ID=" & InBatchItemRecID
            Dim da1 As New OleDbDataAdapter(SQLQuery, conn)
            da1.Fill(dt)
            da1.Update(dt)
        End If
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Does the same per-row save as InvoiceItems, but without any dispatch handling.
    ''' </summary>
    Private Sub DeliveryInvoiceItems()
        Dim SQLQuery As String = ""
        Dim ItemParams As New List(Of Object)
        Dim conn As New OleDbConnection
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS

        For L = 0 To dgvInvoiceItems.Rows.Count - 1
            InvItemType = dgvInvoiceItems.Rows(L).Cells(2).Value
            Select Case InvItemType
                Case "JOB"
                    'Assign job qty to invoice and set invoice id
                    If dgvInvoiceItems.Rows(L).Cells(0).Value <> 0 Then
                        ' Values bind in the order of columns 9, 11, 13, 10 (as text), 9, 1, so
                        ' column 9 fills both PROCESSED_QTY and JOB_INV_QTY.
                        SQLQuery = "UPDATE JOBS SET PROCESSED_QTY=?, " & " PRICE=?, " & " MIN_CHARGE=?, " & " UNITS=?, " & " JOB_INV_QTY=?, " & " INVOICE_ID=" & InvoiceRecId & " WHERE REC_ID=?"
                        ItemParams = New List(Of Object) From {dgvInvoiceItems.Rows(L).Cells(9).Value, dgvInvoiceItems.Rows(L).Cells(11).Value, dgvInvoiceItems.Rows(L).Cells(13).Value, dgvInvoiceItems.Rows(L).Cells(10).Value & "", dgvInvoiceItems.Rows(L).Cells(9).Value, dgvInvoiceItems.Rows(L).Cells(1).Value}
                    Else 'Remove from Invoice
                        SQLQuery = "UPDATE JOBS SET INVOICE_ID=0 WHERE REC_ID=? AND ID=?"
                        ItemParams = New List(Of Object) From {dgvInvoiceItems.Rows(L).Cells(1).Value, dgvInvoiceItems.Rows(L).Cells(26).Value}
                    End If
                Case "BATCH"
                    If dgvInvoiceItems.Rows(L).Cells(0).Value <> 0 Then
                        SQLQuery = "UPDATE BATCH SET INVOICE_ID=" & InvoiceRecId & " WHERE REC_ID=?"
                        ItemParams = New List(Of Object) From {dgvInvoiceItems.Rows(L).Cells(1).Value}
                        IRow = L
                        JobBatchInvQtyAddSub = 1
                        If dgvInvoiceItems.Rows(L).Cells(23).Value = 0 Then
                            UpdateJobBatch()
                        End If
                    Else
                        SQLQuery = "UPDATE BATCH SET INVOICE_ID=0 WHERE REC_ID=?"
                        ItemParams = New List(Of Object) From {dgvInvoiceItems.Rows(L).Cells(1).Value}
                        '10 Jan 2018
                        JobBatchInvQtyAddSub = 0
                        IRow = L
                        If dgvInvoiceItems.Rows(L).Cells(23).Value > 0 Then
                            UpdateJobBatch()
                        End If
                    End If
            End Select
            Dim da1 As New OleDbDataAdapter(SQLQuery, conn)
            For Each ItemParam In ItemParams
                da1.SelectCommand.Parameters.AddWithValue("?", ItemParam)
            Next
            da1.Fill(dt)
            da1.Update(dt)
        Next
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Adjusts BATCH_INV_QTY on the parent job, whose REC_ID is in column 22 of row IRow, by the
    ''' batch quantity in column 9. It also copies the row's price and units onto that job. A
    ''' JobBatchInvQtyAddSub of 1 adds; any other value subtracts.
    ''' </summary>
    Private Sub UpdateJobBatch()
        Dim SQLQuery As String = ""
        Dim InvoicedQty As Single
        Dim conn As New OleDbConnection
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        SQLQuery = "SELECT BATCH_INV_QTY FROM JOBS WHERE REC_ID=?"
        Dim da1 As New OleDbDataAdapter(SQLQuery, conn)
        da1.SelectCommand.Parameters.AddWithValue("?", dgvInvoiceItems.Rows(IRow).Cells(22).Value)
        da1.Fill(dt)
        If JobBatchInvQtyAddSub = 1 Then ' Invoice processed batch qty
            ' For example, a stored 10 with a batch of 4 gives 14 when adding and 6 when removing.
            ' A stored 3 minus 4 is clamped to 0.
            InvoicedQty = dt.Rows(0).Item(0) + dgvInvoiceItems.Rows(IRow).Cells(9).Value
        Else
            InvoicedQty = dt.Rows(0).Item(0) - dgvInvoiceItems.Rows(IRow).Cells(9).Value
            If InvoicedQty < 0 Then InvoicedQty = 0
        End If
        dt.Clear()
        ' The invariant culture keeps 2.5 as 2.5 in the SQL text, even on machines whose decimal
        ' separator is a comma.
        SQLQuery = "UPDATE JOBS SET BATCH_INV_QTY=" & InvoicedQty.ToString(CultureInfo.InvariantCulture) & ",  PRICE=?, " & " UNITS=? " & "  WHERE REC_ID=?"
        Dim da2 As New OleDbDataAdapter(SQLQuery, conn)
        da2.SelectCommand.Parameters.AddWithValue("?", dgvInvoiceItems.Rows(IRow).Cells(11).Value)
        da2.SelectCommand.Parameters.AddWithValue("?", dgvInvoiceItems.Rows(IRow).Cells(10).Value & "")
        da2.SelectCommand.Parameters.AddWithValue("?", dgvInvoiceItems.Rows(IRow).Cells(22).Value)
        ' IRow is reset once its values are bound, so a caller must set it again before each call.
        IRow = 0
        da2.Fill(dt)
        da2.Update(dt)
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts a JOBS row for dgvMiscCredit row IRow on the saved invoice. Nothing is written while
    ''' InvoiceRecId is 0.
    ''' </summary>
    Private Sub AddMiscCreditItem()
        If InvoiceRecId = 0 Then Exit Sub
        Dim SQLQuery As String = ""
        Dim MaxRecIdSql As String = ""
        MaxRecIdSql = "SELECT MAX(REC_ID) FROM JOBS"
        Dim conn As New OleDbConnection
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        Dim da2 As New OleDbDataAdapter(MaxRecIdSql, conn)
        da2.Fill(dt)
        ' The new id is written back into column 0, so the next save updates this line instead of
        ' inserting it again.
        JRecID = dt.Rows(0).Item(0) + 1
        dgvMiscCredit.Rows(IRow).Cells(0).Value = JRecID
        'Update invoice and insert data into JOB table with COY_ID=0 
        SQLQuery = "INSERT INTO JOBS (PROCESSED_QTY, PRICE, TEXT_LINE4, MIN_CHARGE, INVOICE_ID, REC_ID, JOB_NO) " &
                " VALUES(" & Val(dgvMiscCredit.Rows(IRow).Cells(2).Value) & ", " & Val(dgvMiscCredit.Rows(IRow).Cells(3).Value) & ", ?, " &
                "?, " & InvoiceRecId & ", " & JRecID & ", ?)"
        ' Val gives 0 for the quantity or price when the text has no leading digits. The
        ' description, MIN_CHARGE and order reference fill the three ? in that order.
        Dim da1 As New OleDbDataAdapter(SQLQuery, conn)
        da1.SelectCommand.Parameters.AddWithValue("?", dgvMiscCredit.Rows(IRow).Cells(1).Value & "")
        da1.SelectCommand.Parameters.AddWithValue("?", dgvMiscCredit.Rows(IRow).Cells(4).Value)
        da1.SelectCommand.Parameters.AddWithValue("?", txtOrderRef.Text)
        da1.Fill(dt)
        da1.Update(dt)
        conn.Close()
        conn.Dispose()
    End Sub
    ''' <summary>
    ''' Saves dgvMiscCredit by updating, deleting or inserting a JOBS row according to each grid
    ''' row's id and description, then reloads the grid.
    ''' </summary>
    Private Sub MiscCreditItems()
        Dim SQLQuery As String = ""
        Dim PriceTotal As Double = 0
        For G = 0 To dgvMiscCredit.Rows.Count - 1
            ' Only positive prices count toward the total. Prices of 5, -2 and 0 give 5, so the
            ' save goes ahead; if every price is zero or negative, nothing is saved.
            If dgvMiscCredit.Rows(G).Cells(3).Value > 0 Then
                PriceTotal += dgvMiscCredit.Rows(G).Cells(3).Value
            End If
        Next
        If PriceTotal = 0 Then
            MsgBox("You need to have a value to create this invoice or credit note.", MsgBoxStyle.Information, "Values")
            Exit Sub
        End If
        Dim conn As New OleDbConnection
        Dim dt As New DataTable
        conn.ConnectionString = ValdaviaDBCS
        For L = 0 To dgvMiscCredit.Rows.Count - 1
            ' A row with both an id and a description is an existing line. Its values follow the
            ' order of the SET list and end with the REC_ID from column 0.
            If dgvMiscCredit.Rows(L).Cells(0).Value > 0 And dgvMiscCredit.Rows(L).Cells(1).Value <> "" Then
                SQLQuery = "UPDATE JOBS SET PROCESSED_QTY=?, " & " JOB_NO=?, " & " PRICE=?, " & " TEXT_LINE4=?, " & " MIN_CHARGE=?" & " WHERE REC_ID=?"
                Dim da2 As New OleDbDataAdapter(SQLQuery, conn)
                da2.SelectCommand.Parameters.AddWithValue("?", dgvMiscCredit.Rows(L).Cells(2).Value)
                da2.SelectCommand.Parameters.AddWithValue("?", txtOrderRef.Text)
                da2.SelectCommand.Parameters.AddWithValue("?", dgvMiscCredit.Rows(L).Cells(3).Value)
                da2.SelectCommand.Parameters.AddWithValue("?", dgvMiscCredit.Rows(L).Cells(1).Value & "")
                da2.SelectCommand.Parameters.AddWithValue("?", dgvMiscCredit.Rows(L).Cells(4).Value)
                da2.SelectCommand.Parameters.AddWithValue("?", dgvMiscCredit.Rows(L).Cells(0).Value)
                da2.Fill(dt)
                da2.Update(dt)
            End If
            ' An existing line whose description was cleared is deleted, but only if its COY_ID is
            ' 0.
            If dgvMiscCredit.Rows(L).Cells(0).Value > 0 And dgvMiscCredit.Rows(L).Cells(1).Value = "" Then
                SQLQuery = "DELETE FROM JOBS WHERE COY_ID=0 AND REC_ID=?"
                Dim da1 As New OleDbDataAdapter(SQLQuery, conn)
                da1.SelectCommand.Parameters.AddWithValue("?", dgvMiscCredit.Rows(L).Cells(0).Value)
                da1.Fill(dt)
                da1.Update(dt)
            End If

            ' A new row with a description is inserted; rows with neither an id nor a description
            ' are skipped.
            If dgvMiscCredit.Rows(L).Cells(0).Value = 0 And dgvMiscCredit.Rows(L).Cells(1).Value <> "" Then
                IRow = L
                AddMiscCreditItem()
            End If
            IRow = 0
        Next
        conn.Close()
        conn.Dispose()
        ' Reloading shows what is now stored, including the ids given to new lines.
        RefreshMiscCreditItems()
    End Sub

    ''' <summary>
    ''' With a saved invoice, this reloads every JOBS row that carries InvoiceRecId. Otherwise it
    ''' only recomputes column 5 of the rows already in the grid.
    ''' </summary>
    Private Sub RefreshMiscCreditItems()
        Dim SQLQuery As String = ""
        If InvoiceRecId > 0 Then
            Dim conn As New OleDbConnection
            Dim dt As New DataTable
            conn.ConnectionString = ValdaviaDBCS


            SQLQuery = "SELECT REC_ID, TEXT_LINE4, PROCESSED_QTY, PRICE, MIN_CHARGE, JOB_NO FROM JOBS WHERE INVOICE_ID=" & InvoiceRecId & " ORDER BY REC_ID"
            Dim da1 As New OleDbDataAdapter(SQLQuery, conn)
            da1.Fill(dt)
            dgvMiscCredit.Rows.Clear()
            If dt.Rows.Count > 0 Then
                For L = 0 To dt.Rows.Count - 1
                    Dim MiscVal As Double = 0
                    ' A MIN_CHARGE of 1 makes the price itself the line value; otherwise the value
                    ' is quantity times price, so 3 at 2.50 gives 7.50.
                    If dt.Rows(L).Item(4) = 1 Then
                        MiscVal = dt.Rows(L).Item(3)
                    Else
                        MiscVal = dt.Rows(L).Item(2) * dt.Rows(L).Item(3)
                    End If
                    dgvMiscCredit.Rows.Add({dt.Rows(L).Item(0), dt.Rows(L).Item(1) + "", dt.Rows(L).Item(2),
                                            Format(dt.Rows(L).Item(3), "0.00##"), dt.Rows(L).Item(4), Format(MiscVal, "0.00")})
                Next
                ' The order reference is taken from the first row's JOB_NO, since both save paths
                ' write the same txtOrderRef text to every line.
                txtOrderRef.Text = dt.Rows(0).Item(5) + ""
                If dgvMiscCredit.Rows.Count > 0 Then
                    pnlMiscCredit.Visible = True
                End If
                ' Pads the grid to six rows: with 2 loaded rows, mc runs from 1 to 4 and adds four
                ' blank rows. With six or more loaded rows, none are added.
                For mc = dt.Rows.Count - 1 To 4
                    dgvMiscCredit.Rows.Add({0, "", "0", "0.00", 0, "0.00"})
                Next
            Else
                MakeEmptyDGV()
            End If
            conn.Close()
            conn.Dispose()
        Else
            For L = 0 To dgvMiscCredit.Rows.Count - 1
                Dim MiscVal As Double = 0
                ' Unsaved rows treat any non-zero column 4 as a minimum charge. CDbl converts the
                ' price text, which may hold a formatted value.
                If dgvMiscCredit.Rows(L).Cells(4).Value <> 0 Then
                    MiscVal = dgvMiscCredit.Rows(L).Cells(3).Value
                Else
                    MiscVal = dgvMiscCredit.Rows(L).Cells(2).Value * CDbl(dgvMiscCredit.Rows(L).Cells(3).Value)
                End If
                dgvMiscCredit.Rows(L).Cells(5).Value = Format(MiscVal, "0.00")
            Next
        End If
        CalculateValues()
    End Sub


End Class
