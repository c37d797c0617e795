' Settings-form maintenance actions: validating and saving email settings, setting credit terms
' for all customers, zeroing stock, clearing the note lock, archiving the database file, copying
' output files to the server, probing write access to LocalPath, and zipping the database to send
' to support. Database changes pass action SQL to OleDbDataAdapter.Fill over the shared
' ValdaviaDBCS connection string. The zip handler stores the archive path in FiletoSend, which
' EmailDataFile and UploadDataFile then read, so it must be set before either is called.
' GetJobRecID turns JPRecID from a year count into a job record ID, and DeleteOldLinks uses it as
' a cutoff, so the two must run in that order.
Imports System.IO

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Save-dialog filter; set only in btnArchiveDB_Click just before it is given to
    ''' sfdFiles.Filter.
    ''' </summary>
    Dim FileFilter As String
    ''' <summary>
    ''' Result of TrySave: True only when the probe file was written, found and deleted without an
    ''' exception.
    ''' </summary>
    Dim SaveOK As Boolean
    ''' <summary>
    ''' Path of the zip built by btnZipData_Click; EmailDataFile attaches it and UploadDataFile
    ''' uploads it.
    ''' </summary>
    Dim FiletoSend As String
    ''' <summary>
    ''' Holds a number of years on entry to GetJobRecID and a job record ID after it returns;
    ''' DeleteOldLinks reads it as the record ID.
    ''' </summary>
    Dim JPRecID As Integer

    ''' <summary>
    ''' Every failed check appends a line to ErrStr, so one message lists all problems, and
    ''' SaveEmailSettings runs only when none failed. The checks are loose: an address needs an "@"
    ''' and at least 4 characters, so "a@b" (length 3) fails. The server needs a dot and at least 3
    ''' characters.
    ''' </summary>
    Private Sub btnSaveEmailSettings_Click(sender As Object, e As EventArgs) Handles btnSaveEmailSettings.Click
        Dim ErrStr As String = ""
        If InStr(txtDefaultEmail.Text, "@") = 0 Or Len(txtDefaultEmail.Text) < 4 Then
            ErrStr += "No valid default email address." + vbCrLf
        End If
        If InStr(txtSMTP.Text, ".") = 0 Or Len(txtSMTP.Text) < 3 Then
            ErrStr += "No valid email server." + vbCrLf
        End If
        ' CC and BCC addresses are validated only when their boxes are ticked; an unticked box
        ' lets any text through.
        If chkCCin.Checked = True Then
            If InStr(txtCCEmail.Text, "@") = 0 Or Len(txtCCEmail.Text) < 4 Then
                ErrStr += "CC is checked but there is no valid CC email address." + vbCrLf
            End If
        End If
        If chkBCCin.Checked = True Then
            If InStr(txtBCCEmail.Text, "@") = 0 Or Len(txtBCCEmail.Text) < 4 Then
                ErrStr += "BCC is checked but there is no valid BCC email address." + vbCrLf
            End If
        End If
        If ErrStr <> "" Then
            MsgBox(ErrStr, MsgBoxStyle.Exclamation, "Email Error")
            Exit Sub
        End If
        SaveEmailSettings()
    End Sub

    Private Sub chkClearOutputFiles_CheckedChanged(sender As Object, e As EventArgs) Handles chkClearOutputFiles.CheckedChanged

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when radSage becomes selected and when it is cleared, so the Sage
    ''' DSN list is reloaded either way.
    ''' </summary>
    Private Sub radSage_CheckedChanged(sender As Object, e As EventArgs) Handles radSage.CheckedChanged
        GetSageDSNs()
    End Sub

    ''' <summary>
    ''' Refuses a blank value and then asks for confirmation before touching any rows; only a Yes
    ''' answer continues.
    ''' </summary>
    Private Sub btnApplyAll_Click(sender As Object, e As EventArgs) Handles btnApplyAll.Click
        If txtPaymentDue.Text = "" Then
            MsgBox("Null (blank) values not accepted", MsgBoxStyle.Exclamation, "Payment Terms")
            Exit Sub
        End If

        If MsgBox("Are you sure you want to set all customer payment terms to " + txtPaymentDue.Text + " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Payment Terms") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim DBCmd As String
        ' Only rows with COMPANY_TYPE='CUSTOMER' change; other company types keep their terms.
        DBCmd = "UPDATE COMPANIES SET CREDIT_TERMS=? WHERE COMPANY_TYPE='CUSTOMER'"

        Dim objConnection As New OleDb.OleDbConnection()
        Dim objDataTable As New DataTable()

        Try
            objConnection.ConnectionString = ValdaviaDBCS
            Dim objDataAdapter As New OleDb.OleDbDataAdapter(DBCmd, objConnection)
            ' OLE DB binds parameters by position, so this value fills the single ? placeholder;
            ' the name given here is not matched against the SQL.
            objDataAdapter.SelectCommand.Parameters.AddWithValue("@CreditTerms", txtPaymentDue.Text)
            ' Fill opens the closed connection, runs the UPDATE as its select command and closes
            ' it again. No rows come back, so the table stays empty and the Update call has no
            ' changes to send.
            objDataAdapter.Fill(objDataTable)
            objDataAdapter.Update(objDataTable)
            objConnection.Close()
            objConnection.Dispose()
        Catch ex As Exception
            ' Any failure shows a generic message and returns, so the success message below
            ' appears only after the command ran.
            MsgBox("Error", MsgBoxStyle.Exclamation, "Payment Terms")
            Exit Sub
        End Try
        MsgBox("Credit Terms " + txtPaymentDue.Text + " saved to all customers", MsgBoxStyle.Information, "Payment Terms")
    End Sub

    Private Sub chkOutput_Click(sender As Object, e As EventArgs) Handles chkOutput.Click
        ' Chooses where output goes. Replace swaps backslashes for the platform separator, which
        ' leaves the path unchanged on Windows, and the trailing separator lets file names be
        ' appended directly.
        If ShareddXof = True Then
            DPXOutputPath = Replace(ServerPath + "Shared\ObmeRen\Output\", "\", IO.Path.DirectorySeparatorChar)
            Try
                ' DPXOutputPath is already switched to the shared folder before the copy, so a
                ' copy failure only shows its message and does not undo the switch.
                SyncOutputFolder(Path.Combine(ServerPath, "Shared\ObmeRen\Output"), Path.Combine(LocalPath, "Output"))
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Output Folder")
            End Try
        Else
            DPXOutputPath = Replace(LocalPath + "Output\", "\", IO.Path.DirectorySeparatorChar)
        End If

    End Sub

    ''' <summary>
    ''' Copies one way, local to server, top-level files only, because GetFiles does not descend
    ''' into subfolders. Existing server files are never overwritten.
    ''' </summary>
    Private Sub SyncOutputFolder(serverOutput As String, localOutput As String)
        Try
            ' If the local source directory doesn't exist, throw an error.
            If Not Directory.Exists(localOutput) Then
                ' A missing local folder is an error here. A missing server folder is simply
                ' created below.
                Throw New DirectoryNotFoundException($"Local output folder not found: {localOutput}")
            End If

            ' If the destination directory doesn't exist, create it and copy all files.
            If Not Directory.Exists(serverOutput) Then
                ' The folder was just created and is empty, so copying with overwrite False cannot
                ' collide with an existing file.
                Directory.CreateDirectory(serverOutput)
                For Each filePath In Directory.GetFiles(localOutput)
                    Dim filename = Path.GetFileName(filePath)
                    Dim destinationPath = Path.Combine(serverOutput, filename)
                    File.Copy(filePath, destinationPath, False)
                Next
            Else
                ' Destination directory exists. Copy only files that don't already exist.
                For Each filePath In Directory.GetFiles(localOutput)
                    Dim filename = Path.GetFileName(filePath)
                    Dim destinationPath = Path.Combine(serverOutput, filename)
                    ' A server file with the same name is kept even if the local one differs.
                    If Not File.Exists(destinationPath) Then
                        File.Copy(filePath, destinationPath, False)
                    End If
                Next
            End If
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack, leaving the caller's Catch to report
            ' the message.
            Throw
        End Try
    End Sub

    Private Sub btnArchiveDB_Click(sender As Object, e As EventArgs) Handles btnArchiveDB.Click
        ' The copy further down overwrites dpx_archive.accdb, so an existing archive is confirmed
        ' before the dialog opens.
        If File.Exists(DatabasePath + "dpx_archive.accdb") = True Then
            If MsgBox("Archive database already exists." + vbCrLf + DatabasePath + "dpx_archive.accdb" + vbCrLf + "Are you sure you want to overwrite this file?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Archive Database") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        FileFilter = "ObmeRen Database|*.accdb"
        sfdFiles.Filter = FileFilter
        sfdFiles.InitialDirectory = DatabasePath
        Try
            ' Any exception from setting the default name or from showing the dialog is swallowed;
            ' a Cancel result ends the handler.
            sfdFiles.FileName = "ObmeRen.accdb"
        Catch ex As Exception
        End Try
        Try
            If sfdFiles.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Catch ex As Exception
        End Try
        If MsgBox("Are you sure you want to archive this database? " + vbCrLf + sfdFiles.FileName, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Archive Database") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim sourceFilePath As String = sfdFiles.FileName
        Dim destinationFilePath As String = DatabasePath + "dpx_archive.accdb"

        ' sfdFiles is a save dialog, so the user can type a name that does not exist. In that case
        ' nothing is copied and no message appears.
        If File.Exists(sourceFilePath) Then
            ' Overwrite True replaces any existing archive that was confirmed above.
            File.Copy(sourceFilePath, destinationFilePath, True)
            MsgBox("ObmeRen archive database has been created.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Archive Database")
            ' Enables the archive menu item on mdiValdavia once an archive file exists.
            mdiValdavia.tsmArchive.Enabled = True
        End If

    End Sub

    Private Sub radXeroMP_CheckedChanged(sender As Object, e As EventArgs) Handles radXeroMP.CheckedChanged
        ' The checkbox is shown only while its radio button is selected.
        chkXeroMP.Visible = radXeroMP.Checked
    End Sub

    Private Sub btnPurgeStock_Click(sender As Object, e As EventArgs) Handles btnPurgeStock.Click
        ' Critical-style confirmation, because the UPDATE below has no WHERE clause and zeroes
        ' QTY_IN_STOCK on every SUPPLIED_PRODUCTS row.
        If MsgBox("This will set all product stock to zero. You will not be able to undo this." + vbCrLf + "Are you sure you want to remove all product stock?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Product Stock Purge") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim DBCmd As String
        DBCmd = "UPDATE SUPPLIED_PRODUCTS SET QTY_IN_STOCK=0"

        Dim objConnection As New OleDb.OleDbConnection()
        Dim objDataTable As New DataTable()

        Try
            objConnection.ConnectionString = ValdaviaDBCS
            Dim objDataAdapter As New OleDb.OleDbDataAdapter(DBCmd, objConnection)
            objDataAdapter.Fill(objDataTable)
            objDataAdapter.Update(objDataTable)
            objConnection.Close()
            objConnection.Dispose()
        Catch ex As Exception
            MsgBox("Error", MsgBoxStyle.Exclamation, "Product Stock Levels")
            Exit Sub
        End Try
        MsgBox("All product stock levels set to zero.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Product Stock Levels")
    End Sub

    Private Sub btnUnlockNotes_Click(sender As Object, e As EventArgs) Handles btnUnlockNotes.Click
        Dim DBCmd As String
        ' Clears NOTELOCK on the single settings row with ID 1.
        DBCmd = "UPDATE SETTINGS SET NOTELOCK='' WHERE ID=1"

        Dim objConnection As New OleDb.OleDbConnection()
        Dim objDataTable As New DataTable()

        ' No Try here, so a database error is not caught in this handler, and no confirmation or
        ' result message is shown.
        objConnection.ConnectionString = ValdaviaDBCS
        Dim objDataAdapter As New OleDb.OleDbDataAdapter(DBCmd, objConnection)
        objDataAdapter.Fill(objDataTable)
        objConnection.Close()
        objConnection.Dispose()
    End Sub

    ''' <summary>
    ''' Probes write access by writing test.txt into LocalPath, checking it exists, deleting it and
    ''' checking it is gone. WriteAllText overwrites any existing test.txt there, and the probe then
    ''' deletes it.
    ''' </summary>
    Private Sub btnCheckPermissions_Click(sender As Object, e As EventArgs) Handles btnCheckPermissions.Click
        Dim testFolder As String = LocalPath

        ' Define the test file name
        Dim testFileName As String = "test.txt"

        ' Combine the directory and file name
        Dim filePath As String = Path.Combine(testFolder, testFileName)
        Dim checkstring As String = ""
        ' Outcome code: 0 means an exception was thrown, 1 full success, 2 written but not
        ' deleted, 3 not found after writing.
        Dim result As Short = 0
        Try
            ' Create and write text to the test file
            System.IO.File.WriteAllText(filePath, "This is a test file.")

            ' Check if the file was created successfully
            If System.IO.File.Exists(filePath) Then
                checkstring += "Check indicates that there is write access to " + LocalPath

                ' Delete the test file
                System.IO.File.Delete(filePath)

                ' Check if the file was deleted successfully
                If Not System.IO.File.Exists(filePath) Then
                    checkstring += " and the test completed successfully."
                    result = 1
                Else
                    checkstring += " but the test file could not be deleted."
                    result = 2
                End If
            Else
                checkstring += "Unable to write to the folder location. You need to set write permissions for " + LocalPath + " See install and set up information."
                result = 3
            End If
        Catch ex As Exception
            ' An exception leaves result at 0, which is handled the same way as case 3.
            checkstring += "Unable to write to the folder location. You need to set write permissions for " + LocalPath + " See install and set up information."
        End Try
        ' Codes 0 and 3 show a critical message and then try to open the setup document. Codes 1
        ' and 2 only show the message.
        Select Case result
            Case 0
                MsgBox(checkstring, MsgBoxStyle.Critical, "Check Permission")
                Try
                    ' Process.Start hands the address to the default handler; if that fails, the
                    ' error is ignored and only the message box has been shown.
                    Process.Start("http://www.vendor.example/files/setup.pdf")
                Catch ex As Exception

                End Try
            Case 1
                MsgBox(checkstring, MsgBoxStyle.Information, "Check Permission")
                Exit Sub
            Case 2
                MsgBox(checkstring, MsgBoxStyle.Exclamation, "Check Permission")
                Exit Sub
            Case 3
                MsgBox(checkstring, MsgBoxStyle.Critical, "Check Permission")
                Try
                    Process.Start("http://www.vendor.example/files/setup.pdf")
                Catch ex As Exception

                End Try
        End Select

    End Sub

    ''' <summary>
    ''' Same write-and-delete probe as btnCheckPermissions_Click, but silent on success. Callers
    ''' read SaveOK after it returns. Unlike that handler, it does not check that the file was
    ''' actually removed.
    ''' </summary>
    Private Sub TrySave()
        Dim testFolder As String = LocalPath

        ' Define the test file name
        Dim testFileName As String = "test.txt"

        ' Combine the directory and file name
        Dim filePath As String = Path.Combine(testFolder, testFileName)

        Try
            ' Create and write text to the test file
            System.IO.File.WriteAllText(filePath, "This is a test file.")

            ' Check if the file was created successfully
            If System.IO.File.Exists(filePath) Then

                ' Delete the test file
                System.IO.File.Delete(filePath)
                ' Reached only if Delete did not throw, so True means both the write and the
                ' delete succeeded.
                SaveOK = True
            Else
                SaveOK = False
                MsgBox("Unable to save settings. You need to set write permissions for " + LocalPath, MsgBoxStyle.Critical, "Settings")
            End If
        Catch ex As Exception
            SaveOK = False
            MsgBox("Unable to save settings. You need to set write permissions for " + LocalPath, MsgBoxStyle.Critical, "Settings")
        End Try

    End Sub

    Private Sub btnZipData_Click(sender As Object, e As EventArgs) Handles btnZipData.Click
        ' Disabling the button blocks a second click, and DoEvents repaints the new caption before
        ' the blocking zip work starts.
        btnZipData.Enabled = False
        btnZipData.Text = "Compressing data, please wait..."
        Application.DoEvents()
        ' The zip holds a single entry named after the source file. FileMode.Create replaces any
        ' previous dp_data.zip.
        Dim zipPath As String = ServerPath + "Shared\dp_data.zip" ' Destination zip file path
        Dim srcPath As String = DatabasePath + "ObmeRen.accdb" ' Source database file path
        Try
            ' Create a new zip archive
            Using fs As New FileStream(zipPath, FileMode.Create)
                ' The archive is disposed before the stream, so the zip directory is written
                ' before the file closes and the size read below is final.
                Using archive As New System.IO.Compression.ZipArchive(fs, System.IO.Compression.ZipArchiveMode.Create)
                    System.IO.Compression.ZipFileExtensions.CreateEntryFromFile(archive, srcPath, Path.GetFileName(srcPath))
                End Using
            End Using

            ' Verify the new file was created successfully
            If File.Exists(zipPath) Then
                Dim zipInfo As New FileInfo(zipPath)

                ' Calculate the file size in MB
                Dim sizeInMB As Double = Math.Round(zipInfo.Length / (1024 * 1024), 2)

                FiletoSend = zipPath

                ' Check if try email first is checked
                If chkTryEmailFirst.Checked = False Then
                    ' Email file if requested
                    If MsgBox("Are you sure you want to upload zipped copy of data file to secure server?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Upload Data File") = MsgBoxResult.Yes Then
                        btnZipData.Text = "Sending file, please wait..."
                        Application.DoEvents()
                        UploadDataFile()
                    End If
                Else
                    ' Check if the file exceeds the 18MB limit
                    If sizeInMB < 18.0 Then
                        ' Email file if  requested and size is under 18MB
                        If MsgBox("This zip file should be small enough to email. Do you want to email now?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Email Data File") = MsgBoxResult.Yes Then
                            btnZipData.Text = "Sending file, please wait..."
                            Application.DoEvents()
                            EmailDataFile()
                        End If
                    Else
                        ' Ask the user if they want to upload using FTP
                        If MsgBox("This zip file is too large to email. Do you want to upload instead?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Upload Data File") = MsgBoxResult.Yes Then
                            btnZipData.Text = "Sending file, please wait..."
                            Application.DoEvents()
                            UploadDataFile()
                        End If
                    End If
                    btnZipData.Text = "Send a zipped copy of data to support"
                End If
            End If

        Catch ex As Exception
            MsgBox("Database file zip failed.", MsgBoxStyle.Critical, "Zip Data")
        End Try
        ' The button is re-enabled and its caption reset on every path, including after an error.
        btnZipData.Enabled = True
        btnZipData.Text = "Send a zipped copy of data to support"
    End Sub

    Private Sub EmailDataFile()
        Try

            'Email file
            Dim OutApp As Object = CreateObject("Outlook.Application")
            Dim OutMsg As Object = OutApp.CreateItem(0)
            Dim OutNS As Object = OutApp.GetNamespace("MAPI")
            OutMsg.To = "support@vendor.example"
            OutMsg.Subject = "Data file from " + ThisCompany(0)
            OutMsg.Body = "See attached."
            OutMsg.Attachments.Add(FiletoSend)
            OutMsg.Send()

            ' Clears the local references once the message has been sent.
            OutApp = Nothing
            OutMsg = Nothing
            MsgBox("Data file emailed OK.", MsgBoxStyle.Information, "Email sent")
        Catch ex As Exception
            ' Handle any errors that occur
            MsgBox($"Error: {ex.Message}")
        End Try

    End Sub

    Private Sub UploadDataFile()
        ' Define FTP server address and credentials
        Dim ftpURL As String = "ftp://vendor.example/data/" + DCodeCoy + "_data.zip"
        Dim username As String = "uploads@vendor.example"
        Dim password As String = "FTP_PASSWORD_PLACEHOLDER"

        ' Local file path
        Dim filePath As String = FiletoSend

        Try
            ' Create FTP request
            Dim ftpRequest As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create(ftpURL), System.Net.FtpWebRequest)
            ftpRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            ftpRequest.Credentials = New System.Net.NetworkCredential(username, password)

            ' Read file to upload
            Dim fileContents As Byte() = System.IO.File.ReadAllBytes(filePath)
            ftpRequest.ContentLength = fileContents.Length

            ' Write file contents to FTP request stream
            Using requestStream As System.IO.Stream = ftpRequest.GetRequestStream()
                requestStream.Write(fileContents, 0, fileContents.Length)
            End Using

            ' Get FTP response
            Using ftpResponse As System.Net.FtpWebResponse = DirectCast(ftpRequest.GetResponse(), System.Net.FtpWebResponse)
            End Using
            ' The notification email has its own Try, so an Outlook failure shows its own message
            ' instead of reporting the already finished upload as failed. This email carries no
            ' attachment.
            Try
                ' Create Outlook Application object
                Dim OutApp As Object = CreateObject("Outlook.Application")
                ' Create new mail item
                Dim OutMsg As Object = OutApp.CreateItem(0)
                Dim OutNS As Object = OutApp.GetNamespace("MAPI")

                ' Set mail properties
                OutMsg.To = "support@vendor.example"
                OutMsg.Subject = "Data file from " + ThisCompany(0)
                OutMsg.Body = "A data file has been uploaded to support."

                ' Send the email
                OutMsg.Send()

                ' Clean up references
                OutApp = Nothing
                OutMsg = Nothing
                MsgBox("Data file uploaded OK and email notification sent.", MsgBoxStyle.Information, "Data upload")
            Catch ex As Exception
                ' Handle any errors that occur
                MsgBox($"Error: {ex.Message}")
            End Try
        Catch ex As Exception
            ' Any failure in the upload itself, including reading the file, lands here.
            MsgBox("Data file failed to upload. Check internet access.", MsgBoxStyle.Critical, "Upload Failure")
        End Try

    End Sub

    ''' <summary>
    ''' For JOB links whose REC3_ID and REC4_ID are both 0, copies PART_ID and FINISH_ID from the
    ''' job whose REC_ID matches REC1_ID. Links with either field already non-zero are left alone.
    ''' </summary>
    Private Sub JobProcesses()
        Dim objConnection As New OleDb.OleDbConnection()
        Dim objDataTable As New DataTable()
        Dim DBCmd As String

        objConnection.ConnectionString = ValdaviaDBCS
        ' The connection is opened explicitly, so Fill leaves it open, and the Finally is what
        ' closes it.
        objConnection.Open()
        Try
        ' Access SQL form, with the JOIN placed between UPDATE and SET.
        DBCmd = " UPDATE LINK_TABLE
        INNER JOIN JOBS ON LINK_TABLE.REC1_ID = JOBS.REC_ID
        SET LINK_TABLE.REC3_ID = JOBS.PART_ID,
            LINK_TABLE.REC4_ID = JOBS.FINISH_ID
        WHERE LINK_TABLE.LINK_TYPE = 'JOB'
          AND LINK_TABLE.REC3_ID = 0
          AND LINK_TABLE.REC4_ID = 0;"

        Dim objDataAdapter As New OleDb.OleDbDataAdapter(DBCmd, objConnection)
        objDataAdapter.Fill(objDataTable)
        objDataAdapter.Update(objDataTable)
        Finally
        objConnection.Close()
        objConnection.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Picks the most recently completed job that is still older than the cutoff, using TOP 1 with
    ''' DATE_COMPLETE DESC. If no job qualifies, the table is empty and Rows(0) throws, leaving
    ''' JPRecID unchanged. The Finally still closes the connection.
    ''' </summary>
    Private Sub GetJobRecID()
        ' JPRecID arrives here as a number of years and leaves as a job record ID. For example,
        ' JPRecID = 2 gives MonthOffset = -24, so only jobs completed more than 24 months before today
        ' qualify. Math.Abs keeps the offset in the past whatever the sign of the input.
        Dim MonthOffset As Integer = 0 - Math.Abs(JPRecID * 12)
        Dim objConnection As New OleDb.OleDbConnection()
        Dim objDataTable As New DataTable()
        Dim DBCmd As String


        objConnection.ConnectionString = ValdaviaDBCS
        objConnection.Open()
        Try
        DBCmd = "SELECT TOP 1 REC_ID
                                FROM JOBS
                                WHERE DATE_COMPLETE IS NOT NULL
                                  AND DATE_COMPLETE < DateAdd('m'," + CStr(MonthOffset) + ", Date())
                                ORDER BY DATE_COMPLETE DESC;"

        Dim objDataAdapter As New OleDb.OleDbDataAdapter(DBCmd, objConnection)
        objDataAdapter.Fill(objDataTable)
        ' The Object value is converted implicitly to Integer, replacing the year count.
        JPRecID = objDataTable.Rows(0).Item(0)
        Finally
        objConnection.Close()
        objConnection.Dispose()
        End Try
    End Sub

    Private Sub DeleteOldLinks()
        Dim objConnection As New OleDb.OleDbConnection()
        Dim objDataTable As New DataTable()
        Dim DBCmd As String


        objConnection.ConnectionString = ValdaviaDBCS
        objConnection.Open()
        Try
        ' The strict less-than keeps the links of the cutoff job itself. If GetJobRecID has not
        ' run first, JPRecID still holds years. With 2, for example, only links with REC1_ID below
        ' 2 are deleted.
        DBCmd = "DELETE FROM LINK_TABLE WHERE LINK_TYPE='JOB' AND REC1_ID<" + CStr(JPRecID)

        Dim objDataAdapter As New OleDb.OleDbDataAdapter(DBCmd, objConnection)
        ' Fill runs the DELETE on the already open connection, and the Finally below closes it.
        objDataAdapter.Fill(objDataTable)
        objDataAdapter.Update(objDataTable)

        Finally
        objConnection.Close()
        objConnection.Dispose()
        End Try
    End Sub

End Class
