' Loads the line items a printed document needs into the form's grids and works out how many pages
' the free-form operation text will take. Each loader reads the record selected at the shared Row
' index from the jobs, certificates, dispatched or invoices grid. It splices that record's id into
' a SQL string, fills a DataTable over an OleDb connection built from ValdaviaDBCS, and copies
' each result row into its grid after a leading tick value of 1. GetJobTreatments ends by calling
' GetPages, which reads the ticked treatment rows. GetInvoicedItems prices its rows in the grid
' and then calls PopulateDelivery. Pages, PenColor, InvoiceType, ProcFFRecID, FreeFormDGV and
' ProcOpLines are form state shared with other methods.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO

Imports WMPLib
Imports System.Drawing.Text
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the treatments grid for the job at Row. Processes linked to its finish (jobs cell
    ''' 38), its specification (cell 42) and the job itself (cell 74) are combined in one UNION
    ''' ordered by LINK_TABLE position, so steps from the three sources interleave by POS rather
    ''' than grouping by source. Val turns an empty cell into 0.
    ''' </summary>
    Private Sub GetJobTreatments()
        Dim SqlString As String = ""
        dgvTreatments.Rows.Clear()
        ' The two branches differ only in the JOB part. When NadcapFreeForms is 1 the third field
        ' is the process's own PROCESS_NOTES; otherwise the link's NOTES is used for job-level
        ' steps.
        If NadcapFreeForms = 1 Then
            SqlString = " SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM  " & _
                " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='FINISH' " & _
            " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & Val(dgvJobs.Rows(Row).Cells(38).Value)
            SqlString = SqlString + " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID," & _
                " P.FREEFORM  FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='SPECIFICATION'  " & _
                " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & Val(dgvJobs.Rows(Row).Cells(42).Value)
            SqlString = SqlString + " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID," & _
                " P.FREEFORM  FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='JOB' " & _
                " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & Val(dgvJobs.Rows(Row).Cells(74).Value) & " ORDER BY L.POS"
        Else
            SqlString = " SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM  " & _
                " FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='FINISH' " & _
            " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & Val(dgvJobs.Rows(Row).Cells(38).Value)
            SqlString = SqlString + " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, " & _
                "P.FREEFORM  FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='SPECIFICATION'  " & _
                " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & Val(dgvJobs.Rows(Row).Cells(42).Value)
            SqlString = SqlString + " UNION SELECT L.POS, P.PROCESS_NAME, L.NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, " & _
                "P.FREEFORM  FROM PROCESSES P, LINK_TABLE L WHERE  L.LINK_TYPE='JOB' " & _
                " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & Val(dgvJobs.Rows(Row).Cells(74).Value) & " ORDER BY L.POS"
        End If

        Dim MyDataConnection As New OleDbConnection

        Dim SqlDataAdapt As New OleDbDataAdapter
        Dim ResultTable As New DataTable

        MyDataConnection.ConnectionString = ValdaviaDBCS

        SqlDataAdapt = New OleDbDataAdapter(SqlString, MyDataConnection)

        ' Fill opens the closed connection for the query itself and leaves it closed afterwards.
        SqlDataAdapt.Fill(ResultTable)
        For i As Integer = 0 To ResultTable.Rows.Count - 1
            If i = 0 Then
                Dim FinishRecId As Object = Val(ResultTable.Rows(i).Item(0))
            End If
            ' Grid cell 6 keeps REC1_ID only for JOB links; finish and specification rows get 0
            ' there, which tells job-level steps apart. Cell 7 holds the process record id that
            ' GetPages hands on as ProcFFRecID, and cell 10 holds the FREEFORM field.
            If ResultTable.Rows(i).Item(7) + "" = "JOB" Then
                dgvTreatments.Rows.Add("1", ResultTable.Rows(i).Item(0), ResultTable.Rows(i).Item(1) + "", ResultTable.Rows(i).Item(2) + "", ResultTable.Rows(i).Item(3) + "", ResultTable.Rows(i).Item(4) + "", ResultTable.Rows(i).Item(5), ResultTable.Rows(i).Item(6), ResultTable.Rows(i).Item(7) + "", ResultTable.Rows(i).Item(8), ResultTable.Rows(i).Item(9) + "")
            Else
                dgvTreatments.Rows.Add("1", ResultTable.Rows(i).Item(0), ResultTable.Rows(i).Item(1) + "", ResultTable.Rows(i).Item(2) + "", ResultTable.Rows(i).Item(3) + "", ResultTable.Rows(i).Item(4) + "", 0, ResultTable.Rows(i).Item(6), ResultTable.Rows(i).Item(7) + "", ResultTable.Rows(i).Item(8), ResultTable.Rows(i).Item(9) + "")
            End If
        Next
        MyDataConnection.Close()
        MyDataConnection.Dispose()
        ' GetPages must run after the grid is filled, because it counts pages from the ticked
        ' treatment rows.
        GetPages()
    End Sub

    ''' <summary>
    ''' Fills the batch grid for the certificate or dispatch selected at Row, taking only
    ''' sales-order batches with a positive quantity and JOB_BATCH of 0. If both Certificates and
    ''' DeliveryNotes are set, the delivery query overwrites the certificate one; if neither is set,
    ''' SqlString stays empty.
    ''' </summary>
    Private Sub GetBatches()
        Dim SqlString As String = ""
        dgvBatches.Rows.Clear()

        ' Certificate mode selects by certificate id (certificates cell 0) and company (cell 5).
        ' It also requires the job's COFC flag to be 1.
        If Certificates Then
            SqlString = "SELECT B.REC_ID, B.BATCH_NO, B.BATCH_DATE, B.BATCH_QTY, " & _
                " J.UNITS, P.PART_NO, P.PART_NAME, J.MJC, O.ORDER_NO, J.BATCH_NO, J.SERIAL_NO, " & _
                " J.RELEASE_NO, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, B.BATCH_TEXT1, " & _
                " B.BATCH_TEXT2, J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, " & _
                " J.TEXT_LINE6, B.CERT_ID, J.PART_ISS" & _
           " FROM BATCH B, JOBS J, SPECIFICATIONS S, PARTS P, ORDERS O, FINISH F" & _
           " WHERE " & _
           " B.JOB_ID=J.REC_ID AND F.REC_ID=J.FINISH_ID AND J.SPECIFICATION_ID=S.REC_ID AND " & _
           " J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.PART_ID=P.REC_ID AND B.CERT_ID=" & Val(dgvCertificates.Rows(Row).Cells(0).Value) & " AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 AND J.COFC=1 AND J.COY_ID=" & Val(dgvCertificates.Rows(Row).Cells(5).Value) & " ORDER BY B.REC_ID"
        End If

        ' Delivery mode selects by the dispatch id in dispatched cell 0 and has no ORDER BY, so
        ' row order is left to the database.
        If DeliveryNotes Then
            SqlString = "SELECT B.REC_ID, B.BATCH_NO, B.BATCH_DATE, B.BATCH_QTY, J.UNITS, " & _
           " P.PART_NO, P.PART_NAME, J.MJC, O.ORDER_NO, O.ORDER_DATE, J.BATCH_NO, " & _
           " F.FINISH, F.FINISH_DESC,  S.SPECIFICATION, B.PACKED, B.BATCH_TEXT1, B.BATCH_TEXT2, B.DISPATCH_ID, " & _
           " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, J.PART_ISS " & _
           " FROM SPECIFICATIONS S, PARTS P, JOBS J, BATCH B, FINISH F, ORDERS O " & _
           " WHERE B.JOB_ID=J.REC_ID AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID " & _
           " AND J.SPECIFICATION_ID=S.REC_ID  " & _
           " AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 AND B.DISPATCH_ID=" & Val(dgvDispatched.Rows(Row).Cells(0).Value) & " AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' "


        End If

        Dim MyDataConnection As New OleDbConnection
        Dim SqlDataAdapt As New OleDbDataAdapter

        Dim ResultTable As New DataTable

        MyDataConnection.ConnectionString = ValdaviaDBCS

        SqlDataAdapt = New OleDbDataAdapter(SqlString, MyDataConnection)

        SqlDataAdapt.Fill(ResultTable)
        For i As Integer = 0 To ResultTable.Rows.Count - 1
            ' Grid cell n holds result field n-1 after the leading tick. Both queries return 25
            ' fields, but only fields 0 to 8, 15, 16 and 24 mean the same in both. For example,
            ' field 9 is the job batch number for certificates but the order date for delivery
            ' notes, so code reading this grid depends on which mode loaded it.
            dgvBatches.Rows.Add(1, ResultTable.Rows(i).Item(0), ResultTable.Rows(i).Item(1), ResultTable.Rows(i).Item(2), ResultTable.Rows(i).Item(3), ResultTable.Rows(i).Item(4), ResultTable.Rows(i).Item(5), ResultTable.Rows(i).Item(6), ResultTable.Rows(i).Item(7), ResultTable.Rows(i).Item(8), ResultTable.Rows(i).Item(9), ResultTable.Rows(i).Item(10), ResultTable.Rows(i).Item(11), ResultTable.Rows(i).Item(12), ResultTable.Rows(i).Item(13), ResultTable.Rows(i).Item(14), ResultTable.Rows(i).Item(15), ResultTable.Rows(i).Item(16), ResultTable.Rows(i).Item(17), ResultTable.Rows(i).Item(18), ResultTable.Rows(i).Item(19), ResultTable.Rows(i).Item(20), ResultTable.Rows(i).Item(21), ResultTable.Rows(i).Item(22), ResultTable.Rows(i).Item(23), ResultTable.Rows(i).Item(24))
        Next
        MyDataConnection.Close()
        MyDataConnection.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the items of the invoice at Row, prices each one in the grid and then calls
    ''' PopulateDelivery. Job-based types list jobs by J.INVOICE_ID. The batch invoice lists batches
    ''' by B.INVOICE_ID, so item id, number and quantity then come from the batch.
    ''' </summary>
    Private Sub GetInvoicedItems()
        Dim SqlString As String = ""
        dgvInvoiceItems.Rows.Clear()
        Dim InvoiceItemType As String = ""
        Dim TotalPrice As Single

        ' Column 26 of the invoice grid picks the query. MISC INVOICE, CREDIT NOTE and any other
        ' value leave SqlString empty and load no items.
        InvoiceType = dgvInvoices.Rows(Row).Cells(26).Value

        Select Case InvoiceType
            Case "INVOICE"
                '(0) Invoice
                InvoiceItemType = "JOB"
                ' The invoice quantity is what was processed less what batch invoices already
                ' billed. Field 15 is an empty placeholder for the dispatch number, so every query
                ' returns the same 24 fields in the same order.
                SqlString = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " & _
                            " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID, J.PART_ISS  " & _
           " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " & _
            " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " &
            " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=" & Val(dgvInvoices.Rows(Row).Cells(0).Value) & " " &
            " ORDER BY J.REC_ID"
            Case "PROFORMA INVOICE"
                '(1) Proforma invoice
                InvoiceItemType = "JOB"
                ' Differs from the plain invoice only in quantity, which here is JOB_INV_QTY
                ' instead of the unbilled remainder.
                SqlString = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.JOB_INV_QTY, " & _
                " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID, J.PART_ISS  " & _
                    " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, " & _
                    " DEPARTMENTS D " & _
           " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " & _
           " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=" & Val(dgvInvoices.Rows(Row).Cells(0).Value) & " " & _
           " ORDER BY J.REC_ID"
            Case "BATCH INVOICE"
                'Batch Invoice 
                InvoiceItemType = "BATCH"
                ' Fields 17 and 18 carry the batch's JOB_ID and INVOICE_ID where the job queries
                ' carry J.REC_ID and JOB_INV_QTY. The dispatch id is padded to five digits.
                SqlString = "SELECT DISTINCT(B.REC_ID), B.BATCH_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, B.BATCH_QTY, " & _
                 " J.UNITS, " & _
                 " FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, FORMAT(B.DISPATCH_ID,'00000'), D.DEPT, B.JOB_ID, B.INVOICE_ID, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID, J.PART_ISS   " & _
                  " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, BATCH B, DEPARTMENTS D " & _
            " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " & _
            " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND B.INVOICE_ID=" & Val(dgvInvoices.Rows(Row).Cells(0).Value) & " AND B.JOB_ID=J.REC_ID AND B.JOB_BATCH=0 ORDER BY B.REC_ID"
            Case "MINIMUM ORDER PROFORMA INVOICE"
                'Minimum Order
                InvoiceItemType = "JOB"
                ' Same fields and filter as the plain invoice query.
                SqlString = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " & _
                        " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID, J.PART_ISS  " & _
                        " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " & _
                        " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " & _
                        " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=" & Val(dgvInvoices.Rows(Row).Cells(0).Value) & " ORDER BY J.REC_ID"
            Case "MINIMUM ORDER INVOICE"
                'Minimum Order
                InvoiceItemType = "JOB"
                ' Joining BATCH brings in the dispatch number; only the first batch of each job is
                ' joined, so a job with several batches still comes back once, and a job with no
                ' batch gives no row.
                SqlString = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " & _
                " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, FORMAT(B.DISPATCH_ID,'00000'), D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, J.ID, J.PART_ISS  " & _
                    " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, BATCH B, DEPARTMENTS D " & _
                    " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " & _
                    " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=" & Val(dgvInvoices.Rows(Row).Cells(0).Value) & " AND B.JOB_ID=J.REC_ID " & _
                    " AND B.REC_ID=(SELECT MIN(B2.REC_ID) FROM BATCH B2 WHERE B2.JOB_ID=J.REC_ID) ORDER BY J.REC_ID"
            Case "MISC INVOICE"
            Case "CREDIT NOTE"

        End Select

        Dim MyDataConnection As New OleDbConnection
        Dim SqlDataAdapt As New OleDbDataAdapter
        Dim ResultTable As New DataTable

        MyDataConnection.ConnectionString = ValdaviaDBCS

        SqlDataAdapt = New OleDbDataAdapter(SqlString, MyDataConnection)

        ' An empty SqlString skips Fill and leaves ResultTable with no rows. The grid then stays
        ' empty, but the pricing loop and PopulateDelivery still run.
        If SqlString <> "" Then SqlDataAdapt.Fill(ResultTable)

        Dim MinCharge As Short

        For i As Integer = 0 To ResultTable.Rows.Count - 1

            ' Any MIN_CHARGE other than 0, 1 or 2 becomes 0, which selects per-unit pricing below.
            MinCharge = 0
            If ResultTable.Rows(i).Item(11) = 1 Then
                MinCharge = 1
            End If
            If ResultTable.Rows(i).Item(11) = 0 Then
                MinCharge = 0
            End If
            If ResultTable.Rows(i).Item(11) = 2 Then
                MinCharge = 2
            End If
            ' Resulting layout: cell 9 is quantity, 11 price, 12 price-per, 13 the MinCharge flag
            ' and 17 the line total (set below). Cell 18 is the dispatch number, 20 and 21 are
            ' copies of price and quantity, 22 and 23 are result fields 17 and 18, 24 is order
            ' value and 25 the FOC flag. Result field 20 (the order id) is not copied.
            dgvInvoiceItems.Rows.Add(1, ResultTable.Rows(i).Item(0), InvoiceItemType, ResultTable.Rows(i).Item(1), ResultTable.Rows(i).Item(2), ResultTable.Rows(i).Item(3), ResultTable.Rows(i).Item(4), ResultTable.Rows(i).Item(5), ResultTable.Rows(i).Item(6), ResultTable.Rows(i).Item(7), ResultTable.Rows(i).Item(8), ResultTable.Rows(i).Item(9), ResultTable.Rows(i).Item(10), MinCharge, ResultTable.Rows(i).Item(12), ResultTable.Rows(i).Item(13), ResultTable.Rows(i).Item(14), "0.00", ResultTable.Rows(i).Item(15), ResultTable.Rows(i).Item(16), ResultTable.Rows(i).Item(9), ResultTable.Rows(i).Item(7), ResultTable.Rows(i).Item(17), ResultTable.Rows(i).Item(18), ResultTable.Rows(i).Item(19), ResultTable.Rows(i).Item(21), ResultTable.Rows(i).Item(22), ResultTable.Rows(i).Item(23))
        Next
        MyDataConnection.Close()
        MyDataConnection.Dispose()

        TotalPrice = 0
        For i As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
            TotalPrice = 0
            ' A price-per of 0 or less becomes 1, so the division below is never by zero.
            If dgvInvoiceItems.Rows(i).Cells(12).Value <= 0 Then
                dgvInvoiceItems.Rows(i).Cells(12).Value = 1
            End If
            If dgvInvoiceItems.Rows(i).Cells(9).Value <= 0 Then
                dgvInvoiceItems.Rows(i).Cells(9).Value = dgvInvoiceItems.Rows(i).Cells(21).Value
            End If
            ' MinCharge 1 bills the price cell as a flat total whatever the quantity.
            If dgvInvoiceItems.Rows(i).Cells(13).Value = 1 Then
                TotalPrice = dgvInvoiceItems.Rows(i).Cells(11).Value
            End If
            ' Per-unit pricing applies only when both MinCharge and FOC are 0: quantity divided by
            ' price-per, times price. For example, 250 units at 4.50 per 100 gives 250/100*4.50 =
            ' 11.25, written as "11.25".
            If dgvInvoiceItems.Rows(i).Cells(13).Value = 0 And dgvInvoiceItems.Rows(i).Cells(25).Value = 0 Then
                TotalPrice = (dgvInvoiceItems.Rows(i).Cells(9).Value / dgvInvoiceItems.Rows(i).Cells(12).Value) * dgvInvoiceItems.Rows(i).Cells(11).Value
            End If
            ' FOC 2 overrides any minimum charge: the total becomes 0 and the price cell is
            ' overwritten with the text FOC. MinCharge 2 also gives 0 but keeps the price visible.
            If dgvInvoiceItems.Rows(i).Cells(25).Value = 2 Then
                TotalPrice = 0
                dgvInvoiceItems.Rows(i).Cells(11).Value = "FOC"
            ElseIf dgvInvoiceItems.Rows(i).Cells(13).Value = 2 Then
                TotalPrice = 0
            End If
            ' TotalPrice is reset for each row, so a row matching none of the rules above (such as
            ' MinCharge 0 with FOC 1) is written as 0.00.
            dgvInvoiceItems.Rows(i).Cells(17).Value = Format(TotalPrice, "0.00")
        Next
        ' PopulateDelivery runs only after every line total has been written.
        PopulateDelivery()
    End Sub

    ''' <summary>
    ''' Counts Pages for the current document. It starts at 1 and adds a page each time the
    ''' free-form text of the ticked treatments overflows the line budget the template gives.
    ''' </summary>
    Private Sub GetPages()
        ' The layout file is named by DocumentType under DPXOutputPath. It is read until a line
        ' reading ENDF in any case, the first free-form OPER block, or the end of the file.
        Dim sr As StreamReader = New StreamReader(DPXOutputPath & DocumentType)
        Dim TemplateLine As String = ""

        Dim i As Integer
        Dim FrmBinCount As Integer
        Dim strippedtext As String = ""
        Dim Prct As Short = 0
        Dim TotalFFLines As Integer = 0
        Dim FFOPLines() As String
        Dim FFOPNo() As Integer
        Dim StartPos As Short
        Dim Op As Single
        Dim linect As Integer = 257
        Dim counter As Integer = 0
        Dim FFLines As Integer
        Dim PageCharCount As Integer

        Pages = 1

        While UCase(TemplateLine) <> "ENDF"
            ' PenColor is reset to black for every template line read.
            PenColor = Color.Black
            TemplateLine = sr.ReadLine
            If TemplateLine Is Nothing Then Exit While
            Prct = 0
            FrmBinCount = 0
            strippedtext = ""
            counter = 0
            i = 0
            StartPos = 0
            linect = 0
            ' OPER in the first four characters, in any case, marks the header of an operation
            ' block.
            If Mid(UCase(TemplateLine), 1, 4) = "OPER" Then
                Prct = 1
            End If
            If Prct = 1 Then
                ReDim FFOPLines(256)
                ReDim FFOPNo(256)
                linect = 275
                strippedtext = UCase(TemplateLine)
                ' The header carries a multiplier in brackets. For "OPER FREEFORM [12]", up to
                ' five characters after [ are taken and ] is removed, giving Op = 12; stripping
                ' the bracket text, OPER and dots then leaves "FREEFORM". With no [, StartPos is
                ' 0, the first five characters are taken and Op comes out as 0.
                StartPos = InStr(TemplateLine, "[")
                TemplateLine = Mid(TemplateLine, StartPos + 1, 5)
                TemplateLine = Replace(TemplateLine, "]", "")
                strippedtext = Replace(strippedtext, "[" & TemplateLine & "]", "")
                Op = Val(TemplateLine)
                strippedtext = Replace(strippedtext, "OPER", "")
                strippedtext = Replace(strippedtext, ".", "")
                strippedtext = Trim(strippedtext)
                ' The line after the header holds three-digit fields at characters 2, 6, 10, 14
                ' and 18. For example, " 010 005 020 060 001" gives FFLines 5 (starting count on
                ' the first page), PageCharCount 20 (starting count on each later page) and linect
                ' 60 (page capacity).
                TemplateLine = sr.ReadLine
                i = CInt(Val(Mid(TemplateLine, 2, 3)))
                FFLines = CInt(Val(Mid(TemplateLine, 6, 3)))
                PageCharCount = CInt(Val(Mid(TemplateLine, 10, 3)))
                linect = CInt(Val(Mid(TemplateLine, 14, 3)))
                FrmBinCount = CInt(Val(Mid(TemplateLine, 18, 3)))
                ' Only a FREEFORM or OPFREEFORM block is counted, and the method returns after the
                ' first one. Any other OPER block just consumes its parameter line, and reading
                ' continues.
                If strippedtext = "OPFREEFORM" OrElse strippedtext = "FREEFORM" Then
                    For c As Integer = 0 To dgvTreatments.Rows.Count - 1

                        ' For each ticked treatment, ProcFFRecID and FreeFormDGV are set from the
                        ' row before GetFreeform is called. The text it leaves in txtFF and the
                        ' count in ProcOpLines are stored from index 1 upward.
                        If dgvTreatments.Rows(c).Cells(0).Value = 1 Then
                            counter = counter + 1
                            ProcFFRecID = dgvTreatments.Rows(c).Cells(7).Value
                            FreeFormDGV = dgvTreatments.Rows(c).Cells(10).Value + ""
                            GetFreeform()

                            FFOPLines(counter) = txtFF.Text
                            FFOPNo(counter) = ProcOpLines
                            ' Counts above 3 lose one and 0 counts as 1, so 1, 2 and 3 stay as
                            ' they are and 5 becomes 4.
                            If FFOPNo(counter) > 3 Then
                                FFOPNo(counter) = FFOPNo(counter) - 1
                            End If
                            If FFOPNo(counter) = 0 Then
                                FFOPNo(counter) = 1
                            End If
                            ' Each operation adds its count times Op. When the page start plus the
                            ' running total reaches linect, a page is added, the start becomes
                            ' PageCharCount and the total restarts with this operation alone. For
                            ' example, with start 5, capacity 60, Op 12, later start 20 and counts
                            ' 2, 3, 5: 24 (5+24=29); then 60 (65, page 2, total 36); then 4 lines
                            ' give 84 (20+84=104, page 3, total 48).
                            TotalFFLines = TotalFFLines + (FFOPNo(counter) * Op)
                            If FFLines + TotalFFLines >= linect Then
                                Pages += 1
                                FFLines = PageCharCount
                                TotalFFLines = FFOPNo(counter) * Op
                            End If
                        End If

                    Next
                    ' Returning here leaves the ENDF loop, so later template lines are never read.
                    sr.Close()
                    sr.Dispose()
                    Exit Sub
                End If


            End If


        End While
        sr.Close()
        sr.Dispose()


    End Sub


End Class
