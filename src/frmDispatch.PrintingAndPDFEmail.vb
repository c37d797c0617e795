' Prints the dispatch's delivery note to a printer or a preview, or prints it to a PDF file that a
' timer then hands to the email form. It also handles the batch ticks, the draggable customer
' notes panel and a few list filters. btnPrint_Click picks a template, runs GetPrinterSettings for
' tray, orientation and lines per page, then GetSelectedCount for the page count, before building
' a PrintDocument. PrintStuff handles every PrintPage event and shares ListStart, ListFinish and
' Page, which each print pass resets first. A finished print or email marks the DISPATCHED record
' through SetPrinted or SetEmailed.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Partial Public Class frmDispatch
    Inherits System.Windows.Forms.Form

    Private PageOrientation As String 'landscape or portrait
    ''' <summary>
    ''' Template file name inside DPXOutputPath; it names both the template GetPrinterSettings reads
    ''' and the key GetDocPrinter looks up in Printer.inf.
    ''' </summary>
    Private DocumentType As String
    ''' <summary>
    ''' Tray name taken from the template; empty leaves the paper source at the printer's default.
    ''' </summary>
    Private PrinterTray As String
    ''' <summary>
    ''' Set from the template's RECO line; it sizes each page's record window and the page count.
    ''' </summary>
    Private RecordMax As Short 'max number of records per page
    Private SelectedRecords As Short 'the number of checked batches
    ''' <summary>
    ''' 1-based index of the first batch on the page being printed; each print pass sets it back to
    ''' 1.
    ''' </summary>
    Private ListStart As Short
    Private ListFinish As Short 'between every page this needs to be redefined
    ''' <summary>
    ''' Set to 1 when the PDF email path starts.
    ''' </summary>
    Private PDFEmail As Int16
    ''' <summary>
    ''' Passed on as the message text by MakePDFEmail.
    ''' </summary>
    Private EmailBody As String

    Friend WithEvents chkPrint2Copies As System.Windows.Forms.CheckBox
    Friend WithEvents lblDispachSinceDate As System.Windows.Forms.Label
    Friend WithEvents dtpDispatchedSinceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkPrintPreview As System.Windows.Forms.CheckBox
    Friend WithEvents ppdPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents tmrSelect As System.Windows.Forms.Timer
    Friend WithEvents tmrPanelMove As System.Windows.Forms.Timer
    Friend WithEvents pdgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents tmrAttachPDFtoEmail As System.Windows.Forms.Timer
    Friend WithEvents pnlAttachPDF As System.Windows.Forms.Panel

    ''' <summary>
    ''' Counts the ticked rows in the batch grid and derives the page count shown in
    ''' lblSelectedRecords.
    ''' </summary>
    Private Sub GetSelectedCount()
        SelectedRecords = 0
        For x As Integer = 0 To dgvBatches.Rows.Count - 1
            ' Mono's check box cell shows only True/False or a CheckState, and a click leaves True/False:
            ' each tick is kept as a CheckState, which shows as ticked or not and counts as 1 or 0.
            dgvBatches.Rows(x).Cells(0).Value = If(CBool(dgvBatches.Rows(x).Cells(0).Value), CheckState.Checked, CheckState.Unchecked)
            ' CheckState.Checked has the value 1, so each ticked row counts here.
            If dgvBatches.Rows(x).Cells(0).Value = 1 Then
                SelectedRecords += 1
            End If
        Next
        If SelectedRecords > 0 Then
            ' Rounds up to whole pages: 13 ticked with RecordMax 12 gives Int(1.083 + 0.999) = 2
            ' pages, and 12 ticked gives Int(1.999) = 1.
            Pages = Int(SelectedRecords / RecordMax + 0.999)
        Else
            ' With nothing ticked the label still reports one page.
            Pages = 1
        End If
        lblSelectedRecords.Text = SelectedRecords & " selected batches  -  " & Pages & " pages"
    End Sub

    ''' <summary>
    ''' Sets CurrentPrinter from Output\Printer.inf under LocalPath. When no key matches,
    ''' CurrentPrinter keeps the value it already had.
    ''' </summary>
    Private Sub GetDocPrinter()
        Try
            Dim Reader As New StreamReader(LocalPath & "Output\Printer.inf")
            Dim ReadString As String = "" : Dim ReadKey As String = "" : Dim ReadAttr As String = "" : Dim Index As Int16 = 0
            ' The file holds key=value lines and is read up to a line reading END or its end. A key
            ' matches when it equals DocumentType without the .dXof extension, and the last matching
            ' line wins.
            While UCase(ReadString) <> "END"
                ReadString = Reader.ReadLine
                If ReadString Is Nothing Then Exit While
                ' Splits at the first = sign, so "DeliveryNote=Office Printer" gives key
                ' DeliveryNote and printer Office Printer. The value is cut at 100 characters, and
                ' a line without = gives an empty key and value.
                Index = InStr(ReadString, "=")
                ReadKey = "" : ReadAttr = ""
                If Index > 0 Then
                    ReadKey = Mid(ReadString, 1, Index - 1)
                    ReadAttr = Mid(ReadString, Index + 1, 100)
                End If
                If UCase(DocumentType) = (UCase(ReadKey) & ".DXOF") Then CurrentPrinter = ReadAttr
            End While
            Reader.Close()
            Reader.Dispose()
        Catch ex As Exception
            pdgPrint.ShowDialog()
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End Try
    End Sub

    ''' <summary>
    ''' Prints or previews the delivery note once, or twice when two copies are ticked and preview
    ''' is off.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim PrintN As Short
        ' A customer name containing the given word selects the special template, but only while
        ' that template file exists; any other case uses the standard note.
        If InStr(UCase(txtCustomer.Text), "JALLETOR") <> 0 And File.Exists(DPXOutputPath & "JalletorDelNote.dXof") Then
            DocumentType = "JalletorDelNote.dXof"
        Else
            DocumentType = "DeliveryNote.dXof"
        End If
        ' Printer.inf is looked up by the template name, so only once it is chosen.
        If chkPrintPreview.Checked = False Then GetDocPrinter()
        ' Also turns an empty or <Default> CurrentPrinter into the system default printer's name.
        GetPrinterSettings()
        ' Either placeholder name makes the user choose a printer; cancelling ends the whole print
        ' before anything is counted or printed.
        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then
            If pdgPrint.ShowDialog() = DialogResult.Cancel Then Exit Sub 'CANCEL IS HIT
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End If
        ' The page count divides by RecordMax, so it has to come after GetPrinterSettings.
        GetSelectedCount()
        PrintN = 1
        If chkPrint2Copies.Checked = True And chkPrintPreview.Checked = False Then PrintN = PrintN + 1

        ' Each pass builds a fresh document and resets the record window and the page counter, so
        ' every copy starts from the first batch on page 1.
        For y As Integer = 1 To PrintN
            ListStart = 1 'first record
            Page = 1
            ListFinish = RecordMax 'last record reset to max it can be
            Try
                Dim doc As New PrintDocument 'my document object
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    doc.DefaultPageSettings.Landscape = True
                Else
                    doc.DefaultPageSettings.Landscape = False
                End If
                ' PrintStuff draws each page from the shared record window reset just above.
                AddHandler doc.PrintPage, AddressOf PrintStuff
                If chkPrintPreview.Checked = True Then
                    ' With btnAddUpdateDispatch disabled the built-in preview dialog shows doc.
                    ' Otherwise the separate preview form is shown inside the MDI parent, with its
                    ' own PrintPreviewDocument bound to PrintStuff, and doc is not used.
                    If Me.btnAddUpdateDispatch.Enabled = False Then
                        ppdPrintPreview.Document = doc
                        ppdPrintPreview.ShowDialog()
                    Else
                        PrintPreviewDocument = New PrintDocument
                        AddHandler PrintPreviewDocument.PrintPage, AddressOf PrintStuff
                        frmPrintPreview.MdiParent = mdiValdavia
                        If UCase(PageOrientation) = "LANDSCAPE" Then
                            frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = True
                        Else
                            frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = False
                        End If
                        frmPrintPreview.Show()
                    End If
                Else
                    ' The trays are looked up on CurrentPrinter, or on the system default printer
                    ' when none is named. The tray name must match exactly, or the default source
                    ' stays.
                    If PrinterTray <> "" Then
                        Dim pStd As New PrinterSettings
                        If CurrentPrinter <> "" And CurrentPrinter <> "<Default>" Then pStd.PrinterName = CurrentPrinter
                        For Each ps As PaperSource In pStd.PaperSources
                            If ps.SourceName = PrinterTray Then
                                doc.DefaultPageSettings.PaperSource = ps
                            End If
                        Next
                    End If
                    ' Empty or <Default> takes the name a new PrintDocument already carries, which
                    ' is the system default printer.
                    If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then CurrentPrinter = doc.PrinterSettings.PrinterName
                    doc.PrinterSettings.PrinterName = CurrentPrinter
                    ' Printing goes through MonoPrintController instead of the standard
                    ' controller.
                    doc.PrintController = New MonoPrintController
                    doc.Print()
                    ' The flag, the database mark and the list refresh run only after Print
                    ' returns without an exception, and they repeat for each copy.
                    Printed = True
                    SetPrinted()
                    RefreshDispatched()
                End If
            Catch ex As Exception
                ' A failure is reported and the loop still goes on to the next copy.
                MessageBox.Show(ex.ToString(), "There is a problem printing")
            End Try
            Page = 1
        Next
    End Sub

    ''' <summary>
    ''' Marks the DISPATCHED row whose REC_ID is DispatchRecID as printed. Fill is what runs the
    ''' UPDATE statement; it returns no rows, so the table stays empty.
    ''' </summary>
    Private Sub SetPrinted()
        Dim Conn As New OleDbConnection
        Dim cmd As New OleDbDataAdapter
        Dim LocDatTable As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Conn.Open()
        SQL = "UPDATE DISPATCHED SET " _
        & "PRINTED=1" _
        & " WHERE REC_ID=" & DispatchRecID
        cmd = New OleDbDataAdapter(SQL, Conn)
        cmd.Fill(LocDatTable)
        cmd.Update(LocDatTable)
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Works like SetPrinted but sets EMAILED=1, and runs once the email form has closed.
    ''' </summary>
    Private Sub SetEmailed()
        Dim Conn As New OleDbConnection
        Dim cmd As New OleDbDataAdapter
        Dim LocDatTable As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        Conn.Open()
        SQL = "UPDATE DISPATCHED SET " _
        & "EMAILED=1" _
        & " WHERE REC_ID=" & DispatchRecID
        cmd = New OleDbDataAdapter(SQL, Conn)
        cmd.Fill(LocDatTable)
        cmd.Update(LocDatTable)
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the current DocumentType template, settles CurrentPrinter and shows the result on the
    ''' MDI status bar. A missing template throws out of here to the caller.
    ''' </summary>
    Private Sub GetPrinterSettings()
        Dim ReadString As String = "" : Dim Index
        Dim Pdoc As New PrintDocument
        Dim Reader As New StreamReader(DPXOutputPath & DocumentType)
        ' The tray is cleared on every call, while PageOrientation and RecordMax keep their
        ' earlier values when the template lacks those lines.
        PrinterTray = ""
        ' The template is read up to its ENDF line or its end. A PRIN line containing TRAY gives
        ' the tray between braces, so {Tray 2} gives Tray 2. A RECO line gives lines per page
        ' between brackets, so (12) gives 12.
        While UCase(ReadString) <> "ENDF"
            ReadString = Reader.ReadLine
            If ReadString Is Nothing Then Exit While
            If Mid(UCase(ReadString), 1, 4) = "PRIN" Then
                If InStr(UCase(ReadString), "TRAY") <> 0 Then
                    ' With no brace Index is 0 and the text is taken from the start of the line,
                    ' up to 50 characters.
                    Index = InStr(ReadString, "{")
                    ReadString = Mid(ReadString, Index + 1, 50)
                    ReadString = Replace(ReadString, "}", "")
                    PrinterTray = ReadString
                End If
                ' On a tray line ReadString now holds only the tray text, so the orientation tests
                ' look at that text alone. Portrait is tested second, so a line naming both ends
                ' as Portrait.
                If InStr(UCase(ReadString), "LANDSCAPE") <> 0 Then PageOrientation = "Landscape"
                If InStr(UCase(ReadString), "PORTRAIT") <> 0 Then
                    PageOrientation = "Portrait"
                End If
            End If
            If Mid(UCase(ReadString), 1, 4) = "RECO" Then
                ' "RECO (12)" gives "12)" after the bracket, then "12" once the closing bracket is
                ' removed. Val reads the leading digits, and text with no number gives 0.
                Index = InStr(ReadString, "(")
                ReadString = Mid(ReadString, Index + 1, 20)
                ReadString = Replace(ReadString, ")", "")
                RecordMax = Val(ReadString)
            End If
        End While
        ' Same default-printer rule as in btnPrint_Click, so the status line always names an
        ' actual printer.
        If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then CurrentPrinter = Pdoc.PrinterSettings.PrinterName
        Pdoc.PrinterSettings.PrinterName = CurrentPrinter
        mdiValdavia.tssPrinter.Text = "Max. " & RecordMax & " lines per (" & PageOrientation & ") page on printer: - " & Pdoc.PrinterSettings.PrinterName
        CurrentPrinter = Pdoc.PrinterSettings.PrinterName 'check that this printer still exists or if the default printer has changed
        If PrinterTray <> "" Then mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
        Reader.Close()
        Reader.Dispose()
    End Sub

    ''' <summary>
    ''' The tick is read on the next timer tick instead of here; see tmrSelect_Tick.
    ''' </summary>
    Private Sub dgvBatches_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvBatches.CellClick
        tmrSelect.Enabled = True
    End Sub

    ''' <summary>
    ''' A cell click only starts this timer. Moving focus to the button does not end the grid edit
    ''' under Mono, so the edit is ended here and the check value read below is the committed one.
    ''' </summary>
    Private Sub tmrSelect_Tick(sender As Object, e As EventArgs) Handles tmrSelect.Tick
        tmrSelect.Enabled = False
        Me.btnAddAllBatches.Focus()
        dgvBatches.EndEdit()
        ' A batch ticked while its column 28 holds 1 is unticked again and the on-hold message
        ' names it by column 2, all before the count is redone.
        If dgvBatches.CurrentRow.Cells(0).Value = "1" And dgvBatches.CurrentRow.Cells(28).Value = 1 Then
            dgvBatches.CurrentRow.Cells(0).Value = "0"
            MsgBox("Job batch " & dgvBatches.CurrentRow.Cells(2).Value & " is on hold and cannot be delivered until the status is changed.", MsgBoxStyle.Exclamation, dgvBatches.CurrentRow.Cells(2).Value & " on hold")
        End If
        GetSelectedCount()
    End Sub

    ''' <summary>
    ''' Shows the notes panel only when there are notes and either ShowCustomerNotes is 1 or the
    ''' second character of CoySettingString is 1.
    ''' </summary>
    Private Sub CustomerNotes()
        If txtCustomerNotes.Text <> "" And (ShowCustomerNotes = 1 Or Mid(CoySettingString, 2, 1) = "1") Then
            pnlCustomerNotes.Visible = True
        Else
            pnlCustomerNotes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' With preview on, the print button is enabled. With preview off, it is turned off while
    ''' btnAddUpdateDispatch is enabled, so only a preview is possible then.
    ''' </summary>
    Private Sub chkPrintPreview_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrintPreview.CheckedChanged
        If Me.chkPrintPreview.Checked = True Then
            btnPrint.Enabled = True
        Else
            If btnAddUpdateDispatch.Enabled = True Then btnPrint.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' While the mouse is held on lblMove, each tick puts the notes panel at the cursor less the
    ''' form's location and a fixed (85, 100) offset. For example, a cursor at (500, 400) on a form
    ''' at (100, 50) gives (315, 250).
    ''' </summary>
    Private Sub tmrPanelMove_Tick(sender As Object, e As EventArgs) Handles tmrPanelMove.Tick
        Dim ParentLoc As Point = Me.Location
        Dim CurLoc As Point = Windows.Forms.Cursor.Position
        Dim AdjLoc As Point = New Point(85, 100)
        pnlCustomerNotes.Location = CurLoc - ParentLoc - AdjLoc
        ' Reaching any edge clamps the panel just inside tabDeliver and stops the drag, so the
        ' label has to be pressed again.
        If pnlCustomerNotes.Top <= 0 Then
            pnlCustomerNotes.Top = 1
            tmrPanelMove.Enabled = False
        End If
        If pnlCustomerNotes.Left <= 0 Then
            pnlCustomerNotes.Left = 1
            tmrPanelMove.Enabled = False
        End If
        If pnlCustomerNotes.Top >= Me.tabDeliver.Height Then
            pnlCustomerNotes.Top = tabDeliver.Height - 15
            tmrPanelMove.Enabled = False
        End If
        If pnlCustomerNotes.Left >= Me.tabDeliver.Width Then
            pnlCustomerNotes.Left = tabDeliver.Width - 15
            tmrPanelMove.Enabled = False
        End If
        ' DE_CNP receives the position after every tick and again on mouse up.
        DE_CNP = pnlCustomerNotes.Location
    End Sub

    Private Sub lblMove_Click(sender As Object, e As EventArgs) Handles lblMove.Click
    End Sub

    Private Sub lblMove_MouseDown(sender As Object, e As MouseEventArgs) Handles lblMove.MouseDown
        tmrPanelMove.Enabled = True
    End Sub

    Private Sub lblMove_MouseUp(sender As Object, e As MouseEventArgs) Handles lblMove.MouseUp
        tmrPanelMove.Enabled = False
        DE_CNP = pnlCustomerNotes.Location
    End Sub

    ''' <summary>
    ''' Sets the delay before the email form opens from PDF_TIME in SETTINGS, in milliseconds. A
    ''' missing row, or a value the timer rejects such as 0, leaves 3500.
    ''' </summary>
    Private Sub GetPDFTime()
        SQL = "SELECT PDF_TIME " _
        & " FROM SETTINGS WHERE ID=1"
        Dim Conn As New OleDbConnection
        Dim cmd As New OleDbDataAdapter
        Dim LocDatTable As New DataTable
        Conn.ConnectionString = ValdaviaDBCS
        cmd = New OleDbDataAdapter(SQL, Conn)
        ' Fill opens and closes the connection itself because it is not open yet.
        cmd.Fill(LocDatTable)
        Try
            tmrAttachPDFtoEmail.Interval = Val(LocDatTable.Rows(0)("PDF_TIME"))
        Catch ex As Exception
            tmrAttachPDFtoEmail.Interval = 3500
        End Try
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the note to a PDF file through PDFPrinterName, then starts the timer that later opens
    ''' the email form with that file attached.
    ''' </summary>
    Private Sub btnEmailPDF_Click(sender As Object, e As EventArgs) Handles btnEmailPDF.Click
        ' A visible tsmDBStatus marks training mode, and PDF email is refused there.
        If mdiValdavia.tsmDBStatus.Visible = True Then
            MsgBox("Not available in training mode", MsgBoxStyle.Information, "Training Database")
            Exit Sub
        End If
        GetPDFTime()
        PDFEmail = 1
        pnlAttachPDF.Visible = True
        ' No template is chosen here, so DocumentType is whatever the last print or tmrLoad_Tick
        ' left.
        GetPrinterSettings()
        Dim PrintN As Short = 1

        For y As Integer = 1 To PrintN
            ListStart = 1 'first record
            Page = 1
            ListFinish = RecordMax 'last record reset to max it can be
            Try
                Dim doc As New PrintDocument 'my document object
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    doc.DefaultPageSettings.Landscape = True
                Else
                    doc.DefaultPageSettings.Landscape = False
                End If
                AddHandler doc.PrintPage, AddressOf PrintStuff
                If PrinterTray <> "" Then
                    Dim pStd As New PrinterSettings
                    ' No printer name is set on pStd, so trays are looked up on the system default
                    ' printer and not on the PDF printer.
                    For Each ps As PaperSource In pStd.PaperSources
                        If ps.SourceName = PrinterTray Then
                            doc.DefaultPageSettings.PaperSource = ps
                        End If
                    Next
                End If
                ' The document's own printer name, the system default, is kept in CurrentPrinter
                ' and restored on doc once printing returns.
                CurrentPrinter = doc.PrinterSettings.PrinterName
                doc.PrinterSettings.PrinterName = PDFPrinterName
                doc.PrinterSettings.PrintToFile = True
                ' MakePDFEmail builds the same path to attach the file, so both must change
                ' together. For example, delivery no 1234 gives DeliveryNote1234.pdf. Mono's printing
                ' writes the file under the name as given, so the folder separators are made the
                ' system's own.
                doc.PrinterSettings.PrintFileName = Replace(ServerPath & "Shared\ObmeRen\Output\DeliveryNote" & Me.txtDeliveryNo.Text & ".pdf", "\", IO.Path.DirectorySeparatorChar)
                doc.PrintController = New MonoPrintController
                doc.Print()
                doc.PrinterSettings.PrinterName = CurrentPrinter
                doc.PrinterSettings.PrintToFile = False
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "There is a problem attaching PDF to email")
            End Try
            Page = 1
        Next
        ' The email step runs one timer interval after Print returns, while pnlAttachPDF stays
        ' shown.
        tmrAttachPDFtoEmail.Enabled = True
    End Sub

    ''' <summary>
    ''' Hands the attachment, address, subject and message to frmEmail through shared fields, then
    ''' marks the dispatch as emailed and reloads the list.
    ''' </summary>
    Private Sub MakePDFEmail()
        ' Kept with backslashes as written, unlike the file name given to the printer in
        ' btnEmailPDF, which swaps them for the system separator.
        EmailAttFile = ServerPath & "Shared\ObmeRen\Output\DeliveryNote" & Me.txtDeliveryNo.Text & ".pdf"
        ' A typed address in txtSendEmail takes the place of the customer's own email.
        If Me.txtSendEmail.Text = "" Then
            EmailToAddress = Me.txtEmail.Text
        Else
            EmailToAddress = Me.txtSendEmail.Text
        End If

        EmailType = "Delivery"
        EmailSub = "Delivery Note " & Me.txtDeliveryNo.Text & " from " & ThisCompany(0)
        EmailMsg = EmailBody
        frmEmail.ShowDialog()
        SetEmailed()
        RefreshDispatched()
    End Sub

    ''' <summary>
    ''' The timer turns itself off first, so it fires only once per email, and the waiting panel
    ''' hides only after the email dialog closes.
    ''' </summary>
    Private Sub tmrAttachPDFtoEmail_Tick(sender As Object, e As EventArgs) Handles tmrAttachPDFtoEmail.Tick
        tmrAttachPDFtoEmail.Enabled = False
        MakePDFEmail()
        pnlAttachPDF.Visible = False
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        pnlCustomerNotes.Visible = False
    End Sub

    Private Sub lblAttachPDF_Click(sender As Object, e As EventArgs) Handles lblAttachPDF.Click
    End Sub

    ''' <summary>
    ''' Runs once after loading to fill the dispatched list, the next dispatch number and the
    ''' dispatch methods.
    ''' </summary>
    Private Sub tmrLoad_Tick(sender As Object, e As EventArgs) Handles tmrLoad.Tick
        tmrLoad.Enabled = False
        RefreshDispatched()
        GetDispatchNo()
        GetDispatchMethods()
        ' The standard note's template gives the lines per page until a print chooses its own.
        DocumentType = "DeliveryNote.dXof"
        GetPrinterSettings()
    End Sub

    Private Sub ppdPrintPreview_Load(sender As Object, e As EventArgs) Handles ppdPrintPreview.Load
    End Sub

    ''' <summary>
    ''' Show-all hides the since-date filter, and either way the dispatched list reloads.
    ''' </summary>
    Private Sub chkShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAll.CheckedChanged
        If chkShowAll.Checked = True Then
            dtpDispatchedSinceDate.Visible = False
            lblDispachSinceDate.Visible = False
        Else
            dtpDispatchedSinceDate.Visible = True
            lblDispachSinceDate.Visible = True
        End If
        RefreshDispatched()
    End Sub

    ''' <summary>
    ''' Multi mode picks customers with the tick column in dgvCustomers in place of per-batch ticks.
    ''' CoyRecID is cleared before the batches reload.
    ''' </summary>
    Private Sub chkMultiDeliveryNotes_CheckedChanged(sender As Object, e As EventArgs) Handles chkMultiDeliveryNotes.CheckedChanged
        CoyRecID = 0
        If chkMultiDeliveryNotes.Checked Then
            chkSelectAll.Visible = True
            dgvCustomers.Columns(1).Visible = True
            dgvBatches.Columns(0).Visible = False
            btnAddAllBatches.Visible = False
        Else
            chkSelectAll.Visible = False
            chkSelectAll.Checked = False
            dgvCustomers.Columns(1).Visible = False
            dgvBatches.Columns(0).Visible = True
            btnAddAllBatches.Visible = True
        End If
        GetBatches()
    End Sub

    ''' <summary>
    ''' Ticks or clears every customer, and btnAddUpdateDispatch is enabled only when all are
    ''' ticked. With no customer rows the button keeps its state. GetMDBatches then reloads for the
    ''' new ticks.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
        For x As Integer = 0 To dgvCustomers.Rows.Count - 1
            ' Mono's check box cell shows only True/False or a CheckState, so the tick is kept as a
            ' CheckState, which shows as ticked or not and counts as 1 or 0.
            If chkSelectAll.Checked Then
                dgvCustomers.Rows(x).Cells(1).Value = CheckState.Checked
                btnAddUpdateDispatch.Enabled = True
            Else
                dgvCustomers.Rows(x).Cells(1).Value = CheckState.Unchecked
                btnAddUpdateDispatch.Enabled = False
            End If
        Next
        GetMDBatches()
    End Sub

    Private Sub picMap_Click(sender As Object, e As EventArgs) Handles picMap.Click
        Dim Address As String = txtPostCode.Text.Replace(" ", "+")
        ' Opens a map search for the postcode with the system's default handler, spaces turned
        ' into + for the query.
        System.Diagnostics.Process.Start("http://maps.google.com/maps?q=" & Address)
    End Sub

    Private Sub cboFAO_TextChanged(sender As Object, e As EventArgs) Handles cboFAO.TextChanged
        GetContactDetails()
    End Sub

    Private Sub txtDeliveryDate_LostFocus(ByVal sender2 As System.Object, ByVal e2 As System.EventArgs) Handles txtDeliveryDate.LostFocus
        Try
            ' Assigning the text to a Date forces a conversion, so text that won't parse is
            ' reported and replaced by OriginalDate.
            Dim ParsedDate As Date = txtDeliveryDate.Text
        Catch ex As Exception
            MsgBox(txtDeliveryDate.Text & " is not a valid date!", MsgBoxStyle.Exclamation, "Date")
            txtDeliveryDate.Text = OriginalDate
        End Try
    End Sub

    ''' <summary>
    ''' Lists suppliers with batches not yet dispatched (DISPATCH_ID 0), past batch 1 and with a
    ''' positive quantity. DISTINCT keeps one row per supplier, and the literal 0 fills the unticked
    ''' check column.
    ''' </summary>
    Private Sub GetSubContractors()
        dgvCustomers.Rows.Clear()
        SQL = "SELECT DISTINCT(C.ID),0, C.COMPANY_NAME, C.ACC_REF, C.MAIN_ADD1, C.MAIN_ADD2, " _
        & " C.MAIN_ADD3, C.MAIN_TOWN, C.MAIN_COUNTY, C.MAIN_CODE, C.MAIN_COUNTRY, C.NOTES, C.SETTINGS_STRING, C.MAIN_EMAIL, C.STRAPLINE " _
        & " FROM COMPANIES C, BATCH B, JOBS J " _
        & " WHERE  B.SC_ID=C.ID  AND C.COMPANY_TYPE='SUPPLIER' AND B.DISPATCH_ID=0 AND B.JOB_BATCH>1 AND B.JOB_ID=J.REC_ID " _
        & " AND B.BATCH_QTY>0 " _
        & " ORDER BY C.COMPANY_NAME"

        Dim DataCon As New OleDbConnection
        Dim DataComm As New OleDbDataAdapter
        Dim LocDatTable As New DataTable
        DataCon.ConnectionString = ValdaviaDBCS
        DataCon.Open()
        DataComm = New OleDbDataAdapter(SQL, DataCon)
        DataComm.Fill(LocDatTable)

        For X = 0 To LocDatTable.Rows.Count - 1
            ' Values are copied by position, so the grid's first 15 columns have to follow the
            ' SELECT list's order.
            dgvCustomers.Rows.Add(LocDatTable.Rows(X)(0), LocDatTable.Rows(X)(1), LocDatTable.Rows(X)(2), LocDatTable.Rows(X)(3),
            LocDatTable.Rows(X)(4), LocDatTable.Rows(X)(5), LocDatTable.Rows(X)(6), LocDatTable.Rows(X)(7), LocDatTable.Rows(X)(8),
            LocDatTable.Rows(X)(9), LocDatTable.Rows(X)(10), LocDatTable.Rows(X)(11), LocDatTable.Rows(X)(12), LocDatTable.Rows(X)(13),
            LocDatTable.Rows(X)(14))
        Next
        DataCon.Close()
        DataCon.Dispose()
    End Sub

    Private Sub chkSubCon_CheckedChanged(sender As Object, e As EventArgs) Handles chkSubCon.CheckedChanged
        ' Nothing happens while SCDN is not 0.
        If SCDN = 0 Then
            ResetDispatch()
            ' Subcontractor mode lists suppliers, clears and locks multi delivery notes, and shows
            ' the delivery reference. Leaving it hides the reference again unless DelRef is set.
            If chkSubCon.Checked = True Then
                GetSubContractors()
                chkMultiDeliveryNotes.Checked = False
                chkMultiDeliveryNotes.Enabled = False
                txtDelRef.Visible = True : lblDelRef.Visible = True
            Else
                chkMultiDeliveryNotes.Enabled = True
                If DelRef = False Then txtDelRef.Visible = False : lblDelRef.Visible = False
            End If
        End If
    End Sub
End Class
