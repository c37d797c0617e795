' Adds three jobs to the invoice form: emailing the current invoice as a PDF, copying customer
' balances from an ODBC ledger into the COMPANIES table, and moving jobs through the day book
' views. For email, btnEmailPDF_Click prints the invoice to a PDF file, and one tick of
' tmrAttachPDFtoEmail later MakePDFEmail fills the shared Email* fields and opens frmEmail. For
' balances, GetSageCustomers loads the ledger into dgvSage and sets SageReadOK; BalanceTransfer
' runs only when that flag is true and writes each grid row into COMPANIES. Day book handlers move
' jobs between views by changing their DBS flag, record the current view in DBookView, and colour
' the next expected button gold.
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data
Imports System.Math
Imports System
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports System.Drawing.Printing


Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form


#Region "Email"
    Private Sub btnEmailPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailPDF.Click
        ' While the database status menu item is showing, the message treats the session as the
        ' training database, and no PDF is produced.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            MsgBox("Not available in training mode", vbInformation, "Training Database")
            Exit Sub
        End If
        GetPDFTime() 'ensures a different time each time so the pdf created has a different and thus recognisable name
        pnlAttachPDF.Visible = True
        ' PDFEmail = 1 is a form-wide flag set before printing, so the shared print handler can
        ' tell this run is for the email attachment.
        PDFEmail = 1
        Dim l As Integer
        Dim CopyNo As Integer
        GetPrinterSettings()
        ' The copy loop is fixed at one pass, so exactly one PDF is printed. The page and list
        ' counters are reset inside it so PrintStuff starts from the first record every time.
        l = 1
        For CopyNo = 1 To l
            Page = 1
            ListStart = 1
            ListFinish = RecordMax

            Try
                Dim p As New PrintDocument
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    p.DefaultPageSettings.Landscape = True
                Else
                    p.DefaultPageSettings.Landscape = False
                End If

                AddHandler p.PrintPage, AddressOf PrintStuff

                Dim Source As PaperSource
                ' Paper trays are read from a new PrinterSettings, which describes the default
                ' printer, before the printer is switched to PDFPrinterName. If several trays
                ' match PrinterTray, the last one wins; if none match, the default source stays.
                If PrinterTray <> "" Then
                    Dim TraySettings As New PrinterSettings()
                    For Each Source In TraySettings.PaperSources
                        If Source.SourceName = PrinterTray Then
                            p.DefaultPageSettings.PaperSource = Source
                        End If
                    Next
                End If

                ' The current printer name is saved here and put back after Print, with
                ' PrintToFile cleared.
                CurrentPrinter = p.PrinterSettings.PrinterName
                p.PrinterSettings.PrinterName = PDFPrinterName
                ' Each backslash in the built path becomes the platform separator, so on a '/'
                ' system "Shared\ObmeRen\Output\Invoice123.pdf" turns into
                ' "Shared/ObmeRen/Output/Invoice123.pdf". The file name carries only the invoice
                ' number, so printing the same invoice again reuses the same file name.
                p.PrinterSettings.PrintFileName = Replace(ServerPath & "Shared\ObmeRen\Output\Invoice" & txtInvoiceNo.Text & ".pdf", "\", IO.Path.DirectorySeparatorChar)
                p.PrinterSettings.PrintToFile = True
                ' MonoPrintController drives the page events in place of the default controller,
                ' and Print runs PrintStuff once per page.
                p.PrintController = New MonoPrintController
                p.Print()
                p.PrinterSettings.PrinterName = CurrentPrinter
                p.PrinterSettings.PrintToFile = False
            Catch ex As System.Exception
                MessageBox.Show(ex.ToString, "There is a problem attaching PDF to email")
            End Try

            Page = 1
        Next

        ' The attachment step is not run here. It is left to the timer, whose handler runs once
        ' and then hands the file to MakePDFEmail.
        tmrAttachPDFtoEmail.Enabled = True

    End Sub

    Private Sub MakePDFEmail()
        ' Builds the same Output\Invoice<number>.pdf name that btnEmailPDF_Click printed to, from
        ' the same ServerPath and invoice number.
        EmailAttFile = ServerPath & "Shared\ObmeRen\Output\Invoice" & txtInvoiceNo.Text & ".pdf"
        ' An address typed in txtSendEmail overrides the account's email; when that box is empty,
        ' the accounts email is used.
        If txtSendEmail.Text = "" Then
            EmailToAddress = txtAccountsEmail.Text
        Else
            EmailToAddress = txtSendEmail.Text
        End If

        EmailType = "Invoice"
        EmailSub = "Invoice : " & txtInvoiceNo.Text & " from " & ThisCompany(0)
        EmailMsg = EmailBody
        ' These shared Email* fields are the only input frmEmail gets, so all of them must be set
        ' before this modal call. Code after this call runs only once the dialog has closed.
        frmEmail.ShowDialog()

    End Sub

    Private Sub tabAddUpdateInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabAddUpdateInvoice.Click

    End Sub

    Private Sub tmrAttachPDFtoEmail_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAttachPDFtoEmail.Tick
        ' The timer switches itself off first, so one click of the email button gives exactly one
        ' email dialog and one MarkEmailed call.
        tmrAttachPDFtoEmail.Enabled = False
        MakePDFEmail()
        pnlAttachPDF.Visible = False
        MarkEmailed()

    End Sub
#End Region

    Private Sub dgvMachineJobs_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMJ.CellValueChanged
        ' EditItems is true only while dgvMJ has focus, so totals are recalculated for edits made
        ' in the grid and not for values loaded into it while unfocused. The selection count is
        ' refreshed on every change.
        If EditItems = True Then CalculateValues()
        GetSelectedCount()

    End Sub

    Private Sub dgvMachineJobs_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMJ.GotFocus
        EditItems = True

    End Sub

    Private Sub dgvMachineJobs_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMJ.LostFocus
        EditItems = False

    End Sub

    Private Sub chkMachineJobsMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMachineJobsMode.CheckedChanged
        ' Branches on MachineMode, not on the box's own Checked value. A machine invoice turns off
        ' the invoice output panel.
        If MachineMode = True Then
            InvoiceType = "MACHINE INVOICE"
            pnlInvoiceOutput.Enabled = False
        Else
            InvoiceType = "INVOICE"
            pnlInvoiceOutput.Enabled = True
        End If

    End Sub

#Region "Sage"
    ''' <summary>
    ''' Set to False at the start of each ledger read and to True only after the grid has been
    ''' filled and formatted. Both transfer triggers check it before calling BalanceTransfer.
    ''' </summary>
    Private SageReadOK As Boolean = False

    Private Sub GetSageCustomers()
        ' The DSN and credentials are joined into one ODBC connection string. The connection is
        ' never opened explicitly; Fill opens and closes it.
        Dim SageDatabase As String = SageDSN & ";pwd=" & SagePassword & ";uid=" & SageUserID
        Dim SageConnect As New Odbc.OdbcConnection
        Dim SageAdapter As New Odbc.OdbcDataAdapter
        Dim SageDataTable As New DataTable
        Dim sql As String

        sql = "SELECT SALES_LEDGER.ACCOUNT_REF, SALES_LEDGER.NAME,  SALES_LEDGER.BALANCE, SALES_LEDGER.CREDIT_LIMIT FROM SALES_LEDGER  ORDER BY SALES_LEDGER.ACCOUNT_REF "

        SageReadOK = False
        Try
            SageConnect.ConnectionString = SageDatabase

            SageAdapter = New Odbc.OdbcDataAdapter(sql, SageConnect)
            SageAdapter.Fill(SageDataTable)
            ' Column indexes 0 to 3 follow the SELECT order: account ref, name, balance and credit
            ' limit. The two money columns are shown to two decimals and right-aligned.
            dgvSage.DataSource = SageDataTable
            dgvSage.Columns(0).Width = 80
            dgvSage.Columns(1).Width = 180
            dgvSage.Columns(2).Width = 70
            dgvSage.Columns(3).Width = 70
            dgvSage.Columns(2).DefaultCellStyle.Format = "0.00"
            dgvSage.Columns(3).DefaultCellStyle.Format = "0.00"
            dgvSage.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvSage.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            SageConnect.Close()
            SageConnect.Dispose()
            SageReadOK = True


        Catch ex As System.Exception
            ' On any failure the message is shown and SageReadOK stays False. The local grid below
            ' is still refreshed.
            MsgBox(ex.Message, vbCritical, "Sage Balance Transfer")
        End Try
        RefreshBalTransCoy()

    End Sub

    ''' <summary>
    ''' Loads customer rows from COMPANIES into dgvBalTrans, using the same four-column layout and
    ''' formats as dgvSage so the two lists line up. It runs after every ledger read and again after
    ''' a transfer, so the new balances show.
    ''' </summary>
    Private Sub RefreshBalTransCoy()
        Dim ConnectDB As New OleDb.OleDbConnection
        Dim CoyAdapter As New OleDb.OleDbDataAdapter
        Dim CoyDataTable As New DataTable
        ConnectDB.ConnectionString = ValdaviaDBCS
        ConnectDB.Open()
        Dim sql As String
        sql = "SELECT ACC_REF, COMPANY_NAME, BALANCE,  CREDIT_LIMIT FROM COMPANIES " _
               & " WHERE COMPANY_TYPE='CUSTOMER' ORDER BY ACC_REF"

        CoyAdapter = New OleDb.OleDbDataAdapter(sql, ConnectDB)
        CoyAdapter.Fill(CoyDataTable)
        dgvBalTrans.DataSource = CoyDataTable
        ConnectDB.Close()
        ConnectDB.Dispose()

        dgvBalTrans.Columns(0).Width = 80
        dgvBalTrans.Columns(1).Width = 180
        dgvBalTrans.Columns(2).Width = 70
        dgvBalTrans.Columns(3).Width = 70
        dgvBalTrans.Columns(2).DefaultCellStyle.Format = "0.00"
        dgvBalTrans.Columns(3).DefaultCellStyle.Format = "0.00"
        dgvBalTrans.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvBalTrans.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

    ''' <summary>
    ''' Copies each dgvSage row's balance into the matching customer in COMPANIES, matched on
    ''' ACC_REF. A ledger account with no CUSTOMER row of that ref updates nothing.
    ''' </summary>
    Private Sub BalanceTransfer()
        Dim SageAccRef As String = ""
        Dim cBalance As Single = 0
        Dim UpdateBalanceSql As String = ""
        Dim ConnectDB As New OleDb.OleDbConnection
        Dim CoyAdapter As New OleDb.OleDbDataAdapter
        Dim CoyDataTable As New DataTable
        ' The time is taken once, so every row updated in this run gets the same BALANCE_UPDATED
        ' value.
        Dim ClockNow As DateTime = Now
        pbrSage.Maximum = dgvSage.RowCount
        pbrSage.Value = 0
        For UpdRows As Integer = 0 To dgvSage.RowCount - 1
            pbrSage.Value = UpdRows
            ' DoEvents lets the progress bar repaint during the loop. The calling handlers disable
            ' btnSage beforehand so it cannot be started again meanwhile.
            Application.DoEvents()
            ' Cell 0 is ACCOUNT_REF and cell 2 is BALANCE, as in the SELECT in GetSageCustomers.
            SageAccRef = dgvSage.Rows(UpdRows).Cells(0).Value + "" 'Account_Ref Field; gathered initially from Sage DB
            cBalance = dgvSage.Rows(UpdRows).Cells(2).Value 'Balance Field (2)
            UpdateBalanceSql = "UPDATE COMPANIES SET BALANCE=?, BALANCE_UPDATED=? WHERE COMPANY_TYPE='CUSTOMER' AND ACC_REF=?"
            ConnectDB.ConnectionString = ValdaviaDBCS

            CoyAdapter = New OleDb.OleDbDataAdapter(UpdateBalanceSql, ConnectDB)
            ' OleDb binds "?" markers by position, so these three Adds must stay in the order
            ' BALANCE, BALANCE_UPDATED, ACC_REF.
            CoyAdapter.SelectCommand.Parameters.Add("?", OleDb.OleDbType.Single).Value = cBalance
            ' Seconds and fractions are dropped: 14:37:52.4 on a given day is stored as 14:37:00
            ' on that day.
            CoyAdapter.SelectCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = ClockNow.Date.AddHours(ClockNow.Hour).AddMinutes(ClockNow.Minute)
            CoyAdapter.SelectCommand.Parameters.Add("?", OleDb.OleDbType.VarWChar).Value = SageAccRef
            ' Fill executes the UPDATE through the adapter's select command, opening and closing
            ' the connection itself. For example, a row "ABC01" with balance 125.5 sets BALANCE =
            ' 125.5 on customer ABC01.
            CoyAdapter.Fill(CoyDataTable)
            CoyAdapter.Update(CoyDataTable)


        Next UpdRows
        ConnectDB.Close()
        ConnectDB.Dispose()
        RefreshBalTransCoy()
        MsgBox("Balances transfered", vbInformation, "Sage Balance Transfer")

    End Sub

    Private Sub btnSage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSage.Click
        btnSage.Enabled = False
        ' An error in reading Sage is reported and BalanceTransfer is skipped.
        GetSageCustomers()
        ' The existing comment applies here: BalanceTransfer runs only if the read just done set
        ' SageReadOK.
        If SageReadOK Then BalanceTransfer()
        btnSage.Enabled = True

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs the same read-then-transfer sequence as btnSage_Click. The arrow is hidden and the
    ''' button disabled while it runs, so neither trigger can start it twice.
    ''' </summary>
    Private Sub picArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picArrow.Click
        btnSage.Enabled = False
        picArrow.Visible = False
        GetSageCustomers()
        If SageReadOK Then BalanceTransfer()
        btnSage.Enabled = True
        picArrow.Visible = True

    End Sub

#End Region

    Private Sub btnDeliveryNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeliveryNote.Click
        ' The dispatch form's default instance is shown as a child of the main MDI window.
        frmDispatch.MdiParent = mdiValdavia
        frmDispatch.Show()

    End Sub

    Private Sub txtOrderRef_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrderRef.TextChanged

    End Sub

    Private Sub tmrLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLoad.Tick
        ' The load timer fires once. DoEvents lets the form paint before the lookup lists, the
        ' next invoice number and the unpriced job grid are loaded.
        tmrLoad.Enabled = False
        Application.DoEvents()
        GetInvoiceCustomers()
        GetNextInvoiceNo()
        GetTaxCodes()
        GetNominalCode()
        GetTransType()
        GetDeptCode()
        GetAdditionDescriptions()
        GetPercentDescription()
        GetCurrencies()
        MakeEmptyDGV()
        RefreshUnpricedJobs()
        ' The unpriced job count is announced only when PromptUnpriced is 1 and at least one job
        ' is listed.
        If PromptUnpriced = 1 And dgvUnpricedJobs.Rows.Count > 0 Then
            MsgBox("There are " & dgvUnpricedJobs.Rows.Count & " jobs for pricing.", vbInformation, "Unpriced Jobs")
        End If
        GetPrinterSettings()
    End Sub

    Private Sub chkCreditNote_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCreditNote.CheckedChanged

    End Sub

    Private Sub txtCreditTerms_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCreditTerms.TextChanged

    End Sub

    Private Sub chkShowAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowAll.CheckedChanged
        ' With "show all" ticked, the since-date filter is hidden. The invoice list is reloaded in
        ' both states.
        If chkShowAll.Checked = True Then
            dtpInvoiceSinceDate.Visible = False
            lblInvoiceSinceDate.Visible = False
        Else
            dtpInvoiceSinceDate.Visible = True
            lblInvoiceSinceDate.Visible = True
        End If
        RefreshInvoices()
    End Sub

    Private Sub chkPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintPreview.Click
        ' The print button follows the preview box only while the invoice can still be saved.
        ' Otherwise its state is left as it is.
        If btnSaveInvoice.Enabled = True Then
            btnPrintInvoice.Enabled = chkPrintPreview.Checked
        End If
    End Sub

    Private Sub btnGetMICustomers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetMICustomers.Click
        ' The multi-invoice customer list is loaded only when MultiDocBatchPrint is on.
        If MultiDocBatchPrint = True Then
            GetMultiInvoiceCustomers()
        End If
    End Sub

    Private Sub chkSelectAllMulti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAllMulti.CheckedChanged
        For Sall As Integer = 0 To dgvMultiInvoiceCustomers.Rows.Count - 1
            If chkSelectAllMulti.Checked = True Then
                ' Cell 1 is the tick column. Every row is set to 1 or 0 to match the select-all
                ' box.
                dgvMultiInvoiceCustomers.Rows(Sall).Cells(1).Value = 1
            Else
                dgvMultiInvoiceCustomers.Rows(Sall).Cells(1).Value = 0
            End If
        Next
    End Sub

    Private Sub cboTransactionCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTransactionCode.SelectedIndexChanged

    End Sub

    Private Sub cboTaxCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxCode.SelectedIndexChanged

    End Sub

    Private Sub cboMITax_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMITax.SelectedIndexChanged

    End Sub

    Private Sub cboMITax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMITax.TextChanged

        ' The VAT rate is looked up again on every text change, typed text included, not only when
        ' a list item is picked.
        GetMIVatRate()
    End Sub

    Private Sub btnInvoiceSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvoiceSelected.Click
        btnInvoiceSelected.Enabled = False
        pbrMI.Value = 0
        ' The bar's maximum is the row count and it is set to mcn + 1, so it reaches full on the
        ' last row.
        pbrMI.Maximum = dgvMultiInvoiceCustomers.Rows.Count

        For mcn As Integer = 0 To dgvMultiInvoiceCustomers.Rows.Count - 1
            pbrMI.Value = mcn + 1
            MICoyRecID = dgvMultiInvoiceCustomers.Rows(mcn).Cells(0).Value
            ' The third character of cell 6 decides emailing. "001" gives EmailInv = 1, "010"
            ' gives 0, and a value shorter than three characters, such as "01", also gives 0.
            If Len(dgvMultiInvoiceCustomers.Rows(mcn).Cells(6).Value) >= 3 Then
                If Mid(dgvMultiInvoiceCustomers.Rows(mcn).Cells(6).Value, 3, 1) = "1" Then
                    EmailInv = 1
                Else
                    EmailInv = 0
                End If
            Else
                EmailInv = 0
            End If
            ' Only ticked rows are invoiced. The form's credit terms box and invoice date are
            ' overwritten for each one (the payment date counts from the multi-invoice date), and
            ' ResetInvoice clears the form after the loop.
            If dgvMultiInvoiceCustomers.Rows(mcn).Cells(1).Value <> 0 Then
                txtCreditTerms.Text = dgvMultiInvoiceCustomers.Rows(mcn).Cells(7).Value + ""
                dtpInvoiceDate.Value = dtpMIDate.Value
                GetAccountTermDays()
                CreateMultiInvoice()
            End If
        Next mcn
        GetInvoiceCustomers()
        ResetInvoice()
    End Sub

    Private Sub chkUnPrinted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnPrinted.CheckedChanged
        RefreshInvoices()
    End Sub

    Private Sub cboOrderNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOrderNo.SelectedIndexChanged

    End Sub

    Private Sub btnSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSales.Click
        frmSales.MdiParent = mdiValdavia
        frmSales.Show()
    End Sub

    Private Sub chkMinimumOrderInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMinimumOrderInvoice.CheckedChanged

    End Sub

    Private Sub chkProformaInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProformaInvoice.CheckedChanged

    End Sub

#Region "Change price"
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        CalculateValues()
        tabInvoices.SelectTab(0)
        MsgBox("To save changes to this invoice click 'Save'.", vbInformation, "Save Changes")

    End Sub

#End Region

#Region "InvoiceItemsGrid"

    Private Sub dgvInvoiceItems_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInvoiceItems.CellContentClick
        lblInvoiceChanges.Visible = True
        dgvInvoiceItems.EndEdit() ' Mono keeps a clicked tick uncommitted until the edit ends
    End Sub


#End Region

    Private Sub btnDB1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDB1.Click
        ' When DBBatch is off, the completed-jobs box is locked and forced on. When DBBatch is on,
        ' the user can choose.
        chkCompleteJobs.Enabled = DBBatch
        If chkCompleteJobs.Enabled = False Then
            chkCompleteJobs.Checked = True
        End If
        RefreshDayBook1()
        lblDBTitle.Text = "Processed Jobs Queueing"
        btnSendToDB.Enabled = True
        btnSendBack.Enabled = False
        btnPricesReviewed.Enabled = False
        btnSubmitToInvoice.Enabled = False
        btnSavePrices.Enabled = False
        btnSendBack.BackColor = Color.Transparent
        btnSubmitToInvoice.BackColor = Color.Transparent
        btnPricesReviewed.BackColor = Color.Transparent
        btnSavePrices.BackColor = Color.Transparent
        ' The send-to-day-book button is coloured gold to mark it as the next step in this view.
        ' DBookView = 1 records which day book view is showing.
        btnSendToDB.BackColor = Color.Gold
        btnDB1.BackColor = Color.Transparent
        DBookView = 1

        TickCount()
    End Sub

    Private Sub btnShowUnpriced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowUnpriced.Click
        RefreshUnpricedJobs()
        ' View 0 is the unpriced jobs list. Only prices can be saved here, and the day book timer
        ' is started.
        DBookView = 0
        lblDBTitle.Text = "Unpriced Jobs"
        chkCompleteJobs.Enabled = True
        btnPricesReviewed.Enabled = False
        btnSavePrices.Enabled = True
        tmrDayBook.Enabled = True
        lblSelQty.Text = ""
    End Sub

    Private Sub btnSendToDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendToDB.Click
        ' Any answer other than No goes ahead. SelQty and RecQty are the counts shown to the user
        ' when asking.
        If MsgBox("You are about to send " & SelQty & " jobs to the review day book." & vbCrLf & "Are you sure you want to do this?", vbYesNo + vbQuestion, SelQty & " out of " & RecQty & " records selected") <> vbNo Then

            btnSendToDB.Enabled = False


            ' Character 19 of LoginAuth works as the price-change permission flag: "0" refuses
            ' when Login is set.
            If Login And Mid(LoginAuth, 19, 1) = "0" Then
                MsgBox("You do not have permission to change prices!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
                Exit Sub
            End If
            Dim OutVal As String
            For rr As Integer = 0 To dgvUnpricedJobs.Rows.Count - 1
                ' The pound sign and thousands commas are stripped and Val reads the leading
                ' number: "£12.50" becomes 12.5 and "1,250.00" becomes 1250.
                OutVal = dgvUnpricedJobs.Rows(rr).Cells(13).Value
                OutVal = Replace(OutVal, "£", "")
                OutVal = Replace(OutVal, ",", "")
                'Package OutVal as VAL(OutVal) updating the DGV Cell
                dgvUnpricedJobs.Rows(rr).Cells(13).Value = Val(OutVal)
                If Val(dgvUnpricedJobs.Rows(rr).Cells(1).Value) <> 0 Then
                    Dim UJRecID As Long = Val(dgvUnpricedJobs.Rows(rr).Cells(0).Value)
                    Dim DBFlag As Short = 2
                    ' DBS = 2 is the value RefreshDayBook2 filters on, so each job sent here
                    ' appears in the price review view.
                    SubmitToDB(UJRecID, DBFlag)
                End If
            Next rr
            RefreshDayBook1()


            btnSubmitToInvoice.BackColor = Color.Transparent
            btnPricesReviewed.BackColor = Color.Transparent
            btnSavePrices.BackColor = Color.Transparent
            btnSendToDB.BackColor = Color.Transparent
            btnSendBack.BackColor = Color.Gold
            btnDB2.BackColor = Color.Gold
            btnDB1.BackColor = Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' Sets the DBS stage flag of one job. The SQL is built from the two numeric arguments and run
    ''' through Fill, which opens and closes the connection.
    ''' </summary>
    Private Sub SubmitToDB(ByVal UJRecID As Long, ByVal DBFlag As Short)
        Dim Updjob As String = "UPDATE JOBS SET DBS=" & DBFlag & " WHERE REC_ID=" & UJRecID
        Dim ConnectDB As New OleDb.OleDbConnection
        Dim JobAdapter As New OleDb.OleDbDataAdapter
        Dim JobDataTable As New DataTable
        ConnectDB.ConnectionString = ValdaviaDBCS
        JobAdapter = New OleDb.OleDbDataAdapter(Updjob, ConnectDB)
        JobAdapter.Fill(JobDataTable)
        JobAdapter.Update(JobDataTable)
        ConnectDB.Close()
        ConnectDB.Dispose()

    End Sub

#Region "DB2"
    ''' <summary>
    ''' Rebuilds the review grid from jobs at DBS = 2. It clears the grid and the select-every box
    ''' first, so repeated calls do not stack rows.
    ''' </summary>
    Private Sub RefreshDayBook2()

        chkSelectEvery.Checked = False
        chkSelectEvery.Enabled = True
        dgvUnpricedJobs.Rows.Clear()
        Dim sql As String = ""


        ' Lists customer sales-order jobs that are not invoiced (INVOICE_ID = 0), not free of
        ' charge, have MIN_CHARGE other than 2 and a job number longer than 4 characters, and are
        ' at day book stage 2.
        sql = "SELECT J.REC_ID, J.JOB_NO, J.MJC, C.COMPANY_NAME, O.ORDER_NO, O.ORDER_DATE, P.PART_NO, P.PART_NAME, J.ORDER_QTY, J.UNITS, F.FINISH, J.MIN_CHARGE, J.PRICE, J.DATE_COMPLETE, J.ORDER_ID FROM JOBS J, ORDERS O, FINISH F, COMPANIES C, PARTS P WHERE J.FINISH_ID=F.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.PART_ID=P.REC_ID AND J.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' AND J.MIN_CHARGE<>2 AND J.FOC=0 AND LEN(J.JOB_NO)>4 AND J.INVOICE_ID=0 AND J.DBS=2 "
        If chkCompleteJobs.Checked = True Then
            sql = sql & " AND J.DATE_COMPLETE IS NOT NULL"
        End If

        sql = sql & " ORDER BY J.REC_ID"


        Dim ConnectDB As New OleDb.OleDbConnection
        Dim JobAdapter As New OleDb.OleDbDataAdapter
        Dim JobDataTable As New DataTable
        ConnectDB.ConnectionString = ValdaviaDBCS

        JobAdapter = New OleDb.OleDbDataAdapter(sql, ConnectDB)
        JobAdapter.Fill(JobDataTable)

        'fill grid
        For ujrc As Integer = 0 To JobDataTable.Rows.Count - 1
            ' Item 13 is DATE_COMPLETE. When it is empty, the grid shows "IN PROCESS" instead of a
            ' date. Grid cells are 0 REC_ID, 1 tick, 2 to 11 the job details, 12 MIN_CHARGE, 13
            ' PRICE, 14 completion and 15 ORDER_ID.
            If JobDataTable.Rows(ujrc).Item(13) + "" = "" Then
                dgvUnpricedJobs.Rows.Add(JobDataTable.Rows(ujrc).Item(0), 0, JobDataTable.Rows(ujrc).Item(1) + "", JobDataTable.Rows(ujrc).Item(2), JobDataTable.Rows(ujrc).Item(3) + "", JobDataTable.Rows(ujrc).Item(4) + "", JobDataTable.Rows(ujrc).Item(5), JobDataTable.Rows(ujrc).Item(6) + "", JobDataTable.Rows(ujrc).Item(7) + "", JobDataTable.Rows(ujrc).Item(8), JobDataTable.Rows(ujrc).Item(9) + "", JobDataTable.Rows(ujrc).Item(10) + "", JobDataTable.Rows(ujrc).Item(11), JobDataTable.Rows(ujrc).Item(12), "IN PROCESS", JobDataTable.Rows(ujrc).Item(14))
            Else
                dgvUnpricedJobs.Rows.Add(JobDataTable.Rows(ujrc).Item(0), 0, JobDataTable.Rows(ujrc).Item(1) + "", JobDataTable.Rows(ujrc).Item(2), JobDataTable.Rows(ujrc).Item(3) + "", JobDataTable.Rows(ujrc).Item(4) + "", JobDataTable.Rows(ujrc).Item(5), JobDataTable.Rows(ujrc).Item(6) + "", JobDataTable.Rows(ujrc).Item(7) + "", JobDataTable.Rows(ujrc).Item(8), JobDataTable.Rows(ujrc).Item(9) + "", JobDataTable.Rows(ujrc).Item(10) + "", JobDataTable.Rows(ujrc).Item(11), JobDataTable.Rows(ujrc).Item(12), JobDataTable.Rows(ujrc).Item(13) + "", JobDataTable.Rows(ujrc).Item(14))
            End If
        Next ujrc

        dgvUnpricedJobs.Columns(1).Visible = True
        dgvUnpricedJobs.Columns(1).Width = 30
        dgvUnpricedJobs.Columns(2).Width = 55
        dgvUnpricedJobs.Columns(3).Width = 50
        dgvUnpricedJobs.Columns(4).Width = 180
        dgvUnpricedJobs.Columns(5).Width = 90
        dgvUnpricedJobs.Columns(6).Width = 75
        dgvUnpricedJobs.Columns(7).Width = 130
        dgvUnpricedJobs.Columns(8).Width = 150
        dgvUnpricedJobs.Columns(9).Width = 40
        dgvUnpricedJobs.Columns(10).Width = 50
        dgvUnpricedJobs.Columns(11).Width = 150
        dgvUnpricedJobs.Columns(12).Width = 30
        dgvUnpricedJobs.Columns(13).Width = 75
        dgvUnpricedJobs.Columns(14).Width = 75
        ' The MJC column (cell 3) is shown only when MJCMode is 1.
        If MJCMode = 1 Then
            dgvUnpricedJobs.Columns(3).Visible = True
        Else
            dgvUnpricedJobs.Columns(3).Visible = False
        End If

        ConnectDB.Close()
        ConnectDB.Dispose()
    End Sub

    Private Sub btnDB2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDB2.Click
        ' Uses the same DBBatch lock on the completed-jobs box as the first day book view, before
        ' the reload reads it.
        chkCompleteJobs.Enabled = DBBatch
        If chkCompleteJobs.Enabled = False Then
            chkCompleteJobs.Checked = True
        End If
        RefreshDayBook2()
        tmrDayBook.Enabled = True
        lblDBTitle.Text = "Day Book Price Review"
        btnSendToDB.Enabled = False
        btnSendBack.Enabled = True
        btnPricesReviewed.Enabled = True
        btnSubmitToInvoice.Enabled = False
        btnSavePrices.Enabled = False
        btnSubmitToInvoice.BackColor = Color.Transparent
        btnPricesReviewed.BackColor = Color.Gold
        btnSavePrices.BackColor = Color.Transparent
        btnSendToDB.BackColor = Color.Transparent
        btnSendBack.BackColor = Color.Gold
        btnDB2.BackColor = Color.Transparent
        ' View 2 is the price review. Sending back and confirming reviewed prices are enabled, and
        ' both are coloured gold.
        DBookView = 2
        TickCount()
    End Sub

#End Region

#Region "DB3"
    Private Sub btnPricesReviewed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPricesReviewed.Click
        If MsgBox("You are about to save edited prices" & vbCrLf & "Are you sure you want to do this?", vbYesNo + vbQuestion, SelQty & "Save") <> vbNo Then

            btnPricesReviewed.Enabled = False
            btnSendBack.Enabled = False


            If Login And Mid(LoginAuth, 19, 1) = "0" Then
                MsgBox("You do not have permission to change prices!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
                Exit Sub
            End If
            Dim OutVal As String
            For rr As Integer = 0 To dgvUnpricedJobs.Rows.Count - 1
                OutVal = dgvUnpricedJobs.Rows(rr).Cells(13).Value
                OutVal = Replace(OutVal, "£", "")
                OutVal = Replace(OutVal, ",", "")
                'Package OutVal as VAL(OutVal) updating the DGV Cell
                dgvUnpricedJobs.Rows(rr).Cells(13).Value = Val(OutVal)
                ' Any row with a price above zero is saved, whether it is ticked or not. A row
                ' priced 0 or with no readable number is skipped.
                If Val(dgvUnpricedJobs.Rows(rr).Cells(13).Value) > 0 Then
                    Dim UJRecID As Long = Val(dgvUnpricedJobs.Rows(rr).Cells(0).Value)
                    Dim UPrice As Single = Val(OutVal)
                    ' Abs turns a MIN_CHARGE tick value of -1 into 1 before it is saved.
                    Dim UMin As Short = Math.Abs(Val(dgvUnpricedJobs.Rows(rr).Cells(12).Value))
                    SavePrice(UJRecID, UPrice, UMin)
                    ' The order value routine takes no argument, so the job's order id (cell 15)
                    ' is passed through PriceChangedJobOrderID and must be set before the call.
                    PriceChangedJobOrderID = dgvUnpricedJobs.Rows(rr).Cells(15).Value
                    CalculatePriceChangeOrderValue()
                End If
            Next rr


            btnSubmitToInvoice.Enabled = True
            btnSendBack.BackColor = Color.Transparent
            btnSubmitToInvoice.BackColor = Color.Gold
            btnPricesReviewed.BackColor = Color.Transparent
            btnSavePrices.BackColor = Color.Transparent
            btnSendToDB.BackColor = Color.Transparent
            ' View 3 leaves only Submit to Invoice enabled and gold as the next step.
            DBookView = 3
            TickCount()
        End If
    End Sub

#End Region


End Class
