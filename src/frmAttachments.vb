Imports System.Data.OleDb

''' <summary>
''' The documents attached to record AttRecId of kind AttCode: REFERENCE_TABLE rows with
''' REF_TYPE 'DOCUMENT', ATTCODE = AttCode and REC_ID = AttRecId (PART_ID for AttCode "PART"),
''' as the callers count them. REF_PATH is the folder below ServerPath and REF_FILE the file name,
''' as the other document inserts write them. With AttRecId 0 every attached document is listed
''' and nothing can be attached.
''' </summary>
Public Class frmAttachments

    Private Sub frmAttachments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Attaching needs both a record number above zero and a kind; anything else switches to
        ' the read-only list of every document.
        If AttRecId > 0 And AttCode <> "" Then
            lblRecord.Text = "Documents attached to " & AttCode & " " & AttRecId
            btnAttach.Enabled = True
        Else
            lblRecord.Text = "All attached documents"
            btnAttach.Enabled = False
        End If
        ' The type list is filled before the grid, whose binding leaves Open and Remove disabled.
        GetDocumentTypes()
        GetAttachments()
    End Sub

    ''' <summary>
    ''' PART documents hang off PART_ID, every other kind off REC_ID.
    ''' </summary>
    Private Function RecordColumn() As String
        If AttCode = "PART" Then Return "PART_ID" Else Return "REC_ID"
    End Function

    Private Sub GetAttachments()
        Dim SQL As String
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As OleDbDataAdapter
        Dim dt As New DataTable
        ' OleDb parameters are positional, so the two AddWithValue calls must stay in the order of
        ' the ? marks: the kind first, then the record number.
        If AttRecId > 0 And AttCode <> "" Then
            SQL = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES, ATTCODE FROM REFERENCE_TABLE " &
                  " WHERE ATTCODE=? AND " & RecordColumn() & "=? ORDER BY REF_FILE"
            da = New OleDbDataAdapter(SQL, cn)
            da.SelectCommand.Parameters.AddWithValue("?", AttCode)
            da.SelectCommand.Parameters.AddWithValue("?", AttRecId)
        Else
            ' In list mode the rows are grouped by the kind they hang off, then ordered by file
            ' name.
            SQL = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES, ATTCODE FROM REFERENCE_TABLE " &
                  " WHERE REF_TYPE='DOCUMENT' ORDER BY ATTCODE, REF_FILE"
            da = New OleDbDataAdapter(SQL, cn)
        End If
        da.Fill(dt)
        cn.Close()
        cn.Dispose()

        ' After binding, the grid's columns take the query's column names, which these lines and
        ' the Open and Remove handlers look up by name.
        dgvAttachments.DataSource = dt
        With dgvAttachments
            .Columns("ID").Visible = False
            .Columns("REF_PATH").Visible = False
            .Columns("REF_FILE").HeaderText = "Document"
            .Columns("DOC_TYPE").HeaderText = "Type"
            .Columns("NOTES").HeaderText = "Notes"
            .Columns("ATTCODE").HeaderText = "Attached To"
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        End With
        ' Selection is cleared after every rebind so nothing starts selected; a later pick
        ' re-enables Open and Remove through SelectionChanged.
        dgvAttachments.ClearSelection()
        btnOpen.Enabled = False
        btnRemove.Enabled = False
    End Sub

    Private Sub GetDocumentTypes()
        cboDocumentType.Items.Clear()
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        ' Types come from those already stored, with blank and null ones skipped; whatever text is
        ' in the box is saved, and the list is rebuilt after each insert, so a newly typed type
        ' appears afterwards.
        Dim da As New OleDbDataAdapter("SELECT DISTINCT(DOC_TYPE) FROM REFERENCE_TABLE WHERE REF_TYPE='DOCUMENT'", cn)
        Dim dt As New DataTable
        da.Fill(dt)
        For i As Integer = 0 To dt.Rows.Count - 1
            If dt.Rows(i).Item(0) & "" <> "" Then cboDocumentType.Items.Add(dt.Rows(i).Item(0) & "")
        Next
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub dgvAttachments_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAttachments.SelectionChanged
        btnOpen.Enabled = dgvAttachments.SelectedRows.Count > 0
        btnRemove.Enabled = dgvAttachments.SelectedRows.Count > 0
    End Sub

    Private Sub btnAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttach.Click
        ' ServerPath ends with "\"; the dialog gives the file name with this system's separator.
        Dim Server As String = ServerPath.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
        ofdAttach.InitialDirectory = Server
        ofdAttach.FileName = ""
        If ofdAttach.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Filename As String = ofdAttach.FileName

        ' Only the part after ServerPath is stored, and ServerPath is put in front again to open
        ' the document, so the file must be under ServerPath.
        If InStr(Filename, Server) = 0 Then
            MsgBox("The attached document file path must include '" & ServerPath & "'", MsgBoxStyle.Exclamation, "Attached Documents")
            Exit Sub
        End If
        ' Example: with Server "X:\Shared\" and the file "X:\Shared\QA\certs\c1.pdf", RefFile is
        ' "c1.pdf" and RefPath is "QA\certs\", the folder with its trailing separator.
        Dim RefFile As String = System.IO.Path.GetFileName(Filename)
        Dim RefPath As String = Replace(Filename, Server, "")
        RefPath = Microsoft.VisualBasic.Left(RefPath, Len(RefPath) - Len(RefFile))

        ' The column name joined into the SQL comes only from RecordColumn's two fixed names; the
        ' values go as parameters in the order of the ? marks.
        Dim SQL As String = "INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, NOTES, " & RecordColumn() & ", ATTCODE) " &
                            " VALUES ('DOCUMENT', ?, ?, ?, ?, ?, ?)"
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As New OleDbDataAdapter(SQL, cn)
        Dim dt As New DataTable
        da.SelectCommand.Parameters.AddWithValue("?", RefFile)
        da.SelectCommand.Parameters.AddWithValue("?", RefPath)
        da.SelectCommand.Parameters.AddWithValue("?", cboDocumentType.Text)
        da.SelectCommand.Parameters.AddWithValue("?", txtDocumentNotes.Text)
        da.SelectCommand.Parameters.AddWithValue("?", AttRecId)
        da.SelectCommand.Parameters.AddWithValue("?", AttCode)
        ' The INSERT is the adapter's select command, so Fill runs it; it returns no rows, and
        ' Update then finds no changed rows to send.
        da.Fill(dt)
        da.Update(dt)
        cn.Close()
        cn.Dispose()

        ' Notes are cleared after each insert, but the type stays, so several documents of one
        ' type can be attached in a row.
        txtDocumentNotes.Text = ""
        GetDocumentTypes()
        GetAttachments()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If dgvAttachments.SelectedRows.Count = 0 Then Exit Sub
        Dim Row As DataGridViewRow = dgvAttachments.SelectedRows(0)
        ' The full path is rebuilt as ServerPath, then REF_PATH, then REF_FILE, reversing the
        ' split made when the document was attached; Process.Start opens it with the program
        ' associated with the file.
        Dim DocumentToOpen As String = ServerPath & Row.Cells("REF_PATH").Value & Row.Cells("REF_FILE").Value
        Try
            Process.Start(DocumentToOpen)
        Catch ex As Exception
            MsgBox("Can't find this document " & DocumentToOpen & vbCrLf & " Make sure it exists at the location shown.", MsgBoxStyle.Exclamation, "Attached Document")
        End Try
    End Sub

    Private Sub dgvAttachments_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAttachments.CellDoubleClick
        ' Row index -1 is the header, so double-clicks there are ignored; on a data row it acts as
        ' Open on the first selected row.
        If e.RowIndex >= 0 Then btnOpen_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Removes the attachment record only; the file itself stays where it is.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If dgvAttachments.SelectedRows.Count = 0 Then Exit Sub
        Dim Row As DataGridViewRow = dgvAttachments.SelectedRows(0)
        ' Only a Yes answer goes on to the delete.
        If MsgBox("Remove " & Row.Cells("REF_FILE").Value & " from the attached documents?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attached Documents") = MsgBoxResult.No Then Exit Sub

        Dim cn As New OleDbConnection(ValdaviaDBCS)
        ' The DELETE runs through Fill, the same way as the INSERT, and is keyed on the hidden ID
        ' column of the selected row.
        Dim da As New OleDbDataAdapter("DELETE FROM REFERENCE_TABLE WHERE ID=?", cn)
        Dim dt As New DataTable
        da.SelectCommand.Parameters.AddWithValue("?", Row.Cells("ID").Value)
        da.Fill(dt)
        da.Update(dt)
        cn.Close()
        cn.Dispose()
        ' Only the grid is reloaded, so a type whose last document was removed stays in the type
        ' list until the form loads again.
        GetAttachments()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
