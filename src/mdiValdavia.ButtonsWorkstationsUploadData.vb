' Drives the main form's module buttons and gathers workstation, user and finish data from the
' OleDb database named by ValdaviaDBCS. SetButtonAccess reads an eight-position flag string to
' show buttons and then stacks the visible ones top to bottom, while DisableButtons and
' HideButtons switch the whole set off. GetWorkStation, AddWorkstation and UpdateWorkstation
' register this machine in REFERENCE_TABLE and write a REF_TEXT and NOTES layout that
' GetWorkstationsData later parses back. GetFinishData, GetWorkstationsData and GetUserData each
' append HTML fragments to the shared DataToUpload field, and GetRecordData fills fd, ld and rq
' from whatever query is left in dsql.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Code built by MakeDcode from DCodeCoy plus a day-and-time stamp, and also written to
    ''' SETTINGS.
    ''' </summary>
    Dim Dcode As String
    ''' <summary>
    ''' Accumulates HTML text across GetFinishData, GetWorkstationsData and GetUserData; none of
    ''' them clears it, so whatever it holds beforehand stays at the front.
    ''' </summary>
    Dim DataToUpload As String
    ''' <summary>
    ''' Query text that GetRecordData runs; it must be assigned first and must return columns named
    ''' fd, ld and rq.
    ''' </summary>
    Dim dsql As String
    ''' <summary>
    ''' Filled, along with ld and rq, from the first row of the dsql result.
    ''' </summary>
    Dim fd As Date
    Dim ld As Date
    Dim rq As Single

    ''' <summary>
    ''' Turns off all ten module buttons without hiding them; SetButtonAccess changes only
    ''' visibility and position, so it does not undo this.
    ''' </summary>
    Private Sub DisableButtons()
        btnQuotation.Enabled = False
        btnOrders.Enabled = False
        btnDispatch.Enabled = False
        btnQuality.Enabled = False
        btnChemical.Enabled = False
        btnStock.Enabled = False
        btnPurchase.Enabled = False
        btnInvoice.Enabled = False
        btnMachine.Enabled = False
        btnTracking.Enabled = False
    End Sub

    ''' <summary>
    ''' Hides all ten module buttons; their Top positions stay as they are until SetButtonAccess
    ''' lays them out again.
    ''' </summary>
    Private Sub HideButtons()
        btnQuotation.Visible = False
        btnOrders.Visible = False
        btnDispatch.Visible = False
        btnQuality.Visible = False
        btnChemical.Visible = False
        btnStock.Visible = False
        btnPurchase.Visible = False
        btnInvoice.Visible = False
        btnMachine.Visible = False
        btnTracking.Visible = False
    End Sub

    ''' <summary>
    ''' Each flag is one character, and only a "1" shows its button: position 1 Quotation, 2 Orders
    ''' and Tracking, 3 Dispatch, 4 Quality, 5 Chemical, 6 Stock, 7 Purchase, 8 Invoice.
    ''' Authorisation is read when Login is False and LoginAuth when it is True; Machine follows
    ''' MachineMode in both branches. Mid returns an empty string past the end, so a flag string
    ''' shorter than eight characters hides the buttons for the missing positions.
    ''' </summary>
    Private Sub SetButtonAccess()
        If Login = False Then
            If MachineMode = True Then
                btnMachine.Visible = True
            Else
                btnMachine.Visible = False
            End If
            If Mid(Authorisation, 1, 1) = "1" Then
                btnQuotation.Visible = True
            Else
                btnQuotation.Visible = False
            End If
            If Mid(Authorisation, 2, 1) = "1" Then
                btnOrders.Visible = True
            Else
                btnOrders.Visible = False
            End If
            If Mid(Authorisation, 2, 1) = "1" Then
                btnTracking.Visible = True
            Else
                btnTracking.Visible = False
            End If
            If Mid(Authorisation, 3, 1) = "1" Then
                btnDispatch.Visible = True
            Else
                btnDispatch.Visible = False
            End If
            If Mid(Authorisation, 4, 1) = "1" Then
                btnQuality.Visible = True
            Else
                btnQuality.Visible = False
            End If
            If Mid(Authorisation, 5, 1) = "1" Then
                btnChemical.Visible = True
            Else
                btnChemical.Visible = False
            End If
            If Mid(Authorisation, 6, 1) = "1" Then
                btnStock.Visible = True
            Else
                btnStock.Visible = False
            End If
            If Mid(Authorisation, 7, 1) = "1" Then
                btnPurchase.Visible = True
            Else
                btnPurchase.Visible = False
            End If
            If Mid(Authorisation, 8, 1) = "1" Then
                btnInvoice.Visible = True
            Else
                btnInvoice.Visible = False
            End If
        Else
            If Mid(LoginAuth, 1, 1) = "1" Then
                btnQuotation.Visible = True
            Else
                btnQuotation.Visible = False
            End If
            If Mid(LoginAuth, 2, 1) = "1" Then
                btnOrders.Visible = True
            Else
                btnOrders.Visible = False
            End If
            If Mid(LoginAuth, 2, 1) = "1" Then
                btnTracking.Visible = True
            Else
                btnTracking.Visible = False
            End If
            If Mid(LoginAuth, 3, 1) = "1" Then
                btnDispatch.Visible = True
            Else
                btnDispatch.Visible = False
            End If
            If Mid(LoginAuth, 4, 1) = "1" Then
                btnQuality.Visible = True
            Else
                btnQuality.Visible = False
            End If
            If Mid(LoginAuth, 5, 1) = "1" Then
                btnChemical.Visible = True
            Else
                btnChemical.Visible = False
            End If
            If Mid(LoginAuth, 6, 1) = "1" Then
                btnStock.Visible = True
            Else
                btnStock.Visible = False
            End If
            If Mid(LoginAuth, 7, 1) = "1" Then
                btnPurchase.Visible = True
            Else
                btnPurchase.Visible = False
            End If
            If Mid(LoginAuth, 8, 1) = "1" Then
                btnInvoice.Visible = True
            Else
                btnInvoice.Visible = False
            End If
            If MachineMode = True Then
                btnMachine.Visible = True
            Else
                btnMachine.Visible = False
            End If
        End If

        ' The Turnover menu follows the Invoice button; it is taken before the DeliveryInvoice
        ' check below, which touches only Dispatch.
        tsmTurnover.Visible = btnInvoice.Visible
        Dim vspace As Int16 = 58
        Dim vlast As Int16 = 0
        ' Dispatch is hidden here, before layout, so no empty slot is left for it when
        ' DeliveryInvoice is 1.
        If DeliveryInvoice = 1 Then
            btnDispatch.Visible = False
        End If
        ' Visible buttons stack 58 apart from Top 0 in this fixed order, which differs from the
        ' flag order because Tracking and Machine come before Dispatch. With only Quotation,
        ' Orders and Invoice visible the Tops are 0, 58 and 116; hidden buttons keep their old
        ' Top.
        If btnQuotation.Visible = True Then
            btnQuotation.Top = vlast
            vlast = vlast + vspace
        End If
        If btnOrders.Visible = True Then
            btnOrders.Top = vlast
            vlast = vlast + vspace
        End If
        If btnTracking.Visible = True Then
            btnTracking.Top = vlast
            vlast = vlast + vspace
        End If
        If btnMachine.Visible = True Then
            btnMachine.Top = vlast
            vlast = vlast + vspace
        End If
        If btnDispatch.Visible = True Then
            btnDispatch.Top = vlast
            vlast = vlast + vspace
        End If
        If btnQuality.Visible = True Then
            btnQuality.Top = vlast
            vlast = vlast + vspace
        End If
        If btnChemical.Visible = True Then
            btnChemical.Top = vlast
            vlast = vlast + vspace
        End If
        If btnStock.Visible = True Then
            btnStock.Top = vlast
            vlast = vlast + vspace
        End If
        If btnPurchase.Visible = True Then
            btnPurchase.Top = vlast
            vlast = vlast + vspace
        End If
        If btnInvoice.Visible = True Then
            btnInvoice.Top = vlast
            vlast = vlast + vspace
        End If
        ' In machine mode the Orders button is relabelled Process; its visibility still comes from
        ' flag position 2.
        If MachineMode = True Then
            btnOrders.Text = "Process"
        Else
            btnOrders.Text = "Orders"
        End If
    End Sub

    ''' <summary>
    ''' Ensures a FINISH row with REC_ID 0 exists; the adapter opens and closes the connection
    ''' itself during Fill. GetFinishData's join pairs specifications whose FINISH_ID is 0 with this
    ''' '[NONE]' row.
    ''' </summary>
    Private Sub ZeroFinishCheck()
        Dim vsql As String = "SELECT ID FROM FINISH WHERE REC_ID=0"
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable

        vcnn.ConnectionString = ValdaviaDBCS
        data_adapter = New OleDbDataAdapter(vsql, vcnn)
        data_adapter.Fill(dt)
        If dt.Rows.Count = 0 Then AddZeroFinish()

        vcnn.Close()
        vcnn.Dispose()
    End Sub

    Private Sub AddZeroFinish()
        ' The INSERT is the adapter's select command, so Fill is what runs it; Update afterwards
        ' finds no changed rows in the empty table.
        Dim vsql As String = "INSERT INTO FINISH (FINISH, REC_ID) VALUES('[NONE]',0)"
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable

        vcnn.ConnectionString = ValdaviaDBCS
        data_adapter = New OleDbDataAdapter(vsql, vcnn)
        data_adapter.Fill(dt)
        data_adapter.Update(dt)

        vcnn.Close()
        vcnn.Dispose()
    End Sub

    ''' <summary>
    ''' Same check for DEPARTMENTS: when no row has REC_ID 0, AddZeroDept is called.
    ''' </summary>
    Private Sub ZeroDeptCheck()
        Dim vsql As String = "SELECT ID FROM DEPARTMENTS WHERE REC_ID=0"
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable

        vcnn.ConnectionString = ValdaviaDBCS
        data_adapter = New OleDbDataAdapter(vsql, vcnn)
        data_adapter.Fill(dt)
        If dt.Rows.Count = 0 Then AddZeroDept()

        vcnn.Close()
        vcnn.Dispose()
    End Sub

    ''' <summary>
    ''' Sets WorkstationID to the ID of the first REFERENCE_TABLE row whose REF_NAME equals this
    ''' computer's name, under either the current or the old workstation type, or to 0 when none
    ''' matches.
    ''' </summary>
    Private Sub GetWorkStation()
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim vChk As String = ""

        vcnn.ConnectionString = ValdaviaDBCS
        vcnn.Open()
        Try

        vChk = "SELECT ID FROM REFERENCE_TABLE WHERE (REF_TYPE='WORKSTATION' OR REF_TYPE='OLD WORKSTATION') AND REF_NAME=?"
        data_adapter = New OleDbDataAdapter(vChk, vcnn)
        ' OleDb binds the ? placeholders by position, so the parameter name is only a label.
        data_adapter.SelectCommand.Parameters.AddWithValue("@REF_NAME", System.Environment.MachineName.ToString)
        data_adapter.Fill(dt)

        If dt.Rows.Count > 0 Then
            WorkstationID = dt.Rows(0)(0)
        Else
            WorkstationID = 0
        End If

        Finally
            vcnn.Close()
            vcnn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new WORKSTATION row for this machine. The bracketed flags are backslash-terminated
    ''' tokens in a fixed order: Outlook in use, PDF attach, reports installed, SurfaceEngine.exe
    ''' and EmailInvoices.exe present under LocalPath, and tsmPE enabled. With only UseOutlook = 1
    ''' and tsmPE enabled, REF_TEXT carries "[O\PE\]"; with no flags it carries "[]".
    ''' </summary>
    Private Sub AddWorkstation()
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim vChk As String = ""

        Dim outlookVAL As String = ""
        If UseOutlook = 1 Then outlookVAL = outlookVAL + "O\"
        If CanPDFAttach = 1 Then outlookVAL = outlookVAL + "PDF\"
        If tsmAllReports.Text <> "Business Objects not installed" Then outlookVAL = outlookVAL + "BO\"
        If File.Exists(LocalPath + "SurfaceEngine.exe") Then outlookVAL = outlookVAL + "SE\"
        If My.Computer.FileSystem.FileExists(LocalPath + "EmailInvoices.exe") Then outlookVAL = outlookVAL + "IE\"
        If tsmPE.Enabled = True Then outlookVAL = outlookVAL + "PE\"

        Try
            ' IPV4 and IPV6 hold the primary screen's width and height, written into REF_TEXT as
            ' the WIDTHXHEIGHT display figure.
            Dim IPV4 As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim IPV6 As Integer = Screen.PrimaryScreen.Bounds.Height
            vcnn.ConnectionString = ValdaviaDBCS
            vcnn.Open()
            ' Parameters are added in the same order as the four ? marks: REF_NAME, REF_TEXT,
            ' NOTES, REF_PATH.
            vChk = "INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_NAME, REF_TEXT, NOTES, REF_PATH) VALUES('WORKSTATION', ?, ?, ?, ?)"
            data_adapter = New OleDbDataAdapter(vChk, vcnn)
            data_adapter.SelectCommand.Parameters.AddWithValue("@REF_NAME", System.Environment.MachineName.ToString)
            data_adapter.SelectCommand.Parameters.AddWithValue("@REF_TEXT", "ObmeRen Build  " & BuildName & " - " & Format(BuildDate, LDF) & " (" & Bit64 & "-bit) " & DataProvderInstalled & " " & OfficeVer & " [" & outlookVAL & "] On " & My.Computer.Info.OSFullName & " @ " & IPV4 & "X" & IPV6 & " display")
            ' NOTES layout is "WindowsUser (User) : timestamp". GetWorkstationsData splits on the
            ' first colon. The stamp is day-first on every culture, as frmSettings' archive reads it.
            data_adapter.SelectCommand.Parameters.AddWithValue("@NOTES", System.Environment.UserName.ToString & " (" & User & ") : " & Now.ToString("dd/MM/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
            data_adapter.SelectCommand.Parameters.AddWithValue("@REF_PATH", DatabasePath & "")
            ' Fill executes the INSERT on the already opened connection; any exception is caught
            ' and dropped, and Finally still closes the connection.
            data_adapter.Fill(dt)
            data_adapter.Update(dt)
        Catch ex As Exception
        Finally
            vcnn.Close()
            vcnn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites REF_TEXT, NOTES and REF_PATH of the row found by GetWorkStation, so WorkstationID
    ''' must be loaded first. Setting REF_TYPE back to 'WORKSTATION' moves an 'OLD WORKSTATION' row
    ''' into the set that GetWorkstationsData lists.
    ''' </summary>
    Private Sub UpdateWorkstation()
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim IPV4 As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim IPV6 As Integer = Screen.PrimaryScreen.Bounds.Height

        Dim outlookVAL As String = ""
        If UseOutlook = 1 Then outlookVAL = outlookVAL + "O\"
        If CanPDFAttach = 1 Then outlookVAL = outlookVAL + "PDF\"
        If tsmAllReports.Text <> "Business Objects not installed" Then outlookVAL = outlookVAL + "BO\"
        If File.Exists(LocalPath + "SurfaceEngine.exe") Then outlookVAL = outlookVAL + "SE\"
        If My.Computer.FileSystem.FileExists(LocalPath + "EmailInvoices.exe") Then outlookVAL = outlookVAL + "IE\"
        If tsmPE.Enabled = True Then outlookVAL = outlookVAL + "PE\"

        Try
            Dim vChk As String = ""
            vcnn.ConnectionString = ValdaviaDBCS
            vcnn.Open()
            vChk = "UPDATE REFERENCE_TABLE SET REF_TEXT=?, NOTES=?,  REF_PATH=?,  REF_TYPE='WORKSTATION'  WHERE ID=" & WorkstationID
            data_adapter = New OleDbDataAdapter(vChk, vcnn)
            ' Same REF_TEXT layout as AddWorkstation, so GetWorkstationsData can parse rows
            ' written by either method.
            data_adapter.SelectCommand.Parameters.AddWithValue("@REF_TEXT", "ObmeRen Build " & BuildName & " - " & Format(BuildDate, LDF) & " (" & Bit64 & "-bit) " & DataProvderInstalled & " " & OfficeVer & " [" & outlookVAL & "] On " & My.Computer.Info.OSFullName & " @ " & IPV4 & "X" & IPV6 & " display")
            data_adapter.SelectCommand.Parameters.AddWithValue("@NOTES", System.Environment.UserName.ToString & " (" & User & ") : " & Now.ToString("dd/MM/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
            data_adapter.SelectCommand.Parameters.AddWithValue("@REF_PATH", DatabasePath & "")
            ' Parameters bind in order REF_TEXT, NOTES, REF_PATH to the three ? marks; errors are
            ' caught and dropped as in AddWorkstation.
            data_adapter.Fill(dt)
            data_adapter.Update(dt)
        Catch ex As Exception
        Finally
            vcnn.Close()
            vcnn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends one '&lt;br&gt;' line per specification, sorted by finish name, in the form finish,
    ''' specification. The comma join keeps only specifications whose FINISH_ID matches some
    ''' FINISH.REC_ID, so one finish can yield several lines.
    ''' </summary>
    Private Sub GetFinishData()
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim vChk As String = ""
        vcnn.ConnectionString = ValdaviaDBCS
        vcnn.Open()
        vChk = "SELECT S.ID, S.SPECIFICATION, F.FINISH FROM FINISH F, SPECIFICATIONS S WHERE S.FINISH_ID=F.REC_ID ORDER BY F.FINISH"
        data_adapter = New OleDbDataAdapter(vChk, vcnn)
        data_adapter.Fill(dt)

        Dim rowCount As Integer
        rowCount = 0
        For rowCount = 0 To dt.Rows.Count - 1 Step 1
            DataToUpload = DataToUpload & "<br>&#9654 " & dt.Rows(rowCount)(2) & ", " & dt.Rows(rowCount)(1) & "" & vbNewLine
        Next

        vcnn.Close()
        vcnn.Dispose()
    End Sub

    ''' <summary>
    ''' Appends one nine-cell table row per 'WORKSTATION' row: name, build, flags, OS, display,
    ''' REF_VALUE, REF_PATH, then the two NOTES parts. 'OLD WORKSTATION' rows are left out.
    ''' </summary>
    Private Sub GetWorkstationsData()
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim vChk As String

        vcnn.ConnectionString = ValdaviaDBCS
        vcnn.Open()

        vChk = "SELECT ID, REF_NAME, REF_TEXT, NOTES, REF_PATH, REF_VALUE FROM REFERENCE_TABLE WHERE REF_TYPE='WORKSTATION'"
        data_adapter = New OleDbDataAdapter(vChk, vcnn)
        data_adapter.Fill(dt)

        Dim rowCount As Integer
        rowCount = 0
        For rowCount = 0 To dt.Rows.Count - 1 Step 1

            Dim s As String = dt.Rows(rowCount)(2) + ""

            ' Example REF_TEXT "ObmeRen Build B - D (64-bit) P V [O\PDF\] On Microsoft Windows
            ' 10 Pro @ 1920X1080 display" gives build "B - D (64-bit) P V", flags "[O\PDF\]", OS
            ' "Microsoft Windows 10 Pro" and display "1920X1080". The build part ends at the first
            ' whitespace followed by "on" in any case.
            Dim dl As Match = Regex.Match(s, "^(.*?)(?:\s\[[^\]]+\])?\s+On", RegexOptions.IgnoreCase)
            Dim os As Match = Regex.Match(s, "\[([^\]]+)\]", RegexOptions.IgnoreCase)
            Dim os1 As Match = Regex.Match(s, "On (.*?)(?:\s+@|$)", RegexOptions.IgnoreCase)
            Dim ip As Match = Regex.Match(s, "@\s*([^\s]+ display)", RegexOptions.IgnoreCase)

            ' When the flag block is '[]', the optional bracket group cannot match an empty block,
            ' so the build text keeps a trailing '[]', and the flags column stays empty unless
            ' another bracket pair appears, because os needs at least one character inside the
            ' brackets.
            Dim dataLevel As String = If(dl.Success, dl.Groups(1).Value.Trim(), "")
            If dataLevel.StartsWith("ObmeRen Build ") Then
                dataLevel = dataLevel.Substring("ObmeRen Build ".Length)
            End If
            Dim operatingSystem As String = If(os.Success, "[" & os.Groups(1).Value.Trim() & "]", "")
            ' os1 takes the text after the first 'On ' up to the ' @' before the display figure,
            ' or to the end when there is no '@'.
            Dim operatingSystemBitness As String = If(os1.Success, os1.Groups(1).Value.Trim(), "")
            If operatingSystemBitness.StartsWith("On ") Then
                operatingSystemBitness = operatingSystemBitness.Substring(3)
            End If
            ' ip captures '1920X1080 display'; stripping the ' display' suffix below leaves
            ' '1920X1080'.
            Dim ipd As String = If(ip.Success, ip.Groups(1).Value.Trim(), "")
            If ipd.StartsWith("@") Then
                ipd = ipd.Substring(1)
            End If
            If ipd.EndsWith(" display") Then
                ipd = ipd.Substring(0, ipd.Length - " display".Length)
            End If

            Dim nts As String = dt.Rows(rowCount)(3) + ""
            ' A limit of 2 splits only at the first colon, so the stamp's own colons stay intact.
            ' For 'winuser (Admin) : dd/MM/yyyy HH:mm:ss', dateOnly gets 'winuser (Admin)' and
            ' userOnly gets the stamp; without a colon, userOnly is empty.
            Dim parts As String() = nts.Split(New String() {":"}, 2, StringSplitOptions.None)
            Dim dateOnly As String = If(parts.Length > 0, parts(0).Trim(), "")
            Dim userOnly As String = If(parts.Length > 1, parts(1).Trim(), "")

            DataToUpload += "<tr><td>" & dt.Rows(rowCount)(1) & "</td><td>" & dataLevel & "</td><td>" & operatingSystem & "</td><td>" & operatingSystemBitness & "</td><td>" & ipd & "</td><td>" & dt.Rows(rowCount)(5) & "</td><td>" & dt.Rows(rowCount)(4) & "</td><td>" & dateOnly & "</td><td>" & userOnly & "</td></tr>" & vbNewLine
        Next

        vcnn.Close()
        vcnn.Dispose()
    End Sub

    ''' <summary>
    ''' Appends a five-cell row per user, sorted by USERNAME: name, last login, session expiry,
    ''' computer and USER_TYPE, the middle three parsed from the free-text LOGIN column.
    ''' </summary>
    Private Sub GetUserData()
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable
        Dim vChk As String

        vcnn.ConnectionString = ValdaviaDBCS
        vcnn.Open()
        vChk = "SELECT ID, USERNAME, LOGIN, USER_TYPE FROM USERS ORDER BY USERNAME"
        data_adapter = New OleDbDataAdapter(vChk, vcnn)
        data_adapter.Fill(dt)

        Dim rowCount As Integer
        rowCount = 0
        For rowCount = 0 To dt.Rows.Count - 1 Step 1
            Dim loginString As String = dt.Rows(rowCount)(2)

            ' Initialize variables
            Dim lastLogin As String = ""
            Dim sessionExpires As String = ""
            Dim computerName As String = ""

            ' Check for "Never logged in" condition
            If loginString.Trim().ToUpper = "NEVER LOGGED IN" Then
                lastLogin = "NEVER"
            Else
                ' Extract "LOGGED IN DATE" and "UNTIL DATE"
                Dim matchLoggedInUntil As Match = Regex.Match(loginString, "LOGGED IN (\d{2}/\d{2}/\d{4} \d{2}:\d{2}:\d{2})", RegexOptions.IgnoreCase)
                If matchLoggedInUntil.Success Then
                    lastLogin = matchLoggedInUntil.Groups(1).Value
                End If
                Dim matchUntil As Match = Regex.Match(loginString, "UNTIL (\d{2}/\d{2}/\d{4} \d{2}:\d{2}:\d{2})", RegexOptions.IgnoreCase)
                If matchUntil.Success Then
                    sessionExpires = matchUntil.Groups(1).Value
                End If
                ' Extract the computer name
                Dim matchComputer As Match = Regex.Match(loginString, "ON ([\w\-]+)", RegexOptions.IgnoreCase)
                If matchComputer.Success Then
                    computerName = matchComputer.Groups(1).Value
                End If
            End If
            DataToUpload += "<tr><td>" & dt.Rows(rowCount)(1) & "</td><td>" & lastLogin & "</td><td>" & sessionExpires & "</td><td>" & computerName & "</td><td>" & dt.Rows(rowCount)(3) & "</td></tr>" & vbNewLine
        Next
        vcnn.Close()
        vcnn.Dispose()
    End Sub

    ''' <summary>
    ''' Dcode is DCodeCoy followed by the day of month and the time to the second; on day 7 at
    ''' 14:05:09 the suffix is '07140509', and the same suffix recurs each month. The UPDATE runs
    ''' during Fill and writes the code to SETTINGS row ID 1.
    ''' </summary>
    Private Sub MakeDcode()
        Dim DTM As String = Format(Now(), "ddHHmmss")
        Dcode = DCodeCoy & DTM
        Dim vsql As String = "UPDATE SETTINGS Set DCODE=? WHERE ID=1"
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable

        vcnn.ConnectionString = ValdaviaDBCS
        data_adapter = New OleDbDataAdapter(vsql, vcnn)
        data_adapter.SelectCommand.Parameters.AddWithValue("@DCODE", Dcode & "")
        data_adapter.Fill(dt)

        data_adapter.Update(dt)
        vcnn.Close()
        vcnn.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the query in dsql and reads fd, ld and rq from its first row by column name; an empty
    ''' result throws at Rows(0), and a null in any of the three fails the conversion to Date or
    ''' Single.
    ''' </summary>
    Private Sub GetRecordData()
        Dim vsql As String = dsql
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable

        vcnn.ConnectionString = ValdaviaDBCS
        data_adapter = New OleDbDataAdapter(vsql, vcnn)
        data_adapter.Fill(dt)

        fd = dt.Rows(0).Item("fd")
        ld = dt.Rows(0).Item("ld")
        rq = dt.Rows(0).Item("rq")

        vcnn.Close()
        vcnn.Dispose()
    End Sub

End Class
