' Prints the quotation, renders it to a PDF file for emailing, and runs the part history grids,
' the draggable customer notes panel and the attached document editor. Printing and PDF output
' share the layout that GetPrinterSettings reads from the DocumentType file (tray, orientation,
' rows per page) and the row window ListStart..ListFinish set before PrintStuff is attached as the
' PrintPage handler. The PDF path prints to a file and then starts tmrAttachPDFtoEmail. That timer
' waits the interval from GetPDFTime before MakePDFEmail opens the email form on the same file.
' GetPriceBook and GetPartLastJobData must fill their grids before QueryQuotation reads the row
' counts.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports Newtonsoft.Json
Partial Public Class frmQuotation
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"
    Dim QuoteRecID As Long
    Dim QuoteNo As Long
    Dim ItemRecID As Long
    Dim OriginalDate As String
    Dim ValidDays As Integer
    Dim SelectFromList As String
    Dim GetCustomerOn As Boolean
    Dim GetPartOn As Boolean
    Dim GetFinishOn As Boolean
    Dim GetSpecOn As Boolean
    ''' <summary>
    ''' Names the layout file that GetPrinterSettings opens under DPXOutputPath, and is also the key
    ''' GetDocPrinter matches against the names in Printer.inf.
    ''' </summary>
    Dim DocumentType As String = "Quotation.dXof"
    Dim PageOrientation As String
    Dim PrinterTray As String
    ''' <summary>
    ''' RecordMax is the number of rows per page, taken from the layout's RECO line; SelectedRecords
    ''' is the row count of the item grid.
    ''' </summary>
    Dim RecordMax, SelectedRecords As Short
    ''' <summary>
    ''' The first and last rows of the page being printed, reset to 1 and RecordMax before each
    ''' print.
    ''' </summary>
    Dim ListStart, ListFinish As Short
    ''' <summary>
    ''' Set to 1 when a PDF is built for email and to 0 by the test handler.
    ''' </summary>
    Dim PDFEmail As Short
    Dim EmailBody As String
    ''' <summary>
    ''' The last known position of the customer notes panel, updated while it is dragged and when
    ''' the drag ends.
    ''' </summary>
    Dim QU_CNP As Point = New Point(82, 54)
#End Region

#Region "FUNCTIONS AND PROCEDURES"
    ''' <summary>
    ''' Reads Printer.inf as DOCNAME=PRINTER lines up to a line reading END, in any case, or to the
    ''' end of the file. A line matches when DocumentType equals its name plus ".DXOF", ignoring
    ''' case. If several lines match, the last one wins.
    ''' </summary>
    Private Sub GetDocPrinter()
        Try

            Dim sr As New StreamReader(LocalPath & "Output\Printer.inf")
            Dim PrinterLine As String = ""
            Dim DocName As String = ""
            Dim PrtName As String = ""
            Dim Pos As Short = 0
            While UCase(PrinterLine) <> "END"
                PrinterLine = sr.ReadLine
                If PrinterLine Is Nothing Then Exit While
                Pos = InStr(PrinterLine, "=")
                DocName = ""
                PrtName = ""
                If Pos > 0 Then
                    DocName = Mid(PrinterLine, 1, Pos - 1)
                    PrtName = Mid(PrinterLine, Pos + 1, 100)
                End If
                ' No match leaves CurrentPrinter as it was. The END line has no "=", so it never
                ' matches.
                If UCase(DocumentType) = UCase(DocName) & ".DXOF" Then CurrentPrinter = PrtName

            End While

            sr.Close()
            sr.Dispose()
        Catch ex As Exception
            ' Any failure, such as a missing Printer.inf, falls back to the print dialog, and
            ' whatever printer it then holds becomes current.
            pdgPrint.ShowDialog()
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim PrtSpec As Boolean = False
        ' Preview skips the per-document printer lookup, so CurrentPrinter keeps its earlier
        ' value.
        If chkPrintPreview.Checked = False Then GetDocPrinter()
        GetPrinterSettings()
        ' These two values are markers in the printer list that ask for the dialog instead of
        ' naming a printer. Cancel ends the print with nothing sent.
        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then
            If pdgPrint.ShowDialog() = DialogResult.Cancel Then Exit Sub
            PrtSpec = True
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End If
        ' Each print starts from the first page's rows, 1 to RecordMax.
        ListStart = 1
        ListFinish = RecordMax
        Try

            Dim PrintDoc As New PrintDocument
            If PrtSpec Then PrintDoc.PrinterSettings = pdgPrint.PrinterSettings

            If UCase(PageOrientation) = "LANDSCAPE" Then
                PrintDoc.DefaultPageSettings.Landscape = True
            Else
                PrintDoc.DefaultPageSettings.Landscape = False
            End If
            AddHandler PrintDoc.PrintPage, AddressOf PrintStuff
            If chkPrintPreview.Checked Then
                ' When saving is possible, preview goes to the shared preview form with its own
                ' document and handler; otherwise the local preview dialog shows PrintDoc.
                If btnSaveQuotation.Enabled Then
                    PrintPreviewDocument = New PrintDocument
                    AddHandler PrintPreviewDocument.PrintPage, AddressOf PrintStuff
                    frmPrintPreview.MdiParent = mdiValdavia
                    If UCase(PageOrientation) = "LANDSCAPE" Then
                        frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = True
                    Else
                        frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = False
                    End If
                    frmPrintPreview.Show()
                Else
                    ppdPrintPreview.Document = PrintDoc
                    ppdPrintPreview.ShowDialog()
                End If
            Else
                If PrinterTray <> "" Then
                    Dim MyPrintSettings1 As New PrinterSettings
                    ' Trays come from CurrentPrinter, or the default printer when none is named. Tray
                    ' names must match SourceName exactly; with no match the tray is left unchanged.
                    If CurrentPrinter <> "" And CurrentPrinter <> "<Default>" Then MyPrintSettings1.PrinterName = CurrentPrinter
                    For Each PrSource As PaperSource In MyPrintSettings1.PaperSources
                        If PrSource.SourceName = PrinterTray Then
                            PrintDoc.DefaultPageSettings.PaperSource = PrSource
                        End If
                    Next
                End If
                ' An empty or "<Default>" name resolves to the printer a new PrintDocument starts
                ' with.
                If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then CurrentPrinter = PrintDoc.PrinterSettings.PrinterName
                PrintDoc.PrinterSettings.PrinterName = CurrentPrinter
                PrintDoc.PrintController = New MonoPrintController
                PrintDoc.Print()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "There is a problem printing")
        End Try
        ' The page counter goes back to 1 on success or failure, so the next print or preview
        ' begins at page one.
        Page = 1
        PrtSpec = False
    End Sub

    Private Sub GetSelectedCount()
        SelectedRecords = dgvQuoteItems.Rows.Count
        If SelectedRecords > 0 Then
            ' Rounds up to whole pages: 25 items at 10 per page gives 2.5 + 0.999 = 3.499, so 3
            ' pages; 20 items gives 2.999, so 2.
            Pages = Int(SelectedRecords / RecordMax + 0.999)
        Else
            Pages = 1
        End If
        lblSelectedRecords.Text = SelectedRecords & " line item(s)  -  " & Pages & " pages"
    End Sub

    Private Sub GetPrinterSettings()
        Dim LayoutLine As String
        Dim Loc As Object
        LayoutLine = ""
        Dim MyPrintDoc As New PrintDocument
        Dim srPrinter As New StreamReader(DPXOutputPath & DocumentType)

        ' Reads until the end of the file or a line reading ENDF in any case. Mid of a null line
        ' returns an empty string, so the last read falls through both tests.
        While LayoutLine IsNot Nothing AndAlso UCase(LayoutLine) <> "ENDF"
            LayoutLine = srPrinter.ReadLine
            If UCase(Mid(LayoutLine, 1, 4)) = "PRIN" Then
                ' A tray setting is the text after "{" with "}" removed: "PRINTER TRAY {Upper}"
                ' gives "Upper". Without "{" the whole line is kept. The line is overwritten here,
                ' so the landscape and RECO tests below see only the tray text.
                If InStr(UCase(LayoutLine), "TRAY") <> 0 Then
                    Loc = InStr(LayoutLine, "{")
                    LayoutLine = Mid(LayoutLine, Loc + 1, 50)
                    LayoutLine = Replace(LayoutLine, "}", "")
                    PrinterTray = LayoutLine
                End If
                If InStr(UCase(LayoutLine), "LANDSCAPE") <> 0 Then PageOrientation = "Landscape"
                If InStr(UCase(LayoutLine), "PORTRAIT") <> 0 Then
                End If
            End If
            ' Rows per page come from the text after "(" with ")" removed: "RECORDS(12)" gives 12
            ' through Val.
            If UCase(Mid(LayoutLine, 1, 4)) = "RECO" Then
                Loc = InStr(LayoutLine, "(")
                LayoutLine = Mid(LayoutLine, Loc + 1, 20)
                LayoutLine = Replace(LayoutLine, ")", "")
                RecordMax = Val(LayoutLine)
            End If
        End While
        ' Resolves the printer name the same way as printing does. It then shows the row limit,
        ' orientation, printer and any tray in the main window's status strip.
        If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then CurrentPrinter = MyPrintDoc.PrinterSettings.PrinterName
        MyPrintDoc.PrinterSettings.PrinterName = CurrentPrinter
        mdiValdavia.tssPrinter.Text = "Max. " & RecordMax & " lines per (" & PageOrientation & ") page on printer: - " & MyPrintDoc.PrinterSettings.PrinterName
        ' Writes back the name as the printer settings hold it.
        CurrentPrinter = MyPrintDoc.PrinterSettings.PrinterName
        If PrinterTray <> "" Then mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
        srPrinter.Close()
        srPrinter.Dispose()
    End Sub

    Private Sub lstRecList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRecList.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Dragging works by polling: while the timer runs, the panel follows the cursor. Its position
    ''' is the cursor less the form location less an offset of (85,100), so cursor (500,400) with
    ''' the form at (100,50) puts it at (315,250).
    ''' </summary>
    Private Sub tmrPanelMove_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPanelMove.Tick
        Dim FormLocation, CursorPos, PanelOffset As Point
        FormLocation = Location
        CursorPos = Cursor.Position
        PanelOffset.X = 85
        PanelOffset.Y = 100
        pnlCustomerNotes.Location = CursorPos - FormLocation - PanelOffset
        ' Reaching any edge of the tab area clamps the panel inside and stops the timer, which
        ' ends the drag even with the button still held.
        If pnlCustomerNotes.Top <= 0 Then
            pnlCustomerNotes.Top = 1
            tmrPanelMove.Enabled = False
        End If
        If pnlCustomerNotes.Left <= 0 Then
            pnlCustomerNotes.Left = 1
            tmrPanelMove.Enabled = False
        End If
        If pnlCustomerNotes.Top >= tabQuote.Height Then
            pnlCustomerNotes.Top = tabQuote.Height - 15
            tmrPanelMove.Enabled = False
        End If
        If pnlCustomerNotes.Left >= tabQuote.Width Then
            pnlCustomerNotes.Left = tabQuote.Width - 15
            tmrPanelMove.Enabled = False
        End If
        QU_CNP = pnlCustomerNotes.Location
    End Sub

    Private Sub lblMove_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMove.MouseDown
        ' Pressing on the move label starts the drag; releasing stops it and keeps the final
        ' position.
        tmrPanelMove.Enabled = True
    End Sub

    Private Sub lblMove_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMove.MouseUp
        tmrPanelMove.Enabled = False
        QU_CNP = pnlCustomerNotes.Location
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        pnlCustomerNotes.Visible = False
    End Sub

    Private Sub GetPDFTime()
        ' Reads the delay, in milliseconds, between printing the PDF and opening the email form.
        ' The adapter opens and closes the connection itself during Fill.
        SQL = "SELECT PDF_TIME " &
            " FROM SETTINGS WHERE ID=1"
        Dim daSet As OleDbDataAdapter
        Dim dbSet As OleDbConnection
        Dim dtSet As DataTable
        dbSet = New OleDbConnection
        daSet = New OleDbDataAdapter
        dtSet = New DataTable
        dbSet.ConnectionString = ValdaviaDBCS
        daSet = New OleDbDataAdapter(SQL, dbSet)
        daSet.Fill(dtSet)
        Try
            ' A missing row or a value that Val reads as 0 throws, because a timer interval must
            ' be at least 1, so the delay falls back to 3500 ms.
            tmrAttachPDFtoEmail.Interval = Val(dtSet.Rows(0)("PDF_TIME"))
        Catch ex As Exception
            tmrAttachPDFtoEmail.Interval = 3500
        End Try
        dbSet.Close()
        dbSet.Dispose()
    End Sub

    Private Sub btnEmailPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailPDF.Click
        '        Converting to PDF

        If mdiValdavia.tsmDBStatus.Visible Then
            MsgBox("Not available in training mode", MsgBoxStyle.Information, "Training Database")
            Exit Sub
        End If
        GetPDFTime()
        PDFEmail = 1
        pnlAttachPDF.Visible = True
        Dim PrinterCopies As Integer
        GetPrinterSettings()
        Dim PrintDoc2 As PrintDocument
        ' The loop body runs once, producing one PDF.
        For PrinterCopies = 1 To 1
            ListStart = 1
            ListFinish = RecordMax
            Try
                PrintDoc2 = New PrintDocument
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    PrintDoc2.DefaultPageSettings.Landscape = True
                Else
                    PrintDoc2.DefaultPageSettings.Landscape = False
                End If
                AddHandler PrintDoc2.PrintPage, AddressOf PrintStuff

                If PrinterTray <> "" Then
                    Dim MyPrintSettings1 As New PrinterSettings
                    ' With no printer named, these settings list the default printer's trays.
                    For Each PrSource As PaperSource In MyPrintSettings1.PaperSources
                        If PrSource.SourceName = PrinterTray Then
                            PrintDoc2.DefaultPageSettings.PaperSource = PrSource
                        End If
                    Next
                End If
                ' Stores the document's default printer so it can be put back after the PDF
                ' printer is used.
                CurrentPrinter = PrintDoc2.PrinterSettings.PrinterName
                PrintDoc2.PrinterSettings.PrinterName = PDFPrinterName
                ' This path must stay the same as EmailAttFile in MakePDFEmail, or the email
                ' attaches a file that was never written. Mono's printing writes the file under the
                ' name as given, so the folder separators are made the system's own.
                PrintDoc2.PrinterSettings.PrintFileName = Replace(ServerPath & "Shared\ObmeRen\Output\" & "Quotation" & txtQuotationNo.Text & ".pdf", "\", IO.Path.DirectorySeparatorChar)
                PrintDoc2.PrinterSettings.PrintToFile = True
                PrintDoc2.PrintController = New MonoPrintController
                PrintDoc2.Print()
                PrintDoc2.PrinterSettings.PrinterName = CurrentPrinter
                PrintDoc2.PrinterSettings.PrintToFile = False
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "There is a problem attaching PDF to email")
                Page = 1
                pnlAttachPDF.Visible = False
                Exit Sub
            End Try
            Page = 1
        Next
        ' The email opens only after the timer fires, giving the delay read from SETTINGS. Any
        ' failure above returns before this line, so no email opens.
        tmrAttachPDFtoEmail.Enabled = True
    End Sub

    Private Sub MakePDFEmail()
        EmailAttFile = ServerPath & "Shared\ObmeRen\Output\" & "Quotation" & txtQuotationNo.Text & ".pdf"
        ' A typed send-to address wins over the quotation's email field.
        If txtSendEmail.Text = "" Then
            EmailToAddress = txtEmail.Text
        Else
            EmailToAddress = txtSendEmail.Text
        End If
        EmailType = "Quotation"
        ' The subject and body go through shared values set before the email form is shown
        ' modally. The attachment is the PDF written by btnEmailPDF_Click.
        EmailSub = "Quotation : " & txtQuotationNo.Text & " from " & ThisCompany(0)
        EmailMsg = EmailBody
        frmEmail.ShowDialog()
    End Sub

    Private Sub tmrAttachPDFtoEmail_Tick(sender As Object, e As EventArgs) Handles tmrAttachPDFtoEmail.Tick
        ' Disabled first so the tick fires once, rather than again while the modal email form is
        ' open.
        tmrAttachPDFtoEmail.Enabled = False
        MakePDFEmail()
        pnlAttachPDF.Visible = False
    End Sub

    Private Sub btnTestPDF_Click(sender As Object, e As EventArgs)
        Dim ObjOutlook
        Dim ObjOutlookMsg
        Dim outlookNameSpace
        ' Uses late-bound COM automation by ProgID. It builds a mail item (type 0) with a fixed
        ' test attachment and displays it for the user rather than sending it.
        ObjOutlook = CreateObject("Outlook.Application")
        ObjOutlookMsg = ObjOutlook.CreateItem(0)
        outlookNameSpace = ObjOutlook.GetNamespace("MAPI")
        ObjOutlookMsg.To = txtEmail.Text
        ObjOutlookMsg.Subject = "TEST pdf from " & ThisCompany(0)
        ObjOutlookMsg.Body = "Please find attached quotation " & txtQuotationNo.Text & " in pdf format."
        ObjOutlookMsg.Attachments.Add(LocalPath & "Output\Test.pdf")
        ObjOutlookMsg.Display()
        ObjOutlook = Nothing
        ObjOutlookMsg = Nothing
        PDFEmail = 0
    End Sub

    Private Sub lblQuotationNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblQuotationNotes.Click

    End Sub

    Private Sub lblQuotationText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblQuotationText.Click

    End Sub

    Private Sub chkShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAll.CheckedChanged
        ' With all quotations shown, the since-date filter is hidden; either way the list is
        ' reloaded.
        If chkShowAll.Checked Then
            dtpQuotationSinceDate.Visible = False
            lblQuotationSinceDate.Visible = False
        Else
            dtpQuotationSinceDate.Visible = True
            lblQuotationSinceDate.Visible = True
        End If
        RefreshQuotations()
    End Sub

    Private Sub txtQuotationDate_LostFocus(sender As Object, e As EventArgs) Handles txtQuotationDate.LostFocus
        Try
            ' The parsed value only tests that CDate accepts the text; a failure restores
            ' OriginalDate.
            Dim TestDate As Date = CDate(txtQuotationDate.Text)
        Catch ex As Exception
            MsgBox(txtQuotationDate.Text & " is not a valid date!", MsgBoxStyle.Exclamation, "Date")
            txtQuotationDate.Text = OriginalDate
            Exit Sub
        End Try
    End Sub
    Private Sub GetPriceBook()
        pnlPriceBook.Visible = False
        ' Newest price book entries come first. CHARGE reads MIN when MIN_CHARGE is above 0,
        ' otherwise EACH. The grid setup below addresses columns by position, so it depends on
        ' this SELECT order.
        SQL = "SELECT P.ID, FORMAT(Q.QUOTE_NO,'00000') AS 'QNO', Q.QUOTE_DATE AS 'DATE', Q.QUOTE_BY AS 'BY', " &
            "P.PRICE_TYPE, P.QTY, FORMAT(P.PRICE,'0.00##') AS 'PRICE', P.PRICE_PER, P.UNITS, " &
            "IIF(P.MIN_CHARGE>0,'MIN','EACH') AS 'CHARGE', P.NOTES AS 'NOTE', " &
            "F.FINISH, F.FINISH_DESC, S.SPECIFICATION, Q.QUOTE_TEXT, Q.NOTES, " &
            "F.REC_ID, S.REC_ID, Q.ID " &
            "FROM PRICE_BOOK P, FINISH F, QUOTATIONS Q, SPECIFICATIONS S " &
            "WHERE P.FINISH_ID=F.REC_ID AND P.SPECIFICATION_ID=S.REC_ID AND P.QUOTE_ID=Q.REC_ID " &
            "AND P.PART_ID=" & PartRecID & " " &
            "ORDER BY P.ID DESC "

        Dim conRead As OleDb.OleDbConnection
        Dim dadRead As OleDb.OleDbDataAdapter
        Dim dtbRead As DataTable
        conRead = New OleDbConnection
        dadRead = New OleDbDataAdapter
        dtbRead = New DataTable
        conRead.ConnectionString = ValdaviaDBCS
        dadRead = New OleDbDataAdapter(SQL, conRead)
        dadRead.Fill(dtbRead)
        dgvPriceBook.DataSource = dtbRead
        conRead.Close()
        conRead.Dispose()
        dgvPriceBook.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Positions follow the SELECT list: 0 ID, 1 QNO, 2 DATE, 3 BY, 4 PRICE_TYPE, 5 QTY, 6
        ' PRICE, 7 PRICE_PER, 8 UNITS, 9 CHARGE, 10 NOTE, 11 FINISH; 12 to 18 are hidden.
        dgvPriceBook.Columns(0).Visible = False
        dgvPriceBook.Columns(1).Width = 50
        dgvPriceBook.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvPriceBook.Columns(2).Width = 80
        dgvPriceBook.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvPriceBook.Columns(4).Visible = False
        dgvPriceBook.Columns(5).Width = 50
        dgvPriceBook.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvPriceBook.Columns(6).Width = 50
        dgvPriceBook.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvPriceBook.Columns(7).Visible = False
        dgvPriceBook.Columns(8).Visible = False
        dgvPriceBook.Columns(9).Width = 60
        dgvPriceBook.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvPriceBook.Columns(10).Width = 300
        dgvPriceBook.Columns(11).Width = 250
        dgvPriceBook.Columns(12).Visible = False
        dgvPriceBook.Columns(13).Visible = False
        dgvPriceBook.Columns(14).Visible = False
        dgvPriceBook.Columns(15).Visible = False
        dgvPriceBook.Columns(16).Visible = False
        dgvPriceBook.Columns(17).Visible = False
        dgvPriceBook.Columns(18).Visible = False
    End Sub

    Private Sub GetPartLastJobData()
        ' Lists the part's jobs on sales orders for customer companies, newest job first. Charge
        ' maps MIN_CHARGE 0 to Each, 1 to Job and any other value to Order.
        SQL = "SELECT J.REC_ID, " &
        "J.JOB_NO as 'Job', " &
        " O.ORDER_NO as 'Order', " &
        " C.COMPANY_NAME as 'Customer', " &
        " O.ORDER_DATE as 'Date', " &
        " J.ORDER_QTY as 'Qty', " &
        " Format(J.PRICE, '0.00##') as 'Price', " &
        "IIF(J.MIN_CHARGE=0, 'Each', IIF(J.MIN_CHARGE=1,'Job','Order')) as 'Charge', " &
        " F.FINISH as 'Finish', " &
        "S.SPECIFICATION as 'Specification', " &
        " S.REC_ID, F.REC_ID " &
        " FROM  " &
        "JOBS J, " &
        "SPECIFICATIONS S, " &
        "DEPARTMENTS D, " &
        " FINISH F, " &
        " PARTS P, " &
        " ORDERS O, " &
        " COMPANIES C " &
        " WHERE " &
        " J.FINISH_ID=F.REC_ID AND O.ORDER_TYPE='SALES' " &
        " AND J.COY_ID=C.REC_ID " &
        " AND C.COMPANY_TYPE='CUSTOMER' " &
        " AND J.DEPT_ID=D.REC_ID " &
        " AND J.SPECIFICATION_ID=S.REC_ID " &
        " AND J.PART_ID=P.REC_ID " &
        " AND J.PART_ID=" & PartRecID & " AND J.ORDER_ID=O.REC_ID " &
        " ORDER BY J.ID DESC"
        Dim conRead As OleDb.OleDbConnection
        Dim dadRead As OleDb.OleDbDataAdapter
        Dim dtbRead As DataTable
        conRead = New OleDbConnection
        dadRead = New OleDbDataAdapter
        dtbRead = New DataTable
        conRead.ConnectionString = ValdaviaDBCS
        dadRead = New OleDbDataAdapter(SQL, conRead)
        dadRead.Fill(dtbRead)
        ' Columns are sized only when rows exist; with none the grid is cleared, so QueryQuotation
        ' counts zero jobs.
        If dtbRead.Rows.Count > 0 Then
            dgvJobHistory.DataSource = dtbRead
            dgvJobHistory.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvJobHistory.Columns(0).Visible = False
            dgvJobHistory.Columns(1).Width = 60
            dgvJobHistory.Columns(2).Width = 75
            dgvJobHistory.Columns(3).Width = 180
            dgvJobHistory.Columns(4).Width = 80
            dgvJobHistory.Columns(5).Width = 40
            dgvJobHistory.Columns(6).Width = 50
            dgvJobHistory.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvJobHistory.Columns(7).Width = 50
            dgvJobHistory.Columns(8).Width = 200
            dgvJobHistory.Columns(9).Width = 200
            dgvJobHistory.Columns(10).Visible = False
            dgvJobHistory.Columns(11).Visible = False
        Else
            dgvJobHistory.DataSource = Nothing
        End If
        conRead.Close()
        conRead.Dispose()
    End Sub

    Private Sub QueryQuotation()
        Dim Response
        ' Reads counts from grids that GetPriceBook and GetPartLastJobData must already have
        ' filled. With both at zero no question is asked; otherwise the answer shows or hides the
        ' history panel.
        If dgvPriceBook.RowCount = 0 And dgvJobHistory.RowCount = 0 Then Exit Sub
        Response = MsgBox("There are " & dgvPriceBook.RowCount & " quoations and " & dgvJobHistory.RowCount & " jobs recorded for this part." &
                          vbNewLine & "Do you want to view the part pricing history?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Part History")
        If Response = vbYes Then
            pnlPriceBook.Visible = True
        Else
            pnlPriceBook.Visible = False
        End If
        Exit Sub
    End Sub

    Private Sub lblClosePB_Click(sender As Object, e As EventArgs) Handles lblClosePB.Click
        pnlPriceBook.Visible = False
    End Sub

    Private Sub btnAddUpdateDocument_Click_1(sender As Object, e As EventArgs) Handles btnAddUpdateDocument.Click
        ' A DocumentID of 0 means a new reference row for the current part; any other value
        ' updates that row.
        If DocumentID = 0 Then
            SQL = "INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, NOTES, PART_ID) " &
                " VALUES ('DOCUMENT', ?, ?, ?, ?, " & PartRecID & ")"
        Else
            SQL = "UPDATE REFERENCE_TABLE SET REF_FILE=?, REF_PATH=?, DOC_TYPE=?, NOTES=? WHERE ID=" & DocumentID
        End If
        Dim docConn As OleDbConnection
        Dim docAdapter As OleDbDataAdapter
        Dim docTable As DataTable
        docConn = New OleDbConnection
        docAdapter = New OleDbDataAdapter
        docTable = New DataTable
        docConn.ConnectionString = ValdaviaDBCS
        docConn.Open()
        Try
        docAdapter = New OleDbDataAdapter(SQL, docConn)
        ' OleDb binds "?" placeholders by position, not name. These four must stay in the order
        ' REF_FILE, REF_PATH, DOC_TYPE, NOTES, which both statements share.
        docAdapter.SelectCommand.Parameters.AddWithValue("@REF_FILE", txtDocument.Text)
        docAdapter.SelectCommand.Parameters.AddWithValue("@REF_PATH", txtDocumentPath.Text)
        docAdapter.SelectCommand.Parameters.AddWithValue("@DOC_TYPE", cboDocumentType.Text)
        docAdapter.SelectCommand.Parameters.AddWithValue("@NOTES", txtDocumentNotes.Text)
        ' The insert or update runs when Fill executes the command. The Finally block closes the
        ' connection even if it fails.
        docAdapter.Fill(docTable)
        docAdapter.Update(docTable)
        Finally
        docConn.Close()
        docConn.Dispose()
        End Try
        ' After a save the editor goes back to add mode, and the lists of types and attached
        ' documents are reloaded.
        btnAddUpdateDocument.Text = "Add"
        ResetDocuments()
        GetDocumentTypes()
        GetAttachedDocuments()
        pnlAttachedDocuments.Visible = False
    End Sub
    Private Sub ResetDocuments()
        btnAttachNewDocument.Enabled = True
        btnPrintDocument.Enabled = False
        btnEditDocument.Enabled = False
        btnDeleteDocument.Enabled = False
        btnOpenDocument.Enabled = False
        btnChangeDocument.Enabled = False
        ' Clearing DocumentID makes the next save an insert.
        DocumentID = 0
        cboDocumentType.Text = ""
        txtDocument.Text = ""
        txtDocumentNotes.Text = ""
        txtDocumentPath.Text = ""
        btnAddUpdateDocument.Text = "Add"
    End Sub

#End Region

End Class
