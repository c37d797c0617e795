' Handles startup checks and the workstation's local settings file for the main MDI form.
' GetLocalInfData reads that file line by line, in a fixed order, into shared globals such as
' paths, modes and connection parts. CreateLocalData and ChangeBackground write the file back in
' the same line order, so the three must change together. The remaining methods run one-off SQL
' statements through modValdavia.ValdaviaDBCS, check the machine (shortcut, ODBC sources,
' framework folder, build) and set menu items from what they find. GetLocalInfData also assembles
' a ValdaviaDBCS string from the file's provider, data source and security lines.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.IO.Compression
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the NCR row count in the menu text and enables the item only from two rows up. For
    ''' example, 1 row gives "AI NCR Analysis (1 records)" with the item disabled, while 5 rows
    ''' enable it.
    ''' </summary>
    Private Sub CheckNCRRecords()
        Using conn As New OleDbConnection(modValdavia.ValdaviaDBCS)
            conn.Open()
            Using cmd As New OleDbCommand("SELECT COUNT(*) FROM NCR", conn)
                Dim count As Integer = Convert.ToInt32(cmd.ExecuteScalar())
                Dim hasNCRRecords As Boolean = count >= 2 'because of boilerplate generic record
                tsmNCRAIReport.Text = "AI NCR Analysis (" & count & " records)"
                tsmNCRAIReport.Enabled = hasNCRRecords
            End Using
        End Using

        'check aincr.exe
        Dim sAnalysis As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "aincr.exe")
        ' This runs after the count, so a missing aincr.exe beside the executable disables the
        ' item whatever the count is.
        If Not File.Exists(sAnalysis) Then
            tsmNCRAIReport.Enabled = False
        End If

    End Sub

    Private Sub tsmNCRAIReport_Click(sender As Object, e As EventArgs) Handles tsmNCRAIReport.Click
        ' The menu item runs the same AI NCR analysis as Quality's AI Analysis button.
        frmQuality.btnAIAnalysis_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Copies top-level files from localOutput to serverOutput, never overwriting. Subfolders are
    ''' not copied, and files already on the server are left as they are.
    ''' </summary>
    Private Sub SyncOutputFolder(ByVal serverOutput As String, ByVal localOutput As String)
        Try
            'validate local path
            If Not Directory.Exists(localOutput) Then
                ' This is caught by the Catch below and rethrown, so the caller sees it.
                Throw New DirectoryNotFoundException($"Local output folder not found: {localOutput}")
            End If

            'copy to server if missing, non-destructive to all other files
            If Not Directory.Exists(serverOutput) Then
                ' A newly created folder is empty, so this branch copies without checking for each
                ' file first.
                Directory.CreateDirectory(serverOutput)
                For Each localFile As String In Directory.GetFiles(localOutput)
                    Dim destFile As String = Path.Combine(serverOutput, Path.GetFileName(localFile))
                    File.Copy(localFile, destFile, False) ' Overwrite = false
                Next
            Else
                For Each localFile As String In Directory.GetFiles(localOutput)
                    Dim serverFile As String = Path.Combine(serverOutput, Path.GetFileName(localFile))
                    If Not File.Exists(serverFile) Then
                        ' With overwrite False, File.Copy raises IOException if the file appeared
                        ' after the check. That exception also reaches the caller.
                        File.Copy(localFile, serverFile, False)
                    End If
                Next
            End If
        Catch ex As Exception
            ' Rethrows with the original stack trace; nothing is handled here.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets L1 to L9 to their file names only when the file exists in DPXOutputPath; a missing file
    ''' leaves that variable unchanged. The path is joined by plain concatenation, so DPXOutputPath
    ''' must end with a separator, for example "D:\Out\" giving "D:\Out\Logo2.jpg".
    ''' </summary>
    Private Sub GetLogos()

        If File.Exists(DPXOutputPath & "Logo.jpg") = True Then L1 = "Logo.jpg"
        If File.Exists(DPXOutputPath & "Logo2.jpg") = True Then L2 = "Logo2.jpg"
        If File.Exists(DPXOutputPath & "Logo3.jpg") = True Then L3 = "Logo3.jpg"
        If File.Exists(DPXOutputPath & "Logo4.jpg") = True Then L4 = "Logo4.jpg"
        If File.Exists(DPXOutputPath & "Logo5.jpg") = True Then L5 = "Logo5.jpg"
        If File.Exists(DPXOutputPath & "Logo6.jpg") = True Then L6 = "Logo6.jpg"
        If File.Exists(DPXOutputPath & "Logo7.jpg") = True Then L7 = "Logo7.jpg"
        If File.Exists(DPXOutputPath & "Logo8.jpg") = True Then L8 = "Logo8.jpg"
        If File.Exists(DPXOutputPath & "Logo9.jpg") = True Then L9 = "Logo9.jpg"

    End Sub

    ''' <summary>
    ''' Probes ORDERS.DATE_REC and treats any failure of the query as the signal to run
    ''' UpdateDB281023.
    ''' </summary>
    Private Sub CheckRecDate()
        'check sql file - datetime fields
        Dim strSQL2 As String = "SELECT DATE_REC FROM ORDERS "
        Dim minTable As New DataTable
        Dim DBConn As New OleDbConnection
        DBConn.ConnectionString = modValdavia.ValdaviaDBCS
        ' Open is outside the Try, so a connection failure propagates to the caller and does not
        ' trigger UpdateDB281023.
        DBConn.Open()
        Try
            ' Retrieve records from the minitable.

            Dim DatDTA As New OleDbDataAdapter(strSQL2, DBConn)

            DatDTA.Fill(minTable)

            DBConn.Close()
            DBConn.Dispose()
        Catch ex As Exception
            UpdateDB281023()
        End Try

        ' Close and Dispose are repeated here for the failure path; calling them on an already
        ' closed connection has no effect.
        DBConn.Close()
        DBConn.Dispose()
    End Sub

    ''' <summary>
    ''' Re-tags 'PRODUCT DATA' rows as PRODUCT documents, moving PART_ID into REC_ID. Updated rows
    ''' no longer match the WHERE clause, so running this again changes nothing.
    ''' </summary>
    Private Sub AlignProductAttachments()
        'moves product data attachments in REFERENCE_TABLE to product documents
        Dim strSQL As String = "UPDATE REFERENCE_TABLE SET " & _
        " REF_TYPE='DOCUMENT', " & _
        " ATTCODE='PRODUCT', " & _
        " REC_ID=PART_ID, " & _
        " PART_ID=0 " & _
        " WHERE REF_TYPE='PRODUCT DATA' " & _
        "   "

        Dim DBConn As New OleDbConnection
        Dim minTable As New DataTable

        DBConn.ConnectionString = modValdavia.ValdaviaDBCS
        Dim DatDTA As New OleDbDataAdapter(strSQL, DBConn)
        ' The connection is never opened here; Fill opens it for the statement and closes it again
        ' itself.
        DatDTA.Fill(minTable)    'fill table containing latest results from query.

        DBConn.Close()
        DBConn.Dispose()
    End Sub


    ''' <summary>
    ''' Removes the SETTINGS row with ID 1. Fill executes the DELETE, which returns no rows.
    ''' </summary>
    Private Sub DisconnectDatabase()
        Dim strSQL As String = "DELETE FROM SETTINGS WHERE ID=1"
        Dim DatDTA As New OleDbDataAdapter
        Dim minTable As New DataTable
        Dim DBConn As New OleDbConnection
        DBConn.ConnectionString = modValdavia.ValdaviaDBCS
        DBConn.Open()
        DatDTA = New OleDbDataAdapter(strSQL, DBConn)
        DatDTA.Fill(minTable)
        ' minTable holds no rows, so Update has nothing to write.
        DatDTA.Update(minTable)
        DBConn.Close()
        DBConn.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up this workstation's row in REFERENCE_TABLE by WorkstationID. Only a stored value of
    ''' 0 offers the first system check; a missing row or any other value does nothing.
    ''' </summary>
    Private Sub FirstSysChk()
        Dim strSQL As String = "SELECT REF_VALUE FROM REFERENCE_TABLE WHERE ID=" & WorkstationID
        Dim minTable As New DataTable
        Dim DBConn As New OleDbConnection
        DBConn.ConnectionString = modValdavia.ValdaviaDBCS
        DBConn.Open()
        Dim DatDTA As New OleDbDataAdapter(strSQL, DBConn)
        DatDTA.Fill(minTable)
        If minTable.Rows.Count > 0 Then
            If minTable.Rows(0)(0) = 0 Then
                'This is First Check
                If MsgBox("There is a 'first off' System Check available for this workstation." & vbNewLine &
                          "Do you want to run it now?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Environment.MachineName & " SysChk") = MsgBoxResult.Yes Then
                    ' Setting MdiParent opens the performance form as a child window inside this
                    ' form.
                    frmPerformance.MdiParent = Me
                    frmPerformance.Show()
                End If
            End If
        End If
        DBConn.Close()
        DBConn.Dispose()
    End Sub


    ''' <summary>
    ''' Reads the local settings file in the exact line order written by CreateLocalData and
    ''' ChangeBackground. It then strips each "Key=" prefix, derives the database folder, pengdb, PE
    ''' and the database sizes, and sets the archive menu item.
    ''' </summary>
    Private Sub GetLocalInfData()
        ' Fills output template names at indices 1 to 14; index 0 is not set here.
        OutPutFile(1) = "Quotation.dXof"
        OutPutFile(2) = "JobSheet.dXof"
        OutPutFile(3) = "BatchIDCard.dXof"
        OutPutFile(4) = "DeliveryNote.dXof"
        OutPutFile(5) = "Certificate.dXof"
        OutPutFile(6) = "MultiJobCard.dXof"
        OutPutFile(7) = "PurchaseOrder.dXof"
        OutPutFile(8) = "Invoice.dXof"
        OutPutFile(9) = "CreditNote.dXof"
        OutPutFile(10) = "Additions.dXof"
        OutPutFile(11) = "JobBatch.dXof"
        OutPutFile(12) = "Requisition.dXof" 'Letter
        OutPutFile(13) = "JobSheetPt2.dXof"
        OutPutFile(14) = "Proforma.dXof"
        'reads local information data values


        Dim objReader As New System.IO.StreamReader(LocalPath & LocalInf)

        ' Lines are read by position, not by key, so inserting or removing a line in the writers
        ' shifts every later value.
        objReader.ReadLine() 'Comment 1
        objReader.ReadLine() 'Comment 2

        ' The provider, data source and security lines keep their own keys, because they are
        ' joined as-is into the connection string.
        DPX_Provider = objReader.ReadLine() 'Comment 3
        DPX_DataSource = objReader.ReadLine()
        DPX_SecurityInfo = objReader.ReadLine()

        ' The three lines keep their own keys, so joining the defaults gives
        ' "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\Program
        ' Files\ObmeRen\ObmeRen.accdb;Persist Security Info=False;".
        ValdaviaDBCS = DPX_Provider & ";" & DPX_DataSource & ";" & DPX_SecurityInfo & ";"

        ' Still carries its "Login Mode=" prefix here; that is stripped further down.
        Authorisation = objReader.ReadLine() 'Comment 7

        'paths section
        CSVPath = objReader.ReadLine() 'path to invoice csv file
        PicturePath = objReader.ReadLine() 'path to picture file
        BackUpPath = objReader.ReadLine() 'path to backup file
        ' FastStart and PrintDocuments are never stripped, so they keep "Fast Start=" and
        ' "Document Printing=". ChangeBackground writes them back unchanged.
        FastStart = objReader.ReadLine() 'load registry details on start - speed
        PrintDocuments = objReader.ReadLine() 'print document to 
        ServerPath = objReader.ReadLine() 'path to server location for pdf and archives

        DataMarket = objReader.ReadLine()


        ' The DataMarket data source and security lines are read only to move past them.
        objReader.ReadLine() 'datamarket data source
        objReader.ReadLine() 'persist security info

        ' This value is replaced by the machine name further down, so the file's Workstation line
        ' has no effect.
        WorkStation = objReader.ReadLine() 'display authorisation code    

        'Background
        Try
            ' A missing or unreadable image, or an empty path, lands in the empty Catch. The
            ' background stays as it was, but Background still holds the path.
            Background = objReader.ReadLine
            Background = Replace(Background, "Background=", "", 1, -1, CompareMethod.Binary)
            Me.BackgroundImage = Image.FromFile(Background)
        Catch ex As Exception
        End Try

        'Options
        Try
            LocalSettingsString = objReader.ReadLine
            LocalSettingsString = Replace(LocalSettingsString, "Local Options=", "", 1, -1, CompareMethod.Binary)
        Catch ex As Exception
            LocalSettingsString = ""
        End Try


        Dim sTemp As String = ""
        Try
            ' At end of file ReadLine returns Nothing rather than throwing. A file written by
            ' CreateLocalData ends after Theme Colour, so the later reads give Nothing instead of
            ' the Catch defaults.
            sTemp = objReader.ReadLine
        Catch ex As Exception
            sTemp = ""
            'just not there 
        End Try

        ' This is an exact, case-sensitive match; anything else, including Nothing, means process
        ' mode.
        If sTemp = "Process Mode=MACHINE" Then
            MachineMode = True
        Else
            MachineMode = False
        End If

        ''theme Colour
        Try
            ThemeColour = objReader.ReadLine
            ThemeColour = Replace(ThemeColour, "Theme Colour=", "", 1, -1, CompareMethod.Binary)
        Catch ex As Exception
            ThemeColour = "Transparent"
        End Try

        'document charactor
        Try
            DocumentChar = objReader.ReadLine
            DocumentChar = Replace(DocumentChar, "Document Charactor=", "", 1, -1, CompareMethod.Binary)
        Catch ex As Exception
            'just not there 
            DocumentChar = ""
        End Try

        'SageDSN
        Try
            SageDSN = objReader.ReadLine
            ' Only "Accounts " is removed. For example, "Accounts DSN=Books" becomes "DSN=Books",
            ' while the empty form "Accounts DSN=" becomes "DSN=" and is cleared to "".
            SageDSN = Replace(SageDSN, "Accounts ", "", 1, -1, CompareMethod.Binary)
            If SageDSN = "DSN=" Then
                SageDSN = ""
            End If
        Catch ex As Exception
            SageDSN = ""
        End Try

        'SageDSN UserID
        Try
            SageUserID = objReader.ReadLine
            SageUserID = Replace(SageUserID, "Accounts UserID=", "", 1, -1, CompareMethod.Binary)
        Catch ex As Exception
            SageUserID = ""
        End Try

        'SageDSN Password
        Try
            SagePassword = objReader.ReadLine
            SagePassword = Replace(SagePassword, "Accounts Password=", "", 1, -1, CompareMethod.Binary)
        Catch ex As Exception
            SagePassword = ""
        End Try

        'close localinf.dpx
        objReader.Close() 'close localinf.dpx
        ' The reader is closed before the prefixes are stripped; the values below are already in
        ' memory.
        objReader.Dispose() 'release resources localinf.dpx


        'put values into local variables
        PicturePath = Replace(PicturePath, "Picture Folder=", "", 1, -1, CompareMethod.Binary)
        BackUpPath = Replace(BackUpPath, "Back Up Folder=", "", 1, -1, CompareMethod.Binary)
        WorkStation = System.Environment.MachineName.ToString
        ServerPath = Replace(ServerPath, "Server Path=", "", 1, -1, CompareMethod.Binary)
        ' Appends a backslash when missing, for example "D:\Data" becomes "D:\Data\". An empty
        ' path stays empty.
        If Len(ServerPath) > 0 AndAlso Not Mid(ServerPath, Len(ServerPath), 1) = "\" Then ServerPath = ServerPath & "\" 'add trailing slash if not there - to server path value
        DatabasePath = DPX_DataSource
        ' Removes the "Data Source=" key, leaving the full database file path, which is kept in
        ' sTempPathDB for the size check.
        DatabasePath = Replace(DatabasePath, "Data Source=", "", 1, -1, CompareMethod.Binary)
        Dim sTempPathDB = DatabasePath
        ' Strips the file name to leave the folder, e.g. "C:\Program Files\ObmeRen\ObmeRen.accdb"
        ' becomes "C:\Program Files\ObmeRen\"; pengdb and the archive check rely on that trailing
        ' backslash.
        DatabasePath = Replace(DatabasePath, "ObmeRen.accdb", "", 1, -1, CompareMethod.Binary)
        ' This is taken before the .mdb name is removed, so it is built only from the .accdb
        ' stripping.
        Dim sTempPathPeng = DatabasePath & "proeng.accdb"
        ' Replace with Binary comparison is case-sensitive and removes the name wherever it
        ' appears. A differently cased file name stays in the path.
        DatabasePath = Replace(DatabasePath, "ObmeRen.mdb", "", 1, -1, CompareMethod.Binary)
        CSVPath = Replace(CSVPath, "Invoice CSV=", "", 1, -1, CompareMethod.Binary)
        Authorisation = Replace(Authorisation, "Login Mode=", "", 1, -1, CompareMethod.Binary)
        pengdb = DatabasePath & "proeng.accdb"
        ' PE records whether proeng.accdb sits in the same folder as the main database.
        PE = File.Exists(pengdb)

        'check for dpx archive
        If File.Exists(DatabasePath & "dpx_archive.accdb") Then
            ' The archive menu item is enabled only when dpx_archive.accdb is present in that
            ' folder.
            tsmArchive.Enabled = True
        Else
            tsmArchive.Enabled = False
        End If

        If File.Exists(sTempPathDB) = True Then
            Dim f As New FileInfo(sTempPathDB)
            ' Converts bytes to megabytes to 2 decimals; for example, 1,572,864 bytes gives 1.5. A
            ' missing file leaves db_mb unchanged.
            db_mb = Math.Round(f.Length / 1048576, 2)
        End If
        If File.Exists(sTempPathPeng) = True Then
            Dim f As New FileInfo(sTempPathPeng)
            pe_mb = Math.Round(f.Length / 1048576, 2)
        End If

    End Sub

    ''' <summary>
    ''' Keeps one SPECIFICATIONS row with REC_ID 0 and deletes the rest. With 0 or 1 such rows
    ''' nothing is deleted.
    ''' </summary>
    Private Sub CheckDuplicateSpec()
        'delete duplicate spec records
        Dim strSQL2 As String = "SELECT ID, SPECIFICATION FROM SPECIFICATIONS WHERE REC_ID=0"
        Dim minTable As New DataTable
        Dim DBConn As New OleDbConnection

        Dim lKeepID As Long = -1

        'open database connection
        DBConn.ConnectionString = modValdavia.ValdaviaDBCS
        DBConn.Open()
        Dim DatDTA As New OleDbDataAdapter(strSQL2, DBConn)
        DatDTA.Fill(minTable)    'fill table containing latest results from query.

        If minTable.Rows.Count > 1 Then
            'delete all duplicate records but the first one.
            lKeepID = minTable.Rows(0)(0) 'existing ID, delete all records with REC_ID=0 but this ID. 
            strSQL2 = "DELETE FROM SPECIFICATIONS WHERE REC_ID=0 AND ID<>" & lKeepID
            DatDTA = New OleDbDataAdapter(strSQL2, DBConn)
            ' Fill runs the DELETE. The rows already in minTable are unchanged after Fill, so the
            ' Update that follows writes nothing.
            DatDTA.Fill(minTable)    'fill table containing latest results from query.
            DatDTA.Update(minTable)  'update query results to database.

        End If


        DBConn.Close()
        DBConn.Dispose()
    End Sub


    ''' <summary>
    ''' Loads the accounts password from the SETTINGS row with ID 1, or "" when that row is absent.
    ''' </summary>
    Private Sub GetAccountsPassword()

        Dim strSQL As String = "SELECT ACCOUNTS_PASSWORD FROM SETTINGS WHERE ID=1"
        Dim minTable As New DataTable
        Dim DBConn As New OleDbConnection
        DBConn.ConnectionString = modValdavia.ValdaviaDBCS
        DBConn.Open()

        Dim DatDTA As New OleDbDataAdapter(strSQL, DBConn)
        DatDTA.Fill(minTable)    'fill table containing latest results from query.

        If minTable.Rows.Count > 0 Then
            AccountsPassword = minTable.Rows(0)(0) + "" 'handle null value
        Else
            AccountsPassword = ""
        End If

        DBConn.Close()
        DBConn.Dispose()
    End Sub

    ''' <summary>
    ''' Checks only for the v4.0.30319 folder under C:\WINDOWS; if it is absent and the user agrees,
    ''' the update check is shown modally.
    ''' </summary>
    Private Sub CheckNetFramework()
        If My.Computer.FileSystem.DirectoryExists("C:\WINDOWS\Microsoft.NET\Framework\v4.0.30319") = False Then
            If MsgBox("You require Microsoft.NET Framework v4.0 for future updates. Do you want to download and install this now and check for updates?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, ".NET Framework") = MsgBoxResult.Yes Then
                frmUpdateCheck.ShowDialog()
            End If
        End If

    End Sub

    Private Sub CheckFirstRun()
        'this is first run?

    End Sub

    ''' <summary>
    ''' Looks on both the user and the common desktop for a shortcut whose target resolves to this
    ''' executable, comparing paths case-insensitively. If none is found, it creates one on the
    ''' user's desktop.
    ''' </summary>
    Private Sub CheckShortcut()
        Dim sPath As String = Application.ExecutablePath
        Dim nameWithoutExt As String = System.IO.Path.GetFileNameWithoutExtension(sPath)
        ' A 64-bit build, where Bit64 is 64, gets a separately named shortcut.
        Dim sTargetname As String = If(Bit64 = 64, "Valdavia x64.lnk", "Valdavia.lnk")
        Dim desktopPaths() As String = New String() {
            Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory),
            Environment.GetFolderPath(Environment.SpecialFolder.CommonDesktopDirectory)}

        Dim exists As Boolean = False
        For Each desk As String In desktopPaths
            ' A desktop folder that cannot be resolved or does not exist is skipped.
            If String.IsNullOrWhiteSpace(desk) OrElse Not Directory.Exists(desk) Then Continue For
            For Each candidate As String In Directory.EnumerateFiles(desk, "*.lnk", SearchOption.TopDirectoryOnly)
                Dim sh As IWshRuntimeLibrary.WshShell = Nothing
                Dim sc As IWshRuntimeLibrary.IWshShortcut = Nothing
                Try
                    ' A fresh WshShell and shortcut object are used for each .lnk file, and any
                    ' error reading one shortcut only skips that file.
                    sh = New IWshRuntimeLibrary.WshShell()
                    sc = CType(sh.CreateShortcut(candidate), IWshRuntimeLibrary.IWshShortcut)

                    Dim target As String = sc.TargetPath
                    If String.IsNullOrWhiteSpace(target) Then
                        Continue For
                    End If
                    If target.IndexOfAny(Path.GetInvalidPathChars()) >= 0 Then
                        Continue For
                    End If

                    Dim targetUri As Uri = Nothing
                    ' Shortcuts pointing at non-file URIs, such as web links, cannot match and are
                    ' skipped before GetFullPath.
                    If Uri.TryCreate(target, UriKind.Absolute, targetUri) AndAlso targetUri.IsAbsoluteUri AndAlso targetUri.Scheme <> Uri.UriSchemeFile Then
                        Continue For
                    End If

                    Dim resolvedTarget As String = Path.GetFullPath(target)
                    Dim resolvedExe As String = Path.GetFullPath(sPath)
                    If String.Equals(resolvedTarget, resolvedExe, StringComparison.OrdinalIgnoreCase) Then
                        exists = True
                        Exit For 'break from shortcuts loop
                    End If
                Catch
                    'fail silently
                Finally
                    ' Finally also runs on Continue For and Exit For, so the COM objects are
                    ' released on every path.
                    If sc IsNot Nothing Then Marshal.FinalReleaseComObject(sc)
                    If sh IsNot Nothing Then Marshal.FinalReleaseComObject(sh)
                End Try
            Next
            ' Exit For above only leaves the inner loop, so this stops the scan of the second
            ' desktop.
            If exists Then Exit For
        Next

        'create a shortcut!
        If Not exists Then

            ' The shortcut is created only on the user's own desktop, never the common one.
            Dim desktop_dir As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

            If Not String.IsNullOrWhiteSpace(desktop_dir) AndAlso Directory.Exists(desktop_dir) Then
                'target file path (no overwrite)
                Dim targetFile As String = Path.Combine(desktop_dir, sTargetname)
                ' Never overwrites: picks the first free name, e.g. "Valdavia (1).lnk", then
                ' "Valdavia (2).lnk".
                If File.Exists(targetFile) Then
                    Dim baseName = Path.GetFileNameWithoutExtension(sTargetname)
                    Dim ext = Path.GetExtension(sTargetname)
                    Dim index As Integer = 1
                    Do
                        targetFile = Path.Combine(desktop_dir, String.Format("{0} ({1}){2}", baseName, index, ext))
                        index += 1
                    Loop While File.Exists(targetFile)
                End If

                'create shortcut to exe
                Dim dpx_shell As IWshRuntimeLibrary.WshShell = Nothing
                Dim dpx_shortcut As IWshRuntimeLibrary.IWshShortcut = Nothing
                Try
                    dpx_shell = New IWshRuntimeLibrary.WshShell()
                    dpx_shortcut = CType(dpx_shell.CreateShortcut(targetFile), IWshRuntimeLibrary.IWshShortcut)
                    dpx_shortcut.TargetPath = sPath
                    dpx_shortcut.WorkingDirectory = Path.GetDirectoryName(sPath)
                    ' A WindowStyle of 1 opens the program in a normal window.
                    dpx_shortcut.WindowStyle = 1I
                    dpx_shortcut.Description = nameWithoutExt & " Shortcut"
                    ' ",0" selects the first icon embedded in the executable.
                    dpx_shortcut.IconLocation = sPath & ",0"
                    dpx_shortcut.Save()
                Finally
                    If dpx_shortcut IsNot Nothing Then Marshal.FinalReleaseComObject(dpx_shortcut)
                    If dpx_shell IsNot Nothing Then Marshal.FinalReleaseComObject(dpx_shell)
                End Try
            End If
        End If
    End Sub

    Private Sub CheckPDFPrinter()
    End Sub

    ''' <summary>
    ''' Sets SageDSNInstalled when any system ODBC data source name contains "SAGE", compared
    ''' case-insensitively. If the registry key is missing, the call on Nothing throws and is
    ''' swallowed, so the flag stays False.
    ''' </summary>
    Private Sub CheckSageDSN()

        SageDSNInstalled = False

        Try
            'ODBC data sources
            For Each sName As String In My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources", False).GetValueNames()
                If InStr(UCase(sName), "SAGE") Then
                    SageDSNInstalled = True
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites the settings file with 20 default lines, ending at Theme Colour. The reader
    ''' expects them in this order.
    ''' </summary>
    Private Sub CreateLocalData()
        Dim objWriter As New System.IO.StreamWriter(LocalPath & LocalInf, False)
        ' default values to setup
        objWriter.WriteLine("Valdavia Local Data last saved: " & Now)
        objWriter.WriteLine("Version=ObmeRen Build " & BuildName & " " & BuildDate)
        objWriter.WriteLine("Provider=Microsoft.ACE.OLEDB.12.0")
        objWriter.WriteLine("Data Source=C:\Program Files\ObmeRen\ObmeRen.accdb")
        objWriter.WriteLine("Persist Security Info=False")
        objWriter.WriteLine("Login Mode=1111111100")
        objWriter.WriteLine("Invoice CSV=C:\Program Files\ObmeRen\trans.csv")
        objWriter.WriteLine("Picture Folder=C:\Program Files\ObmeRen\")
        objWriter.WriteLine("Back Up Folder=c:\")
        objWriter.WriteLine("Fast Start=Yes")
        objWriter.WriteLine("Document Printing=Yes")
        objWriter.WriteLine("Server Path=C:\Program Files\ObmeRen\")
        objWriter.WriteLine("DataMarket Provider=Microsoft.Jet.OLEDB.3.51")
        objWriter.WriteLine("DataMarket Data Source=C:\Program Files\Valdavia\DataMarket.mdb")
        objWriter.WriteLine("DataMarket Persist Security Info=False")
        objWriter.WriteLine("Workstation=Unknown")
        objWriter.WriteLine("Background=")
        objWriter.WriteLine("Local Options=")
        objWriter.WriteLine("Process Mode=PROCESS")
        objWriter.WriteLine("Theme Colour=Transparent")
        objWriter.Close()
        objWriter.Dispose()
    End Sub

    ''' <summary>
    ''' Rewrites the whole settings file from the current globals in the reader's order, adding the
    ''' optional lines after Theme Colour.
    ''' </summary>
    Private Sub ChangeBackground()
        Dim objWriter As New System.IO.StreamWriter(LocalPath & LocalInf, False)
        objWriter.WriteLine("ObmeRen Local Data last saved: " & Now)
        objWriter.WriteLine("Version=ObmeRen Build " & BuildName & " " & BuildDate)
        ' The provider and data source are written as read, since they still carry their keys.
        objWriter.WriteLine(DPX_Provider)
        objWriter.WriteLine(DPX_DataSource)
        ' This writes a fixed value rather than DPX_SecurityInfo.
        objWriter.WriteLine("Persist Security Info=False")
        objWriter.WriteLine("Login Mode=" & Authorisation)
        objWriter.WriteLine("Invoice CSV=" & CSVPath)
        objWriter.WriteLine("Picture Folder=" & PicturePath)
        objWriter.WriteLine("Back Up Folder=" & BackUpPath)
        ' These two were never stripped on reading, so writing them raw keeps their "Key="
        ' prefixes.
        objWriter.WriteLine(FastStart)
        objWriter.WriteLine(PrintDocuments)
        objWriter.WriteLine("Server Path=" & ServerPath)
        objWriter.WriteLine("DataMarket Provider=Microsoft.Jet.OLEDB.3.51")
        objWriter.WriteLine("DataMarket Data Source=C:\Program Files\Valdavia\DataMarket.mdb")
        objWriter.WriteLine("DataMarket Persist Security Info=False")
        ' WorkStation holds the machine name at this point, because the reader replaces the stored
        ' value.
        objWriter.WriteLine("Workstation=" & WorkStation)
        objWriter.WriteLine("Background=" & Background)
        ' LocalOptions is written directly in front of the options read from the file.
        objWriter.WriteLine("Local Options=" & LocalOptions & LocalSettingsString)
        If MachineMode Then
            objWriter.WriteLine("Process Mode=MACHINE")
        Else
            objWriter.WriteLine("Process Mode=PROCESS")
        End If
        ' The lines after Theme Colour are written back as read; the reader treats them as optional.
        objWriter.WriteLine("Theme Colour=" & ThemeColour)
        objWriter.WriteLine("Document Charactor=" & DocumentChar)
        ' Writes "Accounts DSN=" when SageDSN is empty, which the reader turns back into "".
        objWriter.WriteLine("Accounts " & If(String.IsNullOrEmpty(SageDSN), "DSN=", SageDSN))
        objWriter.WriteLine("Accounts UserID=" & SageUserID)
        objWriter.WriteLine("Accounts Password=" & SagePassword)
        objWriter.Close()
        objWriter.Dispose()
    End Sub

    ''' <summary>
    ''' Stores BuildName and BuildDate in the SETTINGS row with ID 1. The Latest values are updated
    ''' only if the statement succeeds; errors are swallowed.
    ''' </summary>
    Private Sub UpdateBuildData()

        Dim DBConn As New OleDbConnection
        Dim DatDTA As New OleDbDataAdapter
        Dim minTable As New DataTable

        DBConn.ConnectionString = modValdavia.ValdaviaDBCS

        'update DB to world standard?
        Dim strSQL As String = "UPDATE SETTINGS" & _
            " SET BUILD=?," & _
            " UPDATED=format(?,'MM/dd/yyyy') " & _
            " WHERE ID=1"

        Try
            DBConn.Open()
            DatDTA = New OleDbDataAdapter(strSQL, DBConn)
            ' OleDb parameters are matched by position, not by name, so these must stay in the
            ' order of the question marks.
            DatDTA.SelectCommand.Parameters.Add("?", OleDbType.VarWChar).Value = BuildName
            DatDTA.SelectCommand.Parameters.Add("?", OleDbType.Date).Value = BuildDate


            ' Fill executes the UPDATE through the select command; it returns no rows for Update
            ' to write.
            DatDTA.Fill(minTable)
            DatDTA.Update(minTable)
            LatestBuildDate = BuildDate
            LatestBuildName = BuildName
        Catch ex As Exception
        End Try

        DBConn.Close()
        DBConn.Dispose()

    End Sub

    ''' <summary>
    ''' Compares the build date stored as LatestBuildDate with this executable's BuildDate; equal
    ''' dates do nothing.
    ''' </summary>
    Private Sub CheckBuild()
        'Pro.2 - check build against database - automated for all workstations??
        Dim sTemp As String
        sTemp = Replace(DatabasePath, "ObmeRen.accdb", "", 1, -1, CompareMethod.Binary)

        ' An older stored date is raised to this build. After a successful update the dates are
        ' equal, so a repeat call does nothing.
        If LatestBuildDate < BuildDate Then
            UpdateBuildData()
        End If

        ' A newer stored date only triggers a warning; nothing is written.
        If LatestBuildDate > BuildDate Then
            MsgBox("Valdavia has been updated on other workstations in your network. To maintain compatibility, it's important that all workstations run the same version. Please update this workstation at the next opportunity.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Valdavia")
        End If
    End Sub

End Class
