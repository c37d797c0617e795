' Sets up the invoice form from shared settings when it loads, and provides the query routines
' that fill its grids and fields from the database. The load handler shows or hides labels,
' buttons, tabs and panels according to global flags. It also sets the invoice type and the
' default since-date, fills the output layout list through GetDXOF and sets the CSV path.
' GetCustomerList walks the customer rows and calls GetCustomerSales for each one: the customer id
' goes in through the shared AnCoyId field and the total comes back through GotValue.
' RefreshUnpricedJobs and RefreshDayBook1 both reload dgvUnpricedJobs from the same fifteen-field
' select list, but with different filters and selection settings.
Imports System.IO
Imports System.Data.OleDb
Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once as the form loads and reads only shared settings, so the form reflects whatever
    ''' those globals hold at that moment.
    ''' </summary>
    Private Sub frmInvoice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shows SDF in upper case so the user can see the date format that the query strings also
        ' use.
        lblDateFormat.Text = UCase(SDF)

        If UseLastPartPrice = 1 Then
            lblUseLastPrice.Visible = True
        Else
            lblUseLastPrice.Visible = False
        End If

        lblAccsPackage.Text = "Accounts Package CSV Format: " & AccsPackage

        Me.Top = 0
        Me.Left = 0

        ' Disposing the Sage tab removes it from its tab control, so the tab is gone for the life
        ' of this form when no DSN is set or the DSN is not installed.
        If SageDSN = "" Or SageDSNInstalled = False Then
            tabSage.Dispose()
        End If

        ' Machine mode changes the document type text and locks the invoice output panel.
        If MachineMode = True Then
            InvoiceType = "MACHINE INVOICE"
            pnlInvoiceOutput.Enabled = False
        Else
            InvoiceType = "INVOICE"
            pnlInvoiceOutput.Enabled = True
        End If

        ' The default filter starts one calendar month before today, e.g. a form loaded on the
        ' 15th starts from the 15th of the previous month.
        InvoiceSinceDate = Now.Date.AddMonths(-1)
        dtpInvoiceSinceDate.Value = InvoiceSinceDate
        txtInvoiceType.Text = InvoiceType

        If DefaultPrint2Invoices = 1 Then
            chkPrint2Copies.Checked = True
        Else
            chkPrint2Copies.Checked = False
        End If

        If MachineMode = True Then
            chkMachineJobsMode.Visible = True
            chkMachineJobsMode.Checked = True
        Else
            chkMachineJobsMode.Checked = False
            chkMachineJobsMode.Visible = False
        End If

        txtDC.Text = DocumentChar

        If CanPDFAttach = 1 Then
            btnEmailPDF.Visible = True
        Else
            btnEmailPDF.Visible = False
        End If

        pnlCustomerNotes.Location = IN_CNP

        If DeliveryInvoice = 1 Then
            btnDeliveryNote.Visible = True
        Else
            btnDeliveryNote.Visible = False
        End If

        DocumentType = OutPutFile(8)
        tmrLoad.Enabled = True

        ' The multi-document tab is removed, not hidden, when batch printing is off.
        If MultiDocBatchPrint = False Then
            tabMultiInvoice.Dispose()
        End If

        panDayBook.Visible = DayBook

        If DayBook = True Then
            ' A doubled ampersand shows as a single "&" in the tab caption, because a lone
            ' ampersand marks a mnemonic key.
            tabUnpriced.Text = "Unpriced Jobs && Day Book Price Review"
        Else
            tabUnpriced.Text = "Unpriced Jobs"
        End If

        GetDXOF()

        Dim XTime As Date = Now

        txtCSVPath.Text = CSVPath
        ' For XeroMP the file name gets a date prefix, so "trans.csv" becomes e.g.
        ' "20240105_trans.csv". The match is case-sensitive, and the delete button is hidden in
        ' this mode.
        If AccsPackage = "XeroMP" Then
            txtCSVPath.Text = Replace(CSVPath, "trans.csv", Format(XTime, "yyyyMMdd") & "_trans.csv")
            btnDeleteCSVFile.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Fills cboOutput with the names of files in DPXOutputPath that match *Invoice*.dxof, clearing
    ''' the list first so that repeated calls do not duplicate entries.
    ''' </summary>
    Private Sub GetDXOF()
        cboOutput.Items.Clear()
        Dim LayoutDirectory As New DirectoryInfo(DPXOutputPath)

        Dim  layoutFiles As FileInfo() = LayoutDirectory.GetFiles("*Invoice*.dxof")
        Dim layoutFile As FileInfo
        For Each layoutFile In layoutFiles
            Dim fSize As Double = layoutFile.Length
            fSize = fSize / 1024
            fSize = Math.Round(fSize)
            Dim fIn As String = fSize.ToString
            Dim fIn_Name As String = layoutFile.Name
            fIn_Name = Replace(fIn_Name, ".dXof", "")
            cboOutput.Items.Add(fIn_Name)
        Next
        ' The displayed text is set to "Invoice" whether or not any matching layout file was
        ' found.
        cboOutput.Text = "Invoice"
    End Sub

    ''' <summary>
    ''' Uses the ORDER_DATE of the ORDERS row with ID=1 as the analysis start date. If that row does
    ''' not exist, dtpFrom keeps its current value.
    ''' </summary>
    Private Sub GetAnalysisStartDate()

        Dim SQLstmt As String = ""

        SQLstmt = "SELECT ORDER_DATE FROM ORDERS WHERE ID=1 "

        Dim cnT As New OleDbConnection
        Dim dtT As New DataTable


        cnT.ConnectionString = ValdaviaDBCS

        Dim da3 As New OleDbDataAdapter(SQLstmt, cnT)


        da3.Fill(dtT)

        If dtT.Rows.Count > 0 Then

            Dim BizDate As Date = dtT.Rows(0).Item(0)
            dtpFrom.Value = BizDate


        End If

        cnT.Close()
        cnT.Dispose()

    End Sub

    Private Sub GetMachineInvoiceJobs()



    End Sub

    Private Sub GetMachineJobs()

    End Sub

    ''' <summary>
    ''' Builds the customer sales analysis: one grid row per customer in name order, plus a running
    ''' total. Each row's value comes from GetCustomerSales using the current dtpFrom and dtpTo
    ''' range.
    ''' </summary>
    Private Sub GetCustomerList()

        Dim TotValue As Double = 0.0


        Dim SQLstmt As String = ""

        SQLstmt = "SELECT REC_ID, ACC_REF, COMPANY_NAME, LAST_ORDER FROM COMPANIES  WHERE COMPANY_TYPE='CUSTOMER' ORDER BY COMPANY_NAME"

        Dim cnT As New OleDbConnection
        Dim dtT As New DataTable


        cnT.ConnectionString = ValdaviaDBCS

        Dim da3 As New OleDbDataAdapter(SQLstmt, cnT)


        da3.Fill(dtT)

        If dtT.Rows.Count > 0 Then

            pbrAnalysis.Maximum = dtT.Rows.Count

            For X As Integer = 0 To dtT.Rows.Count - 1

                ' AnCoyId must be set before GetCustomerSales runs, because that routine reads it
                ' to filter INVOICES.
                AnCoyId = dtT.Rows(X).Item(0)


                GetCustomerSales()


                TotValue = TotValue + GotValue

                ' The running total is shown with a pound sign and thousands separators, e.g.
                ' 1234.5 shows as £1,234.50.
                txtTotalInvoicedSales.Text = Format(TotValue, "£###,###,##0.00")
                dgvAnalysisCustomer.Rows.Add(dtT.Rows(X).Item(0), dtT.Rows(X).Item(1), dtT.Rows(X).Item(2), dtT.Rows(X).Item(3), GotValue)

                pbrAnalysis.Value = X

                ' Lets the form repaint and the progress bar move while the customer loop runs.
                My.Application.DoEvents()

            Next


        End If

        cnT.Close()
        cnT.Dispose()


    End Sub

    ''' <summary>
    ''' Sums INV_VALUE for customer AnCoyId between dtpFrom and dtpTo, leaving out credit notes, and
    ''' returns the result in GotValue.
    ''' </summary>
    Private Sub GetCustomerSales()

        Dim SQLstmt As String = ""

        ' DateRange starts with an operator, so appending it after "INV_DATE" gives INV_DATE >=
        ' from AND INV_DATE <= to. Both bounds are inclusive.
        DateRange = ">= FORMAT('" & dtpFrom.Value & "','" & SDF & "') AND INV_DATE <= FORMAT('" & dtpTo.Value & "','" & SDF & "')"

        SQLstmt = "SELECT SUM(INV_VALUE) FROM INVOICES WHERE INV_TYPE<>'CREDIT NOTE' AND  COY_ID=" & AnCoyId & " AND INV_DATE" & DateRange


        Dim cnT As New OleDbConnection
        Dim dtT As New DataTable


        cnT.ConnectionString = ValdaviaDBCS

        Dim da3 As New OleDbDataAdapter(SQLstmt, cnT)


        da3.Fill(dtT)

        If dtT.Rows.Count > 0 Then

            ' SUM over no matching invoices returns one row holding NULL, and that case becomes 0.
            If dtT.Rows(0).Item(0) Is System.DBNull.Value Then
                GotValue = 0.0
            Else
                GotValue = dtT.Rows(0).Item(0)
            End If

        Else
            GotValue = 0.0
        End If

        cnT.Close()
        cnT.Dispose()

    End Sub

    ''' <summary>
    ''' Works out the payment-by date by taking the largest whole number from 120 down to 0 that
    ''' appears in the credit terms text. For example, "NET 30 DAYS" gives 30 days after the invoice
    ''' date.
    ''' </summary>
    Private Sub GetAccountTermDays()

        Dim CRDDays As Integer = 0
        Dim tstr As String
        tstr = UCase(txtCreditTerms.Text)

        ' Counting down means "30" is found before "3". If no number is present, X reaches 0 and
        ' the due date equals the invoice date.
        For X As Integer = 120 To 0 Step -1

            If InStr(tstr, X) Then
                CRDDays = X
                Exit For
            End If

        Next

        Dim CalcDate As Date = dtpInvoiceDate.Value.AddDays(CRDDays)


        dtpInvoicePaymentBy.Value = CalcDate

    End Sub

    ''' <summary>
    ''' Stores in JobsOnOrder the number of jobs on order OrderRecID that have MIN_CHARGE=2. COUNT
    ''' always returns one row, so reading row 0 is valid.
    ''' </summary>
    Private Sub GetJobsOnOrder()

        Dim SQLstmt As String = ""


        SQLstmt = "SELECT COUNT(REC_ID) FROM JOBS WHERE MIN_CHARGE=2 AND ORDER_ID=" & OrderRecID

        Dim cnB As New OleDbConnection
        Dim dtB As New DataTable

        cnB.ConnectionString = ValdaviaDBCS

        Dim da3 As New OleDbDataAdapter(SQLstmt, cnB)
        da3.Fill(dtB)

        JobsOnOrder = dtB.Rows(0).Item(0)

        cnB.Close()
        cnB.Dispose()


    End Sub

    ' refresh procedures ***
    Private Sub RefreshUnpricedJobs()

        ' The select-all box and the selection column are switched off here, because this view
        ' only lists jobs.
        chkSelectEvery.Checked = False
        chkSelectEvery.Enabled = False
        dgvUnpricedJobs.Rows.Clear()


        Dim SQLstmt As String = ""


        ' Lists uninvoiced, non-FOC customer sales jobs with a zero price, excluding MIN_CHARGE 2
        ' and job numbers of four characters or fewer.
        SQLstmt = "SELECT J.REC_ID, J.JOB_NO, J.MJC, C.COMPANY_NAME, O.ORDER_NO, O.ORDER_DATE, P.PART_NO, P.PART_NAME, J.ORDER_QTY, J.UNITS, F.FINISH, J.MIN_CHARGE, J.PRICE, J.DATE_COMPLETE, J.ORDER_ID " &
            "FROM JOBS J, ORDERS O, FINISH F, COMPANIES C, PARTS P " &
            "WHERE J.FINISH_ID=F.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.PART_ID=P.REC_ID AND J.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' AND J.MIN_CHARGE<>2 AND J.FOC=0 AND J.PRICE=0 AND LEN(J.JOB_NO)>4 AND J.INVOICE_ID=0 "

        If chkCompleteJobs.Checked Then
            SQLstmt = SQLstmt & " AND J.DATE_COMPLETE IS NOT NULL"
        End If

        SQLstmt = SQLstmt & " ORDER BY J.REC_ID"

        Dim cnX As New OleDbConnection
        Dim dtX As New DataTable

        cnX.ConnectionString = ValdaviaDBCS

        Dim da3 As New OleDbDataAdapter(SQLstmt, cnX)
        da3.Fill(dtX)

        For X As Integer = 0 To dtX.Rows.Count - 1
            ' The second value fills the selection column with 0, so each grid row has one more
            ' cell than the query returns.
            dgvUnpricedJobs.Rows.Add(dtX.Rows(X).Item(0), 0, dtX.Rows(X).Item(1) + "", dtX.Rows(X).Item(2), dtX.Rows(X).Item(3) + "", dtX.Rows(X).Item(4) + "", dtX.Rows(X).Item(5), dtX.Rows(X).Item(6) + "", dtX.Rows(X).Item(7) + "", dtX.Rows(X).Item(8), dtX.Rows(X).Item(9) + "", dtX.Rows(X).Item(10) + "", dtX.Rows(X).Item(11), dtX.Rows(X).Item(12), dtX.Rows(X).Item(13) + "", dtX.Rows(X).Item(14))
        Next

        dgvUnpricedJobs.Columns(1).Visible = False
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

        ' Column 3 holds MJC and is shown only when MJCMode is 1.
        If MJCMode = 1 Then
            dgvUnpricedJobs.Columns(3).Visible = True
        Else
            dgvUnpricedJobs.Columns(3).Visible = False
        End If

        cnX.Close()
        cnX.Dispose()

        lblSelQty.Text = ""

    End Sub

    ''' <summary>
    ''' Loads the Day Book review into the same grid. It keeps the unpriced-jobs filters but drops
    ''' PRICE=0 and requires DBS=1, so priced jobs appear too, and it enables row selection.
    ''' </summary>
    Private Sub RefreshDayBook1()

        chkSelectEvery.Checked = False
        chkSelectEvery.Enabled = True

        dgvUnpricedJobs.Rows.Clear()

        Dim SQLstmt As String = ""


        SQLstmt = "SELECT J.REC_ID, J.JOB_NO, J.MJC, C.COMPANY_NAME, O.ORDER_NO, O.ORDER_DATE, P.PART_NO, P.PART_NAME, J.ORDER_QTY, J.UNITS, F.FINISH, J.MIN_CHARGE, J.PRICE, J.DATE_COMPLETE, J.ORDER_ID " &
            "FROM JOBS J, ORDERS O, FINISH F, COMPANIES C, PARTS P " &
            "WHERE J.FINISH_ID=F.REC_ID AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.PART_ID=P.REC_ID AND J.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' AND J.MIN_CHARGE<>2 AND J.FOC=0 AND LEN(J.JOB_NO)>4 AND J.INVOICE_ID=0 AND J.DBS=1"

        If chkCompleteJobs.Checked Then
            SQLstmt = SQLstmt & " AND J.DATE_COMPLETE IS NOT NULL"
        End If

        SQLstmt = SQLstmt & " ORDER BY J.REC_ID"

        Dim cnX As New OleDbConnection
        Dim dtX As New DataTable

        cnX.ConnectionString = ValdaviaDBCS

        Dim da3 As New OleDbDataAdapter(SQLstmt, cnX)
        da3.Fill(dtX)

        For X As Integer = 0 To dtX.Rows.Count - 1
            ' Jobs with no completion date show "IN PROCESS" in the completion column.
            If dtX.Rows(X).Item(13) + "" = "" Then
                dgvUnpricedJobs.Rows.Add(dtX.Rows(X).Item(0), 0, dtX.Rows(X).Item(1) + "", dtX.Rows(X).Item(2), dtX.Rows(X).Item(3) + "", dtX.Rows(X).Item(4) + "", dtX.Rows(X).Item(5), dtX.Rows(X).Item(6) + "", dtX.Rows(X).Item(7) + "", dtX.Rows(X).Item(8), dtX.Rows(X).Item(9) + "", dtX.Rows(X).Item(10) + "", dtX.Rows(X).Item(11), dtX.Rows(X).Item(12), "IN PROCESS", dtX.Rows(X).Item(14))
            Else
                dgvUnpricedJobs.Rows.Add(dtX.Rows(X).Item(0), 0, dtX.Rows(X).Item(1) + "", dtX.Rows(X).Item(2), dtX.Rows(X).Item(3) + "", dtX.Rows(X).Item(4) + "", dtX.Rows(X).Item(5), dtX.Rows(X).Item(6) + "", dtX.Rows(X).Item(7) + "", dtX.Rows(X).Item(8), dtX.Rows(X).Item(9) + "", dtX.Rows(X).Item(10) + "", dtX.Rows(X).Item(11), dtX.Rows(X).Item(12), dtX.Rows(X).Item(13) + "", dtX.Rows(X).Item(14))
            End If
        Next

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

        If MJCMode = 1 Then
            dgvUnpricedJobs.Columns(3).Visible = True
        Else
            dgvUnpricedJobs.Columns(3).Visible = False
        End If

        cnX.Close()
        cnX.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the next credit note number or the next invoice number from SETTINGS, depending on the
    ''' credit note box, padded to five digits, e.g. 42 becomes 00042.
    ''' </summary>
    Private Sub GetNextInvoiceNo()

        Dim SQLstmt As String = ""

        If chkCreditNote.Checked = True Then
            SQLstmt = "SELECT NEXT_CREDIT_NO FROM SETTINGS WHERE ID=1"
        Else
            SQLstmt = "SELECT NEXT_INV_NO FROM SETTINGS WHERE ID=1"
        End If

        Dim cnC As New OleDbConnection
        Dim dtC As New DataTable


        cnC.ConnectionString = ValdaviaDBCS


        Dim da3 As New OleDbDataAdapter(SQLstmt, cnC)
        da3.Fill(dtC)

        txtInvoiceNo.Text = Format(dtC.Rows(0).Item(0), "00000")

        cnC.Close()
        cnC.Dispose()


        ' Both invoice date pickers reset to now unless the user has asked to keep the date.
        If chkKeepDate.Checked = False Then
            dtpInvoiceDate.Value = Now
            dtpInvoiceDate.Value = Now
            dtpMIDate.Value = Now
            dtpMIDate.Value = Now
        End If


    End Sub

    ''' <summary>
    ''' Resets the misc credit grid to six blank rows with zero defaults, ready for manual entry.
    ''' </summary>
    Private Sub MakeEmptyDGV()
        dgvMiscCredit.Rows.Clear()
        For X As Integer = 0 To 5
            dgvMiscCredit.Rows.Add(0, "", "0", "0.00", 0, "0.00")

        Next

    End Sub

End Class
