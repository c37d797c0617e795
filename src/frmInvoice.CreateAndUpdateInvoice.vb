' Builds and saves sales invoices for the invoice form. It fills the code and description combo
' boxes from REFERENCE_TABLE, DEPARTMENTS and past INVOICES rows, totals a sales order's jobs into
' ORDERS, takes the next number from SETTINGS, then inserts or updates an INVOICES row. Each
' database method opens its own OleDb connection from the shared connection string and runs one
' statement through a data adapter. The methods share form fields: InvoiceType, DisSur, InvoiceNo
' and InvoiceRecId carry the invoice between steps, and EditItems and EditValues decide whether a
' change in the grid or a text box leads to a recalculation. CreateInvoice must reserve the number
' before it calls InsertIntoInvoices, and CreateMultiInvoice runs GetMINetVal, the number step,
' InsertIntoMIInvoice and GetMIJobs, in that order.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds up the value of every job on sales order InOrdRID into JobOrderValue, then writes that
    ''' total to the order through UpdateOrder.
    ''' </summary>
    Private Sub CalculateOrderValue()
        ' Reset first, because the loop only adds to the field and a second call would otherwise
        ' add to the last total.
        JobOrderValue = 0

        Dim strSQL As String

        ' The loop below reads these columns by position (0 price, 1 price-per, 2 quantity, 3
        ' minimum-charge flag, 4 free-of-charge flag), so the column order must not change.
        strSQL = "SELECT J.PRICE, J.PRICE_PER, " &
                 "J.ORDER_QTY, J.MIN_CHARGE, J.FOC, O.ORDER_VALUE " &
                 "FROM JOBS J, ORDERS O  WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND O.REC_ID=" & InOrdRID

        Dim oleDbConn As New System.Data.OleDb.OleDbConnection
        Dim dadOrders As New System.Data.OleDb.OleDbDataAdapter
        Dim dtbInvoice As New DataTable

        oleDbConn.ConnectionString = ValdaviaDBCS
        ' The connection is opened here, not by Fill, so Fill leaves it open and the Finally block
        ' closes it even when a conversion below throws.
        oleDbConn.Open()
        Try

        dadOrders = New OleDbDataAdapter(strSQL, oleDbConn)
        dadOrders.Fill(dtbInvoice)

        ' When the order has no jobs, JobOrderValue stays 0 and UpdateOrder is not called, so the
        ' stored ORDER_VALUE is left as it was.
        If dtbInvoice.Rows.Count > 0 Then
            Dim sngPricePer As Single = 1
            Dim sngOrderQty As Single = 0
            Dim sngPriceValue As Single = 0
            For intCount As Integer = 0 To dtbInvoice.Rows.Count - 1

                ' CSng and CInt throw on a NULL field. The exception leaves the method after
                ' Finally has closed the connection, and no total is written.
                sngPriceValue = CSng(dtbInvoice.Rows(intCount)(0))
                sngPricePer = CSng(dtbInvoice.Rows(intCount)(1))
                sngOrderQty = CSng(dtbInvoice.Rows(intCount)(2))
                Dim intMinCharge As Integer = CInt(dtbInvoice.Rows(intCount)(3))


                Dim intFOC As Integer = CInt(dtbInvoice.Rows(intCount)(4))

                ' A free-of-charge job keeps its row but adds 0 to the total, on either branch
                ' below.
                If intFOC > 0 Then
                    sngPriceValue = 0
                End If

                ' With the minimum-charge flag set, the price is a flat charge added once,
                ' whatever the quantity.
                If intMinCharge = 1 Then
                    JobOrderValue += sngPriceValue

                Else

                    ' The price is per PRICE_PER units: a price of 12.50 per 100 with a quantity
                    ' of 250 adds 12.50 * (250 / 100) = 31.25. A PRICE_PER of 0 makes the Single
                    ' division give Infinity, or NaN when the quantity is also 0.
                    JobOrderValue += (sngPriceValue * (sngOrderQty / sngPricePer))


                End If

            Next
            ' Called while this method's connection is still open. UpdateOrder opens a connection
            ' of its own.
            Call UpdateOrder()
        End If

        Finally
        oleDbConn.Close()
        oleDbConn.Dispose()
        End Try
    End Sub

    Private Sub UpdateOrder()
        ' InOrdRID is tested as a Boolean, so an id of 0 skips the write and any other value goes
        ' ahead.
        If InOrdRID Then
            ' InvariantCulture keeps a '.' decimal point in the SQL text on any regional setting,
            ' so 31.25 is not written as 31,25.
            Dim strSQL As String = "UPDATE ORDERS SET ORDER_VALUE= " & JobOrderValue.ToString(Globalization.CultureInfo.InvariantCulture) & "  WHERE ORDER_TYPE='SALES' AND REC_ID=" & InOrdRID
            If chkMinimumOrderInvoice.Checked = True Then
                ' On a minimum-order invoice the typed minimum replaces the computed total. Val
                ' reads only a leading number, so "150.00 GBP" gives 150 and text with no number
                ' gives 0.
                strSQL = "UPDATE ORDERS SET ORDER_VALUE= " & Val(txtMinOrderValue.Text).ToString(Globalization.CultureInfo.InvariantCulture) & "  WHERE ORDER_TYPE='SALES' AND REC_ID=" & InOrdRID
            End If


            Dim oleDbConn As New System.Data.OleDb.OleDbConnection
            Dim dadOrderValue As New System.Data.OleDb.OleDbDataAdapter
            Dim dtbOrderValue As New DataTable

            oleDbConn.ConnectionString = ValdaviaDBCS

            ' The connection is never opened here. Fill opens it, runs the UPDATE and closes it
            ' again.
            dadOrderValue = New OleDbDataAdapter(strSQL, oleDbConn)
            dadOrderValue.Fill(dtbOrderValue)
            dadOrderValue.Update(dtbOrderValue)

            oleDbConn.Close()
            oleDbConn.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Loads the department names into both the single-invoice and the multi-invoice boxes and
    ''' shows the first one, by REC_ID order, as the default.
    ''' </summary>
    Private Sub GetDeptCode()
        Try
            Dim strSQL As String = ""
            strSQL = "SELECT DISTINCT(REF_NAME), REC_ID " &
                       "FROM REFERENCE_TABLE WHERE REF_TYPE='DEPT CODE' " &
                       "ORDER BY REC_ID"

            Dim oleDbConn As New System.Data.OleDb.OleDbConnection
            Dim dadDeptCode As New System.Data.OleDb.OleDbDataAdapter
            Dim dtbDeptCode As New DataTable

            oleDbConn.ConnectionString = ValdaviaDBCS

            dadDeptCode = New OleDbDataAdapter(strSQL, oleDbConn)
            dadDeptCode.Fill(dtbDeptCode)

            ' Rows(0) throws when the table has no DEPT CODE rows, and the Catch then sets both
            ' boxes to "0".
            cboDeptCode.Text = dtbDeptCode.Rows(0)(0) + ""
            cboMIDept.Text = dtbDeptCode.Rows(0)(0) + ""

            For intCount As Integer = 0 To dtbDeptCode.Rows.Count - 1
                cboDeptCode.Items.Add(dtbDeptCode.Rows(intCount)(0) + "")
                cboMIDept.Items.Add(dtbDeptCode.Rows(intCount)(0) + "")
            Next

            oleDbConn.Close()
            oleDbConn.Dispose()

        Catch ex As Exception
            ' Any failure ends up here, including one part way through the loop, so items already
            ' added stay in the lists.
            cboDeptCode.Text = "0"
            cboMIDept.Text = "0"
        End Try
    End Sub

    ''' <summary>
    ''' Loads the transaction types and makes the first row, by ID order, the default DefaultTrans
    ''' for both invoice modes.
    ''' </summary>
    Private Sub GetTransType()
        Try
            Dim strSQL As String = ""
            strSQL = "SELECT DISTINCT(REF_NAME),ID, NOTES " &
                       "FROM REFERENCE_TABLE WHERE REF_TYPE='TRANS TYPE' " &
                       "ORDER BY ID"

            Dim oleDbConn As New System.Data.OleDb.OleDbConnection
            Dim dadTransactionCodes As New System.Data.OleDb.OleDbDataAdapter
            Dim dtbtransactionCodes As New DataTable

            oleDbConn.ConnectionString = ValdaviaDBCS

            dadTransactionCodes = New OleDbDataAdapter(strSQL, oleDbConn)
            dadTransactionCodes.Fill(dtbtransactionCodes)


            DefaultTrans = dtbtransactionCodes.Rows(0)(0) + ""
            cboTransactionCode.Text = DefaultTrans
            cboMITrans.Text = DefaultTrans
            For intCount As Integer = 0 To dtbtransactionCodes.Rows.Count - 1
                cboTransactionCode.Items.Add(dtbtransactionCodes.Rows(intCount)(0) + "")

                ' InStr returns the 1-based match position, and any non-zero value counts as True.
                ' A type whose NOTES is "Credit note" matches at position 1: it shows the
                ' credit-note box and is left out of the multi-invoice list, though it still goes
                ' into cboTransactionCode.
                If InStr(UCase(dtbtransactionCodes.Rows(intCount)(2) + ""), "CREDIT") Then
                    chkCreditNote.Visible = True
                Else
                    cboMITrans.Items.Add(dtbtransactionCodes.Rows(intCount)(0) + "")
                End If

            Next

            oleDbConn.Close()
            oleDbConn.Dispose()

        Catch ex As Exception
            ' When the lookup fails or returns no rows, "SI" becomes the default for both boxes.
            DefaultTrans = "SI"
            cboTransactionCode.Text = DefaultTrans
            cboMITrans.Text = DefaultTrans
        End Try

    End Sub

    ''' <summary>
    ''' Offers every discount or surcharge description used on earlier invoices. LEN(PER_DESC)&gt;0
    ''' leaves out empty descriptions. There is no Try here, so a database error goes back to the
    ''' caller.
    ''' </summary>
    Private Sub GetPercentDescription()
        Dim strSQL As String = ""
        strSQL = "SELECT DISTINCT(PER_DESC) " &
                   "FROM INVOICES WHERE LEN(PER_DESC)>0 " &
                   "ORDER BY PER_DESC"

        Dim oleDbConn As New System.Data.OleDb.OleDbConnection
        Dim dadPercDesc As New System.Data.OleDb.OleDbDataAdapter
        Dim dtbPercDesc As New DataTable

        oleDbConn.ConnectionString = ValdaviaDBCS

        dadPercDesc = New OleDbDataAdapter(strSQL, oleDbConn)
        dadPercDesc.Fill(dtbPercDesc)

        For intCount As Integer = 0 To dtbPercDesc.Rows.Count - 1
            cboDisSur.Items.Add(dtbPercDesc.Rows(intCount)(0) + "")

        Next

        oleDbConn.Close()
        oleDbConn.Dispose()

    End Sub

    ''' <summary>
    ''' Offers every additional-charge text used on earlier invoices, in the same way as
    ''' GetPercentDescription.
    ''' </summary>
    Private Sub GetAdditionDescriptions()
        Dim strSQL As String = ""
        strSQL = "SELECT DISTINCT(ADD_TEXT) " &
                   "FROM INVOICES WHERE LEN(ADD_TEXT)>0 " &
                   "ORDER BY ADD_TEXT"

        Dim oleDbConn As New System.Data.OleDb.OleDbConnection
        Dim dadInvAdd As New System.Data.OleDb.OleDbDataAdapter
        Dim dtbInvAdd As New DataTable

        oleDbConn.ConnectionString = ValdaviaDBCS

        dadInvAdd = New OleDbDataAdapter(strSQL, oleDbConn)
        dadInvAdd.Fill(dtbInvAdd)

        For intCount As Integer = 0 To dtbInvAdd.Rows.Count - 1
            cboAdditionalCharge.Items.Add(dtbInvAdd.Rows(intCount)(0) + "")

        Next

        oleDbConn.Close()
        oleDbConn.Dispose()

    End Sub

    Private Sub GetNominalCode()
        Try
            Dim strSQL As String = ""

            ' When DeptUsedAsNomCode is 1, the department NOTES serve as nominal codes. Any other
            ' value reads the NOM REF reference rows.
            If DeptUsedAsNomCode = 1 Then
                strSQL = "SELECT DISTINCT(NOTES), REC_ID " &
                       "FROM DEPARTMENTS WHERE LEN(NOTES)>0 " &
                       "ORDER BY NOTES"
            Else
                strSQL = "SELECT DISTINCT(REF_NAME), REC_ID " &
                       "FROM REFERENCE_TABLE WHERE REF_TYPE='NOM REF' " &
                       "ORDER BY REC_ID"
            End If

            Dim oleDbConn As New System.Data.OleDb.OleDbConnection
            Dim dadNomCode As New System.Data.OleDb.OleDbDataAdapter
            Dim dtbNomCode As New DataTable

            oleDbConn.ConnectionString = ValdaviaDBCS

            dadNomCode = New OleDbDataAdapter(strSQL, oleDbConn)
            dadNomCode.Fill(dtbNomCode)

            ' A default is chosen only in reference-table mode (0). In department mode, or for any
            ' value other than 0 or 1, the lists fill but both boxes keep their current text.
            If DeptUsedAsNomCode = 0 Then
                cboNominalCode.Text = dtbNomCode.Rows(0)(0) + ""
            End If

            If DeptUsedAsNomCode = 0 Then
                cboMINominal.Text = dtbNomCode.Rows(0)(0) + ""
            End If

            For intCount As Integer = 0 To dtbNomCode.Rows.Count - 1
                cboNominalCode.Items.Add(dtbNomCode.Rows(intCount)(0) + "")
                cboMINominal.Items.Add(dtbNomCode.Rows(intCount)(0) + "")

            Next

            oleDbConn.Close()
            oleDbConn.Dispose()

        Catch ex As Exception
            ' When the lookup fails, "1001" is added to both lists and selected, so the insert
            ' still has a nominal code to write.
            cboNominalCode.Items.Add("1001")
            cboNominalCode.Text = "1001"
            cboMINominal.Items.Add("1001")
            cboMINominal.Text = "1001"
        End Try

    End Sub

    ''' <summary>
    ''' Enables Edit once a grid row whose first cell holds a value is current. It never disables
    ''' the button.
    ''' </summary>
    Private Sub InvoiceSelected()
        ' Rows.Count is tested as a Boolean, so an empty grid does nothing.
        If dgvInvoices.Rows.Count Then
            If dgvInvoices.CurrentRow.Cells(0).Value Is DBNull.Value = True Then
                Exit Sub
            End If
            btnEdit.Enabled = True
        End If
    End Sub

    Private Sub cboTaxCode_TextChanged(sender As Object, e As EventArgs) Handles cboTaxCode.TextChanged
        ' The rate must be fetched before the totals are worked out again, or CalculateValues
        ' would use the old code's rate.
        Call GetVatRate()
        Call CalculateValues()
    End Sub

    Private Sub AddAllItems()
        For intCounter As Integer = 0 To dgvInvoiceItems.Rows.Count - 1
            ' Column 0 is the selection tick. Setting it in code does not trigger a recalculation
            ' here, so the calls below do that work.
            dgvInvoiceItems.Rows(intCounter).Cells(0).Value = 1
        Next
        CalculateValues()
        ' Run after CalculateValues so the count reflects the rows just ticked.
        GetSelectedCount()
    End Sub

    Private Sub btnAddAllItems_Click(sender As Object, e As EventArgs) Handles btnAddAllItems.Click
        AddAllItems()
    End Sub

    Private Sub chkInvoiceByOrderNo_Click(sender As Object, e As EventArgs) Handles chkInvoiceByOrderNo.Click
        ' The order matters: ChangeInvoiceType runs first, then the item source is chosen. Order
        ' numbers load only when by-order mode is on and a customer is selected (CoyRecID > 0).
        ' Otherwise the order box is cleared and disabled and the customer's items are loaded
        ' again.
        ChangeInvoiceType()

        If chkInvoiceByOrderNo.Checked And CoyRecID > 0 Then
            GetItemOrderNos()
        Else
            cboOrderNo.Text = ""
            cboOrderNo.Enabled = False
            GetItemsToInvoice()
        End If

        ' Invoicing by order number rules out credit notes and miscellaneous invoices. Unticking
        ' it enables them again only when neither batches nor a minimum-order invoice is ticked.
        If chkInvoiceByOrderNo.Checked = True Then
            chkCreditNote.Enabled = False
            chkMiscellaneousInvoice.Enabled = False
        Else
            If chkIncludeBatches.Checked = False And chkMinimumOrderInvoice.Checked = False Then
                chkMiscellaneousInvoice.Enabled = True
                chkCreditNote.Enabled = True
            End If

        End If
        ' The customer list and the type label are refreshed last, after the mode and items have
        ' changed.
        GetInvoiceCustomers()
        InvoiceOutputType()
    End Sub

    Private Sub cboOrderNo_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboOrderNo.SelectedValueChanged
        ' A new order starts an invoice over: no items, a zero summary, and a fresh invoice
        ' number.
        dgvInvoiceItems.Rows.Clear()
        txtInvoiceItems.Text = "0 item(s) for invoicing with a value of 0.00"
        GetNextInvoiceNo()
        ' With InvoiceRecId at 0, UpdateInvoice and UpdateInvoiceType exit at once until a saved
        ' invoice is chosen again.
        InvoiceRecId = 0
        RefreshInvoices()

        If CoyRecID > 0 Then
            GetItemsToInvoice()
        End If
    End Sub

    Private Sub btnAllItems_Click(sender As Object, e As EventArgs) Handles btnAllItems.Click
        AddAllItems()
    End Sub

    Private Sub dgvInvoiceItems_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvInvoiceItems.CellValueChanged
        ' EditItems is True only while the grid has focus. Values set in code therefore do not
        ' trigger a recalculation, which is why AddAllItems calls CalculateValues itself. It is
        ' cleared while CalculateValues writes the line totals (Mono raises this event for every
        ' write, even of an unchanged value).
        If EditItems Then
            EditItems = False
            CalculateValues()
            EditItems = True
        End If

        ' Runs for every cell change, including values set in code, so the selected count stays
        ' current even when no recalculation is done.
        GetSelectedCount()
    End Sub

    Private Sub dgvInvoiceItems_GotFocus(sender As Object, e As EventArgs) Handles dgvInvoiceItems.GotFocus
        EditItems = True
    End Sub

    Private Sub dgvInvoiceItems_LostFocus(sender As Object, e As EventArgs) Handles dgvInvoiceItems.LostFocus
        EditItems = False
    End Sub

    Private Sub radDiscount_Click(sender As Object, e As EventArgs) Handles radDiscount.Click
        ' A discount and a surcharge move the total in opposite ways, so switching between them
        ' forces a recalculation.
        CalculateValues()
    End Sub

    Private Sub radSurcharge_Click(sender As Object, e As EventArgs) Handles radSurcharge.Click
        CalculateValues()
    End Sub

    Private Sub txtDisSur_GotFocus(sender As Object, e As EventArgs) Handles txtDisSur.GotFocus
        ' Same focus rule as the item grid: only typing in the box, not text set in code, triggers
        ' CalculateValues.
        EditValues = True
    End Sub

    Private Sub txtDisSur_LostFocus(sender As Object, e As EventArgs) Handles txtDisSur.LostFocus
        EditValues = False
    End Sub

    Private Sub txtDisSur_TextChanged(sender As Object, e As EventArgs) Handles txtDisSur.TextChanged
        If EditValues Then
            CalculateValues()
        End If
    End Sub

    Private Sub txtAdditionalValue_GotFocus(sender As Object, e As EventArgs) Handles txtAdditionalValue.GotFocus
        EditValues = True
    End Sub

    Private Sub txtAdditionalValue_LostFocus(sender As Object, e As EventArgs) Handles txtAdditionalValue.LostFocus
        ' Reformatted before EditValues is cleared, so the new text ("12.5" becomes "12.50", and
        ' "abc" becomes "0.00") still raises one more recalculation through TextChanged.
        txtAdditionalValue.Text = Format(Val(txtAdditionalValue.Text), "0.00")
        EditValues = False
    End Sub

    Private Sub txtAdditionalValue_TextChanged(sender As Object, e As EventArgs) Handles txtAdditionalValue.TextChanged
        If EditValues Then
            CalculateValues()
        End If
    End Sub

    Private Sub cboCurrency_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCurrency.SelectedValueChanged
        ' Sterling always has a rate of 1. Setting the rate text fires
        ' txtCurrencyConvertionValue_TextChanged, which does the recalculation, so no lookup is
        ' needed.
        If cboCurrency.Text = "GBP £" Then
            txtCurrencyConvertionValue.Text = "1.0000"
            Exit Sub
        End If
        Call GetCurrencyValue()

    End Sub

    ''' <summary>
    ''' Works out the invoice type label from the tick boxes. Each later check overrides the earlier
    ''' ones: batches plus a credit note gives "CREDIT NOTE", and a miscellaneous invoice beats a
    ''' proforma one.
    ''' </summary>
    Private Sub InvoiceOutputType()
        InvoiceType = "INVOICE"

        If chkIncludeBatches.Checked Then
            InvoiceType = "BATCH INVOICE"
        End If

        If chkCreditNote.Checked Then
            InvoiceType = "CREDIT NOTE"
        End If

        If chkProformaInvoice.Checked Then
            InvoiceType = "PROFORMA INVOICE"
        End If


        If chkMiscellaneousInvoice.Checked Then
            InvoiceType = "MISC INVOICE"
        End If

        If chkMinimumOrderInvoice.Checked Then
            InvoiceType = "MINIMUM ORDER INVOICE"
        End If

        ' Only the minimum-order and proforma pair combines. Every other pair keeps the last match
        ' above.
        If chkMinimumOrderInvoice.Checked = True And chkProformaInvoice.Checked = True Then
            InvoiceType = "MINIMUM ORDER PROFORMA INVOICE"
        End If


        ' The prefix is added last, so it can go in front of any type, for example "MACHINE CREDIT
        ' NOTE".
        If MachineMode = True And chkMachineJobsMode.Checked = True Then
            InvoiceType = "MACHINE " & InvoiceType
        End If
        txtInvoiceType.Text = InvoiceType

    End Sub

    Private Sub txtCurrencyConvertionValue_TextChanged(sender As Object, e As EventArgs) Handles txtCurrencyConvertionValue.TextChanged
        ' There is no focus flag here, so a rate set in code, such as the sterling 1.0000, also
        ' triggers a recalculation.
        CalculateValues()
    End Sub

    ''' <summary>
    ''' Sets InvoiceType and DisSur from the form, reserves the next number in the right sequence,
    ''' then inserts the invoice row. InvoiceType follows the same precedence as InvoiceOutputType.
    ''' </summary>
    Private Sub CreateInvoice()
        Dim strSQL As String = ""

        DisSur = 0
        InvoiceType = "INVOICE"

        If chkIncludeBatches.Checked Then
            InvoiceType = "BATCH INVOICE"
        End If

        If chkCreditNote.Checked Then
            InvoiceType = "CREDIT NOTE"
        End If

        If chkProformaInvoice.Checked Then
            InvoiceType = "PROFORMA INVOICE"
        End If


        If chkMiscellaneousInvoice.Checked Then
            InvoiceType = "MISC INVOICE"
        End If

        If chkMinimumOrderInvoice.Checked Then
            InvoiceType = "MINIMUM ORDER INVOICE"
        End If

        If chkMinimumOrderInvoice.Checked = True And chkProformaInvoice.Checked = True Then
            InvoiceType = "MINIMUM ORDER PROFORMA INVOICE"
        End If


        ' DisSur codes: 0 none, 1 discount, 2 surcharge. If neither button is checked, the value
        ' stays 0 from the reset above.
        If radDiscount.Checked Then
            DisSur = 1
        End If

        If radSurcharge.Checked Then
            DisSur = 2
        End If

        If MachineMode = True And chkMachineJobsMode.Checked = True Then
            InvoiceType = "MACHINE " & InvoiceType
        End If

        ' Credit notes are numbered in their own sequence, apart from invoices.
        If chkCreditNote.Checked Then
            strSQL = "SELECT NEXT_CREDIT_NO FROM SETTINGS WHERE ID=1"
        Else
            strSQL = "SELECT NEXT_INV_NO FROM SETTINGS WHERE ID=1"
        End If


        Dim oleDbConn As New System.Data.OleDb.OleDbConnection
        Dim dadInvoiceNos As New System.Data.OleDb.OleDbDataAdapter
        Dim dtbtInvoiceNos As New DataTable

        oleDbConn.ConnectionString = ValdaviaDBCS

        dadInvoiceNos = New OleDbDataAdapter(strSQL, oleDbConn)
        dadInvoiceNos.Fill(dtbtInvoiceNos)

        ' CLng throws on a NULL counter, and Rows(0) throws when SETTINGS has no row with ID 1.
        ' Either way no number is reserved and nothing is inserted.
        InvoiceNo = CLng(dtbtInvoiceNos.Rows(0)(0))
        ' Padded to five digits, so 42 shows as "00042". Larger numbers such as 123456 are shown
        ' in full.
        txtInvoiceNo.Text = Format(InvoiceNo, "00000")
        ' Emptied so the same table can be passed to the next adapter.
        dtbtInvoiceNos.Clear()

        If chkCreditNote.Checked Then
            ' + binds tighter than &, so 42 is written as NEXT_CREDIT_NO=43 and not as "421".
            strSQL = "UPDATE SETTINGS SET NEXT_CREDIT_NO=" & InvoiceNo + 1 & " WHERE ID=1"
        Else
            strSQL = "UPDATE SETTINGS SET NEXT_INV_NO=" & InvoiceNo + 1 & " WHERE ID=1"
        End If


        dadInvoiceNos = New OleDbDataAdapter(strSQL, oleDbConn)
        ' Fill runs the UPDATE, moving the counter on before the invoice row is written.
        dadInvoiceNos.Fill(dtbtInvoiceNos)
        dadInvoiceNos.Update(dtbtInvoiceNos)

        oleDbConn.Close()
        oleDbConn.Dispose()

        ' The insert reads InvoiceNo and InvoiceType as set above, so it must run after them.
        Call InsertIntoInvoices()
    End Sub

    Private Sub CreateMultiInvoice()
        Dim strSQL As String = ""
        ' The net value comes first: a customer with nothing to invoice uses up no number.
        Call GetMINetVal()
        If MINetVal = 0 Then Exit Sub

        ' Multi-invoices always use the invoice sequence, never the credit-note one.
        strSQL = "SELECT NEXT_INV_NO FROM SETTINGS WHERE ID=1"

        Dim oleDbConn As New System.Data.OleDb.OleDbConnection
        Dim dadInvoiceNos As New System.Data.OleDb.OleDbDataAdapter
        Dim dtbtInvoiceNos As New DataTable

        oleDbConn.ConnectionString = ValdaviaDBCS

        dadInvoiceNos = New OleDbDataAdapter(strSQL, oleDbConn)
        dadInvoiceNos.Fill(dtbtInvoiceNos)

        InvoiceNo = CLng(dtbtInvoiceNos.Rows(0)(0))
        dtbtInvoiceNos.Clear()

        strSQL = "UPDATE SETTINGS SET NEXT_INV_NO=" & InvoiceNo + 1 & " WHERE ID=1"

        dadInvoiceNos = New OleDbDataAdapter(strSQL, oleDbConn)
        dadInvoiceNos.Fill(dtbtInvoiceNos)
        dadInvoiceNos.Update(dtbtInvoiceNos)

        oleDbConn.Close()
        oleDbConn.Dispose()


        ' The net, VAT and total values (set above) are written by the insert directly.
        Call InsertIntoMIInvoice()
        ' Runs after the insert, once MIInvoiceRecID holds the new row's id.
        Call GetMIJobs()

    End Sub

    ''' <summary>
    ''' Writes one multi-invoice row for customer MICoyRecID, using the values gathered by
    ''' GetMINetVal and the MI combo boxes.
    ''' </summary>
    Private Sub InsertIntoMIInvoice()
        Dim strSQL As String = ""
        Dim intEmailInv As Integer = 0
        ' An invoice is marked for e-mail only when the customer flag EmailInv is 1 and e-mailing
        ' is switched on in EmailInvoices.
        If EmailInv = 1 And EmailInvoices = True Then
            intEmailInv = 1
        End If

        ' REC_ID is worked out here as the highest existing id plus one, not left to the database.
        strSQL = "SELECT MAX(REC_ID) FROM INVOICES"

        Dim oleDbConn As New System.Data.OleDb.OleDbConnection
        Dim dadInvoices As New System.Data.OleDb.OleDbDataAdapter
        Dim dtbtInvoices As New DataTable

        oleDbConn.ConnectionString = ValdaviaDBCS

        dadInvoices = New OleDbDataAdapter(strSQL, oleDbConn)
        dadInvoices.Fill(dtbtInvoices)

        ' An empty INVOICES table gives MAX = NULL, so the first row gets id 1.
        If dtbtInvoices.Rows(0)(0) Is DBNull.Value Then
            MIInvoiceRecID = 1
        Else
            MIInvoiceRecID = dtbtInvoices.Rows(0)(0) + 1
            ' Guards the result 0 (from a highest id of -1), since 0 means "no invoice" elsewhere
            ' in this form.
            If MIInvoiceRecID = 0 Then
                MIInvoiceRecID = 1
            End If
        End If

        dtbtInvoices.Clear()

        ' Dates are written as #MM/dd/yyyy# literals, in month-first order whatever the machine's
        ' regional settings are.
        ' An invoice to e-mail is written with PRINTED=10, which puts it in frmPrint's e-mail list.
        strSQL = "INSERT INTO INVOICES (INV_NO, INV_DATE, INV_TYPE, COY_ID,   " &
                 "GOODS_VALUE, INV_VALUE,  INV_VAT, INV_TOTAL, CSV_TRANS, CURR, CONV, TAX_CODE,  " &
                 "DEPT_CODE, TRANS_TYPE, NOM_REF, PAYMENT_DUE, REC_ID, EMAIL, PRINTED) " &
                  "VALUES(" & InvoiceNo & ", #" & Format(dtpMIDate.Value, "MM\/dd\/yyyy") & "#, " &
                 "'INVOICE', " & MICoyRecID & ", " & MINetVal & ", " & MINetVal & ", " & MIVat & ", " &
                 "" & MITotal & ", 1, ?, " & Val(txtCurrencyConvertionValue.Text) & ", ?, ?, ?, ?, " &
                 "#" & Format(dtpInvoicePaymentBy.Value, "MM\/dd\/yyyy") & "#, " & MIInvoiceRecID & "," & intEmailInv & "," & intEmailInv * 10 & ")"


        ' The type is always 'INVOICE' and CSV_TRANS is always 1. Fill runs the INSERT once the
        ' parameters are bound.
        dadInvoices = New OleDbDataAdapter(strSQL, oleDbConn)
        ' OleDb ignores parameter names and binds by position, so these five must stay in the same
        ' order as the ? markers: currency, tax, department, transaction, nominal.
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboCurrency.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboMITax.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboMIDept.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboMITrans.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboMINominal.Text)
        dadInvoices.Fill(dtbtInvoices)
        dadInvoices.Update(dtbtInvoices)

        oleDbConn.Close()
        oleDbConn.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the single invoice under InvoiceNo with a new REC_ID, using the same id rule as
    ''' InsertIntoMIInvoice, and leaves that id in InvoiceRecId for later updates.
    ''' </summary>
    Private Sub InsertIntoInvoices()
        Dim intEmailInv As Integer = 0
        If EmailInvoices = True And EmailInv = 1 Then
            intEmailInv = 1
        End If
        Dim strSQL As String = ""
        strSQL = "SELECT MAX(REC_ID) FROM INVOICES"

        Dim oleDbConn As New System.Data.OleDb.OleDbConnection
        Dim dadInvoices As New System.Data.OleDb.OleDbDataAdapter
        Dim dtbtInvoices As New DataTable

        oleDbConn.ConnectionString = ValdaviaDBCS

        dadInvoices = New OleDbDataAdapter(strSQL, oleDbConn)
        dadInvoices.Fill(dtbtInvoices)

        If dtbtInvoices.Rows(0)(0) Is DBNull.Value Then
            InvoiceRecId = 1
        Else
            InvoiceRecId = dtbtInvoices.Rows(0)(0) + 1
            If InvoiceRecId = 0 Then
                InvoiceRecId = 1
            End If
        End If

        dtbtInvoices.Clear()

        'DISSUR_VALUE holds discount/surcharge value
        ' An invoice to e-mail is written with PRINTED=10, which puts it in frmPrint's e-mail list.

        strSQL = "INSERT INTO INVOICES (INV_NO, INV_DATE, INV_TYPE, COY_ID, " &
                 "ADD_VALUE, ADD_TEXT,  GOODS_VALUE, PER_DESC, PER_VALUE, " &
                 "DISSUR, DISSUR_VALUE, INV_VALUE,  INV_VAT, INV_TOTAL, CSV_TRANS, INVOICE_TEXT, CURR, " &
                 "CONV, TAX_CODE,  DEPT_CODE, TRANS_TYPE, NOM_REF, " &
                 "PAYMENT_DUE, NOTES, REC_ID, DITS, EMAIL, PRINTED) " &
                  "VALUES(" & InvoiceNo & ", #" & Format(dtpInvoiceDate.Value, "MM\/dd\/yyyy") & "#, " &
                 "?, " & CoyRecID & ", " & Val(txtAdditionalValue.Text) & ", " &
                 "?, ?, ?, " &
                 "" & Val(txtDisSur.Text) & ", " & DisSur & ", ?, " &
                 "?, ?, ?, 1, ?, " &
                 "?, " & Val(txtCurrencyConvertionValue.Text) & ", " &
                  "?, " &
                 "?, ?, ?, " &
                 "#" & Format(dtpInvoicePaymentBy.Value, "MM\/dd\/yyyy") & "#, " &
                 "?, " & InvoiceRecId & ", ?," & intEmailInv & "," & intEmailInv * 10 & ")"

        ' The sixteen ? markers are bound in order: type, additional text, net (GOODS_VALUE),
        ' discount description (PER_DESC), discount amount (DISSUR_VALUE), sub-total (INV_VALUE),
        ' VAT, total, invoice text, currency, tax, department, transaction, nominal, notes, DITS.
        ' Adding or moving a column means moving its parameter line to match.
        dadInvoices = New OleDbDataAdapter(strSQL, oleDbConn)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", InvoiceType)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboAdditionalCharge.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtNetValue.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboDisSur.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtDiscount.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtSubTotal.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtVat.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtTotal.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtInvoiceText.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboCurrency.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboTaxCode.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboDeptCode.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboTransactionCode.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboNominalCode.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtInvoiceNotes.Text)
        ' The last parameter fills DITS, the final ? in the VALUES list.
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtDC.Text)
        dadInvoices.Fill(dtbtInvoices)
        dadInvoices.Update(dtbtInvoices)


        oleDbConn.Close()
        oleDbConn.Dispose()
    End Sub

    ''' <summary>
    ''' Rewrites the saved invoice InvoiceRecId from the form. The number, customer and transaction
    ''' type are not changed.
    ''' </summary>
    Private Sub UpdateInvoice()
        Dim strSQL As String = ""

        ' 0 means no saved invoice is selected, so nothing is written.
        If InvoiceRecId = 0 Then Exit Sub

        DisSur = 0
        If radDiscount.Checked Then
            DisSur = 1
        End If

        If radSurcharge.Checked Then
            DisSur = 2
        End If

        ' PER_VALUE is the typed percentage and DISSUR_VALUE the amount it produced. The fourteen
        ' ? markers are bound below in the order they appear here.
        strSQL = "UPDATE INVOICES SET INV_DATE=#" & Format(dtpInvoiceDate.Value, "MM\/dd\/yyyy") & "#, " &
                 "ADD_VALUE=" & Val(txtAdditionalValue.Text) & ", ADD_TEXT=?, " &
                 "GOODS_VALUE=?, PER_DESC=?, " &
                 "PER_VALUE=" & Val(txtDisSur.Text) & ", DISSUR=" & DisSur & ", DISSUR_VALUE=?, " &
                 "INV_VALUE=?, INV_VAT=?, INV_TOTAL=?, " &
                 "INVOICE_TEXT=?, CURR=?, CONV=" & Val(txtCurrencyConvertionValue.Text) & ", " &
                 "TAX_CODE=?, " &
                 "DEPT_CODE=?, NOM_REF=?, PAYMENT_DUE=#" & Format(dtpInvoicePaymentBy.Value, "MM\/dd\/yyyy") & "#, NOTES=? " &
                 " WHERE INV_TYPE=? AND REC_ID=" & InvoiceRecId


        Dim oleDbConn As New System.Data.OleDb.OleDbConnection
        Dim dadInvoices As New System.Data.OleDb.OleDbDataAdapter
        Dim dtbInvoices As New DataTable

        oleDbConn.ConnectionString = ValdaviaDBCS

        dadInvoices = New OleDbDataAdapter(strSQL, oleDbConn)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboAdditionalCharge.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtNetValue.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboDisSur.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtDiscount.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtSubTotal.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtVat.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtTotal.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtInvoiceText.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboCurrency.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboTaxCode.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboDeptCode.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", cboNominalCode.Text)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", txtInvoiceNotes.Text)
        ' Binds the last marker, the INV_TYPE in the WHERE clause, so it must stay the final
        ' parameter.
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", InvoiceType)
        dadInvoices.Fill(dtbInvoices)
        dadInvoices.Update(dtbInvoices)

        oleDbConn.Close()
        oleDbConn.Dispose()
    End Sub

    ''' <summary>
    ''' Turns the selected saved invoice, whose type matches the current InvoiceType, into a plain
    ''' 'INVOICE', then resets the form to match.
    ''' </summary>
    Private Sub UpdateInvoiceType()
        Dim strSQL As String = ""

        If InvoiceRecId = 0 Then Exit Sub

        DisSur = 0
        If radDiscount.Checked Then
            DisSur = 1
        End If

        If radSurcharge.Checked Then
            DisSur = 2
        End If

        ' The same type match as UpdateInvoice applies: a row stored under a different type is not
        ' converted.
        strSQL = "UPDATE INVOICES SET INV_TYPE='INVOICE'" &
                 " WHERE INV_TYPE=? AND REC_ID=" & InvoiceRecId


        Dim oleDbConn As New System.Data.OleDb.OleDbConnection
        Dim dadInvoices As New System.Data.OleDb.OleDbDataAdapter
        Dim dtbInvoices As New DataTable

        oleDbConn.ConnectionString = ValdaviaDBCS

        dadInvoices = New OleDbDataAdapter(strSQL, oleDbConn)
        dadInvoices.SelectCommand.Parameters.AddWithValue("?", InvoiceType)
        dadInvoices.Fill(dtbInvoices)
        dadInvoices.Update(dtbInvoices)

        oleDbConn.Close()
        oleDbConn.Dispose()

        ' The form is reset whether or not a row matched: the type becomes INVOICE, the proforma
        ' tick is cleared and the convert button is hidden.
        txtInvoiceType.Text = "INVOICE"
        InvoiceType = txtInvoiceType.Text
        chkProformaInvoice.Checked = False
        btnConvertToInvoice.Visible = False
    End Sub

End Class
