' Handles the settings form's maintenance actions: archiving and purging the process-engine
' database, compacting the main database, retiring stale workstation records and starting an
' update. The archive-and-purge handler runs in a fixed order: optional job-process cleanup,
' referencing, zipping, upload, deleting rows, then an optional compact and size refresh. The
' purge only runs once the zip exists, and compaction only when Access is installed. Both compact
' routines write a new file with Access, delete the original and move the new file into its place.
' Each then stores the new size in a shared field (pe_mb or db_mb) so the next run can report
' before and after sizes.
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub btnPEPurge_Click(sender As Object, e As EventArgs) Handles btnPEPurge.Click

        ' Val reads the leading number from the text and gives 0 for non-numeric text, so "3
        ' years" gives 3 and "abc" gives 0, which skips the job-process step below.
        JPRecID = Val(txtYears.Text) 'get this early just in case

        Dim sPurgeSQL As String = ""

        ' The minute-level timestamp names the archive, so two runs in the same minute give the
        ' same name and FileMode.Create overwrites the earlier zip.
        Dim sArchiveDate As String = DateTime.Now.ToString("yyyyMMdd_HHmm")
        Dim sArchivePath As String = ServerPath & "Shared\pe_" & sArchiveDate & ".zip" 'save to server
        Dim sProEngPath As String = DatabasePath & "proeng.accdb" 'from local

        Dim sMessage As String = "This will archive the Process Engine data as " & sArchivePath

        ' Each check assigns sPurgeSQL in turn, so a later option replaces an earlier one. The ?
        ' placeholder in the older-than statement is bound to the picker's date when the purge
        ' runs. If no option is checked the statement stays empty and the purge step fails.
        If radOlderThan.Checked Then
            sMessage = sMessage & " and purge all data older than " & dtpProcessEngine.Value.ToString
            sPurgeSQL = "DELETE FROM PROCESSING WHERE BON < ?"
        End If
        If radAllClosed.Checked Then
            sMessage = sMessage & " and purge all closed ops."
            sPurgeSQL = "DELETE FROM PROCESSING WHERE CLOSED=1"
        End If
        If radAllData.Checked Then
            sMessage = sMessage & " and purge all ops."
            sPurgeSQL = "DELETE FROM PROCESSING"
        End If

        sMessage = sMessage & vbNewLine & vbNewLine & "Do you want to continue?"
        ' Nothing is archived, uploaded or deleted unless the user answers Yes.
        If MsgBox(sMessage, vbQuestion + vbYesNo, "Archive && Purge Process Engine") = vbYes Then

            pnlStatus.Visible = True

            'STEP! Purge job processes

            If chkPurgeJobProcesses.Checked And JPRecID > 0 Then

                lblPEStatus.Text = "Purging job processes older than " & JPRecID & " years. Please wait..."
                ' The work runs on the UI thread, so DoEvents lets the new label text paint before
                ' the next long step blocks the form.
                Application.DoEvents()

                GetJobRecID()
                DeleteOldLinks()

            End If

            'STEP! Mark up Job Processes before archiving
            lblPEStatus.Text = "Referencing job processes..."
            Application.DoEvents()
            JobProcesses()

            'STEP! Archive the database

            lblPEStatus.Text = "Please wait while the system archives the data..."
            Application.DoEvents()
            Try
                ' The whole local database file becomes a single entry, named after the file,
                ' inside the zip on the server. Any failure here leaves the function before the
                ' purge, so rows are only deleted once a zip has been written.
                Using archiveFileStream As New FileStream(sArchivePath, FileMode.Create)
                    Using archive As New ZipArchive(archiveFileStream, ZipArchiveMode.Create)
                        archive.CreateEntryFromFile(sProEngPath, Path.GetFileName(sProEngPath))
                    End Using
                End Using
            Catch ex As Exception
                MsgBox("Zip process failed.", vbCritical, "Archive Failed")
                pnlStatus.Visible = False
                Exit Sub
            End Try
            Dim sFTPFileURL As String = "ftp://files.vendor.example/data/pe_" & sArchiveDate & ".zip"
            Dim sFTPUser As String = "uploads@vendor.example"
            Dim sFTPPass As String = "YOUR_FTP_PASSWORD"

            'start FTP of data
            Try
                lblPEStatus.Text = "Archive complete. Now checking the data. Please wait..."
                Application.DoEvents()

                ' The upload reads the finished zip back into memory and sends it in one write.
                ' The response is requested and disposed only to complete the transfer.
                Dim request As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create(sFTPFileURL), System.Net.FtpWebRequest)
                request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                request.Credentials = New System.Net.NetworkCredential(sFTPUser, sFTPPass)
                Dim fileContents As Byte() = File.ReadAllBytes(sArchivePath)
                request.ContentLength = fileContents.Length
                Using requestStream As IO.Stream = request.GetRequestStream
                    requestStream.Write(fileContents, 0, fileContents.Length)
                End Using
                Using response As System.Net.FtpWebResponse = DirectCast(request.GetResponse(), System.Net.FtpWebResponse)
                End Using
            Catch ex As Exception

                'do nothing - may not have connection so still purge

            End Try

            'STEP! Archive worked so now purge

            Dim OleConn As New OleDbConnection
            Dim OleDtSQL As New DataTable

            Try

                lblPEStatus.Text = "Now purging the data. Almost done..."
                Application.DoEvents()

                ' The connection targets the same local file that was just zipped, so the purge
                ' removes exactly the data the archive holds.
                OleConn.ConnectionString = DPX_Provider & ";Data Source=" & sProEngPath & ";" & DPX_SecurityInfo & ";"

                ' The statement is the adapter's select command. Fill executes it, so for a DELETE
                ' the rows are removed during Fill and no result set comes back.
                Dim olda As New OleDbDataAdapter(sPurgeSQL, OleConn)
                If radOlderThan.Checked Then
                    ' OleDb binds parameters by position, so the name is ignored and the date
                    ' fills the single ? in the older-than statement.
                    olda.SelectCommand.Parameters.Add("@BON", OleDbType.Date).Value = dtpProcessEngine.Value
                End If

                olda.Fill(OleDtSQL)
                olda.Update(OleDtSQL)

                OleConn.Close()
                OleConn.Dispose()

            Catch ex As Exception

                ' Returning here skips compaction and the size refresh, leaving the archive
                ' already written.
                MsgBox("Purge process failed.", vbCritical, "Purge Failed")
                pnlStatus.Visible = False
                Exit Sub

            End Try

            'STEP! Compact Proeng DB since it has deleted lots of fields

            If IsAccessInstalled() Then

                ' CompactRepair needs a separate destination file, so the compacted copy is
                ' written here first and then takes the original's name.
                Dim sProEngTempPath As String = DatabasePath & "proeng_temp.accdb" 'from local
                Dim accessApp As Object = Nothing

                Try

                    lblPEStatus.Text = "Data purge complete. Now compacting the database. Please wait..."
                    Application.DoEvents()

                    ' Create an instance of Access
                    accessApp = CreateObject("Access.Application")

                    ' Compact and repair the database
                    accessApp.CompactRepair(SourceFile:=DatabasePath & "proeng.accdb", DestinationFile:=sProEngTempPath, LogFile:=True)

                    ' Close the Access application
                    accessApp.Quit()
                    ' Releasing the COM wrapper lets the Access process exit, which must happen
                    ' before the original file can be deleted and replaced.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(accessApp)
                    accessApp = Nothing

                    ' Replace the old database file with the new compact file
                    File.Delete(DatabasePath & "proeng.accdb")
                    File.Move(sProEngTempPath, DatabasePath & "proeng.accdb")

                    lblPEStatus.Text = "Archive and purge completed successfully."
                    Application.DoEvents()
                    MsgBox("Archive and purge completed successfully", vbInformation, "Archive OK")


                Catch ex As Exception

                    ' A compact error is reported but does not return, so the size refresh below
                    ' still runs on whatever file is present.
                    MessageBox.Show("Error compacting database: " & ex.Message)

                    ' Clean up the Access application
                    If accessApp IsNot Nothing Then
                        accessApp.Quit()
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(accessApp)
                    End If

                End Try

                'STEP! Finalize - get new size of DB

                Dim proeng_sFilePath As String = DatabasePath & "proeng.accdb"
                ' Starts from the previous size so that if the file is missing the label and group
                ' text are left unchanged.
                Dim proeng_dFileSizeInMegabytes As Double = pe_mb
                If File.Exists(proeng_sFilePath) Then
                    Dim dbFileInfo As New FileInfo(proeng_sFilePath)
                    ' Bytes divided by 1,048,576 give megabytes, rounded to two places; for
                    ' example 3,670,016 bytes gives 3.5.
                    proeng_dFileSizeInMegabytes = Math.Round((dbFileInfo.Length / 1048576.0), 2)
                    lblPEStatus.Text = "Database compacted from " & pe_mb & " Mb to " & proeng_dFileSizeInMegabytes & " Mb"
                    Application.DoEvents()

                    ' Stores the new size as the baseline for the next run's "compacted from"
                    ' message.
                    pe_mb = proeng_dFileSizeInMegabytes
                    grpProcessEngine.Text = "Process Engine Database (" & pe_mb & " Mb)"
                End If

            Else

                'STEP! Finalize

                lblPEStatus.Text = "Archive and purge completed successfully."
                Application.DoEvents()
                pnlStatus.Visible = False

            End If

            pnlStatus.Visible = False

        End If

    End Sub
    ''' <summary>
    ''' Access registers its executable under App Paths. Both the native key and the 32-bit
    ''' WOW6432Node view are checked, and a key only counts if its default value is set.
    ''' </summary>
    Public Function IsAccessInstalled() As Boolean
        Dim registryPaths As String() = {
            "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\MSACCESS.EXE",
            "SOFTWARE\WOW6432Node\Microsoft\Windows\CurrentVersion\App Paths\MSACCESS.EXE"
        }
        For Each regPath As String In registryPaths
            Using regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(regPath)
                If regKey IsNot Nothing AndAlso regKey.GetValue("") IsNot Nothing Then
                    Return True
                End If
            End Using
        Next
        Return False
    End Function
    ''' <summary>
    ''' Confirms the risk before the option is left ticked; answering No unticks it. Setting Checked
    ''' in code does not raise Click, so this handler does not run again.
    ''' </summary>
    Private Sub chkPurgeJobProcesses_Click(sender As Object, e As EventArgs) Handles chkPurgeJobProcesses.Click
        If chkPurgeJobProcesses.Checked Then
            If MsgBox("Deleting job process operations may impact repeat jobs that haven’t been processed in over " & txtYears.Text & " years. If such a part is booked in again, the process operations will need to be reselected. Profile records are not affected." & vbNewLine & vbNewLine & "Do you want to continue?", vbQuestion + vbYesNo, "Job Process Operations") = vbNo Then
                chkPurgeJobProcesses.Checked = False : Exit Sub
            Else
                MsgBox("It is recommended to back up the main database and ensure that no users are booking in / out jobs during this process.", vbInformation, "Job Process Operations")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Compacts the main database the same way as the process-engine one: Access writes a compacted
    ''' copy, the original is deleted and the copy is renamed.
    ''' </summary>
    Private Sub btnCompact_Click(sender As Object, e As EventArgs) Handles btnCompact.Click

        If MsgBox("Before compacting the database, please ensure that a backup has been made and that no other users are currently logged into the system. " & vbNewLine & vbNewLine & "Do you want to continue?", vbQuestion + vbYesNo, "Compact Database") = vbYes Then

            lbldb_mb.Text = "Compacting. Please wait..."
            lblPEStatus.Text = "Compacting. Please wait..."

            pnlStatus.Visible = True
            Application.DoEvents()

            ' The temporary copy sits beside the database so the later File.Move only renames it
            ' within the same folder.
            Dim sCompactPath As String = DatabasePath & "ObmeRen_temp.accdb"
            Dim accessApp As Object = Nothing
            Try
                ' Create an instance of Access
                accessApp = CreateObject("Access.Application")

                ' Compact and repair the database
                accessApp.CompactRepair(SourceFile:=DatabasePath & "ObmeRen.accdb", DestinationFile:=sCompactPath, LogFile:=True)

                ' Close the Access application
                accessApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(accessApp)
                accessApp = Nothing

                ' Replace the old database file with the new compact file
                File.Delete(DatabasePath & "ObmeRen.accdb")
                File.Move(sCompactPath, DatabasePath & "ObmeRen.accdb")

            Catch ex As Exception
                MessageBox.Show("Error compacting database: " & ex.Message)
                ' Clean up the Access application
                If accessApp IsNot Nothing Then
                    accessApp.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(accessApp)
                End If
                pnlStatus.Visible = False
                ' On failure the handler returns here, so db_mb and the size label keep their old
                ' values.
                Exit Sub
            End Try

            'get the DB size for reference
            Dim sFilePath As String = DatabasePath & "ObmeRen.accdb"
            ' db_mb still holds the size from before compaction, so the message can report before
            ' and after sizes.
            Dim dFileSizeInMegabytes As Double = db_mb
            If File.Exists(sFilePath) Then
                Dim dbFileInfo As New FileInfo(sFilePath)
                dFileSizeInMegabytes = Math.Round((dbFileInfo.Length / 1048576.0), 2)
                lblPEStatus.Text = "Database compact process completed."
                MsgBox("Database compacting completed successfully and compacted from " & db_mb & " Mb to " & dFileSizeInMegabytes & " Mb", vbInformation, "Compact Database")

                db_mb = dFileSizeInMegabytes
                lbldb_mb.Text = "Database size: " & db_mb & " Mb"

                pnlStatus.Visible = False
                lblPEStatus.Text = ""

            End If

        End If
    End Sub
    ''' <summary>
    ''' Marks workstations as retired when the first timestamp in their notes is more than six
    ''' months old. For example, a note stamped seven months ago is changed and one stamped five
    ''' months ago is not.
    ''' </summary>
    Private Sub btnArchiveWorkstations_Click(sender As Object, e As EventArgs) Handles btnArchiveWorkstations.Click

        Dim cutoffDate As DateTime = DateTime.Now.AddMonths(-6)
        ' The pattern captures the first text shaped as two digits, two digits, four digits and a
        ' time. Only that first match is tried, so a later valid stamp in the same note is
        ' ignored.
        Dim datePattern As String = "\b(\d{2}/\d{2}/\d{4} \d{2}:\d{2}:\d{2})\b"
        Dim ukCulture As CultureInfo = CultureInfo.GetCultureInfo("en-GB")

        Using conn As New OleDbConnection(ValdaviaDBCS)
            conn.Open()

            'get only workstations
            Dim query As String = "SELECT ID, NOTES FROM REFERENCE_TABLE WHERE REF_TYPE='WORKSTATION'"
            Using cmd As New OleDbCommand(query, conn)
                Using reader As OleDbDataReader = cmd.ExecuteReader()
                    While reader.Read()

                        Dim workstationID As Integer = reader("ID")
                        ' A null NOTES value is a DBNull, not a String, so TryCast gives Nothing
                        ' and the row is treated as empty text with no match.
                        Dim notes As String = If(TryCast(reader("NOTES"), String), String.Empty)

                        Dim dateMatch As Match = Regex.Match(notes, datePattern)
                        Dim parsedDate As DateTime

                        ' The match must also parse as day/month/year in 24-hour time, so a stamp
                        ' with month 13 fails to parse and the row is left unchanged.
                        If (dateMatch.Success AndAlso DateTime.TryParseExact(dateMatch.Value, "dd/MM/yyyy HH:mm:ss", ukCulture, DateTimeStyles.None, parsedDate) AndAlso parsedDate < cutoffDate) Then
                            ' The update runs on the same open connection while the reader is
                            ' still stepping through the workstation rows.
                            Using updateCmd As New OleDbCommand("UPDATE REFERENCE_TABLE SET REF_TYPE='OLD WORKSTATION' WHERE ID=@ID", conn)

                                ' Add the parameter and execute the query
                                updateCmd.Parameters.AddWithValue("@ID", workstationID)

                                updateCmd.ExecuteNonQuery()

                            End Using

                        End If

                    End While

                End Using

            End Using

        End Using

        ' Reloads the workstation list so the retired entries reflect the new REF_TYPE.
        RefreshWorkStations()

        MessageBox.Show("Inactive workstations successfully archived.", "Update Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Each toggle reloads its list so the display follows the checkbox state.
    ''' </summary>
    Private Sub chkArchivedWorkstations_CheckedChanged(sender As Object, e As EventArgs) Handles chkArchivedWorkstations.CheckedChanged
        RefreshWorkStations()
    End Sub
    Private Sub chkHighligtUsers_CheckedChanged(sender As Object, e As EventArgs) Handles chkHighligtUsers.CheckedChanged
        RefreshUsers()
    End Sub
    ''' <summary>
    ''' Prefers a separate Updater.exe in the program folder; without one it falls back to the
    ''' update-check dialog. Either path closes this form after starting the update.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs)

        Dim bUseUpdater As Boolean = False

        Dim sUPFilePath As String = System.IO.Path.Combine(Application.StartupPath, "Updater.exe")
        If File.Exists(sUPFilePath) Then
            bUseUpdater = True
        End If

        Try
            ' Any error creating the updates folder is ignored, so the update continues without
            ' it.
            If Not Directory.Exists(LocalPath & "updates\") Then
                Directory.CreateDirectory(LocalPath & "updates\")
            End If
        Catch ex As Exception

        End Try

        If bUseUpdater Then

            'open update folder and let this updater run it's function

            Try

                ' Closes this form straight after launching the updater.
                Process.Start(sUPFilePath)
                Me.Close()

            Catch ex As Exception

                MsgBox("Update failed to download Or was cancelled.", vbCritical, "Valdavia")

            End Try

        Else

            'no updater present - use the update check form

            Try
                ' ShowDialog blocks until the update dialog closes, and only then does this form
                ' close.
                frmUpdateCheck.ShowDialog()
                Me.Close()

            Catch ex As Exception

                MsgBox("Update failed to download Or was cancelled.", vbCritical, "Valdavia")
                Try
                    ' A failure to open the support page in the browser is silently ignored.
                    Process.Start("https://www.vendor.example/support.html")
                Catch
                    'fail
                End Try

            End Try

        End If

    End Sub

End Class
