' Manages the documents attached to a part, plus quotation statistics and copying of past quote or
' job lines into the entry fields. A grid lists the REFERENCE_TABLE rows of type DOCUMENT for
' PartRecID. Selecting a row stores DocumentID and DocumentToOpen and fills the edit panel, which
' the open, print, edit and delete buttons then act on. Picking a file splits its path into a
' folder relative to ServerPath and a file name. Every query first assigns the shared SQL field
' and then opens its own connection. AllWon divides by TotalQuotationLines, so TotalPriceBooks
' must run before it.
Partial Public Class frmQuotation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Part whose documents are listed; zero clears the grid and blocks attaching a new document.
    ''' </summary>
    Dim PartRecID As Long
    ''' <summary>
    ''' Set only by the copy buttons, from a hidden ID column of the chosen history row.
    ''' </summary>
    Dim FinishRecID As Integer
    Dim SpecRecID As Long
    ''' <summary>
    ''' Full path built as ServerPath, then relative folder, then file name, e.g. "S:\Docs\" &amp;
    ''' "Parts\" &amp; "a.doc". DocumentSelected and the open button set it; the print button only
    ''' reads it.
    ''' </summary>
    Dim DocumentToOpen As String
    ''' <summary>
    ''' REFERENCE_TABLE ID of the selected document; while it is zero the delete button does
    ''' nothing.
    ''' </summary>
    Dim DocumentID As Long
    ''' <summary>
    ''' Count of all PRICE_BOOK rows, stored by TotalPriceBooks and used by AllWon as the divisor
    ''' for its percentage.
    ''' </summary>
    Dim TotalQuotationLines As Long

    Friend WithEvents txtSpecification As System.Windows.Forms.TextBox
    Friend WithEvents txtFinish As System.Windows.Forms.TextBox
    Friend WithEvents cboItemNote As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Reads the ID from the grid's hidden column 0, queries that one row again, and loads its
    ''' fields into the edit controls. It also enables the per-document buttons and switches the
    ''' panel to update mode.
    ''' </summary>
    Private Sub DocumentSelected()
        ' An empty grid, or a row whose ID is still DBNull (such as the new-row line), leaves all
        ' state unchanged.
        If dgvAttachedDocuments.Rows.Count = 0 Then Exit Sub
        If dgvAttachedDocuments.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        DocumentID = dgvAttachedDocuments.CurrentRow.Cells(0).Value
        btnDeleteDocument.Enabled = True
        btnEditDocument.Enabled = True
        btnOpenDocument.Enabled = True
        btnChangeDocument.Enabled = True
        btnAddUpdateDocument.Text = "Update"
        SQL = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES FROM REFERENCE_TABLE  WHERE REF_TYPE='DOCUMENT' AND ID=" & DocumentID

        Dim adoCon As New OleDb.OleDbConnection
        Dim adoAdp As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        adoCon.ConnectionString = ValdaviaDBCS
        adoCon.Open()
        adoAdp = New OleDb.OleDbDataAdapter(SQL, adoCon)
        adoAdp.Fill(dt)
        ' The columns are read by SELECT order: 1 path, 2 file, 3 type, 4 notes. Appending ""
        ' turns a DBNull field into an empty string.
        txtDocumentPath.Text = dt.Rows(0)(1) & ""
        txtDocument.Text = dt.Rows(0)(2) & ""
        cboDocumentType.Text = dt.Rows(0)(3) & ""
        txtDocumentNotes.Text = dt.Rows(0)(4) & ""
        DocumentToOpen = ServerPath & txtDocumentPath.Text & txtDocument.Text

        ' The match is case-insensitive and finds ".DOC" anywhere in the path, so "a.docx" enables
        ' printing while "plan.pdf" disables it.
        If InStr(UCase(DocumentToOpen), ".DOC") <> 0 Then
            btnPrintDocument.Enabled = True
        Else
            btnPrintDocument.Enabled = False
        End If

        adoCon.Close()
        adoCon.Dispose()
    End Sub

    ''' <summary>
    ''' Refills the type list with each distinct DOC_TYPE already stored; a null type becomes an
    ''' empty entry through &amp; "".
    ''' </summary>
    Private Sub GetDocumentTypes()
        cboDocumentType.Items.Clear()

        SQL = "SELECT DISTINCT(DOC_TYPE) FROM REFERENCE_TABLE WHERE REF_TYPE='DOCUMENT'"

        Dim adoCon As New OleDb.OleDbConnection
        Dim adoAdp As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        adoCon.ConnectionString = ValdaviaDBCS
        adoCon.Open()
        adoAdp = New OleDb.OleDbDataAdapter(SQL, adoCon)
        adoAdp.Fill(dt)
        For t As Integer = 0 To dt.Rows.Count - 1
            cboDocumentType.Items.Add(dt.Rows(t)(0) & "")
        Next
        adoCon.Close()
        adoCon.Dispose()

    End Sub

    ''' <summary>
    ''' Binds the grid to a fresh table of this part's documents. The connection is never opened
    ''' here, because Fill opens and closes it itself.
    ''' </summary>
    Private Sub GetAttachedDocuments()
        If PartRecID = 0 Then dgvAttachedDocuments.DataSource = Nothing : Exit Sub

        SQL = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES FROM REFERENCE_TABLE  WHERE REF_TYPE='DOCUMENT' AND PART_ID=" & PartRecID

        Dim adoCon As New OleDb.OleDbConnection
        Dim adoAdp As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        adoCon.ConnectionString = ValdaviaDBCS

        adoAdp = New OleDb.OleDbDataAdapter(SQL, adoCon)
        adoAdp.Fill(dt)
        dgvAttachedDocuments.DataSource = dt

        adoCon.Close()
        adoCon.Dispose()

        ' The columns exist only once DataSource is set, so they are hidden afterwards. ID, path
        ' and notes are hidden, leaving file name and type visible; DocumentSelected still reads
        ' the hidden ID.
        dgvAttachedDocuments.Columns(0).Visible = False
        dgvAttachedDocuments.Columns(1).Visible = False
        dgvAttachedDocuments.Columns(4).Visible = False

    End Sub

    ''' <summary>
    ''' Puts a new file into the open edit panel. It does not touch the Add/Update caption, so the
    ''' mode last set stays in force.
    ''' </summary>
    Private Sub btnChangeDocument_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeDocument.Click

        filAttachedDocuments.InitialDirectory = ServerPath
        filAttachedDocuments.ShowDialog()
        ' Mono gives the file with "/" folders; the checks below read it as ServerPath and "\" folders.
        filAttachedDocuments.FileName = Replace(Replace(filAttachedDocuments.FileName, "/", "\"), Replace(ServerPath, "/", "\"), ServerPath)

        ' An empty file name skips every update below.
        If filAttachedDocuments.FileName <> "" Then

            ' The path must contain ServerPath so that removing it leaves a folder relative to the
            ' server root.
            If InStr(filAttachedDocuments.FileName, ServerPath) = 0 Then
                MsgBox("The attcehed document file path must include '" & ServerPath & "'", MsgBoxStyle.Exclamation, "Attached Documents")
                Exit Sub
            End If

            Dim strMyFile, strMyFileName As String
            strMyFile = ""
            strMyFileName = ""
            strMyFile = filAttachedDocuments.FileName

            ' The file name and path end up in SQL text, where an apostrophe would end a
            ' single-quoted literal, so such names are refused.
            If InStr(strMyFile, "'") <> 0 Then
                MsgBox("This file name contains a charactor (') that is not compatible with the database system." & vbNewLine & _
                       "Either rename the file or select another file", MsgBoxStyle.Exclamation, "Document File")
                strMyFile = ""
                Exit Sub
            End If

            Dim intLen As Short = 0
            ' Determine the length of the full path string.
            intLen = Len(strMyFile)
            Dim intStart As Short
            intStart = 0

            ' Loop backwards through the file path string until the first backslash.
            For i As Integer = intLen To 1 Step -1
                ' Example: "S:\Docs\Parts\a.doc" has length 19 and its last backslash at 14, so
                ' intStart is 15 and Mid takes 5 characters, "a.doc".
                If Mid(strMyFile, i, 1) = "\" And intStart = 0 Then
                    ' This marks the start of the file name.
                    intStart = (i + 1)
                    Exit For
                End If
            Next i
            ' Extract the actually file name out of the full path name.
            strMyFileName = Mid(strMyFile, intStart, (intLen + 1) - intStart)

            txtDocument.Text = strMyFileName
            ' Continuing the example, removing ServerPath "S:\Docs\" and then "a.doc" leaves the
            ' relative folder "Parts\".
            txtDocumentPath.Text = Replace(strMyFile, ServerPath, "")
            txtDocumentPath.Text = Replace(txtDocumentPath.Text, strMyFileName, "")
            pnlAttachedDocuments.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Only hides the panel; the fields keep whatever was loaded or picked.
    ''' </summary>
    Private Sub btnCancelDocument_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelDocument.Click
        pnlAttachedDocuments.Visible = False
    End Sub

    ''' <summary>
    ''' Attaching needs a selected part. ResetDocuments runs before the file dialog opens.
    ''' </summary>
    Private Sub btnAttachNewDocument_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachNewDocument.Click
        If PartRecID = 0 Then MsgBox("Please select a part to attach document.", MsgBoxStyle.Exclamation, "Attach Document") : Exit Sub
        Call ResetDocuments()
        filAttachedDocuments.InitialDirectory = ServerPath
        filAttachedDocuments.ShowDialog()
        ' Mono gives the file with "/" folders; the checks below read it as ServerPath and "\" folders.
        filAttachedDocuments.FileName = Replace(Replace(filAttachedDocuments.FileName, "/", "\"), Replace(ServerPath, "/", "\"), ServerPath)

        If filAttachedDocuments.FileName <> "" Then

            If InStr(filAttachedDocuments.FileName, ServerPath) = 0 Then
                MsgBox("The attcehed document file path must include '" & ServerPath & "'", MsgBoxStyle.Exclamation, "Attached Documents")
                Exit Sub
            End If

            Dim strMyFile, strMyFileName As String
            strMyFile = ""
            strMyFileName = ""
            strMyFile = filAttachedDocuments.FileName

            If InStr(strMyFile, "'") <> 0 Then
                MsgBox("This file name contains a charactor (') that is not compatible with the database system." & vbNewLine & _
                       "Either rename the file or select another file", MsgBoxStyle.Exclamation, "Document File")
                strMyFile = ""
                Exit Sub
            End If

            Dim intLen As Short = 0
            ' Determine the length of the full path string.
            intLen = Len(strMyFile)
            Dim intStart As Short
            intStart = 0

            ' Loop backwards through the file path string until the first backslash.
            For i As Integer = intLen To 1 Step -1
                ' Same backward scan for the last backslash as in btnChangeDocument_Click_1.
                If Mid(strMyFile, i, 1) = "\" And intStart = 0 Then
                    ' This marks the start of the file name.
                    intStart = (i + 1)
                    Exit For
                End If
            Next i
            ' Extract the actually file name out of the full path name.
            strMyFileName = Mid(strMyFile, intStart, (intLen + 1) - intStart)

            txtDocument.Text = strMyFileName
            txtDocumentPath.Text = Replace(strMyFile, ServerPath, "")
            txtDocumentPath.Text = Replace(txtDocumentPath.Text, strMyFileName, "")
            pnlAttachedDocuments.Visible = True
            ' Unlike the change button, a new attachment always puts the panel into add mode.
            btnAddUpdateDocument.Text = "Add"

        End If
    End Sub

    ''' <summary>
    ''' Drives Word through late-bound COM on the path last stored by DocumentSelected or the open
    ''' button. Background:=False makes PrintOut finish before Quit, and any failure, including Word
    ''' being absent, shows the not-found message.
    ''' </summary>
    Private Sub btnPrintDocument_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintDocument.Click
        Try
            Dim oWord As Object
            oWord = CreateObject("Word.Application")
            oWord.Documents.Open(DocumentToOpen)
            oWord.PrintOut(Background:=False)
            oWord.Quit()
            oWord = Nothing
        Catch ex As Exception
            MsgBox("Can't find this document " & DocumentToOpen & vbNewLine & _
                   " Make sure it exists at the location shown.", MsgBoxStyle.Exclamation, "Attached Document")

        End Try
    End Sub

    Private Sub btnOpenDocument_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDocument.Click
        ' The path is rebuilt from the text boxes, so a file just picked in the panel opens before
        ' it is saved. Process.Start hands it to the program associated with its extension.
        DocumentToOpen = ServerPath & txtDocumentPath.Text & txtDocument.Text
        Try

            Process.Start(DocumentToOpen)
        Catch ex As Exception
            MsgBox("Can't find this document " & DocumentToOpen & vbNewLine & _
                   " Make sure it exists at the location shown.", MsgBoxStyle.Exclamation, "Attached Document")
        End Try

    End Sub

    ''' <summary>
    ''' Shows the panel with the fields DocumentSelected already loaded, in update mode.
    ''' </summary>
    Private Sub btnEditDocument_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDocument.Click
        pnlAttachedDocuments.Visible = True
        btnAddUpdateDocument.Text = "Update"
    End Sub

    Private Sub btnDeleteDocument_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDocument.Click
        If DocumentID = 0 Then Exit Sub

        If MsgBox("Are you sure you want to delete this document?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attached Document") = MsgBoxResult.No Then Exit Sub
        SQL = "DELETE FROM REFERENCE_TABLE WHERE ID=" & DocumentID

        Dim adoCon As New OleDb.OleDbConnection
        Dim adoAdp As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        adoCon.ConnectionString = ValdaviaDBCS
        adoCon.Open()
        adoAdp = New OleDb.OleDbDataAdapter(SQL, adoCon)
        ' The DELETE runs when Fill executes the adapter's command text; no rows come back into
        ' dt.
        adoAdp.Fill(dt)
        adoAdp.Update(dt)
        adoCon.Close()
        adoCon.Dispose()
        ' The grid is reloaded so the deleted row disappears.
        Call ResetDocuments()
        Call GetAttachedDocuments()

    End Sub

    Private Sub tabDocument_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabDocument.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Both click events route here, so clicking cell content or any part of the grid loads the
    ''' current row.
    ''' </summary>
    Private Sub dgvAttachedDocuments_CellContentClick_1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAttachedDocuments.CellContentClick
        DocumentSelected()
    End Sub

    Private Sub dgvAttachedDocuments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvAttachedDocuments.Click
        DocumentSelected()
    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter runs the search and blanks the key character before the filter below sees it.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.KeyChar = ""
            Call SearchRecord()
        End If

        ' Only digits and control keys such as Backspace reach the box; for example, "A" is
        ' swallowed.
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        txtSearch.Text = ""
        Call RefreshQuotations()
    End Sub

    Private Sub tabQuotation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabQuotation.SelectedIndexChanged
        ' Mono binds a grid on a hidden tab page only when the page shows, losing the hidden columns,
        ' widths and colours set before, so the list is laid out again once its page shows.
        If tabQuotation.SelectedTab Is tabQuoteHistory Then RefreshQuotations()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        SearchRecord()
    End Sub

    ''' <summary>
    ''' AttCode tells the attachments form which record kind to show. ShowDialog blocks until that
    ''' form closes, after which the list is reloaded.
    ''' </summary>
    Private Sub btnAttachments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachments.Click
        AttCode = "QUOTE"
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        GetRecordAttachments()
    End Sub

    Private Sub chkEditValid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEditValid.CheckedChanged
        ' The valid-to date can be edited only while the box is ticked.
        dtpValidtoDate.Enabled = chkEditValid.Checked
    End Sub

    Private Sub btnRedate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedate.Click
        ' Now() goes into the box as text; GetValidDays then works from the new date.
        txtQuotationDate.Text = Now()
        Call GetValidDays()
    End Sub

    ''' <summary>
    ''' Counts line items not yet turned into a job (JOB_ID 0) whose quotation expired before the
    ''' database's current date. InDateNotWon counts the complementary lines, with EXP_DATE on or
    ''' after that date. Adding 0 makes the count numeric before it is joined into the label text.
    ''' </summary>
    Private Sub GetExpiredNotWon()
        SQL = "SELECT COUNT(P.ID) FROM PRICE_BOOK P, QUOTATIONS Q WHERE P.QUOTE_ID=Q.REC_ID AND P.JOB_ID=0 AND Q.EXP_DATE<DATE() "
        Dim adoCon As New OleDb.OleDbConnection
        Dim adoAdp As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        adoCon.ConnectionString = ValdaviaDBCS
        adoAdp = New OleDb.OleDbDataAdapter(SQL, adoCon)
        adoAdp.Fill(dt)
        lblExpiredNotWon.Text = dt.Rows(0)(0) + 0 & " expired quotation line items not converted to a job"
        adoCon.Close()
        adoCon.Dispose()
    End Sub

    Private Sub InDateNotWon()
        SQL = "SELECT COUNT(P.ID) FROM PRICE_BOOK P, QUOTATIONS Q WHERE P.QUOTE_ID=Q.REC_ID AND P.JOB_ID=0 AND Q.EXP_DATE>=DATE() "
        Dim adoCon As New OleDb.OleDbConnection
        Dim adoAdp As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        adoCon.ConnectionString = ValdaviaDBCS
        adoAdp = New OleDb.OleDbDataAdapter(SQL, adoCon)
        adoAdp.Fill(dt)
        lblInDateNotWon.Text = dt.Rows(0)(0) + 0 & " current (in date) quotation line items not converted to a job yet"
        adoCon.Close()
        adoCon.Dispose()
    End Sub

    ''' <summary>
    ''' Percentage of quote-linked lines that have a job, e.g. 30 won of 120 total lines gives 25.0.
    ''' The divisor counts every PRICE_BOOK row, while the numerator counts only rows joined to a
    ''' quotation.
    ''' </summary>
    Private Sub AllWon()
        Dim WonPercent As Single = 0
        Dim WonCount As Long = 0

        SQL = "SELECT COUNT(P.ID) FROM PRICE_BOOK P, QUOTATIONS Q WHERE P.QUOTE_ID=Q.REC_ID AND P.JOB_ID>0  "
        Dim adoCon As New OleDb.OleDbConnection
        Dim adoAdp As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        adoCon.ConnectionString = ValdaviaDBCS
        adoAdp = New OleDb.OleDbDataAdapter(SQL, adoCon)
        adoAdp.Fill(dt)
        WonCount = dt.Rows(0)(0) + 0
        ' With no won lines the percentage stays 0, and the division is skipped.
        If dt.Rows(0)(0) + 0 > 0 Then
            WonPercent = (WonCount / TotalQuotationLines) * 100
        Else
            WonPercent = 0
        End If
        ' Format returns text that is stored back into a Single, e.g. 12.345 becomes 12.3, and
        ' 25.0 shows as 25.
        WonPercent = Format(WonPercent, "0.0")
        lblAllWon.Text = dt.Rows(0)(0) + 0 & " total quotation line items converted to a job (" & WonPercent & "%)"
        adoCon.Close()
        adoCon.Dispose()
    End Sub

    Private Sub TotalPriceBooks()
        SQL = "SELECT COUNT(P.ID) FROM PRICE_BOOK P  "
        Dim adoCon As New OleDb.OleDbConnection
        Dim adoAdp As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        adoCon.ConnectionString = ValdaviaDBCS
        adoAdp = New OleDb.OleDbDataAdapter(SQL, adoCon)
        adoAdp.Fill(dt)
        lblTotalPriceBooks.Text = dt.Rows(0)(0) + 0 & " total total quotation line items"
        adoCon.Close()
        adoCon.Dispose()
        ' Stored after the label is set; AllWon reads this value, so it must run after this
        ' method.
        TotalQuotationLines = dt.Rows(0)(0) + 0
    End Sub

    Private Sub TotalQuotations()
        SQL = "SELECT COUNT(Q.ID) FROM QUOTATIONS Q "
        Dim adoCon As New OleDb.OleDbConnection
        Dim adoAdp As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        adoCon.ConnectionString = ValdaviaDBCS
        adoAdp = New OleDb.OleDbDataAdapter(SQL, adoCon)
        adoAdp.Fill(dt)
        ' Counts quotation headers; each header can own several PRICE_BOOK lines.
        lblTotalQuotations.Text = dt.Rows(0)(0) + 0 & " total quotations (can include multiple line items)"
        adoCon.Close()
        adoCon.Dispose()
    End Sub

    Private Sub tmrStartupCol_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStartupCol.Tick
        ' The timer is switched off first, so HighlightQ2O runs only once per enabling.
        tmrStartupCol.Enabled = False
        Call HighlightQ2O()
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        pnlPriceBook.Visible = False
        ' The panel is hidden first and shown again only when at least one of the two history
        ' grids has rows.
        If dgvPriceBook.RowCount = 0 And dgvJobHistory.RowCount = 0 Then MsgBox("There is no quotation or processing history for this part", MsgBoxStyle.Information, "Part History") : Exit Sub
        pnlPriceBook.Visible = True
    End Sub

    Private Sub dgvPriceBook_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPriceBook.CellContentClick

    End Sub

    ''' <summary>
    ''' A row header in the quote history arms only the quote copy button; the job history mirrors
    ''' this.
    ''' </summary>
    Private Sub dgvPriceBook_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvPriceBook.RowHeaderMouseClick
        btnCopyQ.Enabled = True
        btnCopyJ.Enabled = False
    End Sub


    Private Sub btnCopyQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyQ.Click
        ' dgvPriceBook columns used: 5 qty, 6 price, 8 units, 9 charge basis, 10 note, 11 finish,
        ' 13 spec, 14 text, 15 notes, 16 finish ID, 17 spec ID. A price of 12.5 shows as "12.50".
        txtPrice.Text = Format(dgvPriceBook.CurrentRow.Cells(6).Value + 0, "0.00")
        ' Only an exact, upper-case "EACH" clears the minimum charge; any other basis ticks it.
        If dgvPriceBook.CurrentRow.Cells(9).Value = "EACH" Then chkMinProCharge.Checked = False Else chkMinProCharge.Checked = True
        txtQty.Text = dgvPriceBook.CurrentRow.Cells(5).Value + 0
        cboItemNote.Text = dgvPriceBook.CurrentRow.Cells(10).Value + ""
        cboUnits.Text = dgvPriceBook.CurrentRow.Cells(8).Value + ""
        txtFinish.Text = dgvPriceBook.CurrentRow.Cells(11).Value + ""
        ' Adding 0 or "" coerces each cell value to the type of its target.
        FinishRecID = dgvPriceBook.CurrentRow.Cells(16).Value + 0
        SpecRecID = dgvPriceBook.CurrentRow.Cells(17).Value + 0

        txtSpecification.Text = dgvPriceBook.CurrentRow.Cells(13).Value + ""
        txtQuotationText.Text = dgvPriceBook.CurrentRow.Cells(14).Value + ""
        txtQuotationNotes.Text = dgvPriceBook.CurrentRow.Cells(15).Value + ""
        btnCopyQ.Enabled = False
        pnlPriceBook.Visible = False
    End Sub

    Private Sub btnCopyJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyJ.Click
        txtPrice.Text = Format(dgvJobHistory.CurrentRow.Cells(6).Value + 0, "0.00")
        ' The job grid is compared against "Each" in column 7, spelled differently from the quote
        ' grid.
        If dgvJobHistory.CurrentRow.Cells(7).Value = "Each" Then chkMinProCharge.Checked = False Else chkMinProCharge.Checked = True
        txtQty.Text = dgvJobHistory.CurrentRow.Cells(5).Value + 0
        ' Units are cleared. The item note, quotation text and notes are left as they were, since
        ' this copy sets none of them.
        cboUnits.Text = ""
        txtFinish.Text = dgvJobHistory.CurrentRow.Cells(8).Value + ""
        FinishRecID = dgvJobHistory.CurrentRow.Cells(11).Value + 0
        SpecRecID = dgvJobHistory.CurrentRow.Cells(10).Value + 0
        txtSpecification.Text = dgvJobHistory.CurrentRow.Cells(9).Value + ""
        btnCopyJ.Enabled = False
        pnlPriceBook.Visible = False
    End Sub

    Private Sub dgvJobHistory_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvJobHistory.CellContentClick

    End Sub

    Private Sub dgvJobHistory_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvJobHistory.RowHeaderMouseClick
        btnCopyQ.Enabled = False
        btnCopyJ.Enabled = True
    End Sub

    Private Sub dgvHistory_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvPriceBook.MouseClick, dgvJobHistory.MouseClick
        ' Mono's grid never raises RowHeaderMouseClick, nor makes the row of a clicked row header
        ' current, so under Mono a click on a row header does both from here.
        Dim Hit = sender.HitTest(e.X, e.Y)
        ' Type.GetType("Mono.Runtime") is Nothing outside Mono, so on .NET the grid's own
        ' RowHeaderMouseClick does the work and this handler returns, avoiding a double call.
        ' Clicks anywhere other than a row header are ignored too.
        If Type.GetType("Mono.Runtime") Is Nothing OrElse Hit.Type <> DataGridViewHitTestType.RowHeader Then Exit Sub
        ' The row is made current through its first visible column, so CurrentRow is the clicked
        ' row when a copy button reads it.
        sender.CurrentCell = sender.Rows(Hit.RowIndex).Cells(sender.FirstDisplayedScrollingColumnIndex)
        ' Column index -1 marks the arguments as coming from a row header cell, like the event the
        ' grid would raise itself.
        Dim Args As New DataGridViewCellMouseEventArgs(-1, Hit.RowIndex, e.X, e.Y, e)
        If sender Is dgvPriceBook Then dgvPriceBook_RowHeaderMouseClick(sender, Args) Else dgvJobHistory_RowHeaderMouseClick(sender, Args)
    End Sub
End Class
