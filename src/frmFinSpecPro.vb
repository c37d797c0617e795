' Drives a form for maintaining finishes, their specifications and the treatment processes linked
' to them, all read through OLE DB using shared module state. Load picks a mode from the globals
' FinishRecIDForSpec, AddFinishTo, AddSpecTo and GetNewTreatmentProcess, fills the grids and
' disposes the tab pages that mode leaves out. Selecting a grid row copies its ID and REC_ID into
' shared fields, re-reads the record by ID and fills the edit controls. Specifications are then
' filtered by FinishRecID, and where-used lookups by ProcessRecID. Each query writes the shared
' SQL variable and fills a new DataTable, so grid column indexes must follow each SELECT's column
' order.
Imports System.Data.OleDb


Partial Public Class frmFinSpecPro
    Inherits System.Windows.Forms.Form
    Friend WithEvents btnAttachments As System.Windows.Forms.Button
    Friend WithEvents btnUsedWhere As System.Windows.Forms.Button
    Friend WithEvents dgvUsedWhere As System.Windows.Forms.DataGridView
    Friend WithEvents lblLinks As System.Windows.Forms.Label
    Friend WithEvents pnlWhereUsed As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnExportFinishes As System.Windows.Forms.Button
    Friend WithEvents lblBuildFinish As System.Windows.Forms.Label
    Friend WithEvents lblBuildSpec As System.Windows.Forms.Label
    Friend WithEvents btnDuplicateManager As System.Windows.Forms.Button

#Region " FinishAndSpecification.vb  Finish & Specification Processing"

    ''' <summary>
    ''' Disposing on close means any later opening starts from a newly built form, so Load runs
    ''' again and re-applies the mode flags.
    ''' </summary>
    Private Sub frmFinSpecPro_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' FinishType starts as PROCESS and stays so until a finish row is selected, which overwrites
    ''' it from the FINISH_TYPE column.
    ''' </summary>
    Private Sub frmFinishesAndSpecifications_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FinishType = "PROCESS"
        RefreshFinishes()
        RefreshFreeforms()

        ' When a finish is handed in by record id, the form is locked to that finish so only its
        ' specifications can be edited; a zero or negative id skips this.
        If FinishRecIDForSpec > 0 Then
            ' FinishRecIDForSpec matches REC_ID, not ID, the same key that RefreshSpecifications
            ' filters on through FinishRecID.
            SQL = "SELECT FINISH, FINISH_DESC FROM FINISH WHERE REC_ID=" & FinishRecIDForSpec
            Dim FinishCon As New OleDbConnection
            Dim FinishAdp As New OleDbDataAdapter
            Dim FinishDTB As New DataTable
            FinishCon.ConnectionString = ValdaviaDBCS
            FinishAdp = New OleDbDataAdapter(SQL, FinishCon)
            FinishAdp.Fill(FinishDTB)
            If FinishDTB.Rows.Count > 0 Then
                ' Shows code and description joined by a space, for example a FINISH of AB and
                ' FINISH_DESC of Anodise give "AB Anodise".
                txtFinishName.Text = FinishDTB.Rows(0).Item(0) + " " & FinishDTB.Rows(0).Item(1) + ""
                ' RefreshSpecifications reads FinishRecID, so it must be set before the call on
                ' the next lines.
                FinishRecID = FinishRecIDForSpec
                btnAddUpdateFinish.Enabled = False
                dgvFinishes.Enabled = False
                RefreshSpecifications()
                btnAddUpdateSpecification.Enabled = True
                ' With the finish fixed, the finish page is removed so the user cannot pick
                ' another.
                tabFinishes.Dispose()
            End If
            FinishCon.Close()
            FinishCon.Dispose()
        End If

        ' With both Add targets empty the form runs as a full editor; if only AddFinishTo is set
        ' it becomes a finish picker; if AddSpecTo is set it adds a specification for the finish
        ' already on the calling form.
        If AddFinishTo = "" And AddSpecTo = "" Then
            RefreshProcesses()
            RefreshProcessTypes()
            ' A value of 1 leaves only the processes page, with the process grid disabled, so the
            ' form is used just to enter one new process.
            If GetNewTreatmentProcess = 1 Then
                tabFinishes.Dispose()
                tabSpecifications.Dispose()
                dgvProcesses.Enabled = False
            End If
        ElseIf AddSpecTo = "" Then
            dgvFinishes.Enabled = False
            tabProcesses.Dispose()
            tabSpecifications.Dispose()
        Else
            tabFinishes.Dispose()
            ' The finish name is copied from the calling form's txtFinish box; any AddSpecTo value
            ' other than ORDERS or QUOTATION leaves txtFinishName as it was.
            Select Case AddSpecTo
                Case "ORDERS"
                    txtFinishName.Text = My.Forms.frmOrderProcessing.txtFinish.Text
                Case "QUOTATION"
                    txtFinishName.Text = My.Forms.frmQuotation.txtFinish.Text
            End Select
            dgvFinishes.Enabled = False
            dgvSpecification.Enabled = False
            btnAddUpdateSpecification.Enabled = True
            tabProcesses.Dispose()
        End If
        ' The POM page is removed in every mode.
        tabPOM.Dispose()
        ' Mono shows no page once the selected one is disposed, so the first page left is shown.
        tabFinishesSpecifications.SelectedTab.Show()
    End Sub

    Private Sub RefreshFinishes()
        ' Only top-level finishes are listed: MASTER_ID=0 and a non-empty FINISH code.
        SQL = "SELECT ID, FINISH, FINISH_DESC, NOTES, REC_ID, FINISH_TYPE, FREEFORM FROM FINISH WHERE LEN(FINISH)>0 AND MASTER_ID=0"
        SQL += " ORDER BY FINISH"
        Dim FinCon As New OleDbConnection
        Dim FinAdp As New OleDbDataAdapter
        Dim FinDTB As New DataTable
        FinCon.ConnectionString = ValdaviaDBCS
        FinAdp = New OleDbDataAdapter(SQL, FinCon)
        FinAdp.Fill(FinDTB)
        dgvFinishes.DataSource = FinDTB
        FinCon.Close()
        FinCon.Dispose()
        ' Columns 0 (ID) and 4 (REC_ID) stay in the table but are hidden, because FinishSelected
        ' reads both keys from these cell positions.
        dgvFinishes.Columns(0).Visible = False
        dgvFinishes.Columns(4).Visible = False
        dgvFinishes.Columns(1).Width = 400
        dgvFinishes.Columns(2).Width = 200
        dgvFinishes.Columns(3).Width = 200
        dgvFinishes.Columns(5).Width = 100
        dgvFinishes.Columns(6).Width = 300
        ResetFinish()
        btnAddUpdateFinish.Enabled = True
    End Sub

    Private Sub RefreshProcessTypes()
        cboProcessType.Items.Clear()
        ' Each distinct PROCESS_TYPE becomes a choice in the combo; the combo is cleared first so
        ' repeated calls do not stack duplicates.
        SQL = "SELECT DISTINCT(PROCESS_TYPE) FROM PROCESSES"
        Dim ProCon As New OleDbConnection
        Dim ProAdp As New OleDbDataAdapter
        Dim ProDTB As New DataTable
        ProCon.ConnectionString = ValdaviaDBCS
        ProAdp = New OleDbDataAdapter(SQL, ProCon)
        ProAdp.Fill(ProDTB)
        If ProDTB.Rows.Count > 0 Then
            For I = 0 To ProDTB.Rows.Count - 1
                ' Appending an empty string makes the field text before it is added to the combo.
                cboProcessType.Items.Add(ProDTB.Rows(I).Item(0) + "")
            Next
        End If
        ProCon.Close()
        ProCon.Dispose()
    End Sub

    Private Sub RefreshFreeforms()
        ' UNION merges free-form text from finishes, specifications and processes and drops
        ' repeats, so text used in several tables shows once; entries of one character or less are
        ' left out.
        SQL = "SELECT DISTINCT(F.FREEFORM) FROM FINISH F WHERE LEN(F.FREEFORM)>1 " _
            & " UNION SELECT DISTINCT(S.FREEFORM) FROM SPECIFICATIONS S WHERE LEN(S.FREEFORM)>1" _
            & " UNION SELECT DISTINCT(P.FREEFORM) FROM PROCESSES P WHERE LEN(P.FREEFORM)>1"
        Dim FreeCon As New OleDbConnection
        Dim FreeAdp As New OleDbDataAdapter
        Dim FreeDTB As New DataTable
        FreeCon.ConnectionString = ValdaviaDBCS
        FreeAdp = New OleDbDataAdapter(SQL, FreeCon)
        FreeAdp.Fill(FreeDTB)

        dgvFreeForms.DataSource = FreeDTB
        FreeCon.Close()
        FreeCon.Dispose()
        dgvFreeForms.Columns(0).Width = 850
        ' Rows are made tall so long free-form text stays readable in the single wide column.
        dgvFreeForms.RowTemplate.Height = 200
        txtSearch.Text = ""
    End Sub

    Private Sub RefreshSpecifications()

        ' FinishRecID holds the selected finish's REC_ID; specifications link to a finish through
        ' FINISH_ID holding that value.
        SQL = "SELECT ID, SPECIFICATION, NOTES, REC_ID, FREEFORM " _
             & " FROM SPECIFICATIONS WHERE FINISH_ID=" & FinishRecID & " ORDER BY SPECIFICATION"
        Dim SpecCon As New OleDbConnection
        Dim SpecAdp As New OleDbDataAdapter
        Dim SpecDTB As New DataTable
        SpecCon.ConnectionString = ValdaviaDBCS
        SpecAdp = New OleDbDataAdapter(SQL, SpecCon)
        SpecAdp.Fill(SpecDTB)
        ' FinSpecCount keeps how many specifications the current finish has, as a shared value for
        ' code outside this method.
        FinSpecCount = SpecDTB.Rows.Count
        dgvSpecification.DataSource = SpecDTB
        SpecCon.Close()
        SpecCon.Dispose()
        ' ID (0) and REC_ID (3) are hidden but kept for row lookups.
        dgvSpecification.Columns(0).Visible = False
        dgvSpecification.Columns(3).Visible = False
        dgvSpecification.Columns(1).Width = 400
        dgvSpecification.Columns(2).Width = 200
        dgvSpecification.Columns(4).Width = 200
        ResetSpecification()

    End Sub

    Private Sub RefreshProcesses()
        ' Both process combos get the same names in PROCESS_NAME order, cleared first so a refresh
        ' replaces rather than appends.
        cboFinProcess.Items.Clear()
        cboSpecProcess.Items.Clear()

        SQL = "SELECT ID, PROCESS_NAME, PROCESS_TYPE, PROCESS_NOTES, NOTES, REC_ID FROM PROCESSES " _
             & " ORDER BY PROCESS_NAME"
        Dim ProCon As New OleDbConnection
        Dim ProAdp As New OleDbDataAdapter
        Dim ProDTB As New DataTable
        ProCon.ConnectionString = ValdaviaDBCS
        ProAdp = New OleDbDataAdapter(SQL, ProCon)
        ProAdp.Fill(ProDTB)
        If ProDTB.Rows.Count > 0 Then
            For I = 0 To ProDTB.Rows.Count - 1
                cboFinProcess.Items.Add(ProDTB.Rows(I).Item(1) + "")
                cboSpecProcess.Items.Add(ProDTB.Rows(I).Item(1) + "")
            Next
        End If

        ProCon.Close()
        ProCon.Dispose()
        ' The grid is loaded by a second query that adds FREEFORM, then ResetProcesses runs after
        ' both combos and grid are filled.
        RefreshProcessesAndTreatments()
        ResetProcesses()
    End Sub

    Private Sub RefreshProcessesAndTreatments()
        SQL = "SELECT ID, PROCESS_NAME, PROCESS_TYPE, PROCESS_NOTES, NOTES, REC_ID, FREEFORM" _
             & " FROM PROCESSES ORDER BY PROCESS_NAME"
        Dim ProCon As New OleDbConnection
        Dim ProAdp As New OleDbDataAdapter
        Dim ProDTB As New DataTable
        ProCon.ConnectionString = ValdaviaDBCS
        ProAdp = New OleDbDataAdapter(SQL, ProCon)
        ProAdp.Fill(ProDTB)
        dgvProcesses.DataSource = ProDTB
        ' Any error while sizing columns, such as fewer columns than expected, is swallowed so the
        ' grid still shows its data.
        Try
            dgvProcesses.Columns(0).Visible = False
            dgvProcesses.Columns(5).Visible = False
            dgvProcesses.Columns(1).Width = 400
            dgvProcesses.Columns(6).Width = 600
        Catch ex As Exception

        End Try

        ProCon.Close()
        ProCon.Dispose()
    End Sub

    Private Sub ProcessSelected()
        ' Under Mono the grid also raises SelectionChanged while it is refilled, with no current row.
        If dgvProcesses.Rows.Count = 0 OrElse dgvProcesses.CurrentRow Is Nothing Then Exit Sub
        ' A row whose ID cell is DBNull, such as the grid's new-row placeholder, is ignored.
        If dgvProcesses.CurrentRow.Cells(0).Value Is System.DBNull.Value Then Exit Sub
        ProcessID = dgvProcesses.CurrentRow.Cells(0).Value
        ' REC_ID is read from hidden column 5, then overwritten from the re-read record below.
        ProcessRecID = dgvProcesses.CurrentRow.Cells(5).Value
        SQL = "SELECT ID, PROCESS_NAME, PROCESS_TYPE, PROCESS_NOTES, NOTES, REC_ID, " _
            & " FREEFORM, SUBCON, SC_ID, PMIN, PPER, BOOKING FROM PROCESSES " _
            & " WHERE ID=" & ProcessID
        Dim ProCon As New OleDbConnection
        Dim ProAdp As New OleDbDataAdapter
        Dim ProDTB As New DataTable
        ProCon.ConnectionString = ValdaviaDBCS
        ProAdp = New OleDbDataAdapter(SQL, ProCon)
        ProAdp.Fill(ProDTB)
        txtProcessName.Text = ProDTB.Rows(0).Item(1) + ""
        cboProcessType.Text = ProDTB.Rows(0).Item(2) + ""
        txtProcessNotes.Text = ProDTB.Rows(0).Item(3) + ""
        txtProNotes.Text = ProDTB.Rows(0).Item(4) + ""
        ProcessRecID = ProDTB.Rows(0).Item(5)
        txtProFreeform.Text = ProDTB.Rows(0).Item(6) + ""
        txtPMin.Text = ProDTB.Rows(0).Item(9)
        txtPPer.Text = ProDTB.Rows(0).Item(10)

        ' SUBCON and BOOKING act as flags: any value above zero ticks the box, zero or less clears
        ' it; clearing SUBCON also blanks the subcontractor name.
        If ProDTB.Rows(0).Item(7) > 0 Then
            chkSubCon.Checked = True
        Else
            chkSubCon.Checked = False
            cboSubCon.Text = ""
        End If

        If ProDTB.Rows(0).Item(11) > 0 Then
            chkBook.Checked = True
        Else
            chkBook.Checked = False
        End If

        ' SC_ID is stored before GetSCName, which looks the company up by SubConID and resets it
        ' to 0 when no company matches.
        SubConID = ProDTB.Rows(0).Item(8)
        GetSCName()
        btnAddUpdateProcess.Enabled = True
        btnAddUpdateProcess.Text = "Update"
        btnDeleteProcess.Enabled = True
        ProCon.Close()
        ProCon.Dispose()
        ' Any where-used result belongs to the previous process, so the label is cleared and the
        ' panel hidden.
        lblLinks.Text = ""
        pnlWhereUsed.Visible = False
    End Sub

    Private Sub GetSlinks()
        Dim LinkCon As New OleDbConnection
        Dim LinkAdp As New OleDbDataAdapter
        Dim LinkDTB As New DataTable
        LinkCon.ConnectionString = ValdaviaDBCS
        ' All link lookups key on REC2_ID holding the process's REC_ID, with REC1_ID pointing at
        ' the finish, specification or job that uses it; the count is the number of rows returned.
        SQL = "select id from link_table WHERE LINK_TYPE='SPECIFICATION' AND REC2_ID=" & ProcessRecID
        LinkAdp = New OleDbDataAdapter(SQL, LinkCon)
        LinkAdp.Fill(LinkDTB)
        Slinks = LinkDTB.Rows.Count
        LinkCon.Close()
        LinkCon.Dispose()
    End Sub

    Private Sub GetJlinks()
        Dim LinkCon As New OleDbConnection
        Dim LinkAdp As New OleDbDataAdapter
        Dim LinkDTB As New DataTable
        LinkCon.ConnectionString = ValdaviaDBCS
        ' Jobs whose BATCH_NO is JOB PROFILE are part profiles and are counted by GetPlinks; every
        ' other linked job is counted here.
        SQL = "select l.id from LINK_TABLE L, JOBS J WHERE L.LINK_TYPE='JOB' AND J.BATCH_NO<>'JOB PROFILE' AND J.REC_ID=L.REC1_ID AND L.REC2_ID=" & ProcessRecID & " "
        LinkAdp = New OleDbDataAdapter(SQL, LinkCon)
        LinkAdp.Fill(LinkDTB)
        Jlinks = LinkDTB.Rows.Count
        LinkCon.Close()
        LinkCon.Dispose()
    End Sub
    Private Sub GetPlinks()
        SQL = "select l.id from LINK_TABLE L, JOBS J WHERE L.LINK_TYPE='JOB' AND J.BATCH_NO='JOB PROFILE' AND J.REC_ID=L.REC1_ID AND L.REC2_ID=" & ProcessRecID & " "
        Dim LinkCon As New OleDbConnection
        Dim LinkAdp As New OleDbDataAdapter
        Dim LinkDTB As New DataTable
        LinkCon.ConnectionString = ValdaviaDBCS
        LinkAdp = New OleDbDataAdapter(SQL, LinkCon)
        LinkAdp.Fill(LinkDTB)
        Plinks = LinkDTB.Rows.Count
        LinkCon.Close()
        LinkCon.Dispose()
    End Sub

    Private Sub GetFLinks()
        SQL = "select id from link_table WHERE LINK_TYPE='FINISH' AND REC2_ID=" & ProcessRecID
        Dim LinkCon As New OleDbConnection
        Dim LinkAdp As New OleDbDataAdapter
        Dim LinkDTB As New DataTable
        LinkCon.ConnectionString = ValdaviaDBCS
        LinkAdp = New OleDbDataAdapter(SQL, LinkCon)
        LinkAdp.Fill(LinkDTB)
        Flinks = LinkDTB.Rows.Count
        LinkCon.Close()
        LinkCon.Dispose()
    End Sub

    ''' <summary>
    ''' Four UNION branches give one list of finishes, specifications, part profiles and ordinary
    ''' jobs that use ProcessRecID; profile rows are labelled PART and show part number and name
    ''' joined by a space.
    ''' </summary>
    Private Sub GetUsedWhere()
        SQL = "SELECT L.ID, L.LINK_TYPE, F.FINISH AS REF, L.POS, L.NOTES" _
            & " FROM LINK_TABLE L, FINISH F WHERE L.LINK_TYPE='FINISH'" _
            & " AND F.REC_ID=L.REC1_ID AND L.REC2_ID=" & ProcessRecID & " ORDER BY L.ID"
        SQL &= " UNION SELECT L.ID, L.LINK_TYPE, S.SPECIFICATION AS REF, L.POS, L.NOTES" _
            & " FROM LINK_TABLE L, SPECIFICATIONS S WHERE L.LINK_TYPE='SPECIFICATION'" _
            & " AND S.REC_ID=L.REC1_ID AND L.REC2_ID=" & ProcessRecID & " ORDER BY L.ID"
        SQL &= " UNION SELECT L.ID, 'PART', P.PART_NO & ' ' & P.PART_NAME AS REF, L.POS, L.NOTES" _
            & " FROM LINK_TABLE L, JOBS J, PARTS P WHERE L.LINK_TYPE='JOB'" _
            & " AND J.BATCH_NO='JOB PROFILE' AND J.PART_ID=P.REC_ID AND J.REC_ID=L.REC1_ID AND L.REC2_ID=" & ProcessRecID & " ORDER BY L.ID"
        SQL &= " UNION SELECT L.ID, L.LINK_TYPE, J.JOB_NO AS REF, L.POS, L.NOTES" _
            & " FROM LINK_TABLE L, JOBS J WHERE L.LINK_TYPE='JOB'" _
            & " AND J.BATCH_NO<>'JOB PROFILE' AND J.REC_ID=L.REC1_ID AND L.REC2_ID=" & ProcessRecID & " ORDER BY L.ID"
        Dim UsedCon As New OleDbConnection
        Dim UsedAdp As New OleDbDataAdapter
        Dim UsedDTB As New DataTable
        UsedCon.ConnectionString = ValdaviaDBCS
        Try
            UsedAdp = New OleDbDataAdapter(SQL, UsedCon)
            UsedAdp.Fill(UsedDTB)
            dgvUsedWhere.DataSource = UsedDTB
            ' Column 0 is the link ID, hidden; the rest are type, reference, position and notes.
            dgvUsedWhere.Columns(0).Visible = False
            dgvUsedWhere.Columns(1).Width = 90
            dgvUsedWhere.Columns(2).Width = 200
            dgvUsedWhere.Columns(3).Width = 50
            dgvUsedWhere.Columns(4).Width = 300
            ' The four counters are only refreshed once the list query succeeds, so the summary
            ' never mixes with a failed load.
            GetFLinks()
            GetSlinks()
            GetPlinks()
            GetJlinks()
            ' For example 2 finish links, 1 specification, 3 jobs and 0 profiles read "Process
            ' used in 2 finishes, 1 specifications, 3 jobs and 0 part job profiles".
            lblLinks.Text = "Process used in " & Flinks & " finishes, " & Slinks & " specifications, " & Jlinks & " jobs and " & Plinks & " part job profiles"
        Catch ex As Exception
            ' Any failure in the query or counts hides the panel, clears the summary and tells the
            ' user instead of raising an error.
            pnlWhereUsed.Visible = False
            MsgBox("This feature is not available for this process", MsgBoxStyle.Information, "Where Used")
            lblLinks.Text = ""
        End Try

        UsedCon.Close()
        UsedCon.Dispose()
    End Sub

    Private Sub GetSCName()
        SQL = "SELECT COMPANY_NAME FROM COMPANIES " _
             & " WHERE ID=" & SubConID
        Dim SCCon As New OleDbConnection
        Dim SCAdp As New OleDbDataAdapter
        Dim SCDTB As New DataTable
        SCCon.ConnectionString = ValdaviaDBCS
        SCAdp = New OleDbDataAdapter(SQL, SCCon)
        SCAdp.Fill(SCDTB)
        ' No matching company leaves the name blank and SubConID at 0, so a stale id is not kept.
        If SCDTB.Rows.Count > 0 Then
            cboSubCon.Text = SCDTB.Rows(0).Item(0) + ""
        Else
            cboSubCon.Text = ""
            SubConID = 0
        End If
        SCCon.Close()
        SCCon.Dispose()
    End Sub

    Private Sub DeleteProcess()

    End Sub

    Private Sub FinishSelected()

        ' Exits when the grid is empty or the current row's ID is DBNull, as with the new-row
        ' placeholder.
        If dgvFinishes.Rows.Count = 0 Then Exit Sub
        If dgvFinishes.CurrentRow.Cells(0).Value Is System.DBNull.Value Then Exit Sub
        FinishID = dgvFinishes.CurrentRow.Cells(0).Value
        ' Both keys come from the hidden columns set up by RefreshFinishes: ID selects the record,
        ' REC_ID filters its specifications.
        FinishRecID = dgvFinishes.CurrentRow.Cells(4).Value
        SQL = "SELECT ID, FINISH, FINISH_DESC, NOTES, REC_ID, FREEFORM, FINISH_TYPE, ROHS" _
            & " FROM FINISH WHERE ID=" & FinishID
        Dim FinCon As New OleDbConnection
        Dim FinAdp As New OleDbDataAdapter
        Dim FinDTB As New DataTable
        FinCon.ConnectionString = ValdaviaDBCS
        FinAdp = New OleDbDataAdapter(SQL, FinCon)
        FinAdp.Fill(FinDTB)
        txtFinish.Text = FinDTB.Rows(0).Item(1) + ""
        txtFinishDesc.Text = FinDTB.Rows(0).Item(2) + ""
        txtFinishNotes.Text = FinDTB.Rows(0).Item(3) + ""
        ' The same "code description" text feeds both the specification header and the POM field.
        txtFinishName.Text = txtFinish.Text + " " + txtFinishDesc.Text
        txtPOMFinish.Text = txtFinish.Text + " " + txtFinishDesc.Text
        txtFinishFreeForm.Text = FinDTB.Rows(0).Item(5) + ""
        FinishType = FinDTB.Rows(0).Item(6) + ""
        ' ROHS is read into a local before the connection closes, then drives the RoHS box further
        ' down.
        Dim ROHS As Integer = FinDTB.Rows(0).Item(7)
        FinCon.Close()
        FinCon.Dispose()
        ' Specifications are reloaded for the FinishRecID just set, before the finish's processes
        ' are fetched.
        RefreshSpecifications()
        ProcessMode = "FINISH"
        GetProcesses()
        btnAddUpdateFinish.Enabled = True
        btnAddFinProcesses.Enabled = True
        btnAddUpdateFinish.Text = "Update"

        ' Extra finish information is only loaded when the user has asked for it with the
        ' checkbox.
        If chkShowFinInfo.Checked Then
            GetFinishInfo()
        End If

        btnAddUpdateSpecification.Enabled = True

        ' Only a FINISH_TYPE of exactly "FROZEN PROCESS" ticks the box; any other type, including
        ' PROCESS, clears it.
        If FinishType = "FROZEN PROCESS" Then
            chkFrozenProcess.Checked = True
        Else
            chkFrozenProcess.Checked = False
        End If

        ' Only a stored value of 1 ticks RoHS; 0 or any other number clears it.
        If ROHS = 1 Then
            chkRoHS.Checked = True
        Else
            chkRoHS.Checked = False
        End If


    End Sub


#End Region

End Class
