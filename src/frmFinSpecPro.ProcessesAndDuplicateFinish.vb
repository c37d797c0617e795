' Maintains finishing processes, the links that join processes to finishes and specifications, and
' finish duplication for this form, using short-lived OleDb connections built from ValdaviaDBCS.
' Statements are placed in the shared SQL field and run through a data adapter's Fill, so each
' call overwrites SQL and must set it just before use. Records carry two keys: ID deletes the row
' itself, and REC_ID (held in FinishRecID or ProcessRecID) joins rows through LINK_TABLE, where
' finish links store the finish in REC1_ID and the process in REC2_ID. Duplicating a finish needs
' a fresh FinishRecID before the FINISH insert and before InsertProcesses copies the links. In the
' dgvProcess editor, GetProcess loads all processes, FillLinkedProcesses marks the ones linked to
' the current finish, and btnUpdateProcess writes the differences back.
Imports ADODB
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmFinSpecPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts the SPECIFICATION reference rows whose REC_ID equals AttRecId and shows the total in
    ''' the button caption; for example, three matching rows give "Attachments (3)". COUNT always
    ''' returns exactly one row, so Rows(0) exists and holds 0 when nothing is attached.
    ''' </summary>
    Private Sub GetRecIDAttached()
        Dim cnAtts As New OleDb.OleDbConnection
        Dim adoAtts As New OleDb.OleDbDataAdapter
        Dim datAtts As New DataTable

        cnAtts.ConnectionString = ValdaviaDBCS


        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='SPECIFICATION' AND REC_ID=" & AttRecId

        adoAtts = New OleDb.OleDbDataAdapter(SQL, cnAtts)
        adoAtts.Fill(datAtts)
        adoAtts.Update(datAtts)

        ' Adding 0 turns the Object cell into a number before it is narrowed to Int16.
        Dim NumberAttachments As Int16 = datAtts.Rows(0)(0) + 0

        btnAttachments.Text = "Attachments (" & NumberAttachments & ")"


        cnAtts.Close()
        cnAtts.Dispose()

    End Sub


    ''' <summary>
    ''' The content-click and plain-click handlers of both grids call the same selection routines,
    ''' so a selection registers wherever in the grid the user clicks.
    ''' </summary>
    Private Sub dgvSpecificationProcesses_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSpecificationProcesses.CellContentClick
        ProcessStageSelected()
    End Sub
    Private Sub dgvSpecificationProcesses_Click(sender As Object, e As EventArgs) Handles dgvSpecificationProcesses.Click
        ProcessStageSelected()
    End Sub
    Private Sub dgvSpecification_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSpecification.CellContentClick
        SpecificationSelected()
    End Sub
    Private Sub dgvSpecification_Click(sender As Object, e As EventArgs) Handles dgvSpecification.Click
        SpecificationSelected()
    End Sub

    ''' <summary>
    ''' Opens the panel for building the specification's process stages and puts the specification
    ''' name in the panel heading.
    ''' </summary>
    Private Sub btnAddSpecProcesses_Click(sender As Object, e As EventArgs) Handles btnAddSpecProcesses.Click
        pnlSpecificationProcesses.Visible = True
        lblBuildSpec.Text = "Build specification operations / process stages for: " & txtSpecification.Text
    End Sub

    Private Sub btnResetSpecification_Click(sender As Object, e As EventArgs) Handles btnResetSpecification.Click
        ResetSpecification()
    End Sub

    ''' <summary>
    ''' Derives the next process REC_ID from the current maximum. An empty PROCESSES table gives a
    ''' NULL MAX, so LastProcessRecID becomes 0 and ProcessRecID becomes 1; a maximum of 41 gives
    ''' 42. btnAddUpdateProcess_Click then concatenates ProcessRecID into its INSERT.
    ''' </summary>
    Private Sub GetNextProcessRecID()
        SQL = "SELECT MAX(REC_ID) FROM PROCESSES"


        Dim cnRecID As New OleDb.OleDbConnection
        Dim adoRecID As New OleDb.OleDbDataAdapter
        Dim datRecID As New DataTable

        cnRecID.ConnectionString = ValdaviaDBCS


        adoRecID = New OleDb.OleDbDataAdapter(SQL, cnRecID)
        adoRecID.Fill(datRecID)


        If datRecID.Rows(0)(0) Is DBNull.Value Then
            LastProcessRecID = 0

        ElseIf datRecID.Rows.Count > 0 Then
            LastProcessRecID = datRecID.Rows(0)(0)
        Else
            LastProcessRecID = 000
        End If

        cnRecID.Close()
        cnRecID.Dispose()

        ProcessRecID = LastProcessRecID + 1

    End Sub
    ''' <summary>
    ''' Saves the process editor. A ProcessRecID of 0 marks a new process, which gets the next
    ''' REC_ID and is inserted; any other value updates the row with that REC_ID. ProcessRecID keeps
    ''' the newly assigned value afterwards, so pressing the button again updates the same row
    ''' instead of inserting a second one.
    ''' </summary>
    Private Sub btnAddUpdateProcess_Click(sender As Object, e As EventArgs) Handles btnAddUpdateProcess.Click
        Call ReplaceIllegalChar(tabProcesses)
        ' Checkbox states are stored as the integers 1 or 0 in the BOOKING and SUBCON columns.
        Dim BookingFnl As Int32 = 0
        If chkBook.Checked = True Then
            BookingFnl = 1
        Else
            BookingFnl = 0
        End If

        Dim SubconFnl As Int32 = 0
        If chkSubCon.Checked = True Then
            SubconFnl = 1
        Else
            SubconFnl = 0
        End If

        ' SubConID is refreshed only for subcontracted processes; otherwise the value it already
        ' holds is written to SC_ID.
        If SubconFnl > 0 Then
            GetSubConID()
        End If


        If txtProcessName.Text = "" Then
            MsgBox("You need to have a process name to add or update a process.", MsgBoxStyle.Exclamation, "Process")
            txtProcessName.Focus()
            Exit Sub
        End If

        If cboProcessType.Text = "" Then
            MsgBox("You need to select or enter a process type to add or update a process.", MsgBoxStyle.Exclamation, "Process Type")
            cboProcessType.Focus()
            Exit Sub
        End If

        ' PMIN and PPER are concatenated through Val, so an empty box writes 0 and "12.5mm" writes
        ' 12.5.
        If ProcessRecID = 0 Then
            GetNextProcessRecID()
            btnAddFinProcesses.Enabled = True

            'Add the process
            SQL = "INSERT INTO PROCESSES (PROCESS_NAME, PROCESS_NOTES, NOTES, PROCESS_TYPE, REC_ID, SUBCON, SC_ID,  FREEFORM, PMIN, PPER, BOOKING)  VALUES (?,?,?,?," & ProcessRecID & "," & SubconFnl & ", " & SubConID & ",?, " & Val(txtPMin.Text) & ", " & Val(txtPPer.Text) & ", " & BookingFnl & ")"

        Else

            'UPDATE Processes
            SQL = "UPDATE PROCESSES SET PROCESS_NAME=?, PROCESS_NOTES=?, NOTES=?, PROCESS_TYPE=?, SUBCON=" & SubconFnl & ", SC_ID=" & SubConID & ", PMIN=" & Val(txtPMin.Text) & ", PPER=" & Val(txtPPer.Text) & ", BOOKING=" & BookingFnl & ", FREEFORM=? WHERE REC_ID=" & ProcessRecID

        End If


        Dim cnProcess As New OleDb.OleDbConnection
        Dim adoProcess As New OleDb.OleDbDataAdapter
        Dim datProcess As New DataTable

        cnProcess.ConnectionString = ValdaviaDBCS


        adoProcess = New OleDb.OleDbDataAdapter(SQL, cnProcess)
        ' OleDb binds ? placeholders by position and ignores these names, so the five values must
        ' follow the placeholder order. Both the INSERT and the UPDATE place FREEFORM after
        ' PROCESS_TYPE to match.
        adoProcess.SelectCommand.Parameters.AddWithValue("@PROCESS_NAME", txtProcessName.Text)
        adoProcess.SelectCommand.Parameters.AddWithValue("@PROCESS_NOTES", txtProcessNotes.Text)
        adoProcess.SelectCommand.Parameters.AddWithValue("@NOTES", txtProNotes.Text)
        adoProcess.SelectCommand.Parameters.AddWithValue("@PROCESS_TYPE", cboProcessType.Text)
        adoProcess.SelectCommand.Parameters.AddWithValue("@FREEFORM", txtProFreeform.Text)
        ' Fill executes the INSERT or UPDATE, opening and closing the connection around it.
        adoProcess.Fill(datProcess)
        adoProcess.Update(datProcess)

        cnProcess.Close()
        cnProcess.Dispose()

        ' When GetNewTreatmentProcess is 1, the new entry is pushed into the order-processing
        ' combo as "name (type)", for example "Anodise (Sulphuric)", and the form closes without
        ' refreshing its own lists.
        If GetNewTreatmentProcess = 1 Then
            frmOrderProcessing.cboTreatmentProcess.Text = txtProcessName.Text & " (" & cboProcessType.Text & ")"
            frmOrderProcessing.cboTreatmentProcess.Items.Add(txtProcessName.Text & " (" & cboProcessType.Text & ")")
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If

        RefreshProcesses()
        RefreshFreeforms()
        RefreshProcessTypes()

    End Sub

    Private Sub btnHideFinPro_Click(sender As Object, e As EventArgs) Handles btnHideFinPro.Click
        pnlFinishProcesses.Visible = False
    End Sub


    Private Sub btnHideSpecPro_Click(sender As Object, e As EventArgs) Handles btnHideSpecPro.Click
        pnlSpecificationProcesses.Visible = False
    End Sub

    ''' <summary>
    ''' Each of the three exit buttons closes and disposes the form.
    ''' </summary>
    Private Sub btnExitP_Click(sender As Object, e As EventArgs) Handles btnExitP.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnExitS_Click(sender As Object, e As EventArgs) Handles btnExitS.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnExitF_Click(sender As Object, e As EventArgs) Handles btnExitF.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes the selected finish by its ID, then deletes its process links, which are keyed by
    ''' FinishRecID instead of ID, so both values must describe the same finish. Nothing happens
    ''' while FinishID equals Nothing (the default of its type) or when the user answers No.
    ''' </summary>
    Private Sub btnDeleteFinish_Click(sender As Object, e As EventArgs) Handles btnDeleteFinish.Click
        If FinishID = Nothing Then
            Exit Sub
        Else
            If MsgBox("Are you sure you want to delete this finish?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete Finish") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        SQL = "DELETE FROM FINISH WHERE ID=" & FinishID

        Dim cnFIN As New OleDb.OleDbConnection
        Dim adoFIN As New OleDb.OleDbDataAdapter
        Dim datFIN As New DataTable

        cnFIN.ConnectionString = ValdaviaDBCS
        adoFIN = New OleDb.OleDbDataAdapter(SQL, cnFIN)
        adoFIN.Fill(datFIN)
        adoFIN.Update(datFIN)

        cnFIN.Close()
        cnFIN.Dispose()
        DeleteFinishLinks()
        RefreshFinishes()
    End Sub
    ''' <summary>
    ''' Removes every FINISH-type link owned by the current FinishRecID; the process rows themselves
    ''' are left in place.
    ''' </summary>
    Private Sub DeleteFinishLinks()

        SQL = "DELETE FROM LINK_TABLE WHERE LINK_TYPE='FINISH' AND REC1_ID=" & FinishRecID
        Dim cnDLT As New OleDb.OleDbConnection
        Dim adoDLT As New OleDb.OleDbDataAdapter
        Dim datDLT As New DataTable

        cnDLT.ConnectionString = ValdaviaDBCS
        adoDLT = New OleDb.OleDbDataAdapter(SQL, cnDLT)
        adoDLT.Fill(datDLT)
        adoDLT.Update(datDLT)

        cnDLT.Close()
        cnDLT.Dispose()

    End Sub


    ''' <summary>
    ''' Deletes one specification process link by its LinkID, reloads through GetProcesses, and
    ''' returns the stage editor to add mode with position 000.
    ''' </summary>
    Private Sub btnDelSpecPro_Click(sender As Object, e As EventArgs) Handles btnDelSpecPro.Click
        If LinkID = Nothing Then
            Exit Sub
        End If

        If MsgBox("Are you sure you want to delete this process operation from the specification?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete Process") = MsgBoxResult.No Then
            Exit Sub
        End If

        SQL = "DELETE FROM LINK_TABLE WHERE ID=" & LinkID

        Dim cnPD As New OleDb.OleDbConnection
        Dim adoPD As New OleDb.OleDbDataAdapter
        Dim datPD As New DataTable


        cnPD.ConnectionString = ValdaviaDBCS
        adoPD = New OleDb.OleDbDataAdapter(SQL, cnPD)
        adoPD.Fill(datPD)
        adoPD.Update(datPD)


        cnPD.Close()
        cnPD.Dispose()

        ''RESET

        GetProcesses()
        cboSpecProcess.Text = ""
        txtSpecPos.Text = "000"
        ' With LinkID cleared, further delete clicks return at once until LinkID is set again.
        LinkID = Nothing
        btnAddUpdateSpecProcess.Enabled = True
        btnAddUpdateSpecProcess.Text = "Add"

    End Sub

    Private Sub btnResetProcesses_Click(sender As Object, e As EventArgs) Handles btnResetProcesses.Click
        ResetProcesses()
    End Sub

    Private Sub dgvFreeForms_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFreeForms.CellContentClick

    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshFreeforms()
    End Sub

    ''' <summary>
    ''' Searches free-form text across finishes, specifications and processes; an empty search box
    ''' falls back to the full list.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        If txtSearch.Text = "" Then
            RefreshFreeforms()
            Exit Sub
        End If

        ' INSTR returns the 1-based match position or 0, so any nonzero result passes the WHERE.
        ' UNION merges the three lists and drops repeated texts, so a note used by both a finish
        ' and a process appears once.
        SQL = "SELECT DISTINCT(F.FREEFORM) " _
            & "FROM FINISH F " _
            & "WHERE INSTR(F.FREEFORM,?) " _
            & " UNION " _
            & "SELECT DISTINCT(S.FREEFORM) " _
            & "FROM SPECIFICATIONS S " _
            & "WHERE INSTR(S.FREEFORM,?) " _
            & " UNION " _
            & "SELECT DISTINCT(P.FREEFORM) " _
            & "FROM PROCESSES P " _
            & "WHERE INSTR(P.FREEFORM,?) "

        Dim cnFreeForms As New OleDb.OleDbConnection
        Dim adoFreeForms As New OleDb.OleDbDataAdapter
        Dim datFreeForms As New DataTable

        cnFreeForms.ConnectionString = ValdaviaDBCS
        adoFreeForms = New OleDb.OleDbDataAdapter(SQL, cnFreeForms)
        ' The same text is bound three times because OleDb placeholders are positional, one for
        ' each INSTR.
        adoFreeForms.SelectCommand.Parameters.AddWithValue("@SEARCH1", txtSearch.Text)
        adoFreeForms.SelectCommand.Parameters.AddWithValue("@SEARCH2", txtSearch.Text)
        adoFreeForms.SelectCommand.Parameters.AddWithValue("@SEARCH3", txtSearch.Text)

        adoFreeForms.Fill(datFreeForms)

        dgvFreeForms.DataSource = datFreeForms
        cnFreeForms.Close()
        cnFreeForms.Dispose()

        ' The wide first column and tall row template give room to long free-form paragraphs.
        dgvFreeForms.Columns(0).Width = 850
        dgvFreeForms.RowTemplate.Height = 200

    End Sub

    ''' <summary>
    ''' Loads every named process into dgvProcess as an unlinked row for the current finish. Columns
    ''' are: 0 linked flag, 1 link ID, 2 link type, 3 FinishRecID, 4 process REC_ID, 5 position, 6
    ''' PROCESS_TIME, 7 NOTES, 8 name, 9 process notes, 10 free-form. Position starts as
    ''' PROCESS_TIME until FillLinkedProcesses replaces it.
    ''' </summary>
    Private Sub GetProcess()
        ' Clearing first keeps repeated loads from appending duplicate rows.
        dgvProcess.Rows.Clear()

        Dim LinkType As String = "FINISH"
        SQL = "SELECT " _
            & " P.REC_ID, " _
            & " P.PROCESS_TIME, " _
            & " P.NOTES, " _
            & " P.PROCESS_NAME, " _
            & " P.PROCESS_NOTES, " _
            & " P.FREEFORM " _
            & " FROM " _
            & " PROCESSES P " _
            & " WHERE " _
            & " P.PROCESS_NAME IS NOT NULL " _
            & " ORDER BY " _
            & " P.PROCESS_TIME, P.PROCESS_NAME "

        Dim cnPRO As New OleDb.OleDbConnection
        Dim adoPRO As New OleDb.OleDbDataAdapter
        Dim datPRO As New DataTable

        cnPRO.ConnectionString = ValdaviaDBCS
        adoPRO = New OleDb.OleDbDataAdapter(SQL, cnPRO)

        adoPRO.Fill(datPRO)

        If datPRO.Rows.Count > 0 Then
            For w = 0 To datPRO.Rows.Count - 1
                dgvProcess.Rows.Add("0", "0", LinkType, FinishRecID, datPRO.Rows(w)(0), datPRO.Rows(w)(1), datPRO.Rows(w)(1), datPRO.Rows(w)(2), datPRO.Rows(w)(3), datPRO.Rows(w)(4), datPRO.Rows(w)(5))

            Next
        End If

        cnPRO.Close()
        cnPRO.Dispose()

        MsgBox("Processes Got")


    End Sub

    ''' <summary>
    ''' Runs after GetProcess. For each grid row it looks up a LINK_TABLE row that joins FinishRecID
    ''' to that row's process with the row's link type. A match sets the flag to "1" and copies the
    ''' link ID and stored position into columns 1 and 5; no match sets the flag to "0".
    ''' </summary>
    Private Sub FillLinkedProcesses()
        If dgvProcess.RowCount = 0 Then
            Exit Sub
        End If

        For r = 0 To dgvProcess.RowCount - 1
            SQL = "SELECT " _
              & " L.ID, " _
              & " L.POS " _
              & " FROM " _
              & " LINK_TABLE L " _
              & " WHERE " _
              & " L.REC1_ID= " & FinishRecID & " AND L.REC2_ID=? AND L.LINK_TYPE=? "

            Dim cnPROp As New OleDb.OleDbConnection
            Dim adoPROp As New OleDb.OleDbDataAdapter
            Dim datPROp As New DataTable

            cnPROp.ConnectionString = ValdaviaDBCS
            adoPROp = New OleDb.OleDbDataAdapter(SQL, cnPROp)
            adoPROp.SelectCommand.Parameters.AddWithValue("@REC2_ID", dgvProcess.Rows(r).Cells(4).Value)
            adoPROp.SelectCommand.Parameters.AddWithValue("@LINK_TYPE", dgvProcess.Rows(r).Cells(2).Value)

            ' A failed lookup is swallowed and leaves the table empty, so that row is treated as
            ' unlinked.
            Try
                adoPROp.Fill(datPROp)
            Catch ex As Exception

            End Try

            If datPROp.Rows.Count > 0 Then

                dgvProcess.Rows(r).Cells(0).Value = "1"
                dgvProcess.Rows(r).Cells(1).Value = datPROp.Rows(0)(0)
                dgvProcess.Rows(r).Cells(5).Value = datPROp.Rows(0)(1)

            Else
                dgvProcess.Rows(r).Cells(0).Value = "0"
            End If

        Next

        MsgBox("Linked Processes Filled")
    End Sub
    Private Sub btnGetProcess_Click(sender As Object, e As EventArgs) Handles btnGetProcess.Click
        GetProcess()
    End Sub

    Private Sub btnGetLinks_Click(sender As Object, e As EventArgs) Handles btnGetLinks.Click
        FillLinkedProcesses()
    End Sub

    ''' <summary>
    ''' Writes the grid back row by row. Flag 1 with link ID 0 inserts a link; flag 0 with an
    ''' existing ID deletes it; flag 1 with an existing ID updates the position and keys. Flag 0
    ''' with ID 0 leaves SQL empty, so the row is skipped. For example, a ticked process at position
    ''' 3 with no link yet inserts POS 3 for FinishRecID.
    ''' </summary>
    Private Sub btnUpdateProcess_Click(sender As Object, e As EventArgs) Handles btnUpdateProcess.Click
        For r = 0 To dgvProcess.RowCount - 1
            SQL = ""
            Dim SqlParams As New List(Of Object)
            'INSERT PROCESSES NOT LINKED
            If dgvProcess.Rows(r).Cells(0).Value = 1 And dgvProcess.Rows(r).Cells(1).Value = 0 Then

                SQL = "INSERT INTO LINK_TABLE (POS, LINK_TYPE, REC1_ID, REC2_ID) " _
                    & "VALUES(?, 'FINISH'" _
                    & ", " & FinishRecID & ", " _
                    & "?)"
                SqlParams.Clear()
                SqlParams.Add(dgvProcess.Rows(r).Cells(5).Value)
                SqlParams.Add(dgvProcess.Rows(r).Cells(4).Value)

            End If

            If dgvProcess.Rows(r).Cells(0).Value = 0 And dgvProcess.Rows(r).Cells(1).Value > 0 Then
                SQL = "DELETE FROM LINK_TABLE WHERE LINK_TYPE='FINISH' AND ID=?"
                SqlParams.Clear()
                SqlParams.Add(dgvProcess.Rows(r).Cells(1).Value)

            End If

            If dgvProcess.Rows(r).Cells(0).Value = 1 And dgvProcess.Rows(r).Cells(1).Value > 0 Then

                SQL = "UPDATE LINK_TABLE SET POS=?," _
                        & "LINK_TYPE='FINISH', " _
                        & "REC1_ID=?, " _
                        & "REC2_ID=? " _
                        & " WHERE ID=?"
                SqlParams.Clear()
                SqlParams.Add(dgvProcess.Rows(r).Cells(5).Value)
                SqlParams.Add(dgvProcess.Rows(r).Cells(3).Value)
                SqlParams.Add(dgvProcess.Rows(r).Cells(4).Value)
                SqlParams.Add(dgvProcess.Rows(r).Cells(1).Value)

            End If

            If SQL <> "" Then

                Dim cnPROc As New OleDb.OleDbConnection
                Dim adoPROc As New OleDb.OleDbDataAdapter
                Dim datPROc As New DataTable

                cnPROc.ConnectionString = ValdaviaDBCS
                ' The connection is opened here rather than by Fill, so it stays open for SELECT
                ' @@IDENTITY, which reports the last identity created on that same connection.
                cnPROc.Open()
                adoPROc = New OleDb.OleDbDataAdapter(SQL, cnPROc)
                For Each SqlParam As Object In SqlParams
                    adoPROc.SelectCommand.Parameters.AddWithValue("?", SqlParam)
                Next
                adoPROc.Fill(datPROc)
                adoPROc.Update(datPROc)
                If SQL.StartsWith("INSERT") Then
                    ' Once the new link ID is stored, saving this row again updates it instead of
                    ' inserting a second link.
                    dgvProcess.Rows(r).Cells(1).Value = New OleDb.OleDbCommand("SELECT @@IDENTITY", cnPROc).ExecuteScalar()
                End If

                cnPROc.Close()
                cnPROc.Dispose()

            End If
        Next
        MsgBox("UPDATE COMPLETE")
    End Sub


    ''' <summary>
    ''' Both buttons toggle a fixed set of row indices, so the grid needs at least 11 rows or the
    ''' row indexer throws.
    ''' </summary>
    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        dgvProcess.Rows(1).Visible = True
        dgvProcess.Rows(2).Visible = True
        dgvProcess.Rows(3).Visible = True
        dgvProcess.Rows(4).Visible = True
        dgvProcess.Rows(6).Visible = True
        dgvProcess.Rows(9).Visible = True
        dgvProcess.Rows(10).Visible = True
    End Sub

    Private Sub btnHide_Click(sender As Object, e As EventArgs) Handles btnHide.Click
        dgvProcess.Rows(1).Visible = False
        dgvProcess.Rows(2).Visible = False
        dgvProcess.Rows(3).Visible = False
        dgvProcess.Rows(4).Visible = False
        dgvProcess.Rows(6).Visible = False
        dgvProcess.Rows(9).Visible = False
        dgvProcess.Rows(10).Visible = False
    End Sub

    ''' <summary>
    ''' Copies the link list shown in dgvFinishProcesses to the current FinishRecID with one INSERT
    ''' per row, taking the process ID from column 5 and the position from column 1. DuplicateFinish
    ''' calls it after FinishRecID has moved to the new finish, so the source finish keeps its own
    ''' links.
    ''' </summary>
    Private Sub InsertProcesses()
        For r = 0 To dgvFinishProcesses.RowCount - 1
            Dim cnINSP As New OleDb.OleDbConnection
            Dim adoINSP As New OleDb.OleDbDataAdapter
            Dim datINSP As New DataTable

            cnINSP.ConnectionString = ValdaviaDBCS
            Dim P_ID As Int32 = dgvFinishProcesses.Rows(r).Cells(5).Value
            Dim POS_F As Single = dgvFinishProcesses.Rows(r).Cells(1).Value

            SQL = "INSERT INTO LINK_TABLE(POS, REC1_ID, REC2_ID, LINK_TYPE) " _
                & " VALUES (" & POS_F & "," & FinishRecID & ", " & P_ID & ",'FINISH')"
            adoINSP = New OleDb.OleDbDataAdapter(SQL, cnINSP)

            adoINSP.Fill(datINSP)
            adoINSP.Update(datINSP)
            cnINSP.Close()
            cnINSP.Dispose()

        Next
    End Sub

    ''' <summary>
    ''' Inserts a new FINISH row from the editor fields under the current FinishRecID, then copies
    ''' the process links with InsertProcesses. FinishType is "FROZEN PROCESS" when the frozen box
    ''' is ticked and "PROCESS" otherwise. An empty finish name stops the method before anything is
    ''' written or any button is disabled.
    ''' </summary>
    Private Sub DuplicateFinish()
        Call ReplaceIllegalChar(tabFinishes)

        FinishType = "PROCESS"
        If chkFrozenProcess.Checked = True Then
            FinishType = "FROZEN PROCESS"
        End If

        If txtFinish.Text = "" Then
            MsgBox("You need to have a finish code or name to add or update a finish.", MsgBoxStyle.Exclamation, "Finish")
            Exit Sub
        End If

        ' btnAddUpdateFinish stays disabled after the copy; only btnAddFinProcesses is enabled
        ' again at the end.
        btnAddFinProcesses.Enabled = False
        btnAddUpdateFinish.Enabled = False

        'Add the finish
        SQL = "INSERT INTO FINISH (FINISH, FINISH_DESC, NOTES, REC_ID, FINISH_TYPE, FREEFORM, ROHS)  VALUES (?,?,?," & FinishRecID & ", '" & FinishType & "',?,?)"

        Dim cnDFinishA As New OleDb.OleDbConnection
        Dim adoDFinishA As New OleDb.OleDbDataAdapter
        Dim datDFinishA As New DataTable

        cnDFinishA.ConnectionString = ValdaviaDBCS

        adoDFinishA = New OleDb.OleDbDataAdapter(SQL, cnDFinishA)
        ' Values follow the placeholder order FINISH, FINISH_DESC, NOTES, FREEFORM, ROHS; RoHS is
        ' stored as 1 or 0.
        adoDFinishA.SelectCommand.Parameters.AddWithValue("@FINISH", txtFinish.Text)
        adoDFinishA.SelectCommand.Parameters.AddWithValue("@FINISH_DESC", txtFinishDesc.Text)
        adoDFinishA.SelectCommand.Parameters.AddWithValue("@NOTES", txtFinishNotes.Text)
        adoDFinishA.SelectCommand.Parameters.AddWithValue("@FREEFORM", txtFinishFreeForm.Text)
        adoDFinishA.SelectCommand.Parameters.AddWithValue("@ROHS", If(chkRoHS.Checked, 1, 0))
        adoDFinishA.Fill(datDFinishA)
        adoDFinishA.Update(datDFinishA)

        cnDFinishA.Close()
        cnDFinishA.Dispose()

        InsertProcesses()

        btnAddFinProcesses.Enabled = True

    End Sub

    ''' <summary>
    ''' Sets FinishExists when any FINISH row has the same name ignoring case. Both sides are
    ''' upper-cased, so "zinc blue" matches an existing "Zinc Blue".
    ''' </summary>
    Private Sub CheckFinishExists()
        SQL = "SELECT ID FROM FINISH WHERE UCASE(FINISH)=?"

        Dim cnDFinish As New OleDb.OleDbConnection
        Dim adoDFinish As New OleDb.OleDbDataAdapter
        Dim datDFinish As New DataTable

        cnDFinish.ConnectionString = ValdaviaDBCS

        adoDFinish = New OleDb.OleDbDataAdapter(SQL, cnDFinish)
        adoDFinish.SelectCommand.Parameters.AddWithValue("@FINISH", UCase(txtFinish.Text))
        adoDFinish.Fill(datDFinish)

        If datDFinish.Rows.Count > 0 Then
            FinishExists = True
        Else
            FinishExists = False
        End If

        cnDFinish.Close()
        cnDFinish.Dispose()

    End Sub

    ''' <summary>
    ''' Copies the current finish, including its process links, under a new name. The user must
    ''' confirm, and the copy is made only when no existing finish has the same name.
    ''' </summary>
    Private Sub btnDuplicateFinish_Click(sender As Object, e As EventArgs) Handles btnDuplicateFinish.Click
        If MsgBox("Are you sure you want to make a copy of this finish including the process operations?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Duplicate Finish") = vbNo Then
            Exit Sub
        End If
        Call ReplaceIllegalChar(tabFinishes)
        CheckFinishExists()
        If FinishExists = True Then
            MsgBox("A finish exists with the name " & txtFinish.Text & vbNewLine & "You need to edit the name slightly to make it unique.", MsgBoxStyle.Exclamation, "Name Exists!")
            txtFinish.Focus()
            Exit Sub
        End If

        ' GetNextFinishRecID must run first so that the new FINISH row and its copied links use the
        ' new REC_ID and not the source finish's REC_ID.
        GetNextFinishRecID()
        DuplicateFinish()

        ProcessMode = "FINISH"
        GetProcesses()
        RefreshFinishes()


    End Sub

    ''' <summary>
    ''' Each of these buttons places one special symbol on the clipboard for pasting into text
    ''' fields.
    ''' </summary>
    Private Sub btnMicron_Click(sender As Object, e As EventArgs) Handles btnMicron.Click
        Clipboard.SetText("µ")
    End Sub

    Private Sub btnDegree_Click(sender As Object, e As EventArgs) Handles btnDegree.Click
        Clipboard.SetText("°")
    End Sub

    Private Sub btnPlusMinus_Click(sender As Object, e As EventArgs) Handles btnPlusMinus.Click
        Clipboard.SetText("±")
    End Sub

    Private Sub btnQuarter_Click(sender As Object, e As EventArgs) Handles btnQuarter.Click
        Clipboard.SetText("¼")
    End Sub

    Private Sub btnHalf_Click(sender As Object, e As EventArgs) Handles btnHalf.Click
        Clipboard.SetText("½")
    End Sub

    Private Sub btnThreeQuarter_Click(sender As Object, e As EventArgs) Handles btnThreeQuarter.Click
        Clipboard.SetText("¾")
    End Sub

    Private Sub btnSquared_Click(sender As Object, e As EventArgs) Handles btnSquared.Click
        Clipboard.SetText("²")
    End Sub

    Private Sub btnCubed_Click(sender As Object, e As EventArgs) Handles btnCubed.Click
        Clipboard.SetText("³")
    End Sub

    ''' <summary>
    ''' Deletes a process by its ID, then removes its finish, specification and job links; the
    ''' finish links match on ProcessRecID, so ProcessID and ProcessRecID must belong to the same
    ''' selected process before the click. The editor is then reset and the list refreshed.
    ''' </summary>
    Private Sub btnDeleteProcess_Click(sender As Object, e As EventArgs) Handles btnDeleteProcess.Click
        If ProcessID = Nothing Then
            Exit Sub
        Else
            If MsgBox("Are you sure you want to delete this process?" & vbNewLine & "This action will remove the reference from all past records!", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete Process") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        SQL = "DELETE FROM PROCESSES WHERE ID=" & ProcessID

        Dim cnDP As New OleDb.OleDbConnection
        Dim adoDP As New OleDb.OleDbDataAdapter
        Dim datDP As New DataTable

        cnDP.ConnectionString = ValdaviaDBCS
        adoDP = New OleDb.OleDbDataAdapter(SQL, cnDP)
        adoDP.Fill(datDP)
        adoDP.Update(datDP)

        cnDP.Close()
        cnDP.Dispose()
        DeleteProcessFinishLinks()
        DeleteProcessSpecLinks()
        DeleteProcessJobLinks()
        ResetProcesses()
        RefreshProcesses()

    End Sub
    ''' <summary>
    ''' Removes every finish link whose process side (REC2_ID) is ProcessRecID, whichever finish
    ''' owns it.
    ''' </summary>
    Private Sub DeleteProcessFinishLinks()
        SQL = "DELETE FROM LINK_TABLE WHERE LINK_TYPE='FINISH' AND REC2_ID=" & ProcessRecID

        Dim cnDPiT As New OleDb.OleDbConnection
        Dim adoDPiT As New OleDb.OleDbDataAdapter
        Dim datDPiT As New DataTable

        cnDPiT.ConnectionString = ValdaviaDBCS
        adoDPiT = New OleDb.OleDbDataAdapter(SQL, cnDPiT)
        adoDPiT.Fill(datDPiT)
        adoDPiT.Update(datDPiT)

        cnDPiT.Close()
        cnDPiT.Dispose()
    End Sub
End Class
