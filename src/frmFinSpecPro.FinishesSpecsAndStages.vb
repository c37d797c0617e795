' Edits finishes, their specifications and the ordered process stages linked to either one.
' Selecting a specification or stage row loads it into the editor fields and sets shared keys
' (SpecID, SpecRecID, LinkID, alongside FinishRecID). The add, update and delete handlers later
' build their SQL from those keys. ProcessMode decides whether the stage routines work on the
' finish stage list or the specification stage list. A stage is a LINK_TABLE row joining a finish
' or specification REC_ID (REC1_ID) to a process REC_ID (REC2_ID) at a position. New finish and
' specification keys are one above the table's current maximum REC_ID, and the Reset routines
' return the editors to their Add state.
Imports System.Data.OleDb
Imports System.Data.Common
Imports ObmeRen.modValdavia

Partial Public Class frmFinSpecPro
    Inherits Form

    ''' <summary>
    ''' Writes a usage summary into lblFinishInfo and allows deletion only for an unused finish. For
    ''' example, 2 jobs and 0 quotes give FUseCount 2, so the delete button is disabled; 0 and 0
    ''' enable it.
    ''' </summary>
    Private Sub GetFinishInfo()
        Dim FSpecCount As Long = 0
        Dim FJobCount As Long = 0
        Dim FQuoteCount As Long = 0
        Dim FUseCount As Long = 0
        lblFinishInfo.Text = "Has " & FinSpecCount & " specifications."
        ' Get a count of the jobs using this finish
        SQL = "SELECT COUNT(ID) FROM JOBS WHERE FINISH_ID=" & FinishRecID
        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        OLEDBConn.ConnectionString = ValdaviaDBCS

        Dim da2 As OleDbDataAdapter
        da2 = New OleDbDataAdapter(SQL, OLEDBConn)
        da2.Fill(dt)
        ' COUNT always returns one row, so Rows(0) is present even when no job uses the finish.
        FJobCount = dt.Rows(0)(0)
        FUseCount = FJobCount
        ' The same table is reused for the quote count, so its rows are cleared first to make
        ' Rows(0) the second count.
        dt.Clear()
        'Get a count off all quotes using this finish
        SQL = "SELECT COUNT(ID) FROM PRICE_BOOK WHERE PRICE_TYPE='QUOTE' AND FINISH_ID=" & FinishRecID
        lblFinishInfo.Text &= " Used in " & FJobCount & " jobs "
        Dim da3 As OleDbDataAdapter
        da3 = New OleDbDataAdapter(SQL, OLEDBConn)
        da3.Fill(dt)
        FQuoteCount = dt.Rows(0)(0)
        FUseCount += FQuoteCount
        lblFinishInfo.Text &= "and " & FQuoteCount & " quotations."
        'When finish is not used
        ' we can delete it
        If FUseCount > 0 Then
            btnDeleteFinish.Enabled = False
        Else
            btnDeleteFinish.Enabled = True
        End If
        OLEDBConn.Close()
        OLEDBConn.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the chosen specification, switches the stage routines to specification mode and
    ''' refreshes its stages and attachment button. An empty grid or a row with a null first cell
    ''' leaves everything unchanged.
    ''' </summary>
    Private Sub SpecificationSelected()
        If dgvSpecification.Rows.Count = 0 Then Exit Sub
        If dgvSpecification.CurrentRow.Cells(0).Value IsNot DBNull.Value Then
            SpecID = dgvSpecification.CurrentRow.Cells(0).Value
            ' The fourth cell holds the specification's REC_ID, which LINK_TABLE and the stage
            ' queries key on; the first cell holds the ID used below and for attachments.
            SpecRecID = dgvSpecification.CurrentRow.Cells(3).Value
            SQL = "SELECT ID, SPECIFICATION, NOTES, REC_ID, FREEFORM FROM SPECIFICATIONS WHERE ID=" & SpecID
            Dim OLEDBConn As New OleDbConnection
            Dim dt As New DataTable
            OLEDBConn.ConnectionString = ValdaviaDBCS
            Dim da2 As OleDbDataAdapter
            da2 = New OleDbDataAdapter(SQL, OLEDBConn)
            ' When no row has this ID, Rows(0) raises an exception.
            da2.Fill(dt)
            ' Appending "" turns a null column into empty text, so the text boxes accept it.
            txtSpecification.Text = dt.Rows(0).Item(1) & ""
            txtSpecificationNotes.Text = dt.Rows(0).Item(2) & ""
            txtSpecFreeform.Text = dt.Rows(0).Item(4) & ""
            OLEDBConn.Close()
            OLEDBConn.Dispose()
            ' ProcessMode must be set before GetProcesses, which picks its query and grid from it.
            ProcessMode = "SPECIFICATION"
            GetProcesses()
            btnAddUpdateSpecification.Enabled = True
            btnAddSpecProcesses.Enabled = True
            btnAddUpdateSpecification.Text = "Update"
            ' Only one stage panel is shown at a time; the specification panel's visibility is
            ' decided inside GetProcesses.
            pnlFinishProcesses.Visible = False
            GetRecordAttachments()
        End If
    End Sub
    ''' <summary>
    ''' Fills the stage grid for the current ProcessMode, joined to PROCESSES and ordered by POS. A
    ''' mode other than FINISH or SPECIFICATION loads nothing.
    ''' </summary>
    Private Sub GetProcesses()
        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        ' A reloaded stage list has no stage selected, so a stage of the other list is not updated.
        LinkID = 0

        Select Case ProcessMode
            Case "FINISH"
                SQL = "SELECT L.ID, L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, L.REC2_ID, P.FREEFORM" _
                       & " FROM PROCESSES P, LINK_TABLE L " _
                       & " WHERE L.LINK_TYPE='" & ProcessMode & "' AND L.REC2_ID=P.REC_ID" _
                       & " AND L.REC1_ID=" & FinishRecID _
                       & " ORDER BY L.POS"
                OLEDBConn.ConnectionString = ValdaviaDBCS
                Dim da2 As OleDbDataAdapter
                da2 = New OleDbDataAdapter(SQL, OLEDBConn)
                da2.Fill(dt)
                ' The panel opens only when the finish has stages and the show checkbox is ticked,
                ' so an empty list keeps the panel closed.
                If dt.Rows.Count > 0 And chkShowFinPro.Checked Then
                    pnlFinishProcesses.Visible = True
                Else
                    pnlFinishProcesses.Visible = False
                End If
                dgvFinishProcesses.DataSource = dt
                OLEDBConn.Close()
                OLEDBConn.Dispose()
                ' Column indexes follow the SELECT order: ID, POS, PROCESS_NAME, PROCESS_NOTES,
                ' NOTES, REC2_ID, FREEFORM. Reordering the query would hide or resize the wrong
                ' columns.
                dgvFinishProcesses.Columns(0).Visible = False
                dgvFinishProcesses.Columns(1).Width = 50
                dgvFinishProcesses.Columns(2).Width = 300
                dgvFinishProcesses.Columns(3).Visible = False
                dgvFinishProcesses.Columns(4).Visible = False
                dgvFinishProcesses.Columns(5).Visible = False
                dgvFinishProcesses.Columns(6).Width = 1000

            Case "SPECIFICATION"

                ' This query has no REC2_ID column, so its indexes differ from the finish query
                ' from the fifth column on.
                SQL = "SELECT L.ID, L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.FREEFORM" _
                        & " FROM PROCESSES P, LINK_TABLE L " _
                        & " WHERE L.LINK_TYPE='" & ProcessMode & "' AND L.REC2_ID=P.REC_ID" _
                        & " AND L.REC1_ID=" & SpecRecID _
                        & " ORDER BY L.POS"
                OLEDBConn.ConnectionString = ValdaviaDBCS
                Dim da2 As OleDbDataAdapter
                da2 = New OleDbDataAdapter(SQL, OLEDBConn)
                da2.Fill(dt)
                If dt.Rows.Count > 0 And chkShowSpecPro.Checked Then
                    pnlSpecificationProcesses.Visible = True
                Else
                    pnlSpecificationProcesses.Visible = False
                End If

                dgvSpecificationProcesses.DataSource = dt
                OLEDBConn.Close()
                OLEDBConn.Dispose()
                dgvSpecificationProcesses.Columns(0).Visible = False
                dgvSpecificationProcesses.Columns(1).Width = 50
                dgvSpecificationProcesses.Columns(2).Width = 300
                dgvSpecificationProcesses.Columns(3).Width = 300
        End Select
    End Sub
    ''' <summary>
    ''' Sets FinishRecID to one above the largest REC_ID in FINISH. For example, a maximum of 41
    ''' gives 42, and an empty table (MAX is null) gives 1.
    ''' </summary>
    Private Sub GetNextFinishRecID()
        SQL = "SELECT MAX(REC_ID) FROM FINISH"
        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        OLEDBConn.ConnectionString = ValdaviaDBCS
        Dim da2 As OleDbDataAdapter
        da2 = New OleDbDataAdapter(SQL, OLEDBConn)
        da2.Fill(dt)
        If dt.Rows(0).Item(0) Is DBNull.Value Then
            LastFinishRecID = 0
        ElseIf dt.Rows.Count > 0 Then
            LastFinishRecID = dt.Rows(0).Item(0)
        Else
            LastFinishRecID = 0
        End If
        OLEDBConn.Close()
        OLEDBConn.Dispose()
        FinishRecID = LastFinishRecID + 1
    End Sub
    ''' <summary>
    ''' Clicking cell content also enables duplication, which a plain grid click does not.
    ''' </summary>
    Private Sub dgvFinishes_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFinishes.CellContentClick
        FinishSelected()
        btnDuplicateFinish.Enabled = True
    End Sub

    ''' <summary>
    ''' Inserts a new finish when none is loaded, otherwise updates the loaded one. The result is
    ''' then either handed back to the calling order or quotation form, or the lists are refreshed.
    ''' </summary>
    Private Sub btnAddUpdateFinish_Click(sender As Object, e As EventArgs) Handles btnAddUpdateFinish.Click

        ReplaceIllegalChar(tabFinishes)
        Dim rohs As Integer = 0
        If chkRoHS.Checked Then
            rohs = 1
        Else
            rohs = 0
        End If
        ' A finish is saved as PROCESS unless the frozen checkbox marks it FROZEN PROCESS.
        FinishType = "PROCESS"
        If chkFrozenProcess.Checked Then
            FinishType = "FROZEN PROCESS"
        End If
        If txtFinish.Text = "" Then
            MsgBox("You need to have a finish code or name to add or update a finish.", vbOKOnly + vbExclamation, "Finish")
            Exit Sub
        End If
        ' The text [NONE] with no loaded record does not insert; it goes to the UPDATE branch,
        ' which then targets REC_ID 0.
        If (FinishRecID = 0) And (txtFinish.Text <> "[NONE]") Then
            ' The new key is fetched before the INSERT text is built, because FinishRecID is
            ' concatenated into it.
            GetNextFinishRecID()
            btnAddFinProcesses.Enabled = True
            SQL = "INSERT INTO FINISH (FINISH, FINISH_DESC, NOTES, REC_ID, FINISH_TYPE, FREEFORM, ROHS) " _
                & " VALUES (?, ?, ?, " _
                & FinishRecID & ", ?, ?, " & rohs & ")"

        Else
            ' Both statements use the same order of ? markers (finish, description, notes, type,
            ' freeform), so one parameter list serves either branch.
            SQL = "UPDATE FINISH SET FINISH=?, FINISH_DESC=?, " _
                & "NOTES=?, FINISH_TYPE=?, " _
                & "FREEFORM=?, ROHS=" & rohs & " " _
                & "WHERE REC_ID=" & FinishRecID
        End If

        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        OLEDBConn.ConnectionString = ValdaviaDBCS
        Dim da1 As OleDbDataAdapter
        da1 = New OleDbDataAdapter(SQL, OLEDBConn)
        ' OleDb binds ? markers by position, not by these names, so the order of the AddWithValue
        ' calls must match the SQL.
        da1.SelectCommand.Parameters.AddWithValue("@FINISH", txtFinish.Text)
        da1.SelectCommand.Parameters.AddWithValue("@FINISH_DESC", txtFinishDesc.Text)
        da1.SelectCommand.Parameters.AddWithValue("@NOTES", txtFinishNotes.Text)
        da1.SelectCommand.Parameters.AddWithValue("@FINISH_TYPE", FinishType)
        da1.SelectCommand.Parameters.AddWithValue("@FREEFORM", txtFinishFreeForm.Text)
        ' Fill executes the statement through the select command, and that is where the insert or
        ' update happens.
        da1.Fill(dt)
        da1.Update(dt)
        OLEDBConn.Close()
        OLEDBConn.Dispose()

        ' When opened to pick a finish for an order, the code and description are copied into that
        ' form, the flag is cleared and this form closes without refreshing its own lists.
        If AddFinishTo = "ORDERS" Then
            frmOrderProcessing.txtFinish.Text = txtFinish.Text & " " & txtFinishDesc.Text
            frmOrderProcessing.btnAddSpecification.Enabled = True
            AddFinishTo = ""
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If

        If AddFinishTo = "QUOTATION" Then
            frmQuotation.txtFinish.Text = txtFinish.Text & " " & txtFinishDesc.Text
            frmQuotation.btnAddSpecification.Enabled = True
            AddFinishTo = ""
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If

        RefreshFinishes()
        btnAddFinProcesses.Enabled = True
        RefreshFreeforms()
    End Sub
    ''' <summary>
    ''' Returns the finish editor to Add mode with no finish loaded. It then also resets the
    ''' specification editor, since a specification needs a finish.
    ''' </summary>
    Private Sub ResetFinish()
        btnDeleteFinish.Enabled = False
        btnAddUpdateFinish.Text = "Add"
        btnAddUpdateSpecification.Enabled = False
        FinishRecID = 0
        FinishID = 0
        txtFinish.Text = ""
        txtFinishDesc.Text = ""
        txtFinishFreeForm.Text = ""
        txtFinishNotes.Text = ""
        dgvFinishProcesses.DataSource = Nothing
        dgvSpecification.DataSource = Nothing
        pnlFinishProcesses.Visible = False
        btnAddFinProcesses.Enabled = False
        txtFinishName.Text = ""
        lblFinishInfo.Text = ""
        ResetSpecification()
        chkFrozenProcess.Checked = False
        btnDuplicateFinish.Enabled = False
        chkRoHS.Checked = False
    End Sub
    ''' <summary>
    ''' Clears the specification editor and the attachment state, so the Attachments button stays
    ''' disabled until a saved specification is selected.
    ''' </summary>
    Private Sub ResetSpecification()
        btnAddUpdateSpecification.Text = "Add"
        SpecRecID = 0
        SpecID = 0
        txtSpecification.Text = ""
        txtSpecificationNotes.Text = ""
        txtSpecFreeform.Text = ""
        dgvSpecificationProcesses.DataSource = Nothing
        pnlSpecificationProcesses.Visible = False
        btnAddSpecProcesses.Enabled = False
        AttRecId = 0
        AttCode = ""
        btnAttachments.Text = "Attachments (0)"
        btnAttachments.Enabled = False

    End Sub
    ''' <summary>
    ''' Clears the process editor back to Add mode and hides the subcontractor combo until the
    ''' subcontract checkbox is ticked again.
    ''' </summary>
    Private Sub ResetProcesses()
        btnAddUpdateProcess.Enabled = True
        ProcessRecID = 0
        btnAddUpdateProcess.Text = "Add"
        txtProcessName.Text = ""
        txtProcessNotes.Text = ""
        txtProNotes.Text = ""
        cboProcessType.Text = ""
        txtProFreeform.Text = ""
        btnDeleteProcess.Enabled = False
        chkSubCon.Checked = False
        cboSubCon.Visible = False
        cboSubCon.Text = ""
    End Sub
    Private Sub dgvFinishes_Click(sender As Object, e As EventArgs) Handles dgvFinishes.Click
        FinishSelected()
    End Sub

    Private Sub btnResetFinish_Click(sender As Object, e As EventArgs) Handles btnResetFinish.Click
        ResetFinish()
    End Sub

    ''' <summary>
    ''' Only opens the stage panel; no stage is saved until btnAddEditFinProcess is used.
    ''' </summary>
    Private Sub btnAddFinProcesses_Click(sender As Object, e As EventArgs) Handles btnAddFinProcesses.Click
        pnlFinishProcesses.Visible = True
        lblBuildFinish.Text = "Build finish operations / process stages for: " & txtFinish.Text
    End Sub

    ''' <summary>
    ''' Silently ignores clicks when no finish is loaded or no process is named. Val gives 0 for
    ''' "000", blank or non-numeric text, so a position must be typed before saving.
    ''' </summary>
    Private Sub btnAddEditFinProcess_Click(sender As Object, e As EventArgs) Handles btnAddEditFinProcess.Click
        ReplaceIllegalChar(pnlFinishProcesses)
        If FinishRecID = 0 Then Exit Sub
        If cboFinProcess.Text = "" Then
            Exit Sub
        Else
            If Val(txtFinPos.Text) = 0 Then
                MsgBox("You need to have a valid process position value in the list. Must be above 0.",
                       vbOKOnly + vbExclamation, "Position Value")
                txtFinPos.Focus()
                Exit Sub
            Else
                ' AddUpdateProcessStage branches on ProcessMode, not on which button was pressed,
                ' so the mode must already be FINISH here.
                AddUpdateProcessStage()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked stage into the editor for the current mode and keeps its LINK_TABLE ID in
    ''' LinkID, which turns the next save into an update and enables deletion. Any mode other than
    ''' FINISH is treated as specification.
    ''' </summary>
    Private Sub ProcessStageSelected()
        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable

        OLEDBConn.ConnectionString = ValdaviaDBCS
        ' The statement ends at REC1_ID= on purpose; each branch appends its owner key and the
        ' LINK_TABLE ID.
        SQL = "SELECT  L.ID, P.PROCESS_NAME, L.POS" _
              & " FROM PROCESSES P, LINK_TABLE L " _
              & " WHERE L.REC2_ID=P.REC_ID AND L.REC1_ID="

        If ProcessMode = "FINISH" Then
            pnlSpecificationProcesses.Visible = False
            If dgvFinishProcesses.Rows.Count = 0 Then Exit Sub
            If dgvFinishProcesses.CurrentRow.Cells(0).Value IsNot DBNull.Value Then
                LinkID = dgvFinishProcesses.CurrentRow.Cells(0).Value
                ' Filtering on both the owner and the link ID means a LinkID from the other list
                ' returns no row.
                SQL &= FinishRecID & " AND L.ID=" & LinkID
                Dim da3 As OleDbDataAdapter
                da3 = New OleDbDataAdapter(SQL, OLEDBConn)
                da3.Fill(dt)
                cboFinProcess.Text = dt.Rows(0).Item(1) & ""
                txtFinPos.Text = dt.Rows(0).Item(2)
                OLEDBConn.Close()
                OLEDBConn.Dispose()
                btnAddEditFinProcess.Enabled = True
                btnAddEditFinProcess.Text = "Update"
                Exit Sub
            End If
        Else
            pnlFinishProcesses.Visible = False
            If dgvSpecificationProcesses.Rows.Count = 0 Then Exit Sub
            If dgvSpecificationProcesses.CurrentRow.Cells(0).Value IsNot DBNull.Value Then
                LinkID = dgvSpecificationProcesses.CurrentRow.Cells(0).Value
                SQL &= SpecRecID & " AND L.ID=" & LinkID
                Dim da3 As OleDbDataAdapter
                da3 = New OleDbDataAdapter(SQL, OLEDBConn)
                da3.Fill(dt)
                cboSpecProcess.Text = dt.Rows(0).Item(1) & ""
                txtSpecPos.Text = dt.Rows(0).Item(2)
                OLEDBConn.Close()
                OLEDBConn.Dispose()
                btnAddUpdateSpecProcess.Enabled = True
                btnAddUpdateSpecProcess.Text = "Update"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up the process REC_ID by exact name from the combo of the current mode. ProRecID is 0
    ''' when no process has that name, and the first returned row wins when several do.
    ''' </summary>
    Private Sub GetProcessRecID()
        Dim procName As String = ""
        SQL = "SELECT REC_ID FROM PROCESSES WHERE PROCESS_NAME=?"
        Select Case ProcessMode
            Case "FINISH"
                procName = cboFinProcess.Text
            Case "SPECIFICATION"
                procName = cboSpecProcess.Text
        End Select
        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        OLEDBConn.ConnectionString = ValdaviaDBCS
        Dim da2 As OleDbDataAdapter
        da2 = New OleDbDataAdapter(SQL, OLEDBConn)
        da2.SelectCommand.Parameters.AddWithValue("@PROCESS_NAME", procName)
        da2.Fill(dt)
        If dt.Rows.Count > 0 Then
            ProRecID = dt.Rows(0).Item(0)
        Else
            ProRecID = 0
        End If
        OLEDBConn.Close()
        OLEDBConn.Dispose()
    End Sub
    ''' <summary>
    ''' Resolves the process, then inserts a new stage row or updates the selected one. It reloads
    ''' the list and resets the editor for the current mode.
    ''' </summary>
    Private Sub AddUpdateProcessStage()
        Dim linkPos As Single
        Dim linkRecid As Integer
        GetProcessRecID()
        ' An unknown name clears both process combos, not only the one for the current mode.
        If ProRecID = 0 Then
            MsgBox("Can't recognise process. You will need to add this process before including it.", vbOKOnly + vbExclamation, "Process stage")
            cboFinProcess.Text = ""
            cboSpecProcess.Text = ""
            Exit Sub
        End If
        Select Case ProcessMode
            Case "FINISH"
                linkPos = Val(txtFinPos.Text)
                linkRecid = FinishRecID
            Case "SPECIFICATION"
                linkPos = Val(txtSpecPos.Text)
                linkRecid = SpecRecID
        End Select
        ' LinkID 0 means no stage is selected. For example, finish REC_ID 7, process REC_ID 12 and
        ' position 3 produce VALUES('FINISH', 7, 12, 3).
        If LinkID = 0 Then
            SQL = "INSERT INTO LINK_TABLE(LINK_TYPE, REC1_ID, REC2_ID, POS)" _
                & " VALUES('" & ProcessMode & "', " & linkRecid & ", " & ProRecID & ", " & linkPos & ")"
        Else
            ' An update keeps REC1_ID, so a stage cannot be moved to another finish or
            ' specification this way.
            SQL = "UPDATE LINK_TABLE SET LINK_TYPE='" & ProcessMode & "', REC2_ID=" & ProRecID & ", POS=" _
                & linkPos & " WHERE ID=" & LinkID
        End If
        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        OLEDBConn.ConnectionString = ValdaviaDBCS
        Dim da2 As OleDbDataAdapter
        da2 = New OleDbDataAdapter(SQL, OLEDBConn)
        da2.Fill(dt)
        da2.Update(dt)
        OLEDBConn.Close()
        OLEDBConn.Dispose()
        ' GetProcesses already sets LinkID to 0; the resets below also put "000" into the position
        ' box, which the add handlers reject until it is changed.
        GetProcesses()
        Select Case ProcessMode
            Case "FINISH"
                cboFinProcess.Text = ""
                txtFinPos.Text = "000"
                LinkID = 0
                btnAddEditFinProcess.Enabled = True
                btnAddEditFinProcess.Text = "Add"
            Case "SPECIFICATION"
                cboSpecProcess.Text = ""
                txtSpecPos.Text = "000"
                LinkID = 0
                btnAddUpdateSpecProcess.Enabled = True
                btnAddUpdateSpecProcess.Text = "Add"
        End Select
    End Sub

    Private Sub dgvFinishProcesses_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFinishProcesses.CellContentClick
        ProcessStageSelected()
    End Sub

    Private Sub dgvFinishProcesses_Click(sender As Object, e As EventArgs) Handles dgvFinishProcesses.Click
        ProcessStageSelected()
    End Sub

    ''' <summary>
    ''' Removes only the selected LINK_TABLE row; the process itself stays in PROCESSES. Answering
    ''' No or having no stage selected leaves the data unchanged.
    ''' </summary>
    Private Sub btnDelFinPro_Click(sender As Object, e As EventArgs) Handles btnDelFinPro.Click
        If LinkID = 0 Then Exit Sub
        If MsgBox("Are you sure you want to delete this process operation from the finish?", vbYesNo + vbQuestion, "Delete Process") = vbNo Then Exit Sub
        SQL = "DELETE FROM LINK_TABLE WHERE ID=" & LinkID
        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        OLEDBConn.ConnectionString = ValdaviaDBCS
        Dim da2 As OleDbDataAdapter
        da2 = New OleDbDataAdapter(SQL, OLEDBConn)
        da2.Fill(dt)
        da2.Update(dt)
        OLEDBConn.Close()
        OLEDBConn.Dispose()
        GetProcesses()
        cboFinProcess.Text = ""
        txtFinPos.Text = "000"
        LinkID = 0
        btnAddEditFinProcess.Enabled = True
        btnAddEditFinProcess.Text = "Add"
    End Sub
    ''' <summary>
    ''' Mirrors the finish stage handler but requires a saved specification (SpecRecID not 0) and
    ''' checks txtSpecPos.
    ''' </summary>
    Private Sub btnAddUpdateSpecProcess_Click(sender As Object, e As EventArgs) Handles btnAddUpdateSpecProcess.Click
        ReplaceIllegalChar(pnlSpecificationProcesses)
        If SpecRecID = 0 Then Exit Sub
        If cboSpecProcess.Text = "" Then
            Exit Sub
        Else
            If Val(txtSpecPos.Text) = 0 Then
                MsgBox("You need to have a valid process position value in the list. Must be above 0.",
                       vbOKOnly + vbExclamation, "Position Value")
                txtSpecPos.Focus()
                Exit Sub
            Else
                AddUpdateProcessStage()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets SpecRecID to one above the largest REC_ID in SPECIFICATIONS, giving 1 for an empty
    ''' table.
    ''' </summary>
    Private Sub GetNextSpecRecID()
        SQL = "SELECT MAX(REC_ID) FROM SPECIFICATIONS"
        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        OLEDBConn.ConnectionString = ValdaviaDBCS
        Dim da2 As OleDbDataAdapter
        da2 = New OleDbDataAdapter(SQL, OLEDBConn)
        da2.Fill(dt)
        If dt.Rows(0).Item(0) Is DBNull.Value Then
            LastSpecRecID = 0
        ElseIf dt.Rows.Count > 0 Then
            LastSpecRecID = dt.Rows(0).Item(0)
        Else
            LastSpecRecID = 0
        End If
        OLEDBConn.Close()
        OLEDBConn.Dispose()
        SpecRecID = LastSpecRecID + 1
    End Sub
    ''' <summary>
    ''' A specification must belong to a finish, so nothing is saved until a finish is loaded or
    ''' added.
    ''' </summary>
    Private Sub btnAddUpdateSpecification_Click(sender As Object, e As EventArgs) Handles btnAddUpdateSpecification.Click
        If FinishRecID = 0 Then
            MsgBox("Can not recognise finish to link specification. Please add finish or select from existing finishes.",
                   vbOKOnly + vbExclamation, "Finish Specification")
            Exit Sub
        End If
        ReplaceIllegalChar(tabSpecifications)

        If txtSpecification.Text = "" Then
            MsgBox("You need to have a specification name to add or update a specification.",
                   vbOKOnly + vbExclamation, "Specification")
            txtSpecification.Focus()
            Exit Sub
        End If

        ' A new specification is tied to the loaded finish through FINISH_ID. An update leaves
        ' FINISH_ID alone, so editing never moves a specification to another finish.
        If SpecRecID = 0 Then
            GetNextSpecRecID()
            btnAddSpecProcesses.Enabled = True
            SQL = "INSERT INTO SPECIFICATIONS (SPECIFICATION, NOTES, FINISH_ID, REC_ID, FREEFORM) " _
                   & " VALUES (?, " _
                   & "?, " & FinishRecID & ", " & SpecRecID & ", ?)"
        Else
            SQL = "UPDATE SPECIFICATIONS SET SPECIFICATION=?, NOTES=" _
                & "?, FREEFORM=?" _
                & " WHERE REC_ID=" & SpecRecID
        End If

        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        OLEDBConn.ConnectionString = ValdaviaDBCS
        Dim da1 As OleDbDataAdapter
        da1 = New OleDbDataAdapter(SQL, OLEDBConn)
        ' The parameter order (specification, notes, freeform) matches the ? markers in both
        ' statements.
        da1.SelectCommand.Parameters.AddWithValue("@SPECIFICATION", txtSpecification.Text)
        da1.SelectCommand.Parameters.AddWithValue("@NOTES", txtSpecificationNotes.Text)
        da1.SelectCommand.Parameters.AddWithValue("@FREEFORM", txtSpecFreeform.Text)
        da1.Fill(dt)
        da1.Update(dt)
        OLEDBConn.Close()
        OLEDBConn.Dispose()

        ' Returns the name and notes to the order form and closes. The quotation branch below
        ' returns only the name.
        If AddSpecTo = "ORDERS" Then
            frmOrderProcessing.txtSpecification.Text = txtSpecification.Text
            frmOrderProcessing.txtSpecNotes.Text = txtSpecificationNotes.Text
            AddSpecTo = ""
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If

        If AddSpecTo = "QUOTATION" Then
            frmQuotation.txtSpecification.Text = txtSpecification.Text
            AddSpecTo = ""
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If

        GetRecordAttachments()
        RefreshSpecifications()
        RefreshFreeforms()
    End Sub
    ''' <summary>
    ''' Attachments are keyed by the specification's ID column (SpecID), not its REC_ID. With no ID,
    ''' the Attachments button is disabled.
    ''' </summary>
    Private Sub GetRecordAttachments()
        AttRecId = 0
        AttRecId = SpecID
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If
        GetRecIDAttached()
    End Sub
    ''' <summary>
    ''' Converts the current SpecRecID to that specification's ID, raising an exception when no row
    ''' matches. Adding 0 makes the assigned value numeric.
    ''' </summary>
    Private Sub GetAttRecId()
        Dim OLEDBConn As New OleDbConnection
        Dim dt As New DataTable
        OLEDBConn.ConnectionString = ValdaviaDBCS
        Dim da2 As OleDbDataAdapter
        SQL = "SELECT ID FROM SPECIFICATIONS WHERE REC_ID=" & SpecRecID
        da2 = New OleDbDataAdapter(SQL, OLEDBConn)
        da2.Fill(dt)
        da2.Update(dt)
        AttRecId = 0 + dt.Rows(0)(0)
        OLEDBConn.Close()
        OLEDBConn.Dispose()
    End Sub
End Class
