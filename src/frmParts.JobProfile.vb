' Manages a part's job profile on the parts form. The profile is a JOBS row with BATCH_NO 'JOB
' PROFILE', and its treatments are LINK_TABLE rows; the file also handles part deletion, the photo
' list and paired requirement checkboxes. Loading starts in GetJobProfile and falls back to
' GetLastJobProcess; both fill the text boxes and look up department, finish and specification
' names from their IDs. Saving runs btnUpdate_Click, then AddEditJobProfile, which writes the JOBS
' row, calls UpdateTreatments and reloads. Form fields carry state between these steps:
' JobProfileID decides insert or update, DeptRecID, FinishRecID and SpecRecID supply the keys, and
' GetProfile controls the department lookup.
Imports System.Data.OleDb
Imports System.Media
Imports System.Windows.Forms.VisualStyles
Imports System.Drawing.Imaging

Partial Public Class frmParts
    Inherits Form

    ''' <summary>
    ''' Saves the profile for the current part. A zero JobProfileID means no profile row exists yet,
    ''' so a new REC_ID is picked and an INSERT is built; otherwise the existing row is updated by
    ''' REC_ID. PartRecID, CustomerRecID, FinishRecID, SpecRecID and DeptRecID must already be set,
    ''' because they are written into the statement.
    ''' </summary>
    Private Sub AddEditJobProfile()
        ' Stored in ROHS as 1 or 0; the loaders tick the box again only when the stored value
        ' equals 1.
        Dim RoHSFlag As Integer
        If chkRoHSProfile.Checked = True Then
            RoHSFlag = 1
        Else
            RoHSFlag = 0
        End If

        Dim mycon As OleDbConnection = New OleDbConnection
        Dim mytable As DataTable = New DataTable

        Dim MaxIDTable As DataTable = New DataTable

        mycon.ConnectionString = ValdaviaDBCS
        If JobProfileID = 0 Then
            SQL = "SELECT MAX(REC_ID) FROM JOBS"
            Dim maxID As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
            maxID.Fill(MaxIDTable)

            ' MAX over an empty JOBS table still returns one row holding DBNull, which starts
            ' numbering at 1. Otherwise the maximum plus one is used, so a maximum of 57 gives
            ' REC_ID 58.
            If MaxIDTable.Rows(0)(0) Is System.DBNull.Value Then
                JobProfileID = 1
            Else
                If MaxIDTable.Rows.Count > 0 Then
                    JobProfileID = MaxIDTable.Rows(0).Item(0)
                    JobProfileID += 1
                Else
                    JobProfileID = 1
                End If
            End If

            SQL = "INSERT INTO JOBS (JOB_NO, COY_ID, PART_ID, SERIAL_NO, RELEASE_NO, TEXT_LINE1, TEXT_LINE2, TEXT_LINE3, TEXT_LINE4, TEXT_LINE5, TEXT_LINE6, FINISH_ID, SPECIFICATION_ID, DEPT_ID, USERNAME, REC_ID, BATCH_NO, ROHS) "
            ' JOB_NO is 'P' followed by the part ID padded to six digits, so PartRecID 42 gives
            ' 'P000042'. Numeric IDs are joined into the text, while the user-typed fields go
            ' through the nine ? placeholders.
            SQL += "VALUES ('" & "P" & Format(PartRecID, "000000") & "', " & CustomerRecID & ", " & PartRecID & ", ?, ?, ?, ?, ?, ?, ?, ?, " & FinishRecID & ", " & SpecRecID & ", " & DeptRecID & ", ?, " & JobProfileID & ", 'JOB PROFILE', " & RoHSFlag & ")"
        Else
            ' Uses the same columns and placeholder order as the INSERT, so the single parameter
            ' list below serves both statements. REC_ID and BATCH_NO are not changed.
            SQL = "UPDATE JOBS SET JOB_NO='P" & Format(PartRecID, "000000") & "', COY_ID= " & CustomerRecID & ", PART_ID= " & PartRecID & ", SERIAL_NO= ?, RELEASE_NO= ?, TEXT_LINE1= ?, TEXT_LINE2= ?, TEXT_LINE3= ?, TEXT_LINE4= ?, TEXT_LINE5= ?, TEXT_LINE6= ?, FINISH_ID= " & FinishRecID & ", SPECIFICATION_ID= " & SpecRecID & ", DEPT_ID= " & DeptRecID & ", USERNAME= ?, ROHS=" & RoHSFlag & " "
            SQL += " WHERE REC_ID=" & JobProfileID
        End If

        ' OleDb binds ? parameters by position, not by name. These nine calls must therefore
        ' follow the placeholder order: serial, release, the six text lines, then user.
        Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
        mycmd2.SelectCommand.Parameters.AddWithValue("?", txtSerialNo.Text)
        mycmd2.SelectCommand.Parameters.AddWithValue("?", txtReleaseNo.Text)
        mycmd2.SelectCommand.Parameters.AddWithValue("?", txtText1.Text)
        mycmd2.SelectCommand.Parameters.AddWithValue("?", txtText2.Text)
        mycmd2.SelectCommand.Parameters.AddWithValue("?", txtText3.Text)
        mycmd2.SelectCommand.Parameters.AddWithValue("?", txtText4.Text)
        mycmd2.SelectCommand.Parameters.AddWithValue("?", txtText5.Text)
        mycmd2.SelectCommand.Parameters.AddWithValue("?", txtText6.Text)
        ' Appending an empty string turns a Nothing user into empty text.
        mycmd2.SelectCommand.Parameters.AddWithValue("?", User & "")

        ' Fill runs the INSERT or UPDATE through the adapter's select command. The table receives
        ' no rows, so Update has nothing to send.
        mycmd2.Fill(mytable)
        mycmd2.Update(mytable)
        mycon.Close()
        mycon.Dispose()
        ' Treatments are saved after the JOBS row so that new LINK_TABLE rows get the JobProfileID
        ' set above. The reload then shows the saved profile, and the clone tick, text and ID are
        ' cleared.
        UpdateTreatments()
        GetJobProfile()
        chkClone.Checked = False
        txtClone.Text = ""
        CloneID = 0
    End Sub

    ''' <summary>
    ''' Finds the REC_ID of the department typed or chosen in cboDept. Both sides are uppercased,
    ''' and the text is compared with DEPT and NOTES joined by one space, so 'Plating line' matches
    ''' DEPT 'PLATING' with NOTES 'LINE'. If nothing matches, DeptRecID is set to 0.
    ''' </summary>
    Private Sub GetDeptRecID()
        SQL = "SELECT REC_ID, DEPT, NOTES FROM DEPARTMENTS WHERE  UCASE(DEPT) & ' ' & UCASE(NOTES)=?"
        Dim mycon As OleDbConnection = New OleDbConnection
        Dim mytable As DataTable = New DataTable
        mycon.ConnectionString = ValdaviaDBCS
        Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
        mycmd2.SelectCommand.Parameters.AddWithValue("?", UCase(cboDept.Text))
        mycmd2.Fill(mytable)
        If mytable.Rows.Count > 0 Then

            DeptRecID = mytable.Rows(0).Item(0)

        Else
            DeptRecID = 0
        End If
        mycon.Close()
        mycon.Dispose()
    End Sub

    ''' <summary>
    ''' A click marks the next text change as the user's own, which turns the lookup in TextChanged
    ''' back on.
    ''' </summary>
    Private Sub cboDept_Click(sender As Object, e As EventArgs) Handles cboDept.Click
        GetProfile = False
    End Sub

    ''' <summary>
    ''' While GetProfile is True, text written by the loading code is not looked up. This keeps the
    ''' DeptRecID just read from the job row from being replaced.
    ''' </summary>
    Private Sub cboDept_TextChanged(sender As Object, e As EventArgs) Handles cboDept.TextChanged
        If GetProfile = False Then
            GetDeptRecID()
        End If
    End Sub

    ''' <summary>
    ''' Illegal characters in the tab's controls are replaced before anything is saved. If the part
    ''' has no record yet, the profile is only marked as pending and the part tab is shown.
    ''' Otherwise the profile is saved first and then the part.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ReplaceIllegalChar(tabJobProfile)
        If PartRecID = 0 Then
            AddPartProfile = True
            tabParts.SelectTab(0)

        Else
            AddPartProfile = False
            AddEditJobProfile()
            SavePart()
        End If
        lblProfileToAdd.Visible = AddPartProfile
    End Sub

    ''' <summary>
    ''' Loads the newest profile row for the part; ORDER BY ID DESC puts it first. Each ID is
    ''' assigned before the lookup that reads it. Storing REC_ID in JobProfileID makes the next save
    ''' an UPDATE. If there is no profile, it falls back to the part's latest job of any batch.
    ''' </summary>
    Private Sub GetJobProfile()
        GetProfile = True
        SQL = "SELECT ID, REC_ID, JOB_NO, SERIAL_NO, RELEASE_NO, TEXT_LINE1, TEXT_LINE2, TEXT_LINE3, TEXT_LINE4, TEXT_LINE5, TEXT_LINE6, FINISH_ID, SPECIFICATION_ID, DEPT_ID, ROHS FROM JOBS  WHERE BATCH_NO='JOB PROFILE' AND PART_ID=" & PartRecID & " ORDER BY ID DESC"
        Dim mycon As OleDbConnection = New OleDbConnection
        Dim mytable As DataTable = New DataTable
        mycon.ConnectionString = ValdaviaDBCS
        Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
        mycmd2.Fill(mytable)
        If mytable.Rows.Count > 0 Then
            ' Column positions follow the SELECT list: 1 is REC_ID, 3 to 10 are the text fields,
            ' 11 is finish, 12 is specification, 13 is department and 14 is ROHS.
            DeptRecID = mytable.Rows(0).Item(13)
            GetProfileDept()
            FinishRecID = mytable.Rows(0).Item(11)
            GetProfileFinish()
            SpecRecID = mytable.Rows(0).Item(12)
            GetProfileSpec()

            JobProfileID = mytable.Rows(0).Item(1)

            ' Appending an empty string turns a DBNull field into empty text, so the assignment
            ' does not fail.
            txtSerialNo.Text = mytable.Rows(0).Item(3) & ""
            txtReleaseNo.Text = mytable.Rows(0).Item(4) & ""
            txtText1.Text = mytable.Rows(0).Item(5) & ""
            txtText2.Text = mytable.Rows(0).Item(6) & ""
            txtText3.Text = mytable.Rows(0).Item(7) & ""
            txtText4.Text = mytable.Rows(0).Item(8) & ""
            txtText5.Text = mytable.Rows(0).Item(9) & ""
            txtText6.Text = mytable.Rows(0).Item(10) & ""

            If mytable.Rows(0).Item(14) = 1 Then
                chkRoHSProfile.Checked = True
            Else
                chkRoHSProfile.Checked = False
            End If
            GetJobTreatments()
            ' The caption shows that saving will update an existing profile; ResetJobProfile sets
            ' it back to Add.
            btnUpdate.Text = "Update"
        Else

            JobProfileID = 0
            GetLastJobProcess()

        End If
        mycon.Close()
        mycon.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the fields from the part's most recent job of any batch, so a new profile can start
    ''' from it. JobProfileID stays 0, so saving inserts a new profile row and leaves that job
    ''' unchanged. If the part has no jobs at all, the fields are cleared and a message is shown.
    ''' </summary>
    Private Sub GetLastJobProcess()
        GetProfile = True
        SQL = "SELECT ID, REC_ID, JOB_NO, SERIAL_NO, RELEASE_NO, TEXT_LINE1, TEXT_LINE2, TEXT_LINE3, TEXT_LINE4, TEXT_LINE5, TEXT_LINE6, FINISH_ID, SPECIFICATION_ID, DEPT_ID, ROHS FROM JOBS  WHERE   PART_ID=" & PartRecID & " ORDER BY ID DESC"
        Dim mycon As OleDbConnection = New OleDbConnection
        Dim mytable As DataTable = New DataTable
        mycon.ConnectionString = ValdaviaDBCS
        Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
        mycmd2.Fill(mytable)
        If mytable.Rows.Count > 0 Then
            DeptRecID = mytable.Rows(0).Item(13)
            GetProfileDept()
            FinishRecID = mytable.Rows(0).Item(11)
            GetProfileFinish()
            SpecRecID = mytable.Rows(0).Item(12)
            GetProfileSpec()
            JobProfileID = 0
            txtSerialNo.Text = mytable.Rows(0).Item(3) & ""
            txtReleaseNo.Text = mytable.Rows(0).Item(4) & ""
            txtText1.Text = mytable.Rows(0).Item(5) & ""
            txtText2.Text = mytable.Rows(0).Item(6) & ""
            txtText3.Text = mytable.Rows(0).Item(7) & ""
            txtText4.Text = mytable.Rows(0).Item(8) & ""
            txtText5.Text = mytable.Rows(0).Item(9) & ""
            txtText6.Text = mytable.Rows(0).Item(10) & ""

            If mytable.Rows(0).Item(14) = 1 Then
                chkRoHSProfile.Checked = True
            Else
                chkRoHSProfile.Checked = False
            End If
            GetJobTreatments()
        Else
            JobProfileID = 0
            ResetJobProfile()
            MsgBox("There is no available job profile", vbInformation, "Job Profile")
        End If
        mycon.Close()
        mycon.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the finish name for FinishRecID, or blank text when no FINISH row has that ID.
    ''' </summary>
    Private Sub GetProfileFinish()
        SQL = "SELECT FINISH FROM FINISH WHERE REC_ID=" & FinishRecID
        Dim mycon As OleDbConnection = New OleDbConnection
        Dim mytable As DataTable = New DataTable
        mycon.ConnectionString = ValdaviaDBCS
        Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
        mycmd2.Fill(mytable)
        If mytable.Rows.Count > 0 Then
            txtFinish.Text = mytable.Rows(0).Item(0)
        Else
            txtFinish.Text = ""
        End If
        mycon.Close()
        mycon.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as GetProfileFinish, for the specification name.
    ''' </summary>
    Private Sub GetProfileSpec()
        SQL = "SELECT SPECIFICATION FROM SPECIFICATIONS WHERE REC_ID=" & SpecRecID
        Dim mycon As OleDbConnection = New OleDbConnection
        Dim mytable As DataTable = New DataTable
        mycon.ConnectionString = ValdaviaDBCS
        Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
        mycmd2.Fill(mytable)

        If mytable.Rows.Count > 0 Then
            txtSpecification.Text = mytable.Rows(0).Item(0)
        Else
            txtSpecification.Text = ""
        End If
        mycon.Close()
        mycon.Dispose()
    End Sub

    ''' <summary>
    ''' Writes only the DEPT text, not the department-and-notes form that GetDeptRecID matches. For
    ''' this reason both loaders set GetProfile to True before calling it.
    ''' </summary>
    Private Sub GetProfileDept()
        SQL = "SELECT DEPT FROM DEPARTMENTS WHERE REC_ID=" & DeptRecID
        Dim mycon As OleDbConnection = New OleDbConnection
        Dim mytable As DataTable = New DataTable
        mycon.ConnectionString = ValdaviaDBCS
        Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
        mycmd2.Fill(mytable)

        If mytable.Rows.Count > 0 Then
            cboDept.Text = mytable.Rows(0).Item(0)
        Else
            cboDept.Text = ""
        End If
        mycon.Close()
        mycon.Dispose()
    End Sub

    ''' <summary>
    ''' Puts the tab back into an empty add-new state. All IDs become zero so the next save inserts,
    ''' the text and treatment grid are cleared, the caption returns to Add, and the pending-profile
    ''' flag and label are turned off.
    ''' </summary>
    Private Sub ResetJobProfile()
        DeptRecID = 0
        SpecRecID = 0
        FinishRecID = 0
        JobProfileID = 0
        txtFinish.Text = ""
        txtSpecification.Text = ""
        cboDept.Text = ""
        txtSerialNo.Text = ""
        txtReleaseNo.Text = ""
        txtText1.Text = ""
        txtText2.Text = ""
        txtText3.Text = ""
        txtText4.Text = ""
        txtText5.Text = ""
        txtText6.Text = ""
        chkRoHSProfile.Checked = False
        cboTreatmentProcess.Text = ""
        btnUpdate.Text = "Add"
        dgvTreatments.Rows.Clear()
        lblPart.Text = "Part Job Profile"

        AddPartProfile = False
        lblProfileToAdd.Visible = AddPartProfile
    End Sub

    ''' <summary>
    ''' Each grid row becomes at most one statement. Cells(0) is the tick (True or False; Mono's
    ''' grid shows only a Boolean as ticked), Cells(1) the position, Cells(3) the notes, Cells(7)
    ''' the treatment, Cells(8) the link type and Cells(9) the LINK_TABLE ID (0 when not stored).
    ''' </summary>
    Private Sub UpdateTreatments()
        ' Each row is tested against three cases that cannot overlap, because add and amend need
        ' opposite Cells(6) values and delete needs an unticked row. A row that fits none of them
        ' runs nothing, for example an unticked row that was never stored.
        If dgvTreatments.Rows.Count > 0 Then
            For r As Integer = 0 To dgvTreatments.Rows.Count - 1
                ' SQL is a shared field, so it is cleared for each row; otherwise a row matching
                ' no case would run the previous row's statement again.
                SQL = ""
                Dim notes As String = Nothing
                Dim proc As Single
                Dim rID As Single
                Dim del As Single
                proc = dgvTreatments.Rows(r).Cells(0).Value
                rID = dgvTreatments.Rows(r).Cells(9).Value
                del = dgvTreatments.Rows(r).Cells(6).Value
                ' Example: JobProfileID 58 with position 3 and treatment 12 gives VALUES(3, 'JOB',
                ' 58, 12, ?), with the notes bound to the placeholder.
                If CBool(dgvTreatments.Rows(r).Cells(0).Value) = True And dgvTreatments.Rows(r).Cells(9).Value = 0 And dgvTreatments.Rows(r).Cells(6).Value = 0 Then
                    'add new treatment

                    SQL = "INSERT INTO LINK_TABLE (POS, LINK_TYPE, REC1_ID, REC2_ID, NOTES) VALUES(" & dgvTreatments.Rows(r).Cells(1).Value & ", 'JOB'" & ", " & JobProfileID & ", " & dgvTreatments.Rows(r).Cells(7).Value & ", ?)"
                    notes = dgvTreatments.Rows(r).Cells(3).Value & ""
                End If

                If CBool(dgvTreatments.Rows(r).Cells(0).Value) = False And dgvTreatments.Rows(r).Cells(9).Value > 0 And dgvTreatments.Rows(r).Cells(8).Value = "JOB" Then
                    'delete treatment
                    SQL = "DELETE FROM LINK_TABLE WHERE LINK_TYPE='JOB' AND ID=" & dgvTreatments.Rows(r).Cells(9).Value
                    ' The delete has no placeholder, so notes is set to Nothing and no parameter
                    ' is added for it.
                    notes = Nothing
                End If
                ' Cells(6) is written to REC1_ID, and Cells(9) picks the LINK_TABLE row to change.
                If CBool(dgvTreatments.Rows(r).Cells(0).Value) = True And dgvTreatments.Rows(r).Cells(6).Value > 0 And dgvTreatments.Rows(r).Cells(8).Value = "JOB" Then
                    'amend
                    SQL = "UPDATE LINK_TABLE SET POS=" & dgvTreatments.Rows(r).Cells(1).Value & "," & "LINK_TYPE='JOB'," & "REC1_ID=" & dgvTreatments.Rows(r).Cells(6).Value & ", " & "REC2_ID=" & dgvTreatments.Rows(r).Cells(7).Value & ", " & "NOTES=?" & " WHERE ID=" & dgvTreatments.Rows(r).Cells(9).Value
                    notes = dgvTreatments.Rows(r).Cells(3).Value & ""
                End If

                If SQL <> "" Then

                    Using mycon As OleDbConnection = New OleDbConnection
                    Dim mytable As DataTable = New DataTable
                    mycon.ConnectionString = ValdaviaDBCS
                    mycon.Open()
                    Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
                    ' Only statements with a NOTES placeholder get a parameter; notes is Nothing
                    ' only for a delete.
                    If notes IsNot Nothing Then
                        mycmd2.SelectCommand.Parameters.AddWithValue("?", notes)
                    End If
                    mycmd2.Fill(mytable)
                    mycmd2.Update(mytable)
                    mycon.Close()
                    mycon.Dispose()
                    End Using

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enables the photo list only if at least one of the customer's parts has a PHOTO_FILE longer
    ''' than one character. Otherwise the box is disabled and unticked; if it was ticked, this also
    ''' hides the photo grid through chkPhotoList_CheckedChanged.
    ''' </summary>
    Private Sub CheckPhotos()
        SQL = "SELECT ID FROM PARTS WHERE LEN(PHOTO_FILE)>1 AND COY_ID=" & CustomerRecID
        Dim mycon As OleDbConnection = New OleDbConnection
        Dim mytable As DataTable = New DataTable

        mycon.ConnectionString = ValdaviaDBCS
        Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
        mycmd2.Fill(mytable)
        If mytable.Rows.Count > 0 Then
            chkPhotoList.Enabled = True
        Else
            chkPhotoList.Enabled = False
            chkPhotoList.Checked = False
        End If

        mycon.Close()
        mycon.Dispose()
    End Sub

    ''' <summary>
    ''' Besides clearing the profile, this clears the clone tick, text and CloneID, as
    ''' AddEditJobProfile does after a save.
    ''' </summary>
    Private Sub btnResetJobProfile_Click(sender As Object, e As EventArgs) Handles btnResetJobProfile.Click
        ResetJobProfile()
        AddPartProfile = False
        lblProfileToAdd.Visible = AddPartProfile
        chkClone.Checked = False
        CloneID = 0
        txtClone.Text = ""
    End Sub

    Private Sub btnJobProfile_Click(sender As Object, e As EventArgs) Handles btnJobProfile.Click
        tabParts.SelectTab(2)
    End Sub

    Private Sub btnEditPart_Click(sender As Object, e As EventArgs) Handles btnEditPart.Click
        tabParts.SelectTab(0)
    End Sub

    ''' <summary>
    ''' After a Yes answer, deletes the part's row by REC_ID and clears the form with ResetPart. The
    ''' statement only touches PARTS.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim ans As MsgBoxResult
        ans = MsgBox("Are you sure you want to delete this part?", vbQuestion + vbYesNo, "Delete Part")
        If ans = vbYes Then
            SQL = "DELETE FROM PARTS WHERE REC_ID=" & PartRecID
            Using mycon As OleDbConnection = New OleDbConnection
            Dim mytable As DataTable = New DataTable
            mycon.ConnectionString = ValdaviaDBCS
            mycon.Open()
            Dim mycmd2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, mycon)
            mycmd2.Fill(mytable)
            mycmd2.Update(mytable)
            mycon.Close()
            mycon.Dispose()
            End Using
            ResetPart()
        End If
    End Sub

    Private Sub dgvParts_SelectionChanged(sender As Object, e As EventArgs) Handles dgvParts.SelectionChanged
        GetPartPhoto()
    End Sub

    ''' <summary>
    ''' The single picture is hidden in both cases. Ticking shows the photo grid and refreshes its
    ''' contents.
    ''' </summary>
    Private Sub chkPhotoList_CheckedChanged(sender As Object, e As EventArgs) Handles chkPhotoList.CheckedChanged
        picPartPic.Visible = False
        dgvPartPhotos.Visible = chkPhotoList.Checked
        If chkPhotoList.Checked = True Then
            RefreshPhotoList()
        End If
    End Sub

    Private Sub dgvPartPhotos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPartPhotos.CellContentClick

    End Sub

    ''' <summary>
    ''' Leaves search mode. When AddPartTo is empty or 'ADDED', PartID is cleared and PartSelected
    ''' runs. Editing is disabled while picking for a quotation or order; otherwise it is enabled
    ''' and the part tab is shown.
    ''' </summary>
    Private Sub dgvPartPhotos_DoubleClick(sender As Object, e As EventArgs) Handles dgvPartPhotos.DoubleClick
        RecordListSearch = ""
        chkSearchMode.Checked = False
        If AddPartTo = "" Or AddPartTo = "ADDED" Then
            PartID = 0
            PartSelected()
        End If


        If AddPartTo = "QUOTATION" Or AddPartTo = "ORDERS" Then
            btnEdit.Enabled = False
        Else
            btnEdit.Enabled = True
            tabParts.SelectTab(0)
        End If
    End Sub

    ''' <summary>
    ''' This and the following paired handlers enable the dependent box only while its requirement
    ''' is ticked. Clearing the requirement also unticks the dependent box, so it does not stay
    ''' ticked while disabled.
    ''' </summary>
    Private Sub chkApprovalsReq_CheckedChanged(sender As Object, e As EventArgs) Handles chkApprovalsReq.CheckedChanged
        If chkApprovalsReq.Checked = True Then
            chkAppHeld.Enabled = True
        Else
            chkAppHeld.Enabled = False
            chkAppHeld.Checked = False
        End If
    End Sub

    Private Sub chkSpecReq_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpecReq.CheckedChanged
        If chkSpecReq.Checked = True Then
            chkSpecHeld.Enabled = True
        Else
            chkSpecHeld.Enabled = False
            chkSpecHeld.Checked = False
        End If
    End Sub

    Private Sub chkPartDrg_CheckedChanged(sender As Object, e As EventArgs) Handles chkPartDrg.CheckedChanged
        If chkPartDrg.Checked = True Then
            chkDrwgHeld.Enabled = True
        Else
            chkDrwgHeld.Enabled = False
            chkDrwgHeld.Checked = False
        End If
    End Sub

    Private Sub chkDimTol_CheckedChanged(sender As Object, e As EventArgs) Handles chkDimTol.CheckedChanged
        If chkDimTol.Checked = True Then
            chkDimTolCanDo.Enabled = True
        Else
            chkDimTolCanDo.Enabled = False
            chkDimTolCanDo.Checked = False
        End If
    End Sub

    Private Sub chkAccepCrit_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccepCrit.CheckedChanged
        If chkAccepCrit.Checked = True Then
            chkAccCanDo.Enabled = True
        Else
            chkAccCanDo.Enabled = False
            chkAccCanDo.Checked = False
        End If
    End Sub

    Private Sub chkTestReq_CheckedChanged(sender As Object, e As EventArgs) Handles chkTestReq.CheckedChanged
        If chkTestReq.Checked = True Then
            chkTestCanDo.Enabled = True
        Else
            chkTestCanDo.Enabled = False
            chkTestCanDo.Checked = False
        End If
    End Sub

    Private Sub chkNDT_CheckedChanged(sender As Object, e As EventArgs) Handles chkNDT.CheckedChanged
        If chkNDT.Checked = True Then
            chkNDTCanDo.Enabled = True
        Else
            chkNDTCanDo.Enabled = False
            chkNDTCanDo.Checked = False
        End If
    End Sub

    Private Sub chkMask_CheckedChanged(sender As Object, e As EventArgs) Handles chkMask.CheckedChanged
        If chkMask.Checked = True Then
            chkMaskCD.Enabled = True
        Else
            chkMaskCD.Enabled = False
            chkMaskCD.Checked = False
        End If
    End Sub

    Private Sub chkHT_CheckedChanged(sender As Object, e As EventArgs) Handles chkHT.CheckedChanged
        If chkHT.Checked = True Then
            chkHTCD.Enabled = True
        Else
            chkHTCD.Enabled = False
            chkHTCD.Checked = False
        End If
    End Sub

    Private Sub chkSubCon_CheckedChanged(sender As Object, e As EventArgs) Handles chkSubCon.CheckedChanged
        If chkSubCon.Checked = True Then
            chkSCCD.Enabled = True
        Else
            chkSCCD.Enabled = False
            chkSCCD.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The colour follows the tick state: dark green when ticked, dark red when not.
    ''' </summary>
    Private Sub chkCR_CheckedChanged(sender As Object, e As EventArgs) Handles chkCR.CheckedChanged
        If chkCR.Checked = True Then
            chkCR.ForeColor = Color.DarkGreen
        Else
            chkCR.ForeColor = Color.DarkRed
        End If
    End Sub

End Class
