' OleDb is used only by the invoice delete and the PDF-time lookup at the end of this class.
Imports System.Data.OleDb

Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resolves one print-layout token into the shared TextItem field rather than returning it, so
    ''' callers read TextItem straight after the call. The markers TEXT and WRAP and all dots are
    ''' stripped first, so "TEXT.WRAP.NETVALUE" is matched as "NETVALUE". Totals and charge fields
    ''' compare Page with Pages, so GetSelectedCount must have set Pages before the pages are laid
    ''' out.
    ''' </summary>
    Private Sub GetText(ByVal SentText As String)
        'Look up field data to place in Boxes

        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, "WRAP", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)
        ' Cleared first so that a token matching no case below prints as an empty box.
        TextItem = ""

        Select Case SentText
            Case "DATE" : TextItem = dtpInvoiceDate.Text
            Case "DOCUMENTNO" : TextItem = DocumentChar & txtInvoiceNo.Text
            Case "COMPANYNAME" : TextItem = txtCustomer.Text
            Case "ACCNO" : TextItem = txtCustomerAccNo.Text
            Case "TAXCODE" : TextItem = cboTaxCode.Text
            Case "DEPTCODE" : TextItem = cboDeptCode.Text
            Case "TRANSCODE" : TextItem = cboTransactionCode.Text
            Case "NOMINALCODE" : TextItem = cboNominalCode.Text
            Case "ORDERREF" : TextItem = txtOrderRef.Text

            Case "INVOICECOMMENTS" : TextItem = txtInvoiceText.Text

            Case "INVOICENOTES" : TextItem = txtInvoiceNotes.Text

            Case "NOTESCOMMENTS" : TextItem = txtInvoiceText.Text & vbNewLine & txtInvoiceNotes.Text
            Case "PAYMENTDUE" : TextItem = dtpInvoicePaymentBy.Text
            Case "ACCOUNTTYPE"
                ' Both proforma invoice types print the word Proforma in place of the customer's
                ' credit terms.
                If InvoiceType = "PROFORMA INVOICE" Or InvoiceType = "MINIMUM ORDER PROFORMA INVOICE" Then
                    TextItem = "Proforma"
                Else
                    TextItem = txtCreditTerms.Text
                End If
            Case "ADDITIONALDESCRIPTION"
                ' Charge, total and VAT fields are filled only when Page equals Pages, so they
                ' print on the last page and stay blank on earlier pages.
                If Page = Pages Then
                    TextItem = cboAdditionalCharge.Text
                Else
                    TextItem = ""
                End If
            Case "ADDITIONALVALUE"
                ' Left-pads the amount so that figures of different sizes line up on the right.
                ' Every test runs and the smallest matching bracket is applied last, so 45.50
                ' passes the tests below 100 and below 1000 but fails the test below 10, and gets
                ' six spaces. Any value of 100000 or more gets no padding.
                Dim PadStr As String = ""
                If Val(txtAdditionalValue.Text) < 100000 Then PadStr = ""
                If Val(txtAdditionalValue.Text) < 10000 Then PadStr = "  "
                If Val(txtAdditionalValue.Text) < 1000 Then PadStr = "    "
                If Val(txtAdditionalValue.Text) < 100 Then PadStr = "      "
                If Val(txtAdditionalValue.Text) < 10 Then PadStr = "        "

                ' Val returns 0 for empty or non-numeric text, so a zero, blank or negative charge
                ' prints nothing even on the last page.
                If Page = Pages And Val(txtAdditionalValue.Text) > 0 Then
                    TextItem = PadStr & txtAdditionalValue.Text
                Else
                    TextItem = ""
                End If
            Case "SURCHARGEDESCRIPTION"
                If Page = Pages Then
                    TextItem = cboDisSur.Text
                Else
                    TextItem = ""
                End If
            Case "SURCHARGEVALUE"
                ' Same padding scale as the additional value: two spaces are added for each
                ' bracket the amount falls below.
                Dim PadStr As String = ""
                If Val(txtDiscount.Text) < 100000 Then PadStr = ""
                If Val(txtDiscount.Text) < 10000 Then PadStr = "  "
                If Val(txtDiscount.Text) < 1000 Then PadStr = "    "
                If Val(txtDiscount.Text) < 100 Then PadStr = "      "
                If Val(txtDiscount.Text) < 10 Then PadStr = "        "
                If Page = Pages And Val(txtDiscount.Text) > 0 Then
                    TextItem = PadStr & txtDiscount.Text

                Else
                    TextItem = ""
                End If
            Case "INVOICETYPE" : TextItem = txtInvoiceType.Text
            Case "CHARGETYPE"
                ' When neither option is ticked the label stays empty. If both report checked,
                ' Surcharge wins because it is tested last.
                TextItem = ""
                If Page = Pages Then
                    If radDiscount.Checked Then TextItem = "Discount"
                    If radSurcharge.Checked Then TextItem = "Surcharge"
                End If

            Case "CHARGEPERCENT"
                If Page = Pages And Val(txtDisSur.Text) > 0 Then
                    TextItem = txtDisSur.Text & " %"
                Else
                    TextItem = ""
                End If
            Case "FULLCHARGEDESCRIPTION"
                TextItem = ""
                ' Builds text such as "5 % Discount". With a zero percentage the percent part is
                ' dropped but the word is still appended, giving " Discount" with a leading space.
                If Page = Pages And Val(txtDisSur.Text) > 0 Then
                    TextItem = txtDisSur.Text & " %"
                Else
                    TextItem = ""
                End If

                If Page = Pages Then
                    If radDiscount.Checked Then TextItem = TextItem & " Discount"
                    If radSurcharge.Checked Then TextItem = TextItem & " Surcharge"
                End If
            Case "NETVALUE"
                Dim PadStr As String = ""
                If Val(txtNetValue.Text) < 100000 Then PadStr = ""
                If Val(txtNetValue.Text) < 10000 Then PadStr = "  "
                If Val(txtNetValue.Text) < 1000 Then PadStr = "    "
                If Val(txtNetValue.Text) < 100 Then PadStr = "      "
                If Val(txtNetValue.Text) < 10 Then PadStr = "        "
                ' Net value and subtotal are hidden when they are not positive, even on the last
                ' page.
                If Page = Pages And Val(txtNetValue.Text) > 0 Then
                    TextItem = PadStr & txtNetValue.Text
                Else
                    TextItem = ""
                End If
            Case "SUBTOTAL"
                Dim PadStr As String = ""
                If Val(txtSubTotal.Text) < 100000 Then PadStr = ""
                If Val(txtSubTotal.Text) < 10000 Then PadStr = "  "
                If Val(txtSubTotal.Text) < 1000 Then PadStr = "    "
                If Val(txtSubTotal.Text) < 100 Then PadStr = "      "
                If Val(txtSubTotal.Text) < 10 Then PadStr = "        "
                If Page = Pages And Val(txtSubTotal.Text) > 0 Then
                    TextItem = PadStr & txtSubTotal.Text
                Else
                    TextItem = ""
                End If
            Case "VAT"
                Dim PadStr As String = ""
                If Val(txtVat.Text) < 100000 Then PadStr = ""
                If Val(txtVat.Text) < 10000 Then PadStr = "  "
                If Val(txtVat.Text) < 1000 Then PadStr = "    "
                If Val(txtVat.Text) < 100 Then PadStr = "      "
                If Val(txtVat.Text) < 10 Then PadStr = "        "
                ' Unlike net value and subtotal, VAT is printed on the last page even when it is
                ' zero. A negative amount passes every padding test and gets the full eight
                ' spaces.
                If Page = Pages Then
                    TextItem = PadStr & txtVat.Text
                Else
                    TextItem = ""
                End If
            Case "VATRATE"
                If Page = Pages Then
                    TextItem = txtVATRate.Text
                Else
                    TextItem = ""
                End If
            Case "VATPERCENT"
                ' Prints the same text as VATRATE, so either token can be used in a layout.
                If Page = Pages Then
                    TextItem = txtVATRate.Text
                Else
                    TextItem = ""
                End If
            Case "TOTAL"
                Dim PadStr As String = ""
                If Val(txtTotal.Text) < 100000 Then PadStr = ""
                If Val(txtTotal.Text) < 10000 Then PadStr = "  "
                If Val(txtTotal.Text) < 1000 Then PadStr = "    "
                If Val(txtTotal.Text) < 100 Then PadStr = "      "
                If Val(txtTotal.Text) < 10 Then PadStr = "        "

                ' The total follows the same rule as VAT: it is printed on the last page whatever
                ' its value.
                If Page = Pages Then
                    TextItem = PadStr & txtTotal.Text
                Else
                    TextItem = ""
                End If
            ' Each company token reads one fixed position of the ThisCompany array.
            Case "MYCOMPANYNAME" : TextItem = ThisCompany(0)
            Case "MYTEL" : TextItem = ThisCompany(8)
            Case "MYTEL2" : TextItem = ThisCompany(9)
            Case "MYFAX" : TextItem = ThisCompany(10)
            Case "MYEMAIL" : TextItem = ThisCompany(11)
            Case "MYWEBSITE" : TextItem = ThisCompany(12)
            Case "MYVATNO" : TextItem = ThisCompany(14)
            Case "MYREGNO" : TextItem = ThisCompany(15)
            Case "MYBACSACCNO" : TextItem = ThisCompany(16)
            Case "MYSORTCODE" : TextItem = ThisCompany(17)
            ' Page and Pages are numbers here and are converted implicitly to text.
            Case "PAGE" : TextItem = Page
            Case "PAGES" : TextItem = Pages
            Case "PAGEOFPAGES" : TextItem = "Page " & Page & " of " & Pages
            Case "CFOOTNOTE", "STRAPLINE"
                If chkStrapline.Checked Then
                    TextItem = txtStrapline.Text
                Else
                    TextItem = ""
                End If
            Case "PRINTEDFULLDETAILS"
                ' The "by user" part is left out when no user name is set. The time comes from
                ' Now() in the machine's current date format.
                If User = "" Then TextItem = "Printed " & Now() & " at " & WorkStation & " on printer: " & CurrentPrinter Else TextItem = "Printed " & Now() & " at " & WorkStation & " by user: " & User & " on printer: " & CurrentPrinter

            Case "ACCTYPE" : TextItem = txtAccType.Text
        End Select
    End Sub

    ''' <summary>
    ''' Counts the lines that will be printed and derives Pages from them. GetText relies on this
    ''' result to decide which page carries the totals.
    ''' </summary>
    Private Sub GetSelectedCount()
        SelectedRecords = 0
        ' Credit notes and miscellaneous invoices count grid rows with text in column 1. Normal
        ' invoices count item rows whose column 0 (the selection flag) is ticked (not 0).
        If chkCreditNote.Checked Or chkMiscellaneousInvoice.Checked Then
            For n = 0 To dgvMiscCredit.Rows.Count - 1
                If dgvMiscCredit.Rows(n).Cells(1).Value <> "" Then SelectedRecords += 1
            Next
        Else
            For n = 0 To dgvInvoiceItems.Rows.Count - 1
                If dgvInvoiceItems.Rows(n).Cells(0).Value <> 0 Then SelectedRecords += 1
            Next
        End If

        ' Rounds up to whole pages. For example, 25 records with RecordMax 10 gives 2.5 + 0.999 =
        ' 3.499, which truncates to 3 pages, while 20 records gives 2.999, which truncates to 2.
        ' No selected lines still counts as one page.
        If SelectedRecords > 0 Then Pages = Int(SelectedRecords / RecordMax + 0.999) Else Pages = 1

        lblSelectedRecords.Text = SelectedRecords & " selected lines  -  " & Pages & " pages"
    End Sub


    Private Sub btnAnalyse_Click(sender As Object, e As EventArgs) Handles btnAnalyse.Click
        'Analyse invoicing history and populate record.
        If Login Then

            ' The permission flag is the 20th character of LoginAuth, and a "0" there blocks the
            ' analysis. The check runs only when Login is true, so with Login off anyone can run
            ' it.
            If Mid(LoginAuth, 20, 1) = "0" Then
                MsgBox("You do not have permission to run invoice analysis!" & vbNewLine & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If

        End If


        ' The customer grid and the progress bar are reset so that a repeated analysis starts
        ' empty. The progress panel is visible only while GetCustomerList runs.
        dgvAnalysisCustomer.Rows.Clear()
        pbrAnalysis.Value = 0
        pnlAnalysisProgess.Visible = True

        GetCustomerList()
        pnlAnalysisProgess.Visible = False
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        pnlCustomerNotes.Visible = False
    End Sub

    ''' <summary>
    ''' While the timer runs, the notes panel follows the mouse. The panel's position is the
    ''' cursor's screen position minus the form's location, less a fixed offset of (85, 125).
    ''' </summary>
    Private Sub tmrPanelMove_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPanelMove.Tick
        Dim FormPos As Point = Me.Location
        Dim MousePos As Point = Cursor.Position
        Dim AddPos As New Point(85, 125)
        pnlCustomerNotes.Location = MousePos - FormPos - AddPos
        ' Each clamp keeps the panel inside the tab area and also stops the drag, so the panel is
        ' left just inside the edge it hit.
        If pnlCustomerNotes.Top <= 0 Then pnlCustomerNotes.Top = 1 : tmrPanelMove.Enabled = False
        If pnlCustomerNotes.Left <= 0 Then pnlCustomerNotes.Left = 1 : tmrPanelMove.Enabled = False
        If pnlCustomerNotes.Top >= tabAddUpdateInvoice.Height Then pnlCustomerNotes.Top = tabAddUpdateInvoice.Height - 15 : tmrPanelMove.Enabled = False
        If pnlCustomerNotes.Left >= tabAddUpdateInvoice.Width Then pnlCustomerNotes.Left = tabAddUpdateInvoice.Width - 15 : tmrPanelMove.Enabled = False

        ' IN_CNP keeps the panel's latest position, both here during the drag and on release.
        IN_CNP = pnlCustomerNotes.Location

    End Sub

    Private Sub lblMove_Click(sender As Object, e As EventArgs) Handles lblMove.Click

    End Sub
    Private Sub lblMove_MouseDown(sender As Object, e As MouseEventArgs) Handles lblMove.MouseDown
        ' Holding the mouse down on the move label starts the timer-driven drag, and releasing it
        ' stops the drag.
        tmrPanelMove.Enabled = True
    End Sub
    Private Sub lblMove_MouseUp(sender As Object, e As MouseEventArgs) Handles lblMove.MouseUp
        tmrPanelMove.Enabled = False
        IN_CNP = pnlCustomerNotes.Location
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim Result As MsgBoxResult = MsgBox("Are you sure you want to delete this invoice?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Invoice")
        If Result = vbNo Then Exit Sub

        ' The record id is joined directly into the SQL text, so InvoiceRecId must hold the
        ' current invoice's numeric key.
        Dim sSql As String = "DELETE FROM INVOICES WHERE REC_ID=" & InvoiceRecId

        Dim dCon As New OleDbConnection
        Dim dDa As New OleDbDataAdapter
        Dim dDs As New DataTable

        dCon.ConnectionString = ValdaviaDBCS
        dCon.Open()
        Try
            dDa = New OleDbDataAdapter(sSql, dCon)
            ' Fill executes the command text, which is what performs the DELETE. It returns no
            ' rows, so the following Update has nothing to send.
            dDa.Fill(dDs)
            dDa.Update(dDs)
        Finally
            ' The connection is closed and disposed even if the delete throws.
            dCon.Close()
            dCon.Dispose()
        End Try

        ' Clears the form once the stored invoice is gone.
        ResetInvoice()

    End Sub

    Private Sub WritePDFini()


    End Sub
    ''' <summary>
    ''' Sets the email PDF-attach timer interval, in milliseconds, from the PDF_TIME column of
    ''' settings row 1.
    ''' </summary>
    Private Sub GetPDFTime()
        'Get PDF extraction time from SETTINGS
        Dim sSql As String = "SELECT PDF_TIME  FROM SETTINGS WHERE ID=1"
        Dim dCon As New OleDbConnection
        Dim dDa As New OleDbDataAdapter
        Dim dDs As New DataTable

        dCon.ConnectionString = ValdaviaDBCS
        dDa = New OleDbDataAdapter(sSql, dCon)
        ' Fill opens and closes the connection by itself. Errors from the query here are not
        ' caught.
        dDa.Fill(dDs)

        Try
            ' A missing row, a null or a non-numeric value ends up in the catch: a missing row
            ' throws on Rows(0), and Val returning 0 is rejected as a timer interval. Either way
            ' the interval falls back to 3500 ms.
            tmrAttachPDFtoEmail.Interval = Val(dDs.Rows(0)!PDF_TIME)
        Catch ex As Exception
            tmrAttachPDFtoEmail.Interval = 3500
        End Try
        dCon.Close()
        dCon.Dispose()
    End Sub

End Class
