' Keeps process-chemistry rows and tank records up to date, and records chemical analyses for a
' chosen tank. Picking a tank runs GetTankRecID, GetTankInfo, GetSolutionInfo and
' GetSolutionChemistry in that order, and each one sets a form-level key (TankAnRecID, SolAnRecID,
' SolID) that the next one reads. An analysis is saved as one CHEMICAL_ANALYSIS row per grid row,
' all under one analysis number. Editing an analysis deletes every row under ANNo and inserts the
' rows again. Each database helper builds its own OleDbConnection from ValdaviaDBCS, runs one
' statement through a data adapter, then closes and disposes the connection.
Imports System.Data.OleDb

Partial Public Class frmChemical
    Inherits System.Windows.Forms.Form

    Private Sub btnSaveProcessChemistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveProcessChemistry.Click
        ' A blank chemical name ends the save with no message.
        If cboChemical.Text = "" Then Exit Sub
        ' A zero SRecID means the solution has no saved record yet, so there is nothing to attach
        ' chemistry to.
        If SRecID = 0 Then
            MsgBox("Save solution first before adding the chemistry.", MsgBoxStyle.Exclamation, "Chemisrty")
            Exit Sub
        End If
        ' Runs over the panel's controls before any value is read for the lookup or the save.
        ReplaceIllegalChar(pnlProcessChemistry)
        ' GetChemicalID sets CID from the chosen chemical, and a zero CID stops the save without a
        ' message.
        GetChemicalID()
        If CID = 0 Then Exit Sub
        ' A zero PCID means no existing chemistry row is selected, so a new row is inserted
        ' instead of updated.
        If PCID = 0 Then
            AddProcessChemistry()
        Else
            UpdateProcessChemistry()
        End If
        ' Clearing PCID makes the next save an insert unless another row is selected first.
        PCID = 0
        RefreshSolutionChemistry()
        RefreshProducts()
        GetChemicals()
        GetChemicalUnits()
    End Sub

    Private Sub btnResetProcessChemistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetProcessChemistry.Click
        RefreshSolutionChemistry()
    End Sub

    Private Sub btnDeleteProcessChemistry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteProcessChemistry.Click
        If MsgBox("Are you sure you want to delete the process chemical named " & cboChemical.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete Process Chemical?") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim sSQL As String
        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataSet As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS
        'REMOVE SOLUTION CHEMISTRY
        sSQL = "DELETE FROM PROCESS_CHEMISTRY  WHERE ID=" & PCID
        OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataSet)
        OleDbAdapter.Update(OleDbDataSet)

        OleDbConn.Close()
        OleDbConn.Dispose()
        RefreshSolutionChemistry()
    End Sub

    Private Sub btnExitProcessSolution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitProcessSolution.Click
        Me.Close()
        Me.Dispose()
    End Sub

    '__________________PROCESS TANKS______________________
    Private Sub dgvTanks_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTanks.CellClick
        If dgvTanks.Rows.Count = 0 Then Exit Sub
        ' Rows whose first cell holds DBNull carry no tank and are ignored.
        If dgvTanks.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        TankSelected()
    End Sub

    Private Sub btnResetTank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetTank.Click
        ResetTanks()
    End Sub

    Private Sub btnExitTanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitTanks.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnSaveTank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTank.Click
        ' Checks run in the order name, solution, process, department, and each failure moves
        ' focus to the control that needs fixing.
        If txtTankName.Text = "" Then
            MsgBox("You must enter a tank name", MsgBoxStyle.Exclamation, "Error")
            txtTankName.Focus()
            Exit Sub
        End If
        If cboSolution.Text = "" Then
            MsgBox("You must select a process solution", MsgBoxStyle.Exclamation, "Error")
            cboSolution.Focus()
            Exit Sub
        End If
        If cboProcess.Text = "" Then
            MsgBox("You must select a process", MsgBoxStyle.Exclamation, "Error")
            cboProcess.Focus()
            Exit Sub
        End If
        If cboDept.Text = "" Then
            MsgBox("You must select a department where the tank is located", MsgBoxStyle.Exclamation, "Error")
            cboDept.Focus()
            Exit Sub
        End If
        'GET IDS OF SOLUTION, PROCESS AND DEPARTMENT
        GetSolutionRecID()
        ' GetSolutionRecID resolves the typed solution text to TnSoRecID, and zero means the text
        ' matches no list entry.
        If TnSoRecID = 0 Then
            MsgBox("Don't recognise the solution. Make sure it is selected from the list.", MsgBoxStyle.Exclamation, "Error")
            cboSolution.Focus()
            Exit Sub
        End If
        GetDeptRecID()
        If TnDpRecID = 0 Then
            MsgBox("Don't recognise the department. Make sure it is selected from the list.", MsgBoxStyle.Exclamation, "Error")
            cboDept.Focus()
            Exit Sub
        End If
        GetProcessRecID()
        If TnPrRecID = 0 Then
            MsgBox("Don't recognise the process. Make sure it is selected from the list.", MsgBoxStyle.Exclamation, "Error")
            cboProcess.Focus()
            Exit Sub
        End If
        ' Runs over the tab's controls after every lookup has passed and before AddTank or
        ' UpdateTank reads them.
        ReplaceIllegalChar(tabProcessTanks)
        ' A zero TnRecID means no existing tank was loaded, so a new tank is added.
        If TnRecID = 0 Then
            'ADD TANK
            AddTank()
        Else
            'UPDATE TANK
            UpdateTank()
        End If

        ' Clears the form, then reloads the grid and the tank types so the saved tank and any new
        ' type show at once.
        ResetTanks()
        RefreshTanks()
        GetTankTypes()
    End Sub

    Private Sub dgvTanks_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTanks.CellContentClick

    End Sub
    Private Sub txtLength_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.GotFocus
        ' CalVol is only true while a dimension box has focus, so text set by code (for example
        ' when a tank is loaded) does not start a volume recalculation.
        CalVol = True
    End Sub
    Private Sub txtLength_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.LostFocus
        CalVol = False
    End Sub
    Private Sub txtLength_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLength.TextChanged
        ' Recalculates on each keystroke, but only while the user is typing in this box.
        If CalVol = True Then
            CalculateVolume()
        End If
    End Sub
    Private Sub txtWidth_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.GotFocus
        CalVol = True
    End Sub
    Private Sub txtWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.LostFocus
        CalVol = False
    End Sub
    Private Sub txtWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWidth.TextChanged
        If CalVol = True Then
            CalculateVolume()
        End If
    End Sub
    Private Sub txtHeight_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeight.GotFocus
        CalVol = True
    End Sub
    Private Sub txtHeight_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeight.LostFocus
        CalVol = False
    End Sub
    Private Sub txtHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHeight.TextChanged
        If CalVol = True Then
            CalculateVolume()
        End If
    End Sub

    Private Sub GetTankRecID()
        Dim sSQL As String
        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataSet As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS
        ' UCASE on the column and UCase on the parameter make the match case-insensitive, so "tank
        ' 1" finds "TANK 1".
        sSQL = "SELECT REC_ID FROM PROCESS_TANKS WHERE   " & _
        "UCASE(TANK_NAME)=?"
        OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
        OleDbAdapter.SelectCommand.Parameters.AddWithValue("?", UCase(cboTank.Text))
        OleDbAdapter.Fill(OleDbDataSet)
        If OleDbDataSet.Rows.Count > 0 Then
            ' If names repeat, the first row returned gives the record ID.
            TankAnRecID = OleDbDataSet.Rows(0).Item(0)
        Else
            TankAnRecID = 0
        End If
        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub

    Private Sub GetTankInfo()
        Dim sSQL As String
        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataSet As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS
        ' An inner join on department and process, so a tank is returned only when both linked
        ' rows exist; the department text is built as its DEPT and NOTES values joined by a space.
        sSQL = "SELECT T.SOLUTION_ID, T.VOLUME, T.TANK_TYPE, T.NOTES, D.DEPT & ' ' & D.NOTES,  " & _
        "P.PROCESS_NAME FROM PROCESSES P, PROCESS_TANKS T, DEPARTMENTS D WHERE  " & _
        "T.DEPT_ID=D.REC_ID AND T.PROCESS_ID=P.REC_ID AND T.REC_ID=" & TankAnRecID
        OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataSet)
        ' SolAnRecID is the key that GetSolutionInfo uses next.
        SolAnRecID = OleDbDataSet.Rows(0).Item(0)
        txtTankVolume.Text = OleDbDataSet.Rows(0).Item(1)
        txtTankType.Text = OleDbDataSet.Rows(0).Item(2) & ""
        txtAnTankNotes.Text = OleDbDataSet.Rows(0).Item(3) & ""
        txtTankDept.Text = OleDbDataSet.Rows(0).Item(4) & ""
        txtTankProcess.Text = OleDbDataSet.Rows(0).Item(5) & ""

        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub

    Private Sub GetSolutionInfo()
        Dim sSQL As String
        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataSet As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS

        ' Looks the solution up by REC_ID but also reads its separate ID column, which
        ' GetSolutionChemistry matches against PROCESS_CHEMISTRY.SOLUTION_ID.
        sSQL = "SELECT SOLUTION, MIN_TEMP, MAX_TEMP, MIN_PH, MAX_PH, NOTES, ID " &
        "FROM PROCESS_SOLUTIONS WHERE REC_ID=" & SolAnRecID

        OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataSet)
        txtTankSolution.Text = OleDbDataSet.Rows(0).Item(0) & ""
        txtAnSolutionNotes.Text = OleDbDataSet.Rows(0).Item(5) & ""
        ' SolID must be set before GetSolutionChemistry runs, because that query uses it as the
        ' solution key.
        SolID = OleDbDataSet.Rows(0).Item(6)
        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub

    Private Sub GetAdditionChemicals()
        Dim sSQL As String
        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataSet As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS
        ' DISTINCT returns each chemical name once for the addition drop-down column.
        sSQL = "SELECT DISTINCT(REF_NAME) FROM REFERENCE_TABLE WHERE REF_TYPE='CHEMICAL'"
        ' The column's items are cleared first so that choosing another tank does not add the
        ' names twice.
        colAddition.Items.Clear()
        OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataSet)
        For i = 0 To OleDbDataSet.Rows.Count - 1
            colAddition.Items.Add(OleDbDataSet.Rows(i).Item(0))
        Next
        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub

    Private Sub GetSolutionChemistry()
        Dim sSQL As String
        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataSet As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS
        ' Links each chemistry limit row to its chemical name, keeps CHEMICAL rows only, and sorts
        ' by name so the grid order stays the same from one load to the next.
        sSQL = "SELECT R.ID, R.REF_NAME, C.OUTER_MIN, C.SHOP_MIN, C.SHOP_MAX, C.OUTER_MAX, C.UNITS " &
        "FROM REFERENCE_TABLE R, PROCESS_CHEMISTRY C  " &
        "WHERE C.PRODUCT_ID=R.ID AND R.REF_TYPE='CHEMICAL' AND C.SOLUTION_ID=" & SolID & " " &
        "ORDER BY R.REF_NAME"
        OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataSet)
        If OleDbDataSet.Rows.Count > 0 Then
            For i = 0 To OleDbDataSet.Rows.Count - 1
                ' Grid cell layout: 1 chemical ID, 2 name, 3 to 6 outer-min, shop-min, shop-max
                ' and outer-max limits, 7 result, 8 result unit, 9 addition product, 10 addition
                ' value, 11 addition unit, 12 addition total, 13 total unit, 14 notes. The
                ' solution's unit fills both the result unit and the addition unit. AddAnalysis
                ' depends on this order.
                dgvChemicalsToAnalyse.Rows.Add("0", OleDbDataSet.Rows(i).Item(0), OleDbDataSet.Rows(i).Item(1) & "",
                                               OleDbDataSet.Rows(i).Item(2), OleDbDataSet.Rows(i).Item(3),
                                               OleDbDataSet.Rows(i).Item(4), OleDbDataSet.Rows(i).Item(5),
                                               "0", OleDbDataSet.Rows(i).Item(6) & "", "", "0", OleDbDataSet.Rows(i).Item(6) & "", "0", "", "")

            Next
        End If
        OleDbConn.Close()
        OleDbConn.Dispose()
        ' The addition chemical list is reloaded each time a tank's chemistry is loaded.
        GetAdditionChemicals()
    End Sub

    Private Sub cboTank_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboTank.MouseDoubleClick

    End Sub

    Private Sub cboTank_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTank.SelectedValueChanged
        ' The grid is cleared first because GetSolutionChemistry only appends rows.
        dgvChemicalsToAnalyse.Rows.Clear()
        ' A new analysis number is fetched only when no stored analysis is being loaded for edit.
        If EditAnalysis = False Then GetAnalysisNo()
        ' These four calls must stay in this order, because each one sets the key that the next
        ' one reads.
        GetTankRecID()
        GetTankInfo()
        GetSolutionInfo()
        GetSolutionChemistry()
        ' A new analysis gets the current time, while an edited one keeps the date loaded from its
        ' record.
        If ANNo = 0 Then txtAnalysisDate.Text = Now
        btnSaveChemicalAnaysis.Enabled = True
        ' Resetting the flag means that choosing another tank later starts a new analysis number.
        EditAnalysis = False
    End Sub

    Private Sub btnExitChemicalAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitChemicalAnalysis.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub AddAnalysis()
        ' For a new analysis, the number and the date are taken again at save time, replacing the
        ' ones shown when the tank was picked.
        If EditAnalysis = False Then GetAnalysisNo()
        If EditAnalysis = False Then txtAnalysisDate.Text = Now
        Dim sSQL As String
        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataSet As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS
        For i = 0 To dgvChemicalsToAnalyse.Rows.Count - 1
            ' With the box ticked, every grid row is stored. Otherwise only rows with a result
            ' above zero are stored, so results 0, 2.5 and 0 produce one row.
            If chkRecordZeroValues.Checked = True Then
                sSQL = "INSERT INTO CHEMICAL_ANALYSIS(ANALYSIS_NO, ANALYSIS_DATE, TANK_ID, CHEMICAL_ID, CHEMICAL, " &
        " OMN, IMN, IMX, OMX, RESULT, RESULT_UNIT, PRODUCT, ADD_VAL, ADD_UNIT, ADD_TOTAL, TOTAL_UNIT,  " &
        " ANALYST, NOTES) VALUES(" & Val(txtAnalysisNo.Text) & ", FORMAT(?,'MM/dd/yyyy HH:mm:ss'), " & TankAnRecID & ", " &
        "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
                ' CDate throws if the date box does not hold a date. FORMAT then stores the date
                ' as month-first text down to the second.
                OleDbAdapter.SelectCommand.Parameters.Add("?", OleDbType.Date).Value = CDate(txtAnalysisDate.Text)
                For c = 1 To 13
                    ' Appending an empty string turns Nothing or DBNull cells into empty text
                    ' before binding.
                    OleDbAdapter.SelectCommand.Parameters.AddWithValue("?", dgvChemicalsToAnalyse.Rows(i).Cells(c).Value & "")
                Next
                OleDbAdapter.SelectCommand.Parameters.AddWithValue("?", txtAnalyst.Text)
                OleDbAdapter.SelectCommand.Parameters.AddWithValue("?", dgvChemicalsToAnalyse.Rows(i).Cells(14).Value & "")
                OleDbAdapter.Fill(OleDbDataSet)
                OleDbAdapter.Update(OleDbDataSet)
            ElseIf dgvChemicalsToAnalyse.Rows(i).Cells(7).Value > 0 Then
                sSQL = "INSERT INTO CHEMICAL_ANALYSIS(ANALYSIS_NO, ANALYSIS_DATE, TANK_ID, CHEMICAL_ID, CHEMICAL, " &
            " OMN, IMN, IMX, OMX, RESULT, RESULT_UNIT, PRODUCT, ADD_VAL, ADD_UNIT, ADD_TOTAL, TOTAL_UNIT,  " &
            " ANALYST, NOTES) VALUES(" & Val(txtAnalysisNo.Text) & ", FORMAT(?,'MM/dd/yyyy HH:mm:ss'), " & TankAnRecID & ", " &
            "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
                OleDbAdapter.SelectCommand.Parameters.Add("?", OleDbType.Date).Value = CDate(txtAnalysisDate.Text)
                For c = 1 To 13
                    OleDbAdapter.SelectCommand.Parameters.AddWithValue("?", dgvChemicalsToAnalyse.Rows(i).Cells(c).Value & "")
                Next
                OleDbAdapter.SelectCommand.Parameters.AddWithValue("?", txtAnalyst.Text)
                OleDbAdapter.SelectCommand.Parameters.AddWithValue("?", dgvChemicalsToAnalyse.Rows(i).Cells(14).Value & "")
                OleDbAdapter.Fill(OleDbDataSet)
                OleDbAdapter.Update(OleDbDataSet)
            End If

        Next
        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub
    Private Sub RemoveAnalysis()
        Dim sSQL As String
        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataSet As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS
        'REMOVE CHEMICAL ANALYSIS RECORD
        sSQL = "DELETE FROM CHEMICAL_ANALYSIS WHERE ANALYSIS_NO=" & ANNo
        OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataSet)
        OleDbAdapter.Update(OleDbDataSet)
        OleDbConn.Close()
        OleDbConn.Dispose()
    End Sub

    Private Sub btnSaveChemicalAnaysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveChemicalAnaysis.Click
        ' The button is disabled at once so a second click cannot insert the rows twice. Choosing
        ' a tank or loading an analysis to edit turns it back on.
        btnSaveChemicalAnaysis.Enabled = False
        If ANNo = 0 Then
            AddAnalysis()
        Else
            ' An edit is saved by deleting all rows under ANNo and inserting the current grid
            ' again under the number in txtAnalysisNo.
            RemoveAnalysis()
            AddAnalysis()
        End If
        ' The saved analysis is no longer being edited, so a later save cannot remove it.
        ANNo = 0
        ' The delete button is only enabled while a stored analysis is loaded.
        btnDeleteAnalysisRecord.Enabled = False
        btnPrint.Enabled = True
        RefreshAnalysis()
    End Sub

    Private Sub dgvAnalysisHistory_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAnalysisHistory.CellClick
        If dgvAnalysisHistory.Rows.Count = 0 Then Exit Sub
        If dgvAnalysisHistory.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
    End Sub

    Private Sub GetAnalysisToEdit()
        Dim sSQL As String
        Dim OleDbConn As New OleDbConnection
        Dim OleDbAdapter As New OleDbDataAdapter
        Dim OleDbDataSet As New DataTable
        OleDbConn.ConnectionString = ValdaviaDBCS

        ' Links each analysis row to its tank and that tank's solution. Only the first row's tank,
        ' date, number and analyst are used to fill the form.
        sSQL = "SELECT A.ID, A.ANALYSIS_NO, A.ANALYSIS_DATE, T.TANK_NAME, S.SOLUTION, A.PRODUCT, A.CHEMICAL,  " &
        "A.OMN,A.IMN, A.IMX, A.OMX, A.RESULT, A.RESULT_UNIT, A.ADD_VAL, A.ADD_UNIT, A.PRODUCT, A.ADD_TOTAL, A.TOTAL_UNIT, " &
        " A.ANALYST, A.NOTES FROM CHEMICAL_ANALYSIS A, PROCESS_TANKS T, PROCESS_SOLUTIONS S " &
        " WHERE   A.TANK_ID=T.REC_ID AND " &
         " S.REC_ID=T.SOLUTION_ID AND A.ANALYSIS_NO=" & ANNo & " ORDER BY A.ID"


        OleDbAdapter = New OleDbDataAdapter(sSQL, OleDbConn)
        OleDbAdapter.Fill(OleDbDataSet)
        ' With no matching rows, the form keeps its current values and the edit timer is not
        ' started.
        If OleDbDataSet.Rows.Count = 0 Then Exit Sub
        cboTank.Text = OleDbDataSet.Rows(0).Item(3) & ""
        txtAnalysisDate.Text = OleDbDataSet.Rows(0).Item(2)
        ' The number is shown padded to five digits, so 42 becomes "00042", and Val reads it back
        ' as 42 when saving.
        txtAnalysisNo.Text = Format(OleDbDataSet.Rows(0).Item(1), "00000")
        ' An analyst name already typed is kept, and the stored one is used only when the box is
        ' empty.
        If txtAnalyst.Text = "" Then
            txtAnalyst.Text = OleDbDataSet.Rows(0).Item(18) & ""
        End If
        OleDbConn.Close()
        OleDbConn.Dispose()
        tmrAnalysisEdit.Enabled = True

    End Sub
    Private Sub btnEditAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAnalysis.Click
        'LOAD THE ANALYSIS TO EDIT
        ANNo = 0
        If dgvAnalysisHistory.Rows.Count = 0 Then Exit Sub
        If dgvAnalysisHistory.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        ' Existing results are set to zero before the selected analysis is loaded.
        For i = 0 To dgvChemicalsToAnalyse.Rows.Count - 1
            dgvChemicalsToAnalyse.Rows(i).Cells(7).Value = 0
        Next
        ' ANNo comes from cell 1 of the selected history row and then drives both the load and the
        ' delete that runs before the reinsert.
        ANNo = dgvAnalysisHistory.CurrentRow.Cells(1).Value
        GetAnalysisToEdit()
        btnDeleteAnalysisRecord.Enabled = True
        btnSaveChemicalAnaysis.Enabled = True
        tabSolutionAnalysis.SelectTab(0)
        btnPrint.Enabled = True
    End Sub


End Class
