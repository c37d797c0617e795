' Manages named column layouts for the jobs-in-process grid, storing each visible column's index,
' display position and width as rows in a shared link table tagged 'JIPPROFILE' with the profile
' name in NOTES. Opening the profile combo reloads the names, choosing one applies its stored
' layout, and the new, update and delete routines write the grid's current layout back or remove
' it. "Default" is handled in code rather than read from the table: it resets display order to
' column index and applies fixed widths. Timer handlers colour the progress column and on-hold
' rows once the grid has loaded, and the other handlers open related forms, check permissions and
' refill drop-down lists. Module-level values such as SQL, JIPProfileCols and the connection
' string carry state between these routines.
Imports Microsoft.VisualBasic.FileIO


Imports Microsoft.Office.Interop
Imports Shell32
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Threading

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the profile named in the combo. For a stored profile REC1_ID is the column index,
    ''' REC2_ID the display index and REC3_ID the width, matching what NewProfile and UpdateProfile
    ''' write. Columns with no stored row keep their current position and width.
    ''' </summary>
    Private Sub SetProfile()
        pbrProfile.Value = 0
        '
        ' Sets the column order and widths
        '

        Dim index
        If cboProfile.Text = "Default" Then
            ' The loop includes JIPProfileCols itself, so the grid must have at least
            ' JIPProfileCols + 1 columns.
            For index = 0 To JIPProfileCols Step 1
                dgvJobsInProcess.Columns.Item(index).DisplayIndex = index
            Next

            DefaultCol()

            Exit Sub


        End If

        SQL = "SELECT REC1_ID, REC2_ID, REC3_ID FROM LINK_TABLE WHERE LINK_TYPE='JIPPROFILE' AND NOTES=?"

        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        ' OleDb binds ? placeholders by position, so this single parameter fills the NOTES
        ' condition.
        da.SelectCommand.Parameters.AddWithValue("?", cboProfile.Text)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            For count = 0 To dt.Rows.Count - 1 Step 1
                ' Setting DisplayIndex moves the other columns to make room, so positions are
                ' applied one row at a time in the order the query returns them.
                dgvJobsInProcess.Columns.Item(dt.Rows(count).Item(0)).DisplayIndex = dt.Rows(count).Item(1)
                dgvJobsInProcess.Columns.Item(dt.Rows(count).Item(0)).width = dt.Rows(count).Item(2)
            Next
        End If

        cn.Close()
        cn.Dispose()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Rebuilds the combo list with "Default" first, followed by each distinct stored profile name
    ''' in alphabetical order.
    ''' </summary>
    Private Sub GetProfiles()
        '
        ' Selects all the saved column profiles
        '

        cboProfile.Items.Clear()
        cboProfile.Items.Add("Default")

        SQL = "SELECT DISTINCT(NOTES) FROM LINK_TABLE WHERE LINK_TYPE='JIPPROFILE' ORDER BY NOTES"

        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            For count = 0 To dt.Rows.Count - 1 Step 1
                cboProfile.Items.Add(dt.Rows(count).Item(0) + "")
            Next
        End If

        cn.Close()
        cn.Dispose()

        Exit Sub


    End Sub

    ''' <summary>
    ''' Saves the grid's current layout under the name typed in the combo, one row per visible
    ''' column up to JIPProfileCols, with REC4_ID fixed at 0. Hidden columns get no row, so applying
    ''' the profile later leaves them as they are. The name is added to the combo at once, and the
    ''' progress bar follows the column index up to its maximum.
    ''' </summary>
    Private Sub NewProfile()
        pbrProfile.Value = 0
        pbrProfile.Maximum = JIPProfileCols
        cboProfile.Items.Add(cboProfile.Text)
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim index

        For index = 0 To JIPProfileCols Step 1
            If dgvJobsInProcess.Columns.Item(index).visible = True Then
                ' Index, display position and width are written into the SQL text as numbers,
                ' while the profile name goes through the parameter.
                SQL = "INSERT INTO LINK_TABLE (LINK_TYPE, REC1_ID, REC2_ID, REC3_ID, REC4_ID, NOTES) VALUES('JIPPROFILE', " & index & ", " & dgvJobsInProcess.Columns.Item(index).DisplayIndex & ", " & dgvJobsInProcess.Columns.Item(index).width & ", " & 0 & ", ?)"

                da = New OleDbDataAdapter(SQL, cn)
                da.SelectCommand.Parameters.AddWithValue("?", cboProfile.Text)
                ' Fill executes the INSERT through the adapter's select command. It returns no
                ' rows, so dt stays empty and Update has no changes to send.
                da.Fill(dt)
                da.Update(dt)
            End If
            pbrProfile.Value = index
        Next

        cn.Close()
        cn.Dispose()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Rewrites position and width for each visible column of the selected profile, matching rows
    ''' by profile name and column index. Only existing rows change: a column that was hidden when
    ''' the profile was created has no row, so showing it later and updating does not add it.
    ''' </summary>
    Private Sub UpdateProfile()
        pbrProfile.Value = 0
        pbrProfile.Maximum = JIPProfileCols
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim index

        For index = 0 To JIPProfileCols Step 1
            If dgvJobsInProcess.Columns.Item(index).visible = True Then
                SQL = "UPDATE LINK_TABLE SET REC2_ID=" & dgvJobsInProcess.Columns.Item(index).DisplayIndex & ", REC3_ID=" & dgvJobsInProcess.Columns.Item(index).width & " WHERE LINK_TYPE='JIPPROFILE' AND NOTES=? AND REC1_ID=" & index

                da = New OleDbDataAdapter(SQL, cn)
                da.SelectCommand.Parameters.AddWithValue("?", cboProfile.Text)
                da.Fill(dt)
                da.Update(dt)
            End If
            pbrProfile.Value = index
        Next

        cn.Close()
        cn.Dispose()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Removes every row stored under the current profile name, then reloads the combo list so the
    ''' name disappears from it.
    ''' </summary>
    Private Sub DeleteProfile()
        Dim cn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS

        SQL = "DELETE FROM LINK_TABLE WHERE LINK_TYPE='JIPPROFILE' AND NOTES=?"

        da = New OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.AddWithValue("?", cboProfile.Text)
        da.Fill(dt)
        da.Update(dt)

        cn.Close()
        cn.Dispose()
        GetProfiles()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Refuses "Default", which has no stored rows, and asks for confirmation first. After
    ''' deleting, the grid is reset the same way SetProfile resets it for "Default".
    ''' </summary>
    Private Sub BtnDeleteProfile_Click(sender As Object, e As EventArgs) Handles btnDeleteProfile.Click
        If cboProfile.Text = "Default" Then
            MsgBox("You cannot delete the default profile.", MsgBoxStyle.Exclamation, "Delete")
            Exit Sub
        End If

        Dim idx
        If MsgBox("Are you sure you want to delete the JIP column profile " & cboProfile.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete") = MsgBoxResult.No Then Exit Sub

        DeleteProfile()
        cboProfile.Text = "Default"

        For idx = 0 To JIPProfileCols Step 1
            dgvJobsInProcess.Columns.Item(idx).DisplayIndex = idx
        Next

        DefaultCol()
    End Sub

    ''' <summary>
    ''' Widths for the default layout. Only the listed columns change; after applying a saved
    ''' profile, switching to Default leaves any unlisted column at the saved width.
    ''' </summary>
    Private Sub DefaultCol()
        dgvJobsInProcess.Columns.Item(1).Width = 60
        dgvJobsInProcess.Columns.Item(2).Width = 60
        dgvJobsInProcess.Columns.Item(3).Width = 200
        dgvJobsInProcess.Columns.Item(4).Width = 60
        dgvJobsInProcess.Columns.Item(7).Width = 100
        dgvJobsInProcess.Columns.Item(8).Width = 100
        dgvJobsInProcess.Columns.Item(13).Width = 200
        dgvJobsInProcess.Columns.Item(14).Width = 200
        dgvJobsInProcess.Columns.Item(28).Width = 60
        dgvJobsInProcess.Columns.Item(30).Width = 60
        dgvJobsInProcess.Columns.Item(31).Width = 60
        dgvJobsInProcess.Columns.Item(39).Width = 150
        dgvJobsInProcess.Columns.Item(43).Width = 150
        dgvJobsInProcess.Columns.Item(46).Width = 150
        dgvJobsInProcess.Columns.Item(48).Width = 60
        dgvJobsInProcess.Columns.Item(57).Width = 60
        dgvJobsInProcess.Columns.Item(61).Width = 60
        dgvJobsInProcess.Columns.Item(84).Width = 60
        dgvJobsInProcess.Columns.Item(97).Width = 60
        dgvJobsInProcess.Columns.Item(106).Width = 40
        dgvJobsInProcess.Columns.Item(107).Width = 108
        dgvJobsInProcess.Columns.Item(115).Width = 100
    End Sub

    ''' <summary>
    ''' An error from SetProfile, such as a stored column index the grid does not have, ends the
    ''' layout change without a message, and rows applied before it stay applied.
    ''' </summary>
    Private Sub CboProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProfile.SelectedIndexChanged
        Try
            SetProfile()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The timer switches itself off first, so each enable gives one pass. It styles the headers
    ''' and turns the percentage text in column 106 into a text bar in column 107.
    ''' </summary>
    Private Sub TmrProgress_Tick(sender As Object, e As EventArgs) Handles tmrProgress.Tick
        tmrProgress.Enabled = False
        Dim idx As Integer
        For idx = 0 To JIPProfileCols Step 1
            dgvJobsInProcess.Columns.Item(idx).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvJobsInProcess.Columns.Item(idx).HeaderCell.Style.Font = New Font("Ariel", 10, FontStyle.Bold)
        Next

        Dim fullBar As String = "||||||||||||||||||||||||||||||||||||||||||||||||||"
        Dim bar As String = ""
        Dim percent As Integer = 0
        For index = 0 To dgvJobsInProcess.Rows.Count - 1 Step 1
            ' Val reads the leading number once "%" is removed, so "60%" gives 60 and empty or
            ' non-numeric text gives 0.
            percent = Val(Replace(dgvJobsInProcess.Rows(index).Cells(106).Value + "", "%", ""))

            ' The bar is half the percentage in characters, so 100% fills all 50 bars of fullBar and 60%
            ' gives 30. Values over 100 still stop at 50 bars.
            bar = Mid(fullBar, 1, (percent * 0.5))
            dgvJobsInProcess.Rows(index).Cells(107).Value = bar

            ' percent is an Integer, so these three ranges cover every value: 24 is red, 25 and 75
            ' are orange, 76 is green.
            Select Case percent
                Case Is < 25
                    'red
                    dgvJobsInProcess.Rows(index).Cells(107).Style.ForeColor = Color.Red
                    dgvJobsInProcess.Rows(index).Cells(107).Style.BackColor = Color.LightPink
                Case 25 To 75
                    'orange
                    dgvJobsInProcess.Rows(index).Cells(107).Style.ForeColor = Color.Orange
                    dgvJobsInProcess.Rows(index).Cells(107).Style.BackColor = Color.LightYellow

                Case Is > 75
                    'green
                    dgvJobsInProcess.Rows(index).Cells(107).Style.BackColor = Color.LightGreen
                    dgvJobsInProcess.Rows(index).Cells(107).Style.ForeColor = Color.Green
            End Select
        Next

    End Sub

    Private Sub txtPartInfoPrice_Click(sender As Object, e As EventArgs) Handles txtPartInfoPrice.Click
        chkPriceReviewed.Checked = True

    End Sub

    ''' <summary>
    ''' Does nothing when PartID is 0. Access is refused only when logged in and characters 24 and
    ''' 11 of LoginAuth are both "0"; either one not "0" lets the parts form open.
    ''' </summary>
    Private Sub txtPart_DoubleClick(sender As Object, e As EventArgs) Handles txtPart.DoubleClick
        If PartID = 0 Then Exit Sub

        If Login = True And Mid(LoginAuth, 24, 1) = "0" And Mid(LoginAuth, 11, 1) = "0" Then
            MsgBox("You do not have permission to view, add or edit parts!" + vbNewLine + "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
            Exit Sub
        End If

        AddPartTo = "ORDERS"
        DlbClkPart = PartID
        frmParts.MdiParent = mdiValdavia
        frmParts.Show()

    End Sub

    ''' <summary>
    ''' DlbClkCustomer is checked only after GetCustomerRecID runs, and 0 leaves the form closed.
    ''' Permission uses characters 23 and 9 of LoginAuth in the same way as the part handler.
    ''' </summary>
    Private Sub txtCustomer_DoubleClick(sender As Object, e As EventArgs) Handles txtCustomer.DoubleClick
        GetCustomerRecID()

        If DlbClkCustomer = 0 Then Exit Sub

        If Login = True And Mid(LoginAuth, 23, 1) = "0" And Mid(LoginAuth, 9, 1) = "0" Then
            MsgBox("You do not have permission to view, add or edit customers!" + vbNewLine + "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
            Exit Sub
        End If

        frmCompany.MdiParent = mdiValdavia
        CoyType = "CUSTOMER"
        AddCompanyTo = "ORDERS"

        frmCompany.Show()

    End Sub

    ''' <summary>
    ''' Closes any open attachments form before showing it modally with AttCode "BATCH", then
    ''' reloads the record's attachments once the dialog returns.
    ''' </summary>
    Private Sub btnAttachments_Click(sender As Object, e As EventArgs) Handles btnAttachments.Click
        AttCode = "BATCH"
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        GetRecordAttachments()

    End Sub

    ''' <summary>
    ''' Shows the on-hold checkbox text in dark red while it is checked and in black otherwise.
    ''' </summary>
    Private Sub chkOnHold_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnHold.CheckedChanged
        If chkOnHold.Checked = True Then
            chkOnHold.ForeColor = Color.DarkRed

        Else
            chkOnHold.ForeColor = Color.Black
        End If
    End Sub

    Private Sub GetOnHold()
        '
        ' Timer to allow the table to load before checking for
        ' records on hold
        '

        tmrOnHold.Enabled = True
    End Sub

    ''' <summary>
    ''' Rows whose column 110 value is above zero turn dark grey with dark red text. The label is
    ''' hidden first so it shows only if the current grid has such a row; other rows keep whatever
    ''' style they already had.
    ''' </summary>
    Private Sub tmrOnHold_Tick(sender As Object, e As EventArgs) Handles tmrOnHold.Tick
        tmrOnHold.Enabled = False
        lblOnHold.Visible = False
        For index = 0 To dgvJobsInProcess.Rows.Count - 1 Step 1
            If dgvJobsInProcess.Rows(index).Cells(110).Value > 0 Then
                dgvJobsInProcess.Rows(index).DefaultCellStyle.BackColor = Color.DarkGray
                dgvJobsInProcess.Rows(index).DefaultCellStyle.ForeColor = Color.DarkRed
                lblOnHold.Visible = True
            End If
        Next
    End Sub


    ''' <summary>
    ''' Any change to the substrate text sets its background back to white, replacing whatever
    ''' colour it had before.
    ''' </summary>
    Private Sub cboSubstrate_textchanged(sender As Object, e As EventArgs) Handles cboSubstrate.TextChanged
        cboSubstrate.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Each drop-down handler clears its list and refills it through its Get routine every time the
    ''' list opens, so the entries are rebuilt on every opening.
    ''' </summary>
    Private Sub cboUrgency_DropDown(sender As Object, e As EventArgs) Handles cboUrgency.DropDown
        cboUrgency.Items.Clear()
        FillDateReq()
    End Sub

    Private Sub cboDelayed_DropDown(sender As Object, e As EventArgs) Handles cboDelayed.DropDown
        cboDelayed.Items.Clear()
        GetDelayed()
    End Sub

    Private Sub cboDept_DropDown(sender As Object, e As EventArgs) Handles cboDept.DropDown
        cboDept.Items.Clear()
        GetDepts()
    End Sub

    Private Sub cboUnits_DropDown(sender As Object, e As EventArgs) Handles cboUnits.DropDown
        cboUnits.Items.Clear()
        GetUnits()
    End Sub

    Private Sub cboSubstrate_DropDown(sender As Object, e As EventArgs) Handles cboSubstrate.DropDown
        cboSubstrate.Items.Clear()
        GetSubstrate()
    End Sub

    Private Sub cboJigging_DropDown(sender As Object, e As EventArgs) Handles cboJigging.DropDown
        cboJigging.Items.Clear()
        GetJigging()
    End Sub

    Private Sub cboTreatmentProcess_DropDown(sender As Object, e As EventArgs) Handles cboTreatmentProcess.DropDown
        cboTreatmentProcess.Items.Clear()
        GetTreatments()
    End Sub

    Private Sub cboDocumentType_DropDown(sender As Object, e As EventArgs) Handles cboDocumentType.DropDown
        cboDocumentType.Items.Clear()
        GetDocumentTypes()
    End Sub

    Private Sub cboPOC_DropDown(sender As Object, e As EventArgs) Handles cboPOC.DropDown
        GetPOC()
    End Sub

    ''' <summary>
    ''' The profile list is rebuilt on every opening, so profiles saved or deleted since it was last
    ''' opened show up.
    ''' </summary>
    Private Sub cboProfile_DropDown(sender As Object, e As EventArgs) Handles cboProfile.DropDown
        cboProfile.Items.Clear()
        GetProfiles()
    End Sub

    Private Sub cboUrgency_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboUrgency.SelectedIndexChanged

    End Sub

    Private Sub txtOrderValue_TextChanged(sender As Object, e As EventArgs) Handles txtOrderValue.TextChanged

    End Sub

    Private Sub chkHighlightAlerters_CheckedChanged(sender As Object, e As EventArgs) Handles chkHighlightAlerters.CheckedChanged

    End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs)

    End Sub
End Class
