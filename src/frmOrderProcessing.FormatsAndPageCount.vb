' These form routines load a part's contract review and show its risk level, fill the format list
' from a format definition file, and estimate how many pages the job card will need. GetFormats
' and GetPages both read the file at DPXOutputPath & DocumentType. GetPages first resets
' DocumentType from OutPutFile, so GetFormats reads whichever file was last chosen. GetPages takes
' the selected format from cboFormat and the checked rows of dgvTreatments, and calls GetFreeform
' for each row. The two pass data through the shared fields ProcFFRecID, FreeFormDGV and
' ProcOpLines.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the review fields of the current part into form-level fields and colours lblRiskValue
    ''' by the risk digit stored inside REV_STR.
    ''' </summary>
    Private Sub GetContractReview()

        Dim SQL As String
        Dim da As OleDbDataAdapter
        Dim cn As OleDbConnection
        Dim dt As DataTable

        ' PartID is concatenated straight into the query text.
        SQL = "Select REV_STR, REV_BY, REV_DATE, REV_REP " _
            & " FROM PARTS WHERE ID=" & PartID
        cn = New OleDb.OleDbConnection
        da = New OleDbDataAdapter
        dt = New DataTable

        cn.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, cn)
        ' Fill opens and closes the closed connection by itself. If PartID matches no row, the
        ' dt.Rows(0) reads below throw.
        da.Fill(dt)

        ReviewStr = dt.Rows(0).Item(0) + ""

        ReviewBy = dt.Rows(0).Item(1) + ""
        ' If REV_DATE holds no valid date, the current time is used instead, so ReviewDate always
        ' ends up with a value.
        If IsDate(dt.Rows(0).Item(2)) Then
            ReviewDate = dt.Rows(0).Item(2)
        Else
            ReviewDate = Now()
        End If

        ReviewRep = dt.Rows(0).Item(3)
        Dim RiskValue As Double

        ' The risk level is the 23rd character of the review string. A shorter string gives ""
        ' here and Val gives 0, which shows "Not evaluated". For example, a "4" at that position
        ' shows "4 - Medium risk" in yellow.
        RiskValue = Val(Mid(ReviewStr, 23, 1))
        ' Digits 8 and 9 match no branch and leave the label's previous text and colour.
        If RiskValue = 0 Then
            lblRiskValue.Text = "0 - Not evaluated"
            lblRiskValue.ForeColor = Color.Black
        ElseIf RiskValue = 1 Then
            lblRiskValue.Text = "1 - None / minimal risk"
            lblRiskValue.ForeColor = Color.DarkGreen
        ElseIf RiskValue = 2 Then
            lblRiskValue.Text = "2 - Low risk"
            lblRiskValue.ForeColor = Color.Green
        ElseIf RiskValue = 3 Then
            lblRiskValue.Text = "3 - Low To medium risk"
            lblRiskValue.ForeColor = Color.LightGreen
        ElseIf RiskValue = 4 Then
            lblRiskValue.Text = "4 - Medium risk"
            lblRiskValue.ForeColor = Color.Yellow
        ElseIf RiskValue = 5 Then
            lblRiskValue.Text = "5 - Medium To high risk"
            lblRiskValue.ForeColor = Color.Orange
        ElseIf RiskValue = 6 Then
            lblRiskValue.Text = "6 - High risk"
            lblRiskValue.ForeColor = Color.Red
        ElseIf RiskValue = 7 Then
            lblRiskValue.Text = "7 - Excessive risk"
            lblRiskValue.ForeColor = Color.DarkRed
        End If


        cn.Close()
        cn.Dispose()

    End Sub
    ''' <summary>
    ''' Rebuilds cboFormat from the lines listed under the FORM header of the definition file, and
    ''' sets NadComFormat if either jobcard format is offered.
    ''' </summary>
    Private Sub GetFormats()

        Dim SR As StreamReader
        Dim PassLine As String

        cboFormat.Items.Clear()
        NadComFormat = False

        ' The path is plain concatenation, so DPXOutputPath must already end with a separator.
        SR = New StreamReader(DPXOutputPath & DocumentType)

        PassLine = ""
        ' Scans until a line reads ENDF or \F in any case, or the file ends.
        Do Until UCase(PassLine) = "ENDF" Or UCase(PassLine) = "\F"

            PassLine = SR.ReadLine()
            If PassLine Is Nothing Then Exit Do

            ' Every line after the FORM header becomes a list entry until a terminator line ends
            ' both loops.
            If Mid(UCase(PassLine), 1, 4) = "FORM" Then
                Do Until UCase(PassLine) = "ENDF" Or UCase(PassLine) = "\F"
                    PassLine = SR.ReadLine()
                    If PassLine Is Nothing Then Exit Do
                    If PassLine <> "\F" Then
                        cboFormat.Items.Add(PassLine)
                        ' This match is case-sensitive, unlike the terminator checks.
                        If PassLine = "Nadcap Jobcard" Or PassLine = "Commercial Jobcard" Then NadComFormat = True
                        cboFormat.Visible = True
                    End If
                Loop
            End If

        Loop

        SR.Close()
        SR.Dispose()

    End Sub
    ''' <summary>
    ''' Estimates the job card's page count by replaying the selected format's OPER layout over the
    ''' checked treatment rows, and shows the count in lblPages.
    ''' </summary>
    Private Sub GetPages()

        Dim SR As StreamReader
        Dim Oper As Int16 = 0
        Dim FL As Int32 = 0
        Dim BL As Int32 = 0
        Dim LineStart As Int16 = 0
        Dim PassLine As String
        Dim ProcCounts(255) As Integer
        Dim ProcValue As Single
        Dim LS As Int32 = 0
        Dim ProcCT As Int32 = 0
        Dim ProcNo As Integer

        OverRide = False
        Dim FormatFound As Boolean = False

        OverPage = False
        ' MJCMode 1 selects OutPutFile(6) and any other mode selects OutPutFile(2). This also
        ' changes the file that GetFormats reads later.
        If MJCMode = 1 Then
            DocumentType = OutPutFile(6)
        Else
            DocumentType = OutPutFile(2)
        End If

        SR = New StreamReader(DPXOutputPath & DocumentType)

        PassLine = ""
        Dim CanCount As Int32
        ' The count starts at one page and only grows when a row overflows the usable lines.
        Pages = 1
        Do Until UCase(PassLine) = "ENDF"

            PenColor = Color.Black
            PassLine = SR.ReadLine()
            If PassLine Is Nothing Then Exit Do

            Oper = 0

            LineStart = 0
            CanCount = 0
            ' Runs once: skips to the first \F marker, then to the line naming the selected
            ' format.
            If cboFormat.Text <> "" And FormatFound = False Then
                Do Until Mid(UCase(PassLine), 1, 2) = "\F"
                    PassLine = SR.ReadLine()
                    If PassLine Is Nothing Then Exit Do
                Loop
                PassLine = SR.ReadLine()

                ' A CANCELAUTOTYPE line right after the marker clears the selection and skips the
                ' search.
                If UCase(PassLine) = "CANCELAUTOTYPE" Then
                    cboFormat.Text = ""
                    GoTo SkipFormat
                End If

                ' The 5000-read cap stops the search when no line matches. It then clears the
                ' selection, so FormatFound stays False.
                Do Until UCase(PassLine) = UCase(cboFormat.Text)
                    PassLine = SR.ReadLine()
                    CanCount = CanCount + 1
                    If CanCount >= 5000 Then
                        cboFormat.Text = ""
                        Exit Do
                    End If

                Loop
                If cboFormat.Text <> "" Then FormatFound = True

            End If
SkipFormat:
            ' Each row takes 2 lines unless an OVERRIDE line has been seen.
            If Not OverRide Then OROL = 2
            If Mid(UCase(PassLine), 1, 4) = "OPER" Then
                Oper = 1
            End If

            If Mid(UCase(PassLine), 1, 4) = "OVER" Then
                OverRide = True
                ' For example, OVERRIDE.5 gives OROL 5. A bare OVERRIDE gives 0, which becomes 3.
                OROL = Val(Replace(UCase(PassLine), "OVERRIDE.", ""))
                If OROL = 0 Then OROL = 3
            End If

            If Mid(UCase(PassLine), 1, 4) = "PAGE" Then
                ' For example, PAGES.2 sets ORPG to 2.
                ORPG = Val(Replace(UCase(PassLine), "PAGES.", ""))
                OverPage = True
            End If

            Select Case Oper
                Case 1
                    Dim OperLine As String
                    Dim ColCount As Int32
                    Dim textlineLen As Int32 = 275
                    ReDim ProcCounts(256)
                    'this section has an operation line from the Form definitions
                    OperLine = UCase(PassLine)
                    ' For example, OPER.FREEFORM[12] gives ProcValue 12 and OperLine FREEFORM once
                    ' "OPER" and the dots are removed.
                    LineStart = InStr(PassLine, "[")
                    PassLine = Mid(PassLine, LineStart + 1, 5)
                    PassLine = Replace(PassLine, "]", "")
                    OperLine = Replace(OperLine, "[" & PassLine & "]", "")
                    ProcValue = Val(PassLine)

                    OperLine = Replace(OperLine, "OPER", "")
                    OperLine = Replace(OperLine, ".", "")
                    OperLine = Trim(OperLine)

                    'this will contain the type specified in paramenters
                    PassLine = SR.ReadLine()
                    ' The next line is read by fixed columns. Digits 010, 040, 020, 275 and 001 at
                    ' positions 2, 6, 10, 14 and 18 give ColCount 10, FL 40, LS 20, textlineLen
                    ' 275 and ProcCT 1.
                    ColCount = Val(Mid(PassLine, 2, 3))
                    FL = Val(Mid(PassLine, 6, 3))
                    LS = Val(Mid(PassLine, 10, 3))

                    textlineLen = Val(Mid(PassLine, 14, 3))
                    ProcCT = Val(Mid(PassLine, 18, 3)) 'this determines if we get the value 
                    'from the fanuc or control

                    If OverRide Then
                        ' In override mode every checked row (non-zero first cell) uses OROL lines
                        ' instead of its freeform size.
                        For i = 0 To dgvTreatments.Rows.Count - 1
                            If dgvTreatments.Rows(i).Cells(0).Value <> 0 Then
                                ProcNo += 1
                                ProcFFRecID = dgvTreatments.Rows(i).Cells(7).Value
                                FreeFormDGV = dgvTreatments.Rows(i).Cells(10).Value + ""
                                ProcCounts(ProcNo) = OROL
                                ' Counts above 3 lose one line, and a count of 0 becomes 1.
                                If ProcCounts(ProcNo) > 3 Then ProcCounts(ProcNo) -= 1
                                If ProcCounts(ProcNo) = 0 Then ProcCounts(ProcNo) = 1
                                BL = BL + ProcCounts(ProcNo) * ProcValue
                                ' With FL 40, ProcValue 12 and 2 lines per row, each row adds 24.
                                ' After 10 rows FL+BL is 280, which reaches 275, so Pages becomes
                                ' 2, FL becomes LS (20) and BL restarts at 24.
                                If FL + BL >= textlineLen Then
                                    Pages += 1
                                    FL = LS
                                    BL = ProcCounts(ProcNo) * ProcValue
                                End If
                            End If

                        Next

                        ' Override mode shows the count and ends the method at the first OPER
                        ' line.
                        lblPages.Text = Pages & " Page jobcard"
                        SR.Close()
                        SR.Dispose()
                        Exit Sub
                    End If
                    ' Freeform operations size each checked row from its freeform text through
                    ' GetFreeform.
                    If OperLine = "OPFREEFORM" OrElse OperLine = "FREEFORM" Then
                        For i = 0 To dgvTreatments.Rows.Count - 1
                            If dgvTreatments.Rows(i).Cells(0).Value <> 0 Then
                                ProcNo += 1
                                ProcFFRecID = dgvTreatments.Rows(i).Cells(7).Value
                                FreeFormDGV = dgvTreatments.Rows(i).Cells(10).Value + ""
                                ' GetFreeform reads ProcFFRecID and FreeFormDGV, set just above,
                                ' and returns its line count in ProcOpLines.
                                Call GetFreeform()
                                ProcCounts(ProcNo) = ProcOpLines
                                If ProcCounts(ProcNo) > 3 Then ProcCounts(ProcNo) -= 1
                                If ProcCounts(ProcNo) = 0 Then ProcCounts(ProcNo) = 1
                                BL = BL + ProcCounts(ProcNo) * ProcValue
                                If FL + BL >= textlineLen Then
                                    Pages += 1
                                    FL = LS
                                    BL = ProcCounts(ProcNo) * ProcValue
                                End If
                            End If
                        Next
                        ' Freeform mode also ends the method here, without writing lblPages.
                        SR.Close()
                        SR.Dispose()
                        Exit Sub
                    End If
                Case 2
                    Exit Select
            End Select

            ' Any other line only refreshes the label with the current count.
            lblPages.Text = Pages & " Page jobcard"

        Loop
        ' Reached at ENDF or at the end of the file.
        SR.Close()
        SR.Dispose()
        lblPages.Text = Pages & " Page jobcard"

    End Sub
    ''' <summary>
    ''' Counts the printed lines of one row's freeform text into ProcOpLines and shows the text in
    ''' txtFF.
    ''' </summary>
    Private Sub GetFreeform()

        'If we have oper + 0 then we are looking for fanuc code
        'or freeform at the top of the Processes tab
        Dim da As OleDbDataAdapter
        Dim cn As OleDbConnection
        Dim dt As DataTable
        Dim freeformText As String

        ' If the grid value is longer than 250 characters, the text is read from PROCESSES by
        ' record id instead.
        If Len(FreeFormDGV) > 250 Then
            cn = New OleDb.OleDbConnection
            da = New OleDbDataAdapter
            dt = New DataTable

            cn.ConnectionString = ValdaviaDBCS
            cn.Open()

            SQL = "Select FREEFORM FROM PROCESSES WHERE REC_ID=" & ProcFFRecID

            da = New OleDbDataAdapter(SQL, cn)
            da.Fill(dt)

            If dt.Rows.Count > 0 Then
                ' A missing record leaves the text empty, which later counts as one line.
                txtFF.Text = dt.Rows(0).Item(0) + ""
            Else
                txtFF.Text = ""
            End If

            cn.Close()
            cn.Dispose()
        Else
            txtFF.Text = FreeFormDGV
        End If

        freeformText = txtFF.Text
        ' Counting starts at 1, adds 1 for non-empty text and 1 per carriage return. For example,
        ' "A" & vbCr & "B" gives 3.
        ProcOpLines = 1
        Dim DeltaLine As Integer = 0
        Dim i As Integer

        If Len(freeformText) > 0 Then
            ProcOpLines += 1
        End If

        For i = 1 To Len(freeformText)
            ' Only vbCr is counted, so text broken by LF alone counts as a single line.
            If Mid(freeformText, i, 1) = vbCr Then
                ProcOpLines += 1
            End If
        Next
        ' The ranges overlap and the first matching case wins: 6 subtracts 0, 7 subtracts 2, 8 to
        ' 14 subtract 3, and 15 or more subtract 5.
        Select Case ProcOpLines
            Case 0 To 6
                DeltaLine = 0
            Case 6 To 7
                DeltaLine = 2
            Case 7 To 14
                DeltaLine = 3
            Case Is >= 14
                DeltaLine = 5

        End Select

        ' For example, 10 counted lines become 7, and GetPages then reduces that to 6.
        ProcOpLines = ProcOpLines - DeltaLine


    End Sub

End Class
