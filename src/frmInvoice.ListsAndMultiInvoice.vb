' Fills the form's invoice, pricing and multi-invoice grids from the OLE DB database named by
' ValdaviaDBCS, and marks jobs as invoiced. Each routine builds a SQL string, fills a DataTable
' through a new OleDbDataAdapter, then either copies rows into an unbound grid or binds the table
' as the grid's DataSource and sets column widths and visibility by position. Every grid column
' index therefore depends on the order of fields in its SELECT. The multi-invoice routines pass
' data through form fields: callers set MICoyRecID, MIVatRate and MIInvoiceRecID, and GetMIJobs
' sets MIJobID and MIJobQty before each call to UpdateMIJobs. When DayBook is True, every job
' query and the job update add a DBS=0 filter.
Imports System.Data.OleDb

Partial Public Class frmInvoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists customer invoices dated after dtpRedoCSV with CSV_TRANS=0 in dgvCSVTransfer, highest
    ''' REC_ID first. It sets CSVRedo True, so the flag records that this listing, not the
    ''' RefreshCSVInvoices one, is on screen.
    ''' </summary>
    Private Sub RedoCSV()
        'display all invoices since a given date where CSV_TRANS=0

        CSVRedo = True

        Dim sq As String = ""

        ' The grid is cleared first so a repeat call replaces the rows instead of appending to
        ' them. The grid must already have columns for all 26 values added below.
        dgvCSVTransfer.Rows.Clear()

        ' Field positions 0 to 25 are copied by index into the grid, so keep this order in step
        ' with RefreshCSVInvoices. The invoice number is DITS joined to INV_NO padded to four
        ' digits: DITS "A" with INV_NO 57 gives "A0057", and 12345 keeps all five digits. Money
        ' fields arrive as text with two decimals. The #...# date literal is read in month/day
        ' order, so the invariant MM/dd/yyyy format stops local day/month order from swapping
        ' them. The > test includes the time, so an invoice stamped exactly at the picked instant
        ' is left out.
        sq = "SELECT I.REC_ID," &
        "'0', " &
        "I.DITS & FORMAT(I.INV_NO,'0000'), " &
        "FORMAT(I.INV_DATE,'" & SDF & "'), " &
        "C.ACC_REF, " &
        "C.COMPANY_NAME, " &
        "I.NOM_REF, " &
        "I.TRANS_TYPE, " &
        "I.TAX_CODE, " &
        "I.DEPT_CODE, " &
        "FORMAT(I.INV_VALUE,'0.00'), " &
        "FORMAT(I.INV_VAT,'0.00'), " &
        "FORMAT(I.INV_TOTAL,'0.00'), " &
        "I.NOTES, " &
        "C.ACCOUNTS_EMAIL, " &
        "C.ACC_ADD1, " &
        "C.ACC_ADD2, " &
        "C.ACC_ADD3, " &
        "C.ACC_TOWN, " &
        "C.ACC_COUNTY, " &
        "C.ACC_CODE, " &
        "C.ACC_COUNTRY, " &
        "FORMAT(I.PAYMENT_DUE,'" & SDF & "'), " &
        "I.INV_TYPE, " &
        "I.CURR, " &
        "C.ACC_TYPE " &
        " FROM INVOICES I, COMPANIES C " &
        "WHERE I.COY_ID=C.REC_ID And C.COMPANY_TYPE='CUSTOMER' " &
        " AND I.INV_DATE>#" & dtpRedoCSV.Value.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#" &
        " AND CSV_TRANS=0 " &
        "ORDER BY I.REC_ID DESC"

        Dim dbConnS As New OleDbConnection
        Dim dbAdapS As New OleDbDataAdapter
        Dim dbTableS As New DataTable
        dbConnS.ConnectionString = ValdaviaDBCS
        dbAdapS = New OleDbDataAdapter(sq, dbConnS)
        dbAdapS.Fill(dbTableS)

        Dim EC As String = ""

        ' EC is set only for XeroMP, so it stays "" for every other package.
        For i As Integer = 0 To dbTableS.Rows.Count - 1
            If AccsPackage = "XeroMP" Then
                ' InStr returns the 1-based position of "SC" in TRANS_TYPE, or 0 when it is
                ' absent, and any nonzero value counts as True. For example, TRANS_TYPE "SC" with
                ' number "A0057" is shown as "CNA0057".
                If InStr(dbTableS.Rows(i).Item(7), "SC") Then EC = "CN" Else EC = ""

            End If


            dgvCSVTransfer.Rows.Add(dbTableS.Rows(i).Item(0),
                                    dbTableS.Rows(i).Item(1),
                                     EC & dbTableS.Rows(i).Item(2),
                                     dbTableS.Rows(i).Item(3),
                                     dbTableS.Rows(i).Item(4),
                                     dbTableS.Rows(i).Item(5),
                                     dbTableS.Rows(i).Item(6),
                                     dbTableS.Rows(i).Item(7),
                                     dbTableS.Rows(i).Item(8),
                                     dbTableS.Rows(i).Item(9),
                                     dbTableS.Rows(i).Item(10),
                                     dbTableS.Rows(i).Item(11),
                                     dbTableS.Rows(i).Item(12),
                                     dbTableS.Rows(i).Item(13),
                                     dbTableS.Rows(i).Item(14),
                                     dbTableS.Rows(i).Item(15),
                                     dbTableS.Rows(i).Item(16),
                                     dbTableS.Rows(i).Item(17),
                                     dbTableS.Rows(i).Item(18),
                                     dbTableS.Rows(i).Item(19),
                                     dbTableS.Rows(i).Item(20),
                                     dbTableS.Rows(i).Item(21),
                                     dbTableS.Rows(i).Item(22),
                                     dbTableS.Rows(i).Item(23),
                                     dbTableS.Rows(i).Item(24),
                                     dbTableS.Rows(i).Item(25))
        Next

        ' Only columns 1 to 13 are sized here; column 0 and columns 14 onward keep the widths they
        ' already have.
        dgvCSVTransfer.Columns(1).Width = 20
        dgvCSVTransfer.Columns(2).Width = 50
        dgvCSVTransfer.Columns(3).Width = 80
        dgvCSVTransfer.Columns(4).Width = 70
        dgvCSVTransfer.Columns(5).Width = 200
        dgvCSVTransfer.Columns(6).Width = 65
        dgvCSVTransfer.Columns(7).Width = 40
        dgvCSVTransfer.Columns(8).Width = 40
        dgvCSVTransfer.Columns(9).Width = 40
        dgvCSVTransfer.Columns(10).Width = 70
        dgvCSVTransfer.Columns(11).Width = 70
        dgvCSVTransfer.Columns(12).Width = 80
        dgvCSVTransfer.Columns(13).Width = 300


        ' Fill opens and closes the connection itself when it starts closed; Dispose then releases
        ' the connection object.
        dbConnS.Close()
        dbConnS.Dispose()

        lblInvoicesListed.Text = dgvCSVTransfer.Rows.Count & " invoices listed"

        txtCSVFormat.Text = AccsPackage & " Accounts"
        ' The transfer button is enabled even when no invoices were found.
        btnCSVTransfer.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills the same 26 grid columns as RedoCSV, but lists every customer invoice with
    ''' CSV_TRANS=1, with no date limit and lowest REC_ID first. It sets CSVRedo False to mark this
    ''' listing as the one shown.
    ''' </summary>
    Private Sub RefreshCSVInvoices()
        CSVRedo = False
        Dim sq As String = ""

        dgvCSVTransfer.Rows.Clear()

        ' The field list must match RedoCSV's, because both fill dgvCSVTransfer by position.
        sq = "SELECT I.REC_ID," &
        "'0', " &
        "I.DITS & FORMAT(I.INV_NO,'0000'), " &
        "FORMAT(I.INV_DATE,'" & SDF & "'), " &
        "C.ACC_REF, " &
        "C.COMPANY_NAME, " &
        "I.NOM_REF, " &
        "I.TRANS_TYPE, " &
        "I.TAX_CODE, " &
        "I.DEPT_CODE, " &
        "FORMAT(I.INV_VALUE,'0.00'), " &
        "FORMAT(I.INV_VAT,'0.00'), " &
        "FORMAT(I.INV_TOTAL,'0.00'), " &
        "I.NOTES, " &
        "C.ACCOUNTS_EMAIL, " &
        "C.ACC_ADD1, " &
        "C.ACC_ADD2, " &
        "C.ACC_ADD3, " &
        "C.ACC_TOWN, " &
        "C.ACC_COUNTY, " &
        "C.ACC_CODE, " &
        "C.ACC_COUNTRY, " &
        "FORMAT(I.PAYMENT_DUE,'" & SDF & "'), " &
        "I.INV_TYPE, " &
        "I.CURR, " &
        "C.ACC_TYPE " &
        " FROM INVOICES I, COMPANIES C " &
        "WHERE I.COY_ID=C.REC_ID And C.COMPANY_TYPE='CUSTOMER' AND CSV_TRANS=1 ORDER BY I.REC_ID"

        Dim dbConnS As New OleDbConnection
        Dim dbAdapS As New OleDbDataAdapter
        Dim dbTableS As New DataTable
        dbConnS.ConnectionString = ValdaviaDBCS
        dbAdapS = New OleDbDataAdapter(sq, dbConnS)
        dbAdapS.Fill(dbTableS)

        Dim EC As String = ""

        For i As Integer = 0 To dbTableS.Rows.Count - 1
            If AccsPackage = "XeroMP" Then
                ' Adds the same XeroMP "CN" prefix as RedoCSV, for transaction types containing
                ' "SC".
                If InStr(dbTableS.Rows(i).Item(7), "SC") Then EC = "CN" Else EC = ""

            End If


            dgvCSVTransfer.Rows.Add(dbTableS.Rows(i).Item(0),
                                    dbTableS.Rows(i).Item(1),
                                     EC & dbTableS.Rows(i).Item(2),
                                     dbTableS.Rows(i).Item(3),
                                     dbTableS.Rows(i).Item(4),
                                     dbTableS.Rows(i).Item(5),
                                     dbTableS.Rows(i).Item(6),
                                     dbTableS.Rows(i).Item(7),
                                     dbTableS.Rows(i).Item(8),
                                     dbTableS.Rows(i).Item(9),
                                     dbTableS.Rows(i).Item(10),
                                     dbTableS.Rows(i).Item(11),
                                     dbTableS.Rows(i).Item(12),
                                     dbTableS.Rows(i).Item(13),
                                     dbTableS.Rows(i).Item(14),
                                     dbTableS.Rows(i).Item(15),
                                     dbTableS.Rows(i).Item(16),
                                     dbTableS.Rows(i).Item(17),
                                     dbTableS.Rows(i).Item(18),
                                     dbTableS.Rows(i).Item(19),
                                     dbTableS.Rows(i).Item(20),
                                     dbTableS.Rows(i).Item(21),
                                     dbTableS.Rows(i).Item(22),
                                     dbTableS.Rows(i).Item(23),
                                     dbTableS.Rows(i).Item(24),
                                     dbTableS.Rows(i).Item(25))
        Next

        dgvCSVTransfer.Columns(1).Width = 20
        dgvCSVTransfer.Columns(2).Width = 50
        dgvCSVTransfer.Columns(3).Width = 80
        dgvCSVTransfer.Columns(4).Width = 70
        dgvCSVTransfer.Columns(5).Width = 200
        dgvCSVTransfer.Columns(6).Width = 65
        dgvCSVTransfer.Columns(7).Width = 40
        dgvCSVTransfer.Columns(8).Width = 40
        dgvCSVTransfer.Columns(9).Width = 40
        dgvCSVTransfer.Columns(10).Width = 70
        dgvCSVTransfer.Columns(11).Width = 70
        dgvCSVTransfer.Columns(12).Width = 80
        dgvCSVTransfer.Columns(13).Width = 300


        dbConnS.Close()
        dbConnS.Dispose()

        lblInvoicesListed.Text = dgvCSVTransfer.Rows.Count & " invoices listed"

        txtCSVFormat.Text = AccsPackage & " Accounts"
        btnCSVTransfer.Enabled = True

    End Sub


    ''' <summary>
    ''' Binds dgvInvoices to the customer invoices whose five-digit invoice number contains the text
    ''' in txtSearch. For example, "12" matches 00012, 01234 and 12000. The rows are newest date
    ''' first, then highest REC_ID.
    ''' </summary>
    Private Sub SearchRecord()
        Dim sq As String = ""
        ' The 30 fields map to grid columns 0 to 29, and the column settings below depend on this
        ' order. Unlike RefreshInvoices, VALUE, VAT and TOTAL come back as formatted text here, so
        ' code reading cells 11 to 13 gets strings after a search and numbers after a refresh.
        ' PRINTED maps 0 to NO, 1 to YES, 10 to TO EMAIL and any other value to EMAILED. EMAIL
        ' maps 0 to NA, 1 to NO, 2 to YES and any other value to a blank.
        sq = "SELECT " &
        "I.REC_ID, " &
        "FORMAT(I.INV_NO,'00000') AS 'INVOICE', " &
        "I.INV_DATE, " &
        "C.COMPANY_NAME, " &
        "I.ADD_VALUE, " &
        " I.ADD_TEXT, " &
        "I.GOODS_VALUE, " &
        "I.PER_DESC, " &
        "I.PER_VALUE, " &
        "I.DISSUR, " &
        "I.DISSUR_VALUE, " &
        " FORMAT(I.INV_VALUE,'0.00') AS 'VALUE', " &
        "FORMAT(I.INV_VAT,'0.00') AS 'VAT', " &
        "FORMAT(I.INV_TOTAL,'0.00') AS 'TOTAL', " &
        "I.CSV_TRANS, " &
        "I.INVOICE_TEXT, " &
        "I.CURR, " &
        "I.CONV, " &
        " I.CREDIT, " &
        "I.TAX_CODE, " &
        "I.DEPT_CODE, " &
        "I.TRANS_TYPE, " &
        "I.NOM_REF, " &
        "I.PAYMENT_DUE, " &
        "I.NOTES, " &
        "C.ACC_REF, I.INV_TYPE, " &
        "I.DITS, " &
        "IIF(I.PRINTED=0,'NO',IIF(I.PRINTED=1,'YES',IIF(I.PRINTED=10,'TO EMAIL','EMAILED'))) AS 'PRINTED', " &
        " IIF(I.EMAIL=0,'NA',IIF(I.EMAIL=1,'NO',IIF(I.EMAIL=2,'YES',' '))) AS 'EMAILED' " &
        " FROM INVOICES I, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND I.COY_ID=C.REC_ID "

        ' Access treats the nonzero position returned by INSTR as true, so this acts as a
        ' "contains" test. The ? placeholder is filled by the parameter added below.
        sq = sq & " AND INSTR(FORMAT(I.INV_NO,'00000'),?)"

        sq = sq & " ORDER BY I.INV_DATE DESC, I.REC_ID DESC "

        Dim dbConn As New OleDbConnection
        Dim dbAdap As New OleDbDataAdapter
        Dim dbTable As New DataTable
        dbConn.ConnectionString = ValdaviaDBCS
        dbAdap = New OleDbDataAdapter(sq, dbConn)
        ' OLE DB matches parameters by position, not by name, so "@SEARCH" fills the single ? in
        ' the query.
        dbAdap.SelectCommand.Parameters.AddWithValue("@SEARCH", txtSearch.Text)
        dbAdap.Fill(dbTable)
        dgvInvoices.DataSource = dbTable

        dbConn.Close()
        dbConn.Dispose()

        ' The columns left visible are invoice number, date, company, value, VAT, total, NOM_REF
        ' (22), INV_TYPE (26), PRINTED (28) and EMAILED (29).
        dgvInvoices.Columns(0).Visible = False
        dgvInvoices.Columns(1).Width = 55
        dgvInvoices.Columns(2).Width = 75
        dgvInvoices.Columns(3).Width = 300
        dgvInvoices.Columns(4).Visible = False
        dgvInvoices.Columns(5).Visible = False
        dgvInvoices.Columns(6).Visible = False
        dgvInvoices.Columns(7).Visible = False
        dgvInvoices.Columns(8).Visible = False
        dgvInvoices.Columns(9).Visible = False
        dgvInvoices.Columns(10).Visible = False
        dgvInvoices.Columns(11).Width = 70
        dgvInvoices.Columns(12).Width = 70
        dgvInvoices.Columns(13).Width = 80
        dgvInvoices.Columns(14).Visible = False
        dgvInvoices.Columns(15).Visible = False
        dgvInvoices.Columns(16).Visible = False
        dgvInvoices.Columns(17).Visible = False
        dgvInvoices.Columns(18).Visible = False
        dgvInvoices.Columns(19).Visible = False
        dgvInvoices.Columns(20).Visible = False
        dgvInvoices.Columns(21).Visible = False
        dgvInvoices.Columns(22).Width = 70
        dgvInvoices.Columns(23).Visible = False
        dgvInvoices.Columns(24).Visible = False
        dgvInvoices.Columns(25).Visible = False
        dgvInvoices.Columns(26).Width = 160
        dgvInvoices.Columns(27).Visible = False
        dgvInvoices.Columns(28).Width = 60
        dgvInvoices.Columns(29).Visible = True
        dgvInvoices.Columns(29).Width = 60

        dgvInvoices.Columns(28).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvInvoices.Columns(29).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' CheckToEmail is called last, after the new rows and column settings are in place.
        CheckToEmail()

    End Sub

    ''' <summary>
    ''' Binds dgvInvoices to customer invoices with the same 30 columns as SearchRecord. It can be
    ''' narrowed to unprinted invoices (chkUnPrinted) and, unless chkShowAll is ticked, to invoices
    ''' dated after dtpInvoiceSinceDate.
    ''' </summary>
    Private Sub RefreshInvoices()


        Dim sq As String = ""
        ' VALUE, VAT and TOTAL stay numeric here, which lets the grid formats set below apply to
        ' them.
        sq = "Select " &
        "I.REC_ID, " &
        "FORMAT(I.INV_NO,'00000') AS 'INVOICE', " &
        "I.INV_DATE, " &
        "C.COMPANY_NAME, " &
        "I.ADD_VALUE, " &
        " I.ADD_TEXT, " &
        "I.GOODS_VALUE, " &
        "I.PER_DESC, " &
        "I.PER_VALUE, " &
        "I.DISSUR, " &
        "I.DISSUR_VALUE, " &
        " I.INV_VALUE AS 'VALUE', " &
        "I.INV_VAT AS 'VAT', " &
        "I.INV_TOTAL AS 'TOTAL', " &
        "I.CSV_TRANS, " &
        "I.INVOICE_TEXT, " &
        "I.CURR, " &
        "I.CONV, " &
        " I.CREDIT, " &
        "I.TAX_CODE, " &
        "I.DEPT_CODE, " &
        "I.TRANS_TYPE, " &
        "I.NOM_REF, " &
        "I.PAYMENT_DUE, " &
        "I.NOTES, " &
        "C.ACC_REF, I.INV_TYPE, " &
        "I.DITS, " &
        "IIF(I.PRINTED=0,'NO',IIF(I.PRINTED=1,'YES',IIF(I.PRINTED=10,'TO EMAIL','EMAILED'))) AS 'PRINTED', " &
        " IIF(I.EMAIL=0,'NA',IIF(I.EMAIL=1,'NO',IIF(I.EMAIL=2,'YES',' '))) AS 'EMAILED' " &
        " FROM INVOICES I, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND I.COY_ID=C.REC_ID "

        If chkUnPrinted.Checked = True Then sq = sq & " AND I.PRINTED=0 "

        If chkShowAll.Checked = False Then
            ' Only the date part is sent, so the test is "after midnight of the picked day". An
            ' INV_DATE stored with no time on the picked day is therefore left out.
            sq = sq & " AND I.INV_DATE>#" & dtpInvoiceSinceDate.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# "
        End If

        sq = sq & " ORDER BY I.INV_DATE DESC, I.REC_ID DESC "

        Dim dbConn As New OleDbConnection
        Dim dbAdap As New OleDbDataAdapter
        Dim dbTable As New DataTable
        dbConn.ConnectionString = ValdaviaDBCS
        dbAdap = New OleDbDataAdapter(sq, dbConn)
        dbAdap.Fill(dbTable)
        dgvInvoices.DataSource = dbTable

        dbConn.Close()
        dbConn.Dispose()

        dgvInvoices.Columns(0).Visible = False
        dgvInvoices.Columns(1).Width = 55
        dgvInvoices.Columns(2).Width = 75
        dgvInvoices.Columns(3).Width = 300
        dgvInvoices.Columns(4).Visible = False
        dgvInvoices.Columns(5).Visible = False
        dgvInvoices.Columns(6).Visible = False
        dgvInvoices.Columns(7).Visible = False
        dgvInvoices.Columns(8).Visible = False
        dgvInvoices.Columns(9).Visible = False
        dgvInvoices.Columns(10).Visible = False
        dgvInvoices.Columns(11).Width = 70
        ' Applies only because the column is numeric: 1234.5 shows as 1,234.50.
        dgvInvoices.Columns(11).DefaultCellStyle.Format = "#,##0.00"
        dgvInvoices.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvInvoices.Columns(12).Width = 70
        dgvInvoices.Columns(12).DefaultCellStyle.Format = "#,##0.00"
        dgvInvoices.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvInvoices.Columns(13).Width = 80
        dgvInvoices.Columns(13).DefaultCellStyle.Format = "#,##0.00"
        dgvInvoices.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        dgvInvoices.Columns(14).Visible = False
        dgvInvoices.Columns(15).Visible = False
        dgvInvoices.Columns(16).Visible = False
        dgvInvoices.Columns(17).Visible = False
        dgvInvoices.Columns(18).Visible = False
        dgvInvoices.Columns(19).Visible = False
        dgvInvoices.Columns(20).Visible = False
        dgvInvoices.Columns(21).Visible = False
        dgvInvoices.Columns(22).Width = 70
        dgvInvoices.Columns(23).Visible = False
        dgvInvoices.Columns(24).Visible = False
        dgvInvoices.Columns(25).Visible = False
        dgvInvoices.Columns(26).Width = 160
        dgvInvoices.Columns(27).Visible = False
        dgvInvoices.Columns(28).Width = 60
        dgvInvoices.Columns(29).Visible = True
        dgvInvoices.Columns(29).Width = 60

        dgvInvoices.Columns(28).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvInvoices.Columns(29).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        CheckToEmail()

    End Sub

    ''' <summary>
    ''' Reloads both pricing grids, customers first and then finishes. The two loads do not depend
    ''' on each other.
    ''' </summary>
    Private Sub RefreshPricing()
        RefreshPricingCustomers()
        RefreshPricingFinishes()
    End Sub

    ''' <summary>
    ''' Fills dgvCustomer with every customer, one row each: REC_ID, a literal '0' in column 1, then
    ''' the company name.
    ''' </summary>
    Private Sub RefreshPricingCustomers()

        Dim sq As String = ""
        dgvCustomer.Rows.Clear()
        sq = "SELECT REC_ID, " &
        "'0', " &
        "COMPANY_NAME FROM COMPANIES " &
        "WHERE COMPANY_TYPE='CUSTOMER' ORDER BY COMPANY_NAME"

        Dim dbConnPCust As New OleDbConnection
        Dim dbAdapPCust As New OleDbDataAdapter
        Dim dbTablePCust As New DataTable
        dbConnPCust.ConnectionString = ValdaviaDBCS
        dbAdapPCust = New OleDbDataAdapter(sq, dbConnPCust)
        dbAdapPCust.Fill(dbTablePCust)

        For i As Integer = 0 To dbTablePCust.Rows.Count - 1
            dgvCustomer.Rows.Add(dbTablePCust.Rows(i).Item(0),
                                 dbTablePCust.Rows(i).Item(1),
                                 dbTablePCust.Rows(i).Item(2) + "")
        Next

        dbConnPCust.Close()

        dbConnPCust.Dispose()
    End Sub
    ''' <summary>
    ''' Fills dgvFinish with REC_ID, a literal '0' and the FINISH name, in name order. Rows whose
    ''' FINISH is null or shorter than two characters fail the LEN test and are left out.
    ''' </summary>
    Private Sub RefreshPricingFinishes()

        Dim sq As String = ""

        dgvFinish.Rows.Clear()

        Dim dbConnFin As New OleDbConnection
        Dim dbAdapFin As New OleDbDataAdapter
        Dim dbTableFin As New DataTable

        sq = "SELECT REC_ID, " &
        "'0', " &
        "FINISH FROM FINISH " &
        "WHERE LEN(FINISH)>1 ORDER BY FINISH"

        dbTableFin.Rows.Clear()
        dbConnFin.ConnectionString = ValdaviaDBCS
        dbAdapFin = New OleDbDataAdapter(sq, dbConnFin)
        dbAdapFin.Fill(dbTableFin)

        For i As Integer = 0 To dbTableFin.Rows.Count - 1
            dgvFinish.Rows.Add(dbTableFin.Rows(i).Item(0),
                                 dbTableFin.Rows(i).Item(1),
                                 dbTableFin.Rows(i).Item(2) + "")
        Next

        dbConnFin.Close()
        dbConnFin.Dispose()
    End Sub

    ''' <summary>
    ''' Lists each customer that has at least one job ready for batch invoicing, then refreshes the
    ''' dependent totals, items and job list.
    ''' </summary>
    Private Sub GetMultiInvoiceCustomers()

        Try


            ' Unticking chkSelectAllMulti after clearing leaves the select-all box unticked for
            ' the new list.
            dgvMultiInvoiceCustomers.Rows.Clear()
            chkSelectAllMulti.Checked = False

            ' These filters are not identical to MIJobs/GetMINetVal/GetMIJobs/MultiInvoice, which
            ' require FINISH_ID>0 and have no ORDER_ID test. Keep them aligned when changing any one.
            Dim sq As String = "SELECT DISTINCT(C.REC_ID), C.ACC_REF, C.COMPANY_NAME, C.SETTINGS_STRING, " &
        "C.CREDIT_TERMS " &
        "FROM COMPANIES C, JOBS J WHERE  " &
        "C.COMPANY_TYPE='CUSTOMER' AND J.COY_ID=C.REC_ID " &
        " AND J.FOC=0 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND J.DATE_COMPLETE IS NOT NULL " &
        " AND  J.PRICE>0 AND J.MIN_CHARGE<>2 AND J.INVOICE_ID=0 AND J.ORDER_ID>0 "

            If DayBook = True Then
                sq = sq & " AND J.DBS=0 "
            End If

            sq = sq & " ORDER BY C.COMPANY_NAME"

            Dim dbConnMINvs As New OleDbConnection
            Dim dbAdapMINvs As New OleDbDataAdapter
            Dim dbTableMINvs As New DataTable
            dbConnMINvs.ConnectionString = ValdaviaDBCS
            dbAdapMINvs = New OleDbDataAdapter(sq, dbConnMINvs)
            dbAdapMINvs.Fill(dbTableMINvs)

            For i As Integer = 0 To dbTableMINvs.Rows.Count - 1
                ' Grid layout: 0 is REC_ID, 1 starts at 0, 2 is ACC_REF, 3 is the name, 4 and 5
                ' start at 0 and are later set by MultiInvoice to the job count and net value, 6
                ' is SETTINGS_STRING and 7 is CREDIT_TERMS.
                dgvMultiInvoiceCustomers.Rows.Add(dbTableMINvs.Rows(i).Item(0),
                                                  0,
                                                  dbTableMINvs.Rows(i).Item(1),
                                                  dbTableMINvs.Rows(i).Item(2),
                                                  0,
                                                  0,
                                                  dbTableMINvs.Rows(i).Item(3) + "",
                                                  dbTableMINvs.Rows(i).Item(4) + "")
            Next

            dbConnMINvs.Close()
            dbConnMINvs.Dispose()
            ' These calls run after the customer grid is filled, in this order.
            GetMultiInvoiceTotal()
            GetMultiInvoiceItems()
            MIJobs()
            dtpMIDate.Value = Now
            dtpMIDate.Value = Now

            ' The invoice button is enabled only while at least one customer is listed.
            If dgvMultiInvoiceCustomers.Rows.Count > 0 Then btnInvoiceSelected.Enabled = True Else btnInvoiceSelected.Enabled = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Binds dgvMIJobs to all uninvoiced, qualifying jobs of every customer, with job number,
    ''' customer name and value, in customer name order.
    ''' </summary>
    Private Sub MIJobs()
        Dim sq As String

        ' The value is PRICE when MIN_CHARGE=1. Otherwise it is PRICE/PRICE_PER times the quantity
        ' still to invoice. For example, PRICE 12, PRICE_PER 100, PROCESSED_QTY 250 and
        ' BATCH_INV_QTY 50 give 12/100*200 = 24.00. VALUE is returned as text, so only its
        ' alignment is set below.
        sq = "SELECT J.JOB_NO as 'JOB', C.COMPANY_NAME as 'CUSTOMER', FORMAT(IIF(J.MIN_CHARGE=1,J.PRICE,(J.PRICE/J.PRICE_PER)*(J.PROCESSED_QTY-J.BATCH_INV_QTY)),'0.00') as 'VALUE'" &
            " FROM JOBS J, COMPANIES C " &
            " WHERE J.INVOICE_ID=0 AND J.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " &
            "  AND J.FOC=0 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND " &
            " J.PRICE>0 AND " &
            " J.DATE_COMPLETE IS NOT NULL AND J.MIN_CHARGE<>2 AND J.FINISH_ID>0 "

        If DayBook = True Then
            sq = sq & " AND J.DBS=0 "
        End If

        sq = sq & " ORDER BY C.COMPANY_NAME "

        Dim dbConnJobs As New OleDbConnection
        Dim dbAdapJobs As New OleDbDataAdapter
        Dim dbTableJobs As New DataTable
        dbConnJobs.ConnectionString = ValdaviaDBCS
        dbAdapJobs = New OleDbDataAdapter(sq, dbConnJobs)
        dbAdapJobs.Fill(dbTableJobs)
        dgvMIJobs.DataSource = dbTableJobs

        dbConnJobs.Close()
        dbConnJobs.Dispose()

        dgvMIJobs.Columns(0).Width = 60
        dgvMIJobs.Columns(1).Width = 200
        dgvMIJobs.Columns(2).Width = 60

        dgvMIJobs.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

    ''' <summary>
    ''' Sums the same job value as MIJobs for the customer in MICoyRecID. It sets MINetVal, then
    ''' MIVat and MITotal, so MICoyRecID and MIVatRate must be set before the call.
    ''' </summary>
    Private Sub GetMINetVal()

        Dim sq As String

        sq = "SELECT SUM(IIF(J.MIN_CHARGE=1,J.PRICE,(J.PRICE/J.PRICE_PER)*(J.PROCESSED_QTY-J.BATCH_INV_QTY)))  " &
            "FROM JOBS J  WHERE J.INVOICE_ID=0  " &
            " AND J.FOC=0 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND J.PRICE>0 AND  J.DATE_COMPLETE IS NOT NULL AND J.MIN_CHARGE<>2 AND J.FINISH_ID>0 " &
            "AND J.COY_ID=" & MICoyRecID

        If DayBook = True Then
            sq = sq & " AND J.DBS=0 "
        End If

        Dim dbConnMINV As New OleDbConnection
        Dim dbAdapMINV As New OleDbDataAdapter
        Dim dbTableMINV As New DataTable
        dbConnMINV.ConnectionString = ValdaviaDBCS
        dbAdapMINV = New OleDbDataAdapter(sq, dbConnMINV)
        dbAdapMINV.Fill(dbTableMINV)

        ' If the customer has no matching jobs, SUM returns Null, which counts as 0.
        MINetVal = Val(dbTableMINV.Rows(0).Item(0) & "")

        ' VAT is the net value times MIVatRate per cent. For example, net 24 at rate 20 gives 4.8,
        ' and MITotal is then 28.8.
        MIVat = (MINetVal * (1 / 100)) * MIVatRate

        MITotal = MINetVal + MIVat

        dbConnMINV.Close()
        dbConnMINV.Dispose()

    End Sub

    ''' <summary>
    ''' For each qualifying job of MICoyRecID, stores the job ID and the quantity still to invoice
    ''' in MIJobID and MIJobQty, then calls UpdateMIJobs, which reads them. MIInvoiceRecID must
    ''' already hold the invoice the jobs are to carry.
    ''' </summary>
    Private Sub GetMIJobs()
        Dim sq As String

        sq = "SELECT J.ID, J.PROCESSED_QTY-J.BATCH_INV_QTY  " &
            " FROM JOBS J  WHERE J.INVOICE_ID=0  " &
            " AND J.FOC=0 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND J.PRICE>0 AND  J.DATE_COMPLETE IS NOT NULL AND J.MIN_CHARGE<>2 AND J.FINISH_ID>0 " &
            "AND J.COY_ID=" & MICoyRecID

        If DayBook = True Then
            sq = sq & " AND J.DBS=0 "
        End If

        Dim dbConnMIJobs As New OleDbConnection
        Dim dbAdapMIJobs As New OleDbDataAdapter
        Dim dbTableMIJobs As New DataTable
        dbConnMIJobs.ConnectionString = ValdaviaDBCS
        dbAdapMIJobs = New OleDbDataAdapter(sq, dbConnMIJobs)
        ' All matching rows are loaded before any update runs, so the updates cannot change the
        ' set being looped over. Once updated with a nonzero MIInvoiceRecID, these jobs no longer
        ' match INVOICE_ID=0 anywhere in this class.
        dbAdapMIJobs.Fill(dbTableMIJobs)

        For i As Integer = 0 To dbTableMIJobs.Rows.Count - 1
            MIJobID = dbTableMIJobs.Rows(i).Item(0)
            MIJobQty = dbTableMIJobs.Rows(i).Item(1)
            UpdateMIJobs()
        Next


        dbConnMIJobs.Close()
        dbConnMIJobs.Dispose()

    End Sub

    ''' <summary>
    ''' Writes MIJobQty into JOB_INV_QTY and MIInvoiceRecID into INVOICE_ID for the job with ID
    ''' MIJobID.
    ''' </summary>
    Private Sub UpdateMIJobs()
        Dim sq As String


        sq = "UPDATE JOBS SET " &
            " JOB_INV_QTY=" & MIJobQty.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
            " INVOICE_ID=" & MIInvoiceRecID &
            " WHERE ID=" & MIJobID

        If DayBook = True Then
            ' With DayBook on, a job whose DBS is not 0 is left unchanged.
            sq = sq & " AND DBS=0 "
        End If

        Dim dbConnJInv As New OleDbConnection
        Dim dbAdapJInv As New OleDbDataAdapter
        Dim dbTableJInv As New DataTable

        dbConnJInv.ConnectionString = ValdaviaDBCS

        dbAdapJInv = New OleDbDataAdapter(sq, dbConnJInv)

        ' Fill runs the UPDATE through the adapter's select command. The statement returns no
        ' rows, so the table stays empty.
        dbAdapJInv.Fill(dbTableJInv)

        dbAdapJInv.Update(dbTableJInv)

        dbConnJInv.Close()
        dbConnJInv.Dispose()

    End Sub

    ''' <summary>
    ''' For each row of dgvMultiInvoiceCustomers, counts that customer's qualifying jobs and sums
    ''' their value. The count goes into cell 4 and the sum into cell 5.
    ''' </summary>
    Private Sub MultiInvoice()

        Try
            Dim sq As String = ""
            Dim cy As Integer = 0



            For sp As Integer = 0 To dgvMultiInvoiceCustomers.Rows.Count - 1
                Dim dbConnTot As New OleDbConnection
                Dim dbAdapTot As New OleDbDataAdapter
                Dim dbTableTot As New DataTable
                Dim jc As Integer = 0

                dbConnTot.ConnectionString = ValdaviaDBCS
                ' Cell 0 holds the customer REC_ID written by GetMultiInvoiceCustomers.
                cy = dgvMultiInvoiceCustomers.Rows(sp).Cells(0).Value

                sq = "SELECT COUNT(J.ID), SUM(IIF(J.MIN_CHARGE=1,J.PRICE,(J.PRICE/J.PRICE_PER)*(J.PROCESSED_QTY-J.BATCH_INV_QTY)))  " &
                    "FROM JOBS J  WHERE J.INVOICE_ID=0 " &
                    " AND J.FOC=0 AND J.PROCESSED_QTY-J.BATCH_INV_QTY>0 AND J.PRICE>0 AND  J.DATE_COMPLETE IS NOT NULL AND J.MIN_CHARGE<>2 AND J.FINISH_ID>0 " &
                    "AND J.COY_ID=" & cy & " "

                If DayBook = True Then
                    sq = sq & " AND J.DBS=0 "
                End If

                dbAdapTot = New OleDbDataAdapter(sq, dbConnTot)

                dbAdapTot.Fill(dbTableTot)

                ' An aggregate query always returns one row, so Rows(0) exists. With no matching
                ' jobs the count is 0 and the SUM in item 1 is null, which is written into cell 5
                ' as it is.
                jc = dbTableTot.Rows(0).Item(0)

                dgvMultiInvoiceCustomers.Rows(sp).Cells(4).Value = jc
                dgvMultiInvoiceCustomers.Rows(sp).Cells(5).Value = dbTableTot.Rows(0).Item(1)

                dbConnTot.Close()
                dbConnTot.Dispose()

            Next


        Catch ex As Exception

        End Try
    End Sub


End Class
