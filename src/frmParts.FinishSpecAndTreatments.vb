' Backs the finish, specification and treatment part of a parts form, plus part totals, the part
' photo and list refresh. The finish and specification boxes share one floating list panel: typing
' runs a lookup that fills it, focus records which box it serves in SelectFromList, and a click on
' it writes the chosen text back. The click then resolves FinishRecID or SpecRecID and rebuilds
' the treatment grid from link rows for the finish, the specification and JobProfileID. While
' GetProfile is True, text changes skip the lookups, and any keypress or list click sets it back
' to False.
Imports System.Data.OleDb

Partial Public Class frmParts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disables delete as soon as any QUOTE price book row points at this part. It never re-enables
    ''' the button, so another routine must set it back.
    ''' </summary>
    Private Sub RefreshPartQuotations()
        SQL = "SELECT ID FROM PRICE_BOOK WHERE PRICE_TYPE='QUOTE' AND PART_ID=" & PartRecID
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The totals leave out the row whose batch is 'JOB PROFILE'. Columns come back as ordered sum,
    ''' job count, processed sum, and are read by index in that order below.
    ''' </summary>
    Private Sub GetTotalPartQty()
        SQL = "SELECT SUM(ORDER_QTY), COUNT(ID), SUM(PROCESSED_QTY) FROM JOBS WHERE BATCH_NO<>'JOB PROFILE' AND PART_ID=" & PartRecID
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        Try
            ' "0.##" drops trailing zeros, so 12.50 shows as "12.5" and 3 shows as "3".
            txtTotalProcessed.Text = Format(Val(dt.Rows(0)(2)), "0.##")
            txtJobs.Text = dt.Rows(0)(1)
            txtTotalOrdered.Text = Format(Val(dt.Rows(0)(0)), "0.##")
        Catch ex As Exception
            ' Any failure reading the aggregate row resets the three totals to "0" and also clears
            ' the first-processed box.
            txtTotalProcessed.Text = "0"
            txtJobs.Text = "0"
            txtTotalOrdered.Text = "0"
            txtFirstProcessed.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Paints the refresh button Goldenrod to mark the list as out of date rather than refreshing
    ''' at once. btnRefreshList_Click sets it back to LightSteelBlue.
    ''' </summary>
    Private Sub chkShowAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowAll.CheckedChanged
        btnRefreshList.Enabled = True
        btnRefreshList.BackColor = Color.Goldenrod
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        RecordListSearch = ""
        btnDelete.Enabled = False
        chkChangeCustomer.Checked = False
        chkSearchMode.Checked = False
        ' Reloads the selected part only when the form is not picking a part for another screen.
        ' PartID is zeroed first so PartSelected reads the grid selection.
        If AddPartTo = "" Or AddPartTo = "ADDED" Then
            PartID = 0
            Call PartSelected()
        End If
        tabParts.SelectTab(0)
        Call GetJobProfile()
        ' Labels treat a single & as a mnemonic marker, so "A&B" must become "A&&B" to show the
        ' ampersand.
        lblPart.Text = txtCustomer.Text & " - " & txtPartNo.Text.Replace("&", "&&") & " " & txtPartName.Text.Replace("&", "&&")
    End Sub

    Private Sub dgvParts_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvParts.CellContentClick
        ' Editing stays blocked while the form is picking a part for a quotation or order.
        ' dgvParts_Click applies the same rule.
        If AddPartTo = "QUOTATION" Or AddPartTo = "ORDERS" Then
            btnEdit.Enabled = False
        Else
            btnEdit.Enabled = True
        End If
    End Sub

    Private Sub GetPartPhoto()
        Dim strPicPath As String = ""
        ' The picture is hidden first, so every early exit below leaves it hidden.
        picPartPic.Visible = False
        If dgvParts.Rows.Count = 0 Then Exit Sub
        If dgvParts.CurrentRow.Cells(0).Value Is DBNull.Value Then Exit Sub
        ' Column 17 holds a file name relative to PicturePath. Appending "" turns DBNull into an
        ' empty string, which then exits.
        strPicPath = dgvParts.CurrentRow.Cells(17).Value & ""
        If strPicPath = "" Then Exit Sub
        Try
            ' The old image is disposed only after the new one is assigned, so the box never shows
            ' a disposed image. If loading fails, the old image stays assigned but hidden.
            Dim oldPic As Image = picPartPic.Image
            picPartPic.Image = Image.FromFile(PicturePath & strPicPath)
            If oldPic IsNot Nothing Then oldPic.Dispose()
            picPartPic.Visible = True
        Catch ex As Exception
            picPartPic.Visible = False
        End Try
    End Sub

    Private Sub btnRefreshList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshList.Click
        btnRefreshList.BackColor = Color.LightSteelBlue
        btnRefreshList.Enabled = False
        btnEdit.Enabled = False
        ' Lets the disabled, recoloured button repaint before the refresh runs.
        Application.DoEvents()
        RefreshPartsList()
        btnRefreshList.Enabled = True
        If chkPhotoList.Checked Then RefreshPhotoList()
    End Sub

    Private Sub dgvParts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvParts.Click
        If AddPartTo = "QUOTATION" Or AddPartTo = "ORDERS" Then
            btnEdit.Enabled = False
        Else
            btnEdit.Enabled = True
        End If
    End Sub

    Private Sub dgvParts_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvParts.DoubleClick
        RecordListSearch = ""
        chkSearchMode.Checked = False
        ' Same reload rule as btnEdit_Click. In picking mode it returns before switching tabs, so
        ' the list stays in view.
        If AddPartTo = "" Or AddPartTo = "ADDED" Then
            PartID = 0
            Call PartSelected()
        End If
        If AddPartTo = "QUOTATION" Or AddPartTo = "ORDERS" Then
            btnEdit.Enabled = False
            Exit Sub
        End If
        btnEdit.Enabled = True
        tabParts.SelectTab(0)
    End Sub

    Private Sub chkShowUniversalParts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowUniversalParts.CheckedChanged
        btnRefreshList.BackColor = Color.Goldenrod
        btnRefreshList.Enabled = True
    End Sub

    Private Sub chkUniversalPart_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUniversalPart.CheckedChanged
        ' Universal part and change customer are kept mutually exclusive: checking universal
        ' unticks and locks change customer.
        If chkUniversalPart.Checked = True Then
            chkChangeCustomer.Checked = False
            chkChangeCustomer.Enabled = False
        Else
            chkChangeCustomer.Enabled = True
        End If
    End Sub

    Private Sub chkUniversalPart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUniversalPart.Click
        ' Ticking universal on a part whose customer is not "UNIVERSAL PART" clears the customer
        ' and sets UniPartToCPart to 1.
        If txtCustomer.Text <> "UNIVERSAL PART" And chkUniversalPart.Checked Then
            txtCustomer.Text = ""
            UniPartToCPart = 1
        End If
    End Sub

    Private Sub chkChangeCustomer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeCustomer.CheckedChanged
    End Sub

    Private Sub chkChangeCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChangeCustomer.Click
        ' Clears both the customer text and CustomerRecID, so the old customer ID is not kept with
        ' a blank name.
        If chkChangeCustomer.Checked = True Then
            txtCustomer.Text = ""
            CustomerRecID = 0
        End If
    End Sub

    Private Sub GetFinish()
        lstRecList2.Items.Clear()
        If txtFinish.Text = "" Then
            pnlRecList2.Visible = False
            Exit Sub
        End If
        ' INSTR returns the match position, or 0 when there is none, so a row matches when the
        ' typed text appears anywhere in FINISH or FINISH_DESC. Items read "FINISH FINISH_DESC",
        ' the same form GetFinishRecID matches.
        SQL = "SELECT FINISH & ' ' & FINISH_DESC FROM FINISH " _
        & " WHERE (INSTR(FINISH,?) OR  " _
        & " INSTR(FINISH_DESC,?))"
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        ' OleDb binds ? placeholders by position, so both are filled with the same text and the
        ' names do not matter.
        da.SelectCommand.Parameters.AddWithValue("@p1", txtFinish.Text)
        da.SelectCommand.Parameters.AddWithValue("@p2", txtFinish.Text)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            pnlRecList2.Visible = True
        Else
            pnlRecList2.Visible = False
        End If
        ' Sizes the panel at 20 px per row up to 9 rows and caps it at 200 px. For example, 3 rows
        ' give 60 px, and 0 rows give height 0 with the panel hidden.
        If dt.Rows.Count < 10 Then
            pnlRecList2.Height = dt.Rows.Count * 20
        Else
            pnlRecList2.Height = 200
        End If
        For i = 0 To dt.Rows.Count - 1
            lstRecList2.Items.Add(dt.Rows(i)(0) & "")
        Next
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub txtFinish_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFinish.GotFocus
        ' Moves the shared panel directly under the finish box. txtSpecification_GotFocus moves it
        ' under the specification box.
        pnlRecList2.Width = txtFinish.Width
        pnlRecList2.Top = txtFinish.Top + txtFinish.Height
        pnlRecList2.Left = txtFinish.Left
    End Sub

    Private Sub txtFinish_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFinish.KeyPress
        GetProfile = False
    End Sub

    Private Sub txtFinish_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFinish.LostFocus
        ' The panel is not hidden here; that is left to the timer and to lstRecList2_Click.
        ' SelectFromList tells the next list click to fill the finish box.
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "FINISH"
        If Len(txtFinish.Text) < 1 Then
            txtFinish.BackColor = Color.LightYellow
        Else
            txtFinish.BackColor = Color.White
        End If
    End Sub

    Private Sub txtFinish_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFinish.TextChanged
        ' Yellow marks an empty finish and white a filled one. The colour updates even when the
        ' lookup is skipped.
        If Len(txtFinish.Text) < 1 Then
            txtFinish.BackColor = Color.LightYellow
        Else
            txtFinish.BackColor = Color.White
        End If
        If GetProfile = True Then Exit Sub
        GetFinish()
    End Sub

    Private Sub lstRecList2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRecList2.Click
        ' Clearing GetProfile makes the text assignments below rerun their lookups.
        GetProfile = False
        Select Case SelectFromList
            Case "FINISH"
                ' The list row is read before the specification is cleared, because a lookup
                ' rerun by either text change clears the list.
                txtFinish.Text = lstRecList2.Text
                txtSpecification.Text = ""
                ' The specification is cleared because specifications are listed per finish, so
                ' the old one may not belong to the new finish.
                SpecRecID = 0
                Call GetFinishRecID()
                ' Pink flags finish text that matches no FINISH record.
                If FinishRecID = 0 And txtFinish.Text <> "" Then
                    txtFinish.BackColor = Color.LightPink
                End If
                ' Rebuilds the treatment grid with the newly resolved IDs.
                Call GetJobTreatments()
            Case "SPECIFICATION"
                txtSpecification.Text = lstRecList2.Text
                Call GetSpecRecID()
                Call GetJobTreatments()
            Case "CLONE"
                txtClone.Text = lstRecList2.Text
                Call GetCloneID()
                Call GetCloneData()
        End Select
        pnlRecList2.Visible = False
    End Sub

    Private Sub GetFinishRecID()
        ' FrozenProcess is reset first, so a finish that is not found leaves it False.
        FrozenProcess = False
        ' Matches the uppercased "FINISH FINISH_DESC" against the uppercased text. The test
        ' ignores case but needs the whole text exactly as the list shows it, and with duplicates
        ' the first row wins.
        SQL = "SELECT REC_ID, FREEFORM, FINISH_TYPE FROM FINISH WHERE " _
        & " UCASE(FINISH) & ' ' & UCASE(FINISH_DESC)=?"
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@p1", UCase(txtFinish.Text))
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            FinishRecID = dt.Rows(0)(0)
            If dt.Rows(0)(2) & "" = "FROZEN PROCESS" Then
                FrozenProcess = True
            Else
                FrozenProcess = False
            End If
        Else
            FinishRecID = 0
        End If
        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Combines the process links of the current finish, specification and job profile, sorted by
    ''' POS. UNION also drops identical rows.
    ''' </summary>
    Private Sub GetJobTreatments()
        dgvTreatments.Enabled = True
        dgvTreatments.Rows.Clear()
        If NadcapFreeForms = 1 Then
            SQL = " SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM   FROM PROCESSES P, LINK_TABLE L WHERE " _
            & " L.LINK_TYPE='FINISH' " _
            & " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & FinishRecID
            SQL &= " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM  FROM PROCESSES P, LINK_TABLE L WHERE " _
            & " L.LINK_TYPE='SPECIFICATION'  " _
            & " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & SpecRecID
            SQL &= " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM  FROM PROCESSES P, LINK_TABLE L WHERE " _
            & " L.LINK_TYPE='JOB' " _
            & " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & JobProfileID & " ORDER BY L.POS"
        Else
            SQL = " SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM   FROM PROCESSES P, LINK_TABLE L WHERE " _
            & " L.LINK_TYPE='FINISH' " _
            & " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & FinishRecID
            SQL &= " UNION SELECT L.POS, P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM  FROM PROCESSES P, LINK_TABLE L WHERE " _
            & " L.LINK_TYPE='SPECIFICATION'  " _
            & " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & SpecRecID
            ' When NadcapFreeForms is not 1, job rows show the link row's NOTES in the
            ' process-notes column instead of PROCESSES.PROCESS_NOTES.
            SQL &= " UNION SELECT L.POS, P.PROCESS_NAME, L.NOTES, P.NOTES, P.PROCESS_TYPE, L.REC1_ID, L.REC2_ID, L.LINK_TYPE, L.ID, P.FREEFORM  FROM PROCESSES P, LINK_TABLE L WHERE " _
            & " L.LINK_TYPE='JOB' " _
            & " AND P.REC_ID=L.REC2_ID AND L.REC1_ID=" & JobProfileID & " ORDER BY L.POS"
        End If
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        For i = 0 To dt.Rows.Count - 1
            ' The first row's POS becomes the step ProPos. The last row's POS plus that step gives
            ' the next free position, so POS 100, 200, 300 yields "400". An empty result leaves
            ' txtPos and ProPos unchanged.
            If i = 0 Then ProPos = Val(dt.Rows(i)(0))
            If i = dt.Rows.Count - 1 Then
                txtPos.Text = Format(dt.Rows(i)(0) + ProPos, "000")
            End If
            ' Only JOB rows keep REC1_ID in column 6; finish and specification rows get 0 there.
            ' Columns run: include flag, POS, name, process notes, notes, type, REC1, REC2, link
            ' type, link ID, FREEFORM.
            If dt.Rows(i)(7) & "" = "JOB" Then
                dgvTreatments.Rows.Add(True, dt.Rows(i)(0), dt.Rows(i)(1) & "", dt.Rows(i)(2) & "", dt.Rows(i)(3) & "", dt.Rows(i)(4) & "", dt.Rows(i)(5), dt.Rows(i)(6), dt.Rows(i)(7) & "", dt.Rows(i)(8), dt.Rows(i)(9) & "")
            Else
                dgvTreatments.Rows.Add(True, dt.Rows(i)(0), dt.Rows(i)(1) & "", dt.Rows(i)(2) & "", dt.Rows(i)(3) & "", dt.Rows(i)(4) & "", 0, dt.Rows(i)(6), dt.Rows(i)(7) & "", dt.Rows(i)(8), dt.Rows(i)(9) & "")
            End If
        Next
        cn.Close()
        cn.Dispose()
        Call LayoutTreatmentColumns()
    End Sub

    Private Sub LayoutTreatmentColumns()
        ' When NadcapFreeForms is 1, the FREEFORM column fills the width and both notes columns
        ' are hidden. Otherwise FREEFORM is hidden, name and process notes are 700 px wide, and
        ' notes fills the rest.
        If NadcapFreeForms = 1 Then
            dgvTreatments.Columns(10).Visible = True
            dgvTreatments.Columns(3).Visible = False
            dgvTreatments.Columns(4).Visible = False
            dgvTreatments.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            dgvTreatments.Columns(10).Visible = False
            dgvTreatments.Columns(3).Visible = True
            dgvTreatments.Columns(4).Visible = True
            dgvTreatments.Columns(2).Width = 700
            dgvTreatments.Columns(3).Width = 700
            dgvTreatments.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If
    End Sub

    Private Sub GetSpecRecID()
        ' Case-insensitive exact match on the specification text with no finish filter; the first
        ' row wins and no match gives 0.
        SQL = "SELECT REC_ID FROM SPECIFICATIONS WHERE " _
        & " UCASE(SPECIFICATION)=?"
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@p1", UCase(txtSpecification.Text))
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            SpecRecID = dt.Rows(0)(0)
        Else
            SpecRecID = 0
        End If
        If dt.Rows.Count > 0 Then
            SpecRecID = dt.Rows(0)(0)
        Else
            SpecRecID = 0
        End If
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub GetTreatment()
        SQL = "SELECT P.PROCESS_NAME, P.PROCESS_NOTES, P.NOTES, P.PROCESS_TYPE, P.REC_ID, P.FREEFORM "
        ' The combo text is "NAME (TYPE)" as built by GetTreatments, and this query matches it
        ' back through the same concatenation.
        SQL &= "FROM PROCESSES P WHERE P.PROCESS_NAME & ' (' & P.PROCESS_TYPE & ')'=?"
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        cn.Open()
        da = New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@p1", cboTreatmentProcess.Text)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            ' Appends a ticked JOB row at the txtPos position with REC1 and link ID set to "0".
            ' Nothing is added when the text matches no process.
            dgvTreatments.Rows.Add(True, txtPos.Text, dt.Rows(0)(0), dt.Rows(0)(1), dt.Rows(0)(2), dt.Rows(0)(3), "0", dt.Rows(0)(4), "JOB", "0", dt.Rows(0)(5))
        End If
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub GetTreatments()
        cboTreatmentProcess.Items.Clear()
        ' Leaves out processes whose type is a single space. Null types also drop out, because <>
        ' with Null is never true.
        SQL = "SELECT ID, PROCESS_NAME, PROCESS_TYPE, PROCESS_NOTES, NOTES, REC_ID FROM PROCESSES WHERE PROCESS_TYPE <>' ' " _
        & " ORDER BY PROCESS_NAME"
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cboTreatmentProcess.Items.Add(dt.Rows(i)(1) & " (" & dt.Rows(i)(2) & ")")
            Next
        End If
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub btnAddUpdateTreatment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUpdateTreatment.Click
        ' An empty or zero position defaults to 100, and with no treatments loaded ProPos takes it
        ' as the step. On an empty grid the row goes in at 100 and txtPos moves to "200". After
        ' loading 100 to 300, it goes in at 400 and txtPos moves to "500".
        If Val(txtPos.Text) = 0 Then
            txtPos.Text = "100"
        End If
        If ProPos = 0 Then
            ProPos = Val(txtPos.Text)
        End If
        GetTreatment()
        cboTreatmentProcess.Text = ""
        ' txtPos advances even when GetTreatment found no process and added nothing.
        txtPos.Text = Format(Val(txtPos.Text) + ProPos, "000")
    End Sub

    Private Sub GetDepts()
        cboDept.Items.Clear()
        ' Lists each distinct "DEPT NOTES" string, skipping blank departments and REC_ID 0 or
        ' below.
        SQL = "SELECT DISTINCT(DEPT & ' ' & NOTES) FROM DEPARTMENTS WHERE LEN(DEPT)>0 AND REC_ID>0"
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            ' With exactly one department it is also preselected.
            If dt.Rows.Count = 1 Then
                cboDept.Text = dt.Rows(0)(0) & ""
            End If
            For i = 0 To dt.Rows.Count - 1
                cboDept.Items.Add(dt.Rows(i)(0) & "")
            Next
        End If
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub btnRefreshTreatmentProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshTreatmentProcess.Click
        Call GetTreatments()
    End Sub

    Private Sub pnlRecList2_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlRecList2.Resize
        ' The list fills the panel, so the row-based panel height set by the lookups applies to
        ' the list.
        lstRecList2.Height = pnlRecList2.Height
        lstRecList2.Width = pnlRecList2.Width
    End Sub

    Private Sub GetSpecifications()
        lstRecList2.Items.Clear()
        If txtSpecification.Text = "" Then
            pnlRecList2.Visible = False
            Exit Sub
        End If
        ' Lists only specifications of the resolved finish, matching the text anywhere. With
        ' FinishRecID 0 only rows whose FINISH_ID is 0 can match.
        SQL = "SELECT SPECIFICATION FROM SPECIFICATIONS " _
        & " WHERE INSTR(SPECIFICATION,?) AND FINISH_ID=" & FinishRecID
        Dim cn As New OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.AddWithValue("@p1", txtSpecification.Text)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            pnlRecList2.Visible = True
        Else
            pnlRecList2.Visible = False
        End If
        If dt.Rows.Count < 10 Then
            pnlRecList2.Height = dt.Rows.Count * 20
        Else
            pnlRecList2.Height = 200
        End If
        For i = 0 To dt.Rows.Count - 1
            lstRecList2.Items.Add(dt.Rows(i)(0) & "")
        Next
        cn.Close()
        cn.Dispose()
    End Sub

    Private Sub txtSpecification_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecification.GotFocus
        ' Positions the shared panel under the specification box.
        pnlRecList2.Width = txtSpecification.Width
        pnlRecList2.Top = txtSpecification.Top + txtSpecification.Height
        pnlRecList2.Left = txtSpecification.Left
    End Sub

    Private Sub txtSpecification_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSpecification.KeyPress
        GetProfile = False
    End Sub

    Private Sub txtSpecification_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecification.LostFocus
        ' SelectFromList routes the next list click to the specification box.
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "SPECIFICATION"
        If Len(txtSpecification.Text) < 1 Then
            txtSpecification.BackColor = Color.LightYellow
        Else
            txtSpecification.BackColor = Color.White
        End If
    End Sub

    Private Sub txtSpecification_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpecification.TextChanged
        ' Unlike the finish box, typing here does not recolour the box; only losing focus does.
        If GetProfile = True Then Exit Sub
        GetSpecifications()
    End Sub
End Class
