Imports System.Data.OleDb

''' <summary>
''' Keeps the turnaround (urgency) entries, REFERENCE_TABLE rows with REF_TYPE 'TURNAROUND', as
''' frmOrderProcessing reads them: REF_NAME the name, REF_VALUE the working days to the required
''' date, VAL3 the premium percent, VAL1 and VAL2 the most jobs and parts allowed, the first
''' character of SETTING_STRING what they are counted against ("0" jobs booked in today, "1"
''' current jobs in process), REF_TEXT the HTML colour the job list is highlighted with and JOB_ID
''' 1 for the default turnaround. SETTINGS.ALERTERS (TAAlerter) names the turnaround that is
''' highlighted and printed as an alert.
''' </summary>
Public Class frmTurnaround

    ''' <summary>
    ''' 0 means no row is loaded. btnSave_Click inserts a new row when it is 0 and updates row
    ''' TurnID otherwise, and btnDelete_Click does nothing while it is 0.
    ''' </summary>
    Private TurnID As Integer = 0
    ''' <summary>
    ''' This is the name as it was loaded, not as edited. SetAlerter compares it with TAAlerter, so
    ''' a rename or delete can move or clear the alert.
    ''' </summary>
    Private TurnName As String = ""
    ''' <summary>
    ''' Holds the HTML colour text, with "" meaning no colour. btnSave_Click stores "" as DBNull in
    ''' REF_TEXT.
    ''' </summary>
    Private Colour As String = ""

    Private Sub frmTurnaround_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboConstraint.Items.Clear()
        cboConstraint.Items.Add("Jobs booked in today")
        cboConstraint.Items.Add("Current jobs in process")
        ' The two constraint items have to exist before ClearTurnaround sets SelectedIndex to 0,
        ' because an empty combo rejects that index.
        GetTurnarounds()
        ClearTurnaround()
    End Sub

    Private Sub GetTurnarounds()
        Dim SQL As String = "SELECT ID, REF_NAME, REF_VALUE, VAL3, VAL1, VAL2, SETTING_STRING, REF_TEXT, JOB_ID FROM REFERENCE_TABLE " &
                            " WHERE REF_TYPE='TURNAROUND' ORDER BY REF_NAME"
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As New OleDbDataAdapter(SQL, cn)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        cn.Dispose()
        ' Rebinding to a new table drops any previous rows. The column names used below must match
        ' the SELECT list exactly.
        dgvTurnaround.DataSource = dt
        With dgvTurnaround
            .Columns("ID").Visible = False
            .Columns("SETTING_STRING").Visible = False
            .Columns("REF_TEXT").Visible = False
            .Columns("JOB_ID").Visible = False
            .Columns("REF_NAME").HeaderText = "Turnaround"
            .Columns("REF_VALUE").HeaderText = "Days"
            .Columns("VAL3").HeaderText = "Premium %"
            .Columns("VAL1").HeaderText = "Max Jobs"
            .Columns("VAL2").HeaderText = "Max Parts"
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        End With
        ' With nothing highlighted, the grid agrees with TurnID being 0 after a reload.
        dgvTurnaround.ClearSelection()
    End Sub

    Private Sub ClearTurnaround()
        TurnID = 0
        TurnName = ""
        txtName.Text = ""
        txtDays.Text = "0"
        txtPremium.Text = "0"
        txtMaxJobs.Text = "0"
        txtMaxParts.Text = "0"
        cboConstraint.SelectedIndex = 0
        SetColour("")
        chkDefault.Checked = False
        chkAlert.Checked = False
        btnDelete.Enabled = False
    End Sub

    Private Sub SetColour(ByVal HtmlColour As String)
        Colour = HtmlColour
        Try
            ' FromHtml accepts named colours or "#RRGGBB". Text it cannot read falls back to the
            ' control colour on the panel, while Colour keeps the text as given.
            If Colour = "" Then pnlColour.BackColor = SystemColors.Control Else pnlColour.BackColor = ColorTranslator.FromHtml(Colour)
        Catch ex As Exception
            pnlColour.BackColor = SystemColors.Control
        End Try
    End Sub

    Private Sub dgvTurnaround_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvTurnaround.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim Row As DataGridViewRow = dgvTurnaround.Rows(e.RowIndex)
        ' Option Strict is off here, so the cell value converts implicitly to Integer.
        TurnID = Row.Cells("ID").Value
        ' Appending "" turns a DBNull cell into "".
        TurnName = Row.Cells("REF_NAME").Value & ""
        txtName.Text = TurnName
        ' Val of "" is 0, so a null column shows 0. Val("2.5") shows 2.5.
        txtDays.Text = Val(Row.Cells("REF_VALUE").Value & "")
        txtPremium.Text = Val(Row.Cells("VAL3").Value & "")
        txtMaxJobs.Text = Val(Row.Cells("VAL1").Value & "")
        txtMaxParts.Text = Val(Row.Cells("VAL2").Value & "")
        ' Only a first character of "1" selects "Current jobs in process". Anything else,
        ' including an empty string, selects "Jobs booked in today".
        If Mid(Row.Cells("SETTING_STRING").Value & "", 1, 1) = "1" Then cboConstraint.SelectedIndex = 1 Else cboConstraint.SelectedIndex = 0
        SetColour(Row.Cells("REF_TEXT").Value & "")
        ' The default flag is ticked only when JOB_ID is exactly 1.
        chkDefault.Checked = (Val(Row.Cells("JOB_ID").Value & "") = 1)
        ' The box is ticked only for a non-empty name that equals TAAlerter.
        chkAlert.Checked = (TurnName <> "" And TurnName = TAAlerter)
        btnDelete.Enabled = True
    End Sub

    Private Sub btnColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColour.Click
        ' The dialog opens on the current colour. Cancel leaves Colour unchanged.
        cdgColour.Color = pnlColour.BackColor
        If cdgColour.ShowDialog() = DialogResult.OK Then SetColour(ColorTranslator.ToHtml(cdgColour.Color))
    End Sub

    Private Sub btnNoColour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoColour.Click
        SetColour("")
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        dgvTurnaround.ClearSelection()
        ClearTurnaround()
        txtName.Focus()
    End Sub

    ''' <summary>
    ''' Any statement runs as the adapter's select command during Fill. Values bind to the "?"
    ''' markers by position, so their order must match the SQL.
    ''' </summary>
    Private Sub RunSQL(ByVal SQL As String, ByVal ParamArray Values() As Object)
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As New OleDbDataAdapter(SQL, cn)
        Dim dt As New DataTable
        For Each Value As Object In Values
            da.SelectCommand.Parameters.AddWithValue("?", Value)
        Next
        da.Fill(dt)
        da.Update(dt)
        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' TAAlerter and SETTINGS.ALERTERS follow the Alert box: ticked names this turnaround,
    ''' unticked clears it if it was this one.
    ''' </summary>
    Private Sub SetAlerter(ByVal OldName As String, ByVal NewName As String)
        ' Examples: "Rush" is the alerter and is saved unticked, so it becomes "". "Rush" is
        ' renamed "Express" and ticked, so it becomes "Express". Any other turnaround saved
        ' unticked leaves it unchanged.
        Dim Alerter As String = TAAlerter
        If NewName <> "" Then
            Alerter = NewName
        ElseIf OldName <> "" And TAAlerter = OldName Then
            Alerter = ""
        End If
        ' The setting is written only when it actually changes.
        If Alerter <> TAAlerter Then
            RunSQL("UPDATE SETTINGS SET ALERTERS=? WHERE ID=1", Alerter)
            TAAlerter = Alerter
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtName.Text = "" Then
            MsgBox("A turnaround name is required.", MsgBoxStyle.Exclamation, "Turnaround")
            txtName.Focus()
            Exit Sub
        End If
        Dim SettingString As String = If(cboConstraint.SelectedIndex = 1, "1", "0")
        Dim RefText As Object = If(Colour = "", CObj(DBNull.Value), CObj(Colour))
        Dim DefaultJob As Integer = If(chkDefault.Checked, 1, 0)

        ' Only one turnaround is the default.
        If chkDefault.Checked Then RunSQL("UPDATE REFERENCE_TABLE SET JOB_ID=0 WHERE REF_TYPE='TURNAROUND'")

        If TurnID = 0 Then
            ' A non-numeric entry in a number box goes through Val, so "abc" saves as 0.
            RunSQL("INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME, REF_VALUE, VAL3, VAL1, VAL2, SETTING_STRING, REF_TEXT, JOB_ID) " &
                   " VALUES ('TURNAROUND', ?, ?, ?, ?, ?, ?, ?, ?)",
                   txtName.Text, Val(txtDays.Text), Val(txtPremium.Text), Val(txtMaxJobs.Text), Val(txtMaxParts.Text), SettingString, RefText, DefaultJob)
        Else
            RunSQL("UPDATE REFERENCE_TABLE SET REF_NAME=?, REF_VALUE=?, VAL3=?, VAL1=?, VAL2=?, SETTING_STRING=?, REF_TEXT=?, JOB_ID=? WHERE ID=?",
                   txtName.Text, Val(txtDays.Text), Val(txtPremium.Text), Val(txtMaxJobs.Text), Val(txtMaxParts.Text), SettingString, RefText, DefaultJob, TurnID)
        End If

        ' This has to run before ClearTurnaround, which blanks TurnName. TurnName still holds the
        ' pre-edit name here, so a renamed alerter passes its alert to the new name.
        SetAlerter(TurnName, If(chkAlert.Checked, txtName.Text, ""))
        GetTurnarounds()
        ' The grid is reloaded so it shows the saved values, then the editor is reset to a new
        ' blank entry.
        ClearTurnaround()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' This guard covers a click with nothing loaded, even though ClearTurnaround disables the
        ' button.
        If TurnID = 0 Then Exit Sub
        If MsgBox("Are you sure you want to delete " & TurnName & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Turnaround") = MsgBoxResult.No Then Exit Sub
        RunSQL("DELETE FROM REFERENCE_TABLE WHERE ID=?", TurnID)
        ' An empty new name clears the alerter only if the deleted turnaround held it.
        SetAlerter(TurnName, "")
        GetTurnarounds()
        ClearTurnaround()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
