' Reads a per-document layout file for tray, orientation and lines-per-page limit, looks up which
' printer a document goes to, and sends job sheets, MJC sheets and batch cards to a PrintDocument
' whose pages are all drawn by PrintStuff. The handlers talk to each other only through form-level
' fields: DocumentType, Page, Pages, ListStart, PageOrientation, PrinterTray, CurrentPrinter and
' PrintJC2. DocumentType must be set before GetDocPrinter runs, because the printer lookup matches
' on it. The remaining methods fill the batch book-out panel, show the attachment count for the
' selected batch, run the book-out loaders in order and append quality alerts for the part.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The layout file is chosen from MJCMode, and PrintJC2 overrides that choice with the part-two
    ''' file and forces a single page. Lines are read until one equals "ENDF" ignoring case, or
    ''' until end of file. PageOrientation and RecordMax keep their previous values if the file has
    ''' no line setting them.
    ''' </summary>
    Private Sub GetPrinterSettings()
        Dim bracketPos As Integer
        Dim ThisRec As String = ""
        Dim p As New PrintDocument

        If MJCMode = 1 Then
            DocumentType = OutPutFile(6)
        Else
            DocumentType = OutPutFile(2)
        End If
        If PrintJC2 = True Then
            DocumentType = OutPutFile(13)
            Pages = 1
            Page = 1
        End If


        ' There is no Try here, so a missing layout file raises to the caller, and the path is
        ' DPXOutputPath and DocumentType joined with no separator added.
        Dim dxof As New StreamReader(DPXOutputPath & DocumentType)
        ' Cleared before the scan so that a file with no tray line leaves it empty, which the
        ' print handlers read as keep the default paper source.
        PrinterTray = ""
        While Not UCase(ThisRec) = "ENDF"
            ThisRec = dxof.ReadLine()
            If ThisRec Is Nothing Then Exit While
            If Mid(UCase(ThisRec), 1, 4) = "PRIN" Then
                If InStr(UCase(ThisRec), "TRAY") Then
                    bracketPos = InStr(ThisRec, "{")
                    ' ThisRec is overwritten with the bracketed text here, so the LANDSCAPE and
                    ' PORTRAIT tests below see only the tray text when the line held a tray. A
                    ' line with no "{" gives bracketPos 0, and its first 50 characters become the
                    ' tray. Example: "PRINT TRAY {Tray 2}" gives "Tray 2".
                    ThisRec = Mid(ThisRec, bracketPos + 1, 50)
                    ThisRec = Replace(ThisRec, "}", "")
                    PrinterTray = ThisRec
                End If
                ' When a line contains both words, PORTRAIT wins because it is tested last.
                If InStr(UCase(ThisRec), "LANDSCAPE") Then
                    PageOrientation = "Landscape"
                End If
                If InStr(UCase(ThisRec), "PORTRAIT") Then
                    PageOrientation = "Portrait"
                End If
            End If
            ' Takes up to 20 characters after the first "(" and drops ")", so "RECORDS (25)" gives
            ' "25" and RecordMax 25. With no "(" the whole line goes to Val, which stops at the
            ' first letter and gives 0.
            If Mid(UCase(ThisRec), 1, 4) = "RECO" Then
                bracketPos = InStr(ThisRec, "(")
                ThisRec = Mid(ThisRec, bracketPos + 1, 20)
                ThisRec = Replace(ThisRec, ")", "")
                RecordMax = Val(ThisRec)
            End If
        End While

        ' The name shown is the default printer of a new PrintDocument, and CurrentPrinter is set
        ' to that default. GetDocPrinter or the print dialog can replace it later.
        mdiValdavia.tssPrinter.Text = "Max. " & RecordMax & " lines per (" & PageOrientation & ") page on printer: - " & p.PrinterSettings.PrinterName

        CurrentPrinter = p.PrinterSettings.PrinterName
        If PrinterTray <> "" Then
            mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
        End If

        dxof.Close()
        dxof.Dispose()

    End Sub
    ''' <summary>
    ''' Reads Printer.inf as name=printer lines until "END" or end of file. CurrentPrinter takes the
    ''' printer part when DocumentType equals the name plus ".DXOF", ignoring case, so
    ''' "JOBCARD=Office Laser" matches "jobcard.dxof". The last matching line wins, and with no
    ''' match CurrentPrinter is unchanged. Any exception, such as a missing file, opens the print
    ''' dialog and takes its printer name whether or not the user cancels.
    ''' </summary>
    Private Sub GetDocPrinter()
        Try
            'step1: get name of printer
            Dim prFile As New StreamReader(LocalPath & "Output\" & "Printer.inf")
            Dim ThisRec As String = ""
            Dim PrintDoc As String = ""
            Dim thisPrinter As String = ""
            Dim equalsPos As Short = 0
            While Not UCase(ThisRec) = "END"
                ThisRec = prFile.ReadLine
                If ThisRec Is Nothing Then Exit While
                ' With no "=" both parts stay empty, so such a line can only match a DocumentType
                ' of exactly ".DXOF".
                equalsPos = InStr(ThisRec, "=")
                PrintDoc = ""
                thisPrinter = ""
                If equalsPos > 0 Then
                    PrintDoc = Mid(ThisRec, 1, equalsPos - 1)
                    ' Spaces around "=" are kept, so "JOBCARD = Laser" neither matches
                    ' "JOBCARD.DXOF" nor gives a bare printer name. At most 100 characters of the
                    ' printer name are kept.
                    thisPrinter = Mid(ThisRec, equalsPos + 1, 100)
                End If
                If UCase(DocumentType) = UCase(PrintDoc) & ".DXOF" Then
                    CurrentPrinter = thisPrinter
                End If
            End While
            prFile.Close()
            prFile.Dispose()
        Catch ex As Exception
            pdgPrint.ShowDialog()
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End Try
    End Sub

    ''' <summary>
    ''' The printer lookup is skipped in preview, so CurrentPrinter keeps whatever an earlier call
    ''' left there. Part two runs at the end whenever PrintJC2 is set, even after a preview or a
    ''' caught print error. Only a cancelled printer dialog stops it.
    ''' </summary>
    Private Sub btnPrintJobSheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintJobSheet.Click
        GetContractReview()
        GetPages()

        Page = 1

        ListStart = 1
        DocumentType = OutPutFile(2)
        If chkPrintPreview.Checked = False Then
            GetDocPrinter()
        End If

        Dim Changed As Boolean = False
        ' These placeholder names mean ask the user. Changed records that the dialog was used, so
        ' that its full settings, not just the printer name, go onto the document.
        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then
            If pdgPrint.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                Changed = True
                CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
            End If
        End If
        Try
            Dim p As New PrintDocument
            If Changed = True Then
                p.PrinterSettings = pdgPrint.PrinterSettings
            End If
            If UCase(PageOrientation) = "LANDSCAPE" Then
                p.DefaultPageSettings.Landscape = True
            Else
                p.DefaultPageSettings.Landscape = False
            End If

            ' PrintStuff handles every page. The fields reset above are the only per-run state
            ' this method sets for it.
            AddHandler p.PrintPage, AddressOf PrintStuff

            If chkPrintPreview.Checked Then
                ' While booking in is still enabled, preview goes to the separate preview form and
                ' p is not used. Orientation is set on that form's docToPrint, not on the new
                ' PrintPreviewDocument.
                If btnBookIn.Enabled Then  ' no jobcard selected as yet
                    PrintPreviewDocument = New Printing.PrintDocument
                    AddHandler PrintPreviewDocument.PrintPage, AddressOf PrintStuff
                    frmPrintPreview.MdiParent = mdiValdavia
                    If UCase(PageOrientation) = "LANDSCAPE" Then
                        frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = True
                    Else
                        frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = False
                    End If
                    frmPrintPreview.Show()
                Else
                    ppdPrintPreview.Document = p
                    ppdPrintPreview.ShowDialog()
                End If
            Else
                If PrinterTray <> "" Then
                    For Each ps As PaperSource In New PrinterSettings().PaperSources 'finds the tray in list of selectable trays
                        If ps.SourceName = PrinterTray Then
                            p.DefaultPageSettings.PaperSource = ps
                        End If
                    Next ps
                End If
                ' An empty name or "<Default>" resolves to the document's default printer.
                If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
                    CurrentPrinter = p.PrinterSettings.PrinterName
                End If
                p.PrinterSettings.PrinterName = CurrentPrinter
                p.PrintController = New MonoPrintController
                p.Print()
                ' Reached only when Print returns without an exception, so a preview or a failed
                ' print neither sets Printed nor updates JOBS.
                Printed = True
                JobcardPrinted()
                RefreshJobsInProcess()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "There is a problem printing")
        End Try


        If PrintJC2 = True Then
            PrintJobCardPart2()
        End If

    End Sub
    ''' <summary>
    ''' Clears PrintJC2 first, so the job sheet handler will not chain again on a later click. It
    ''' reuses CurrentPrinter as the first part left it, because DocumentType changes here but
    ''' GetDocPrinter is not called again. There is no dialog check and no Printed or JOBS update.
    ''' </summary>
    Private Sub PrintJobCardPart2()
        Pages = 1
        Page = 1
        ListStart = 1
        DocumentType = OutPutFile(13)
        PrintJC2 = False
        Dim jobCard As PrintDocument

        Try

            jobCard = New PrintDocument
            If UCase(PageOrientation) = "LANDSCAPE" Then
                jobCard.DefaultPageSettings.Landscape = True
            Else
                jobCard.DefaultPageSettings.Landscape = False
            End If
            AddHandler jobCard.PrintPage, AddressOf PrintStuff

            If chkPrintPreview.Checked Then
                If btnBookIn.Enabled Then  ' no jobcard selected as yet
                    PrintPreviewDocument = New Printing.PrintDocument
                    AddHandler PrintPreviewDocument.PrintPage, AddressOf PrintStuff
                    frmPrintPreview.MdiParent = mdiValdavia
                    If UCase(PageOrientation) = "LANDSCAPE" Then
                        frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = True
                    Else
                        frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = False
                    End If
                    frmPrintPreview.Show()
                Else
                    ppdPrintPreview.Document = jobCard
                    ppdPrintPreview.ShowDialog()
                End If
            Else
                If PrinterTray <> "" Then
                    ' Same tray lookup as the job sheet: exact SourceName match, and the last
                    ' match wins.
                    For Each ps As PaperSource In New PrinterSettings().PaperSources
                        If ps.SourceName = PrinterTray Then
                            jobCard.DefaultPageSettings.PaperSource = ps
                        End If
                    Next ps
                End If
                If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
                    CurrentPrinter = jobCard.PrinterSettings.PrinterName
                End If
                jobCard.PrinterSettings.PrinterName = CurrentPrinter
                jobCard.PrintController = New MonoPrintController
                jobCard.Print()
            End If
        Catch ex As Exception
            MessageBox.Show("An error occurred: " & ex.Message & vbNewLine & vbNewLine & "Stack Trace:" & vbNewLine & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the job printed by ID. When JobID is 0 it matches on REC_ID and the job number from
    ''' txtJobNo instead. Fill runs the UPDATE as the adapter's select command and opens and closes
    ''' the connection itself.
    ''' </summary>
    Private Sub JobcardPrinted()
        Dim strSql As String = "UPDATE JOBS SET PRINTED=1 WHERE ID=" & JobID
        If JobID = 0 Then
            strSql = "UPDATE JOBS SET PRINTED=1 WHERE REC_ID=" & JobRecID & " AND JOB_NO=?"
        End If
        Dim DBCon As New OleDbConnection
        Dim DBTable As New DataTable
        DBCon.ConnectionString = ValdaviaDBCS
        Dim adapter As New OleDbDataAdapter(strSql, DBCon)
        If JobID = 0 Then
            ' OleDb binds "?" markers by position, so "@JOB_NO" is only a label, and the order in
            ' which parameters are added is what counts.
            adapter.SelectCommand.Parameters.AddWithValue("@JOB_NO", txtJobNo.Text)
        End If
        adapter.Fill(DBTable)
        adapter.Update(DBTable)
        DBCon.Close()
        DBCon.Dispose()
    End Sub
    ''' <summary>
    ''' Unlike the job sheet, this handler does not call GetContractReview or GetPages and does not
    ''' reset Pages, so the page count from the last print carries over.
    ''' </summary>
    Private Sub btnPrintMJC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintMJC.Click
        Page = 1
        ListStart = 1

        DocumentType = OutPutFile(6)
        If chkPrintPreview.Checked = False Then
            GetDocPrinter()
        End If


        Dim Changed As Boolean = False
        Dim MJC As New PrintDocument
        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then
            If pdgPrint.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                Changed = True
                CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
            End If
        End If
        If UCase(PageOrientation) = "LANDSCAPE" Then
            MJC.DefaultPageSettings.Landscape = True
        Else
            MJC.DefaultPageSettings.Landscape = False
        End If

        AddHandler MJC.PrintPage, AddressOf PrintStuff

        If chkPrintPreview.Checked Then
            If btnBookIn.Enabled Then  ' no jobcard selected as yet
                PrintPreviewDocument = New Printing.PrintDocument
                AddHandler PrintPreviewDocument.PrintPage, AddressOf PrintStuff
                frmPrintPreview.MdiParent = mdiValdavia
                If UCase(PageOrientation) = "LANDSCAPE" Then
                    frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = True
                Else
                    frmPrintPreview.docToPrint.DefaultPageSettings.Landscape = False
                End If
                frmPrintPreview.Show()
            Else
                ppdPrintPreview.Document = MJC
                ppdPrintPreview.ShowDialog()
            End If
        Else
            ' Same exact-name tray lookup as the job sheet, against the default printer's paper
            ' sources.
            If PrinterTray <> "" Then
                For Each ps As PaperSource In New PrinterSettings().PaperSources 'finds the tray in list of selectable trays
                    If ps.SourceName = PrinterTray Then
                        MJC.DefaultPageSettings.PaperSource = ps
                    End If
                Next ps

            End If
            If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
                CurrentPrinter = MJC.PrinterSettings.PrinterName
            End If
            ' Only Print is guarded here. A failure exits before Printed is set, while errors in
            ' the setup above this point are not caught in this method.
            Try
                MJC.PrinterSettings.PrinterName = CurrentPrinter
                MJC.PrintController = New MonoPrintController
                MJC.Print()
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "There is a problem printing")
                Exit Sub
            End Try

        End If
        ' Set after preview as well as printing, and without the JOBS update that the job sheet
        ' does. Cancelling the dialog or a failed print exits before this line.
        Printed = True
    End Sub
    ''' <summary>
    ''' BatchType 1 selects one layout file and any other value selects the other.
    ''' </summary>
    Private Sub btnPrintBatchCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintBatchCard.Click
        If BatchType = 1 Then
            DocumentType = OutPutFile(11)
        Else
            DocumentType = OutPutFile(3)
        End If
        ' Pages and Page are reset here. ListStart keeps its value from the last print.
        Pages = 1
        Page = 1
        If chkPrintPreview.Checked = False Then
            GetDocPrinter()
        End If
        If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then
            If pdgPrint.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
        End If
        Try
            Dim Batchcard As New PrintDocument
            For intx As Integer = 0 To Batchcard.PrinterSettings.PaperSources.Count - 1
                cboPaperSource.Items.Add(Batchcard.PrinterSettings.PaperSources(intx))
            Next
            AddHandler Batchcard.PrintPage, AddressOf PrintStuff
            If UCase(PageOrientation) = "LANDSCAPE" Then
                Batchcard.DefaultPageSettings.Landscape = True
            Else
                Batchcard.DefaultPageSettings.Landscape = False
            End If

            ' Batch cards always preview through the standard dialog, and on printing they get no
            ' tray selection and no Printed flag.
            If chkPrintPreview.Checked Then
                ppdPrintPreview.Document = Batchcard
                ppdPrintPreview.ShowDialog()
            Else
                If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
                    CurrentPrinter = Batchcard.PrinterSettings.PrinterName
                End If
                Batchcard.PrinterSettings.PrinterName = CurrentPrinter
                Batchcard.PrintController = New MonoPrintController
                Batchcard.Print()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "Sorry--there is a problem printing")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the current batch row into the book-out panel by column position: 0 record ID, 1 batch
    ''' number, 2 date, 3 quantity, 4 packed, 5 and 6 the two text fields. With no rows it only
    ''' disables the edit button.
    ''' </summary>
    Private Sub btnEditBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditBatch.Click
        If dgvBatches.Rows.Count = 0 Then
            btnEditBatch.Enabled = False
            Exit Sub
        End If
        pnlBookOut.Visible = True
        BatchRecID = dgvBatches.CurrentRow.Cells(0).Value
        txtBatchIDNo.Text = dgvBatches.CurrentRow.Cells(1).Value + ""
        txtBatchDate.Text = dgvBatches.CurrentRow.Cells(2).Value + ""
        txtOrderedQty.Text = txtOrderQty.Text
        txtBookOutQty.Text = dgvBatches.CurrentRow.Cells(3).Value
        ' Kept apart from the text box, so the quantity as loaded survives edits to txtBookOutQty.
        OriginalBatchQty = dgvBatches.CurrentRow.Cells(3).Value
        cboPacked.Text = dgvBatches.CurrentRow.Cells(4).Value + ""
        txtBatchText1.Text = dgvBatches.CurrentRow.Cells(5).Value + ""
        txtBatchText2.Text = dgvBatches.CurrentRow.Cells(6).Value + ""
        btnPrintBatchCard.Enabled = True

        txtBatchText1.Enabled = False
        txtBatchText2.Enabled = False
        cboPacked.Enabled = False
        chkJobComplete.Enabled = False
        btnBookOut.Enabled = False
        btnConsiderComplete.Enabled = False
        btnCreateBatch.Enabled = False
        btnPrintJobSheet.Visible = False
        Pages = 1
        lblPages.Text = "1 Page jobcard"
        cboFormat.Text = ""
        cboFormat.Visible = False
        btnPrintBatchCard.Visible = True
        btnPrintMJC.Visible = False
        ' Val gives 0 for blank or non-numeric text, so an ordered 100 with processed 40 shows 60,
        ' and an ordered 100 with a blank processed box shows 100.
        txtRemainingQty.Text = Val(txtOrderedQty.Text) - Val(txtProcessedQty.Text)

        txtBatchText1.Enabled = True
        txtBatchText2.Enabled = True
        cboPacked.Enabled = True
        btnUpdateBatch.Visible = True
        btnUpdateBatch.Enabled = True
        txtProcessQty.Text = OriginalProcessedQty
    End Sub
    ''' <summary>
    ''' Edit and un-book-out follow whether the grid has rows. The attachments button is then
    ''' decided by GetRecordAttachments from the selected record ID.
    ''' </summary>
    Private Sub dgvBatches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvBatches.Click
        If dgvBatches.Rows.Count > 0 Then
            btnEditBatch.Enabled = True
            btnUnbookOut.Enabled = True
            GetRecordAttachments()
        Else
            btnEditBatch.Enabled = False
            btnUnbookOut.Enabled = False
            btnAttachments.Enabled = False
        End If

    End Sub
    Private Sub GetRecordAttachments()
        AttRecId = dgvBatches.CurrentRow.Cells(0).Value
        ' Only a positive record ID enables the button, but the count is queried either way.
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If
        GetRecIDAttached()
    End Sub
    ''' <summary>
    ''' COUNT always returns one row, so Rows(0) exists even with no attachments. Three matching
    ''' rows give "Attachments (3)". RecCount is a Short, so a count above 32767 overflows.
    ''' </summary>
    Private Sub GetRecIDAttached()
        Dim DBCon As New OleDbConnection
        Dim DBTable As New DataTable
        Dim RecCount As Short
        DBCon.ConnectionString = ValdaviaDBCS
        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='" & "BATCH" & "'" & " AND REC_ID=" & AttRecId
        Dim adapter As New OleDbDataAdapter(SQL, DBCon)
        adapter.Fill(DBTable)
        adapter.Update(DBTable)
        RecCount = DBTable.Rows(0)(0) + 0
        btnAttachments.Text = "Attachments (" & RecCount & ")"
        DBCon.Close()
        DBCon.Dispose()

    End Sub
    Private Sub tmrTabbed_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTabbed.Tick


    End Sub

    ''' <summary>
    ''' DoEvents lets pending window messages, including clicks, run between loading the part
    ''' details and loading the treatments. Sub-contract batches are loaded only when UseSubConOps
    ''' is True. Book-in is disabled and the panels are shown before GetPacked runs.
    ''' </summary>
    Private Sub RunBookOutSubs()
        GetPartDetails()
        Application.DoEvents()
        GetJobTreatments()
        GetPartLastJobData()
        GetBatches()
        If UseSubConOps = True Then
            GetSCBatches()
        End If
        DisableBookIn()
        pnlBookOut.Visible = True
        pnlBookedOutInfo.Visible = True
        GetPacked()
    End Sub

    ''' <summary>
    ''' While booking in is still enabled, the print buttons work only in preview mode, which
    ''' matches the preview branch that opens the separate preview form.
    ''' </summary>
    Private Sub chkPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintPreview.Click
        If Not btnBookIn.Enabled Then
            btnPrintJobSheet.Enabled = True
            btnPrintMJC.Enabled = True
        Else
            btnPrintJobSheet.Enabled = chkPrintPreview.Checked
            btnPrintMJC.Enabled = chkPrintPreview.Checked
        End If
    End Sub
    ''' <summary>
    ''' Appends quality memos for PartRecID that have ALERT_USERS set and no end date, or an end
    ''' date after today. Each memo adds five lines and a blank line to txtPartQNotes, which is
    ''' never cleared here. The alert label is shown when at least one memo is found and is never
    ''' hidden by this method.
    ''' </summary>
    Private Sub GetAlerts()
        Dim DBCon As New OleDbConnection
        Dim DBTable As New DataTable
        DBCon.ConnectionString = ValdaviaDBCS
        DBCon.Open()
        ' The backslashes make the slashes literal rather than the locale's date separator, so the
        ' date lands inside the # delimiters as month/day/year.
        SQL = "SELECT ID, MEMO_DATE, MEMO_SUBJECT, MEMO_BY, NOTES FROM MEMOS " &
        " WHERE MEMO_TYPE='QUALITY' AND ALERT_USERS=1 AND " &
        " (END_DATE IS NULL OR END_DATE>#" & Format(Now(), "MM\/dd\/yyyy") & "#) AND PART_ID=" & PartRecID &
        " ORDER BY ID"
        Dim adapter As New OleDbDataAdapter(SQL, DBCon)
        adapter.Fill(DBTable)
        If DBTable.Rows.Count > 0 Then
            For intX As Integer = 0 To DBTable.Rows.Count - 1
                ' The ID is padded to five digits, so 42 shows as "00042".
                txtPartQNotes.Text &= Format(DBTable.Rows(intX).Item(0), "00000") & vbNewLine
                txtPartQNotes.Text += DBTable.Rows(intX).Item(1) & vbNewLine
                txtPartQNotes.Text += DBTable.Rows(intX).Item(2) & vbNewLine
                txtPartQNotes.Text += DBTable.Rows(intX).Item(3) & vbNewLine
                txtPartQNotes.Text += DBTable.Rows(intX).Item(4) & vbNewLine
                txtPartQNotes.Text += vbNewLine
            Next
            lblAlert.Visible = True
        End If
        DBCon.Close()
        DBCon.Dispose()
    End Sub

End Class
