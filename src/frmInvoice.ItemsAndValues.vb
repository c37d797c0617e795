' Loads a customer's uninvoiced sales jobs, batches or minimum-order jobs from the OLE DB database
' into dgvInvoiceItems, then prices them and fills the net, discount, VAT and total boxes.
' GetItemsToInvoice builds one of four queries from the form's check boxes and copies each result
' row into the grid at fixed column positions. It then calls CalculateValues, which reads those
' same positions. CalculateValues also reads VatRate, the currency conversion box and
' txtMinOrderValue, so GetVatRate and GetCurrencyValue should have run first for the totals to be
' right. CoyRecID, OrderRecID and InOrdRID are form-level values shared between these routines and
' UpdateOrderValue and GetORecID.
Imports System.Data.OleDb
Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the invoice grid for the customer in CoyRecID, optionally limited to the order number
    ''' in cboOrderNo, then recalculates totals and sets which buttons are enabled.
    ''' </summary>
    Private Sub GetItemsToInvoice()
        ' Single precision is enough here because the quantity is rounded to two decimals before
        ' display.
        Dim RoundedQty As Single = 0
        Dim Query As String = ""
        Dim JobType As String
        Dim criteria As String

        ' Reset so that a load outside minimum-order mode starts from zero; CalculateValues copies
        ' this box into MinOrderValue for rows whose status is 2.
        txtMinOrderValue.Text = "0.00"

        'Criteria will allow us to search for invoice items 
        'based on only one order no selected.
        criteria = ""
        ' The criteria fragment carries a single ? placeholder, and the parameter is bound further
        ' down under this same test, so placeholder and value are always added together or not at
        ' all.
        If cboOrderNo.Text <> "" Then
            criteria = " AND O.ORDER_NO=? "
        Else
            criteria = ""
        End If


        dgvInvoiceItems.Rows.Clear()
        JobType = ""
        'Read the Database to retrieve items not invoiced yet.

        If chkIncludeBatches.Checked = False Then 'We are not invoicing batches

            ' Proforma and normal job loads tag every row with this value, which lands in the
            ' hidden column 2.
            JobType = "JOB"

            ' Proforma selects jobs that are not yet complete and not batch-invoiced, and uses the
            ' ordered quantity, so an invoice can be raised before work is finished.
            If chkProformaInvoice.Checked = True Then
                ''PROFORMA INVOICE
                Query = "SELECT J.REC_ID, J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.ORDER_QTY, " &
                         " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, ' ', D.DEPT, J.REC_ID, J.BATCH_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, " &
                         "J.ID, J.PART_ISS, " &
                         " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, J.PRIORITY_TEXT " &
                         " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " &
                         " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " &
                         " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=0 " &
                         " AND J.FOC<>1 AND J.BATCH_INV_QTY=0 AND (J.FOC=2 OR J.PRICE>0) AND  " &
                         " J.DATE_COMPLETE IS NULL AND J.MIN_CHARGE<>2 AND J.COY_ID=" & CoyRecID & criteria &
                         " ORDER BY J.REC_ID"
            Else
                ' A normal invoice selects completed jobs and bills only the processed quantity
                ' not already covered by batch invoices, for example 1000 processed minus 400
                ' batch-invoiced gives 600; rows with nothing left are excluded.
                Query = "SELECT J.REC_ID, J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " &
                        " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.BATCH_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, " &
                        "J.ID, J.PART_ISS, " &
                        " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, J.PRIORITY_TEXT " &
                        " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " &
                        " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " &
                        " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=0 " &
                        " AND J.FOC<>1 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND (J.FOC=2 OR J.PRICE>0) AND " &
                        " J.DATE_COMPLETE IS NOT NULL AND J.MIN_CHARGE<>2 AND J.COY_ID=" & CoyRecID & criteria & " "

                ' In day book mode, jobs with DBS set are left out of the invoice.
                If DayBook = True Then 'DBS job rejection
                    Query = Query & " AND J.DBS=0 "
                End If


                ' ORDER BY is appended last because the optional DBS filter must come before it in
                ' the SQL.
                Query = Query & " ORDER BY J.REC_ID"
            End If
        Else 'We are invoice batches NOT jobs
            ' Batch mode lists uninvoiced BATCH rows for jobs with no minimum charge that still
            ' have processed quantity beyond what has been invoiced.
            JobType = "BATCH"

            ' Result columns keep the same positions as the job queries, but here column 0 is the
            ' batch record id, column 7 the batch quantity, column 15 the dispatch id and columns
            ' 17 and 18 the job id and the batch's invoice id.
            Query = "SELECT B.REC_ID, B.BATCH_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, B.BATCH_QTY, " &
                    " J.UNITS, " &
                    " FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, FORMAT(B.DISPATCH_ID,'00000'), D.DEPT, B.JOB_ID, B.INVOICE_ID, O.ORDER_VALUE, O.REC_ID, J.FOC, " &
                    "J.ID, J.PART_ISS,  " &
                    " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, J.PRIORITY_TEXT " &
                    " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, BATCH B, DEPARTMENTS D " &
                    " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " &
                    " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.PROCESSED_QTY>(J.BATCH_INV_QTY+J.JOB_INV_QTY) " &
                    " AND B.INVOICE_ID=0 AND B.JOB_BATCH=0 AND J.FOC<>1 AND J.MIN_CHARGE=0 AND (J.FOC=2 OR J.PRICE>0) AND B.JOB_ID=J.REC_ID " &
                    " AND J.DATE_COMPLETE IS NULL AND J.COY_ID=" & CoyRecID & criteria & "  "

            ' Same DBS exclusion as the completed-job query.
            If DayBook = True Then 'DBS job rejection
                Query = Query & " AND J.DBS=0 "
            End If


            Query = Query & " ORDER BY J.REC_ID"
        End If

        ' Minimum-order mode replaces whichever query was built above; JobType keeps the value set
        ' in the branch above.
        If chkMinimumOrderInvoice.Checked = True Then
            ' Appended after the order placeholder, so the ? remains the only parameter and still
            ' lines up with the value bound below.
            criteria = criteria & " AND J.MIN_CHARGE=2 AND O.MIN_ORDER=1 "
            ' Unlike the other queries there is no price or completion-date test, FOC must be
            ' below 1, and only jobs with MIN_CHARGE 2 on orders flagged MIN_ORDER 1 qualify.
            Query = "SELECT J.REC_ID, J.JOB_NO, FORMAT(J.MJC,'00000'), O.ORDER_NO, P.PART_NO, P.PART_NAME, J.BATCH_NO, J.PROCESSED_QTY-J.BATCH_INV_QTY, " &
                    " J.UNITS, FORMAT(J.PRICE,'0.00##'), J.PRICE_PER, J.MIN_CHARGE, F.FINISH, F.FINISH_DESC, S.SPECIFICATION, '', D.DEPT, J.REC_ID, J.BATCH_INV_QTY, O.ORDER_VALUE, O.REC_ID, J.FOC, " &
                    "J.ID, J.PART_ISS, " &
                    " J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, D.NOTES, J.PRIORITY_TEXT " &
                    " FROM JOBS J, FINISH F, SPECIFICATIONS S, PARTS P, ORDERS O, DEPARTMENTS D " &
                    " WHERE J.PART_ID=P.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " &
                    " AND J.FINISH_ID=F.REC_ID AND J.SPECIFICATION_ID=S.REC_ID AND J.INVOICE_ID=0 " &
                    " AND J.FOC<1 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND   " &
                    " J.COY_ID=" & CoyRecID & criteria & " ORDER BY J.REC_ID"
        End If

        Dim Cn As New OleDbConnection
        Dim dtInvoiceItems As New DataTable
        Cn.ConnectionString = ValdaviaDBCS
        'Display all jobs not invoiced and price entered into the invoice grid.
        Dim D As New OleDbDataAdapter(Query, Cn)
        If cboOrderNo.Text <> "" Then
            D.SelectCommand.Parameters.AddWithValue("@OrderNo", cboOrderNo.Text)
        End If
        D.Fill(dtInvoiceItems)

        For i = 0 To dtInvoiceItems.Rows.Count - 1

            Dim incInMinOrder As Int16 = 0
            Dim MinChargeStatus As Int16 = 0

            ' MIN_CHARGE values other than 0, 1 and 2 leave the status at 0 and are priced like
            ' eaches.
            If dtInvoiceItems.Rows(i).Item(11) = 1 Then MinChargeStatus = 1
            If dtInvoiceItems.Rows(i).Item(11) = 2 Then MinChargeStatus = 2
            If dtInvoiceItems.Rows(i).Item(11) = 0 Then MinChargeStatus = 0

            ' In this mode every row is flagged for inclusion in the net value, and the minimum
            ' order value box takes the order's ORDER_VALUE; with several rows the last one read
            ' wins.
            If chkMinimumOrderInvoice.Checked = True Then
                incInMinOrder = 1
                txtMinOrderValue.Text = Format(dtInvoiceItems.Rows(i).Item(19), "0.00")
            End If

            ' Rounds the quantity half up to two decimals, for example 12.345 becomes 1234.5, then
            ' 1235 after adding 0.5 and truncating, then 12.35.
            RoundedQty = Val(dtInvoiceItems.Rows(i).Item(7))
            RoundedQty = RoundedQty * 100
            RoundedQty = Int(RoundedQty + 0.5)
            RoundedQty = RoundedQty * 0.01

            ' Grid columns by position: 0 min-order flag, 1 record id, 2 JOB/BATCH, 9 rounded qty,
            ' 11 price, 12 price per, 13 min-charge status, 17 line total, 20 price copy, 21 raw
            ' qty, 22 job id, 25 FOC, 27 order id, 35 department notes. CalculateValues reads
            ' these indexes, so the argument order must not change. Column 13 takes the status as
            ' a CheckState (0, 1, 2), the value Mono's three-state cell shows and cycles on a click.
            dgvInvoiceItems.Rows.Add(incInMinOrder,
                                     dtInvoiceItems.Rows(i).Item(0), JobType,
                                     dtInvoiceItems.Rows(i).Item(1),
                                     dtInvoiceItems.Rows(i).Item(2),
                                     dtInvoiceItems.Rows(i).Item(3),
                                     dtInvoiceItems.Rows(i).Item(4),
                                     dtInvoiceItems.Rows(i).Item(5),
                                     dtInvoiceItems.Rows(i).Item(6),
                                     RoundedQty,
                                     dtInvoiceItems.Rows(i).Item(8),
                                     dtInvoiceItems.Rows(i).Item(9),
                                     dtInvoiceItems.Rows(i).Item(10),
                                     CType(MinChargeStatus, CheckState), dtInvoiceItems.Rows(i).Item(12),
                                     dtInvoiceItems.Rows(i).Item(13),
                                     dtInvoiceItems.Rows(i).Item(14), "0.00",
                                     dtInvoiceItems.Rows(i).Item(15),
                                     dtInvoiceItems.Rows(i).Item(16), dtInvoiceItems.Rows(i).Item(9),
                                     dtInvoiceItems.Rows(i).Item(7),
                                     dtInvoiceItems.Rows(i).Item(17),
                                     dtInvoiceItems.Rows(i).Item(18),
                                     dtInvoiceItems.Rows(i).Item(19),
                                     dtInvoiceItems.Rows(i).Item(21),
                                     dtInvoiceItems.Rows(i).Item(22),
                                     dtInvoiceItems.Rows(i).Item(20),
                                     dtInvoiceItems.Rows(i).Item(23),
                                     dtInvoiceItems.Rows(i).Item(24), dtInvoiceItems.Rows(i).Item(25), dtInvoiceItems.Rows(i).Item(26),
                                     dtInvoiceItems.Rows(i).Item(27), dtInvoiceItems.Rows(i).Item(28), dtInvoiceItems.Rows(i).Item(29),
                                     dtInvoiceItems.Rows(i).Item(30), dtInvoiceItems.Rows(i).Item(31))
            ' After the loop this holds the order of the last row loaded, which UpdateOrderValue
            ' writes to.
            OrderRecID = dtInvoiceItems.Rows(i).Item(20)
        Next i

        ' Column indexes here follow the order of the Rows.Add arguments above.
        dgvInvoiceItems.Columns(2).Visible = False 'Hides the job BATCH column
        dgvInvoiceItems.Columns(3).Width = 100 'Shows the JOB NO column
        dgvInvoiceItems.Columns(4).Width = 50 'Shows the MJC column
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

        ' Hides the department, the copy of the price and the raw unrounded quantity, which are
        ' kept for calculation only.
        dgvInvoiceItems.Columns(19).Visible = False
        dgvInvoiceItems.Columns(20).Visible = False
        dgvInvoiceItems.Columns(21).Visible = False

        ' Minimum-order invoices hide the include flag and the min-charge status, because every
        ' row is already included and priced from the order value.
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

        Cn.Close()
        Cn.Dispose()

        ' Totals depend on the rows just added, so they must be recalculated after the grid is
        ' filled.
        Call CalculateValues()

        ' Printing stays disabled after a fresh load in both cases.
        If dgvInvoiceItems.Rows.Count > 0 Then
            btnSaveInvoice.Enabled = True
            btnAddAllItems.Enabled = True
            btnAllItems.Enabled = True
            btnPrintInvoice.Enabled = False
            btnSaveInvoice.Enabled = True
        Else
            btnSaveInvoice.Enabled = False
            btnAddAllItems.Enabled = False
            btnAllItems.Enabled = False
            btnPrintInvoice.Enabled = False
            btnSaveInvoice.Enabled = False
            btnEmailPDF.Enabled = False
        End If

        Call PopulateDelivery()
    End Sub

    ''' <summary>
    ''' Keeps the record list filling the whole panel whenever the panel is resized.
    ''' </summary>
    Private Sub pnlRecList_Resize(sender As Object, e As EventArgs) Handles pnlRecList.Resize
        lstRecList.Height = pnlRecList.Height
        lstRecList.Width = pnlRecList.Width
    End Sub

    ''' <summary>
    ''' One-shot timer: it switches itself off before hiding the panel, so the panel is hidden once
    ''' per start of the timer.
    ''' </summary>
    Private Sub tmrPnlRecListInvisible_Tick(sender As Object, e As EventArgs) Handles tmrPnlRecListInvisible.Tick
        tmrPnlRecListInvisible.Enabled = False
        pnlRecList.Visible = False
    End Sub

    ''' <summary>
    ''' Runs when a customer grid cell is clicked; it sets CoyRecID, which every item query filters
    ''' on, and then loads either machine jobs or invoice items.
    ''' </summary>
    Private Sub CustomerSelected()

        If dgvCustomers.Rows.Count <> 0 Then
            ' A row with no record id, such as an empty new row, is ignored.
            If dgvCustomers.CurrentRow.Cells(0).Value Is DBNull.Value Then
                Exit Sub
            End If

            CoyRecID = dgvCustomers.CurrentRow.Cells(0).Value
            txtCustomer.Text = dgvCustomers.CurrentRow.Cells(1).Value
            Call GetCustomerRecID()

            'MACHINE JOBS FOR INVOICE
            If MachineMode = True And chkMachineJobsMode.Checked = True Then
                'Get all machine jobs This includes all machine job no, MJCs 
                'and unknown machine jobs
                Call GetMachineJobs()
            Else

                ' When invoicing by order number, the previous order choice is cleared so the item
                ' query is not limited to another customer's order.
                If chkInvoiceByOrderNo.Checked = True Then
                    cboOrderNo.Text = ""
                    Call GetItemOrderNos()
                End If

                ' Minimum-order items are not loaded here, because that query is meant to be run
                ' against one chosen order.
                If chkMinimumOrderInvoice.Checked = True Then
                    MsgBox("To show minimum order job items, select an order no.", vbInformation, "Minimum Order Invoice")
                Else
                    Call GetItemsToInvoice()
                    Call CalculateValues()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always offers GBP, and adds the currency stored on the settings row with ID 1 only when it
    ''' differs from GBP at a rate of 1.
    ''' </summary>
    Private Sub GetCurrencies()
        'check and obtain all the available currencies

        Dim Query As String = ""

        cboCurrency.Items.Add("GBP £")

        Query = "SELECT CURR, CONV FROM SETTINGS WHERE ID=1"

        Dim Cn As New OleDbConnection
        Dim dtCurrencies As New DataTable
        Cn.ConnectionString = ValdaviaDBCS
        Dim D As New OleDbDataAdapter(Query, Cn)
        D.Fill(dtCurrencies)
        ' Expects the settings row with ID 1 to exist, as Rows(0) is read without a count check.
        ' GBP with a conversion of 1 means no foreign currency, so the currency controls are
        ' hidden.
        If dtCurrencies.Rows(0).Item(0) = "GBP £" And dtCurrencies.Rows(0).Item(1) = 1 Then
            txtCurrencyConvertionValue.Visible = False
            cboCurrency.Visible = False
            lblCurrency.Visible = False
        Else
            txtCurrencyConvertionValue.Visible = True
            cboCurrency.Visible = True
            lblCurrency.Visible = True
            cboCurrency.Items.Add(dtCurrencies.Rows(0).Item(0) + "")
        End If

        Cn.Close()
        Cn.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up the conversion rate for the chosen currency on the settings row with ID 1 and shows
    ''' it to four decimals, for example 1.1 as 1.1000.
    ''' </summary>
    Private Sub GetCurrencyValue()
        'get the conversing value for the chosen currency

        Dim Query As String = ""

        Query = "SELECT CONV FROM SETTINGS WHERE CURR=? AND ID=1"

        Dim Cn As New OleDbConnection
        Dim dtCurrencyVal As New DataTable
        Cn.ConnectionString = ValdaviaDBCS
        Dim D As New OleDbDataAdapter(Query, Cn)
        D.SelectCommand.Parameters.AddWithValue("@Curr", cboCurrency.Text)
        D.Fill(dtCurrencyVal)

        ' When no row matches, for example when GBP is chosen and the settings hold another
        ' currency, the box keeps its previous value.
        If dtCurrencyVal.Rows.Count > 0 Then
            txtCurrencyConvertionValue.Text = Format(Val(dtCurrencyVal.Rows(0).Item(0)), "0.0000")
        End If

        Cn.Close()
        Cn.Dispose()
    End Sub

    Private Sub dgvCustomers_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCustomers.CellClick
        CustomerSelected()
    End Sub

    ''' <summary>
    ''' An empty credit terms box resets the payment due date to now; otherwise the due date is
    ''' worked out from the account's term days.
    ''' </summary>
    Private Sub txtCreditTerms_TextChanged(sender As Object, e As EventArgs) Handles txtCreditTerms.TextChanged

        If txtCreditTerms.Text <> "" Then
            Call GetAccountTermDays()
        Else
            dtpInvoicePaymentBy.Value = Now
        End If

    End Sub

    ''' <summary>
    ''' Changing the since date reloads the list of invoices.
    ''' </summary>
    Private Sub dtpInvoiceSinceDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpInvoiceSinceDate.ValueChanged
        Call RefreshInvoices()
    End Sub

    Private Sub btnExitInvoice_Click(sender As Object, e As EventArgs) Handles btnExitInvoice.Click

        ' The warning appears only when the invoice has not been printed, print notification is
        ' set to 1, the save button is disabled and the total is above zero.
        If Not Printed And PrintNotification = 1 And Not btnSaveInvoice.Enabled And Val(txtTotal.Text) > 0 Then
            If MsgBox("You have not printed this invoice!" & vbCr & "Are you sure you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Print") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Sets VatRate, which CalculateValues uses, from the tax code chosen in cboTaxCode; an unknown
    ''' code gives 0.
    ''' </summary>
    Private Sub GetVatRate()
        Dim Query As String = ""

        Query = "SELECT REF_VALUE FROM REFERENCE_TABLE WHERE REF_TYPE='TAX CODE' AND REF_NAME=?"

        Dim Cn As New OleDbConnection
        Dim dtVatRate As New DataTable
        Cn.ConnectionString = ValdaviaDBCS
        Dim D As New OleDbDataAdapter(Query, Cn)
        D.SelectCommand.Parameters.AddWithValue("@RefName", cboTaxCode.Text)
        D.Fill(dtVatRate)

        If dtVatRate.Rows.Count > 0 Then
            VatRate = dtVatRate.Rows(0).Item(0)
        Else
            VatRate = 0 'Set this to zero
        End If
        Cn.Close()
        Cn.Dispose()

        ' The format shows at least one decimal, so 20 shows as 20.0% and 17.5 as 17.5%.
        txtVATRate.Text = Format(VatRate, "0.0##") & "%"


    End Sub

    ''' <summary>
    ''' Same lookup as GetVatRate, but for the miscellaneous tax code and MIVatRate.
    ''' </summary>
    Private Sub GetMIVatRate()

        Try
            Dim Query As String = ""

            Query = "SELECT REF_VALUE FROM REFERENCE_TABLE WHERE REF_TYPE='TAX CODE' AND REF_NAME=?"

            Dim Cn As New OleDbConnection
            Dim dtVatRate As New DataTable
            Cn.ConnectionString = ValdaviaDBCS
            Dim D As New OleDbDataAdapter(Query, Cn)
            D.SelectCommand.Parameters.AddWithValue("@RefName", cboMITax.Text)
            D.Fill(dtVatRate)

            If dtVatRate.Rows.Count > 0 Then
                MIVatRate = dtVatRate.Rows(0).Item(0)
            Else
                MIVatRate = 0
            End If

            Cn.Close()
            Cn.Dispose()
            txtMiVatRate.Text = Format(MIVatRate, "0.0##") & "%"
        Catch ex As Exception
            txtMiVatRate.Text = "0.00%"
        End Try
    End Sub

    ''' <summary>
    ''' Writes the minimum order value box into ORDER_VALUE for the sales order in OrderRecID; Val
    ''' turns the text into a number, so 12.50 is written as 12.5.
    ''' </summary>
    Private Sub UpdateOrderValue()
        Dim Query As String = ""

        Query = "UPDATE ORDERS SET ORDER_VALUE=" & Val(Me.txtMinOrderValue.Text) & " WHERE ORDER_TYPE='SALES' AND REC_ID=" & OrderRecID

        Dim Cn As New OleDbConnection
        Dim dtUpdateOrderValue As New DataTable
        Cn.ConnectionString = ValdaviaDBCS
        Dim D As New OleDbDataAdapter(Query, Cn)
        ' The UPDATE statement runs when the adapter's Fill executes its command.
        D.Fill(dtUpdateOrderValue)
        D.Update(dtUpdateOrderValue)
        Cn.Close()
        Cn.Dispose()

    End Sub

    ''' <summary>
    ''' Prices each grid row, writes line totals into column 17, then builds the net value from
    ''' included rows and applies discount or surcharge, currency conversion, additional charges and
    ''' VAT to fill the total boxes.
    ''' </summary>
    Private Sub CalculateValues()

        Dim CurrencyConversion As Double

        'CALCULATE PURCHASE TOTALS
        Dim LineTotal As Double = 0
        Dim MinOrderValue As Double = 0
        Dim InvoiceTotal As Double = 0
        Dim i As Integer = 0
        Dim QuoteLineTotal As Double = 0

        CurrencyConversion = 1 'for calculating total in GBP, convert this at a value of ONE
        'Get the currency conversion value that will change the calculated total to the relevant currency
        CurrencyConversion = Val(txtCurrencyConvertionValue.Text)

        ' Left holding the order id of the last grid row, for use when the order value is
        ' calculated.
        InOrdRID = 0 'intialise this variable

        ' Credit notes and miscellaneous invoices skip job pricing and take their net value from
        ' dgvMiscCredit.
        If chkCreditNote.Checked = False And chkMiscellaneousInvoice.Checked = False Then

            'LOOP THROUGH EACH ITEM ADDED TO INVOICE

            For i = 0 To dgvInvoiceItems.Rows.Count - 1
                LineTotal = 0

                ' Column 12 is the price per quantity, so forcing it to 1 keeps the later division
                ' safe.
                If dgvInvoiceItems.Rows(i).Cells(12).Value <= 0 Then
                    'SET THE ORDER QTY TO 1 IF NOT ALREADY 1, AVOIDS DIVIDE BY ZERO ERROR
                    dgvInvoiceItems.Rows(i).Cells(12).Value = 1
                End If

                ' A zero or negative rounded quantity falls back to the raw quantity held in
                ' column 21.
                If dgvInvoiceItems.Rows(i).Cells(9).Value <= 0 Then
                    'SET THE PRICE TO THE PROCESSED PRICE 
                    dgvInvoiceItems.Rows(i).Cells(9).Value = dgvInvoiceItems.Rows(i).Cells(21).Value
                End If


                ' Status 1 charges the price as a flat lot amount, whatever the quantity.
                If dgvInvoiceItems.Rows(i).Cells(13).Value = 1 Then 'CHECK IF THE ITEM HAS A MIN ORDER VALUE
                    LineTotal = Val(dgvInvoiceItems.Rows(i).Cells(11).Value)
                    ''CHANGE THE UNITS FROM PER THOUSAND TO LOT
                    dgvInvoiceItems.Rows(i).Cells(10).Value = "LOT"
                End If

                ' Status 0 on a chargeable row prices per unit: for example a quantity of 500 at
                ' 20.00 per 1000 gives 500 / 1000 * 20 = 10.00. Rows with any other FOC value and
                ' status 0 keep a line total of 0.
                If dgvInvoiceItems.Rows(i).Cells(13).Value = 0 And dgvInvoiceItems.Rows(i).Cells(25).Value = 0 Then

                    ''EACHES
                    LineTotal = (dgvInvoiceItems.Rows(i).Cells(9).Value / dgvInvoiceItems.Rows(i).Cells(12).Value) * Val(dgvInvoiceItems.Rows(i).Cells(11).Value)

                    ''CHANGE THE UNITS FROM PER THOUSAND TO EACH
                    dgvInvoiceItems.Rows(i).Cells(10).Value = "EA"
                End If

                ' The FOC test comes first, so a free-of-charge row with status 2 does not set
                ' MinOrderValue.
                If dgvInvoiceItems.Rows(i).Cells(25).Value = 2 Then 'Set FOC Items' value to 0
                    LineTotal = 0
                    dgvInvoiceItems.Rows(i).Cells(11).Value = "FOC"
                ElseIf dgvInvoiceItems.Rows(i).Cells(13).Value = 2 Then 'SET ANY OTHER MIN ORDER JOBS TO THE VALUE 0
                    LineTotal = 0
                    ' Any row with status 2 brings in the order's minimum value, used later when
                    ' no included row has a value.
                    MinOrderValue = Val(txtMinOrderValue.Text) ''CALCULATE THE MIN ORDER VALUE
                End If

                ' Column 17 is the line total that the second loop sums for the net value.
                dgvInvoiceItems.Rows(i).Cells(17).Value = Format(LineTotal, "0.00")

                'INVOICE TOTAL keeps a running total of all the line totals 
                InvoiceTotal = InvoiceTotal + LineTotal

                'save Order row ID in temp variable for calc order value function
                InOrdRID = dgvInvoiceItems.Rows(i).Cells(27).Value

            Next i

            'RE-LOOP THROUGH THE ITEMS TO GET THE QUOTE TOTAL
            'Now get the value of the selected jobs and if the top column has a quote
            'then get the value of this ajd add it to the invoice total
            For i = 0 To dgvInvoiceItems.Rows.Count - 1
                ' Only rows whose include flag in column 0 is set count toward the net value; in
                ' minimum-order mode every row carries it.
                If dgvInvoiceItems.Rows(i).Cells(0).Value <> 0 Then
                    QuoteLineTotal = QuoteLineTotal + Val(dgvInvoiceItems.Rows(i).Cells(17).Value)
                    Dim TempStr As String
                    TempStr = dgvInvoiceItems.Rows(i).Cells(35).Value.ToString 'retrieve the no notes in database
                    ' With departments used as nominal codes, the nominal code takes up to the
                    ' first 20 characters of the department notes; the last included row decides
                    ' it.
                    If DeptUsedAsNomCode = 1 Then cboNominalCode.Text = TempStr.Substring(0, Math.Min(TempStr.Length, 20))
                End If
            Next i
        Else
            'THE TOTAL DGV CREDIT CONTAINS THE CREDITED VALUE
            For i = 0 To dgvMiscCredit.Rows.Count - 1
                ' Column 5 of the credit grid holds each credited value.
                QuoteLineTotal = QuoteLineTotal + dgvMiscCredit.Rows(i).Cells(5).Value
            Next
        End If

        'If the Quote total wasn't included as a job and the min order value is greater than 
        'the invoice value then set the invoice total to the value of the min order  
        If QuoteLineTotal = 0 And MinOrderValue > 0 Then
            ' A minimum-order invoice whose included rows total 0 is billed at the order's minimum
            ' value instead.
            QuoteLineTotal = MinOrderValue
        End If

        Me.txtNetValue.Text = Format(QuoteLineTotal, "0.00") 'Place the entire net value of the job into the box 

        'Work out the discount and round down to 2 dp
        Dim Rate As Double = 0
        Dim Value As Double = 0

        Rate = Val(Me.txtDisSur.Text)

        ' The discount or surcharge is rounded down to the penny, for example 123.45 at 2.5% gives
        ' 3.08625, then 308.625, 308 and finally 3.08.
        Value = QuoteLineTotal * 0.01 * Rate
        Value = Value * 100
        Value = Int(Value)
        Value = Value * 0.01

        ' With neither option checked, the net value is used unchanged and the discount box is not
        ' updated.
        If radDiscount.Checked = True Then
            Me.lblDiscountSurcharge.Text = txtDisSur.Text & " % Discount"
            Me.txtDiscount.Text = Format(Value, "0.00")
            QuoteLineTotal = QuoteLineTotal - Value
        End If
        If radSurcharge.Checked = True Then
            Me.lblDiscountSurcharge.Text = txtDisSur.Text & " % Surcharge"
            Me.txtDiscount.Text = Format(Value, "0.00")
            QuoteLineTotal = QuoteLineTotal + Value
        End If


        'ADJUST THE SUB TOTAL FOR CURRENCY CONVERSION ALGORITHM 
        QuoteLineTotal = QuoteLineTotal * 1000 * CurrencyConversion
        QuoteLineTotal = Int(QuoteLineTotal)
        QuoteLineTotal = QuoteLineTotal * 0.001

        'CHECK IF THERE IS SOME MISC CHARGE TO ADD TO THE SUBTOTAL FILED
        'PRIOR TO ADJUSTING THE TOTAL VALUES WITH VAT AND POSTAGE.
        QuoteLineTotal = QuoteLineTotal + Val(Me.txtAdditionalValue.Text)

        ' Negative additional charges cannot take the subtotal below zero.
        If QuoteLineTotal < 0 Then
            QuoteLineTotal = 0
        End If

        Me.txtSubTotal.Text = Format(QuoteLineTotal, "0.00")

        'Calculate vat on INVOICE TOTAL
        Dim VatValue As Double = 0
        ' VAT adds 0.004 before rounding down to the penny, for example 12.345 at 20% gives 2.469,
        ' then 2.473, then 247 pence, which is 2.47.
        VatValue = QuoteLineTotal * 0.01 * VatRate
        VatValue = VatValue + 0.004
        VatValue = VatValue * 100
        VatValue = Int(VatValue)
        VatValue = VatValue * 0.01

        Me.txtVat.Text = Format(VatValue, "0.00")

        Dim InvoiceSubTotal As Double = 0

        InvoiceSubTotal = QuoteLineTotal + VatValue
        ' The total is the sum of the subtotal and VAT as shown in their boxes, each already
        ' formatted to two decimals.
        InvoiceSubTotal = Val(Me.txtSubTotal.Text) + Val(Me.txtVat.Text)

        'Display the Total due
        Me.txtTotal.Text = Format(InvoiceSubTotal, "0.00")

        ' Rows with status 2 set this to the value the box already held, and otherwise it goes
        ' back to 0.00.
        Me.txtMinOrderValue.Text = Format(MinOrderValue, "0.00")

        If chkMinimumOrderInvoice.Checked = True Then
            txtInvoiceItems.Text = dgvInvoiceItems.Rows.Count & " item(s) for invoicing with a value of " & Format(MinOrderValue, "0.00")
        Else
            ' This count and value cover every grid row, whether or not its include flag is set.
            txtInvoiceItems.Text = dgvInvoiceItems.Rows.Count & " item(s) for invoicing with a value of " & Format(InvoiceTotal, "0.00")
        End If
        ' When a foreign rate is in use, the item value in that currency is added in brackets.
        If CurrencyConversion <> 1 Then
            txtInvoiceItems.Text = txtInvoiceItems.Text & " (" & cboCurrency.Text & " " & Format(InvoiceTotal * CurrencyConversion, "0.00") & ")"
        End If

        lblTotal.Text = "TOTAL " & cboCurrency.Text

    End Sub

    ''' <summary>
    ''' Calls CalculateOrderValue once for each job row that belongs to an order, passing the order
    ''' through InOrdRID, which is left holding the last row's order id.
    ''' </summary>
    Private Sub GetORecID()
        If chkCreditNote.Checked = False And chkMiscellaneousInvoice.Checked = False Then
            Dim j As Integer = 0
            'SEE IF THERE IS AN ORDER REC ID THAT IS ALREADY ADDED 
            For j = 0 To dgvInvoiceItems.Rows.Count - 1
                InOrdRID = dgvInvoiceItems.Rows(j).Cells(27).Value
                If InOrdRID > 0 Then Call CalculateOrderValue()
            Next j
        End If
    End Sub

End Class
