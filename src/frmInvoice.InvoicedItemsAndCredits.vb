' Loads the lines of the current invoice into dgvInvoiceItems and drives the miscellaneous-invoice
' and credit-note entry flow. GetInvoicedItems picks a query by InvoiceType, rounds each quantity
' and adds one grid row per result row. It then lays out the columns and buttons, and runs
' CalculateValues and PopulateDelivery. The checkbox Click handlers keep the invoice-type options
' exclusive by enabling and disabling each other, then call ChangeInvoiceType, InvoiceOutputType
' and GetInvoiceCustomers. Form-level fields link the methods: JobRecID feeds GetJobDeliveryRecID,
' CreditInvoiceValues carries a looked-up invoice to the misc grid, and EditItems and EditMode
' gate recalculation to user edits.
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports ADODB

Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the grid first, so calling this again for another invoice replaces the rows rather
    ''' than appending to them. MISC INVOICE and CREDIT NOTE hand off to RefreshMiscCreditItems and
    ''' return. MACHINE INVOICE returns with the grid left empty, skipping the layout, button and
    ''' total updates below.
    ''' </summary>
    Private Sub GetInvoicedItems()

        Dim mySQL As String = ""

        dgvInvoiceItems.Rows.Clear()
        Dim ItemType As String = ""
        Dim RoundedQty As Single = 0
        ' Every query here returns the same 33 columns in the same order, so the loop can read
        ' them by position. Items 17 and 18 differ by type: a job's REC_ID and JOB_INV_QTY, or a
        ' batch's JOB_ID and INVOICE_ID.
        Select Case InvoiceType
            Case "INVOICE"
                ItemType = "JOB"
                ' Quantity is PROCESSED_QTY minus BATCH_INV_QTY, the part of the job not already
                ' billed through batches. Column 15 is an empty string because a job row carries
                ' no dispatch number.
                mySQL = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, " _
                & "P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY,  J.UNITS, " _
                & "FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, " _
                & "S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, " _
                & "J.FOC, J.ID, J.PART_ISS, " _
                & " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, " _
                & "J.PRIORITY_TEXT, J.DELAYED  FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, " _
                & "ORDERS O, DEPARTMENTS D  WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND " _
                & "O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID  AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID " _
                & "AND J.INVOICE_ID=" & InvoiceRecId & "  ORDER BY J.REC_ID"
            Case "PROFORMA INVOICE"
                ItemType = "JOB"
                ' Same shape as the INVOICE query, but the quantity is JOB_INV_QTY rather than
                ' processed minus batch-invoiced.
                mySQL = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), " _
                & "O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.JOB_INV_QTY,  J.UNITS, " _
                & "FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, " _
                & "S.SPECIFICATION, ' ', D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, " _
                & "J.FOC, J.ID, J.PART_ISS, " _
                & "    J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, " _
                & "J.PRIORITY_TEXT, J.DELAYED   " _
                & "FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O,  " _
                & "DEPARTMENTS D  WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " _
                & "AND J.DEPT_ID=D.REC_ID  AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID " _
                & "AND J.INVOICE_ID=" & InvoiceRecId & "  ORDER BY J.REC_ID"
            Case "BATCH INVOICE"
                ItemType = "BATCH"
                ' Rows come from BATCH joined to its job, so item 0 and item 1 are the batch's
                ' REC_ID and BATCH_NO, and the quantity is BATCH_QTY. Only batches with
                ' JOB_BATCH=0 that are tied to this invoice are listed, ordered by batch.
                mySQL = "SELECT DISTINCT(B.REC_ID), B.BATCH_NO, FORMAT(J.MJC,'00000'), " _
                & "O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, B.BATCH_QTY,  J.UNITS, " _
                & " FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, " _
                & "FORMAT(B.DISPATCH_ID,'00000'), D.DEPT, B.JOB_ID, B.INVOICE_ID, O.ORDER_VALUE, O.REC_ID, J.FOC, " _
                & "J.ID, J.PART_ISS, " _
                & "  J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, " _
                & "J.PRIORITY_TEXT, J.DELAYED   " _
                & "FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, " _
                & "BATCH B, DEPARTMENTS D  WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID " _
                & "AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID  AND J.FINISH_ID=F.REC_ID " _
                & "AND J.SPECIFICATION_ID=S.REC_ID AND B.INVOICE_ID=" & InvoiceRecId & " AND B.JOB_ID=J.REC_ID " _
                & "AND B.JOB_BATCH=0 ORDER BY B.REC_ID"
            Case "MISC INVOICE"
                RefreshMiscCreditItems()
                Exit Sub
            Case "CREDIT NOTE"
                RefreshMiscCreditItems()
                Exit Sub
            Case "MINIMUM ORDER PROFORMA INVOICE"
                ItemType = "JOB"
                ' Same quantity rule as the INVOICE query. Column 15 here is a single space rather
                ' than an empty string.
                mySQL = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), " _
                & "O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY,  J.UNITS, " _
                & "FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, " _
                & "' ', D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, " _
                & "J.FOC, J.ID, J.PART_ISS, " _
                & "    J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, " _
                & "J.PRIORITY_TEXT, J.DELAYED   FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, " _
                & "DEPARTMENTS D  WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " _
                & " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=" & InvoiceRecId & " ORDER BY J.REC_ID"
            Case "MINIMUM ORDER INVOICE"
                ItemType = "JOB"
                ' The dispatch column shows the lowest dispatch among the job's batches. It is empty
                ' when the job has no batch record, and each job gives one row.
                mySQL = "SELECT DISTINCT(J.REC_ID), J.JOB_NO, FORMAT(J.MJC,'00000'), " _
                & "O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY,  J.UNITS, " _
                & "FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, " _
                & "S.SPECIFICATION, FORMAT((SELECT MIN(B.DISPATCH_ID) FROM BATCH B WHERE B.JOB_ID=J.REC_ID),'00000'), D.DEPT, J.REC_ID, J.JOB_INV_QTY, O.ORDER_VALUE, O.REC_ID, " _
                & "J.FOC, J.ID, J.PART_ISS, " _
                & "  J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, " _
                & "J.PRIORITY_TEXT, J.DELAYED   FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, " _
                & "DEPARTMENTS D  WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " _
                & "AND J.DEPT_ID=D.REC_ID  AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=" _
                & InvoiceRecId & " ORDER BY J.REC_ID"
            Case "MACHINE INVOICE"
                ' ItemType is set but the method returns before querying, so PopulateDelivery and
                ' the delete-button update are not reached.
                ItemType = "JOB"
                Exit Sub
            Case Else
        End Select

        Dim cn As New OleDbConnection
        Dim adp As New OleDbDataAdapter
        Dim InvoiceTable As New DataTable
        cn.ConnectionString = ValdaviaDBCS

        ' Fill opens the closed connection itself and closes it again after reading.
        adp = New OleDbDataAdapter(mySQL, cn)
        adp.Fill(InvoiceTable)

        For i = 0 To InvoiceTable.Rows.Count - 1
            ' Only MIN_CHARGE values 0, 1 and 2 are copied; any other value leaves 0. Cast to
            ' CheckState, these mean Unchecked, Checked and Indeterminate.
            Dim MinChargeStatus As Int16 = 0

            If InvoiceTable.Rows(i).Item(11) = 1 Then
                MinChargeStatus = 1
            End If
            If InvoiceTable.Rows(i).Item(11) = 0 Then
                MinChargeStatus = 0
            End If
            If InvoiceTable.Rows(i).Item(11) = 2 Then
                MinChargeStatus = 2
            End If
            ' Rounds half up to two decimals. For 7.126: 712.6, then 713.1, Int gives 713, and
            ' times 0.01 gives 7.13. The result is a Single, so it may be held only approximately.
            RoundedQty = Val(InvoiceTable.Rows(i).Item(7))
            RoundedQty = RoundedQty * 100
            RoundedQty = Int(RoundedQty + 0.5)
            RoundedQty = RoundedQty * 0.01

            ' The arguments are positional and follow the grid's column order; the tick is True, as
            ' Mono's grid ticks only a Boolean. Items 21 and 22 come before item 20, and items 9 and
            ' 7 are added a second time, so the grid columns no longer line up with the query's
            ' column numbers.
            dgvInvoiceItems.Rows.Add(True, InvoiceTable.Rows(i).Item(0), ItemType, InvoiceTable.Rows(i).Item(1),
                                     InvoiceTable.Rows(i).Item(2), InvoiceTable.Rows(i).Item(3),
                                     InvoiceTable.Rows(i).Item(4), InvoiceTable.Rows(i).Item(5),
                                     InvoiceTable.Rows(i).Item(6), RoundedQty, InvoiceTable.Rows(i).Item(8),
                                     InvoiceTable.Rows(i).Item(9), InvoiceTable.Rows(i).Item(10),
                                     CType(MinChargeStatus, CheckState), InvoiceTable.Rows(i).Item(12), InvoiceTable.Rows(i).Item(13), InvoiceTable.Rows(i).Item(14),
                                     "0.00", InvoiceTable.Rows(i).Item(15), InvoiceTable.Rows(i).Item(16), InvoiceTable.Rows(i).Item(9), InvoiceTable.Rows(i).Item(7),
                InvoiceTable.Rows(i).Item(17), InvoiceTable.Rows(i).Item(18), InvoiceTable.Rows(i).Item(19),
                InvoiceTable.Rows(i).Item(21), InvoiceTable.Rows(i).Item(22),
                InvoiceTable.Rows(i).Item(20), InvoiceTable.Rows(i).Item(23), InvoiceTable.Rows(i).Item(24),
                InvoiceTable.Rows(i).Item(25), InvoiceTable.Rows(i).Item(26),
                InvoiceTable.Rows(i).Item(27), InvoiceTable.Rows(i).Item(28),
                InvoiceTable.Rows(i).Item(29), InvoiceTable.Rows(i).Item(30), InvoiceTable.Rows(i).Item(31), InvoiceTable.Rows(i).Item(32))

            ' These fields are overwritten on each pass, so after the loop OrderRecID, JobRecID
            ' and the minimum-order value hold the last row's data.
            OrderRecID = InvoiceTable.Rows(i).Item(20)
            If chkMinimumOrderInvoice.Checked = True Then
                txtMinOrderValue.Text = Format(InvoiceTable.Rows(i).Item(19), "0.00")
            End If

            ' JobRecID is what GetJobDeliveryRecID queries on. For batch rows item 0 is a batch
            ' id, but that lookup only runs for JOB items.
            JobRecID = Val(InvoiceTable.Rows(i).Item(0))
        Next

        ' The dispatch lookup only applies to job items on a delivery invoice.
        If ItemType = "JOB" And DeliveryInvoice = 1 Then
            GetJobDeliveryRecID()
        End If

        ' Indexes here are grid positions, not query positions. Column 2 is ItemType, column 4 is
        ' the MJC number and column 13 is the minimum-charge tick.
        dgvInvoiceItems.Columns(2).Visible = False
        dgvInvoiceItems.Columns(3).Width = 100
        dgvInvoiceItems.Columns(4).Width = 50
        dgvInvoiceItems.Columns(5).Width = 70
        dgvInvoiceItems.Columns(6).Width = 85
        dgvInvoiceItems.Columns(7).Width = 100
        dgvInvoiceItems.Columns(8).Width = 60
        dgvInvoiceItems.Columns(9).Width = 50
        dgvInvoiceItems.Columns(10).Width = 50
        dgvInvoiceItems.Columns(11).Width = 55
        dgvInvoiceItems.Columns(12).Width = 35
        dgvInvoiceItems.Columns(13).Width = 35
        dgvInvoiceItems.Columns(14).Width = 80
        dgvInvoiceItems.Columns(15).Width = 80
        dgvInvoiceItems.Columns(16).Width = 60
        dgvInvoiceItems.Columns(17).Width = 75
        ' Columns 19 to 21 hold DEPT, the second copy of the price and the unrounded quantity,
        ' kept in the row but not shown.
        dgvInvoiceItems.Columns(19).Visible = False
        dgvInvoiceItems.Columns(20).Visible = False
        dgvInvoiceItems.Columns(21).Visible = False

        ' A minimum-order invoice hides the selection tick and the per-line minimum-charge column,
        ' and shows the order value box filled in the loop.
        If chkMinimumOrderInvoice.Checked = True Then
            dgvInvoiceItems.Columns(13).Visible = False
            dgvInvoiceItems.Columns(0).Visible = False

            txtMinOrderValue.Visible = True
            lblMinOrderValue.Visible = True

        Else
            dgvInvoiceItems.Columns(13).Visible = True
            dgvInvoiceItems.Columns(0).Visible = True
            txtMinOrderValue.Visible = False
            lblMinOrderValue.Visible = False
        End If

        ' The MJC column is shown only when MJCMode is 1.
        If MJCMode = 1 Then
            dgvInvoiceItems.Columns(4).Visible = True
        Else
            dgvInvoiceItems.Columns(4).Visible = False
        End If

        btnPrintInvoice.Enabled = True

        ' The email button is only ever enabled here, never disabled, depending on CanPDFAttach.
        If CanPDFAttach = 1 Then
            btnEmailPDF.Enabled = True
        End If

        cn.Close()
        cn.Dispose()
        ' Totals are calculated after all rows are in the grid. Delete is then allowed only for an
        ' invoice with no lines.
        CalculateValues()
        If dgvInvoiceItems.RowCount = 0 Then
            btnDelete.Enabled = True
        Else
            btnDelete.Enabled = False
        End If

        ' Delivery details are filled only for job-based invoices.
        If ItemType = "JOB" Then
            PopulateDelivery()
        End If

    End Sub
    ''' <summary>
    ''' Both this handler and the plain Click handler below send the user to InvoiceSelected.
    ''' </summary>
    Private Sub dgvInvoices_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInvoices.CellContentClick


        InvoiceSelected()

    End Sub
    Private Sub dgvInvoices_Click(sender As Object, e As EventArgs) Handles dgvInvoices.Click


        InvoiceSelected()

    End Sub
    ''' <summary>
    ''' Reads the dispatch id of a batch of the job in JobRecID into DispatchRecID, or 0 if the job
    ''' has no batch. The query has no ORDER BY, so with several batches the row taken first is not
    ''' fixed by the query.
    ''' </summary>
    Private Sub GetJobDeliveryRecID()

        Dim mySQL As String = ""

        mySQL = "SELECT B.DISPATCH_ID FROM BATCH B WHERE B.JOB_ID=" & JobRecID

        Dim cn As New OleDbConnection
        Dim adp As New OleDbDataAdapter
        Dim DeliveryTable As New DataTable
        cn.ConnectionString = ValdaviaDBCS

        adp = New OleDbDataAdapter(mySQL, cn)
        adp.Fill(DeliveryTable)

        If DeliveryTable.Rows.Count > 0 Then
            DispatchRecID = Val(DeliveryTable.Rows(0).Item(0))
        Else
            DispatchRecID = 0
        End If

        cn.Close()
        cn.Dispose()

    End Sub
    Private Sub GetCreditTrans()
        Dim mySQL As String = ""

        ' INSTR returns the match position, so a nonzero result keeps transaction types whose
        ' NOTES contain CREDIT in any letter case.
        mySQL = "SELECT DISTINCT(REF_NAME) FROM REFERENCE_TABLE WHERE REF_TYPE='TRANS TYPE' AND INSTR(UCASE(NOTES),'CREDIT')"

        Dim cn As New OleDbConnection
        Dim adp As New OleDbDataAdapter
        Dim CreditTable As New DataTable
        cn.ConnectionString = ValdaviaDBCS

        adp = New OleDbDataAdapter(mySQL, cn)
        adp.Fill(CreditTable)

        ' With a match, the first code found is forced into the combo and locked. With none, the
        ' combo is blanked and left for the user to pick.
        If CreditTable.Rows.Count > 0 Then
            cboTransactionCode.Text = CreditTable.Rows(0).Item(0) + ""
            cboTransactionCode.Enabled = False
        Else
            cboTransactionCode.Text = ""
            cboTransactionCode.Enabled = True
        End If
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub dgvMiscCredit_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMiscCredit.CellValueChanged

        If EditItems = True Then
            CalculateValues()
        End If

    End Sub

    Private Sub dgvMiscCredit_GotFocus(sender As Object, e As EventArgs) Handles dgvMiscCredit.GotFocus
        EditItems = True
    End Sub

    ''' <summary>
    ''' A reference is required first. The message names a credit note or a miscellaneous invoice to
    ''' match the mode. After the items are stored, the credit-invoice picker is reset and hidden,
    ''' and saving is enabled.
    ''' </summary>
    Private Sub btnUpdateMiscCreditItems_Click(sender As Object, e As EventArgs) Handles btnUpdateMiscCreditItems.Click
        If txtOrderRef.Text = "" Then
            Dim MsgTitle As String = "miscelleanous invoice"

            If chkCreditNote.Checked = True Then
                MsgTitle = "credit note"
            End If

            MsgBox("You need to enter a reference before creating a " + MsgTitle + "!", vbInformation + vbOKOnly, "Creating a " + MsgTitle)
            txtOrderRef.Focus()
            Exit Sub
        End If
        MiscCreditItems()

        txtCreditInvoiceToSelect.Enabled = True
        txtCreditInvoiceToSelect.Visible = False
        txtCreditInvoiceToSelect.Text = ""
        lblClickInvoiceToSelect.Visible = False
        chkCreditInvoice.Checked = False
        chkCreditInvoice.Visible = False
        txtCreditInvoiceNo.Visible = False
        btnSaveInvoice.Enabled = True
        GetSelectedCount()
    End Sub

    ''' <summary>
    ''' Looks up one customer invoice by the typed number that is not a credit note and has
    ''' CREDIT=0, so it has not yet been credited. The lookup is limited to the chosen customer when
    ''' CoyRecID is above 0. Val reads the leading digits, so "42x" searches 42 and non-numeric text
    ''' searches 0. Empty text clears the summary but leaves CreditInvoiceValues as it was.
    ''' </summary>
    Private Sub GetInvoiceToCredit()
        Dim mySQL As String = ""
        txtCreditInvoiceToSelect.Text = ""
        If txtCreditInvoiceNo.Text <> "" Then
            mySQL = "SELECT DISTINCT(I.REC_ID), I.INV_NO, I.INV_DATE, C.COMPANY_NAME, I.INV_VALUE, I.CREDIT " _
                & "FROM COMPANIES C, INVOICES I  WHERE I.COY_ID=C.REC_ID AND I.INV_TYPE<>'CREDIT NOTE' " _
                & " AND C.COMPANY_TYPE='CUSTOMER' AND I.CREDIT=0 AND I.INV_NO=" & Val(txtCreditInvoiceNo.Text)
            If CoyRecID > 0 Then
                mySQL = mySQL & " AND I.COY_ID=" & CoyRecID
            End If
            Dim cn As New OleDbConnection
            Dim adp As New OleDbDataAdapter
            Dim CreditTable As New DataTable
            cn.ConnectionString = ValdaviaDBCS

            adp = New OleDbDataAdapter(mySQL, cn)
            adp.Fill(CreditTable)

            If CreditTable.Rows.Count > 0 Then

                ' Stores REC_ID, INV_NO, INV_DATE, COMPANY_NAME, INV_VALUE and CREDIT in slots 0
                ' to 5 for txtCreditInvoiceToSelect_Click to use.
                For i = 0 To 5
                    CreditInvoiceValues(i) = CreditTable.Rows(0).Item(i)
                Next

                ' Summary text looks like "00042 | date | company | 123.40".
                txtCreditInvoiceToSelect.Text = Format(CreditTable.Rows(0).Item(1), "00000") + " | " & CreditTable.Rows(0).Item(2) & " | " _
                    & CreditTable.Rows(0).Item(3) & " | " & Format(CreditTable.Rows(0).Item(4), "0.00")
            Else
                For i = 0 To 5
                    CreditInvoiceValues(i) = ""
                Next

                txtCreditInvoiceToSelect.Text = ""
            End If

            cn.Close()
            cn.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Runs a lookup on each keystroke, but only while crediting an invoice is ticked.
    ''' </summary>
    Private Sub txtCreditInvoiceNo_TextChanged(sender As Object, e As EventArgs) Handles txtCreditInvoiceNo.TextChanged
        If chkCreditInvoice.Checked = True Then
            GetInvoiceToCredit()
        End If
    End Sub

    Private Sub chkCreditInvoice_CheckedChanged(sender As Object, e As EventArgs) Handles chkCreditInvoice.CheckedChanged
        If chkCreditInvoice.Checked = True Then
            txtCreditInvoiceNo.Visible = True
            txtCreditInvoiceToSelect.Visible = True
            lblClickInvoiceToSelect.Visible = True
        Else
            txtCreditInvoiceNo.Visible = False
            txtCreditInvoiceToSelect.Visible = False
            lblClickInvoiceToSelect.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Clicking the summary copies the found invoice into the first misc row whose description cell
    ''' equals "". The row gets quantity 1, and both price and total set to the invoice value, with
    ''' column 4 set to 0. The invoice number becomes the order reference and its company the
    ''' customer. GetCustomerRecID then resolves the customer's id.
    ''' </summary>
    Private Sub txtCreditInvoiceToSelect_Click(sender As Object, e As EventArgs) Handles txtCreditInvoiceToSelect.Click
        If txtCreditInvoiceToSelect.Text <> "" Then
            For i = 0 To dgvMiscCredit.Rows.Count - 1
                If dgvMiscCredit.Rows(i).Cells(1).Value = "" Then
                    txtOrderRef.Text = Format(Val(CreditInvoiceValues(1)), "00000")
                    dgvMiscCredit.Rows(i).Cells(1).Value = "Credit invoice " + Format(Val(CreditInvoiceValues(1)), "00000") +
                        " Dated : " + CreditInvoiceValues(2)
                    dgvMiscCredit.Rows(i).Cells(2).Value = "1"
                    dgvMiscCredit.Rows(i).Cells(3).Value = Format(Val(CreditInvoiceValues(4)), "0.00")
                    dgvMiscCredit.Rows(i).Cells(4).Value = "0"
                    dgvMiscCredit.Rows(i).Cells(5).Value = Format(Val(CreditInvoiceValues(4)), "0.00")
                    txtCustomer.Text = CreditInvoiceValues(3)
                    GetCustomerRecID()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' When Click runs, Checked already holds the new state. Batch invoicing excludes
    ''' minimum-order, proforma, misc and credit-note modes. On unticking, those modes come back
    ''' only if invoicing by order number is off.
    ''' </summary>
    Private Sub chkIncludeBatches_Click(sender As Object, e As EventArgs) Handles chkIncludeBatches.Click

        ChangeInvoiceType()
        If chkIncludeBatches.Checked = True Then
            chkMinimumOrderInvoice.Enabled = False
            chkProformaInvoice.Enabled = False
            chkMiscellaneousInvoice.Enabled = False
            chkCreditNote.Enabled = False
        Else
            If chkInvoiceByOrderNo.Checked = False Then
                chkMinimumOrderInvoice.Enabled = True
                chkProformaInvoice.Enabled = True
                chkMiscellaneousInvoice.Enabled = True
                chkCreditNote.Enabled = True
            End If

        End If

        GetInvoiceCustomers()
        InvoiceOutputType()

    End Sub

    ''' <summary>
    ''' A proforma uses template OutPutFile(14) when that file exists under DPXOutputPath, and
    ''' otherwise falls back to OutPutFile(8). It also clears and locks the minimum-order option.
    ''' </summary>
    Private Sub chkProformaInvoice_Click(sender As Object, e As EventArgs) Handles chkProformaInvoice.Click

        ChangeInvoiceType()
        If chkProformaInvoice.Checked = True Then
            chkIncludeBatches.Enabled = False
            chkMiscellaneousInvoice.Enabled = False
            chkCreditNote.Enabled = False
            chkMinimumOrderInvoice.Checked = False
            chkMinimumOrderInvoice.Enabled = False

            If My.Computer.FileSystem.FileExists(DPXOutputPath & OutPutFile(14)) Then
                DocumentType = OutPutFile(14)
            Else
                DocumentType = OutPutFile(8)
            End If
        Else
            ' Minimum-order is always re-enabled. The other modes come back only when neither
            ' order-number nor minimum-order invoicing is ticked.
            chkMinimumOrderInvoice.Enabled = True

            If chkInvoiceByOrderNo.Checked = False And chkMinimumOrderInvoice.Checked = False Then
                chkCreditNote.Enabled = True
                chkIncludeBatches.Enabled = True
                chkMiscellaneousInvoice.Enabled = True

            End If

        End If
        InvoiceOutputType()
        GetInvoiceCustomers()

    End Sub
    ''' <summary>
    ''' A minimum-order invoice forces invoicing by order number, locks that option on and clears
    ''' the order combo for a fresh choice. Proforma is unticked and locked.
    ''' </summary>
    Private Sub chkMinimumOrderInvoice_Click(sender As Object, e As EventArgs) Handles chkMinimumOrderInvoice.Click

        ChangeInvoiceType()
        If chkMinimumOrderInvoice.Checked = True Then
            chkIncludeBatches.Enabled = False
            chkCreditNote.Enabled = False
            chkMiscellaneousInvoice.Enabled = False
            chkInvoiceByOrderNo.Checked = True
            cboOrderNo.Text = ""
            cboOrderNo.Enabled = True
            chkInvoiceByOrderNo.Enabled = False
            chkProformaInvoice.Checked = False
            chkProformaInvoice.Enabled = False

        Else

            ' The order-number option is unticked before the test below. Whether batch, credit and
            ' misc return therefore depends only on the proforma tick.
            chkProformaInvoice.Enabled = True
            chkInvoiceByOrderNo.Checked = False
            chkInvoiceByOrderNo.Enabled = True
            If chkProformaInvoice.Checked = False And chkInvoiceByOrderNo.Checked = False Then
                chkIncludeBatches.Enabled = True
                chkCreditNote.Enabled = True
                chkMiscellaneousInvoice.Enabled = True
                chkInvoiceByOrderNo.Checked = False
                cboOrderNo.Text = ""
                cboOrderNo.Enabled = False
            End If
        End If
        InvoiceOutputType()
        GetInvoiceCustomers()
    End Sub

    ''' <summary>
    ''' A miscellaneous invoice swaps the job grid for the misc/credit panel and hides the
    ''' credit-an-invoice option, which only credit notes show. Unlike the other modes, it does not
    ''' reload the customer list.
    ''' </summary>
    Private Sub chkMiscellaneousInvoice_Click(sender As Object, e As EventArgs) Handles chkMiscellaneousInvoice.Click

        ChangeInvoiceType()
        If chkMiscellaneousInvoice.Checked = True Then
            chkIncludeBatches.Enabled = False
            chkCreditNote.Enabled = False
            chkMinimumOrderInvoice.Enabled = False
            chkInvoiceByOrderNo.Enabled = False
            chkProformaInvoice.Enabled = False
            pnlMiscCredit.Visible = True
            dgvInvoiceItems.Enabled = False
            chkCreditInvoice.Visible = False
        Else
            chkIncludeBatches.Enabled = True
            chkCreditNote.Enabled = True
            chkMinimumOrderInvoice.Enabled = True
            chkInvoiceByOrderNo.Enabled = True
            chkProformaInvoice.Enabled = True
            pnlMiscCredit.Visible = False
            dgvInvoiceItems.Enabled = True

        End If

        InvoiceOutputType()

    End Sub

    ''' <summary>
    ''' A credit note uses template OutPutFile(9) and a credit transaction code from GetCreditTrans.
    ''' Unticking restores DefaultTrans and template OutPutFile(8).
    ''' </summary>
    Private Sub chkCreditNote_Click(sender As Object, e As EventArgs) Handles chkCreditNote.Click
        ChangeInvoiceType()
        If chkCreditNote.Checked = True Then
            chkIncludeBatches.Enabled = False
            chkMiscellaneousInvoice.Enabled = False
            chkMinimumOrderInvoice.Enabled = False
            chkInvoiceByOrderNo.Enabled = False
            chkProformaInvoice.Enabled = False
            pnlMiscCredit.Visible = True
            dgvInvoiceItems.Enabled = False
            chkCreditInvoice.Visible = True
            DocumentType = OutPutFile(9)
            GetCreditTrans()

        Else
            chkCreditInvoice.Visible = False
            chkIncludeBatches.Enabled = True
            chkMiscellaneousInvoice.Enabled = True
            chkMinimumOrderInvoice.Enabled = True
            chkInvoiceByOrderNo.Enabled = True
            chkProformaInvoice.Enabled = True
            pnlMiscCredit.Visible = False
            dgvInvoiceItems.Enabled = True
            cboTransactionCode.Enabled = True
            cboTransactionCode.Text = DefaultTrans
            DocumentType = OutPutFile(8)
        End If

        ' A new number is fetched only outside edit mode. EditMode is the same flag set while
        ' txtMinOrderValue has focus. Printer settings are refreshed either way.
        If EditMode = False Then
            GetNextInvoiceNo()
            InvoiceOutputType()
        End If
        GetPrinterSettings()

    End Sub

    ''' <summary>
    ''' While this box has focus EditMode is True, so only typed changes recalculate. The Format
    ''' call in GetInvoicedItems fills it without triggering CalculateValues.
    ''' </summary>
    Private Sub txtMinOrderValue_GotFocus(sender As Object, e As EventArgs) Handles txtMinOrderValue.GotFocus
        EditMode = True
    End Sub

    Private Sub txtMinOrderValue_LostFocus(sender As Object, e As EventArgs) Handles txtMinOrderValue.LostFocus
        EditMode = False
    End Sub

    Private Sub txtMinOrderValue_TextChanged(sender As Object, e As EventArgs) Handles txtMinOrderValue.TextChanged
        If EditMode = True Then
            CalculateValues()
        End If
    End Sub

    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
        ' Sets the tick in column 1 of every CSV transfer row to 1 or 0 to match Select All.
        For i = 0 To dgvCSVTransfer.Rows.Count - 1
            If chkSelectAll.Checked = True Then
                dgvCSVTransfer.Rows(i).Cells(1).Value = 1
            Else
                dgvCSVTransfer.Rows(i).Cells(1).Value = 0
            End If
        Next
    End Sub
    ''' <summary>
    ''' Marks one invoice with CSV_TRANS=0. Fill runs the UPDATE text as the adapter's select
    ''' command; it returns no rows, so UpdateTable stays empty.
    ''' </summary>
    Private Sub InvoiceTransfered(InvID As Long)
        Dim mySQL As String = ""

        mySQL = "UPDATE INVOICES SET CSV_TRANS=0 WHERE REC_ID=" & InvID

        Dim cn As New OleDbConnection
        Dim adp As New OleDbDataAdapter
        Dim UpdateTable As New DataTable
        cn.ConnectionString = ValdaviaDBCS

        adp = New OleDbDataAdapter(mySQL, cn)
        adp.Fill(UpdateTable)

        adp.Update(UpdateTable)

        cn.Close()
        cn.Dispose()
    End Sub

End Class
