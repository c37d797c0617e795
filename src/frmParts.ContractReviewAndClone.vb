' Keeps a part's contract-review answers in the shared string CRStr, one character per position,
' and moves them between that string and the form's checkboxes and risk trackbar. GetCR must see a
' loaded CRStr before it fills the controls, and CompileCR rebuilds the string from the controls
' in the same position order. The report button flags the selected part in PARTS, registers an
' ODBC data source and opens a report file. The clone field searches customers' parts, and its
' displayed text is matched back to a part ID, whose newest job then fills the job profile.
' Surface-area and minute totals are recalculated each time an input box changes.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Text
Partial Public Class frmParts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads CRStr by fixed position: 1 to 22 are checkbox flags, 23 is the risk digit, 51 and 52
    ''' are two more flags, and 24 to 50 are not read. A flag counts as set only when its character
    ''' is "1".
    ''' </summary>
    Private Sub GetCR()
        ' An empty CRStr is replaced by zeros, so every flag loads unchecked and the risk loads as
        ' 0.
        If CRStr = "" Then
            CRStr = "00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
        End If

        If Mid(CRStr, 1, 1) = "1" Then
            chkApprovalsReq.Checked = True
        Else
            chkApprovalsReq.Checked = False
        End If
        If Mid(CRStr, 2, 1) = "1" Then
            chkAppHeld.Checked = True
        Else
            chkAppHeld.Checked = False
        End If
        If Mid(CRStr, 3, 1) = "1" Then
            chkSpecReq.Checked = True
        Else
            chkSpecReq.Checked = False
        End If
        If Mid(CRStr, 4, 1) = "1" Then
            chkSpecHeld.Checked = True
        Else
            chkSpecHeld.Checked = False
        End If
        If Mid(CRStr, 5, 1) = "1" Then
            chkPartDrg.Checked = True
        Else
            chkPartDrg.Checked = False
        End If
        If Mid(CRStr, 6, 1) = "1" Then
            chkDrwgHeld.Checked = True
        Else
            chkDrwgHeld.Checked = False
        End If
        If Mid(CRStr, 7, 1) = "1" Then
            chkDimTol.Checked = True
        Else
            chkDimTol.Checked = False
        End If
        If Mid(CRStr, 8, 1) = "1" Then
            chkDimTolCanDo.Checked = True
        Else
            chkDimTolCanDo.Checked = False
        End If
        If Mid(CRStr, 9, 1) = "1" Then
            chkAccepCrit.Checked = True
        Else
            chkAccepCrit.Checked = False
        End If
        If Mid(CRStr, 10, 1) = "1" Then
            chkAccCanDo.Checked = True
        Else
            chkAccCanDo.Checked = False
        End If
        If Mid(CRStr, 11, 1) = "1" Then
            chkTestReq.Checked = True
        Else
            chkTestReq.Checked = False
        End If
        If Mid(CRStr, 12, 1) = "1" Then
            chkTestCanDo.Checked = True
        Else
            chkTestCanDo.Checked = False
        End If
        If Mid(CRStr, 13, 1) = "1" Then
            chkNDT.Checked = True
        Else
            chkNDT.Checked = False
        End If
        If Mid(CRStr, 14, 1) = "1" Then
            chkNDTCanDo.Checked = True
        Else
            chkNDTCanDo.Checked = False
        End If
        If Mid(CRStr, 15, 1) = "1" Then
            chkMask.Checked = True
        Else
            chkMask.Checked = False
        End If
        If Mid(CRStr, 16, 1) = "1" Then
            chkMaskCD.Checked = True
        Else
            chkMaskCD.Checked = False
        End If
        If Mid(CRStr, 17, 1) = "1" Then
            chkHT.Checked = True
        Else
            chkHT.Checked = False
        End If
        If Mid(CRStr, 18, 1) = "1" Then
            chkHTCD.Checked = True
        Else
            chkHTCD.Checked = False
        End If
        If Mid(CRStr, 19, 1) = "1" Then
            chkSubCon.Checked = True
        Else
            chkSubCon.Checked = False
        End If
        If Mid(CRStr, 20, 1) = "1" Then
            chkSCCD.Checked = True
        Else
            chkSCCD.Checked = False
        End If
        If Mid(CRStr, 21, 1) = "1" Then
            chkDelTime.Checked = True
        Else
            chkDelTime.Checked = False
        End If
        ' chkDelTime is set before position 22 is read, so its CheckedChanged handler can enable
        ' or disable chkDelCanDo first. Loading chkDelCanDo afterwards does not change its Enabled
        ' state.
        If Mid(CRStr, 22, 1) = "1" Then
            chkDelCanDo.Checked = True
        Else
            chkDelCanDo.Checked = False
        End If
        ' Only one character is read. For example, "4" gives risk 4, and a non-digit or missing
        ' character gives 0 through Val.
        trkRisk.Value = CInt(Val(Mid(CRStr, 23, 1)))
        If Mid(CRStr, 51, 1) = "1" Then
            chkCR.Checked = True
        Else
            chkCR.Checked = False
        End If
        If Mid(CRStr, 52, 1) = "1" Then
            chkTerms.Checked = True
        Else
            chkTerms.Checked = False
        End If

        ' This is the same value-to-text-and-colour mapping as trkRisk_Scroll, and the two must be
        ' kept in step. A value outside 0 to 7 matches no case, so the label keeps its previous
        ' text and colour.
        Select Case trkRisk.Value
            Case Is = 0
                lblRiskValue.Text = "0 - Risk not evaluated"
                lblRiskValue.ForeColor = Color.Black
            Case Is = 1
                lblRiskValue.Text = "1 - None / minimal risk"
                lblRiskValue.ForeColor = Color.DarkGreen
            Case Is = 2
                lblRiskValue.Text = "2 - Low risk"
                lblRiskValue.ForeColor = Color.Green
            Case Is = 3
                lblRiskValue.Text = "3 - Low to medium risk"
                lblRiskValue.ForeColor = Color.LightGreen
            Case Is = 4
                lblRiskValue.Text = "4 - Medium risk"
                lblRiskValue.ForeColor = Color.Yellow
            Case Is = 5
                lblRiskValue.Text = "5 - Medium to high risk"
                lblRiskValue.ForeColor = Color.Orange
            Case Is = 6
                lblRiskValue.Text = "6 - High risk"
                lblRiskValue.ForeColor = Color.Red
            Case Is = 7
                lblRiskValue.Text = "7 - Excessive risk"
                lblRiskValue.ForeColor = Color.DarkRed
        End Select

        ' The trackbar takes the label's colour, so an unmatched value leaves the trackbar showing
        ' the previous colour as well.
        trkRisk.BackColor = lblRiskValue.ForeColor
    End Sub
    ''' <summary>
    ''' Rebuilds CRStr in exactly the order GetCR reads it. For example, with only chkApprovalsReq
    ''' and chkTerms checked and risk 3, the result is "1", then 21 zeros, then "3", then 27 zeros,
    ''' then "0" and "1", which is 52 characters.
    ''' </summary>
    Private Sub CompileCR()
        CRStr = ""
        If chkApprovalsReq.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If

        If chkAppHeld.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If

        If chkSpecReq.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If

        If chkSpecHeld.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If

        If chkPartDrg.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If

        If chkDrwgHeld.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If

        If chkDimTol.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkDimTolCanDo.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkAccepCrit.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkAccCanDo.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkTestReq.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkTestCanDo.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkNDT.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkNDTCanDo.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkMask.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkMaskCD.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkHT.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkHTCD.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkSubCon.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkSCCD.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If


        If chkDelTime.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkDelCanDo.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        ' The risk must be a single digit here. A two-digit value would push chkCR and chkTerms
        ' past positions 51 and 52.
        CRStr = CRStr & CStr(trkRisk.Value)
        ' These 27 zeros fill positions 24 to 50, so chkCR lands on position 51 and chkTerms on
        ' position 52, as GetCR expects.
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        CRStr = CRStr & "0"
        If chkCR.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If
        If chkTerms.Checked = True Then
            CRStr = CRStr & "1"
        Else
            CRStr = CRStr & "0"
        End If

    End Sub
    ''' <summary>
    ''' The UPDATE has no WHERE clause, so it sets REV_REP to 0 on every row of PARTS. Fill runs the
    ''' statement, and any exception is caught and ignored, so a failure gives no message.
    ''' </summary>
    Private Sub ClearRevRep()
        Try

            ' The statement is fixed text with no values from the form.
            SQL = "UPDATE PARTS SET " _
            & "REV_REP=0 "
            Dim cn As New System.Data.OleDb.OleDbConnection
            Dim da As New System.Data.OleDb.OleDbDataAdapter
            Dim dt As New DataTable

            cn.ConnectionString = ValdaviaDBCS
            da = New System.Data.OleDb.OleDbDataAdapter(SQL, cn)
            da.Fill(dt)
            da.Update(dt)
            cn.Close()
            cn.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets REV_REP to 1 only on the row whose ID equals PartID. The number is joined straight into
    ''' the SQL text, and any exception is ignored, as in ClearRevRep.
    ''' </summary>
    Private Sub SetRevRep()
        Try

            SQL = "UPDATE PARTS SET " _
            & "REV_REP=1 " _
            & "WHERE ID=" & PartID
            Dim cn As New System.Data.OleDb.OleDbConnection
            Dim da As New System.Data.OleDb.OleDbDataAdapter
            Dim dt As New DataTable

            cn.ConnectionString = ValdaviaDBCS
            da = New System.Data.OleDb.OleDbDataAdapter(SQL, cn)
            da.Fill(dt)
            da.Update(dt)
            cn.Close()
            cn.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing every part first and then setting only the current one means that, when both
    ''' updates succeed, at most the selected part carries REV_REP=1 when the report opens.
    ''' </summary>
    Private Sub btnReport_Click(sender As System.Object, e As System.EventArgs) Handles btnReport.Click
        ClearRevRep()
        ' With no part selected, the flags have already been cleared, so no part is flagged and
        ' the report is not opened.
        If PartID = 0 Then
            MsgBox("Select a part to run the report on.", MsgBoxStyle.Exclamation, "Contract Review Report")
            Exit Sub
        End If
        SetRevRep()

        ' The data source is registered before the report file is launched.
        ConfigureODBC()
        OpenReport()

    End Sub

    ''' <summary>
    ''' Registers an ODBC data source named ValdaviaDSN for ObmeRen.accdb. The folder is the shared
    ''' database path, or LocalPath when the menu item tsmLocal is visible.
    ''' </summary>
    Private Sub ConfigureODBC()
        Dim DriverName As String
        Dim DBDir As String
        DBDir = DatabasePath
        If mdiValdavia.tsmLocal.Visible = True Then
            DBDir = LocalPath
        End If
        ' This driver name must match an Access ODBC driver installed on the machine, or the call
        ' cannot create the data source.
        DriverName = "Microsoft Access Driver (*.mdb, *.accdb)"

        ' SQLConfigDataSource takes its attributes as "key=value" pairs, each ended by a null
        ' character, with the whole list ended by an extra null.
        Dim sb As StringBuilder = New StringBuilder()

        sb.Append("DSN=ValdaviaDSN")
        sb.Append(ControlChars.NullChar)
        sb.Append("DBQ=")
        sb.Append(DBDir)
        sb.Append("\ObmeRen.accdb")
        sb.Append(ControlChars.NullChar)
        'Last string is terminated by two null characters!
        sb.Append(ControlChars.NullChar)
        'set property to create Data Source:
        Call SQLConfigDataSource(0, 1, DriverName, sb.ToString)
        sb = Nothing
    End Sub

    ''' <summary>
    ''' Opens the report file through the shell's file association. It is always taken from
    ''' LocalPath, whichever folder ConfigureODBC chose, and any launch error is ignored.
    ''' </summary>
    Private Sub OpenReport()
        Try
            Dim location As String
            location = LocalPath & "\Reports\CONTRACT REVIEW.rep"

            Process.Start(location)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Places the shared results panel directly under txtClone, at the same width, before GetClone
    ''' fills it.
    ''' </summary>
    Private Sub txtClone_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClone.GotFocus

        pnlRecList2.Width = txtClone.Width
        pnlRecList2.Top = txtClone.Top + txtClone.Height
        pnlRecList2.Left = txtClone.Left

    End Sub
    ''' <summary>
    ''' The timer is enabled here rather than hiding the panel at once, so the list is still on
    ''' screen when focus leaves the box. A blank box turns light yellow.
    ''' </summary>
    Private Sub txtClone_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClone.LostFocus
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "CLONE"
        If Len(txtClone.Text) < 1 Then txtClone.BackColor = Color.LightYellow Else txtClone.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Each keystroke recolours the box and reruns the search.
    ''' </summary>
    Private Sub txtClone_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClone.TextChanged
        If Len(txtClone.Text) < 1 Then txtClone.BackColor = Color.LightYellow Else txtClone.BackColor = Color.White
        Call GetClone()
    End Sub
    ''' <summary>
    ''' Fills lstRecList2 with customer parts whose part number, name or reference contains the
    ''' typed text. Empty text only clears the list and hides the panel.
    ''' </summary>
    Private Sub GetClone()
        lstRecList2.Items.Clear()
        If txtClone.Text <> "" Then
            ' INSTR returns 0 when there is no match, so the OR is true when any of the three
            ' fields contains the text. Column 0 builds "Company - PartNo PartName", and
            ' GetCloneID matches exactly this form.
            SQL = "SELECT C.COMPANY_NAME & ' - ' & P.PART_NO & ' ' & P.PART_NAME, C.COMPANY_NAME, P.PART_NAME " _
            & " FROM PARTS P, COMPANIES C WHERE  " _
            & "(INSTR(PART_NO,?) OR  " _
            & " INSTR(PART_NAME,?) OR  " _
            & " INSTR(PART_REF,?)) AND " _
            & " P.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER' " _
            & "ORDER BY C.COMPANY_NAME, P.PART_NAME "

            Dim cn As New System.Data.OleDb.OleDbConnection
            Dim da As New System.Data.OleDb.OleDbDataAdapter
            Dim dt As New DataTable

            cn.ConnectionString = ValdaviaDBCS
            da = New System.Data.OleDb.OleDbDataAdapter(SQL, cn)
            ' OleDb binds "?" markers by position, not by name, so the three parameters fill the
            ' three INSTR calls in order. All three take the same text.
            da.SelectCommand.Parameters.AddWithValue("@PartNo", txtClone.Text)
            da.SelectCommand.Parameters.AddWithValue("@PartName", txtClone.Text)
            da.SelectCommand.Parameters.AddWithValue("@PartRef", txtClone.Text)
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                pnlRecList2.Visible = True
            Else : pnlRecList2.Visible = False
            End If
            ' Each row gets 20 pixels, up to 10 rows. For example, 3 matches give a height of 60,
            ' and 25 matches are capped at 200.
            If dt.Rows.Count < 10 Then pnlRecList2.Height = dt.Rows.Count * 20 Else pnlRecList2.Height = (10 * 20)
            For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                lstRecList2.Items.Add(dt.Rows.Item(i).Item(0) + "")
            Next i
            cn.Close()
            cn.Dispose()
        Else : pnlRecList2.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Loads the newest job of the part CloneID into the job-profile controls. ORDER BY ID DESC
    ''' puts that job in row 0. GetProfile is set to True before any profile loader runs.
    ''' </summary>
    Private Sub GetCloneData()
        GetProfile = True
        SQL = "SELECT ID, REC_ID, JOB_NO, SERIAL_NO, RELEASE_NO, TEXT_LINE1, TEXT_LINE2, TEXT_LINE3, TEXT_LINE4, TEXT_LINE5, TEXT_LINE6, " _
        & "FINISH_ID, SPECIFICATION_ID, DEPT_ID, ROHS " _
        & "FROM JOBS WHERE ID> 0  AND PART_ID=" & CloneID
        SQL = SQL & " ORDER BY ID DESC"

        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim da As New System.Data.OleDb.OleDbDataAdapter
        Dim dt As New DataTable

        cn.ConnectionString = ValdaviaDBCS
        da = New System.Data.OleDb.OleDbDataAdapter(SQL, cn)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            ' The column indexes follow the SELECT list: 13 is DEPT_ID, 11 is FINISH_ID, 12 is
            ' SPECIFICATION_ID and 14 is ROHS. Each record ID is stored before its matching
            ' GetProfile routine is called.
            DeptRecID = dt.Rows.Item(0).Item(13)
            GetProfileDept()
            FinishRecID = dt.Rows.Item(0).Item(11)
            GetProfileFinish()
            SpecRecID = dt.Rows.Item(0).Item(12)
            GetProfileSpec()


            txtSerialNo.Text = dt.Rows.Item(0).Item(3) + ""
            txtReleaseNo.Text = dt.Rows.Item(0).Item(4) + ""
            txtText1.Text = dt.Rows.Item(0).Item(5) + ""
            txtText2.Text = dt.Rows.Item(0).Item(6) + ""
            txtText3.Text = dt.Rows.Item(0).Item(7) + ""
            txtText4.Text = dt.Rows.Item(0).Item(8) + ""
            txtText5.Text = dt.Rows.Item(0).Item(9) + ""
            txtText6.Text = dt.Rows.Item(0).Item(10) + ""

            ' A ROHS value of 1 ticks both RoHS boxes. Any other value clears only chkRoHSProfile
            ' and leaves chkRoHS as it was.
            If dt.Rows.Item(0).Item(14) = 1 Then
                chkRoHSProfile.Checked = True
                chkRoHS.Checked = True
            Else
                chkRoHSProfile.Checked = False
            End If

            Call GetJobTreatments()
            btnUpdate.Text = "Update"
        Else : Call ResetJobProfile()
        End If
        cn.Close()
        cn.Dispose()
    End Sub
    ''' <summary>
    ''' Finds the part whose displayed text matches txtClone exactly, so the text must be a complete
    ''' entry built the same way as in GetClone. The first row's REC_ID goes into CloneID, which
    ''' GetCloneData then uses as JOBS.PART_ID.
    ''' </summary>
    Private Sub GetCloneID()
        If txtClone.Text <> "" Then
            SQL = "SELECT P.REC_ID, P.ID " _
            & " FROM PARTS P, COMPANIES C WHERE  " _
            & "C.COMPANY_NAME & ' - ' & P.PART_NO & ' ' & P.PART_NAME=?" _
            & "  AND P.COY_ID=C.REC_ID AND C.COMPANY_TYPE='CUSTOMER'"

            Dim cn As New System.Data.OleDb.OleDbConnection
            Dim da As New System.Data.OleDb.OleDbDataAdapter
            Dim dt As New DataTable

            cn.ConnectionString = ValdaviaDBCS
            da = New System.Data.OleDb.OleDbDataAdapter(SQL, cn)
            da.SelectCommand.Parameters.AddWithValue("@Clone", txtClone.Text)
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                pnlRecList2.Visible = True
            Else : pnlRecList2.Visible = False
            End If
            ' Sizes the panel by row count using the same 20-pixel rule as GetClone.
            If dt.Rows.Count < 10 Then pnlRecList2.Height = dt.Rows.Count * 20 Else pnlRecList2.Height = (10 * 20)
            CloneID = dt.Rows.Item(0).Item(0)
            cn.Close()
            cn.Dispose()
        Else : pnlRecList2.Visible = False
        End If
    End Sub

    Private Sub lstRecList2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRecList2.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' The clone search box is shown only while chkClone is ticked.
    ''' </summary>
    Private Sub chkClone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClone.CheckedChanged
        txtClone.Visible = chkClone.Checked
    End Sub

    Private Sub chkReviewPrice_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkReviewPrice.CheckedChanged

    End Sub

    ''' <summary>
    ''' Unticking chkDelTime also clears chkDelCanDo. As a result, CompileCR writes "0" at position
    ''' 22 whenever position 21 is "0", provided the box was changed on the form.
    ''' </summary>
    Private Sub chkDelTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDelTime.CheckedChanged
        If Me.chkDelTime.Checked = True Then
            Me.chkDelCanDo.Enabled = True
        Else
            chkDelCanDo.Enabled = False
            chkDelCanDo.Checked = False
        End If
    End Sub

    Private Sub chkITAR_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkITAR.CheckedChanged

    End Sub

    ''' <summary>
    ''' This is the same mapping as the Select Case in GetCR, and it runs when the user moves the
    ''' trackbar.
    ''' </summary>
    Private Sub trkRisk_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkRisk.Scroll
        Select Case trkRisk.Value
            Case Is = 0
                lblRiskValue.Text = "0 - Risk not evaluated"
                lblRiskValue.ForeColor = Color.Black
            Case Is = 1
                lblRiskValue.Text = "1 - None / minimal risk"
                lblRiskValue.ForeColor = Color.DarkGreen
            Case Is = 2
                lblRiskValue.Text = "2 - Low risk"
                lblRiskValue.ForeColor = Color.Green
            Case Is = 3
                lblRiskValue.Text = "3 - Low to medium risk"
                lblRiskValue.ForeColor = Color.LightGreen
            Case Is = 4
                lblRiskValue.Text = "4 - Medium risk"
                lblRiskValue.ForeColor = Color.Yellow
            Case Is = 5
                lblRiskValue.Text = "5 - Medium to high risk"
                lblRiskValue.ForeColor = Color.Orange
            Case Is = 6
                lblRiskValue.Text = "6 - High risk"
                lblRiskValue.ForeColor = Color.Red
            Case Is = 7
                lblRiskValue.Text = "7 - Excessive risk"
                lblRiskValue.ForeColor = Color.DarkRed
        End Select
        trkRisk.BackColor = lblRiskValue.ForeColor
    End Sub

    ''' <summary>
    ''' These handlers use Click rather than CheckedChanged, because setting Checked in code does
    ''' not raise Click. So the two RoHS boxes mirror each other without calling back into one
    ''' another.
    ''' </summary>
    Private Sub chkRoHSProfile_Click(sender As System.Object, e As System.EventArgs) Handles chkRoHSProfile.Click
        chkRoHS.Checked = chkRoHSProfile.Checked
    End Sub

    Private Sub chkRoHS_Click(sender As System.Object, e As System.EventArgs) Handles chkRoHS.Click
        chkRoHSProfile.Checked = chkRoHS.Checked
    End Sub

    Private Sub txtVSA_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtVSA.TextChanged
        AddAreas()
    End Sub
    ''' <summary>
    ''' Works in whole hundredths to add the three areas. For example, 1.25, 0.5 and a blank box
    ''' give 125 + 50 + 0 = 175, which is 1.75 and shows as "1.75".
    ''' </summary>
    Private Sub AddAreas()
        Dim SA, MSA, ISA As Integer
        ' Val reads only the leading number, so blank or non-numeric text counts as 0.
        SA = CInt(Val(txtVSA.Text) * 100)
        ISA = CInt(Val(txtISA.Text) * 100)
        MSA = CInt(Val(txtMSA.Text) * 100)
        Dim TSA As Single
        TSA = CSng((SA + ISA + MSA) * 0.01)
        txtTSA.Text = Format(TSA, "0.00")
        ' A zero total leaves txtSurfaceArea unchanged, so clearing the three inputs does not wipe
        ' a surface area that was already entered.
        If txtTSA.Text <> "0.00" Then
            txtSurfaceArea.Text = txtTSA.Text
        End If
    End Sub

    ''' <summary>
    ''' For each of the eight letter prefixes, adds the paired Al and Ad minute boxes in hundredths
    ''' and shows the sum to two decimals. For example, SAlM 10.5 and SAdM 2.25 give 1050 + 225 =
    ''' 1275, which shows as 12.75 in txtSC.
    ''' </summary>
    Private Sub AddMins()
        Dim SAlM, FAlM, MAlM, JAlM, SAdM, FAdM, MAdM, JAdM, DAlM, DAdM, RAlM, RAdM, TAlM, TAdM, WAlM, WAdM As Integer
        Dim WC, SC, FC, MC, JC, DC, RC, TC As Single
        ' Multiplying by 100 and applying CInt rounds each input to two decimals before adding, so
        ' digits beyond the hundredths are dropped.
        SAlM = CInt(Val(txtSAlM.Text) * 100)
        FAlM = CInt(Val(txtFAlM.Text) * 100)
        MAlM = CInt(Val(txtMAlM.Text) * 100)
        JAlM = CInt(Val(txtJAlM.Text) * 100)
        SAdM = CInt(Val(txtSAdM.Text) * 100)
        FAdM = CInt(Val(txtFAdM.Text) * 100)
        MAdM = CInt(Val(txtMAdM.Text) * 100)
        JAdM = CInt(Val(txtJAdM.Text) * 100)
        DAlM = CInt(Val(txtDAlM.Text) * 100)
        DAdM = CInt(Val(txtDAdM.Text) * 100)
        RAlM = CInt(Val(txtRAlM.Text) * 100)
        RAdM = CInt(Val(txtRAdM.Text) * 100)
        TAlM = CInt(Val(txtTAlM.Text) * 100)
        TAdM = CInt(Val(txtTAdM.Text) * 100)
        WAlM = CInt(Val(txtWAlM.Text) * 100)
        WAdM = CInt(Val(txtWAdM.Text) * 100)
        WC = CSng((WAlM + WAdM) * 0.01)
        SC = CSng((SAlM + SAdM) * 0.01)
        FC = CSng((FAlM + FAdM) * 0.01)
        MC = CSng((MAlM + MAdM) * 0.01)
        JC = CSng((JAlM + JAdM) * 0.01)
        DC = CSng((DAlM + DAdM) * 0.01)
        RC = CSng((RAlM + RAdM) * 0.01)
        TC = CSng((TAlM + TAdM) * 0.01)

        txtSC.Text = Format(SC, "0.00")
        txtFC.Text = Format(FC, "0.00")
        txtMC.Text = Format(MC, "0.00")
        txtJC.Text = Format(JC, "0.00")
        txtDC.Text = Format(DC, "0.00")
        txtRC.Text = Format(RC, "0.00")
        txtTC.Text = Format(TC, "0.00")
        txtWC.Text = Format(WC, "0.00")
    End Sub

    Private Sub txtMSA_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMSA.TextChanged
        AddAreas()
    End Sub
    Private Sub txtISA_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtISA.TextChanged
        AddAreas()
    End Sub

    Private Sub txtSAlM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSAlM.TextChanged
        AddMins()
    End Sub

    Private Sub txtFAlM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFAlM.TextChanged
        AddMins()
    End Sub

    Private Sub txtMAlM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMAlM.TextChanged
        AddMins()
    End Sub

    Private Sub txtSAdM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSAdM.TextChanged
        AddMins()
    End Sub

    Private Sub txtFAdM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFAdM.TextChanged
        AddMins()
    End Sub

    Private Sub txtMAdM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMAdM.TextChanged
        AddMins()
    End Sub

    Private Sub txtJAlM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtJAlM.TextChanged
        AddMins()
    End Sub

    Private Sub txtJAdM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtJAdM.TextChanged
        AddMins()
    End Sub

    Private Sub txtDAlM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDAlM.TextChanged
        AddMins()
    End Sub

    Private Sub txtDAdM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDAdM.TextChanged
        AddMins()
    End Sub

    Private Sub txtRAlM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtRAlM.TextChanged
        AddMins()
    End Sub

    Private Sub txtRAdM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtRAdM.TextChanged
        AddMins()
    End Sub

    Private Sub txtTAlM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTAlM.TextChanged
        AddMins()
    End Sub

    Private Sub txtTAdM_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTAdM.TextChanged
        AddMins()
    End Sub

    Private Sub txtCost_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCost.TextChanged
        ' The price is flagged only when both cost and sub-cost are above zero and the price is
        ' not their sum as formatted by Pricing. A zero or blank cost or sub-cost always shows
        ' green. This check runs only when txtCost changes.
        If Val(txtCost.Text) > 0 And Val(txtSubCost.Text) > 0 Then
            ' The formatted sum keeps between two and four decimals before it is compared. For
            ' example, cost 10.1 and sub-cost 5.255 give "15.355", so a price of 15.35 turns pink
            ' and a price of 15.355 turns green.
            If Val(txtPrice.Text) <> Val(Format(Val(txtCost.Text) + Val(txtSubCost.Text), "0.00##")) Then
                txtPrice.BackColor = Color.LightPink
                Exit Sub
            End If
        End If

        txtPrice.BackColor = Color.LightGreen
    End Sub


End Class
