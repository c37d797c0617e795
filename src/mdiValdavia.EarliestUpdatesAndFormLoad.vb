' Runs one-off schema and data changes against the OleDb database, and the main window's startup
' sequence. Each update method builds a connection from ValdaviaDBCS and runs one or more
' statements through an OleDbDataAdapter. The Fill call executes each statement. The Update call
' that follows has no changed rows to send. The load handler then sets the date formats, the build
' and expiry dates and the install role. It also reads settings and runs data checks before
' showing login and registering the workstation. Several later steps rely on globals set earlier
' in that handler, so the order of its calls matters.
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.IO

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero after GetWorkStation is treated as "no record for this machine", which makes the load
    ''' handler add a workstation and read it again so this field holds the new ID.
    ''' </summary>
    Dim WorkstationID As Long

    Private Sub AddIss1()
        ' There is no WHERE clause, so every JOBS row is set to 1, including rows that already
        ' held 1; running it again changes nothing.
        Dim Sql As String = "UPDATE JOBS SET ISS=1 "
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        ' Fill opens the closed connection, executes the statement and closes it again; a
        ' non-select statement returns no rows, so DtTmp stays empty and the following Update has
        ' nothing to send. Any database error, such as a column that already exists, propagates to
        ' the caller.
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
    End Sub

    Private Sub UpdateDB020312()
        ' If the column already exists the ALTER throws here, so AddFAI0 below is reached only
        ' when the column was actually added in this call.
        Dim Sql As String = "ALTER TABLE JOBS ADD COLUMN FAI INTEGER DEFAULT 0"
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
        AddFAI0()
    End Sub
    Private Sub AddFAI0()
        ' Sets FAI to 0 on every row, including rows that existed before the column was added,
        ' rather than relying on the column default for them.
        Dim Sql As String = "UPDATE JOBS SET FAI=0 "
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
    End Sub
    Private Sub UpdateDB190212()
        Dim Sql As String = "ALTER TABLE PARTS ADD COLUMN ITAR TEXT(10)"
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
    End Sub
    Private Sub UpdateDB190709()
        ' The second ALTER below reuses the same connection and DtTmp. If this first statement
        ' throws, the method exits and SETTINGS_STRING is never added.
        Dim Sql As String = "ALTER TABLE COMPANIES ADD COLUMN OTHER_REF TEXT(255)"
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        Sql = "ALTER TABLE COMPANIES ADD COLUMN SETTINGS_STRING TEXT(255)"
        myCommand = New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
    End Sub
    Private Sub UpdateDB030310()
        ' Same two-step pattern as the COMPANIES update: a failure on STORE_NAME stops COMMON_NAME
        ' from being attempted.
        Dim Sql As String = "ALTER TABLE SUPPLIED_PRODUCTS ADD COLUMN STORE_NAME TEXT(100)"
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        Sql = "ALTER TABLE SUPPLIED_PRODUCTS ADD COLUMN COMMON_NAME TEXT(100)"
        myCommand = New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
    End Sub


    Private Sub UpdateDB130411()
        Dim Sql As String = "ALTER TABLE CERTIFICATES ADD COLUMN CERT_TYPE TEXT(20)"
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
    End Sub


    Private Sub UpdateDB140411()
        ' Every exception is swallowed, so a rerun where INVOICE_NO already exists, or any other
        ' failure, returns silently.
        Try
            Dim Sql As String = "ALTER TABLE DISPATCHED ADD COLUMN INVOICE_NO TEXT(10)"
            Dim myConnect As New OleDbConnection
            Dim DtTmp As New DataTable
            myConnect.ConnectionString = ValdaviaDBCS
            Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
            myCommand.Fill(DtTmp)
            myCommand.Update(DtTmp)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub UpdateDB190411()
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        Dim Sql As String
        ' The four ALTERs run in order: INVOICES, DISPATCHED, CERTIFICATES, QUOTATIONS. A failure
        ' on one skips the rest, and a later rerun then fails again on the first table, which
        ' already has DITS.
        Sql = "ALTER TABLE INVOICES ADD COLUMN DITS TEXT(10)"
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        Sql = "ALTER TABLE DISPATCHED ADD COLUMN DITS TEXT(10)"
        myCommand = New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        Sql = "ALTER TABLE CERTIFICATES ADD COLUMN DITS TEXT(10)"
        myCommand = New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        Sql = "ALTER TABLE QUOTATIONS ADD COLUMN DITS TEXT(10)"
        myCommand = New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        myConnect.Close()
        myConnect.Dispose()
    End Sub

    Private Sub UpdateDB270511()
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        Dim Sql As String
        ' CURRENCY is a Jet/Access column type; the second statement below targets a different
        ' table but shares the connection and DtTmp.
        Sql = "ALTER TABLE COMPANIES ADD COLUMN CREDIT CURRENCY"
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        Sql = "ALTER TABLE SETTINGS ADD COLUMN ACCOUNTS_PASSWORD TEXT(32)"
        myConnect.ConnectionString = ValdaviaDBCS
        myCommand = New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        myConnect.Close()
        myConnect.Dispose()
    End Sub

    Private Sub UpdateDB191111()
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        Dim Sql As String
        ' MEMO gives an unbounded text column, unlike the fixed-length TEXT(n) columns added
        ' elsewhere.
        Sql = "ALTER TABLE FINISH ADD COLUMN FREEFORM MEMO"
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        Sql = "ALTER TABLE SPECIFICATIONS ADD COLUMN FREEFORM MEMO"
        myConnect.ConnectionString = ValdaviaDBCS
        myCommand = New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        myConnect.Close()
        myConnect.Dispose()
    End Sub

    Private Sub UpdateDB050212()
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        Dim Sql As String
        Sql = "ALTER TABLE PROCESSES ADD COLUMN FREEFORM MEMO"
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        myConnect.Close()
        myConnect.Dispose()
    End Sub

    Private Sub UpdateDB010611()
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        Dim Sql As String
        Sql = "ALTER TABLE COMPANIES ADD COLUMN BALANCE CURRENCY"
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        ' The DATE column is added only if the BALANCE ALTER above succeeded.
        Sql = "ALTER TABLE COMPANIES ADD COLUMN BALANCE_UPDATED DATE"
        myConnect.ConnectionString = ValdaviaDBCS
        myCommand = New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)

        myConnect.Close()
        myConnect.Dispose()
    End Sub

    Private Sub UpdateLinkTable050212()
        ' Any LINK_TYPE other than the three listed values becomes 'JOB'. Rows where LINK_TYPE is
        ' NULL are not changed, because comparisons with NULL are not true in SQL.
        Dim Sql As String = "UPDATE LINK_TABLE SET LINK_TYPE='JOB' " & _
            " WHERE " & _
            " LINK_TYPE<>'JOB' " & _
            " AND LINK_TYPE<>'FINISH' " & _
            " AND LINK_TYPE<>'SPECIFICATION' "
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
    End Sub

    Private Sub UpdateDB151110()
        Dim Sql As String = "ALTER TABLE LINK_TABLE ADD COLUMN NOTES TEXT(100)"
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
    End Sub


    Private Sub Update121011()
        Dim Sql As String = "ALTER TABLE PARTS ADD COLUMN FREEFORM MEMO"
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
    End Sub

    Private Sub CheckProductsInRefTab()
        ' Only the IDs are fetched; the row count decides whether the rename below is needed.
        Dim Sql As String = "SELECT ID FROM REFERENCE_TABLE WHERE REF_TYPE='PRODUCT'"
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        ' Once the rename has run, no PRODUCT rows remain, so later loads skip the UPDATE
        ' entirely.
        If DtTmp.Rows.Count >= 1 Then
            ReferenceTableUpdate100810()
        End If
    End Sub

    Private Sub ReferenceTableUpdate100810()
        ' Renames every 'PRODUCT' reference type to 'CHEMICAL' in one statement, so callers do not
        ' need to check each row.
        Dim Sql As String = "UPDATE REFERENCE_TABLE SET REF_TYPE='CHEMICAL' WHERE REF_TYPE='PRODUCT'"
        Dim myConnect As New OleDbConnection
        Dim DtTmp As New DataTable
        myConnect.ConnectionString = ValdaviaDBCS
        Dim myCommand As New OleDbDataAdapter(Sql, myConnect)
        myCommand.Fill(DtTmp)
        myCommand.Update(DtTmp)
        myConnect.Close()
        myConnect.Dispose()
    End Sub
    ''' <summary>
    ''' Resolves a COM data provider through the chosen registry view (32- or 64-bit) of HKLM. It
    ''' follows the path ProgID, then CLSID, then InprocServer32 DLL path, and returns True only if
    ''' each key and value exists and the DLL file is present. The Using blocks dispose every opened
    ''' key, including on the early returns.
    ''' </summary>
    Private Function IsProviderInstalled(ByVal view As RegistryView, ByVal progId As String) As Boolean

        Using key As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, view)
            ' open the root key

            ' open the ProgID key for the data provider
            Using progIdKey As RegistryKey = key.OpenSubKey(String.Format("SOFTWARE\Classes\{0}\CLSID", progId))
                ' A missing ProgID\CLSID key means the provider is not registered in this view.
                If progIdKey Is Nothing Then
                    Return False
                End If

                ' get the CLSID from the ProgID key 
                Dim clsid As String = TryCast(progIdKey.GetValue(""), String)
                ' The default value of the CLSID key holds the class ID; a missing or non-string
                ' value gives Nothing through TryCast and counts as not installed.
                If String.IsNullOrEmpty(clsid) Then
                    Return False
                End If

                ' open the InprocServer32 key for the data provider CLSID
                Using clsidKey As RegistryKey = key.OpenSubKey(String.Format("SOFTWARE\Classes\CLSID\{0}\InprocServer32", clsid))
                    If clsidKey Is Nothing Then
                        Return False
                    End If

                    ' get the actual path to the data provider DLL
                    Dim path As String = TryCast(clsidKey.GetValue(""), String)

                    ' A registration whose DLL path no longer exists on disk still returns False.
                    Return Not String.IsNullOrEmpty(path) AndAlso File.Exists(path)
                End Using
            End Using
        End Using

    End Function


    ''' <summary>
    ''' Startup runs in a fixed order. Formats and the build dates are set first, then the install
    ''' role and paths, then local settings and data checks, then the login and workstation record.
    ''' The status bar text is built last from values set along the way.
    ''' </summary>
    Private Sub mdiValdavia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Bit64 records the bitness of this process, not of the operating system, and is shown
        ' later in the status bar.
        If Environment.Is64BitProcess Then
            Bit64 = 64
        Else
            Bit64 = 32
        End If

        CheckDataProvider()

        RegionCulture = System.Globalization.CultureInfo.CurrentUICulture.EnglishName
        ' The string is converted using the current culture. A month-first culture reads
        ' "01-02-03" with month 1 and gets the US formats. A culture that reads it with month 2
        ' falls to the other branch.
        If Month(CType("01-02-03", Date)) = 1 Then
            'us
            LDF = "MMM d yyyy"
            FDTF = "MM/dd/yyyy HH:mm:ss"
            DTF = "MM/dd/yyyy HH:mm"
            SDF = System.Globalization.CultureInfo.CurrentUICulture.DateTimeFormat.ShortDatePattern
        Else
            'not us
            LDF = "d MMM yyyy"
            FDTF = "dd/MM/yyyy HH:mm:ss"
            DTF = "dd/MM/yyyy HH:mm"
            SDF = "dd/MM/yyyy"
        End If
        GetWinVer()

        BuildName = "1294"
        Try
            ' Passing Nothing uses the current culture, where "/" in the pattern stands for that
            ' culture's date separator. A machine whose separator is not "/" fails here, shows the
            ' message and ends the program.
            BuildDate = DateTime.ParseExact("01/11/2025", "dd/MM/yyyy", Nothing)
            ExpireDate = DateTime.ParseExact("01/03/2026", "dd/MM/yyyy", Nothing)
        Catch ex As Exception
            MsgBox("Please change the short date format on this computer to dd/MM/yyyy or MM/dd/yyyy to use this software", MsgBoxStyle.Information, "Wrong Date Format")
            End
        End Try

        LocalPath = AppDomain.CurrentDomain.BaseDirectory

        ' InStr returns the match position or 0. And-ed with True (-1) it keeps that position, so
        ' any folder below the install folder, but not the folder itself, becomes CHILD.
        If InStr(LocalPath, "C:\Program Files\ObmeRen\", CompareMethod.Binary) And (LocalPath <> "C:\Program Files\ObmeRen\") Then
            DPXInstance = "CHILD"
        End If

        If LocalPath = "C:\Program Files\ObmeRen\" Then
            DPXInstance = "PARENT"
        End If

        If LocalPath = "C:\dpx\" Then
            DPXInstance = "ROOT"
        End If

        ' The install folder is preferred when both executables exist. In the second case the
        ' update check menu is disabled; if neither file exists, ParentPath keeps its prior value.
        If File.Exists("C:\Program Files\ObmeRen\ObmeRen.exe") Then
            ParentPath = "C:\Program Files\ObmeRen\"
        ElseIf File.Exists("C:\dpx\ObmeRen.exe") Then
            ParentPath = "C:\dpx\"
            tsmUpdateCheck.Enabled = False
        End If

        Try
            ' A past ExpireDate sets MustUpdate, which also suppresses the splash screen below.
            ' Otherwise a leftover Updates\dpx.exe is deleted and the splash message reports
            ' success; a failed delete is ignored. Any other error here ends the program.
            If DateTime.Compare(ExpireDate, Now) < 0 Then
                MustUpdate = True
                MsgBox("Valdavia must update to continue. Please make sure there is a connection to the internet.", MsgBoxStyle.Information, "Software Update Needed")
            Else
                If File.Exists(LocalPath & "Updates\dpx.exe") Then
                    Try
                        Kill(LocalPath & "Updates\dpx.exe")
                        SplashUpdateMsg = "System updated successfully"
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
            End
        End Try

        If Not MustUpdate Then
            frmSplash.Show()
        End If


        ' The names and keys are paired by index, from 1 to 23; index 0 is not set here.
        RegisteredCompany(1) = "XXXCOMPANYA"
        SecurityKeys(1) = "c01"
        RegisteredCompany(2) = "COMPANYB"
        SecurityKeys(2) = "c02"
        RegisteredCompany(3) = "TESTSERVER"
        SecurityKeys(3) = "111"
        RegisteredCompany(4) = "COMPANYD"
        SecurityKeys(4) = "c04"
        RegisteredCompany(5) = "COMPANYE"
        SecurityKeys(5) = "c05"
        RegisteredCompany(6) = "XXXCOMPANYF"
        SecurityKeys(6) = "c06"
        RegisteredCompany(7) = "XXXCOMPANYG"
        SecurityKeys(7) = "c07"
        RegisteredCompany(8) = "COMPANYH"
        SecurityKeys(8) = "c08"
        RegisteredCompany(9) = "XXXCOMPANYI"
        SecurityKeys(9) = "c09"
        RegisteredCompany(10) = "COMPANYJ"
        SecurityKeys(10) = "c10"
        RegisteredCompany(11) = "COMPANYK"
        SecurityKeys(11) = "c11"
        RegisteredCompany(12) = "COMPANYL"
        SecurityKeys(12) = "c12"
        RegisteredCompany(13) = "xxxCOMPANYM"
        SecurityKeys(13) = "c13"
        RegisteredCompany(14) = "COMPANYN"
        SecurityKeys(14) = "c14"
        RegisteredCompany(15) = "COMPANYO"
        SecurityKeys(15) = "c15"
        RegisteredCompany(16) = "XXXCOMPANYP"
        SecurityKeys(16) = "c16"
        RegisteredCompany(17) = "COMPANYQ"
        SecurityKeys(17) = "c17"
        RegisteredCompany(18) = "COMPANYR"
        SecurityKeys(18) = "c18"
        RegisteredCompany(19) = "COMPANYS"
        SecurityKeys(19) = "c19"
        RegisteredCompany(20) = "COMPANYT"
        SecurityKeys(20) = "c20"
        RegisteredCompany(21) = "COMPANYU"
        SecurityKeys(21) = "c21"
        RegisteredCompany(22) = "COMPANYV"
        SecurityKeys(22) = "c22"
        RegisteredCompany(23) = "COMPANYW"
        SecurityKeys(23) = "c23"

        Try
            ' The standard Program Files folder is checked before the x86 one. If neither exists,
            ' the report menu items are disabled, and an error while checking only blanks the
            ' path.
            If System.IO.Directory.Exists("C:\Program Files\Business Objects") Then
                BusinessObjectsPath = "C:\Program Files\Business Objects\"
            ElseIf System.IO.Directory.Exists("C:\Program Files (x86)\Business Objects") Then
                BusinessObjectsPath = "C:\Program Files (x86)\Business Objects\"
            Else
                BusinessObjectsPath = "Not found"
                tsmAllReports.Text = "Business Objects not installed"
                tsmAllReports.Enabled = False
                tcbReports.Enabled = False
            End If
        Catch ex As Exception
            BusinessObjectsPath = ""
        End Try

        ' The program cannot continue without the local information file, so it ends here before
        ' any settings are read.
        If File.Exists(LocalPath & LocalInf) = False Then
            MsgBox("The information file (" & LocalPath & LocalInf & ") is missing or Valdavia is not installed correctly." & vbCrLf & "Make sure you are running the correct Valdavia file.", MsgBoxStyle.Critical, LocalPath & LocalInf)
            End
        End If

        Try
            If System.IO.Directory.Exists(LocalPath & "Updates") = False Then
                System.IO.Directory.CreateDirectory(LocalPath & "Updates")
            End If
        Catch ex As Exception

        End Try

        Try
            CheckShortcut()
        Catch ex As Exception

        End Try

        GetLocalInfData()
        CheckDataConnection()

        ' Built from DPX_Provider, pengdb and DPX_SecurityInfo as they stand after GetLocalInfData
        ' and CheckDataConnection, so it must follow those two calls.
        pecs = DPX_Provider & ";Data Source=" & pengdb & ";" & DPX_SecurityInfo & ";"

        ' Only the last character of Authorisation decides whether login is required; "1" turns it
        ' on and anything else, including an empty string, turns it off.
        If Strings.Right(Authorisation, 1) = "1" Then
            Login = True
        Else
            Login = False
        End If

        FormColour = Color.White

        GetOptionsAndSettings()

        GetLocalReports()

        GetLocalDocuments()

        If LocalPath = "C:\Program Files\ObmeRen\" Then
            CheckBuild()
        End If

        If DPXInstance = "CHILD" Then
            CheckParent()
        End If


        ' With shared output on, the output path points at the server folder and the server
        ' contents are synced to the local Output folder. Replacing "\" with the directory
        ' separator has no effect on Windows, where both are "\".
        If ShareddXof Then
            DPXOutputPath = Replace(ServerPath & "Shared\ObmeRen\Output\", "\", IO.Path.DirectorySeparatorChar)
            SyncOutputFolder(Path.Combine(ServerPath, "Shared\ObmeRen\Output"), Path.Combine(LocalPath, "Output"))
        Else
            DPXOutputPath = Replace(LocalPath & "Output\", "\", IO.Path.DirectorySeparatorChar)
        End If

        If UseBMPLogoFirst = False Then
            GetLogos()
        End If

        ZeroFinishCheck()
        ZeroDeptCheck()
        CheckProductsInRefTab()
        CheckSageDSN()
        GetAccountsPassword()
        GetDefaultMinCharge()

        CheckNetFramework()

        CheckDuplicateSpec()

        If MultiDocBatchPrint Then
            tsmPrint.Enabled = True
        Else
            tsmPrint.Enabled = False
        End If

        If btnTracking.Visible = False Then
            JobTrackingToolStripMenuItem.Enabled = False
        End If

        Dim eiblnFileExists As Boolean = False
        eiblnFileExists = My.Computer.FileSystem.FileExists(LocalPath & "EmailInvoices.exe")

        Dim peblnFileExists As Boolean = False
        peblnFileExists = My.Computer.FileSystem.FileExists(LocalPath & "ProcessEngine.exe")

        ' The email menu item is shown only when EmailInvoices is set, and is clickable only when
        ' EmailInvoices.exe exists beside the program.
        If EmailInvoices Then
            mnuEmailInv.Visible = True
            mnuEmailInv.Enabled = eiblnFileExists
        Else
            mnuEmailInv.Visible = False
        End If

        tsmPE.Enabled = peblnFileExists
        Try
            ' Folders are created only when Shared\ObmeRen itself is missing; an existing
            ' folder with missing subfolders is left as it is. CreateDirectory also builds any
            ' missing parent folders. A failure only warns, and loading continues.
            If (System.IO.Directory.Exists(ServerPath & "Shared\ObmeRen") = False) Then
                System.IO.Directory.CreateDirectory(ServerPath & "Shared\ObmeRen\Output")
                System.IO.Directory.CreateDirectory(ServerPath & "Shared\ObmeRen\Reports")
                System.IO.Directory.CreateDirectory(ServerPath & "Shared\ObmeRen\Backgrounds")
            End If
        Catch ex As System.Exception
            MsgBox("Cannot find or create shared folder at " & ServerPath & " You will need to locate the correct network drive in Valdavia Server settings", MsgBoxStyle.Exclamation, ServerPath)
        End Try

        ' The splash screen closes after CheckDataFile; when MustUpdate skipped showing it, Close
        ' is called on a form that was never shown.
        GetDcode()

        CheckDataFile()
        frmSplash.Close()

        Me.Text = "Valdavia - " & ThisCompany(0)

        Me.Opacity = 100

        If Login Then
            HideButtons()
        End If

        ' ShowDialog blocks until the login form closes, so LoginAuth and the button access set
        ' below reflect the signed-in user. Mid returns an empty string past the end of LoginAuth,
        ' which leaves contacts enabled.
        If Login Then
            frmLogin.ShowDialog()
        Else
            LogOutToolStripMenuItem.Enabled = False
        End If

        'hide contacts from menu if disabled in account settings
        If Login And Mid(LoginAuth, 23, 1) = "0" And Mid(LoginAuth, 9, 1) = "0" Then
            ContactsToolStripMenuItem.Enabled = False
        End If

        SetButtonAccess()
        GetWorkStation()

        ' GetWorkStation is called again after AddWorkstation so that WorkstationID holds the
        ' newly created record's ID instead of 0.
        If WorkstationID = 0 Then
            AddWorkstation()
            GetWorkStation()
        Else
            UpdateWorkstation()
        End If

        Try
            tmrUpdateCheck.Enabled = True
        Catch ex As Exception

        End Try

        tssBuild.Alignment = ToolStripItemAlignment.Right
        ' LDF formats BuildDate with the month-first or day-first long pattern chosen at the start
        ' of this handler.
        tssBuild.Text = "Build : " & BuildName & " - " & Format(BuildDate, LDF) & " (" & Bit64 & "-bit) " & DataProvderInstalled & " (" & OfficeVer & ")"

        FirstSysChk()
        AlignProductAttachments()

        CheckRecDate()

        CheckNCRRecords()


    End Sub

End Class
