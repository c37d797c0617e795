Imports System.IO
Imports System.Data.OleDb
Imports System.Net
Imports System.String
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Partial Public Class mdiValdavia
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Reacts to a file name being picked in the print-documents box and sends that file from the
	''' local Output folder to the printer through Word.
	''' </summary>
	Private Sub tscPrintDocuments_TextChanged(sender As Object, e As EventArgs) Handles tscPrintDocuments.TextChanged
		' The "Select" placeholder and an empty entry are ignored, so clearing or resetting the
		' box prints nothing.
		If Not (tscPrintDocuments.Text = "Select" Or tscPrintDocuments.Text = "") Then
			Dim docPath As String = modValdavia.LocalPath & "Output\" & tscPrintDocuments.Text
			Try
				' Word is started by late binding through COM, so this needs Word installed. Any
				' failure in opening or printing is dropped without a message.
				Dim wordApp As Object = CreateObject("Word.Application")
				wordApp.Documents.Open(docPath)
				' Background:=False makes PrintOut return only once the job is spooled, so the
				' Quit that follows does not cut the print short.
				wordApp.PrintOut(Background:=False)
				wordApp.Quit()
				wordApp = Nothing
			Catch ex As Exception
			End Try
		End If
	End Sub

	Private Sub mnuPrinterSettings_Click(sender As Object, e As EventArgs) Handles mnuPrinterSettings.Click
		' My.Forms gives one default instance per form. Setting MdiParent shows it inside this
		' window, and later clicks reuse the same instance.
		My.Forms.frmPrinterSettings.MdiParent = Me
		My.Forms.frmPrinterSettings.Show()
	End Sub

	Private Sub btnTracking_Click(sender As Object, e As EventArgs) Handles btnTracking.Click
		My.Forms.frmJobTracking.MdiParent = Me
		My.Forms.frmJobTracking.Show()
	End Sub

	Private Sub btnSQL_Click(sender As Object, e As EventArgs) Handles btnSQL.Click
		My.Forms.frmDuplicates.MdiParent = Me
		My.Forms.frmDuplicates.Show()
	End Sub

	''' <summary>
	''' Creates the NCR table with defaults: the current time for NCR_DATE, 0 for the id and
	''' quantity columns, and "00000000" for NCR_SETTINGS.
	''' </summary>
	Private Sub CreateNCRTable()
		Dim conn As New OleDbConnection
		Dim dt As New DataTable
		conn.ConnectionString = modValdavia.ValdaviaDBCS
		' The connection is opened explicitly, so Fill leaves it open for the Close below. With no
		' Try, a second run fails because the table exists, and the error goes to the caller.
		conn.Open()
		Dim sql As String = "CREATE TABLE NCR (ID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, NCR_DATE DATE DEFAULT Now(), NCR_USER TEXT(100), NCR_TYPE TEXT(255), NCR_REF TEXT(150), COY_ID INTEGER DEFAULT 0, JOB_ID INTEGER DEFAULT 0, BATCH_ID INTEGER DEFAULT 0, PART_ID INTEGER DEFAULT 0, QTY SINGLE DEFAULT 0, SUBJECT TEXT(255), NON_CONFORMANCE MEMO, CONTAINMENT MEMO, ROOT_CAUSE MEMO, CORRECTIVE_ACTION MEMO, STATUS TEXT(255), REVIEW_DATE DATE, REVIEW_NOTES MEMO, REVIEW_FREQ TEXT(100), NEXT_REVIEW DATE,NCR_SETTINGS TEXT(255) DEFAULT 00000000, LAST_UPDATE TEXT(150));"
		Dim adapter As New OleDbDataAdapter(sql, conn)
		adapter.Fill(dt)
		adapter.Update(dt)
		conn.Close()
		conn.Dispose()
	End Sub

	Private Sub mnuMedia_Click(sender As Object, e As EventArgs)
		My.Forms.frmMediaPlayer.Show()
	End Sub

	''' <summary>
	''' Runs once each time the timer is enabled, because it disables itself first. It refreshes the
	''' helper files, then compares the server build with the local one.
	''' </summary>
	Private Sub tmrUpdateCheck_Tick(sender As Object, e As EventArgs) Handles tmrUpdateCheck.Tick
		tmrUpdateCheck.Enabled = False
		' Updater.exe, aincr.exe and Newtonsoft.Json.dll are downloaded on every check, before the
		' build comparison, and whether or not an update exists.
		GetUpdater()
		GetAIncr()
		' BuildName is converted before the Try, so a value that is not a whole number is not
		' handled by the Catch below.
		Dim currentBuild As Integer = CInt(modValdavia.BuildName)
		Try
			Dim client As New WebClient
			' The reply is expected as "Build <number> <dd/MM/yyyy>", optionally followed by "|"
			' and release notes. For "Build 512 <date>|Bug fixes", parts(0) holds the build line
			' and notes becomes "Bug fixes".
			Dim parts() As String = client.DownloadString("https://www.vendor-site.example/updates/build.txt").Trim().Split("|"c)
			Dim buildLine As String = parts(0).Trim()
			Dim notes As String = If(parts.Length > 1, parts(1).Trim(), "")
			Dim buildParts() As String = buildLine.Split(" "c)
			' Any other shape of build line changes nothing: no flag is set and the menu text
			' stays as it was.
			If buildParts.Length = 3 AndAlso buildParts(0) = "Build" Then
				modValdavia.UpdateBuildNumber = CInt(buildParts(1))
				' The date must match dd/MM/yyyy exactly. A mismatch throws into the Catch, which
				' reports the error and opens the support page.
				modValdavia.UpdateDate = DateTime.ParseExact(buildParts(2), "dd/MM/yyyy", Nothing)
				' Only a strictly higher server build counts as an update. For example, 512
				' against a local 511 sets the flag, while 511 against 511 resets the menu text.
				If modValdavia.UpdateBuildNumber > currentBuild Then
					modValdavia.UpdateAvailabe = True
					tsmUpdateCheck.Text = String.Format("Build {0} Update Available", modValdavia.UpdateBuildNumber)
					' When MustUpdate is set, the update starts without any prompt.
					If modValdavia.MustUpdate Then
						UpdateValdavia()
					Else
						Dim message As String = String.Format("A new update is available!{0}Build {1} ({2:dd/MM/yyyy}){3}{4}{5}{6}{7}Do you want to download and install it now?", vbCrLf, modValdavia.UpdateBuildNumber, modValdavia.UpdateDate, vbCrLf, vbCrLf, notes, vbCrLf, vbCrLf)
						' InStr with CompareMethod.Text finds "critical" in any letter case. Such
						' notes show a warning with no choice and then start the update.
						If InStr(1, notes, "critical", CompareMethod.Text) > 0 Then
							message = String.Format("An update is required!{0}Build {1} ({2:dd/MM/yyyy}){3}{4}{5}{6}{7}", vbCrLf, modValdavia.UpdateBuildNumber, modValdavia.UpdateDate, vbCrLf, vbCrLf, notes, vbCrLf, vbCrLf)
							MsgBox(message, MsgBoxStyle.Exclamation, "Critical Update Required")
							UpdateValdavia()
						ElseIf MsgBox(message, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Update Available") = MsgBoxResult.Yes Then
							UpdateValdavia()
						End If
					End If
				Else
					tsmUpdateCheck.Text = "Check for updates"
				End If
			End If
		Catch ex As Exception
			MsgBox("Error checking for updates: " & ex.Message, MsgBoxStyle.OkOnly)
			Try
				Process.Start("https://www.vendor-site.example/support.html")
			Catch ex2 As Exception
			End Try
		End Try
	End Sub

	''' <summary>
	''' Overwrites Updater.exe in the program folder. Because any failure is dropped, an older copy
	''' may remain in place.
	''' </summary>
	Private Sub GetUpdater()
		Dim url As String = "https://www.vendor-site.example/updates/Updater.exe"
		Dim target As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Updater.exe")
		Try
			Using client As New WebClient()
				client.Headers(HttpRequestHeader.UserAgent) = "ValdaviaUpdaterClient/1.0"
				client.DownloadFile(url, target)
			End Using
		Catch ex As Exception
		End Try
	End Sub

	Private Sub GetAIncr()
		Dim url As String = "https://www.vendor-site.example/updates/aincr.exe"
		Dim target As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "aincr.exe")
		' Downloaded beside it first: a failed download deletes its file, and the AI NCR analysis needs this one.
		Try
			Using client As New WebClient()
				client.Headers(HttpRequestHeader.UserAgent) = "ValdaviaAIncr"
				client.DownloadFile(url, target & ".new")
			End Using
			' The new copy replaces the target only after it has fully downloaded. The temporary
			' .new file is then removed.
			File.Copy(target & ".new", target, True)
			File.Delete(target & ".new")
		Catch ex As Exception
		End Try
		' This runs outside the Try, so the DLL is fetched even when the aincr download fails.
		GetJsondll()
	End Sub

	Private Sub GetJsondll()
		Dim url As String = "https://www.vendor-site.example/updates/Newtonsoft.Json.dll"
		Dim target As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Newtonsoft.Json.dll")
		' Downloaded beside it first: a failed download deletes its file, and the program needs this one.
		Try
			Using client As New WebClient()
				client.Headers(HttpRequestHeader.UserAgent) = "ValdaviaJsondll"
				client.DownloadFile(url, target & ".new")
			End Using
			File.Copy(target & ".new", target, True)
			File.Delete(target & ".new")
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Prefers a local Updater.exe. Without one, it downloads the dpx.exe installer into the
	''' updates folder, starts it and ends the program.
	''' </summary>
	Private Sub UpdateValdavia()
		Dim hasUpdater As Boolean = False
		Dim updaterPath As String = Path.Combine(Application.StartupPath, "Updater.exe")
		If File.Exists(updaterPath) Then
			hasUpdater = True
		End If
		Try
			' The updates folder must exist before DownloadFile writes into it. A failure to
			' create it is dropped here and shows up as a download error later.
			If Not Directory.Exists(modValdavia.LocalPath & "updates\") Then
				Directory.CreateDirectory(modValdavia.LocalPath & "updates\")
			End If
		Catch ex As Exception
		End Try
		If hasUpdater Then
			Try
				Process.Start(updaterPath)
			Catch ex As Exception
				MsgBox("Update failed to download or was cancelled.", MsgBoxStyle.Critical, "Valdavia")
			End Try
		Else
			Try
				Dim fileName As String = "dpx.exe"
				Dim url As String = "https://www.vendor-site.example/updates/" & fileName
				Dim localFile As String = modValdavia.LocalPath & "updates\" & fileName
				' The arguments are an empty user name and password, a progress dialog with a
				' cancel button, a 4000 ms connection timeout and overwrite allowed. A cancel
				' throws, which leads to the message below.
				My.Computer.Network.DownloadFile(url, localFile, "", "", True, 4000, True)
				' End follows straight away and stops this program while the installer keeps
				' running.
				Process.Start(localFile)
				End
			Catch ex As Exception
				MsgBox("Update failed to download or was cancelled.", MsgBoxStyle.Critical, "Valdavia")
				Try
					Process.Start("https://www.vendor-site.example/support.html")
				Catch ex2 As Exception
				End Try
			End Try
		End If
	End Sub

	Private Sub tsmSE_Click(sender As Object, e As EventArgs) Handles tsmSE.Click
		' An installed Surface Engine is started and the handler returns. Otherwise the user is
		' offered a download of its installer.
		If File.Exists(modValdavia.LocalPath & "SurfaceEngine.exe") Then
			Process.Start(modValdavia.LocalPath & "SurfaceEngine.exe")
			Exit Sub
		End If
		If MsgBox("The Valdavia Surface Engine Application is not installed on this machine." & vbCrLf & "Do you want to install it now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Surface Engine") = MsgBoxResult.Yes Then
			Try
				My.Computer.Network.DownloadFile("https://www.vendor-site.example/updates/se.exe", modValdavia.LocalPath & "updates\se.exe", "", "", True, 4000, True)
				Process.Start(modValdavia.LocalPath & "updates\se.exe")
			Catch ex As Exception
				MsgBox("There was an error downloading the Surface Engine App.", MsgBoxStyle.Exclamation, "Surface Engine")
			End Try
		End If
	End Sub

	Private Sub GetWinVer()
		' Maps the OS major and minor version to a display name in WinVer.
		Select Case Environment.OSVersion.Version.Major
			Case 3
				modValdavia.WinVer = "Microsoft Windows NT 3.51"
			Case 4
				modValdavia.WinVer = "Microsoft Windows NT 4.0"
			Case 5
				Select Case Environment.OSVersion.Version.Minor
					Case 0
						modValdavia.WinVer = "Microsoft Windows 2000"
					Case 1
						modValdavia.WinVer = "Microsoft Windows XP"
					Case 2
						modValdavia.WinVer = "Microsoft Windows 2003"
				End Select
			Case 6
				Select Case Environment.OSVersion.Version.Minor
					Case 0
						modValdavia.WinVer = "Microsoft Windows Vista"
					Case 1
						modValdavia.WinVer = "Microsoft Windows 7"
					Case 2
						modValdavia.WinVer = "Microsoft Windows 8"
					Case 3
						modValdavia.WinVer = "Microsoft Windows 8.1"
				End Select
			Case 10
				modValdavia.WinVer = "Microsoft Windows 10"
			Case Else
				modValdavia.WinVer = "Microsoft Windows"
		End Select
		' WinVer ends as the major and minor numbers joined by a dot. For example, major 6 and
		' minor 1 give "6.1".
		modValdavia.WinVer = CStr(Environment.OSVersion.Version.Major) & "." & CStr(Environment.OSVersion.Version.Minor)
	End Sub

	Private Sub tsmPrint_Click(sender As Object, e As EventArgs) Handles tsmPrint.Click
		My.Forms.frmPrint.MdiParent = Me
		My.Forms.frmPrint.Show()
	End Sub

	Private Sub tssPrinter_Click(sender As Object, e As EventArgs) Handles tssPrinter.Click
	End Sub

	Private Sub tsmTurnover_Click(sender As Object, e As EventArgs) Handles tsmTurnover.Click
		My.Forms.frmSales.MdiParent = Me
		My.Forms.frmSales.Show()
	End Sub

	Private Sub tmrChildUpdate_Tick(sender As Object, e As EventArgs) Handles tmrChildUpdate.Tick
		' This one-shot timer disables itself before starting the local update_dpx.exe, so the
		' program starts only once per enabling.
		tmrChildUpdate.Enabled = False
		Process.Start(modValdavia.LocalPath & "update_dpx.exe")
	End Sub

	Private Sub WhatsNewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WhatsNewToolStripMenuItem.Click
		Try
			Process.Start("https://www.vendor-site.example/whatsnew.html")
		Catch ex As Exception
		End Try
	End Sub

	Private Sub tmrConnection_Tick(sender As Object, e As EventArgs) Handles tmrConnection.Tick
		tmrConnection.Enabled = False
	End Sub

	''' <summary>
	''' Each folder has its own Try, so an unreachable server path does not stop the local cleanup.
	''' A failed delete stops the remaining deletes in that folder only.
	''' </summary>
	Private Sub DeleteOutputFiles()
		Try
			Dim serverFiles() As String = Directory.GetFiles(modValdavia.ServerPath & "Shared\ObmeRen\Output", "*.pdf")
			For Each serverFile As String In serverFiles
				File.Delete(serverFile)
			Next
		Catch ex As Exception
		End Try
		Try
			Dim localFiles() As String = Directory.GetFiles(modValdavia.LocalPath & "Output", "*.pdf")
			For Each localFile As String In localFiles
				File.Delete(localFile)
			Next
		Catch ex As Exception
		End Try
	End Sub

	Private Sub ContactsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContactsToolStripMenuItem.Click
		My.Forms.frmContacts.MdiParent = Me
		My.Forms.frmContacts.Show()
	End Sub

	Private Sub JobTrackingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JobTrackingToolStripMenuItem.Click
		My.Forms.frmJobTracking.MdiParent = Me
		My.Forms.frmJobTracking.Show()
	End Sub

	''' <summary>
	''' RemoveDuplicateRecID runs only when the row with exactly this ID, job number and REC_ID
	''' exists, so a second run after the fix does nothing.
	''' </summary>
	Private Sub FindDuplicateRec()
		Dim conn As New OleDbConnection
		Dim dt As New DataTable
		conn.ConnectionString = modValdavia.ValdaviaDBCS
		' This connection stays open while the whole fix chain runs on its own connections.
		conn.Open()
		Dim sql As String = "SELECT ID FROM JOBS WHERE ID=42268 AND JOB_NO='C170357' AND REC_ID=42235"
		Dim adapter As New OleDbDataAdapter(sql, conn)
		adapter.Fill(dt)
		If dt.Rows.Count > 0 Then
			RemoveDuplicateRecID()
		End If
		conn.Close()
		conn.Dispose()
	End Sub

	Private Sub RemoveDuplicateRecID()
		Dim newRecId As Long = 0
		Dim readConn As New OleDbConnection
		Dim writeConn As New OleDbConnection
		Dim dt As New DataTable
		readConn.ConnectionString = modValdavia.ValdaviaDBCS
		writeConn.ConnectionString = modValdavia.ValdaviaDBCS
		readConn.Open()
		Dim sql As String = "SELECT MAX(REC_ID) FROM JOBS"
		Dim readAdapter As New OleDbDataAdapter(sql, readConn)
		readAdapter.Fill(dt)
		' The new REC_ID is one above the current maximum in JOBS. For example, a maximum of 50000
		' gives 50001.
		newRecId = CLng(dt.Rows(0)(0) + 1)
		readConn.Close()
		readConn.Dispose()
		sql = "UPDATE JOBS SET REC_ID=?, DATE_COMPLETE=NULL, PROCESSED_QTY=0, BATCH_INV_QTY=0 WHERE ID=42268"
		Dim writeAdapter As New OleDbDataAdapter(sql, writeConn)
		' OLE DB binds the ? placeholder by position, so this single parameter fills REC_ID.
		writeAdapter.SelectCommand.Parameters.AddWithValue("@REC_ID", newRecId)
		writeAdapter.Fill(dt)
		writeAdapter.Update(dt)
		writeConn.Close()
		writeConn.Dispose()
		' The BATCH row is corrected only after the job row has been given its new REC_ID.
		FixBatch()
	End Sub

	Private Sub FixBatch()
		Dim conn As New OleDbConnection
		Dim dt As New DataTable
		conn.ConnectionString = modValdavia.ValdaviaDBCS
		conn.Open()
		Dim sql As String = "UPDATE BATCH SET BATCH_NO='C170358-42300', COY_ID=17, DISPATCH_ID=23542  WHERE ID=42514"
		Dim adapter As New OleDbDataAdapter(sql, conn)
		adapter.Fill(dt)
		adapter.Update(dt)
		conn.Close()
		conn.Dispose()
		MsgBox("Job C170357 fixed.", MsgBoxStyle.Information, "C170357")
	End Sub

	Private Sub RemoveDelivery5064()
		Dim conn As New OleDbConnection
		Dim dt As New DataTable
		conn.ConnectionString = modValdavia.ValdaviaDBCS
		conn.Open()
		' The delivery row is not deleted. It is detached from its company and marked in NOTES.
		Dim sql As String = "UPDATE DISPATCHED SET COY_ID=0, NOTES='DELETED 270614 - RemoveDelivery5064' WHERE ID=5064"
		Dim adapter As New OleDbDataAdapter(sql, conn)
		adapter.Fill(dt)
		adapter.Update(dt)
		conn.Close()
		conn.Dispose()
	End Sub

	''' <summary>
	''' Counts customer invoices flagged for email. If there are any, it sets ePDFs and hands the
	''' work to EmailInvoices.exe. Otherwise it tells the user and clears ePDFs.
	''' </summary>
	Private Sub CheckInvoices2Email()
		Dim sql As String = ""
		sql = "SELECT I.REC_ID, FORMAT(I.INV_NO,'00000') AS 'INVOICE', I.INV_DATE, C.COMPANY_NAME, I.ADD_VALUE,  I.ADD_TEXT, I.GOODS_VALUE, I.PER_DESC, I.PER_VALUE, I.DISSUR, I.DISSUR_VALUE,  FORMAT(I.INV_VALUE,'0.00') AS 'VALUE', FORMAT(I.INV_VAT,'0.00') AS 'VAT', FORMAT(I.INV_TOTAL,'0.00') AS 'TOTAL', I.CSV_TRANS, I.INVOICE_TEXT, I.CURR, I.CONV,  I.CREDIT, I.TAX_CODE, I.DEPT_CODE, I.TRANS_TYPE, I.NOM_REF, I.PAYMENT_DUE, I.NOTES, C.ACC_REF, I.INV_TYPE, I.DITS, IIF(I.PRINTED=0,'NO','YES') AS 'PRINTED',  C.ACC_ADD1, C.ACC_ADD2, C.ACC_ADD3, C.ACC_TOWN, C.ACC_COUNTY, C.ACC_CODE, C.ACC_COUNTRY,  C.CREDIT_TERMS, C.ON_STOP, C.SETTINGS_STRING, C.MAIN_ADD1, C.MAIN_ADD2, C.MAIN_ADD3, C.MAIN_TOWN, C.MAIN_COUNTY, C.MAIN_CODE, C.MAIN_COUNTRY,  C.MAIN_EMAIL, C.ACCOUNTS_EMAIL  FROM INVOICES I, COMPANIES C WHERE C.COMPANY_TYPE='CUSTOMER' AND I.COY_ID=C.REC_ID "
		sql &= " AND I.EMAIL=1  "
		sql &= " ORDER BY  I.REC_ID "
		Dim conn As New OleDbConnection
		Dim dt As New DataTable
		conn.ConnectionString = modValdavia.ValdaviaDBCS
		' The connection is never opened here, so Fill opens and closes it itself.
		Dim adapter As New OleDbDataAdapter(sql, conn)
		adapter.Fill(dt)
		conn.Close()
		conn.Dispose()
		If dt.Rows.Count > 0 Then
			ePDFs = True
			Process.Start(modValdavia.LocalPath & "EmailInvoices.exe")
			Exit Sub
		End If
		MsgBox("There are no invoices ready to email.", MsgBoxStyle.Information, "Email Invoices")
		ePDFs = False
	End Sub

	Private Sub mnuEmailInv_Click(sender As Object, e As EventArgs) Handles mnuEmailInv.Click
		' A visible database status item means the training database is in use, and emailing is
		' blocked there.
		If tsmDBStatus.Visible Then
			MsgBox("Not available in training mode", MsgBoxStyle.Information, "Training Database")
			Exit Sub
		End If
		CheckInvoices2Email()
	End Sub

	Private Sub tcbReports_Click(sender As Object, e As EventArgs) Handles tcbReports.Click
	End Sub

	Private Sub tsmPE_Click(sender As Object, e As EventArgs) Handles tsmPE.Click
		If File.Exists(modValdavia.LocalPath & "ProcessEngine.exe") Then
			Process.Start(modValdavia.LocalPath & "ProcessEngine.exe")
		End If
	End Sub

	Private Sub tsmSupport_Click(sender As Object, e As EventArgs) Handles tsmSupport.Click
		Try
			Process.Start("https://www.vendor-site.example/support.html")
		Catch ex As Exception
		End Try
	End Sub

	Private Sub tsmOnlineReports_Click(sender As Object, e As EventArgs) Handles tsmOnlineReports.Click
		' Mid is 1-based, so this reads the 15th character of LoginAuth. A "0" there blocks
		' logged-in users from online reports.
		If modValdavia.Login And Mid(modValdavia.LoginAuth, 15, 1) = "0" Then
			MsgBox("You do Not have permission to run reports!" & vbCrLf & "Contact your system administrator.", MsgBoxStyle.Critical, "Access Denied")
			Exit Sub
		End If
		Try
			Process.Start("https://www.vendor-site.example/reports.php")
		Catch ex As Exception
		End Try
	End Sub

	Private Sub ReportsMenu_DropDownOpened(sender As Object, e As EventArgs) Handles ReportsMenu.DropDownOpened
		' GetLocalReports runs every time the menu opens, not just once at startup.
		GetLocalReports()
	End Sub

	Private Sub WorkFlowCapacitiesToolStripMenuItem_Click(sender As Object, e As EventArgs)
	End Sub

	Private Sub tsmWFC_Click(sender As Object, e As EventArgs) Handles tsmWFC.Click
		My.Forms.frmWorkFlow.MdiParent = Me
		My.Forms.frmWorkFlow.Show()
	End Sub

	Private Sub TsmHowTo_Click(sender As Object, e As EventArgs)
		Try
			Process.Start("http://www.vendor-site.example/howto.html")
		Catch ex As Exception
		End Try
	End Sub

	Private Sub mnuAttached_Click(sender As Object, e As EventArgs) Handles mnuAttached.Click
		' The attachment filter is cleared and any open instance is closed first. The form then
		' reopens fresh with no record selected, because a closed default instance is replaced on
		' next use.
		modValdavia.AttRecId = 0
		modValdavia.AttCode = ""
		My.Forms.frmAttachments.Close()
		My.Forms.frmAttachments.MdiParent = Me
		My.Forms.frmAttachments.Show()
	End Sub

	Private Sub ToolStripSeparator8_Click(sender As Object, e As EventArgs) Handles ToolStripSeparator8.Click
	End Sub

	Private Sub tsmPerform_Click(sender As Object, e As EventArgs) Handles tsmPerform.Click
		My.Forms.frmPerformance.MdiParent = Me
		My.Forms.frmPerformance.Show()
	End Sub

	Private Sub ReportsMenu_Click(sender As Object, e As EventArgs) Handles ReportsMenu.Click
	End Sub
End Class
