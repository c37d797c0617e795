''' <summary>
''' Holds the program's shared state as public module fields: the connection string and folder
''' paths, build and licence data, the logged-in user, company settings, option flags, values handed
''' between forms, and print and e-mail settings. It also holds the helpers that work on that state.
''' The control helpers walk a container's control tree recursively. GetPenColor and GetTextBrush
''' turn a template line's colour word into the shared PenColor and TextBrush. GetDefaultMinCharge
''' fills DefaultMinCharge from the database, and WriteDailyLogRecord appends to a dated log file.
''' Any reader depends on the code that fills the fields first: GetDefaultMinCharge needs
''' ValdaviaDBCS, and the log line uses LocalPath, WorkStation and User.
''' </summary>
Module modValdavia

#Region "Connection, paths and local information file"

    ''' <summary>
    ''' Connection string that GetDefaultMinCharge opens, so it must be set before that method is
    ''' called.
    ''' </summary>
    Public ValdaviaDBCS As String
    Public ValdaviaDBCSbu As String
    Public DPX_Provider As String
    Public DPX_DataSource As String
    Public DPX_SecurityInfo As String
    Public LocalInf As String = "localinf.dpx"
    ''' <summary>
    ''' WriteDailyLogRecord appends "Logs\" straight onto this value, so it needs a trailing
    ''' backslash: "C:\Dpx\" gives "C:\Dpx\Logs\", but "C:\Dpx" would give "C:\DpxLogs\".
    ''' </summary>
    Public LocalPath As String
    Public ServerPath As String
    Public ParentPath As String
    Public DatabasePath As String
    Public DPXOutputPath As String
    Public CSVPath As String
    Public PicturePath As String
    Public BackUpPath As String
    Public BusinessObjectsPath As String
    Public pengdb As String
    Public pecs As String
    Public PE As Boolean
    Public db_mb As Double
    Public pe_mb As Double
    Public DPXInstance As String
    Public Authorisation As String
    Public FastStart As String
    Public PrintDocuments As String
    Public DataMarket As String
    Public WorkStation As String
    Public Background As String
    Public ThemeColour As String
    Public DocumentChar As String
    Public LocalSettingsString As String
    Public NetworkSettingsString As String
    Public SettingsString As String
    Public LocalOptions As String
    Public SageDSN As String
    Public SageUserID As String
    Public SagePassword As String
    Public SageDSNInstalled As Boolean
    Public MachineMode As Boolean
    Public TrainingDB As Integer
    Public ShortCutName As String

#End Region

#Region "Build, licence and start-up"

    Public BuildName As String
    Public BuildDate As Date
    Public ExpireDate As Date
    Public LatestBuildName As String
    Public LatestBuildDate As Date
    Public UpdateBuildNumber As Integer
    Public UpdateDate As Date
    Public UpdateAvailabe As Boolean
    Public MustUpdate As Boolean
    Public SplashUpdateMsg As String
    Public Bit64 As Integer
    Public WinVer As String
    Public OfficeVer As String
    Public DataProvderInstalled As String
    Public RegionCulture As String
    Public FormColour As Color
    Public LDF As String
    Public FDTF As String
    Public DTF As String
    Public SDF As String
    Public TrialVersion As Boolean = True
    ''' <summary>
    ''' A VB array bound is the highest index, so this array and SecurityKeys each have 24 slots,
    ''' indexed 0 to 23.
    ''' </summary>
    Public RegisteredCompany(23) As String
    Public SecurityKeys(23) As String
    Public SecurityKey As String
    Public DCodeCoy As String
    Public ExtendedCount As Integer
    Public AIAPIKey As String
    Public AccountsPassword As String
    Public AdminPassword As String
    Public PasswordAttempts As Integer

#End Region

#Region "User and login"

    Public Login As Boolean
    Public LoginAuth As String
    Public LoginTime As Date
    Public User As String
    Public UserID As Integer

#End Region

#Region "Company settings (SETTINGS row ID=1)"

    ' 0 name, 1-7 address, 8 tel, 9 tel 2, 10 fax, 11 email, 12 web, 13 contact, 14 VAT no, 15 reg no, 16 BACS account, 17 sort code
    Public ThisCompany(17) As String
    Public TAAlerter As String
    Public PriorityVal As Short
    ''' <summary>
    ''' Filled by GetDefaultMinCharge, which sets 0 when the SETTINGS row with ID 1 is missing.
    ''' </summary>
    Public DefaultMinCharge As Single
    Public AccsPackage As String

#End Region

#Region "Option flags (settings string positions)"

    Public MJCMode As Integer
    Public MJCOneFinish As Integer
    Public JobSerialUsed As Integer
    Public JobReleaseUsed As Integer
    Public DeptUsedAsNomCode As Integer
    Public UseMemoAlerts As Integer
    Public PrintNotification As Integer
    Public FOCAlwaysOnInvoice As Integer
    Public DefaultPrint2CofCs As Integer
    Public DefaultPrint2Invoices As Integer
    Public EnableJobSheetsWithMJCs As Integer
    Public ShowCustomerNotes As Integer
    Public OrderConfirmation As Integer
    Public PartAutoRef As Integer
    Public UseOutlook As Integer
    Public UseFinishDescription As Integer
    Public UseOutLookCalendar As Integer
    Public ManualCSVTransfer As Integer
    Public SortByPartNo As Integer
    Public DefaultPrint2DeliveryNotes As Integer
    Public PromptUnpriced As Integer
    Public SwitchMode As Integer
    Public JobBatches As Integer
    Public MJCCert As Integer
    Public UseLastPartPrice As Integer
    Public DeliveryInvoice As Integer
    Public UniversalPart As Integer
    Public NadcapFreeForms As Integer
    Public PollDatabase As Integer
    Public NotComparePrices As Integer
    Public PromptPriceDays As Integer
    Public CanPDFAttach As Integer
    Public AutoCheckUpdate As Boolean
    Public UploadData As Boolean
    Public AutoBackUp As Boolean
    Public MultiDocBatchPrint As Boolean
    Public DelRef As Boolean
    Public PromptBatchNo As Boolean
    Public LockDates As Boolean
    Public ClearOutputFiles As Boolean
    Public PromptForPrice As Boolean
    Public HighLightProcessList As Boolean
    Public AttachedDocsPrompt As Boolean
    Public DayBook As Boolean
    Public DBBatch As Boolean
    Public UseSubConOps As Boolean
    Public JIPPic As Boolean
    Public EmailInvoices As Boolean
    Public PromptCofC As Boolean
    Public AlertPrompt As Boolean
    Public DoNotPromptDuplicateOrders As Boolean
    Public ReqMat As Boolean
    Public UseJobProfileFirst As Boolean
    Public ShowPrices As Boolean
    Public ShareddXof As Boolean
    Public NoPromptClose As Boolean
    Public WarnOnStop As Boolean
    Public AspectRatio As Boolean
    Public UseBMPLogoFirst As Boolean
    Public AskChatGPT As Boolean
    Public ReqCR As Boolean

#End Region

#Region "Values handed from one form to another"

    Public CoyType As String
    Public AddCompanyTo As String
    Public AddPartTo As String
    Public AddFinishTo As String
    Public AddSpecTo As String
    Public DlbClkCustomer As Long
    Public DlbClkPart As Long
    Public NewCoy As Boolean
    Public PassedCoyRecID As Integer
    Public SMPC As String
    Public ClonedPart As Boolean
    Public FinishRecIDForSpec As Long
    Public GetNewTreatmentProcess As Integer
    Public GetDeptFor As String
    Public ContractReviewID As Long
    Public AIQueryType As String
    Public AttRecId As Long
    Public AttCode As String
    Public pubJIP As Long
    ' customer notes panel positions, kept while the program runs
    Public OP_CNP As Point = New Point(540, 134)
    Public CC_CNP As Point = New Point(505, 30)
    Public IN_CNP As Point
    Public DE_CNP As Point

#End Region

#Region "Printing and e-mail"

    ''' <summary>
    ''' Fifteen slots, indexed 0 to 14.
    ''' </summary>
    Public OutPutFile(14) As String
    Public CurrentPrinter As String
    ' the PDF printer the code prints to (frmPrint.ReprintAndEmailInvoices.vb) and its settings file
    Public PDFPrinterName As String = "PDF995"
    Public PDFPrinterINIFile As String = "C:\Program Files\pdf995\res\pdf995.ini"
    Public PDFOffset As Integer
    Public PrintPreviewDocument As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Both start black. GetPenColor replaces the pen colour, and each GetTextBrush call puts a new
    ''' SolidBrush here.
    ''' </summary>
    Public PenColor As Color = Color.Black
    Public TextBrush As Brush = New SolidBrush(Color.Black)
    ' logo file names in DPXOutputPath: the .bmp set, replaced by GetLogos with each .jpg that exists
    Public L1 As String = "Logo.bmp"
    Public L2 As String = "Logo2.bmp"
    Public L3 As String = "Logo3.bmp"
    Public L4 As String = "Logo4.bmp"
    Public L5 As String = "Logo5.bmp"
    Public L6 As String = "Logo6.bmp"
    Public L7 As String = "Logo7.bmp"
    Public L8 As String = "Logo8.bmp"
    Public L9 As String = "Logo9.bmp"
    Public EmailAttFile As String
    Public EmailToAddress As String
    Public EmailType As String
    Public EmailSub As String
    Public EmailMsg As String

#End Region

#Region "Helpers"

    ''' <summary>
    ''' Replaces the apostrophe, which breaks the SQL text, with a backtick in every text box and
    ''' combo box inside the container.
    ''' </summary>
    Public Sub ReplaceIllegalChar(ByVal Container As Control)
        ' Passing Nothing does nothing, so callers need no check of their own.
        If Container Is Nothing Then Exit Sub
        For Each Ctl As Control In Container.Controls
            ' TextBoxBase takes in TextBox, RichTextBox and MaskedTextBox alike, and ComboBox
            ' covers typed-in combo text.
            If TypeOf Ctl Is TextBoxBase Or TypeOf Ctl Is ComboBox Then
                ' Text is written only when it holds an apostrophe; for example, "O'Neil" becomes
                ' "O`Neil" and "Smith" is left alone.
                If InStr(Ctl.Text, "'") > 0 Then Ctl.Text = Replace(Ctl.Text, "'", "`")
            End If
            ' The recursion reaches controls inside panels, group boxes and tab pages. A text
            ' control with children is both cleaned and descended into.
            If Ctl.HasChildren Then ReplaceIllegalChar(Ctl)
        Next
    End Sub

    Public Sub ClearTextBox(ByVal Container As Control)
        If Container Is Nothing Then Exit Sub
        For Each Ctl As Control In Container.Controls
            ' Only text boxes are emptied; combo boxes and other controls keep their text.
            If TypeOf Ctl Is TextBoxBase Then Ctl.Text = ""
            If Ctl.HasChildren Then ClearTextBox(Ctl)
        Next
    End Sub

    Public Sub ClearCheckBox(ByVal Container As Control)
        If Container Is Nothing Then Exit Sub
        For Each Ctl As Control In Container.Controls
            ' The cast is needed because Checked is not a member of Control. RadioButton does not
            ' derive from CheckBox, so radio buttons are not touched.
            If TypeOf Ctl Is CheckBox Then CType(Ctl, CheckBox).Checked = False
            If Ctl.HasChildren Then ClearCheckBox(Ctl)
        Next
    End Sub

    ''' <summary>
    ''' Sets PenColor from a LINE or BOX template line, e.g. "LINE RED(2)"; black when no colour is
    ''' named.
    ''' </summary>
    Public Sub GetPenColor(ByVal TemplateLine As String)
        PenColor = TemplateColour(TemplateLine)
    End Sub

    ''' <summary>
    ''' Sets TextBrush from a FONT template line, e.g. "FONT BLUE(10)"; black when no colour is
    ''' named.
    ''' </summary>
    Public Sub GetTextBrush(ByVal TemplateLine As String)
        TextBrush = New SolidBrush(TemplateColour(TemplateLine))
    End Sub

    ' The last word of the line that names a colour (Red, LimeGreen, DarkOrange, ...) wins.
    Private Function TemplateColour(ByVal TemplateLine As String) As Color
        ' Black is the result when no word of the line names a usable colour, including an empty
        ' line.
        Dim LineColour As Color = Color.Black
        Dim Known As KnownColor
        ' Appending "" turns a Nothing line into "", so the loop finds no words and black is
        ' returned. The pattern takes letter runs only, so "LINE RED(2)" yields the words LINE and
        ' RED, and the number is never parsed.
        For Each Word As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(TemplateLine & "", "[A-Za-z]+")
            If [Enum].TryParse(Word.Value, True, Known) Then
                ' System colours such as Window or Menu are skipped, so only a fixed colour can
                ' win. For "LINE RED BLUE(1)", Red is set first and then Blue replaces it.
                If Not Color.FromKnownColor(Known).IsSystemColor Then LineColour = Color.FromKnownColor(Known)
            End If
        Next
        Return LineColour
    End Function

    ''' <summary>
    ''' Reads the default minimum charge from SETTINGS.DEFAULT_CHARGE.
    ''' </summary>
    Public Sub GetDefaultMinCharge()

        ' Only the SETTINGS row with ID 1 is read.
        Dim strSQL As String = "SELECT DEFAULT_CHARGE FROM SETTINGS WHERE ID=1"
        Dim DatDTA As New System.Data.OleDb.OleDbDataAdapter
        Dim minTable As New DataTable
        Dim DBConn As New System.Data.OleDb.OleDbConnection
        DBConn.ConnectionString = ValdaviaDBCS
        ' An exception from Open or Fill goes to the caller, since the method has no Try block.
        DBConn.Open()

        DatDTA = New System.Data.OleDb.OleDbDataAdapter(strSQL, DBConn)
        DatDTA.Fill(minTable)

        If minTable.Rows.Count > 0 Then
            ' Appending "" turns a DBNull cell into "", and Val gives 0 for it. Val also reads the
            ' leading number of the text, so "12.5" gives 12.5 and text with no leading digits
            ' gives 0.
            DefaultMinCharge = CSng(Val(minTable.Rows(0)(0) & ""))
        Else
            DefaultMinCharge = 0
        End If

        DBConn.Close()
        DBConn.Dispose()
    End Sub

    ''' <summary>
    ''' Appends a time-stamped line to the day's log file, LocalPath\Logs\dpx_yyMMdd.log.
    ''' </summary>
    Public Sub WriteDailyLogRecord(ByVal LogText As String)
        Try
            Dim LogFolder As String = LocalPath & "Logs\"
            ' The folder is created on first use, so a new LocalPath needs no set-up.
            If System.IO.Directory.Exists(LogFolder) = False Then System.IO.Directory.CreateDirectory(LogFolder)
            ' One file per calendar day, named from the two-digit year, month and day. Each line
            ' holds the time, workstation, user, " : " and the text. AppendAllText creates the
            ' file when it is missing.
            System.IO.File.AppendAllText(LogFolder & "dpx_" & Format(Now, "yyMMdd") & ".log", Format(Now, "HH:mm:ss") & " " & WorkStation & " " & User & " : " & LogText & vbCrLf)
        Catch ex As Exception
            ' A log that cannot be written does not stop the caller.
        End Try
    End Sub

    ''' <summary>
    ''' Processes waiting window messages so forms can repaint and respond during a long loop;
    ''' callers in this module need not qualify it.
    ''' </summary>
    Public Sub DoEvents()
        System.Windows.Forms.Application.DoEvents()
    End Sub

#End Region

End Module
