' This code makes up the main window's menu and toolbar handlers: it opens child forms, runs
' external reports, switches between the live and training databases and checks for updates. Most
' menu handlers first test single characters of LoginAuth (only when Login is True) and then show
' a shared form instance, so any context the form reads is set just before Show. Running a report
' follows a set order: TextChanged copies the universe file and registers the ODBC data source,
' OpenReport starts BUSOBJ.EXE if it is not running and stores the report path, and the timer tick
' later opens that path and resets the combo. The database switch works by rebuilding
' ValdaviaDBCS, closing every child form and reloading settings. LogOff writes the session record,
' and CheckParent compares file write times against ParentPath.
Imports System.IO
Imports System.Text

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

#Region "Settings"

    ''' <summary>
    ''' Written by OpenReport and read only by tmrReport_Tick, so the tick opens whichever report
    ''' was chosen last.
    ''' </summary>
    Private ReportToOpen As String

    'Declaration at global or form level
    'This API function allows the creation of a System DSN VIA ODBC for runtime rather than using ODBC Administrator
    '
    Declare Auto Function SQLConfigDataSource Lib "ODBCCP32.DLL" (ByVal hwndParent As Integer, ByVal fRequest As Integer, ByVal lpszDriver As String, ByVal lpszAttributes As String) As Integer

    ''' <summary>
    ''' Expects SETTINGS to hold a row with ID 1; Rows(0) is read without a row count check. The
    ''' query also returns PDF_TIME, but this method does not read it.
    ''' </summary>
    Private Sub GetEmailSettings()

        Dim emSQLstring As String = "SELECT EMAIL_SETTINGS, PDF_TIME, PRICEDAYS " _
        & " FROM SETTINGS WHERE ID=1"

        Dim myEMConnection As New OleDb.OleDbConnection
        Dim tmpEMtable As New DataTable

        'set up connection
        myEMConnection.ConnectionString = ValdaviaDBCS
        Dim myEMAdapter As New OleDb.OleDbDataAdapter(emSQLstring, myEMConnection)

        myEMAdapter.Fill(tmpEMtable)
        Dim EmailSet As String = tmpEMtable.Rows(0).Item("EMAIL_SETTINGS") + ""
        ' PromptPriceDays is replaced from PRICEDAYS only when it is already above zero, so a
        ' value of zero or less stays as it is.
        If PromptPriceDays > 0 Then PromptPriceDays = tmpEMtable.Rows(0).Item("PRICEDAYS")

        myEMConnection.Close()
        myEMConnection.Dispose()

        ' CanPDFAttach is reset and then set to 1 if either source allows it. For example,
        ' UseOutlook = 0 with EMAIL_SETTINGS "10" gives 1, and UseOutlook = 0 with "01" gives 0.
        CanPDFAttach = 0
        If UseOutlook = 1 Then CanPDFAttach = 1

        If Mid(EmailSet, 1, 1) = "1" Then CanPDFAttach = 1

    End Sub

    ''' <summary>
    ''' DlbClkCustomer is cleared before the permission check, so it stays False even when access is
    ''' denied.
    ''' </summary>
    Private Sub tsmCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCustomer.Click
        DlbClkCustomer = False
        If Login = True Then
            ' Access is refused only when both flags are "0", so either position 9 or position 23
            ' set to anything else is enough. If LoginAuth is shorter than the position, Mid
            ' returns an empty string, which is not "0".
            If (Mid(LoginAuth, 23, 1) = "0" And Mid(LoginAuth, 9, 1) = "0") Then
                MsgBox("You do Not have permission to view, add Or edit customers!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If
        ' Customers and suppliers share the frmCompany instance, and CoyType decides which kind it
        ' shows. CoyType and AddCompanyTo are reset here so a value left by an earlier caller does
        ' not carry over.
        frmCompany.MdiParent = Me
        CoyType = "CUSTOMER"
        AddCompanyTo = ""
        frmCompany.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Children are closed before LogOff runs, so their close logic still runs under the outgoing
    ''' user. SetButtonAccess runs after the modal login dialog returns, so the toolbar reflects
    ''' whoever logged in.
    ''' </summary>
    Private Sub LogOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogOutToolStripMenuItem.Click
        ' Loop through all of the forms that are children of the Parent Form.  
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
        LogOff()
        frmLogin.ShowDialog()
        SetButtonAccess()
    End Sub

    Private Sub tsmSystemAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSystemAdmin.Click
        ' The count is compared to exactly 3, so a value above 3 does not block this check.
        If PasswordAttempts = 3 Then
            MsgBox("Password attempts exceeded!", MsgBoxStyle.Critical, "System Security")
            Exit Sub
        End If
        Dim SQLstring As String = ""
        Dim myAdapter As New OleDb.OleDbDataAdapter
        Dim tmpCMtable As New DataTable
        Dim dbConnection As New OleDb.OleDbConnection
        dbConnection.ConnectionString = ValdaviaDBCS
        dbConnection.Open()

        SQLstring = "SELECT ADMIN_PASSWORD FROM SETTINGS WHERE ID=1"
        myAdapter = New OleDb.OleDbDataAdapter(SQLstring, dbConnection)
        myAdapter.Fill(tmpCMtable)
        ' If no settings row exists, AdminPassword keeps whatever value it already had instead of
        ' being cleared.
        If tmpCMtable.Rows.Count > 0 Then
            AdminPassword = tmpCMtable.Rows(0).Item(0) + ""
        End If
        dbConnection.Close()
        dbConnection.Dispose()

        ' When no admin password is stored, the settings dialog opens directly and any exception
        ' from it is ignored. Otherwise the password dialog stands in front of it.
        If AdminPassword = "" Then
            Try : frmSettings.ShowDialog() : Catch ex As Exception : End Try
        Else
            frmAdminPassword.ShowDialog()
        End If
        ' Access is recalculated after either dialog closes, since settings may have changed.
        SetButtonAccess()
    End Sub

    Private Sub SuppliersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuppliersToolStripMenuItem.Click
        DlbClkCustomer = False

        If Login = True Then
            ' Suppliers use a single flag, unlike customers and parts, which accept either of two
            ' flags.
            If Mid(LoginAuth, 17, 1) = "0" Then
                MsgBox("You do Not have permission to add Or edit suppliers!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If

        frmCompany.MdiParent = Me
        CoyType = "SUPPLIER"
        AddCompanyTo = ""
        frmCompany.Show()
    End Sub

    Private Sub btnOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrders.Click
        frmOrderProcessing.MdiParent = Me
        frmOrderProcessing.Show()
    End Sub

    Private Sub btnQuotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuotation.Click
        frmQuotation.MdiParent = Me
        frmQuotation.Show()
    End Sub

    Private Sub PartsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PartsToolStripMenuItem.Click
        DlbClkPart = False

        If Login = True Then
            If (Mid(LoginAuth, 24, 1) = "0" And Mid(LoginAuth, 11, 1) = "0") Then
                MsgBox("You do Not have permission to view, add Or edit parts!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If

        AddPartTo = ""
        frmParts.MdiParent = Me
        frmParts.Show()
    End Sub

    Private Sub FinishesSpecificationsProcessesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinishesSpecificationsProcessesToolStripMenuItem.Click
        If Login = True Then
            ' Both flags are required here: a "0" at either position 13 or position 14 blocks the
            ' dialog, and each case gets its own message.
            If Mid(LoginAuth, 13, 1) = "0" Then
                MsgBox("You do Not have permission to add Or edit finishes!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
            If Mid(LoginAuth, 14, 1) = "0" Then
                MsgBox("You do Not have permission to add Or edit specifications!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If

        ' These values are cleared so that frmFinSpecPro, opened from the menu, does not see
        ' values set by another form that opened it earlier.
        FinishRecIDForSpec = 0
        GetNewTreatmentProcess = 0
        AddFinishTo = ""
        AddSpecTo = ""
        frmFinSpecPro.ShowDialog()
    End Sub

    Private Sub DepartmentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepartmentsToolStripMenuItem.Click
        GetDeptFor = ""
        frmDepartments.ShowDialog()
    End Sub

    Private Sub btnDispatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispatch.Click
        frmDispatch.MdiParent = Me
        frmDispatch.Show()
    End Sub

    Private Sub btnInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvoice.Click
        frmInvoice.MdiParent = Me
        frmInvoice.Show()
    End Sub

    Private Sub btnQuality_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuality.Click
        frmQuality.MdiParent = Me
        frmQuality.Show()
    End Sub

    Private Sub btnPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        frmPurchase.MdiParent = Me
        frmPurchase.Show()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnChemical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChemical.Click
        frmChemical.MdiParent = Me
        frmChemical.Show()
    End Sub

    Private Sub btnStock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStock.Click
        frmStockSupplies.MdiParent = Me
        frmStockSupplies.Show()
    End Sub

    Private Sub tsmAllReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAllReports.Click
        If Login = True Then
            If Mid(LoginAuth, 15, 1) = "0" Then
                MsgBox("You do Not have permission to run reports!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If
        frmReports.MdiParent = Me
        frmReports.Show()
    End Sub

    ''' <summary>
    ''' Registers a data source named ValdaviaDSN through the ODBC installer API. The database file
    ''' name is appended directly to the folder, so DatabasePath and LocalPath must end with a path
    ''' separator.
    ''' </summary>
    Private Sub ConfigureODBC()
        'Runs API to assign user DSN via ODBC for Universe

        'Local or network?
        Dim DBPath As String = DatabasePath
        ' A visible tsmLocal item selects the local folder; otherwise the network DatabasePath is
        ' used.
        If tsmLocal.Visible = True Then DBPath = LocalPath

        Dim sDriver As String = "Microsoft Access Driver (*.mdb, *.accdb)"
        Dim sDSN As String = "DSN=ValdaviaDSN"
        ' For example, a DBPath of "C:\Data\" gives "DBQ=C:\Data\ObmeRen.accdb".
        Dim sFILE As String = "DBQ=" & DBPath & "ObmeRen.accdb"
        'Build attribute string
        Dim sAttr As New StringBuilder()

        sAttr.Append(sDSN)
        ' The installer API expects key=value pairs separated by null characters.
        sAttr.Append(ControlChars.NullChar)
        sAttr.Append(sFILE)
        sAttr.Append(ControlChars.NullChar)
        ' A second null at the end closes the list. In the call below, request code 1 is
        ' ODBC_ADD_DSN, and the integer result is not checked.
        sAttr.Append(ControlChars.NullChar)
        'Make API call to add the DSN
        SQLConfigDataSource(0, _
        1,
        sDriver,
        sAttr.ToString)

        'Destroy string builder instance
        sAttr = Nothing
    End Sub

    ''' <summary>
    ''' Only one BUSOBJ process is started at most: the process list is checked first, and a failed
    ''' start is ignored. The report itself opens later from the timer, so the program has time to
    ''' load.
    ''' </summary>
    Private Sub OpenReport()

        CopyUniverseFile()

        'Check BO is running

        Dim bo_proc() As Process
        bo_proc = Process.GetProcessesByName("BUSOBJ")
        Dim boCount As Integer

        boCount = bo_proc.Count

        If boCount = 0 Then
            Try
                Process.Start(BusinessObjectsPath & "BusinessObjects 5.0\BUSOBJ.EXE")
            Catch ex As Exception
            End Try
        End If

        Try
            ' The combo text becomes the file name. For example, "Sales" gives LocalPath &
            ' "Reports\Sales.rep", the reverse of the stripping done in GetLocalReports.
            ReportToOpen = LocalPath & "Reports\" & tcbReports.Text & ".rep"
        Catch ex As Exception
        End Try

        tmrReport.Enabled = True

    End Sub

    ''' <summary>
    ''' The first copy target is tried first, and any failure falls through to the second. A failure
    ''' there is ignored, so the report still runs with whatever universe file is already in place.
    ''' </summary>
    Private Sub CopyUniverseFile()
        'Copy the local Universe file into the BusinessObjects folder
        'If not exist or not access then try the other folder (they differ for each OS)
        Try
            FileCopy(LocalPath & "dpx.unv", "C:\Program Files\Business Objects\BusinessObjects 5.0\Universe\dpx.unv")
        Catch
            Try
                FileCopy(LocalPath & "dpx.unv", "C:\Program Files (x86)\Business Objects\BusinessObjects 5.0\Universe\dpx.unv")
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' If the Reports folder is missing, the exception is swallowed and the combo is left empty
    ''' after the Clear.
    ''' </summary>
    Private Sub GetLocalReports()
        'Purpose: Fills out a dropdown in the toolstrip to run local reports
        'Remove any existing entries in the combo box
        tcbReports.Items.Clear()

        Try
            Dim DirInfo As New DirectoryInfo(LocalPath & "Reports\")

            For Each NextFile As FileInfo In DirInfo.GetFiles("*.rep")
                Dim fileName As String = NextFile.Name
                ' Replace removes every ".rep" in the name, matching case exactly. For example,
                ' "Sales.rep" shows as "Sales", but "Sales.REP" stays unchanged.
                fileName = Replace(fileName, ".rep", "")

                tcbReports.Items.Add(fileName)
            Next

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' The list is not cleared first, so calling this twice adds duplicates. The "*.doc" pattern
    ''' also matches ".docx" files, because GetFiles treats three-character extension patterns that
    ''' way, and names are added with their extension.
    ''' </summary>
    Private Sub GetLocalDocuments()

        Try
            Dim DirInfo As New DirectoryInfo(LocalPath & "Output\")

            For Each NextFile As FileInfo In DirInfo.GetFiles("*.doc")
                Dim fileName As String = NextFile.Name
                tscPrintDocuments.Items.Add(fileName)
            Next
        Catch
        End Try

    End Sub

    Private Sub tcbReports_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcbReports.TextChanged

        'Copy universe
        'Configure ODBC
        'Start BO

        If Login = True Then
            If Mid(LoginAuth, 15, 1) = "0" Then
                MsgBox("You do Not have permission to run reports!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
                Exit Sub
            End If
        End If

        ' The tick handler resets the text to "Select", which raises TextChanged again; this check
        ' stops that reset from starting a second report run. Mono raises TextChanged before the
        ' box holds the new text (empty then), which names no report either.
        If tcbReports.Text = "Select" OrElse tcbReports.Text = "" Then Exit Sub

        ' The order matters: the universe file and DSN must be in place before the report program
        ' opens the report.
        CopyUniverseFile()
        ConfigureODBC()
        OpenReport()

        tmrReport.Enabled = True

    End Sub

    Private Sub tmrReport_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReport.Tick
        'Give BO a second or two to refresh Universe
        tmrReport.Enabled = False

        ' The timer is disabled first so the tick fires only once per request. Process.Start opens
        ' the .rep file through its shell file association.
        Process.Start(ReportToOpen)
        tcbReports.Text = "Select"
    End Sub

    Private Sub BackUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackUpToolStripMenuItem.Click
        frmBackUp.ShowDialog()
    End Sub

    ''' <summary>
    ''' The handler branches on Checked as it stands when it runs. Any exception inside the Try, not
    ''' only a missing training file, moves control to the Catch path.
    ''' </summary>
    Private Sub tsmTrainingDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTrainingDB.Click
        'toggles between live and training db's
        Try
            If tsmTrainingDB.Checked Then
                ' The reader is opened only to test that the training file exists. If it is
                ' missing, the constructor throws and the Catch path creates the file.
                Dim checkTrainingFile As New StreamReader(LocalPath & "Training\dpx_trng.accdb")
                ValdaviaDBCS = DPX_Provider & ";Data Source=" & LocalPath &
                "Training\dpx_trng.accdb;" & DPX_SecurityInfo & ";"

                checkTrainingFile.Close()
                checkTrainingFile.Dispose()

                For Each ChildForm As Form In Me.MdiChildren
                    ChildForm.Close()
                Next
                tsmDBStatus.Text = "TRAINING"
                mnuEmailInv.Enabled = False
                tsmDBStatus.Visible = True
                tsmArchive.Enabled = False
                mnuSettings.Enabled = False
                BackUpToolStripMenuItem.Enabled = False
                pnlModules.BackColor = Color.LightPink
                MsgBox("You are now connected to the 'training' database!" & vbCrLf _
                & "Data Source=" & LocalPath & "Training\dpx_trng.accdb" & vbCrLf _
                & "You will not be able to access settings while in this mode." & vbCrLf & _
               "This will be reset to the 'live' database automatically on restarting Valdavia or by clicking Tools > Live Database.",
                MsgBoxStyle.Information, "IMPORTANT!")
                tsmTrainingDB.Text = "Live Database"
                GetOptionsAndSettings()
            Else 'live
                ' The live connection string is rebuilt from the stored provider, data source and
                ' security parts rather than from a saved copy.
                ValdaviaDBCS = DPX_Provider & ";" & DPX_DataSource & ";" & DPX_SecurityInfo & ";"
                'Same operation for closing forms
                For Each ChildForm As Form In Me.MdiChildren
                    ChildForm.Close()
                Next
                tsmDBStatus.Text = ""
                tsmDBStatus.Visible = False
                mnuSettings.Enabled = True
                BackUpToolStripMenuItem.Enabled = True
                tsmArchive.Enabled = True
                pnlModules.BackColor = Color.LightSteelBlue
                MsgBox("You are now connected to the 'live' database!" & vbCrLf & DPX_DataSource, MsgBoxStyle.Information, "IMPORTANT!")
                GetOptionsAndSettings()
                tsmTrainingDB.Text = "Training Database"
            End If

        Catch
            'could be a simple 2 star system without training db so make them one on the fly
            Try : MkDir(LocalPath & "Training\") : Catch : End Try

            ' DPX_DataSource holds "Data Source=" followed by a path, so removing the key leaves
            ' the live file path. For example, "Data Source=C:\Data\ObmeRen.accdb" becomes
            ' "C:\Data\ObmeRen.accdb". This copy is not inside a Try, so a failure leaves the
            ' handler.
            FileCopy(Replace(DPX_DataSource, "Data Source=", ""), LocalPath & "Training\dpx_trng.accdb")

            ' Unlike the first branch, this path leaves the tsmTrainingDB text and the settings,
            ' backup, archive and email items as they were.
            ValdaviaDBCS = DPX_Provider & ";Data Source=" & LocalPath &
                "Training\dpx_trng.accdb;" & DPX_SecurityInfo & ";"

            For Each ChildForm As Form In Me.MdiChildren
                ChildForm.Close()
            Next
            tsmDBStatus.Text = "TRAINING"
            tsmDBStatus.Visible = True
            MsgBox("You are now connected to the 'training' database!" & vbCrLf _
            & "Data Source=" & LocalPath & "Training\dpx_trng.accdb" & vbCrLf & "This will be reset to the 'live' database automatically on restarting Valdavia.",
            MsgBoxStyle.Information, "IMPORTANT!")
            GetOptionsAndSettings()
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for a logged-in user with a nonzero ID. UserID is set to 0 even when the update
    ''' fails, so a second call does nothing.
    ''' </summary>
    Private Sub LogOff()
        If Login AndAlso UserID <> 0 Then
            'record all logouts
            Dim LogoutTime As DateTime = DateTime.Now
            ' The message uses day-first dates and 24-hour time, together with LoginTime and the
            ' workstation name.
            Dim LogMessage As String = String.Format("LAST LOGGED IN {0:dd/MM/yyyy HH:mm:ss} UNTIL {1:dd/MM/yyyy HH:mm:ss} ON {2}", LoginTime, LogoutTime, WorkStation)
            'set toolstrip buttons invisible on logout so that they are invisible on next login
            HideButtons()
            Try
                Using oleDbConnection As New OleDb.OleDbConnection(ValdaviaDBCS)
                    oleDbConnection.Open()

                    Dim ssql As String = "UPDATE USERS SET [LOGIN]=?, LOG_OUT=?, WORKSTATION=? WHERE ID=?"

                    Using da_cmd As New OleDb.OleDbCommand(ssql, oleDbConnection)
                        ' OleDb binds parameters by position, so they must be added in the same
                        ' order as the ? placeholders. The names are not used.
                        da_cmd.Parameters.Add("@p1", OleDb.OleDbType.VarWChar, 255).Value = LogMessage
                        da_cmd.Parameters.Add("@p2", OleDb.OleDbType.Date).Value = LogoutTime
                        da_cmd.Parameters.Add("@p3", OleDb.OleDbType.VarWChar, 100).Value = WorkStation
                        da_cmd.Parameters.Add("@p4", OleDb.OleDbType.Integer).Value = UserID
                        da_cmd.ExecuteNonQuery()
                    End Using
                End Using
            Catch ex As Exception
                ' probably Date conversion error but it all represents an unsuccessful completion
            End Try
            UserID = 0
        End If
    End Sub

    ''' <summary>
    ''' Updater.exe is looked for next to the running program. The updates folder under LocalPath is
    ''' created either way, and errors are ignored.
    ''' </summary>
    Private Sub tsmUpdateCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdateCheck.Click
        'Purpose: check if the updater is already downloaded, otherwise run the update check

        Dim updaterPath As String
        updaterPath = System.IO.Path.Combine(Application.StartupPath, "Updater.exe")

        Dim hasUpdater As Boolean = False

        If File.Exists(updaterPath) Then hasUpdater = True

        'check if updates folder exists and if not - create it
        Try
            If Directory.Exists(LocalPath & "updates\") = False Then
                Directory.CreateDirectory(LocalPath & "updates\")
            End If
        Catch ex As Exception
        End Try


        ' If an updater exists, it runs without the check dialog. If it fails to start, the
        ' message below is shown.
        If hasUpdater = True Then
            Try : Process.Start(updaterPath) : Catch ex As Exception : MsgBox("Update failed to download Or was cancelled.", MsgBoxStyle.Critical, "Valdavia") : End Try
        Else
            Try
                frmUpdateCheck.ShowDialog()
            Catch ex As Exception
                MsgBox("Update failed to download Or was cancelled.", MsgBoxStyle.Critical, "Valdavia")
                'open an html online
                Try : Process.Start("https://www.vendor.example/support.html") : Catch : End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each file check has its own Try, so a failure on one file does not stop the later checks.
    ''' When a parent copy is newer, it overwrites the local copy.
    ''' </summary>
    Private Sub CheckParent()

        'check for any other updates in other files (dpx.unv, updater.exe)
        'also check for manual copy update (ie. user has copied a new DPX to the parent folder).

        'check modified dates: use full file paths and comparing the "lastmodified date", and copy the newer to the older

        'check "update_dpx.exe" and update if newer
        Dim localUpdateDPX As FileInfo
        Dim parentFile As FileInfo

        Try
            If File.Exists(ParentPath & "update_dpx.exe") Then
                ' GetFileInfo does not require the local file to exist. A missing local file
                ' reports a very early default write time, so it counts as older and the parent
                ' copy is taken.
                localUpdateDPX = My.Computer.FileSystem.GetFileInfo(LocalPath & "update_dpx.exe")
                parentFile = My.Computer.FileSystem.GetFileInfo(ParentPath & "update_dpx.exe")

                If localUpdateDPX.LastWriteTime < parentFile.LastWriteTime Then FileCopy(ParentPath & "update_dpx.exe", LocalPath & "update_dpx.exe")
            End If
        Catch ex As Exception
        End Try

        'check "dpx.unv" and update if newer
        Dim localDPXUnv As FileInfo

        Try
            If File.Exists(ParentPath & "dpx.unv") Then
                localDPXUnv = My.Computer.FileSystem.GetFileInfo(LocalPath & "dpx.unv")
                parentFile = My.Computer.FileSystem.GetFileInfo(ParentPath & "dpx.unv")

                If localDPXUnv.LastWriteTime < parentFile.LastWriteTime Then FileCopy(ParentPath & "dpx.unv", LocalPath & "dpx.unv")
            End If
        Catch ex As Exception
        End Try

        'check for new DPX version

        Try
            Dim localDPX As FileInfo

            If File.Exists(ParentPath & "ObmeRen.exe") Then
                localDPX = My.Computer.FileSystem.GetFileInfo(LocalPath & "ObmeRen.exe")
                parentFile = My.Computer.FileSystem.GetFileInfo(ParentPath & "ObmeRen.exe")

                ' A newer executable is not copied here; a Yes answer only enables tmrChildUpdate.
                If localDPX.LastWriteTime < parentFile.LastWriteTime Then
                    'ask the user to prompt appropriately
                    If MsgBox("There Is an update available. Do you want to run the update now?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Update") = MsgBoxResult.Yes Then
                        tmrChildUpdate.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub JobTurnaroundUrgencyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JobTurnaroundUrgencyToolStripMenuItem.Click
        frmTurnaround.ShowDialog()
    End Sub

    ''' <summary>
    ''' Process.Start opens the .mht manual through its file association. Any failure, such as a
    ''' missing file, shows the message below.
    ''' </summary>
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Same as F1 - opens the user manual in its current form
        Try
            Process.Start(LocalPath & "ObmeRen User Manual.mht")
        Catch
            MsgBox("Cannot find local user manual Or help files", MsgBoxStyle.Exclamation, "ObmeRen Help")
        End Try
    End Sub

    ''' <summary>
    ''' MkDir throws when the folder already exists, and that exception is ignored so the dialog
    ''' still opens there.
    ''' </summary>
    Private Sub BackgroundToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackgroundToolStripMenuItem.Click
        'allow the user to select a JPG background for the MDI Container Form

        sfdFiles.Filter = "Jpeg File(*.jpg)|*.jpg"

        Try
            MkDir(LocalPath & "Backgrounds")
        Catch ex As Exception
        End Try

        sfdFiles.InitialDirectory = LocalPath & "Backgrounds"
        sfdFiles.ShowDialog()
        ' The dialog result is not checked, so Background takes whatever FileName holds, even
        ' after a cancel.
        Background = sfdFiles.FileName

        Try
            ' ChangeBackground runs only if the image loads. An empty or unreadable path throws
            ' and skips it.
            Me.BackgroundImage = Image.FromFile(Background)
            ChangeBackground()
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' No MdiParent is set, so this form opens as a separate top-level window.
    ''' </summary>
    Private Sub StartQuickBookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartQuickBookToolStripMenuItem.Click
        frmQuickBook.Show()
    End Sub

#End Region


End Class
