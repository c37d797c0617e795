Imports System.Data.OleDb
Imports ADODB
Imports System.Runtime.InteropServices
Imports WMPLib
Imports System.Configuration
Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the urgency drop-down with every turnaround name from the reference table, in name
    ''' order; these names are the keys that CalculateDateReq looks up again. Items are appended
    ''' without clearing first, so a second call would list each name twice.
    ''' </summary>
    Private Sub FillDateReq()
        SQL = "SELECT REF_NAME FROM REFERENCE_TABLE WHERE REF_TYPE='TURNAROUND' ORDER BY REF_NAME"
        Dim DBConn As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim DBDT As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        DBConn.Open()
        DBDA = New OleDbDataAdapter(SQL, DBConn)
        DBDA.Fill(DBDT)
        For c As Integer = 0 To DBDT.Rows.Count - 1
            cboUrgency.Items.Add(DBDT.Rows(c).Item(0))
        Next
        DBConn.Close()
        DBConn.Dispose()
    End Sub
    ''' <summary>
    ''' Works out the required date from the order date and the chosen turnaround, loads that
    ''' turnaround's job and part limits and premium into shared fields, updates the premium
    ''' controls, runs the constraint check when a limit is set, and finally warns when the
    ''' resulting date is a listed bank holiday.
    ''' </summary>
    Private Sub CalculateDateReq()
        cboUrgency.BackColor = Color.White
        ' ConstraintText and PremiumPercent are cleared before any exit, so an empty urgency
        ' leaves no premium or warning from an earlier selection.
        ConstraintText = ""
        PremiumPercent = 0.0
        If cboUrgency.Text = "" Then Exit Sub
        SQL = "SELECT REF_VALUE, VAL1, VAL2, SETTING_STRING, VAL3 FROM REFERENCE_TABLE WHERE REF_TYPE='TURNAROUND' AND REF_NAME=?"
        Dim numDays As Short = 0
        Dim varDate As Date = Now
        ' The array has 25 slots, but only indexes 0 to 23 are filled and both holiday loops below
        ' stop at 23, so the last slot is never compared.
        Dim varBankHolidays(24) As Date
        varBankHolidays(0) = Date.ParseExact("07/04/2023", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(1) = Date.ParseExact("10/04/2023", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(2) = Date.ParseExact("01/05/2023", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(3) = Date.ParseExact("08/05/2023", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(4) = Date.ParseExact("29/05/2023", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(5) = Date.ParseExact("28/08/2023", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(6) = Date.ParseExact("25/12/2023", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(7) = Date.ParseExact("26/12/2023", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(8) = Date.ParseExact("01/01/2024", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(9) = Date.ParseExact("29/03/2024", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(10) = Date.ParseExact("01/04/2024", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(11) = Date.ParseExact("06/05/2024", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(12) = Date.ParseExact("26/08/2024", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(13) = Date.ParseExact("25/12/2024", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(14) = Date.ParseExact("26/12/2024", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(15) = Date.ParseExact("01/01/2025", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(16) = Date.ParseExact("18/04/2025", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(17) = Date.ParseExact("21/04/2025", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(18) = Date.ParseExact("05/05/2025", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(19) = Date.ParseExact("26/05/2025", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(20) = Date.ParseExact("25/08/2025", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(21) = Date.ParseExact("25/12/2025", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(22) = Date.ParseExact("26/12/2025", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        varBankHolidays(23) = Date.ParseExact("01/01/2026", "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        ' The text box contents are converted implicitly to a Date using the current culture; text
        ' that cannot be read as a date throws here, before any database work starts.
        If txtOrderDate.Text <> "" Then
            varDate = txtOrderDate.Text
        End If
        Dim DBConn As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim DBDT As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        DBConn.Open()
        Try
        DBDA = New OleDbDataAdapter(SQL, DBConn)
        ' OleDb parameters are bound by position to the "?" markers, so the name given here has no
        ' effect; only the order matters.
        DBDA.SelectCommand.Parameters.AddWithValue("@RefName", cboUrgency.Text)
        DBDA.Fill(DBDT)
        Dim i As Short = 0
        If DBDT.Rows.Count > 0 Then
            ' Columns are read by position: 0 is the working-day count, 1 and 2 the job and part
            ' limits, 3 the setting string whose first character CheckJobConstraints reads, and 4
            ' the premium percentage. Appending "" turns a null setting string into an empty one.
            numDays = DBDT.Rows(0).Item(0)
            JobCon = DBDT.Rows(0).Item(1)
            PartCon = DBDT.Rows(0).Item(2)
            ConSettingString = DBDT.Rows(0).Item(3) + ""
            PremiumPercent = DBDT.Rows(0).Item(4)
            Dim ddays As Short = 0 'Actual number of days required
            If numDays > 0 Then
                ' Steps forward one calendar day at a time until enough working days are counted.
                ' A weekday adds one and a listed holiday subtracts one, so a weekday holiday
                ' cancels out. Example: two working days from a Friday: Saturday and Sunday add
                ' nothing, Monday makes 1, Tuesday makes 2, and the loop stops with i = 4, which
                ' is Tuesday.
                Do While ddays < numDays
                    i += 1
                    For n As Integer = 0 To 23
                        If varDate.AddDays(i).Date = varBankHolidays(n) Then
                            ddays -= 1
                        End If
                    Next
                    If varDate.AddDays(i).DayOfWeek = DayOfWeek.Saturday Or varDate.AddDays(i).DayOfWeek = DayOfWeek.Sunday Then
                    Else
                        ddays += 1
                    End If
                Loop
                ' If the offset day is a Saturday, it moves forward two days to Monday; if it is a
                ' Sunday, it moves forward one day. The Sunday test runs after the Saturday shift,
                ' so a Saturday never moves twice.
                If varDate.AddDays(i).DayOfWeek = DayOfWeek.Saturday Then
                    i = i + 2
                End If
                If varDate.AddDays(i).DayOfWeek = DayOfWeek.Sunday Then
                    i = i + 1
                End If
            End If
            ' With a zero or negative day count, i stays 0 and the required date equals the order
            ' date.
            dtpDateReq.Value = varDate.AddDays(i)
        End If
        ' A positive premium shows the extra price controls with a label such as "+15 %". Zero
        ' hides them.
        If PremiumPercent > 0 Then
            txtAOGPrice.Visible = True
            lblPremium.Visible = True
            lblPercent.Visible = True
            lblPercent.Text = "+" & PremiumPercent & " %"
        Else
            txtAOGPrice.Visible = False
            lblPremium.Visible = False
            lblPercent.Visible = False
        End If
        Finally
            DBConn.Close()
            DBConn.Dispose()
        End Try
        ' JobCon and PartCon are only reassigned when the lookup returns a row, so if no row
        ' matches they keep the values from the previous turnaround.
        If JobCon > 0 Or PartCon > 0 Then
            CheckJobConstraints()
        End If

        'Check whether required date is bank holiday
        For n As Integer = 0 To 23
            ' This check runs after any constraint message and even when no turnaround row was
            ' found. It only informs the user and does not change the date.
            If dtpDateReq.Value.Date = varBankHolidays(n) Then
                MsgBox("The delivery date " & varBankHolidays(n) & " is a bank holiday. You will need to manually adjust this date.", MsgBoxStyle.Information, "Bank Holiday")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts the open sales jobs and their total order quantity for the selected turnaround, and
    ''' warns when either is over the turnaround's limits. It assumes CalculateDateReq has just
    ''' loaded JobCon, PartCon and ConSettingString. Any exception is ignored, and the combo stays
    ''' yellow.
    ''' </summary>
    Private Sub CheckJobConstraints()    'If Constraint Setting String is 0 - Action = Booking in, 1 - Action = current jobs in system
        Try
            Dim Action As String = ""
            cboUrgency.BackColor = Color.Yellow
            SQL = ""
            ' Mid is 1-based, so this reads the first character. "0" counts only jobs on orders
            ' dated from today onwards, with today written as an Access #MM/dd/yyyy# literal. "1"
            ' counts all incomplete jobs.
            If Mid(ConSettingString, 1, 1) = "0" Then
                SQL = "SELECT  COUNT(J.ID), SUM(J.ORDER_QTY) FROM JOBS J, ORDERS O WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " &
                        " And J.DATE_COMPLETE IS NULL AND J.PRIORITY_TEXT=? AND " &
                        "O.ORDER_DATE>=#" & Format(Now, "MM\/dd\/yyyy") & "# "
                Action = "jobs booked in today"
            End If
            If Mid(ConSettingString, 1, 1) = "1" Then
                SQL = "SELECT  COUNT(J.ID), SUM(J.ORDER_QTY) FROM JOBS J, ORDERS O WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " &
                        " AND J.DATE_COMPLETE IS NULL AND J.PRIORITY_TEXT=?"
                Action = "current jobs in process"
            End If
            ' With any other first character, or an empty setting string, no query runs and the
            ' combo is left yellow.
            If SQL = "" Then Exit Sub
            Dim DBConn As New OleDbConnection
            Dim DBDA As New OleDbDataAdapter
            Dim DBDT As New DataTable
            DBConn.ConnectionString = ValdaviaDBCS
            ' The connection is never opened explicitly; DataAdapter.Fill opens a closed
            ' connection and closes it again afterwards.
            DBDA = New OleDbDataAdapter(SQL, DBConn)
            DBDA.SelectCommand.Parameters.AddWithValue("@Priority", cboUrgency.Text)
            DBDA.Fill(DBDT)
            If DBDT.Rows.Count > 0 Then
                Dim jobCount As Single = 0.0
                ' COUNT always returns a number, but SUM is null when no jobs match, so each value
                ' starts at zero and is replaced only when not null.
                If Not IsDBNull(DBDT.Rows(0).Item(0)) Then
                    jobCount = DBDT.Rows(0).Item(0)
                End If
                Dim partCount As Single = 0.0
                If Not IsDBNull(DBDT.Rows(0).Item(1)) Then
                    partCount = DBDT.Rows(0).Item(1)
                End If
                ' Rounds a job count of zero up to one when there is a positive part total. For
                ' example, 0 jobs with 5 parts is compared as 1 job against JobCon.
                If jobCount = 0.0 And partCount > 0.0 Then jobCount = 1
                ' The limit is exceeded if either count is strictly over its limit. For example,
                ' with JobCon 3, four jobs turn the combo pink even when the parts are under
                ' PartCon.
                If jobCount > JobCon Or partCount > PartCon Then
                    ConstraintText = "Constraint for " & cboUrgency.Text & " is " & JobCon & " jobs and " & PartCon & " parts for " & Action & vbCrLf & vbCrLf &
                        "There are " & jobCount & " jobs with a total of " & partCount & " parts for " & Action & " with a turnaround of " & cboUrgency.Text & "."
                    cboUrgency.BackColor = Color.Pink
                End If
                If ConstraintText <> "" Then
                    ' The button the user presses is not read, so OK and Cancel have the same
                    ' effect.
                    MsgBox(ConstraintText, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, cboUrgency.Text)
                End If
            End If
            DBConn.Close()
            DBConn.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same count queries as CheckJobConstraints but always reports the result. The combo
    ''' turns yellow when limits exist, pink when they are exceeded, and stays white when there are
    ''' no limits.
    ''' </summary>
    Private Sub ShowConstraints()    'If Constraint Setting String is 0 - Action = Booking in, 1 - Action = current jobs in system
        Dim Action As String = ""
        Try
            cboUrgency.BackColor = Color.White
            SQL = ""
            If Mid(ConSettingString, 1, 1) = "0" Then
                SQL = "SELECT COUNT(J.ID), SUM(J.ORDER_QTY) FROM JOBS J, ORDERS O WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " &
                        " And J.DATE_COMPLETE IS NULL AND J.PRIORITY_TEXT=? AND " &
                        "O.ORDER_DATE>=#" & Format(Now, "MM\/dd\/yyyy") & "# "
                Action = "jobs booked in today"
            End If
            If Mid(ConSettingString, 1, 1) = "1" Then
                SQL = "SELECT COUNT(J.ID), SUM(J.ORDER_QTY) FROM JOBS J, ORDERS O WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " &
                        " AND J.DATE_COMPLETE IS NULL AND J.PRIORITY_TEXT=?"
                Action = "current jobs in process"
            End If
            If SQL = "" Then
                Exit Sub
            End If
            Dim DBConn As New OleDbConnection
            Dim DBDA As New OleDbDataAdapter
            Dim DBDT As New DataTable
            DBConn.ConnectionString = ValdaviaDBCS
            DBDA = New OleDbDataAdapter(SQL, DBConn)
            DBDA.SelectCommand.Parameters.AddWithValue("@Priority", cboUrgency.Text)
            DBDA.Fill(DBDT)
            If DBDT.Rows.Count > 0 Then
                Dim jobCount As Single = 0.0
                If Not IsDBNull(DBDT.Rows(0).Item(0)) Then
                    jobCount = DBDT.Rows(0).Item(0)
                End If
                Dim partCount As Single = 0.0
                If Not IsDBNull(DBDT.Rows(0).Item(1)) Then
                    partCount = DBDT.Rows(0).Item(1)
                End If
                If jobCount = 0.0 And partCount > 0.0 Then jobCount = 1
                ' A limit of zero for both jobs and parts is treated as "no constraint", so the
                ' no-constraint message is shown instead.
                If JobCon > 0 Or PartCon > 0 Then
                    cboUrgency.BackColor = Color.Yellow
                    ConstraintText = "Constraint for " & cboUrgency.Text & " is " & JobCon & " jobs and " & PartCon & " parts for " & Action & vbCrLf & vbCrLf &
                        "There are " & jobCount & " jobs with a total of " & partCount & " parts for " & Action & " with a turnaround of " & cboUrgency.Text & "."
                    If jobCount > JobCon Or partCount > PartCon Then cboUrgency.BackColor = Color.Pink
                    MsgBox(ConstraintText, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, cboUrgency.Text)
                Else
                    ConstraintText = "There are no constraints for " & cboUrgency.Text & ". " & vbCrLf &
                        "There are " & jobCount & " jobs with a total of " & partCount & " parts booked in for " & cboUrgency.Text & " turnaround."
                    MsgBox(ConstraintText, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, cboUrgency.Text)
                End If
            End If
            DBConn.Close()
            DBConn.Dispose()
        Catch ex As Exception
            ' On failure, ConstraintText is still set to a summary for any later reader, but the
            ' message box shows the exception text rather than that summary.
            If JobCon > 0 Or PartCon > 0 Then
                ConstraintText = "Constraint for " & cboUrgency.Text & " is " & JobCon & " jobs and " & PartCon & " parts for " & Action & vbCrLf & vbCrLf &
                        "There are currently no jobs booked in for this turnaround."
            Else
                ConstraintText = "There are no constraints for " & cboUrgency.Text & ". " & vbCrLf & vbCrLf &
                        "There are currently no " & Action & "."
            End If
            MsgBox(ex.Message, MsgBoxStyle.Critical, cboUrgency.Text)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Switches the visible controls between multi-jobcard mode (MJCMode = 1) and normal job-sheet
    ''' mode. In both branches it recomputes the page count through GetPages.
    ''' </summary>
    Private Sub ModeSwitch()
        If MJCMode = 1 Then
            btnPrintJobSheet.Visible = False
            Pages = 1
            lblPages.Text = "1 Page jobcard"
            GetPages()
            cboFormat.Text = ""
            cboFormat.Visible = False
            btnPrintMJC.Visible = True
            ' Shows MJCRecID zero-padded to five digits, for example 42 as "00042".
            txtMJCNo.Text = Format(MJCRecID, "00000")
            txtMJCNo.Visible = True
            lblMJCNo.Visible = True
            btnCloseMJC.Visible = True
            radMJC.Visible = True
            Try
                ' Tab pages are picked by index. The load handler disposes some pages, which
                ' removes them from the tab control, so index 6 may not exist; the empty Catch
                ' hides that failure.
                tabJobDetails.SelectTab(6)
            Catch ex As Exception
            End Try
            btnPrintJobSheet.Visible = False
        Else
            btnPrintMJC.Visible = False
            GetPages()
            txtMJCNo.Visible = False
            lblMJCNo.Visible = False
            btnCloseMJC.Visible = False
            btnPrintJobSheet.Visible = True
            tabJobDetails.SelectTab(0)
        End If
    End Sub
    ''' <summary>
    ''' Sets up the form from the shared settings fields: it tidies null job values, reads the job
    ''' number and priorities, and shows or hides the multi-jobcard, sub-contract, price, notes and
    ''' alert controls. It then starts the refresh, load and optional polling timers and finally
    ''' applies the default turnaround.
    ''' </summary>
    Private Sub frmBookInOut_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KeyPreview = True
        ttpToolTip.SetToolTip(lblCR, "Contract Review")
        ' Runs before any job data is read, so null premium values are already cleared by the time
        ' the form shows jobs.
        FixNullPremStanDel()

        GetJobNo()
        dtpStartDate.Value = dtpStartDate.MinDate
        Me.Top = 0
        Me.Left = 0
        GetPriorityVal()
        lblDateFormat.Text = UCase(SDF)

        chkSubCon.Visible = UseSubConOps
        chkSubCon.Checked = UseSubConOps

        pnlCustomerNotes.Location = OP_CNP
        ' The book-out panel overlaps the Update and Next Job buttons; on top, its buttons can be clicked.
        pnlBookOut.BringToFront()

        If SwitchMode = 1 Then
            chkMJCMode.Visible = True
        Else
            chkMJCMode.Visible = False
        End If
        If MJCMode = 1 Then
            btnPrintJobSheet.Visible = False
            Pages = 1
            lblPages.Text = "1 Page jobcard"
            cboFormat.Text = ""
            cboFormat.Visible = False
        Else
            btnPrintMJC.Visible = False
        End If
        dtpDateReq.Value = Now
        dtpDateScheduled.Value = Now
        ' A logged-in user's name is fixed. Otherwise the Windows account name is offered, and the
        ' user can change it.
        If Login And User <> "" Then
            txtUserName.Text = User
            txtUserName.Enabled = False
        Else
            txtUserName.Enabled = True
            txtUserName.Text = System.Environment.UserName.ToString()
        End If
        ' The next multi-jobcard number is only displayed here; MJCRecID is then reset to 0
        ' straight after, so later code that formats MJCRecID sees 0 until something sets it
        ' again.
        If MJCMode = 1 Then
            GetMJCNo()
            txtMJCNo.Text = Format(MJCRecID, "00000")
        End If
        MJCRecID = 0
        If JobBatches = 0 Then
            btnJobBatch.Visible = False
        Else
            btnJobBatch.Visible = True
        End If
        If MJCMode = 1 Then
            txtMJCNo.Visible = True
            lblMJCNo.Visible = True
            btnCloseMJC.Visible = True
            btnPrintMJC.Visible = True
            If SwitchMode = 1 Then chkMJCMode.Checked = True
        Else
            If SwitchMode = 0 Then
                chkMJCMode.Visible = False
                ' Disposing a tab page removes it from the tab control, which shifts the indexes
                ' of the pages after it.
                tabMJC.Dispose()
            End If
            txtMJCNo.Visible = False
            lblMJCNo.Visible = False
            btnCloseMJC.Visible = False
            btnPrintMJC.Visible = False
        End If
        tabFreeForm.Dispose()

        If MJCMode = 1 Then radMJC.Visible = True Else radMJC.Visible = False

        If JobSerialUsed = 1 Then
            lblPartSerialNo.Text = "*"
        Else
            lblPartSerialNo.Text = ""
        End If
        If JobReleaseUsed = 1 Then
            lblPartReleaseNo.Text = "*"
        Else
            lblPartReleaseNo.Text = ""
        End If

        If OrderConfirmation = 1 Then btnOrderConfirmation.Visible = True Else btnOrderConfirmation.Visible = False

        If UniversalPart = 1 Then
            chkUniversalParts.Enabled = True
            chkUniversalParts.Checked = True
        Else
            chkUniversalParts.Enabled = False
            chkUniversalParts.Checked = False
        End If
        lblUniversalPart.Text = ""
        txtDC.Text = DocumentChar
        tmrRefreshData.Enabled = True
        tmrLoaded.Enabled = True
        cboFormat.Visible = False
        RefreshProcesses()
        ' The jobs-in-progress value read now becomes the local baseline in locJIP that the
        ' polling timer compares against.
        If PollDatabase = 1 Then
            GetPubJIP()
            locJIP = pubJIP
            tmrDBPolling.Enabled = True
        Else
            tmrDBPolling.Enabled = False
        End If

        'Show highlight alerters checkbox depending on setting of TAALERTER
        If TAAlerter = "" Then
            chkHighlightAlerters.Checked = False
            chkHighlightAlerters.Visible = False
        Else
            chkHighlightAlerters.Visible = True
            chkHighlightAlerters.Checked = True
        End If

        tmrRefreshJIP.Enabled = True

        ' LoginAuth is treated as a string of per-position flags. A "0" at position 18 hides
        ' prices. A string shorter than 18 characters gives "" from Mid, so prices stay visible;
        ' when Login is false, they always stay visible.
        If Login And Mid(LoginAuth, 18, 1) = "0" Then
            pnlPrice.Visible = False
            lblPartPrice.Visible = False
            txtPartInfoPrice.Visible = False
        Else
            pnlPrice.Visible = True
            lblPartPrice.Visible = True
            txtPartInfoPrice.Visible = True
        End If
        If JCIText = "" Then
            chkJCI.Checked = False
            chkJCI.Visible = False
        Else
            chkJCI.Visible = True
            chkJCI.Text = JCIText
        End If
        pnlHighLight.Visible = HighLightProcessList
        If UseSubConOps = True Then
            dtpExpDate.Value = Now
            dtpSent.Value = Now
            dtpReturn.Value = Now
            GetSubContractors()
        Else
            tabSubCon.Dispose()
        End If
        chkJIPPic.Checked = JIPPic
        dtpOR.Value = Now

        ' Called last, after the date pickers have been set to Now, so the default turnaround's
        ' date is not overwritten by those assignments.
        GetDefaultTurnaround()

        If AspectRatio = True Then
            picPartPhoto.SizeMode = PictureBoxSizeMode.Zoom
            picJimg.SizeMode = PictureBoxSizeMode.Zoom
            picPartPic.SizeMode = PictureBoxSizeMode.Zoom
        Else
            picPartPhoto.SizeMode = PictureBoxSizeMode.StretchImage
            picJimg.SizeMode = PictureBoxSizeMode.StretchImage
            picPartPic.SizeMode = PictureBoxSizeMode.StretchImage
        End If
    End Sub
    ''' <summary>
    ''' Runs the UPDATE through DataAdapter.Fill, which executes the statement and returns no rows,
    ''' so the following Update has nothing to write. All errors are ignored. On rows where PREMIUM
    ''' is null, STANDARD and DEL_FROM_ORD are also set to zero whatever they held before.
    ''' </summary>
    Private Sub FixNullPremStanDel()    'prevents null entries within premium and standard columns to prevent errors
        SQL = "UPDATE JOBS SET PREMIUM=0, STANDARD=0, DEL_FROM_ORD=0 where PREMIUM is null"
        Dim DBConn As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim DBDT As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        Try
            DBDA = New OleDbDataAdapter(SQL, DBConn)
            DBDA.Fill(DBDT)
            DBDA.Update(DBDT)
        Catch ex As Exception
        End Try
        DBConn.Close()
        DBConn.Dispose()
    End Sub
    ''' <summary>
    ''' Sets the treatment grid layout for the free-form setting and applies the login permission
    ''' flags. Because the position-18 block runs after the position-12 block, it has the final say
    ''' over the price controls' visibility.
    ''' </summary>
    Private Sub RefreshProcesses()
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

        ' A "0" at position 12 also switches the form into book-out mode and disables booking in,
        ' leaving only the open-job panel usable.
        If Login And Mid(LoginAuth, 12, 1) = "0" Then
            pnlPrice.Visible = False
            BookOutMode()
            DisableBookIn()
            pnlOpenJob.Enabled = True
            lblPartPrice.Visible = False
            txtPartInfoPrice.Visible = False
        Else
            pnlPrice.Visible = True
            lblPartPrice.Visible = True
            txtPartInfoPrice.Visible = True
        End If

        If Login And Mid(LoginAuth, 18, 1) = "0" Then
            pnlPrice.Visible = False
            lblPartPrice.Visible = False
            txtPartInfoPrice.Visible = False
        Else
            pnlPrice.Visible = True
            lblPartPrice.Visible = True
            txtPartInfoPrice.Visible = True
        End If

        ' A "1" at position 22 hides the notes fields; here "1" hides, whereas "0" hides in the
        ' other flags.
        If Login And Mid(LoginAuth, 22, 1) = "1" Then
            txtPartNotes.Visible = False
            txtPartProcessNotes.Visible = False
            txtFreeForm.Visible = False
            lblPartNotes.Visible = False
            lblPartProcessNotes.Visible = False
            lblFreeForm.Visible = False
        Else
            txtPartNotes.Visible = True
            txtPartProcessNotes.Visible = True
            txtFreeForm.Visible = True
            lblPartNotes.Visible = True
            lblPartProcessNotes.Visible = True
            lblFreeForm.Visible = True
        End If
        btnClearSC.Visible = UseSubConOps
    End Sub
    ''' <summary>
    ''' Sets MJCRecID to one more than the highest existing multi-jobcard number, for example a
    ''' maximum of 41 gives 42. An empty table gives 1.
    ''' </summary>
    Private Sub GetMJCNo()
        SQL = "Select MAX(MJC) FROM MULTI_JOBCARD"
        Dim DBConn As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim DBDT As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        DBDA = New OleDbDataAdapter(SQL, DBConn)
        DBDA.Fill(DBDT)
        ' MAX on an empty table still returns one row holding null, so Rows(0) exists and the null
        ' test supplies the first number, 1.
        If DBDT.Rows(0).Item(0) Is System.DBNull.Value Then
            MJCRecID = 1
        Else
            If DBDT.Rows.Count > 0 Then
                MJCRecID = DBDT.Rows(0).Item(0) + 1
            Else
                MJCRecID = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the units combo with each distinct upper-cased unit already used on jobs.
    ''' </summary>
    Private Sub GetUnits()
        cboUnits.Items.Clear()
        ' LEN of a null unit is null, which fails the > 0 test, so both empty and null units are
        ' left out.
        SQL = "Select DISTINCT(UCASE(UNITS)) FROM JOBS WHERE LEN(UNITS)>0"
        Dim DBConn As New OleDbConnection
        Dim DBDA As New OleDbDataAdapter
        Dim DBDT As New DataTable
        DBConn.ConnectionString = ValdaviaDBCS
        DBDA = New OleDbDataAdapter(SQL, DBConn)
        DBDA.Fill(DBDT)
        If DBDT.Rows.Count > 0 Then
            For l As Integer = 0 To DBDT.Rows.Count - 1
                cboUnits.Items.Add(DBDT.Rows(l).Item(0) + "")
            Next
        End If
        DBConn.Close()
        DBConn.Dispose()
    End Sub

End Class
