' Reads the order-confirmation template for printer tray, orientation and lines per page, and
' shows workload figures colour-coded by bands in REFERENCE_TABLE. RefreshTotalJIPPIP counts all
' open jobs and parts into JIP and PIP, then GetJIP and GetPIP look up the band holding each
' total. GetCurrentDateWF counts open jobs and parts due on the chosen required date into DJIP and
' DPIP, then runs GetPartCapacities before GetJobCapacities, because the second appends its band
' notes to the first one's text in txtWFMsg. A band's SETTING_STRING has two codes: the first can
' show pnlWF and set CapStop, the second picks the label colour. Other handlers update the order
' date, toggle photo lists and save column profiles.
Imports ObmeRen.modValdavia
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class frmOrderProcessing
    Inherits Form

    Private Sub GetOrdConfPrinterSettings()
        Dim bracketPos As Integer
        Dim RecStr As String = ""
        Dim PrintSpecs As New PrintDocument

        ' The template path is DPXOutputPath and this name joined directly, so DPXOutputPath must
        ' already end with a path separator.
        DocumentType = "OrderConfirmation.dXof" 'default order confirmaiton document



        ' Reading stops at a line reading ENDF, in any case, or at the end of the file.
        Dim objReader As New System.IO.StreamReader(DPXOutputPath & DocumentType)
        ' Cleared so a template with no tray line leaves the tray out of the status text;
        ' PageOrientation is not reset and keeps its earlier value unless a PRIN line names one.
        PrinterTray = ""


        ' RecStr starts empty, so the loop always reads at least one line.
        Do While UCase(RecStr) <> "ENDF"
            RecStr = objReader.ReadLine()
            ' ReadLine returns Nothing at end of file, which ends the loop when no ENDF line
            ' exists.
            If RecStr Is Nothing Then Exit Do

            If UCase(Mid(RecStr, 1, 4)) = "PRIN" Then

                ' sample from the job card
                'PRINT{TRAY("Upper export tray" LANDSCAPE)}
                'PRINT{TRAY("Export Tray A")}

                ' format could contain just one of the two items in which case the default setting would apply

                If InStr(UCase(RecStr), "TRAY") <> 0 Then
                    ' Example: for PRINT{TRAY("Export Tray A")} the brace is at 6, Mid from 7
                    ' gives TRAY("Export Tray A")} and removing the brace stores TRAY("Export Tray
                    ' A"), so PrinterTray holds the whole tray clause, cut to 50 characters.
                    bracketPos = InStr(RecStr, "{")
                    RecStr = Mid(RecStr, bracketPos + 1, 50)
                    RecStr = Replace(RecStr, "}", "")
                    PrinterTray = RecStr
                End If
                ' RecStr may already be trimmed to the text inside the braces, which still holds
                ' the keyword; if both keywords appear, PORTRAIT wins because it is checked last.
                If InStr(UCase(RecStr), "LANDSCAPE") <> 0 Then
                    PageOrientation = "Landscape"
                End If
                If InStr(UCase(RecStr), "PORTRAIT") <> 0 Then
                    PageOrientation = "Portrait"
                End If

            End If
            If UCase(Mid(RecStr, 1, 4)) = "RECO" Then
                ' Example: for a line such as RECORDS(25) the bracket is at 8, Mid from 9 gives
                ' 25), the closing bracket is removed and Val gives 25; Val returns 0 when no
                ' number leads the text.
                bracketPos = InStr(RecStr, "(")
                RecStr = Mid(RecStr, bracketPos + 1, 20)

                RecStr = Replace(RecStr, ")", "")
                RecordMax = Val(RecStr)

            End If
        Loop
        ' A new PrintDocument reports the system default printer, which is what is shown and kept
        ' in CurrentPrinter.
        mdiValdavia.tssPrinter.Text = "Max. " & RecordMax & " lines per (" & PageOrientation & ") page on printer: - " & PrintSpecs.PrinterSettings.PrinterName
        CurrentPrinter = PrintSpecs.PrinterSettings.PrinterName
        If PrinterTray <> "" Then
            mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
        End If
        objReader.Close()
        objReader.Dispose()

    End Sub
    Private Sub tmrWaitOnOrdJobs_Tick(sender As Object, e As EventArgs) Handles tmrWaitOnOrdJobs.Tick
        ' Disabled before OrdConfPDF so each enabling of the timer produces one run.
        tmrWaitOnOrdJobs.Enabled = False ' if fired, disable further runns
        OrdConfPDF()
    End Sub
    Private Sub RefreshTotalJIPPIP()
        ' CapStop is cleared here; only the daily capacity lookups set it again.
        CapStop = False

        Try
            ' Counts jobs with no completion date whose DELAYED text does not contain DELETED, and
            ' sums their outstanding quantity, order minus processed.
            Dim SQL As String = "SELECT COUNT(ID), SUM(ORDER_QTY-PROCESSED_QTY) FROM JOBS WHERE DATE_COMPLETE Is NULL And INSTR(DELAYED,'DELETED')=0  "

            Dim dbConnection As New OleDb.OleDbConnection
            Dim daJob As New OleDb.OleDbDataAdapter
            Dim dtJob As New DataTable

            dbConnection.ConnectionString = ValdaviaDBCS
            daJob = New OleDb.OleDbDataAdapter(SQL, dbConnection)
            daJob.Fill(dtJob)

            ' Adding 0 makes the value numeric before it is shown and stored.
            lblJIP.Text = "Total jobs in process: " & dtJob.Rows(0)(0) + 0
            JIP = dtJob.Rows(0)(0) + 0
            lblPIP.Text = "Total parts in process: " & dtJob.Rows(0)(1) + 0
            PIP = dtJob.Rows(0)(1) + 0
            dbConnection.Close()
            dbConnection.Dispose()
        Catch ex As Exception
            ' On failure the labels show 0, but JIP and PIP keep their previous values, which
            ' GetJIP and GetPIP then use.
            lblJIP.Text = "Total jobs in process: " & "0"
            lblPIP.Text = "Total parts in process: " & "0"
        End Try

        ' Both lookups run even after a failure and, when a band matches, replace the label text
        ' set above.
        GetJIP()
        GetPIP()
    End Sub
    Private Sub GetJIP()

        Dim colourCode As String = "0"

        Try
            ' Picks the TOTAL JOB CAPACITY band whose VAL1 to VAL2 range includes JIP; only the
            ' first returned row is used.
            SQL = "SELECT REF_TEXT , NOTES,  VAL1, VAL2, SETTING_STRING FROM REFERENCE_TABLE  WHERE REF_TYPE='TOTAL JOB CAPACITY' AND " & JIP & ">=VAL1 AND " & JIP & "<=VAL2 "

            Dim dbConnection As New OleDb.OleDbConnection
            Dim da As New OleDb.OleDbDataAdapter
            Dim dt As New DataTable
            dbConnection.ConnectionString = ValdaviaDBCS
            da = New OleDb.OleDbDataAdapter(SQL, dbConnection)
            da.Fill(dt)

            ' The second character of SETTING_STRING is the colour code; a code outside 0 to 4
            ' leaves the colour unchanged.
            colourCode = Mid(dt.Rows(0)(4) + "", 2, 1)
            Select Case colourCode
                Case "0"
                    lblJIP.ForeColor = Color.Black

                Case "1"
                    lblJIP.ForeColor = Color.DarkGreen

                Case "2"
                    lblJIP.ForeColor = Color.Gold

                Case "3"
                    lblJIP.ForeColor = Color.DarkGoldenrod

                Case "4"
                    lblJIP.ForeColor = Color.DarkRed

            End Select
            ' Adds the band's REF_TEXT after the count; if no band matches, Rows(0) throws, the
            ' empty Catch runs and the label keeps the text set by RefreshTotalJIPPIP.
            lblJIP.Text = "Total jobs in process: " & JIP & " - " & dt.Rows(0)(0) + ""

            dbConnection.Close()
            dbConnection.Dispose()

        Catch ex As Exception

        End Try

    End Sub
    Private Sub GetPIP()

        Dim colourCode As String = "0"
        Try
            ' Same band lookup as GetJIP but for PIP against TOTAL PART CAPACITY bands.
            SQL = "SELECT REF_TEXT , NOTES,  VAL1, VAL2, SETTING_STRING FROM REFERENCE_TABLE  WHERE REF_TYPE='TOTAL PART CAPACITY' AND " & PIP & ">=VAL1 AND " & PIP & "<=VAL2 "

            Dim dbConnection As New OleDb.OleDbConnection
            Dim da As New OleDb.OleDbDataAdapter
            Dim dt As New DataTable
            dbConnection.ConnectionString = ValdaviaDBCS
            da = New OleDb.OleDbDataAdapter(SQL, dbConnection)
            da.Fill(dt)

            colourCode = Mid(dt.Rows(0)(4) + "", 2, 1)

            Select Case colourCode
                Case "0"
                    lblPIP.ForeColor = Color.Black

                Case "1"
                    lblPIP.ForeColor = Color.DarkGreen

                Case "2"
                    lblPIP.ForeColor = Color.Gold

                Case "3"
                    lblPIP.ForeColor = Color.DarkGoldenrod

                Case "4"
                    lblPIP.ForeColor = Color.DarkRed

            End Select

            lblPIP.Text = "Total parts in process: " & PIP & " - " & dt.Rows(0)(0) + ""

            dbConnection.Close()
            dbConnection.Dispose()

        Catch ex As Exception

        End Try

    End Sub
    Private Sub GetPartCapacities()
        Dim colourCode As String = "0"
        Try

            If EditMode Then
                ' In edit mode the current job's outstanding quantity is added, since
                ' GetCurrentDateWF leaves this job out of its count; with DPIP 120, order 50 and
                ' processed 10, the band is sought for 160.
                SQL = "SELECT REF_TEXT, NOTES,  VAL1, VAL2, SETTING_STRING FROM REFERENCE_TABLE  WHERE REF_TYPE='DAILY PART CAPACITY' AND " & DPIP + (Val(txtOrderQty.Text) - Val(txtProcessedQty.Text)) & ">=VAL1 AND " & DPIP + (Val(txtOrderQty.Text) - Val(txtProcessedQty.Text)) & "<=VAL2 "
            Else
                SQL = "SELECT REF_TEXT, NOTES,  VAL1, VAL2, SETTING_STRING FROM REFERENCE_TABLE  WHERE REF_TYPE='DAILY PART CAPACITY' AND " & DPIP & ">=VAL1 AND " & DPIP & "<=VAL2 "
            End If
            Dim dbConnection As New OleDb.OleDbConnection
            Dim da As New OleDb.OleDbDataAdapter
            Dim dt As New DataTable

            dbConnection.ConnectionString = ValdaviaDBCS
            da = New OleDb.OleDbDataAdapter(SQL, dbConnection)
            da.Fill(dt)
            ' Example: SETTING_STRING 13 shows the warning panel from its first character and
            ' colours the label DarkGoldenrod from its second.
            colourCode = Mid(dt.Rows(0)(4) + "", 2, 1)

            Select Case colourCode
                Case "0"
                    lblWFP.ForeColor = Color.Black

                Case "1"
                    lblWFP.ForeColor = Color.DarkGreen

                Case "2"
                    lblWFP.ForeColor = Color.Gold

                Case "3"
                    lblWFP.ForeColor = Color.DarkGoldenrod

                Case "4"
                    lblWFP.ForeColor = Color.DarkRed

            End Select

            If EditMode Then
                lblWFP.Text = "Parts in process due: " & DPIP + (Val(txtOrderQty.Text) - Val(txtProcessedQty.Text)) & " - " & dt.Rows(0)(0) + ""
            Else
                lblWFP.Text = "Parts in process due: " & DPIP & " - " & dt.Rows(0)(0) + ""
            End If
            ' Replaces the message with this band's NOTES and a blank line; GetJobCapacities
            ' appends to it, so it must run after this method.
            txtWFMsg.Text = dt.Rows(0)(1) + "" & vbCrLf & vbCrLf

            ' A first character of 1 or 2 shows the panel, and 2 also sets CapStop;
            ' GetCurrentDateWF hides the panel beforehand, so either lookup in one pass can show
            ' it.
            If Mid(dt.Rows(0)(4) + "", 1, 1) = "1" Or Mid(dt.Rows(0)(4) + "", 1, 1) = "2" Then
                '0 [01|02]
                pnlWF.Visible = True
            End If
            If Mid(dt.Rows(0)(4) + "", 1, 1) = "2" Then
                CapStop = True
            End If
            dbConnection.Close()
            dbConnection.Dispose()
        Catch ex As Exception
            ' With no matching band the label and message are blanked.
            lblWFP.Text = ""
            txtWFMsg.Text = ""
        End Try

    End Sub
    Private Sub GetJobCapacities()
        Dim colourCode As String = ""

        Try
            If EditMode Then
                ' In edit mode one is added for the job being edited, as it is excluded from DJIP.
                SQL = "SELECT REF_TEXT , NOTES,  VAL1, VAL2, SETTING_STRING FROM REFERENCE_TABLE  WHERE REF_TYPE='DAILY JOB CAPACITY' AND " & DJIP + 1 & ">=VAL1 AND " & DJIP + 1 & "<=VAL2 "
            Else
                SQL = "SELECT REF_TEXT , NOTES,  VAL1, VAL2, SETTING_STRING FROM REFERENCE_TABLE  WHERE REF_TYPE='DAILY JOB CAPACITY' AND " & DJIP & ">=VAL1 AND " & DJIP & "<=VAL2 "
            End If
            Dim dbConnection As New OleDb.OleDbConnection
            Dim da As New OleDb.OleDbDataAdapter
            Dim dt As New DataTable

            dbConnection.ConnectionString = ValdaviaDBCS
            da = New OleDb.OleDbDataAdapter(SQL, dbConnection)
            da.Fill(dt)

            colourCode = Mid(dt.Rows(0)(4) + "", 2, 1)

            Select Case colourCode
                Case "0"
                    lblWFJ.ForeColor = Color.Black

                Case "1"
                    lblWFJ.ForeColor = Color.DarkGreen

                Case "2"
                    lblWFJ.ForeColor = Color.Gold

                Case "3"
                    lblWFJ.ForeColor = Color.DarkGoldenrod

                Case "4"
                    lblWFJ.ForeColor = Color.DarkRed

            End Select
            If EditMode Then
                lblWFJ.Text = "Jobs in process due: " & DJIP + 1 & " - " & dt.Rows(0)(0) + ""
            Else
                lblWFJ.Text = "Jobs in process due: " & DJIP & " - " & dt.Rows(0)(0) + ""
            End If


            ' Appends the job band notes after the part band notes already in the box.
            txtWFMsg.Text = txtWFMsg.Text & dt.Rows(0)(1) + ""
            If Mid(dt.Rows(0)(4) + "", 1, 1) = "1" Or Mid(dt.Rows(0)(4) + "", 1, 1) = "2" Then
                '0 [01|02]
                pnlWF.Visible = True
            End If
            If Mid(dt.Rows(0)(4) + "", 1, 1) = "2" Then
                CapStop = True
            End If
            dbConnection.Close()
            dbConnection.Dispose()
        Catch ex As Exception
            lblWFJ.Text = ""
            ' A failure here also clears the part notes written by GetPartCapacities.
            txtWFMsg.Text = ""
        End Try

    End Sub
    Private Sub GetCurrentDateWF()
        ' Hidden first so the panel appears only if a band in this pass asks for it.
        pnlWF.Visible = False
        Try
            'WORK FLOW vars = DJIP and DPIP
            SQL = "SELECT COUNT(ID), SUM(ORDER_QTY-PROCESSED_QTY) FROM JOBS WHERE DATE_COMPLETE Is NULL And INSTR(DELAYED,'DELETED')=0  AND DATE_REQ=FORMAT(#" & Format(dtpDateReq.Value, "MM\/dd\/yyyy") & "#,'MM/dd/yyyy') AND JOB_NO<>?"

            Dim dbConnection As New OleDb.OleDbConnection
            Dim da As New OleDb.OleDbDataAdapter
            Dim dt As New DataTable

            dbConnection.ConnectionString = ValdaviaDBCS
            da = New OleDb.OleDbDataAdapter(SQL, dbConnection)
            da.SelectCommand.Parameters.AddWithValue("?", txtJobNo.Text)
            da.Fill(dt)
            DJIP = dt.Rows(0)(0) + 0
            DPIP = dt.Rows(0)(1) + 0
            dbConnection.Close()
            dbConnection.Dispose()
        Catch ex As Exception
            ' Any failure, including no database, treats the date as having no jobs or parts.
            DJIP = 0
            DPIP = 0

        End Try
        'end work flow totals
        If EditMode Then
            ' Edit mode shows the totals with this job's own job and outstanding parts added, as
            ' the capacity lookups use.
            lblWorkFlow.Text = DJIP + 1 & " jobs and " & DPIP + (Val(txtOrderQty.Text) - Val(txtProcessedQty.Text)) & " parts due for " & Format(dtpDateReq.Value, "dd/MM/yyyy")
        Else
            lblWorkFlow.Text = DJIP & " jobs and " & DPIP & " parts due for " & Format(dtpDateReq.Value, "dd/MM/yyyy")
        End If
        ' Reset so that only this date's bands decide CapStop.
        CapStop = False
        GetPartCapacities()
        GetJobCapacities()
    End Sub

    Private Sub lblUrgency_DoubleClick(sender As Object, e As EventArgs) Handles lblUrgency.DoubleClick

        ' Constraints are shown only once an urgency is chosen.
        If cboUrgency.Text = "" Then
            Exit Sub
        End If

        ShowConstraints()
    End Sub

    Private Sub dtpDateReq_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateReq.ValueChanged
        ' Each change of required date recomputes the daily totals and capacity warnings.
        GetCurrentDateWF()
    End Sub

    Private Sub lblWFX_Click(sender As Object, e As EventArgs) Handles lblWFX.Click
        pnlWF.Visible = False

    End Sub

    Private Sub lblORD2OD_DoubleClick(sender As Object, e As EventArgs) Handles lblORD2OD.DoubleClick
        Dim message As MsgBoxResult

        message = MsgBox("Do you want to change the order date to match the order received date ", vbYesNo + vbQuestion, "Dates")

        If message = vbYes Then
            ' The order date box gets the received date as text before the stored record is
            ' changed.
            txtOrderDate.Text = dtpOR.Value
            UpdateOrderDate()
        End If

    End Sub
    Private Sub UpdateOrderDate()
        ' A zero record id means no saved order, so there is nothing to update.
        If OrderRecID = 0 Then
            Exit Sub
        End If
        'if yes then update the job order date and REQ date
        SQL = "UPDATE ORDERS SET DATE_REQ = FORMAT(#" & Format(dtpOR.Value, "MM\/dd\/yyyy HH:mm:ss") & "#,'MM/dd/YYYY HH:mm:ss'), ORDER_DATE = FORMAT(#" & Format(dtpOR.Value, "MM\/dd\/yyyy HH:mm:ss") & "#,'MM/dd/YYYY HH:mm:ss') " &
" WHERE ORDER_TYPE='SALES' AND REC_ID=" & OrderRecID

        Dim dbConnection As New OleDb.OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable

        dbConnection.ConnectionString = ValdaviaDBCS
        da = New OleDb.OleDbDataAdapter(SQL, dbConnection)
        ' The UPDATE statement runs when Fill executes the adapter's command text.
        da.Fill(dt)
        da.Update(dt)
        dbConnection.Close()
        dbConnection.Dispose()


        ' Reloads the jobs grid so it shows the changed dates.
        RefreshJobsInProcess()

    End Sub

    Private Sub chkJIPPic_CheckedChanged(sender As Object, e As EventArgs) Handles chkJIPPic.CheckedChanged
        ' chkJPA can be used only while chkJIPPic is checked.
        chkJPA.Enabled = chkJIPPic.Checked
    End Sub

    Private Sub chkJPA_Click(sender As Object, e As EventArgs) Handles chkJPA.Click
        GetPartPhoto()
        If dgvPartPhotos.Visible Then
            RefreshJobsInProcess()
        End If
    End Sub

    Private Sub chkOnStop_Click(sender As Object, e As EventArgs) Handles chkOnStop.Click
        HighlightOnStop()
    End Sub


    Private Sub chkShowPhotoList_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowPhotoList.CheckedChanged
        ' While chkBookedOut is checked the box is reset; the nested change event exits at once,
        ' so the grid's visibility is left as it was.
        If chkBookedOut.Checked Then
            chkShowPhotoList.Checked = False
            Exit Sub
        End If
        dgvPartPhotos.Visible = chkShowPhotoList.Checked
        If chkShowPhotoList.Checked Then
            RefreshPhotoList()
        End If

    End Sub


    Private Sub dgvPartPhotos_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPartPhotos.CellContentClick
        ' The first cell of the photo row holds a row index into dgvJobsInProcess; that row's
        ' second cell is selected and the grid takes focus.
        dgvJobsInProcess.Rows(dgvPartPhotos.CurrentRow.Cells(0).Value).Cells(1).Selected = True
        dgvJobsInProcess.Select()
    End Sub

    Private Sub BtnProfile_Click(sender As Object, e As EventArgs) Handles btnProfile.Click

        ' The Default profile is protected from saving.
        If cboProfile.Text = "Default" Then
            MsgBox("You cannot change the default profile.", vbExclamation + vbOKOnly, "Save")
            Exit Sub
        End If


        ' Profiles are LINK_TABLE rows of type JIPPROFILE named in NOTES; a match means the
        ' profile is updated, no match means a new one is created, each after confirmation.
        SQL = "SELECT REC1_ID, REC2_ID FROM LINK_TABLE WHERE LINK_TYPE='JIPPROFILE' AND NOTES=?"
        Dim dbConnection As New OleDb.OleDbConnection
        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        dbConnection.ConnectionString = ValdaviaDBCS
        da = New OleDb.OleDbDataAdapter(SQL, dbConnection)
        da.SelectCommand.Parameters.AddWithValue("?", cboProfile.Text)
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            If MsgBox("Are you sure you want to save changes to JIP column profile: " & cboProfile.Text & "?", vbQuestion + vbYesNo, "Save") = vbYes Then
                'update values
                UpdateProfile()
            Else
                'cancel
                Exit Sub
            End If
        Else

            If MsgBox("Are you sure you want to create the new JIP column profile: " & cboProfile.Text & "?", vbQuestion + vbYesNo, "Save") = vbYes Then
                'Create new profile
                NewProfile()
            Else
                'cancel
                Exit Sub
            End If
        End If


        dbConnection.Close()
        dbConnection.Dispose()

    End Sub


End Class
