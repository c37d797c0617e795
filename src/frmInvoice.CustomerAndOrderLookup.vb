' Looks up customers, their account details and their uninvoiced work in an OleDb database reached
' through ValdaviaDBCS, and writes the results into the invoice form's grids, text boxes, combos
' and form-level fields. Each method opens its own connection, fills a DataTable and then closes
' it. Customer lookup is a chain: focus sets GetCustomerOn, typing runs GetCustomers to fill
' lstRecList, and a click copies the name and calls GetCustomerRecID. That call sets CoyRecID,
' CoySettingString and EmailInv and then runs the notes, terms and contact steps, so
' GetItemOrderNos and GetEmailContacts need CoyRecID set first. The invoice-mode checkboxes and
' DayBook decide which job filters each query applies.
Imports System.Data.OleDb
Imports System.Threading

Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts the jobs across all customers that are ready for batch invoicing and sums their value
    ''' into lblMultiInvoiceTotal. When MIN_CHARGE=1 a job bills its flat PRICE. Otherwise PRICE is
    ''' treated as a rate per PRICE_PER units and multiplied by the quantity not yet batch-invoiced.
    ''' For example, PRICE 12, PRICE_PER 100, PROCESSED_QTY 250 and BATCH_INV_QTY 50 give 12/100*200
    ''' = 24.00. Jobs with MIN_CHARGE=2 are excluded.
    ''' </summary>
    Private Sub GetMultiInvoiceTotal()

        Dim SelectString As String
        SelectString = "SELECT COUNT(J.ID), SUM(IIF(J.MIN_CHARGE=1,J.PRICE,(J.PRICE/J.PRICE_PER)*" & _
                    "(J.PROCESSED_QTY-J.BATCH_INV_QTY)))  FROM JOBS J, COMPANIES C  WHERE J.INVOICE_ID=0 AND J.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " & _
                    " AND J.FOC=0 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND J.PRICE>0 AND " & _
                    " J.DATE_COMPLETE IS NOT NULL AND J.FINISH_ID>0 AND J.MIN_CHARGE<>2 "

        ' When DayBook is set, only jobs with DBS=0 are counted; the other customer queries here
        ' add the same optional filter.
        If DayBook = True Then
            SelectString = SelectString & " AND J.DBS=0 "
        End If

        Dim DRAdoDataConnect As New OleDbConnection
        Dim DRAdoDataAdapter As New OleDbDataAdapter
        Dim DRAdoDataTable As New DataTable
        DRAdoDataConnect.ConnectionString = ValdaviaDBCS
        DRAdoDataAdapter = New OleDbDataAdapter(SelectString, DRAdoDataConnect)
        DRAdoDataAdapter.Fill(DRAdoDataTable)
        Dim JobCount As Integer
        Dim TotalInvoiceValue As Single

        ' An aggregate without GROUP BY always returns exactly one row, so Rows(0) exists even
        ' when no job matches. The SUM is then a database null, which leaves the value at 0.
        JobCount = CInt(DRAdoDataTable.Rows(0).Item(0))
        If DRAdoDataTable.Rows(0).Item(1) IsNot DBNull.Value Then TotalInvoiceValue = CSng(DRAdoDataTable.Rows(0).Item(1))
        DRAdoDataConnect.Close()
        DRAdoDataConnect.Dispose()
        ' The value is held as a Single and rounded to two decimals only for display, so 24.005
        ' shows as "24.01" or "24.00" depending on its binary value.
        lblMultiInvoiceTotal.Text = JobCount & " jobs ready for invoicing at a value of " & Format(TotalInvoiceValue, "0.00")
    End Sub

    ''' <summary>
    ''' Fills columns 4 and 5 of each dgvMultiInvoiceCustomers row with that customer's eligible job
    ''' count and value. The customer's REC_ID is read from column 0, so the grid rows must already
    ''' be loaded. One query and connection is used per row.
    ''' </summary>
    Private Sub GetMultiInvoiceItems()

        ' If any step throws, the loop ends with no message, and rows after the failing one keep
        ' whatever they held before.
        Try
            Dim SelectString As String = ""
            Dim CoyRecIDMI As Integer = 0
            For CustCount As Integer = 0 To dgvMultiInvoiceCustomers.Rows.Count - 1
                Dim MIDRAdoDataConnect As New OleDbConnection
                Dim MIDRAdoDataAdapter As New OleDbDataAdapter
                Dim MIDRAdoDataTable As New DataTable
                Dim JobCount As Integer = 0
                MIDRAdoDataConnect.ConnectionString = ValdaviaDBCS
                ' The ID is converted to Integer and concatenated into the SQL as a number, so
                ' column 0 must hold a numeric value.
                CoyRecIDMI = CInt(dgvMultiInvoiceCustomers.Rows(CustCount).Cells(0).Value)
                ' This per-customer query uses the same FINISH_ID and MIN_CHARGE filters as
                ' GetMultiInvoiceTotal and GetMINetVal, so columns 4 and 5 count only the jobs the
                ' batch invoice will bill.
                SelectString = "SELECT COUNT(J.ID), SUM(IIF(J.MIN_CHARGE=1,J.PRICE,(J.PRICE/J.PRICE_PER)*" & _
                    "(J.PROCESSED_QTY-J.BATCH_INV_QTY)))  FROM JOBS J " & _
                    " WHERE J.INVOICE_ID=0  AND J.FOC=0 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND J.PRICE>0 AND " & _
                    " J.DATE_COMPLETE IS NOT NULL AND J.MIN_CHARGE<>2 AND J.FINISH_ID>0 AND J.COY_ID=" & CoyRecIDMI & " "
                If DayBook = True Then
                    SelectString = SelectString & " AND J.DBS=0 "
                End If

                MIDRAdoDataAdapter = New OleDbDataAdapter(SelectString, MIDRAdoDataConnect)
                MIDRAdoDataAdapter.Fill(MIDRAdoDataTable)

                JobCount = CInt(MIDRAdoDataTable.Rows(0).Item(0))

                dgvMultiInvoiceCustomers.Rows(CustCount).Cells(4).Value = JobCount
                ' The raw SUM is stored, so a customer with no matching jobs gets DBNull here
                ' rather than 0, unlike the label total.
                dgvMultiInvoiceCustomers.Rows(CustCount).Cells(5).Value = MIDRAdoDataTable.Rows(0).Item(1)

                MIDRAdoDataConnect.Close()
                MIDRAdoDataConnect.Dispose()
            Next CustCount
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the customer list for dgvCustomers from the invoice-mode checkboxes. Later checks
    ''' overwrite the string set by earlier ones, giving this precedence: proforma, then
    ''' minimum-order, then batches or normal. DISTINCT covers both selected columns, so each
    ''' company appears once however many jobs qualify.
    ''' </summary>
    Private Sub GetInvoiceCustomers()

        Dim SelectString As String
        SelectString = ""
        If chkIncludeBatches.Checked = True Then
            ' Batch mode lists customers whose jobs are still incomplete but have uninvoiced batch
            ' rows (JOB_BATCH=0). The processed quantity must exceed what has already been
            ' invoiced by batch plus by job. FOC=2 jobs qualify even at zero price.
            SelectString = "SELECT DISTINCT(C.REC_ID), C.COMPANY_NAME FROM COMPANIES C, JOBS J, BATCH B WHERE " & _
                    " C.COMPANY_TYPE='CUSTOMER' AND J.COY_ID=C.REC_ID " & _
                    " AND J.FOC<>1 AND J.PROCESSED_QTY>0 AND J.DATE_COMPLETE IS NULL " & _
                    " AND (J.FOC=2 OR J.PRICE>0) AND J.MIN_CHARGE=0 AND B.BATCH_QTY>0 AND B.JOB_BATCH=0 AND B.INVOICE_ID=0 " & _
                    " AND B.JOB_ID=J.REC_ID AND J.PROCESSED_QTY>(J.BATCH_INV_QTY+J.JOB_INV_QTY) AND J.ORDER_ID>0 "
            If DayBook = True Then
                SelectString = SelectString & " AND J.DBS=0 "
            End If
            SelectString = SelectString & " ORDER BY C.COMPANY_NAME"
        Else
            ' Normal mode lists completed, uninvoiced jobs that still have processed quantity not
            ' covered by batch invoices.
            SelectString = "SELECT DISTINCT(C.REC_ID), C.COMPANY_NAME FROM COMPANIES C, JOBS J WHERE " & _
                " C.COMPANY_TYPE='CUSTOMER' AND J.COY_ID=C.REC_ID " & _
                " AND J.FOC<>1 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND J.DATE_COMPLETE IS NOT NULL " & _
                " AND (J.FOC=2 OR J.PRICE>0) AND J.MIN_CHARGE<>2 AND J.INVOICE_ID=0 AND J.ORDER_ID>0  "
            If DayBook = True Then
                SelectString = SelectString & " AND J.DBS=0 "
            End If
            SelectString = SelectString & " ORDER BY C.COMPANY_NAME"
        End If
        ' Minimum-order mode replaces either query above with jobs carrying MIN_CHARGE=2 on SALES
        ' orders flagged MIN_ORDER=1. No DayBook filter is added in this mode.
        If chkMinimumOrderInvoice.Checked Then
            SelectString = "SELECT DISTINCT(C.REC_ID), C.COMPANY_NAME FROM COMPANIES C, JOBS J, ORDERS O WHERE " & _
                " C.COMPANY_TYPE='CUSTOMER' AND J.COY_ID=C.REC_ID " & _
                " AND J.FOC<1  AND J.DATE_COMPLETE IS NOT NULL " & _
                " AND J.MIN_CHARGE=2 AND J.INVOICE_ID=0 AND J.ORDER_ID>0 " & _
                " AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " & _
                " AND O.MIN_ORDER=1 ORDER BY C.COMPANY_NAME"
        End If
        If chkProformaInvoice.Checked Then
            ' Proforma with minimum order drops the ORDERS join and instead requires remaining
            ' unbatched quantity on completed MIN_CHARGE=2 jobs.
            If chkMinimumOrderInvoice.Checked Then
                SelectString = "SELECT DISTINCT(C.REC_ID), C.COMPANY_NAME FROM COMPANIES C, JOBS J WHERE " & _
                        " C.COMPANY_TYPE='CUSTOMER' AND J.COY_ID=C.REC_ID " & _
                        " AND J.FOC<1 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND J.DATE_COMPLETE IS NOT NULL " & _
                        " AND J.MIN_CHARGE=2 AND J.INVOICE_ID=0 AND J.ORDER_ID>0 "
                SelectString = SelectString & " ORDER BY C.COMPANY_NAME"
            Else
                ' Plain proforma lists incomplete jobs on which nothing has been batch-invoiced
                ' yet.
                SelectString = "SELECT DISTINCT(C.REC_ID), C.COMPANY_NAME FROM COMPANIES C, JOBS J WHERE " & _
                        " C.COMPANY_TYPE='CUSTOMER' AND J.COY_ID=C.REC_ID " & _
                        " AND J.FOC<>1 AND J.BATCH_INV_QTY=0 AND J.DATE_COMPLETE IS NULL " & _
                        " AND (J.FOC=2 OR J.PRICE>0) AND J.MIN_CHARGE<>2 AND J.INVOICE_ID=0 AND J.ORDER_ID>0 "
                SelectString = SelectString & " ORDER BY C.COMPANY_NAME"
            End If

        End If
        Dim DRAdoDataConnect As New OleDbConnection
        Dim DRAdoDataAdapter As New OleDbDataAdapter
        Dim DRAdoDataTable As New DataTable
        DRAdoDataConnect.ConnectionString = ValdaviaDBCS
        DRAdoDataAdapter = New OleDbDataAdapter(SelectString, DRAdoDataConnect)
        DRAdoDataAdapter.Fill(DRAdoDataTable)
        ' Binding generates the grid columns from the table, so the width and visibility settings
        ' below must come after it. Column 0 is REC_ID, which is hidden but kept for later
        ' lookups.
        dgvCustomers.DataSource = DRAdoDataTable
        DRAdoDataConnect.Close()
        DRAdoDataConnect.Dispose()
        dgvCustomers.Columns(1).Width = 600
        dgvCustomers.Columns(0).Visible = False
    End Sub

    ''' <summary>
    ''' Loads the TAX CODE reference rows into both tax combos. Because of ORDER BY REF_VALUE DESC,
    ''' the first row holds the highest value, which becomes VatRate and the initial text of both
    ''' combos.
    ''' </summary>
    Private Sub GetTaxCodes()
        ' The combos are cleared before the Try block, so after a failure they stay empty and only
        ' the fixed fallback text is shown.
        cboTaxCode.Items.Clear()
        cboMITax.Items.Clear()
        Dim SelectString As String = ""
        Try
            SelectString = "SELECT DISTINCT(REF_NAME), REF_VALUE FROM REFERENCE_TABLE WHERE REF_TYPE='TAX CODE' ORDER BY REF_VALUE DESC"

            Dim DRAdoDataConnect As New OleDbConnection
            Dim DRAdoDataAdapter As New OleDbDataAdapter
            Dim DRAdoDataTable As New DataTable
            DRAdoDataConnect.ConnectionString = ValdaviaDBCS
            DRAdoDataAdapter = New OleDbDataAdapter(SelectString, DRAdoDataConnect)
            DRAdoDataAdapter.Fill(DRAdoDataTable)

            ' With no tax rows, Rows(0) throws and the Catch applies the fallback values.
            VatRate = CSng(DRAdoDataTable.Rows(0).Item(1))
            cboTaxCode.Text = DRAdoDataTable.Rows(0).Item(0) & ""
            cboMITax.Text = DRAdoDataTable.Rows(0).Item(0) & ""
            For No As Integer = 0 To DRAdoDataTable.Rows.Count - 1
                cboTaxCode.Items.Add(DRAdoDataTable.Rows(No).Item(0) & "")
                cboMITax.Items.Add(DRAdoDataTable.Rows(No).Item(0) & "")
            Next No
            DRAdoDataConnect.Close()
            DRAdoDataConnect.Dispose()

        Catch ex As Exception
            VatRate = 20
            cboTaxCode.Text = "T1"
            cboMITax.Text = "T1"
        End Try
        ' The "0.0##" format keeps one to three decimals: 20 shows as "20.0%", 17.5 as "17.5%" and
        ' 12.125 as "12.125%".
        txtVATRate.Text = Format(VatRate, "0.0##") & "%"
    End Sub

    ''' <summary>
    ''' Prefix search behind the customer type-ahead. The number of typed characters sets how many
    ''' leading characters of each upper-cased company name are compared. Typing "ab", for example,
    ''' compares LEFT(name, 2). An empty box skips the query and hides the panel.
    ''' </summary>
    Private Sub GetCustomers()
        Dim SelectString As String = ""
        lstRecList.Items.Clear()
        If txtCustomer.Text <> "" Then
            SelectString = "SELECT DISTINCT(COMPANY_NAME) FROM COMPANIES" & _
                " WHERE COMPANY_TYPE='CUSTOMER' AND LEFT(UCASE(COMPANY_NAME)," & Len(txtCustomer.Text) & ")=?" & _
                " ORDER BY COMPANY_NAME"
            Dim DRAdoDataConnect As New OleDbConnection
            Dim DRAdoDataAdapter As New OleDbDataAdapter
            Dim DRAdoDataTable As New DataTable
            DRAdoDataConnect.ConnectionString = ValdaviaDBCS
            DRAdoDataAdapter = New OleDbDataAdapter(SelectString, DRAdoDataConnect)
            ' OleDb matches parameters by the position of "?", so the parameter name is only a
            ' label.
            DRAdoDataAdapter.SelectCommand.Parameters.AddWithValue("@CompanyName", txtCustomer.Text)
            DRAdoDataAdapter.Fill(DRAdoDataTable)
            If DRAdoDataTable.Rows.Count > 0 Then
                pnlRecList.Visible = True
            Else
                pnlRecList.Visible = False
            End If

            ' The panel is sized at 20 pixels per match for fewer than ten matches, otherwise 200.
            ' For example, 3 matches give 60, 12 give 200, and zero gives 0 with the panel hidden.
            If DRAdoDataTable.Rows.Count < 10 Then
                pnlRecList.Height = DRAdoDataTable.Rows.Count * 20
            Else
                pnlRecList.Height = 200
            End If
            For No As Integer = 0 To DRAdoDataTable.Rows.Count - 1
                lstRecList.Items.Add(DRAdoDataTable.Rows(No).Item(0) & "")
            Next No
            DRAdoDataConnect.Close()
            DRAdoDataConnect.Dispose()
        Else
            pnlRecList.Visible = False
        End If
    End Sub

    Private Sub txtCustomer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomer.GotFocus
        ' Searches run only while the box has focus, so code that sets txtCustomer.Text after
        ' focus has left it does not start a new lookup.
        GetCustomerOn = True
    End Sub

    Private Sub txtCustomer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomer.LostFocus
        GetCustomerOn = False
        ' Clearing the box drops the selected customer by resetting CoyRecID to 0.
        If txtCustomer.Text = "" Then CoyRecID = 0
        tmrPnlRecListInvisible.Enabled = True
    End Sub

    Private Sub txtCustomer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomer.TextChanged
        ' An empty box is tinted light yellow and any text turns it white; GetCustomerRecID later
        ' turns it honeydew on an exact match.
        If Len(txtCustomer.Text) < 1 Then

            txtCustomer.BackColor = Color.LightYellow
        Else
            txtCustomer.BackColor = Color.White
        End If
        If GetCustomerOn = True Then
            ' The list panel is placed directly under the text box at the same width before it is
            ' filled.
            pnlRecList.Width = txtCustomer.Width
            pnlRecList.Top = txtCustomer.Top + txtCustomer.Height
            pnlRecList.Left = txtCustomer.Left
            GetCustomers()
        End If
    End Sub

    Private Sub lstRecList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRecList.Click
        ' The chosen name becomes the box text, which GetCustomerRecID then matches exactly.
        txtCustomer.Text = lstRecList.Text
        GetCustomerRecID()
    End Sub

    ''' <summary>
    ''' Loads the customer whose upper-cased name equals the upper-cased box text and copies its
    ''' account and delivery details into the form. INSTR returns a nonzero position when
    ''' COMPANY_TYPE contains CUSTOMER, which Access treats as true. If several rows match, only the
    ''' first is used. With no match, every field is cleared and CoyRecID becomes 0.
    ''' </summary>
    Private Sub GetCustomerRecID()
        Dim SelectString As String = ""
        Dim MainEmail As String = ""
        Dim AccEmail As String = ""
        Dim AccountsEmail As String = ""
        SelectString = "SELECT REC_ID, ACC_REF, NOTES, ACC_ADD1, ACC_ADD2, ACC_ADD3, ACC_TOWN, ACC_COUNTY, " & _
                    "ACC_CODE, ACC_COUNTRY, " & _
                    " CREDIT_TERMS, ON_STOP, SETTINGS_STRING, MAIN_ADD1, MAIN_ADD2, MAIN_ADD3, MAIN_TOWN, MAIN_COUNTY, " & _
                    "MAIN_CODE, MAIN_COUNTRY, " & _
                    " MAIN_EMAIL, ACCOUNTS_EMAIL, STRAPLINE, ACC_TYPE " & _
                    " FROM COMPANIES WHERE INSTR(COMPANY_TYPE,'CUSTOMER') AND UCASE(COMPANY_NAME)=?"
        Dim DRAdoDataConnect As New OleDbConnection
        Dim DRAdoDataAdapter As New OleDbDataAdapter
        Dim DRAdoDataTable As New DataTable
        DRAdoDataConnect.ConnectionString = ValdaviaDBCS
        DRAdoDataAdapter = New OleDbDataAdapter(SelectString, DRAdoDataConnect)
        DRAdoDataAdapter.SelectCommand.Parameters.AddWithValue("@CompanyName", UCase(txtCustomer.Text))
        DRAdoDataAdapter.Fill(DRAdoDataTable)
        If DRAdoDataTable.Rows.Count > 0 Then
            txtCustomer.BackColor = Color.Honeydew
            CoyRecID = CLng(DRAdoDataTable.Rows(0).Item(0))
            ' Item indexes follow the SELECT list order: 0 to 9 are account fields, 13 to 19
            ' delivery fields, 20 and 21 emails, 22 STRAPLINE and 23 ACC_TYPE.
            txtCustomerAccNo.Text = DRAdoDataTable.Rows(0).Item(1) & ""
            txtCustomerNotes.Text = DRAdoDataTable.Rows(0).Item(2) & ""
            txtAccAdd1.Text = DRAdoDataTable.Rows(0).Item(3) & ""
            txtAccAdd2.Text = DRAdoDataTable.Rows(0).Item(4) & ""
            txtAccAdd3.Text = DRAdoDataTable.Rows(0).Item(5) & ""
            txtAccTown.Text = DRAdoDataTable.Rows(0).Item(6) & ""
            txtAccCounty.Text = DRAdoDataTable.Rows(0).Item(7) & ""
            txtAccCode.Text = DRAdoDataTable.Rows(0).Item(8) & ""
            txtAccCountry.Text = DRAdoDataTable.Rows(0).Item(9) & ""
            txtCreditTerms.Text = DRAdoDataTable.Rows(0).Item(10) & ""
            ' An ON_STOP value of 1 only shows a message; the customer still loads and can be
            ' invoiced.
            If DRAdoDataTable.Rows(0).Item(11) = 1 Then
                MsgBox(txtCustomer.Text & " is on stop", MsgBoxStyle.Information, "On stop")
            End If
            CoySettingString = DRAdoDataTable.Rows(0).Item(12) & ""
            txtDelAdd1.Text = DRAdoDataTable.Rows(0).Item(13) & ""
            txtDelAdd2.Text = DRAdoDataTable.Rows(0).Item(14) & ""
            txtDelAdd3.Text = DRAdoDataTable.Rows(0).Item(15) & ""
            txtDelTown.Text = DRAdoDataTable.Rows(0).Item(16) & ""
            txtDelCounty.Text = DRAdoDataTable.Rows(0).Item(17) & ""
            txtDelCode.Text = DRAdoDataTable.Rows(0).Item(18) & ""
            txtDelCountry.Text = DRAdoDataTable.Rows(0).Item(19) & ""
            MainEmail = DRAdoDataTable.Rows(0).Item(20) & ""
            AccEmail = DRAdoDataTable.Rows(0).Item(21) & ""
            txtAccType.Text = DRAdoDataTable.Rows(0).Item(23) & ""
            txtStrapline.Text = DRAdoDataTable.Rows(0).Item(22) & ""
            ' The third character of SETTINGS_STRING sets EmailInv. For example, "011" gives 1,
            ' while "01" is too short and gives 0.
            If Len(DRAdoDataTable.Rows(0).Item(12) & "") >= 3 Then
                If Mid(DRAdoDataTable.Rows(0).Item(12) & "", 3, 1) = "1" Then
                    EmailInv = 1
                Else
                    EmailInv = 0
                End If
            Else
                EmailInv = 0
            End If
        Else
            CoyRecID = 0
            txtCustomerNotes.Text = ""
            txtCustomerAccNo.Text = ""
            txtAccAdd1.Text = ""
            txtAccAdd2.Text = ""
            txtAccAdd3.Text = ""
            txtAccTown.Text = ""
            txtAccCounty.Text = ""
            txtAccCode.Text = ""
            txtAccCountry.Text = ""
            txtCreditTerms.Text = ""
            pnlCustomerNotes.Visible = False
            txtDelAdd1.Text = ""
            txtDelAdd2.Text = ""
            txtDelAdd3.Text = ""
            txtDelTown.Text = ""
            txtDelCounty.Text = ""
            txtDelCode.Text = ""
            txtDelCountry.Text = ""
            AccountsEmail = ""
            AccEmail = ""
            MainEmail = ""
            txtStrapline.Text = ""
            txtAccType.Text = ""
            EmailInv = 0
        End If
        DRAdoDataConnect.Close()
        DRAdoDataConnect.Dispose()
        If Len(AccEmail) > 5 Then
            AccountsEmail = AccEmail
        Else
            AccountsEmail = MainEmail
        End If
        txtAccountsEmail.Text = AccountsEmail

        ' These steps run after the fields above are filled because each one reads them.
        ' CustomerNotes uses the notes and CoySettingString, the terms lookup uses txtCreditTerms,
        ' and GetEmailContacts uses CoyRecID.
        CustomerNotes()
        If txtCreditTerms.Text <> "" Then
            GetAccountTermDays()
        Else
            ' With no credit terms, the payment-by date defaults to the current date and time.
            dtpInvoicePaymentBy.Value = Now
        End If
        ' The strapline controls are shown and ticked only when the customer has strapline text.
        If txtStrapline.Text = "" Then
            txtStrapline.Visible = False
            chkStrapline.Visible = False
            chkStrapline.Checked = False
        Else
            txtStrapline.Visible = True
            chkStrapline.Visible = True
            chkStrapline.Checked = True
        End If
        GetEmailContacts()
    End Sub

    ''' <summary>
    ''' Collects the emails of this customer's contacts flagged INVOICE=1 into txtSendEmail. Each
    ''' address is followed by "; ", so two contacts give "a@x; b@y; ". With CoyRecID at 0 the query
    ''' still runs, against COY_ID=0.
    ''' </summary>
    Private Sub GetEmailContacts()
        txtSendEmail.Text = ""
        Dim SelectString As String
        SelectString = "SELECT EMAIL FROM CONTACTS " & _
            " WHERE COY_TYPE='CUSTOMER' AND COY_ID=" & CoyRecID & " " & _
            " AND INVOICE=1 "
        Dim DRAdoDataConnect As New OleDbConnection
        Dim DRAdoDataAdapter As New OleDbDataAdapter
        Dim DRAdoDataTable As New DataTable
        DRAdoDataConnect.ConnectionString = ValdaviaDBCS
        DRAdoDataAdapter = New OleDbDataAdapter(SelectString, DRAdoDataConnect)
        DRAdoDataAdapter.Fill(DRAdoDataTable)
        For I As Integer = 0 To DRAdoDataTable.Rows.Count - 1
            txtSendEmail.Text = txtSendEmail.Text & DRAdoDataTable.Rows(I).Item(0) & "; "
        Next
        DRAdoDataConnect.Close()
        DRAdoDataConnect.Dispose()
        ' The box is hidden when no invoice contacts were found.
        If txtSendEmail.Text = "" Then
            txtSendEmail.Visible = False
        Else
            txtSendEmail.Visible = True
        End If
    End Sub

    Private Sub CustomerNotes()        'Shows Customer Notes on the form.

        ' The panel is shown only when there are notes and either the global ShowCustomerNotes is
        ' 1 or the second settings character is "1". Mid returns an empty string when the settings
        ' string is shorter than two characters, so short strings simply fail the test.
        If txtCustomerNotes.Text <> "" And (ShowCustomerNotes = 1 Or Mid(CoySettingString, 2, 1) = "1") Then
            pnlCustomerNotes.Visible = True
        Else
            pnlCustomerNotes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' For each invoice row, passes the job ID from column 1 through DelNoJBID and writes the
    ''' resulting DeliveryNotes text into column 18. The field must be set before each call because
    ''' GetDeliveryNos takes no parameters.
    ''' </summary>
    Private Sub PopulateDelivery()
        For No As Integer = 0 To dgvInvoiceItems.RowCount - 1
            DelNoJBID = CLng(dgvInvoiceItems.Rows(No).Cells(1).Value)
            GetDeliveryNos()
            dgvInvoiceItems.Rows(No).Cells(18).Value = DeliveryNotes
        Next No
    End Sub

    ''' <summary>
    ''' Builds a comma-separated list of the dispatches linked to the job's batches. When DelRef is
    ''' set it uses the dispatch's DEL_REF text; otherwise it uses the dispatch ID padded to five
    ''' digits, so 42 becomes "00042".
    ''' </summary>
    Private Sub GetDeliveryNos()
        Dim SelectString As String = ""
        If DelRef = True Then
            SelectString = "SELECT D.DEL_REF FROM DISPATCHED D, BATCH B WHERE B.DISPATCH_ID=D.REC_ID AND B.DISPATCH_ID>0 AND B.JOB_ID=" & DelNoJBID
        Else
            SelectString = "SELECT FORMAT(B.DISPATCH_ID,'00000') FROM BATCH B WHERE B.DISPATCH_ID>0 AND B.JOB_ID=" & DelNoJBID
        End If
        ' The field is reset before the query, so a job with no dispatched batches yields an empty
        ' string rather than the previous job's list.
        DeliveryNotes = ""
        Dim DRAdoDataConnect As New OleDbConnection
        Dim DRAdoDataAdapter As New OleDbDataAdapter
        Dim DRAdoDataTable As New DataTable
        DRAdoDataConnect.ConnectionString = ValdaviaDBCS
        DRAdoDataAdapter = New OleDbDataAdapter(SelectString, DRAdoDataConnect)
        DRAdoDataAdapter.Fill(DRAdoDataTable)
        If DRAdoDataTable.Rows.Count > 0 Then
            For No As Integer = 0 To DRAdoDataTable.Rows.Count - 1
                DeliveryNotes = DeliveryNotes & DRAdoDataTable.Rows(No).Item(0)
                ' A separator goes between items but not after the last, giving for example
                ' "00042, 00051".
                If No < DRAdoDataTable.Rows.Count - 1 Then
                    DeliveryNotes = DeliveryNotes & ", "
                End If
            Next No
        End If
        DRAdoDataConnect.Close()
        DRAdoDataConnect.Dispose()
    End Sub

    ''' <summary>
    ''' Fills cboOrderNo with the distinct SALES order numbers that have invoiceable jobs for
    ''' CoyRecID. The same checkboxes choose the filters, and minimum-order replaces the non-batch
    ''' choices. In batch mode, proforma and minimum-order are not consulted.
    ''' </summary>
    Private Sub GetItemOrderNos()
        cboOrderNo.Items.Clear()
        Dim SelectString As String = ""

        If chkIncludeBatches.Checked = False Then
            If chkProformaInvoice.Checked = True Then
                SelectString = "SELECT DISTINCT(O.ORDER_NO) " & _
                    " FROM JOBS J, ORDERS O WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " & _
                    " AND J.INVOICE_ID=0  AND J.FOC<>1 AND J.BATCH_INV_QTY=0 AND J.PRICE>0 AND " & _
                    " J.DATE_COMPLETE IS NULL AND J.COY_ID=" & CoyRecID & " ORDER BY O.ORDER_NO"
            Else
                ' This query and the batch query filter DBS=0 in every case, not only when DayBook
                ' is set.
                SelectString = "SELECT DISTINCT(O.ORDER_NO) " & _
                " FROM JOBS J, ORDERS O WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " & _
                " AND J.INVOICE_ID=0 AND J.DBS=0 " & _
                " AND J.FOC<1 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND J.PRICE>0 AND " & _
                " J.DATE_COMPLETE IS NOT NULL AND J.COY_ID=" & CoyRecID & " ORDER BY O.ORDER_NO"
            End If
            If chkMinimumOrderInvoice.Checked = True Then
                SelectString = "SELECT DISTINCT(O.ORDER_NO) " & _
                 " FROM JOBS J, ORDERS O WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " & _
                 " AND J.INVOICE_ID=0 AND O.MIN_ORDER=1 " & _
                 " AND J.FOC<1 AND J.MIN_CHARGE=2 AND " & _
                 " J.DATE_COMPLETE IS NOT NULL AND J.COY_ID=" & CoyRecID & " ORDER BY O.ORDER_NO"
            End If
        Else
            ' Batch mode requires an uninvoiced batch row on an incomplete job.
            SelectString = "SELECT DISTINCT(O.ORDER_NO) " & _
                " FROM JOBS J, ORDERS O, BATCH B " & _
                " WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " & _
                " AND J.INVOICE_ID=0 AND J.DBS=0 " & _
                " AND B.INVOICE_ID=0 AND J.FOC<>1 AND J.PRICE>0 AND B.JOB_ID=J.REC_ID " & _
                " AND J.DATE_COMPLETE IS NULL AND J.COY_ID=" & CoyRecID & " ORDER BY O.ORDER_NO"
        End If

        Dim DRAdoDataConnect As New OleDbConnection
        Dim DRAdoDataAdapter As New OleDbDataAdapter
        Dim DRAdoDataTable As New DataTable
        DRAdoDataConnect.ConnectionString = ValdaviaDBCS
        DRAdoDataAdapter = New OleDbDataAdapter(SelectString, DRAdoDataConnect)
        DRAdoDataAdapter.Fill(DRAdoDataTable)

        For No As Integer = 0 To DRAdoDataTable.Rows.Count - 1
            cboOrderNo.Items.Add(DRAdoDataTable.Rows(No).Item(0) & "")
        Next No
        ' The combo is enabled only when orders exist, and the label shows the count, for example
        ' "3 Order(s)".
        If DRAdoDataTable.Rows.Count > 0 Then
            cboOrderNo.Enabled = True
            lblOrders.Text = DRAdoDataTable.Rows.Count & " Order(s)"
        Else
            cboOrderNo.Enabled = False
            lblOrders.Text = ""
        End If
        DRAdoDataConnect.Close()
        DRAdoDataConnect.Dispose()
    End Sub

End Class
