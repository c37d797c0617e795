' Loads the records still waiting to be printed (job cards, certificates, delivery notes and
' invoices) from the OleDb database into one grid each when the form opens, and turns certificate
' template labels into print text. Each Get routine follows the same steps. It builds a SQL
' string, fills a new DataTable through an OleDbDataAdapter and binds it to its grid. It then sets
' its print checkbox from the grid's row count, so the Load handler has to tick the boxes before
' calling the routines. GetCertText reads the certificate grid at the shared Row index and writes
' its answer into the shared TextItem field rather than returning it, so callers set Row, Page and
' Pages first and read TextItem afterwards.
Imports System.Data.OleDb
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form


    Private Sub frmPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Get all jobs/certs/delivery notes/invoices from tables to print

        chkPrintJobcards.Checked = True
        chkPrintCertificates.Checked = True
        chkPrintDeliveryNotes.Checked = True
        chkPrintInvoices.Checked = True

        ' The boxes are ticked before the loads so that each Get routine can untick and disable
        ' its own box when it finds nothing; calling them in the other order would leave empty
        ' categories ticked.
        GetJobs()
        GetCertificates()
        GetDeliveryNotes()
        GetInvoices()
        GetEmailInvoices()

        'Small form now
        Me.Width = 350

    End Sub
    Private Sub GetJobs()
        'Get unprinted jobs and add to grid

        Dim strSQL As String = ""

        ' The inner joins written in the WHERE clause mean a job appears only if its order,
        ' customer, part, finish, specification and department rows all exist. INSTR returns the
        ' match position, so any company type containing CUSTOMER passes, whereas the other
        ' queries here demand the exact value. FORMAT pads MJC to five digits, e.g. 42 becomes
        ' 00042.
        strSQL = "  SELECT J.ID, J.JOB_NO, FORMAT(J.MJC,'00000') AS 'MJC', C.COMPANY_NAME, C.ACC_REF, " _
            & " O.ID, " _
            & " O.REC_ID, " _
            & " O.ORDER_NO, O.ORDER_DATE, O.MIN_ORDER, " _
            & " O.ORDER_VALUE, " _
            & " P.ID, " _
            & " P.PART_REF, " _
            & " P.PART_NO, P.PART_NAME, J.COY_ID, " _
            & " P.SUBSTRATE, " _
            & " P.JIGGING, " _
            & " P.DIMENSIONS, " _
            & " P.PROCESS_NOTES, " _
            & " P.PHOTO_FILE, " _
            & " P.LAST_PROCESSED, " _
            & " P.OLD_PRICE, " _
            & " P.PRICE_CHANGED, " _
            & " P.NOTES, " _
            & " P.REC_ID, " _
            & " P.FREEFORM, " _
            & " P.ITAR, " _
            & " J.ORDER_QTY, " _
            & " J.TEXT_QTY, J.PROCESSED_QTY, J.UNITS, J.PRICE, J.PRICE_PER, J.MIN_CHARGE, J.FOC, J.COFC, J.CALL_OFF, F.REC_ID, " _
            & " F.FINISH, F.FINISH_DESC, " _
            & " F.FREEFORM, " _
            & " S.REC_ID, " _
            & " S.SPECIFICATION, " _
            & " S.FREEFORM, " _
            & " J.DEPT_ID, " _
            & " D.DEPT, " _
            & " D.NOTES, " _
            & " J.BATCH_NO, J.SERIAL_NO, J.RELEASE_NO, J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, J.DATE_REQ, J.DELAYED, " _
            & "  J.DATE_SCHEDULED, " _
            & " J.PRIORITY_TEXT, " _
            & " J.PRIORITY_VALUE, " _
            & " J.DATE_COMPLETE, " _
            & " C.NOTES, " _
            & " C.MAIN_ADD1, " _
            & " C.MAIN_ADD2, " _
            & " C.MAIN_ADD3, " _
            & " C.MAIN_TOWN, " _
            & " C.MAIN_COUNTY, " _
            & " C.MAIN_CODE, " _
            & " C.MAIN_COUNTRY, " _
            & " C.OTHER_REF, " _
            & " C.SETTINGS_STRING, " _
            & " F.FINISH_TYPE, " _
            & " J.REC_ID, " _
            & " O.ORDER_METHOD, " _
            & " J.FAI, " _
            & " J.ISS, " _
            & " C.NADCAP, " _
            & " P.PRICE, " _
            & " P.PRICE_PER, " _
            & " J.PRICE_BOOK_ID, " _
            & " J.JCI, " _
            & " P.COY_ID, " _
            & " J.ROHS, " _
            & " S.NOTES, " _
            & " P.JIG_DETAIL, " _
            & " P.ISS, " _
            & " J.PART_ISS, " _
            & " P.REV_STR, " _
            & " P.REV_BY, " _
            & " P.REV_DATE " _
            & " FROM " _
            & " JOBS J, ORDERS O, COMPANIES C, FINISH F, PARTS P, SPECIFICATIONS S, DEPARTMENTS D " _
            & " WHERE " _
            & " J.COY_ID=C.REC_ID " _
            & " AND INSTR(C.COMPANY_TYPE,'CUSTOMER') AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " _
            & " AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID AND J.DEPT_ID=D.REC_ID AND J.SPECIFICATION_ID=S.REC_ID " _
            & " AND J.PRINTED=0 AND J.DATE_COMPLETE IS NULL " _
            & " ORDER BY J.ID "

        Dim Conn As New OleDbConnection
        Dim DT As New DataTable
        Dim Adapter As OleDbDataAdapter

        'Set connection string
        Conn.ConnectionString = ValdaviaDBCS
        Conn.Open()

        Adapter = New OleDbDataAdapter(strSQL, Conn)
        ' Fill reads every matching row into DT before the connection is closed, so the grid works
        ' from its own in-memory copy.
        Adapter.Fill(DT)

        dgvJobs.DataSource = DT

        Conn.Close()
        Conn.Dispose()

        ' The row count drives both the caption and whether the box can be ticked; e.g. 3 rows
        ' gives "Print 3 jobcards", while 0 rows disables and unticks the box.
        If dgvJobs.Rows.Count > 0 Then
            chkPrintJobcards.Text = "Print " & dgvJobs.Rows.Count & " jobcards"
            chkPrintJobcards.Enabled = True
        Else
            chkPrintJobcards.Text = "No jobcards to print"
            chkPrintJobcards.Enabled = False
            chkPrintJobcards.Checked = False
        End If

    End Sub

    Private Sub GetCertificates()
        'Get unprinted certificates
        Dim strSQL As String = ""

        ' The column order here fixes the cell indices used by the width settings below and by
        ' GetCertText, e.g. 0 is COFC, 17 is USERNAME and 20 is RELEASE_TEXT. IIF turns the
        ' numeric flag into YES or NO, and because the filter keeps only PRINTED=0 every row shows
        ' NO.
        strSQL = "SELECT FORMAT(T.CERT_ID,'00000') AS 'COFC', T.CERT_DATE AS 'DATE', C.COMPANY_NAME AS 'CUSTOMER', " _
            & " T.CERT_TEXT AS 'CERTIFICATE TEXT'  " _
            & ", T.NOTES AS 'NOTES', C.REC_ID, T.DITS, IIF(T.PRINTED=1,'YES','NO') AS 'PRINTED', C.ACC_REF, " _
            & " C.MAIN_ADD1, " _
            & " C.MAIN_ADD2, " _
            & " C.MAIN_ADD3, " _
            & " C.MAIN_TOWN, " _
            & " C.MAIN_COUNTY, " _
            & " C.MAIN_CODE, " _
            & " C.MAIN_COUNTRY, " _
            & " C.OTHER_REF, " _
            & " T.USERNAME, " _
            & " T.SIGNATURE, " _
            & " T.STAMP, " _
            & " T.RELEASE_TEXT " _
            & "FROM " _
            & " CERTIFICATES T, COMPANIES C " _
            & "WHERE " _
            & " T.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' AND T.PRINTED=0 "

        ' Descending certificate number puts the newest certificates at the top of the grid.
        strSQL = strSQL & " ORDER BY T.CERT_ID DESC "

        Dim Conn As New OleDbConnection
        Dim DT As New DataTable
        Dim Adapter As OleDbDataAdapter

        'Set connection string
        Conn.ConnectionString = ValdaviaDBCS

        Adapter = New OleDbDataAdapter(strSQL, Conn)
        ' The connection was not opened here, so Fill opens it itself and closes it again when it
        ' finishes.
        Adapter.Fill(DT)

        dgvCertificates.DataSource = DT

        Conn.Close()
        Conn.Dispose()

        ' Widths are set after binding because the grid generates its columns from the DataTable.
        ' Indices 5, 6 and 8 are REC_ID, DITS and ACC_REF; they are hidden from view but still
        ' readable, and GetCertText reads ACC_REF from cell 8.
        dgvCertificates.Columns(0).Width = 50
        dgvCertificates.Columns(1).Width = 70
        dgvCertificates.Columns(2).Width = 250
        dgvCertificates.Columns(3).Width = 250
        dgvCertificates.Columns(4).Width = 200
        dgvCertificates.Columns(5).Visible = False
        dgvCertificates.Columns(6).Visible = False
        dgvCertificates.Columns(7).Width = 80
        dgvCertificates.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvCertificates.Columns(8).Visible = False

        If dgvCertificates.Rows.Count > 0 Then
            chkPrintCertificates.Text = "Print " & dgvCertificates.Rows.Count & " certificates"
            chkPrintCertificates.Enabled = True
        Else
            chkPrintCertificates.Text = "No certificates to print"
            chkPrintCertificates.Enabled = False
            chkPrintCertificates.Checked = False
        End If

    End Sub

    Private Sub GetDeliveryNotes()
        'Get unprinted delivery notes
        Dim strSQL As String = ""

        ' The ? placeholder receives the date format for DEL_DATE, and the formatted column has no
        ' alias. Only unprinted dispatches for companies whose type is exactly CUSTOMER are kept,
        ' newest first.
        strSQL = "SELECT D.REC_ID, FORMAT(D.DEL_NO,'00000') AS 'DEL NO', FORMAT(D.DEL_DATE,?) , C.COMPANY_NAME, " _
            & " D.METHOD, D.NOTES, D.ADDRESS_ID, D.DITS, IIF(D.PRINTED=0,'NO','YES') AS 'PRINTED' , C.ACC_REF, " _
            & " C.MAIN_ADD1, " _
            & " C.MAIN_ADD2, " _
            & " C.MAIN_ADD3, " _
            & " C.MAIN_TOWN, " _
            & " C.MAIN_COUNTY, " _
            & " C.MAIN_CODE, " _
            & " C.MAIN_COUNTRY, " _
            & " C.OTHER_REF, D.DEL_REF " _
            & " FROM DISPATCHED D, COMPANIES C " _
            & " WHERE D.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' AND D.PRINTED=0 ORDER BY D.REC_ID DESC "

        Dim Conn As New OleDbConnection
        Dim DT As New DataTable
        Dim Adapter As OleDbDataAdapter

        'Set connection string
        Conn.ConnectionString = ValdaviaDBCS
        Conn.Open()

        Adapter = New OleDbDataAdapter(strSQL, Conn)
        ' OleDb binds parameters by position, not by name, so the @SDF label is not matched
        ' against the SQL; the order of added parameters must follow the order of the ? marks.
        Adapter.SelectCommand.Parameters.AddWithValue("@SDF", SDF)
        Adapter.Fill(DT)

        dgvDispatched.DataSource = DT

        Conn.Close()
        Conn.Dispose()

        If dgvDispatched.Rows.Count > 0 Then
            chkPrintDeliveryNotes.Text = "Print " & dgvDispatched.Rows.Count & " delivery notes"
            chkPrintDeliveryNotes.Enabled = True
        Else
            chkPrintDeliveryNotes.Text = "No delivery notes to print"
            chkPrintDeliveryNotes.Enabled = False
            chkPrintDeliveryNotes.Checked = False
        End If

    End Sub
    Private Sub GetInvoices()
        'Get unprinted invoices not sent by email
        Dim strSQL As String = ""

        ' Invoice amounts come back as text with two decimals, e.g. 1234.5 shows as 1234.50. Both
        ' the accounts address set and the main address set are loaded, along with the two email
        ' columns.
        strSQL = "SELECT I.REC_ID, FORMAT(I.INV_NO,'00000') AS 'INVOICE', I.INV_DATE, C.COMPANY_NAME, I.ADD_VALUE, " _
                & " I.ADD_TEXT, I.GOODS_VALUE, I.PER_DESC, I.PER_VALUE, I.DISSUR, I.DISSUR_VALUE, " _
                & " FORMAT(I.INV_VALUE,'0.00') AS 'VALUE', FORMAT(I.INV_VAT,'0.00') AS 'VAT', FORMAT(I.INV_TOTAL,'0.00') AS 'TOTAL', I.CSV_TRANS, I.INVOICE_TEXT, I.CURR, I.CONV, " _
                & " I.CREDIT, I.TAX_CODE, I.DEPT_CODE, I.TRANS_TYPE, I.NOM_REF, I.PAYMENT_DUE, I.NOTES, C.ACC_REF, I.INV_TYPE, I.DITS, IIF(I.PRINTED=0,'NO','YES') AS 'PRINTED', " _
                & " C.ACC_ADD1, C.ACC_ADD2, C.ACC_ADD3, C.ACC_TOWN, C.ACC_COUNTY, C.ACC_CODE, C.ACC_COUNTRY, " _
                & " C.CREDIT_TERMS, C.ON_STOP, C.SETTINGS_STRING, C.MAIN_ADD1, C.MAIN_ADD2, C.MAIN_ADD3, C.MAIN_TOWN, C.MAIN_COUNTY, C.MAIN_CODE, C.MAIN_COUNTRY, " _
                & " C.MAIN_EMAIL, C.ACCOUNTS_EMAIL " _
                & " FROM INVOICES I, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND I.COY_ID=C.REC_ID "

        'Do not print misc invoices
        strSQL = strSQL & " AND I.INV_TYPE<>'MISC INVOICE' AND I.INV_TYPE<>'CREDIT NOTE'"

        'Unprinted only
        strSQL = strSQL & " AND I.PRINTED=0   "

        ' Unless all customers are wanted, invoices flagged for email are dropped, and so are
        ' customers whose settings string has a third character other than 0. A string shorter
        ' than three characters or null counts as not set, e.g. 110 keeps the invoice, 111 drops
        ' it and 1 keeps it.
        If Not chkAllCustomers.Checked Then
            strSQL = strSQL & " AND I.EMAIL=0 AND (LEN(C.SETTINGS_STRING)<3 OR MID(C.SETTINGS_STRING,3,1)='0' OR C.SETTINGS_STRING IS NULL)  "
        End If

        ' Ascending REC_ID keeps the invoices in the order they were created.
        strSQL = strSQL & " ORDER BY  I.REC_ID "

        Dim Conn As New OleDbConnection
        Dim DT As New DataTable
        Dim Adapter As OleDbDataAdapter

        'Set connection string
        Conn.ConnectionString = ValdaviaDBCS

        Adapter = New OleDbDataAdapter(strSQL, Conn)
        Adapter.Fill(DT)

        dgvInvoices.DataSource = DT

        Conn.Close()
        Conn.Dispose()

        If dgvInvoices.Rows.Count > 0 Then
            chkPrintInvoices.Text = "Print " & dgvInvoices.Rows.Count & " invoices"
            chkPrintInvoices.Enabled = True
        Else
            chkPrintInvoices.Text = "No invoices to print"
            chkPrintInvoices.Enabled = False
            chkPrintInvoices.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' Maps a template label to its print text. Company details come from fixed ThisCompany slots
    ''' and certificate details from the grid row at Row, with cell indices following the
    ''' GetCertificates query.
    ''' </summary>
    Private Sub GetCertText(SentText As String)

        'Get text to print from string matching label in certificate template

        SentText = Replace(SentText, "TEXT", "")
        ' Removing TEXT and every dot reduces a label to its key, e.g. TEXT.MYTEL2 becomes .MYTEL2
        ' and then MYTEL2; Replace removes every occurrence, not only a leading one.
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)

        ' Cleared first so an unmatched label, which falls into the empty Case Else, yields an
        ' empty string rather than the previous label's text.
        TextItem = ""

        Select Case SentText

            Case "MYCOMPANYNAME"
                TextItem = ThisCompany(0)
            Case "MYTEL"
                TextItem = ThisCompany(8)
            Case "MYTEL2"
                TextItem = ThisCompany(9)
            Case "MYFAX"
                TextItem = ThisCompany(10)
            Case "MYEMAIL"
                TextItem = ThisCompany(11)
            Case "MYWEBSITE"
                TextItem = ThisCompany(12)
            Case "MYVATNO"
                TextItem = ThisCompany(14)
            Case "MYREGNO"
                TextItem = ThisCompany(15)
            Case "MYBACSACCNO"
                TextItem = ThisCompany(16)
            Case "MYSORTCODE"
                TextItem = ThisCompany(17)
            Case "DATETIME"
                ' DATETIME prints the raw DATE cell as text, time part included, while DATE below
                ' converts it and formats it with SDF.
                TextItem = dgvCertificates.Rows(Row).Cells(1).Value & ""
            Case "DATE"
                Dim CertDate As Date = dgvCertificates.Rows(Row).Cells(1).Value
                TextItem = Format(CertDate, SDF)
            Case "USERNAME", "USER"
                ' Appending an empty string turns a DBNull cell into empty text instead of failing
                ' the string assignment.
                TextItem = dgvCertificates.Rows(Row).Cells(17).Value & ""
            Case "RELEASE"
                TextItem = dgvCertificates.Rows(Row).Cells(20).Value & ""
            Case "APPROVAL"
                ' The three release variants all read the RELEASE_TEXT cell and produce nothing
                ' when it is blank, so a template can carry the label without printing a dangling
                ' phrase.
                If dgvCertificates.Rows(Row).Cells(20).Value & "" <> "" Then
                    TextItem = "Released under approval of " & dgvCertificates.Rows(Row).Cells(20).Value & ""
                Else
                    TextItem = ""
                End If
            Case "REQUIREMENTS"
                If (dgvCertificates.Rows(Row).Cells(20).Value & "") <> "" Then
                    TextItem = "Released under requirements of " & dgvCertificates.Rows(Row).Cells(20).Value & ""
                Else
                    TextItem = ""
                End If
            Case "REQAPPR"
                If dgvCertificates.Rows(Row).Cells(20).Value & "" <> "" Then
                    TextItem = "Released under approval and requirements of " & dgvCertificates.Rows(Row).Cells(20).Value & ""
                Else
                    TextItem = ""
                End If
            Case "COMPANYNAME"
                TextItem = dgvCertificates.Rows(Row).Cells(2).Value
            Case "ACCNO"
                TextItem = dgvCertificates.Rows(Row).Cells(8).Value & ""
            Case "COMMENT"
                TextItem = dgvCertificates.Rows(Row).Cells(3).Value & ""
            Case "DOCUMENTNO", "CERTNO", "CERTIFICATENO"
                ' Cell 0 holds the five-digit COFC number built by the query, e.g. 00042.
                TextItem = dgvCertificates.Rows(Row).Cells(0).Value
            Case "NOTES"
                TextItem = dgvCertificates.Rows(Row).Cells(4).Value & ""
            Case "COMMENTNOTES"
                ' Certificate text and notes are joined on separate lines with a CRLF between
                ' them.
                TextItem = dgvCertificates.Rows(Row).Cells(3).Value & vbCrLf & dgvCertificates.Rows(Row).Cells(4).Value
            Case "PAGE"
                ' Page and Pages are read as the caller left them, so they must be updated before
                ' each label is resolved.
                TextItem = Page
            Case "PAGES"
                TextItem = Pages
            Case "PAGEOFPAGES"
                TextItem = "Page " & Page & " of " & Pages
            Case "PRINTED"
                TextItem = "Printed " & Now
            Case "PRINTEDFULLDETAILS"
                ' An empty User drops the "by user" part, giving e.g. "Printed <time> at
                ' <workstation> on printer: <name>"; Now is rendered in the current culture's
                ' default date and time format.
                If User = "" Then
                    TextItem = "Printed " & Now & " at " & WorkStation & " on printer: " & CurrentPrinter
                Else
                    TextItem = "Printed " & Now & " at " & WorkStation & " by user: " & User & " on printer: " & CurrentPrinter
                End If
            Case Else
        End Select

    End Sub


End Class
