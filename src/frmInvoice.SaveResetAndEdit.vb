' Runs the invoice form's save, reset and edit flows over shared form state: InvoiceRecId,
' CoyRecID, OrderRecID, InvoiceType, Printed and EditMode. Saving validates the coding combos and
' the customer, then creates or updates the invoice header depending on whether InvoiceRecId is
' zero, and then writes either the job item lines or the misc/credit lines. ResetInvoice and
' ChangeInvoiceType return the form to a blank new invoice and reload the next number, the
' transaction types and the printer settings. EnableInvoice and DisableInvoice toggle a shared set
' of editing controls. Editing copies the selected dgvInvoices row into the form by fixed cell
' index and rebuilds the type check boxes from the stored type string.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Net.Mail

Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation runs before any write, and each failed check exits without saving. The header
    ''' call (CreateInvoice or UpdateInvoice) comes before the call that writes the lines.
    ''' </summary>
    Private Sub btnSaveInvoice_Click(sender As Object, e As EventArgs) Handles btnSaveInvoice.Click

        ' Applied to the whole add/update tab before any value is read, so every check and save
        ' below sees its result.
        ReplaceIllegalChar(tabAddUpdateInvoice)

        ' Only a new invoice (InvoiceRecId 0) asks for proforma confirmation, so re-saving an
        ' existing proforma does not ask again.
        If InvoiceRecId = 0 And chkProformaInvoice.Checked = True Then

            If MsgBox("This is a proforma invoice. Are you sure you want to invoice jobs before they are processed and booked out?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Proforma Invoice") = MsgBoxResult.No Then
                Exit Sub
            End If

        End If

        ' The coding combos are checked by their displayed text in the order nominal, department,
        ' transaction, tax. The first empty one gets focus and stops the save.
        If cboNominalCode.Text = "" Then
            MsgBox("You need to select a nominal code", MsgBoxStyle.Exclamation, "Save")
            cboNominalCode.Focus()
            Exit Sub
        End If

        If cboDeptCode.Text = "" Then
            MsgBox("You need to select a department code", MsgBoxStyle.Exclamation, "Save")
            cboDeptCode.Focus()
            Exit Sub
        End If


        If cboTransactionCode.Text = "" Then
            MsgBox("You need to select a transaction code code", MsgBoxStyle.Exclamation, "Save")
            cboTransactionCode.Focus()
            Exit Sub
        End If

        If cboTaxCode.Text = "" Then
            MsgBox("You need to select a tax code code", MsgBoxStyle.Exclamation, "Save")
            cboTaxCode.Focus()
            Exit Sub
        End If

        ' ResetInvoice and ChangeInvoiceType zero CoyRecID, so a form that has not been given a
        ' customer since then stops here, even if txtCustomer holds text.
        If CoyRecID = 0 Then
            MsgBox("You need to select a customer", MsgBoxStyle.Exclamation, "Save")
            txtCustomer.Focus()
            Exit Sub
        End If

        EditItems = False
        ' Counts the item rows picked for a standard invoice.
        Dim InvCount As Short = 0

        If Not CoyRecID = 0 Then

            If txtCustomer.Text = "" Then
                MsgBox("You need to select a customer", MsgBoxStyle.Exclamation, "Invoice")
                Exit Sub
            End If

            ' With both grids empty the save ends silently, with no message.
            If dgvInvoiceItems.Rows.Count = 0 And dgvMiscCredit.Rows.Count = 0 Then
                Exit Sub
            End If

            ' The count only applies to standard invoices. Credit notes and misc invoices take
            ' their lines from dgvMiscCredit and skip this check.
            If chkCreditNote.Checked = False And chkMiscellaneousInvoice.Checked = False Then

                For a As Integer = 0 To (dgvInvoiceItems.Rows.Count - 1)
                    ' Any non-zero value in column 0 counts as picked. For example, rows holding
                    ' 1, 0, 1 give InvCount 2 and the save continues, while all zeros stop it with
                    ' the message below.
                    If dgvInvoiceItems.Rows(a).Cells(0).Value <> 0 Then
                        InvCount = InvCount + 1
                    End If
                Next

                If InvCount = 0 Then
                    MsgBox("You need to select at least 1 item to be included on this invoice", MsgBoxStyle.Exclamation, "Invoice")
                    Exit Sub
                End If

                ' Disabled before the writes start, only on this standard-invoice path. Credit and
                ' misc saves leave the button as it was until DisableInvoice runs further down.
                btnSaveInvoice.Enabled = False

            End If

            ' btnEdit_Click sets InvoiceRecId from the selected row, so loaded invoices go to
            ' UpdateInvoice, and a form reset to 0 creates a new one.
            If InvoiceRecId = 0 Then
                CreateInvoice()
            Else
                UpdateInvoice()
            End If

            ' The same test as above picks which grid's lines are written, so it must match the
            ' header type just saved.
            If chkCreditNote.Checked = False And chkMiscellaneousInvoice.Checked = False Then
                InvoiceItems()
            Else
                MiscCreditItems()
            End If

            ' When invoicing by order number, the order list is reloaded after the save. The form
            ' is locked only once no order remains, which leaves it open for the next order.
            ' Otherwise it is locked straight away.
            If chkInvoiceByOrderNo.Checked = True Then

                cboOrderNo.Text = ""
                lblOrders.Text = ""
                GetItemOrderNos()

                If cboOrderNo.Items.Count = 0 Then
                    lblOrders.Text = ""
                    DisableInvoice()
                    ' The order value is updated only for a minimum-order invoice linked to an
                    ' order (OrderRecID above 0).
                    If chkMinimumOrderInvoice.Checked = True And OrderRecID > 0 Then
                        UpdateOrderValue()
                    End If
                End If

            Else

                DisableInvoice()
                If chkMinimumOrderInvoice.Checked = True And OrderRecID > 0 Then
                    UpdateOrderValue()
                End If

            End If

            ' Printing becomes available once saved. Emailing the PDF also needs CanPDFAttach to
            ' be 1.
            btnPrintInvoice.Enabled = True

            If CanPDFAttach = 1 Then
                btnEmailPDF.Enabled = True
            End If

            ' Clearing Printed makes btnReset_Click warn until the new invoice is printed.
            Printed = False

            ' When DeliveryInvoice is 1, DispatchRecID is zeroed after every save, so the next
            ' save starts from 0.
            If DeliveryInvoice = 1 Then
                DispatchRecID = 0
            End If

            GetRecordAttachments()

            GetORecID()

        End If

    End Sub

    ''' <summary>
    ''' Produces a blank new invoice. The record ids are zeroed and the tab's check and text boxes
    ''' are cleared first, then the defaults are written. Some values are set more than once, and
    ''' the last assignment wins: in MachineMode, InvoiceType ends as MACHINE INVOICE.
    ''' </summary>
    Private Sub ResetInvoice()

        txtAccType.Text = ""
        EmailInv = 0
        CoyRecID = 0
        lblOrders.Text = ""
        InvoiceRecId = 0

        ' The clears must come before the defaults below, or they would wipe them.
        ClearCheckBox(tabAddUpdateInvoice)
        ClearTextBox(tabAddUpdateInvoice)
        ClearTextBox(tabCustomerAccAddress)

        pnlCustomerNotes.Visible = False
        dgvInvoiceItems.Rows.Clear()

        chkCreditInvoice.Visible = False

        ' Reverses DisableInvoice from an earlier save. The save button is not part of that set
        ' and is disabled separately further down.
        EnableInvoice()

        GetNextInvoiceNo()


        radDiscount.Checked = False
        radSurcharge.Checked = False
        chkIncludeBatches.Checked = False
        chkCreditNote.Checked = False
        chkProformaInvoice.Checked = False
        chkMinimumOrderInvoice.Checked = False
        chkMiscellaneousInvoice.Checked = False
        InvoiceType = "INVOICE"

        ' The default currency is GBP with a conversion value of 1.0000, so amounts are unscaled
        ' until another currency is chosen.
        cboCurrency.Text = "GBP £"
        txtCurrencyConvertionValue.Text = "1.0000"

        dgvCustomers.Visible = True
        txtDiscount.Text = "0.00"
        txtNetValue.Text = "0.00"
        txtSubTotal.Text = "0.00"
        txtVat.Text = "0.00"
        txtTotal.Text = "0.00"
        lblDiscountSurcharge.Text = ""
        txtDisSur.Text = "0"
        btnAddAllItems.Enabled = False
        btnAllItems.Enabled = False
        btnPrintInvoice.Enabled = False
        btnEmailPDF.Enabled = False
        btnSaveInvoice.Enabled = False

        dgvMiscCredit.Rows.Clear()
        pnlMiscCredit.Visible = False

        cboTransactionCode.Enabled = True

        txtCreditInvoiceToSelect.Enabled = True
        txtCreditInvoiceToSelect.Visible = False
        txtCreditInvoiceToSelect.Text = ""
        lblClickInvoiceToSelect.Visible = False
        chkCreditInvoice.Checked = False
        txtCreditInvoiceNo.Visible = False

        ' The form's grid setup is rebuilt after dgvMiscCredit has been cleared and hidden above.
        MakeEmptyDGV()

        EditMode = False
        txtMinOrderValue.Text = ""
        txtMinOrderValue.Visible = False
        lblMinOrderValue.Visible = False

        'discount and surcharge
        cboDisSur.Text = ""
        cboAdditionalCharge.Text = ""
        txtAdditionalValue.Text = "0.00"
        lblDiscountSurcharge.Text = ""

        OrderRecID = 0

        chkCreditNote.Enabled = True
        chkMinimumOrderInvoice.Enabled = True
        chkIncludeBatches.Enabled = True
        chkMiscellaneousInvoice.Enabled = True
        chkInvoiceByOrderNo.Enabled = True
        chkProformaInvoice.Enabled = True
        chkInvoiceByOrderNo.Checked = False

        ' The customer list is reloaded so dgvCustomers, made visible above, offers choices for
        ' the new invoice.
        GetInvoiceCustomers()
        InvoiceType = "INVOICE"
        txtInvoiceType.Text = InvoiceType

        cboOrderNo.Text = ""
        cboOrderNo.Enabled = False

        txtCreditInvoiceNo.Text = ""
        txtOrderRef.Text = ""

        GetTransType()

        lblSelectedRecords.Text = "0 selected - 1 page"

        btnDelete.Enabled = False
        Printed = False

        txtDC.Text = DocumentChar

        ' MachineMode ticks the machine-jobs box after the earlier check-box clear. btnEdit_Click
        ' later reads this box to choose between GetMachineInvoiceJobs and GetInvoicedItems.
        If MachineMode = True Then
            chkMachineJobsMode.Checked = True
        End If

        If MachineMode = True Then
            InvoiceType = "MACHINE INVOICE"
            pnlInvoiceOutput.Enabled = False
        Else
            InvoiceType = "INVOICE"
            pnlInvoiceOutput.Enabled = True
        End If

        chkCreditInvoice.Visible = False
        chkIncludeBatches.Enabled = True
        chkMiscellaneousInvoice.Enabled = True
        chkMinimumOrderInvoice.Enabled = True
        chkInvoiceByOrderNo.Enabled = True
        chkProformaInvoice.Enabled = True
        pnlMiscCredit.Visible = False
        dgvInvoiceItems.Enabled = True

        cboTransactionCode.Enabled = True
        ' Written after GetTransType has filled the transaction list.
        cboTransactionCode.Text = DefaultTrans

        ' Index 8 is the invoice output document. btnEdit_Click switches to index 9 for credit
        ' notes.
        DocumentType = OutPutFile(8)

        GetPrinterSettings()

        txtStrapline.Text = ""
        txtStrapline.Visible = False
        chkStrapline.Visible = False
        chkStrapline.Checked = False

        GetTaxCodes()

        btnAddMore.Enabled = False
        btnInvoicedOnly.Enabled = False

        btnConvertToInvoice.Visible = False

        ' Clears the attachment link so nothing from the previous invoice shows.
        ' GetRecordAttachments repopulates it after a save or edit.
        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False
        btnEmailPDF.Enabled = False
        txtSendEmail.Visible = False
        txtSendEmail.Text = ""

    End Sub

    ''' <summary>
    ''' Locks editing after a save. EnableInvoice re-enables the same controls, except
    ''' btnSaveInvoice, cboOrderNo, btnAddAllItems and btnAllItems, which other code re-enables.
    ''' </summary>
    Private Sub DisableInvoice()

        btnSaveInvoice.Enabled = False
        txtCurrencyConvertionValue.Enabled = False
        txtCustomer.Enabled = False
        txtInvoiceNotes.Enabled = False
        txtInvoiceText.Enabled = False
        tabCustomerDetails.Enabled = False
        dgvInvoiceItems.Enabled = False
        pnlValues.Enabled = False
        pnlCodes.Enabled = False
        pnlInvoiceOutput.Enabled = False
        cboOrderNo.Enabled = False
        dgvCustomers.Enabled = False
        dtpInvoiceDate.Enabled = False
        chkKeepDate.Enabled = False
        radDiscount.Enabled = False
        radSurcharge.Enabled = False
        btnAddAllItems.Enabled = False
        btnAllItems.Enabled = False
        pnlMiscCredit.Enabled = False

    End Sub


    ''' <summary>
    ''' Resets the form to a blank new invoice in the same way as ResetInvoice. Unlike ResetInvoice,
    ''' it does not itself set the type check boxes' Checked or Enabled state, reload customers or
    ''' tax codes, or reset DocumentType, the strapline or the attachment fields.
    ''' </summary>
    Private Sub ChangeInvoiceType()

        CoyRecID = 0
        InvoiceRecId = 0

        ClearCheckBox(tabAddUpdateInvoice)
        ClearTextBox(tabAddUpdateInvoice)
        ClearTextBox(tabCustomerAccAddress)

        pnlCustomerNotes.Visible = False
        dgvInvoiceItems.Rows.Clear()
        EnableInvoice()

        GetNextInvoiceNo()


        radDiscount.Checked = False
        radSurcharge.Checked = False

        cboCurrency.Text = "GBP £"
        txtCurrencyConvertionValue.Text = "1.0000"

        dgvCustomers.Visible = True
        txtDiscount.Text = "0.00"
        txtNetValue.Text = "0.00"
        txtSubTotal.Text = "0.00"
        txtVat.Text = "0.00"
        txtTotal.Text = "0.00"
        lblDiscountSurcharge.Text = ""
        txtDisSur.Text = "0"
        btnAddAllItems.Enabled = False
        btnAllItems.Enabled = False
        btnPrintInvoice.Enabled = False
        btnEmailPDF.Enabled = False
        btnSaveInvoice.Enabled = False

        dgvMiscCredit.Rows.Clear()
        pnlMiscCredit.Visible = False

        cboTransactionCode.Enabled = True

        txtCreditInvoiceToSelect.Enabled = True
        txtCreditInvoiceToSelect.Visible = False
        txtCreditInvoiceToSelect.Text = ""
        lblClickInvoiceToSelect.Visible = False
        chkCreditInvoice.Checked = False
        txtCreditInvoiceNo.Visible = False



        MakeEmptyDGV()

        EditMode = False
        txtMinOrderValue.Text = ""
        txtMinOrderValue.Visible = False
        lblMinOrderValue.Visible = False

        'discount and surcharge
        cboDisSur.Text = ""
        cboAdditionalCharge.Text = ""
        txtAdditionalValue.Text = "0.00"
        lblDiscountSurcharge.Text = ""

        OrderRecID = 0

        cboOrderNo.Text = ""
        cboOrderNo.Enabled = False

        txtCreditInvoiceNo.Text = ""
        txtOrderRef.Text = ""

        GetTransType()

        lblSelectedRecords.Text = "0 selected - 1 page"

        btnDelete.Enabled = False
        Printed = False

        txtDC.Text = DocumentChar

        If MachineMode = True Then
            chkMachineJobsMode.Checked = True
        End If

        If MachineMode = True Then
            InvoiceType = "MACHINE INVOICE"
            pnlInvoiceOutput.Enabled = False
        Else
            InvoiceType = "INVOICE"
            pnlInvoiceOutput.Enabled = True
        End If

        cboTransactionCode.Enabled = True
        cboTransactionCode.Text = DefaultTrans

        GetPrinterSettings()


    End Sub
    ''' <summary>
    ''' Turns back on the controls DisableInvoice locks, apart from the four listed there.
    ''' </summary>
    Private Sub EnableInvoice()

        txtCurrencyConvertionValue.Enabled = True
        txtCustomer.Enabled = True
        txtInvoiceNotes.Enabled = True
        txtInvoiceText.Enabled = True
        tabCustomerDetails.Enabled = True
        dgvInvoiceItems.Enabled = True
        pnlValues.Enabled = True
        pnlCodes.Enabled = True
        pnlInvoiceOutput.Enabled = True
        dgvCustomers.Enabled = True
        dtpInvoiceDate.Enabled = True
        chkKeepDate.Enabled = True
        radDiscount.Enabled = True
        radSurcharge.Enabled = True
        pnlMiscCredit.Enabled = True

    End Sub

    ''' <summary>
    ''' A confirmation guards clearing an invoice that was saved but not printed.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click


        ' The warning shows only when every part holds: not printed, PrintNotification is 1, the
        ' save button is disabled, and the total is above zero. For example, a saved invoice
        ' totalling 120.00 that was never printed prompts. A fresh form (total 0.00), or an
        ' invoice loaded by btnEdit_Click (save enabled), resets at once.
        If Not Printed = True And PrintNotification = 1 And Not btnSaveInvoice.Enabled = True And Val(txtTotal.Text) > 0 Then
            If MsgBox("You have not printed this invoice!" & vbCr & "Are you sure you want to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Print") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ResetInvoice()

    End Sub


    ''' <summary>
    ''' Loads the invoice selected in dgvInvoices by fixed cell index: 0 is the record id, 1 the
    ''' number, 2 the date, 3 the customer, and so on up to 26 (type) and 27 (document character).
    ''' Cells 14 and 18 are not read, and reordering the grid's columns changes what lands in each
    ''' control.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click

        radDiscount.Checked = False
        radSurcharge.Checked = False
        DocumentType = OutPutFile(8)


        lblDiscountSurcharge.Text = ""
        pnlMiscCredit.Visible = False

        ' A record id of 0 stops here, before any field is loaded. The discount controls and misc
        ' panel above are already cleared by then.
        InvoiceRecId = dgvInvoices.CurrentRow.Cells(0).Value

        If InvoiceRecId = 0 Then
            Exit Sub
        End If

        txtInvoiceNo.Text = dgvInvoices.CurrentRow.Cells(1).Value
        dtpInvoiceDate.Value = CDate(dgvInvoices.CurrentRow.Cells(2).Value)
        txtCustomer.Text = dgvInvoices.CurrentRow.Cells(3).Value
        ' Money cells are formatted to two decimals (the conversion value to four). Text cells
        ' have "" appended, so a database null becomes an empty string.
        txtAdditionalValue.Text = Format(dgvInvoices.CurrentRow.Cells(4).Value, "0.00")
        cboAdditionalCharge.Text = dgvInvoices.CurrentRow.Cells(5).Value & ""

        txtNetValue.Text = Format(dgvInvoices.CurrentRow.Cells(6).Value, "0.00")
        cboDisSur.Text = dgvInvoices.CurrentRow.Cells(7).Value & ""
        txtDisSur.Text = dgvInvoices.CurrentRow.Cells(8).Value
        ' 1 ticks Discount, 2 ticks Surcharge, and any other value leaves both cleared from the
        ' top of the method.
        Dim DisSur As Short = dgvInvoices.CurrentRow.Cells(9).Value
        txtDiscount.Text = Format(dgvInvoices.CurrentRow.Cells(10).Value, "0.00")

        If DisSur = 1 Then
            radDiscount.Checked = True
        End If

        If DisSur = 2 Then
            radSurcharge.Checked = True
        End If

        txtSubTotal.Text = Format(dgvInvoices.CurrentRow.Cells(11).Value, "0.00")
        txtVat.Text = Format(dgvInvoices.CurrentRow.Cells(12).Value, "0.00")
        txtTotal.Text = Format(dgvInvoices.CurrentRow.Cells(13).Value, "0.00")

        txtInvoiceText.Text = dgvInvoices.CurrentRow.Cells(15).Value & ""
        cboCurrency.Text = dgvInvoices.CurrentRow.Cells(16).Value & ""
        txtCurrencyConvertionValue.Text = Format(dgvInvoices.CurrentRow.Cells(17).Value, "0.0000")
        cboTaxCode.Text = dgvInvoices.CurrentRow.Cells(19).Value & ""

        ' The department combo is only overwritten when the cell has text, so an empty value keeps
        ' the combo's current text.
        If dgvInvoices.CurrentRow.Cells(20).Value & "" <> "" Then
            cboDeptCode.Text = dgvInvoices.CurrentRow.Cells(20).Value & ""
        End If

        cboTransactionCode.Text = dgvInvoices.CurrentRow.Cells(21).Value & ""
        cboNominalCode.Text = dgvInvoices.CurrentRow.Cells(22).Value & ""
        dtpInvoicePaymentBy.Value = dgvInvoices.CurrentRow.Cells(23).Value
        txtInvoiceNotes.Text = dgvInvoices.CurrentRow.Cells(24).Value & ""

        txtCustomerAccNo.Text = dgvInvoices.CurrentRow.Cells(25).Value & ""
        ' The stored type string drives all of the check-box setup below by exact string
        ' comparison.
        InvoiceType = dgvInvoices.CurrentRow.Cells(26).Value & ""

        txtDC.Text = dgvInvoices.CurrentRow.Cells(27).Value & ""

        ' Every type box is cleared first, so only those matching the loaded type end up ticked.
        chkIncludeBatches.Checked = False
        chkCreditNote.Checked = False
        chkProformaInvoice.Checked = False
        chkMinimumOrderInvoice.Checked = False
        chkMiscellaneousInvoice.Checked = False

        btnConvertToInvoice.Visible = False

        If InvoiceType = "BATCH INVOICE" Then
            chkIncludeBatches.Checked = True
        End If

        ' A credit note locks the other type options, shows the misc/credit lines panel and loads
        ' its lines, and outputs with document 9 instead of 8.
        If InvoiceType = "CREDIT NOTE" Then

            chkCreditNote.Checked = True
            chkIncludeBatches.Enabled = False
            chkMiscellaneousInvoice.Enabled = False
            chkMinimumOrderInvoice.Enabled = False
            chkInvoiceByOrderNo.Enabled = False
            chkProformaInvoice.Enabled = False
            pnlMiscCredit.Visible = True
            dgvInvoiceItems.Enabled = False

            chkCreditInvoice.Visible = True
            GetCreditTrans()

            MakeEmptyDGV()
            RefreshMiscCreditItems()
            DocumentType = OutPutFile(9)

        End If

        If InvoiceType = "PROFORMA INVOICE" Then
            chkProformaInvoice.Checked = True
            btnConvertToInvoice.Visible = True
        End If

        ' A misc invoice uses the misc lines panel like a credit note, but keeps the invoice
        ' document type and refreshes the output settings.
        If InvoiceType = "MISC INVOICE" Then

            chkMiscellaneousInvoice.Checked = True
            chkMiscellaneousInvoice.Checked = True
            chkIncludeBatches.Enabled = False
            chkCreditNote.Enabled = False
            chkMinimumOrderInvoice.Enabled = False
            chkInvoiceByOrderNo.Enabled = False
            chkProformaInvoice.Enabled = False
            dgvInvoiceItems.Enabled = False
            pnlMiscCredit.Visible = True

            InvoiceOutputType()

            MakeEmptyDGV()
            RefreshMiscCreditItems()

        End If


        If InvoiceType = "MINIMUM ORDER INVOICE" Then
            chkMinimumOrderInvoice.Checked = True
        End If

        ' This type sets both the proforma and minimum-order boxes.
        If InvoiceType = "MINIMUM ORDER PROFORMA INVOICE" Then
            chkProformaInvoice.Checked = True
            chkMinimumOrderInvoice.Checked = True
        End If

        ' EnableInvoice runs after the type-specific setup above. Any control it enables overrides
        ' a disable made earlier in this method, so the items grid is disabled again for credit
        ' notes and misc invoices.
        EnableInvoice()
        If InvoiceType = "CREDIT NOTE" Or InvoiceType = "MISC INVOICE" Then
            dgvInvoiceItems.Enabled = False
        End If

        ' These run after EnableInvoice so they override it. The customer and output settings stay
        ' locked for an existing invoice, and GetCustomerRecID is called once the customer text
        ' has been filled in.
        dgvCustomers.Visible = False
        pnlInvoiceOutput.Enabled = False
        txtCustomer.Enabled = False
        GetCustomerRecID()

        ' Enabled so changes can be saved, which also stops the reset warning, since that requires
        ' the save button to be disabled.
        btnSaveInvoice.Enabled = True

        ' The machine job list is used only when MachineMode is on and the box is ticked.
        ' Otherwise the invoiced items are loaded.
        If MachineMode = True And chkMachineJobsMode.Checked = True Then
            GetMachineInvoiceJobs()
        Else
            GetInvoicedItems()
        End If

        txtInvoiceType.Text = InvoiceType

        ' The credit-invoice selection controls are returned to the same hidden state ResetInvoice
        ' leaves them in.
        txtCreditInvoiceToSelect.Enabled = True
        txtCreditInvoiceToSelect.Visible = False
        txtCreditInvoiceToSelect.Text = ""
        lblClickInvoiceToSelect.Visible = False
        chkCreditInvoice.Checked = False
        txtCreditInvoiceNo.Visible = False

        ' EditMode stays True until ResetInvoice or ChangeInvoiceType clears it.
        EditMode = True
        tabInvoicing.SelectTab(0)

        GetSelectedCount()

        Printed = False
        If CanPDFAttach = 1 Then
            btnEmailPDF.Enabled = True
        End If
        ' Printing from here is only offered when print preview is ticked.
        btnPrintInvoice.Enabled = chkPrintPreview.Checked

        btnAddMore.Enabled = True
        GetRecordAttachments()

    End Sub
End Class
