Imports System.Net.Mail
Imports System.Diagnostics
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports Microsoft.Win32
Imports System
Imports System.ComponentModel
Imports System.IO.Compression
Imports System.Web
Imports ObmeRen.modValdavia

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads the single SETTINGS row (ID=1) into shared fields, decodes the option-flag string into
    ''' individual switches, settles licence and trial state, and then always runs DatabaseUpdate,
    ''' GetEmailSettings and GetAIAPIKey in that order, even when the Try block failed and the
    ''' settings dialog was shown instead.
    ''' </summary>
    Private Sub GetOptionsAndSettings()

        Dim strSQL As String = ""

        Try
            Dim strNetworkSettings As String = ""

            ' Every field read below must appear in this column list; reading a column that is not
            ' selected throws and lands in the outer Catch, which opens the settings dialog.
            strSQL = "SELECT THIS_COMPANY, ADD_L1, ADD_L2, ADD_L3, TOWN, COUNTY, POST_CODE, COUNTRY, TEL_1, TEL_2, " &
                     "FAX, EMAIL, WEBSITE, CONTACT, VAT_NO, REG_NO, BACS_ACC_NO, BACS_SORT_CODE, CURR, CONV, " &
                     "ADMIN_PASSWORD, VAT, NEXT_INV_NO, NEXT_CREDIT_NO, DEFAULT_CHARGE, SETTINGS_STRING, BUILD, " &
                     "UPDATED, ALERTERS, DATABASE_DATE, SECURITY_KEY, EXTEND_COUNT  " &
                     "FROM SETTINGS WHERE ID=1"

            Dim icnOLEDB As New OleDbConnection
            Dim ida As New OleDbDataAdapter
            Dim dts As New DataTable

            ' ValdaviaDBCS must already hold a working connection string; Fill opens and closes
            ' the connection itself, so no explicit Open is needed.
            icnOLEDB.ConnectionString = ValdaviaDBCS
            ida = New OleDbDataAdapter(strSQL, icnOLEDB)

            ida.Fill(dts)

            ' With no ID=1 row the program shows a critical message and ends the whole process
            ' with End, so nothing after this, including the calls after the Try, runs.
            If dts.Rows.Count = 0 Then
                MsgBox("Error code: DBDC00FF. Please contact www.vendor-support.example for support.", MsgBoxStyle.Critical, "Valdavia")
                End
            End If

            ' ThisCompany is filled by fixed index, 0 for the company name through 17 for the sort
            ' code; other code that reads these slots depends on this order, and index 0 is also
            ' the value matched against the licence list below.
            ThisCompany(0) = dts.Rows.Item(0).Item("THIS_COMPANY") + ""
            ThisCompany(1) = dts.Rows.Item(0).Item("ADD_L1") + ""
            ThisCompany(2) = dts.Rows.Item(0).Item("ADD_L2") + ""
            ThisCompany(3) = dts.Rows.Item(0).Item("ADD_L3") + ""
            ThisCompany(4) = dts.Rows.Item(0).Item("TOWN") + ""
            ThisCompany(5) = dts.Rows.Item(0).Item("COUNTY") + ""
            ThisCompany(6) = dts.Rows.Item(0).Item("POST_CODE") + ""
            ThisCompany(7) = dts.Rows.Item(0).Item("COUNTRY") + ""
            ThisCompany(8) = dts.Rows.Item(0).Item("TEL_1") + ""
            ThisCompany(9) = dts.Rows.Item(0).Item("TEL_2") + ""
            ThisCompany(10) = dts.Rows.Item(0).Item("FAX") + ""
            ThisCompany(11) = dts.Rows.Item(0).Item("EMAIL") + ""
            ThisCompany(12) = dts.Rows.Item(0).Item("WEBSITE") + ""
            ThisCompany(13) = dts.Rows.Item(0).Item("CONTACT") + ""
            ThisCompany(14) = dts.Rows.Item(0).Item("VAT_NO") + ""
            ThisCompany(15) = dts.Rows.Item(0).Item("REG_NO") + ""
            ThisCompany(16) = dts.Rows.Item(0).Item("BACS_ACC_NO") + ""
            ThisCompany(17) = dts.Rows.Item(0).Item("BACS_SORT_CODE") + ""
            NetworkSettingsString = dts.Rows.Item(0).Item("SETTINGS_STRING") + ""
            LatestBuildName = dts.Rows.Item(0).Item("BUILD") + ""
            ' This conversion has no local fallback, so a missing or unparsable UPDATED value
            ' jumps straight to the outer Catch and skips every flag below.
            LatestBuildDate = CDate(dts.Rows.Item(0).Item("UPDATED"))
            TAAlerter = dts.Rows.Item(0).Item("ALERTERS") + ""
            SecurityKey = dts.Rows.Item(0).Item("SECURITY_KEY") + ""
            Try
                ' A null or non-numeric EXTEND_COUNT makes the assignment throw, and the count
                ' then defaults to 0 instead of aborting the load.
                ExtendedCount = dts.Rows.Item(0).Item("EXTEND_COUNT")
            Catch ex As Exception
                ExtendedCount = 0
            End Try

            Try
                ' A null or invalid DATABASE_DATE is replaced by a fixed default date so later
                ' date logic always has a value.
                DatabaseDate = CDate(dts.Rows.Item(0).Item("DATABASE_DATE"))
            Catch ex As Exception
                DatabaseDate = CDate("01/01/2009")
            End Try

            ' The connection is released before the flags are parsed, since everything still
            ' needed has been copied out of the DataTable.
            icnOLEDB.Close()
            icnOLEDB.Dispose()

            ' Update Network Settings String with Local settings name => remember on stating system.
            If Mid$(LocalSettingsString, 1, 1) = "L" Then
                ' A leading "L" means per-machine options are used: every "L" is removed from the
                ' local string and the remainder becomes the flag string, so "L1010" gives "1010"
                ' and LocalOptions "L".
                strNetworkSettings = Replace(LocalSettingsString, "L", "", 1, -1)
                LocalOptions = "L"
            Else
                ' Otherwise any "N" marker is stripped from the stored local string and the flags
                ' come from the database's shared SETTINGS_STRING, with LocalOptions set to "N".
                LocalSettingsString = Replace(LocalSettingsString, "N", "", 1, -1)
                strNetworkSettings = NetworkSettingsString
                LocalOptions = "N"
            End If

            ' Each option is one character at a fixed 1-based position; only "1" switches it on,
            ' and Mid$ past the end returns an empty string, so a short string leaves later
            ' options at their "0" meaning. For example "1010" sets MJCMode and MJCOneFinish to 1
            ' and JobSerialUsed to 0. Positions 2, 4 and 19 are not read here.
            If Mid$(strNetworkSettings, 1, 1) = "1" Then MJCMode = 1 Else MJCMode = 0
            If Mid$(strNetworkSettings, 3, 1) = "1" Then MJCOneFinish = 1 Else MJCOneFinish = 0
            If Mid$(strNetworkSettings, 5, 1) = "1" Then JobSerialUsed = 1 Else JobSerialUsed = 0
            If Mid$(strNetworkSettings, 6, 1) = "1" Then JobReleaseUsed = 1 Else JobReleaseUsed = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 7, 1) = "1" Then DeptUsedAsNomCode = 1 Else DeptUsedAsNomCode = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 8, 1) = "1" Then UseMemoAlerts = 1 Else UseMemoAlerts = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 9, 1) = "1" Then PrintNotification = 1 Else PrintNotification = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 10, 1) = "1" Then FOCAlwaysOnInvoice = 1 Else FOCAlwaysOnInvoice = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 11, 1) = "1" Then DefaultPrint2CofCs = 1 Else DefaultPrint2CofCs = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 12, 1) = "1" Then DefaultPrint2Invoices = 1 Else DefaultPrint2Invoices = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 13, 1) = "1" Then EnableJobSheetsWithMJCs = 1 Else EnableJobSheetsWithMJCs = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 14, 1) = "1" Then ShowCustomerNotes = 1 Else ShowCustomerNotes = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 15, 1) = "1" Then OrderConfirmation = 1 Else OrderConfirmation = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 16, 1) = "1" Then PartAutoRef = 1 Else PartAutoRef = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 17, 1) = "1" Then UseOutlook = 1 Else UseOutlook = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 18, 1) = "1" Then UseFinishDescription = 1 Else UseFinishDescription = 0 '0 - Use FINISH, 1 - Use FINISH_DEC in labels
            If Mid$(strNetworkSettings, 20, 1) = "1" Then UseOutLookCalendar = 1 Else UseOutLookCalendar = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 21, 1) = "1" Then ManualCSVTransfer = 1 Else ManualCSVTransfer = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 22, 1) = "1" Then SortByPartNo = 1 Else SortByPartNo = 0 '0 - Off, 1 - sort labels by part_no
            If Mid$(strNetworkSettings, 23, 1) = "1" Then DefaultPrint2DeliveryNotes = 1 Else DefaultPrint2DeliveryNotes = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 24, 1) = "1" Then PromptUnpriced = 1 Else PromptUnpriced = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 25, 1) = "1" Then SwitchMode = 1 Else SwitchMode = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 26, 1) = "1" Then JobBatches = 1 Else JobBatches = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 27, 1) = "1" Then MJCCert = 1 Else MJCCert = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 28, 1) = "1" Then UseLastPartPrice = 1 Else UseLastPartPrice = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 29, 1) = "1" Then DeliveryInvoice = 1 Else DeliveryInvoice = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 30, 1) = "1" Then UniversalPart = 1 Else UniversalPart = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 31, 1) = "1" Then NadcapFreeForms = 1 Else NadcapFreeForms = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 32, 1) = "1" Then PollDatabase = 1 Else PollDatabase = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 33, 1) = "1" Then NotComparePrices = 1 Else NotComparePrices = 0 '0 - No, 1 - Yes
            'position 34 = check for new updates, 1= no not chack, 0 = yes check
            If Mid$(strNetworkSettings, 34, 1) = "1" Then AutoCheckUpdate = False Else AutoCheckUpdate = True ' 0 = Yes, 1 = No
            ' Positions 34 and 35 are inverted: "1" turns the feature off, so a missing character
            ' leaves update checks and uploading enabled.
            If Mid$(strNetworkSettings, 35, 1) = "1" Then UploadData = False Else UploadData = True ' 0 = Yes, 1 = No
            If Mid$(strNetworkSettings, 36, 1) = "1" Then AutoBackUp = True Else AutoBackUp = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 37, 1) = "1" Then MultiDocBatchPrint = True Else MultiDocBatchPrint = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 38, 1) = "1" Then DelRef = True Else DelRef = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 39, 1) = "1" Then PromptBatchNo = True Else PromptBatchNo = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 40, 1) = "1" Then LockDates = True Else LockDates = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 41, 1) = "1" Then ClearOutputFiles = True Else ClearOutputFiles = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 42, 1) = "1" Then PromptForPrice = True Else PromptForPrice = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 43, 1) = "1" Then HighLightProcessList = True Else HighLightProcessList = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 44, 1) = "1" Then AttachedDocsPrompt = True Else AttachedDocsPrompt = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 45, 1) = "1" Then DayBook = True Else DayBook = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 46, 1) = "1" Then DBBatch = True Else DBBatch = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 47, 1) = "1" Then UseSubConOps = True Else UseSubConOps = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 48, 1) = "1" Then JIPPic = True Else JIPPic = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 49, 1) = "1" Then EmailInvoices = True Else EmailInvoices = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 50, 1) = "1" Then PromptCofC = True Else PromptCofC = False ' 0 = No, 1 = Yes
            ' Position 51 is a digit choosing the accounts package from "0" to "3"; any other
            ' character, or a string too short to reach it, leaves AccsPackage at whatever value
            ' it already held.
            If Mid$(strNetworkSettings, 51, 1) = "0" Then AccsPackage = "Sage"
            If Mid$(strNetworkSettings, 51, 1) = "1" Then AccsPackage = "Xero"
            If Mid$(strNetworkSettings, 51, 1) = "2" Then AccsPackage = "XeroX"
            If Mid$(strNetworkSettings, 51, 1) = "3" Then AccsPackage = "XeroMP"
            If Mid$(strNetworkSettings, 52, 1) = "1" Then AlertPrompt = True Else AlertPrompt = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 53, 1) = "1" Then DoNotPromptDuplicateOrders = True Else DoNotPromptDuplicateOrders = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 54, 1) = "1" Then ReqMat = True Else ReqMat = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 55, 1) = "1" Then UseJobProfileFirst = True Else UseJobProfileFirst = False ' 0 = No, 1 = Yes
            If Mid$(strNetworkSettings, 56, 1) = "1" Then ShowPrices = True Else ShowPrices = False '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 57, 1) = "1" Then ShareddXof = True Else ShareddXof = False '0 - No, 1 - Yes
            ' Unlike its neighbours this flag is stored as 1 or 0 rather than True or False.
            If Mid$(strNetworkSettings, 58, 1) = "1" Then PromptPriceDays = 1 Else PromptPriceDays = 0 '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 59, 1) = "1" Then NoPromptClose = True Else NoPromptClose = False '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 60, 1) = "1" Then WarnOnStop = True Else WarnOnStop = False '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 61, 1) = "1" Then AspectRatio = True Else AspectRatio = False '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 62, 1) = "1" Then UseBMPLogoFirst = True Else UseBMPLogoFirst = False '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 63, 1) = "1" Then AskChatGPT = True Else AskChatGPT = False '0 - No, 1 - Yes
            If Mid$(strNetworkSettings, 64, 1) = "1" Then ReqCR = True Else ReqCR = False '0 - No, 1 - Yes
            ' The menu item follows the position 63 flag, so it is enabled only when that
            ' character is "1".
            tsmChatGPT.Enabled = AskChatGPT

            'Check license
            DCodeCoy = Environment.UserName.ToString

            ' Each of the 23 registered entries is checked against the upper-cased company name;
            ' any substring hit clears TrialVersion and replaces the user-name default of DCodeCoy
            ' with that entry's lower-cased security key. When several entries match, the last one
            ' wins. TrialVersion is never set to True here, so its starting value must come from
            ' elsewhere.
            Dim n As Integer
            For n = 1 To 23
                If InStr(UCase(ThisCompany(0)), RegisteredCompany(n)) Then
                    TrialVersion = False
                    DCodeCoy = LCase(SecurityKeys(n))
                End If
            Next

            'Upgrade for CIS420.
            CanPDFAttach = 0
            ' PDF attachment is allowed only when option position 17 is "1".
            If UseOutlook = 1 Then CanPDFAttach = 1

            ' The trial menu item is shown only for unlicensed installs; CheckTrialStatus may
            ' later change its caption to show expiry.
            If TrialVersion = True Then
                tsmTrialVersion.Visible = True
            Else
                tsmTrialVersion.Visible = False
            End If

            'Determine if this trial version has expired (5000 job numbers created.
            If TrialVersion Then CheckTrialStatus()

        Catch
            ' Any failure in the load, such as a bad connection, a missing column or an
            ' unconvertible value, opens the settings dialog modally; execution then continues
            ' with the calls below.
            frmSettings.ShowDialog()
        End Try

        ' These run whether or not loading succeeded. GetAIAPIKey has no error handling of its
        ' own, so its exceptions go to this method's caller.
        DatabaseUpdate()
        GetEmailSettings()
        GetAIAPIKey()

    End Sub

    ''' <summary>
    ''' Reads the AI API key from the same ID=1 settings row into AIAPIKey; with no such row,
    ''' Rows.Item(0) throws.
    ''' </summary>
    Private Sub GetAIAPIKey()

        Dim strSQL As String = ""

        strSQL = "SELECT AI_API_KEY  FROM SETTINGS WHERE ID=1"

        Dim icnOLEDB As New OleDbConnection
        Dim ida As New OleDbDataAdapter
        Dim dts As New DataTable

        icnOLEDB.ConnectionString = ValdaviaDBCS
        ida = New OleDbDataAdapter(strSQL, icnOLEDB)

        ida.Fill(dts)

        AIAPIKey = dts.Rows.Item(0).Item("AI_API_KEY") + ""

        icnOLEDB.Close()
        icnOLEDB.Dispose()

    End Sub

    ''' <summary>
    ''' Puts the install into expired mode when the highest job ID is above 5000: it warns the user,
    ''' tries GetDcode, opens the vendor site, and disables the UI through DisableButtons.
    ''' </summary>
    Private Sub CheckTrialStatus()

        Dim strSQL As String = ""
        ' Only the single largest job ID is fetched, so the limit depends on how high the
        ' numbering has reached, not on how many jobs exist.
        strSQL = "SELECT TOP 1 ID FROM JOBS ORDER BY ID DESC"

        Dim icnOLEDB As New OleDbConnection
        Dim ida As New OleDbDataAdapter
        Dim dts As New DataTable

        icnOLEDB.ConnectionString = ValdaviaDBCS
        ida = New OleDbDataAdapter(strSQL, icnOLEDB)

        ida.Fill(dts)

        Dim lngID As Long = 0
        ' An empty JOBS table leaves lngID at 0, which counts as not expired; Val turns the ID
        ' into a number.
        If dts.Rows.Count > 0 Then lngID = Val(dts.Rows(0)("ID"))

        ' The test is strictly greater than, so a highest ID of 5000 still passes and 5001 expires
        ' the trial.
        If lngID > 5000 Then
            MsgBox("This trial version has expired. Contact Valdavia to extend.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Trial Version")

            'Try to download DCode where possible
            Try
                ' Errors from GetDcode or from launching the browser are swallowed, so the
                ' disabling below still happens either way.
                GetDcode()
                Process.Start("https://www.vendor-support.example")
            Catch ex As Exception

            End Try

            ' The buttons are disabled for this session only; the check runs again on each load,
            ' and an expired install stays expired until a match in the registered list clears
            ' TrialVersion.
            DisableButtons()
            tsmTrialVersion.Text = "Trial Version Expired"
        End If

        ' The connection is released only here, after any expiry handling has finished.
        icnOLEDB.Close()
        icnOLEDB.Dispose()

    End Sub


End Class
