' Lists, selects, adds, updates, deletes, opens and prints document rows in REFERENCE_TABLE that
' carry ATTCODE 'NCR' and belong to the current NCRID, and holds a set of smaller form handlers.
' The form-level fields DocumentID, DocumentToOpen and NCRID carry state between handlers.
' DocumentSelected sets DocumentID from the grid, and btnAddUpdateDocument inserts when DocumentID
' is 0 and updates otherwise, so ResetDocuments has to run after each write to return to add mode.
' Each database call builds its own OleDb connection from ValdaviaDBCS and closes it afterwards.
' The other handlers fill combo boxes with distinct codes, look up a company ID by name, count
' certificate attachments, check a date field, limit the search box to digits and start an
' external analysis program.
Option Explicit On


Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.OleDb
Imports System.Math
Imports System.Runtime.InteropServices

Partial Public Class frmQuality
    Inherits System.Windows.Forms.Form

    Private Sub btnDeleteDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDocument.Click
        ' ResetDocuments sets DocumentID to 0, so 0 means no grid row is selected and there is
        ' nothing to delete.
        If DocumentID = 0 Then Exit Sub
        If MsgBox("Are you sure you want to delete this document?", vbQuestion + vbYesNo, "Attached Document") = vbNo Then Exit Sub

        Dim DeleteDocument As String

        ' The row is matched by ID only. DocumentID comes from hidden column 0 of the grid through
        ' DocumentSelected.
        DeleteDocument = "DELETE FROM REFERENCE_TABLE WHERE ID=" & DocumentID
        Dim cn2 As New OleDbConnection
        Dim dscmd2 As New OleDbDataAdapter
        Dim ds2 As New DataTable
        cn2.ConnectionString = ValdaviaDBCS
        cn2.Open()
        dscmd2 = New OleDbDataAdapter(DeleteDocument, cn2)
        ' Fill runs the DELETE as the adapter's select command. No rows come back, so ds2 stays
        ' empty and Update has no changes to send.
        dscmd2.Fill(ds2)
        dscmd2.Update(ds2)
        cn2.Close()
        cn2.Dispose()
        ' Resetting first puts DocumentID back to 0, so a later Add inserts a new row instead of
        ' updating the deleted ID.
        ResetDocuments()
        GetAttachedDocuments()
    End Sub

    Private Sub btnPrintDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintDocument.Click
        Try
            Dim objWord As Object
            ' objWord is a late-bound COM Object, so its members resolve at run time. Any failure,
            ' including Word being unavailable, ends in the catch with the "can't find" message.
            objWord = CreateObject("Word.Application")

            ' DocumentToOpen is set by DocumentSelected or btnOpenDocument. This button is only
            ' enabled when that path contains ".DOC".
            objWord.Documents.Open(DocumentToOpen)
            ' Background:=False makes PrintOut return only after the job is spooled, so Quit on
            ' the next line does not cut the print short.
            objWord.PrintOut(Background:=False)
            objWord.Quit()
            objWord = Nothing
        Catch ex As Exception
            MsgBox("Can't find this document " & DocumentToOpen & vbCrLf & " Make sure it exists at the location shown.", vbExclamation + vbOKOnly, "Attached Document")
        End Try
    End Sub

    Private Sub btnOpenDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenDocument.Click
        ' The path is rebuilt from the text boxes, so it reflects the current field values. For
        ' example, ServerPath "X:\" with path "Q\NCR\" and file "rep.doc" gives
        ' "X:\Q\NCR\rep.doc".
        DocumentToOpen = ServerPath & (Me.txtDocumentPath.Text & Me.txtDocument.Text)
        Try
            ' Passing a file path to Process.Start opens it in the program associated with its
            ' extension.
            Process.Start(DocumentToOpen)
        Catch ex As Exception
            MsgBox("Can't find this document " & DocumentToOpen & vbCrLf & " Make sure it exists at the location shown.", vbExclamation + vbOKOnly, "Attached Document")
        End Try
    End Sub

    Private Sub btnEditDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDocument.Click
        ' Only the panel is shown. The fields already hold the row loaded by DocumentSelected, and
        ' DocumentID stays set, so the next Add/Update click updates that row.
        pnlAttachedDocuments.Visible = True
        btnAddUpdateDocument.Text = "Update"
    End Sub

    Private Sub btnAddUpdateDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUpdateDocument.Click
        Dim AddOrUpdateDocument As String = ""
        ' OleDb placeholders are positional. The four AddWithValue calls below must stay in the
        ' order REF_FILE, REF_PATH, DOC_TYPE, NOTES, which suits both statements.
        If DocumentID = 0 Then 'add
            ' New rows get the fixed REF_TYPE 'DOCUMENT' and ATTCODE 'NCR' that
            ' GetAttachedDocuments and GetDocumentTypes filter on. REC_ID links them to the
            ' current NCRID.
            AddOrUpdateDocument = "INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, NOTES, REC_ID, ATTCODE) " & _
                " VALUES ('DOCUMENT', ?, ?, ?, ?, " & NCRID & ", 'NCR')"
        Else 'update
            AddOrUpdateDocument = "UPDATE REFERENCE_TABLE SET REF_FILE=?, REF_PATH=?, DOC_TYPE=?, NOTES=?, ATTCODE='NCR' WHERE ID=" & DocumentID
        End If

        Dim cn2 As New OleDbConnection
        Dim dscmd2 As New OleDbDataAdapter
        Dim ds2 As New DataTable
        cn2.ConnectionString = ValdaviaDBCS
        cn2.Open()
        dscmd2 = New OleDbDataAdapter(AddOrUpdateDocument, cn2)
        ' The parameters go on SelectCommand because that is the command Fill executes. The "?"
        ' names are ignored and only their order counts.
        dscmd2.SelectCommand.Parameters.AddWithValue("?", Me.txtDocument.Text)
        dscmd2.SelectCommand.Parameters.AddWithValue("?", Me.txtDocumentPath.Text)
        dscmd2.SelectCommand.Parameters.AddWithValue("?", Me.cboDocumentType.Text)
        dscmd2.SelectCommand.Parameters.AddWithValue("?", Me.txtDocumentNotes.Text)
        ' Fill executes the INSERT or UPDATE itself. Update then finds no rows in ds2 and writes
        ' nothing.
        dscmd2.Fill(ds2)
        dscmd2.Update(ds2)
        cn2.Close()
        cn2.Dispose()
        btnAddUpdateDocument.Text = "Add"
        ResetDocuments()
        ' Types reload after the write so a newly typed document type appears in the combo list.
        GetDocumentTypes()
        GetAttachedDocuments()
        pnlAttachedDocuments.Visible = False
    End Sub

    Private Sub btnChangeDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeDocument.Click
        Dim Filename As String = ""

        ' The dialog starts in ServerPath because the checks below accept only files under it.
        filAttachedDocuments.InitialDirectory = ServerPath
        filAttachedDocuments.ShowDialog()
        ' Mono gives the file with "/" folders; the checks below read it as ServerPath and "\" folders.
        filAttachedDocuments.FileName = Replace(Replace(filAttachedDocuments.FileName, "/", "\"), Replace(ServerPath, "/", "\"), ServerPath)
        Filename = filAttachedDocuments.FileName

        ' An empty name returns with the text boxes and panel left as they were.
        If Filename = "" Then Exit Sub

        ' Stored paths are kept relative to ServerPath, so a file outside it could not be rebuilt
        ' later by btnOpenDocument.
        If InStr(Filename, ServerPath) = 0 Then
            MsgBox("The attcehed document file path must include '" & ServerPath & "'", vbOKOnly + vbExclamation, "Attached Documents")
            Exit Sub
        End If

        Dim DocumentFileName As String = ""

        ' Chr(39) is the single quote. Any name containing it is refused before it reaches the
        ' fields.
        If InStr(Filename, Chr(39)) <> 0 Then
            MsgBox("This file name contains a charactor (') that is not compatible with the database system." & vbCrLf & "Either rename the file or select another file", vbOKOnly + vbExclamation, "Document File")
            Filename = ""
            Exit Sub
        End If

        Dim LenFirstFileName As Int16 = 0
        LenFirstFileName = Len(Filename)

        Dim FileNameStart As Int16 = 0

        ' This scans backwards for the last backslash. FileNameStart becomes the position just after
        ' it, where the file name starts. For "X:\Q\NCR\rep.doc" (16 chars) the last "\" is at 9,
        ' so Mid(..., 10, 7) gives "rep.doc".
        For i As Integer = LenFirstFileName To 1 Step -1
            If Mid(Filename, i, 1) = "\" And FileNameStart = 0 Then
                FileNameStart = i + 1
                Exit For
            End If
        Next
        ' The length is the count of characters from FileNameStart to the end: 16 + 1 - 10 = 7 in
        ' the example above.
        DocumentFileName = Mid(Filename, FileNameStart, LenFirstFileName + 1 - FileNameStart)

        Me.txtDocument.Text = DocumentFileName
        'NOW PUT THE FILENAME INTO THE OTHER PATH BOX AFTER REMOVING THE DOCUMENTFILENAME PART
        Me.txtDocumentPath.Text = Replace(Filename, ServerPath, "")
        Me.txtDocumentPath.Text = Replace(Me.txtDocumentPath.Text, DocumentFileName, "")
        ' The panel opens so type and notes can be filled in. The current DocumentID then decides
        ' whether Add/Update inserts or updates.
        pnlAttachedDocuments.Visible = True
    End Sub

    Private Sub btnCancelDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelDocument.Click
        ' Hiding the panel leaves the fields and DocumentID unchanged.
        pnlAttachedDocuments.Visible = False
    End Sub

    Private Sub GetDocumentTypes()
        cboDocumentType.Items.Clear()
        Dim SelectCmd As String
        ' DISTINCT returns each type once, and a NULL type becomes an empty entry through the & ""
        ' below.
        SelectCmd = "SELECT DISTINCT(DOC_TYPE) FROM REFERENCE_TABLE WHERE REF_TYPE='DOCUMENT' AND ATTCODE='NCR'"

        Dim cn5 As New OleDbConnection
        Dim dscmd5 As New OleDbDataAdapter
        Dim ds5 As New DataTable
        cn5.ConnectionString = ValdaviaDBCS
        cn5.Open()
        dscmd5 = New OleDbDataAdapter(SelectCmd, cn5)
        dscmd5.Fill(ds5)
        For i As Integer = 0 To ds5.Rows.Count - 1
            ' Appending "" turns DBNull into an empty string, so Items.Add always receives a
            ' string.
            cboDocumentType.Items.Add(ds5.Rows(i).Item(0) & "")
        Next
        cn5.Close()
        cn5.Dispose()
    End Sub

    Private Sub ResetDocuments()
        btnAttachNewDocument.Enabled = True
        btnPrintDocument.Enabled = False
        btnEditDocument.Enabled = False
        btnDeleteDocument.Enabled = False
        btnOpenDocument.Enabled = False
        btnChangeDocument.Enabled = False
        ' DocumentID 0 is the add-mode marker that the delete and add/update handlers test.
        DocumentID = 0
        Me.cboDocumentType.Text = ""
        Me.txtDocument.Text = ""
        Me.txtDocumentNotes.Text = ""
        Me.txtDocumentPath.Text = ""
        btnAddUpdateDocument.Text = "Add"
    End Sub

    Private Sub GetAttachedDocuments()
        ' With no record selected the query is skipped, and the grid keeps whatever it showed
        ' before.
        If NCRID = 0 Then Exit Sub

        Dim SelectString As String = "SELECT ID, REF_PATH, REF_FILE AS 'DOCUMENT', DOC_TYPE AS 'TYPE', NOTES FROM REFERENCE_TABLE " & _
            " WHERE REF_TYPE='DOCUMENT' AND ATTCODE='NCR' AND REC_ID=" & NCRID

        Dim DocumentConn As New OleDbConnection
        Dim da1 As New OleDb.OleDbDataAdapter
        Dim ds4 As New DataTable
        DocumentConn.ConnectionString = ValdaviaDBCS
        ' There is no explicit Open here. Fill opens a closed connection itself and closes it
        ' again when done.
        da1 = New OleDbDataAdapter(SelectString, DocumentConn)
        da1.Fill(ds4)
        dgvAttachedDocuments.DataSource = ds4

        DocumentConn.Close()
        DocumentConn.Dispose()
        ' Columns 0 and 1 are ID and REF_PATH, in the order of the SELECT list. They are hidden
        ' but still used, because DocumentSelected reads the ID from cell 0.
        Me.dgvAttachedDocuments.Columns(0).Visible = False
        Me.dgvAttachedDocuments.Columns(1).Visible = False

    End Sub

    Private Sub dgvAttachedDocuments_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAttachedDocuments.CellContentClick
        DocumentSelected()
    End Sub

    ''' <summary>
    ''' Both this and CellContentClick route to DocumentSelected, so clicking anywhere on the grid
    ''' reloads the current row.
    ''' </summary>
    Private Sub dgvAttachedDocuments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAttachedDocuments.Click
        DocumentSelected()
    End Sub

    Private Sub DocumentSelected()
        If dgvAttachedDocuments.Rows.Count = 0 Then Exit Sub
        ' A row with a DBNull ID is ignored, so the previous selection and DocumentID stay in
        ' place.
        If dgvAttachedDocuments.CurrentRow.Cells.Item(0).Value Is DBNull.Value Then Exit Sub
        DocumentID = dgvAttachedDocuments.CurrentRow.Cells(0).Value
        btnDeleteDocument.Enabled = True
        btnEditDocument.Enabled = True
        btnOpenDocument.Enabled = True
        btnChangeDocument.Enabled = True
        btnAddUpdateDocument.Text = "Update"

        ' The row is read again by ID rather than from the grid, which gives the hidden REF_PATH
        ' value for the path field.
        Dim SelectDocument As String = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES FROM REFERENCE_TABLE " & _
            " WHERE REF_TYPE='DOCUMENT' AND ATTCODE='NCR' AND ID=" & DocumentID

        Dim DocumentConn As New OleDbConnection
        Dim da1 As New OleDb.OleDbDataAdapter
        Dim ds4 As New DataTable
        DocumentConn.ConnectionString = ValdaviaDBCS
        DocumentConn.Open()
        da1 = New OleDbDataAdapter(SelectDocument, DocumentConn)
        da1.Fill(ds4)
        ' Rows(0) requires that the ID still matches a row with REF_TYPE 'DOCUMENT' and ATTCODE
        ' 'NCR'.
        txtDocumentPath.Text = ds4.Rows(0)(1) & ""
        txtDocument.Text = ds4.Rows(0)(2) & ""
        cboDocumentType.Text = ds4.Rows(0)(3) & ""
        txtDocumentNotes.Text = ds4.Rows(0)(4) & ""
        DocumentToOpen = ServerPath & txtDocumentPath.Text & txtDocument.Text

        ' InStr returns the match position, or 0 when there is none, and any nonzero value counts
        ' as True. "X:\Q\rep.docx" contains ".DOC" at position 8, so printing is enabled for it as
        ' well.
        If InStr(UCase(DocumentToOpen), ".DOC") Then
            btnPrintDocument.Enabled = True
        Else
            btnPrintDocument.Enabled = False
        End If

        DocumentConn.Close()
        DocumentConn.Dispose()
    End Sub

    Private Sub pnlAttached_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlAttached.Paint

    End Sub

    ''' <summary>
    ''' Every change of the date picker reloads the list through RefreshNCR.
    ''' </summary>
    Private Sub dtpNCRSince_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpNCRSince.ValueChanged
        RefreshNCR()
    End Sub

    Private Sub GetCOYID()
        ' Both sides are uppercased, so the match ignores case: typing "abc ltd" finds "ABC Ltd".
        Dim SelectString As String = "SELECT ID FROM COMPANIES WHERE  " & _
            " UCASE(COMPANY_NAME)=?"

        Dim cn As New OleDbConnection
        Dim da4 As New OleDb.OleDbDataAdapter
        Dim ds4 As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da4 = New OleDbDataAdapter(SelectString, cn)
        da4.SelectCommand.Parameters.AddWithValue("?", UCase(cboNCRCoys.Text))
        da4.Fill(ds4)
        If ds4.Rows.Count > 0 Then
            ' Only the first matching ID is kept when several rows share the name. No match sets
            ' SelectedCoyID to 0.
            SelectedCoyID = ds4.Rows(0).Item(0)

        Else
            SelectedCoyID = 0
        End If

        cn.Close()
        cn.Dispose()

    End Sub

    Private Sub cboNCRCoys_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNCRCoys.TextChanged
        ' Empty text clears the company filter without running a query. Either branch then reloads
        ' through RefreshNCR.
        If cboNCRCoys.Text = "" Then
            SelectedCoyID = 0
        Else
            GetCOYID()
        End If
        RefreshNCR()
    End Sub

    Private Sub cboFAO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFAO.TextChanged
        GetContactDetails()
    End Sub

    Private Sub txtCertificateDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificateDate.LostFocus
        Try
            ' TestDate exists only to make CDate run. Text that CDate cannot turn into a date
            ' throws, and OriginalDate is put back.
            Dim TestDate As Date = CDate(txtCertificateDate.Text)
        Catch ex As Exception
            MsgBox(txtCertificateDate.Text & " is not a valid date!", vbExclamation + vbOKOnly, "Date")
            txtCertificateDate.Text = OriginalDate
        End Try
    End Sub

    Private Sub GetNCCodes()
        cboNCCode.Items.Clear()
        Dim SelectCmd As String
        ' GetNCCodes, GetRCCodes and GetCACodes share one pattern: clear the combo box, then add
        ' each distinct value of one NCR column, with NULL shown as "".
        SelectCmd = "SELECT DISTINCT(NC_CODE) FROM NCR "

        Dim cn5 As New OleDbConnection
        Dim dscmd5 As New OleDbDataAdapter
        Dim ds5 As New DataTable
        cn5.ConnectionString = ValdaviaDBCS
        cn5.Open()
        dscmd5 = New OleDbDataAdapter(SelectCmd, cn5)
        dscmd5.Fill(ds5)
        For i As Integer = 0 To ds5.Rows.Count - 1
            cboNCCode.Items.Add(ds5.Rows(i).Item(0) & "")
        Next
        cn5.Close()
        cn5.Dispose()

    End Sub

    Private Sub GetRCCodes()
        cboRCCode.Items.Clear()
        Dim SelectCmd As String
        SelectCmd = "SELECT DISTINCT(RC_CODE) FROM NCR "

        Dim cn5 As New OleDbConnection
        Dim dscmd5 As New OleDbDataAdapter
        Dim ds5 As New DataTable
        cn5.ConnectionString = ValdaviaDBCS
        cn5.Open()
        dscmd5 = New OleDbDataAdapter(SelectCmd, cn5)
        dscmd5.Fill(ds5)
        For i As Integer = 0 To ds5.Rows.Count - 1
            cboRCCode.Items.Add(ds5.Rows(i).Item(0) & "")
        Next
        cn5.Close()
        cn5.Dispose()
    End Sub

    Private Sub GetCACodes()
        cboCACode.Items.Clear()
        Dim SelectCmd As String
        SelectCmd = "SELECT DISTINCT(CA_CODE) FROM NCR "

        Dim cn5 As New OleDbConnection
        Dim dscmd5 As New OleDbDataAdapter
        Dim ds5 As New DataTable
        cn5.ConnectionString = ValdaviaDBCS
        cn5.Open()
        dscmd5 = New OleDbDataAdapter(SelectCmd, cn5)
        dscmd5.Fill(ds5)
        For i As Integer = 0 To ds5.Rows.Count - 1
            cboCACode.Items.Add(ds5.Rows(i).Item(0) & "")
        Next
        cn5.Close()
        cn5.Dispose()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        SearchRecord()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter runs the search and is replaced by vbNullChar. vbNullChar is a control character, so the
        ' filter below lets it through without adding text.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.KeyChar = vbNullChar
            SearchRecord()
        End If
        ' Only digits and control keys get into the box. Control keys include Backspace and the
        ' Enter that was replaced by vbNullChar above.
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The search text is cleared before RefreshCertificates runs.
        txtSearch.Text = ""
        RefreshCertificates()
    End Sub

    Private Sub lblSearchRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSearchRecord.Click

    End Sub

    Private Sub ChkKeepOriginalUser_CheckedChanged(sender As Object, e As EventArgs) Handles chkKeepOriginalUser.CheckedChanged

    End Sub

    Private Sub chkKeepOriginalUser_Click(sender As Object, e As EventArgs) Handles chkKeepOriginalUser.Click
        ' Click fires after Checked has flipped, so GetUserSignStamp runs only when the box has
        ' just been unchecked.
        If chkKeepOriginalUser.Checked = False Then
            GetUserSignStamp()
        End If
    End Sub

    Private Sub GetReleases()
        cboRelease.Items.Clear()
        Dim SelectCmd As String
        SelectCmd = "SELECT DISTINCT(RELEASE_TEXT) FROM CERTIFICATES "

        Dim cn5 As New OleDbConnection
        Dim dscmd5 As New OleDbDataAdapter
        Dim ds5 As New DataTable
        cn5.ConnectionString = ValdaviaDBCS
        cn5.Open()
        dscmd5 = New OleDbDataAdapter(SelectCmd, cn5)
        dscmd5.Fill(ds5)
        For i As Integer = 0 To ds5.Rows.Count - 1
            cboRelease.Items.Add(ds5.Rows(i).Item(0) & "")
        Next
        cn5.Close()
        cn5.Dispose()

    End Sub

    Private Sub radTest_CheckedChanged(sender As Object, e As EventArgs) Handles radTest.CheckedChanged
        If radTest.Checked Then
            txtReportType.Text = "TEST"
        End If

        ' Hiding and then unchecking chkExpire means the next line hides dtpExpire as well.
        chkExpire.Visible = False
        If chkExpire.Visible = False Then
            chkExpire.Checked = False
        End If
        dtpExpire.Visible = chkExpire.Checked
        chkAlert.Checked = False
        ' The attachment context is cleared and the button disabled, so no attachments of the
        ' previous report type stay in view.
        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False
        RefreshReports()
    End Sub

    Private Sub dgvReports_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvReports.CellContentClick

    End Sub

    Private Sub dgvReports_Click(sender As Object, e As EventArgs) Handles dgvReports.Click
        If dgvReports.CurrentRow Is Nothing Then Exit Sub
        ' Val returns 0 for an empty or non-numeric cell rather than throwing.
        ReportIDNo = Val(dgvReports.CurrentRow.Cells(0).Value)
        GetRecordAttachments()
    End Sub

    Private Sub btnAttachments_Click(sender As Object, e As EventArgs) Handles btnAttachments.Click
        AttCode = txtReportType.Text 'Needed for frmAttachments
        ' Closing the default instance first means ShowDialog opens it again as a modal dialog.
        ' The attachment count below is refreshed only after that dialog returns.
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        GetRecordAttachments()
    End Sub

    Private Sub btnCertAtt_Click(sender As Object, e As EventArgs) Handles btnCertAtt.Click
        AttCode = "CERTIFICATE"
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        GetCertAttachments()
    End Sub

    Private Sub GetCertAttachments()
        ' AttRecId is zeroed first so that a certificate with no matching row leaves it at 0,
        ' which disables the button.
        AttRecId = 0
        GetAttRecId()
        If AttRecId > 0 Then
            btnCertAtt.Enabled = True
        Else
            btnCertAtt.Enabled = False
        End If
        GetCertRecIDAttached()
    End Sub

    Private Sub GetAttRecId()
        Dim cn As New OleDbConnection
        Dim da3 As New OleDb.OleDbDataAdapter
        Dim ds3 As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim SelectString As String = "SELECT ID FROM CERTIFICATES WHERE CERT_ID=" & CertRecID
        da3 = New OleDbDataAdapter(SelectString, cn)
        da3.Fill(ds3)
        da3.Update(ds3)
        ' Adding 0 forces the field to a numeric value before it is assigned to AttRecId.
        If ds3.Rows.Count > 0 Then AttRecId = ds3.Rows(0)(0) + 0
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub GetCertRecIDAttached()
        Dim cn As New OleDbConnection
        Dim da3 As New OleDb.OleDbDataAdapter
        Dim ds3 As New DataTable
        Dim CertAttached As Int16 = 0
        cn.ConnectionString = ValdaviaDBCS
        Dim SelectString As String = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='CERTIFICATE' AND REC_ID=" & AttRecId
        da3 = New OleDbDataAdapter(SelectString, cn)
        da3.Fill(ds3)
        da3.Update(ds3)
        ' COUNT always returns exactly one row, so Rows(0) exists even when nothing is attached.
        ' With AttRecId at 0 it counts rows with REC_ID 0.
        CertAttached = ds3.Rows(0)(0) + 0
        btnCertAtt.Text = "Attachments (" & CertAttached & ")"
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub lstRecList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstRecList.SelectedIndexChanged

    End Sub

    Private Sub dgvJobHistory_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvJobHistory.CellContentClick
        Try
            If txtJobNo.Text = "" Then
                ' Cells(1) supplies the job number. Any exception, such as no current row, is
                ' swallowed and the job stays unchanged.
                txtJobNo.Text = dgvJobHistory.CurrentRow.Cells(1).Value
                GetSelectedJob()
            Else
                If MsgBox("Do you want to change the job number?", vbQuestion + vbYesNo, "Report") = vbNo Then Exit Sub
                txtJobNo.Text = dgvJobHistory.CurrentRow.Cells(1).Value
                GetSelectedJob()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub btnAIAnalysis_Click(sender As Object, e As EventArgs) Handles btnAIAnalysis.Click

        ' Mid is 1-based, so this reads the 15th character of LoginAuth. A "0" there blocks the
        ' report only when Login is True.
        If Login = True And Mid(LoginAuth, 15, 1) = "0" Then
            MsgBox("You do Not have permission to run reports!" & vbCrLf & "Contact your system administrator.", vbCritical + vbOKOnly, "Access Denied")
            Exit Sub
        End If

        If MsgBox("This will run your NCR data through AI and create an html report. This may take a few minutes depending on number of records. You can continue with Valdavia as normal during this process. Do you want to continue?", vbQuestion + vbYesNo, "AI NCR Analysis Report") = vbNo Then Exit Sub

        Try
            Dim exeName As String = "aincr.exe"
            Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory
            Dim exePath As String = IO.Path.Combine(baseDir, exeName)

            If IO.File.Exists(exePath) Then
                ' GetProcessesByName takes the name without ".exe". If an instance is already
                ' running, the click returns without a message.
                If Process.GetProcessesByName("aincr").Length > 0 Then Exit Sub 'already running
                ' UseShellExecute starts the program separately, with its working directory set to
                ' the application folder, and the form does not wait for it to finish.
                Process.Start(New ProcessStartInfo With {.FileName = exePath, .WorkingDirectory = baseDir, .UseShellExecute = True})
            Else
                MessageBox.Show("aincr.exe not found in: " & baseDir, "Not found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Failed to launch aincr.exe:" & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
