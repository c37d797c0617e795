' Prints the job cards, certificates, delivery notes and invoices listed in the form's grids, then
' marks those rows as printed in the database. Each Print routine sets shared form state
' (DocumentType, the document-kind flags, Row, Pages, ListFinish) and loads the row's details. It
' then calls PrintDocument, which attaches PrintStuff to draw the pages. GetPrinterSettings must
' run before PrintDocument, because it reads the template's tray, orientation and RecordMax that
' PrintDocument and the page counts use. After the loop, the matching Printed routine sends one
' UPDATE per grid row, and the grid is reloaded. GetFreeform loads the freeform text into txtFF
' and sets ProcOpLines from its line count.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmPrint
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Sets txtFF from the grid value or the database, then leaves ProcOpLines as the text's line
	''' count minus an allowance.
	''' </summary>
	Private Sub GetFreeform()
		Dim SubFF As String
		Dim FFText As String
		Dim CharPos As Integer
		Dim Dta As OleDb.OleDbDataAdapter
		Dim Cnn As OleDb.OleDbConnection
		Dim dtb As DataTable, varSQL As String
		Dim Allowance As Integer = 0

		' Texts longer than 250 characters are read whole from PROCESSES by ProcFFRecID, not taken
		' from FreeFormDGV.
		If Len(FreeFormDGV) > 250 Then '---new method allows large ff to be run (255 is the field max)
			Cnn = New OleDb.OleDbConnection
			Dta = New OleDb.OleDbDataAdapter
			dtb = New DataTable
			Cnn.ConnectionString = ValdaviaDBCS
			Cnn.Open()
			varSQL = "SELECT FREEFORM FROM PROCESSES WHERE REC_ID=" & ProcFFRecID
			Dta = New OleDb.OleDbDataAdapter(varSQL, Cnn)
			Dta.Fill(dtb)
			If dtb.Rows.Count > 0 Then
				txtFF.Text = dtb.Rows(0).Item(0) + ""
			Else
				txtFF.Text = ""
			End If
			Cnn.Close()
			Cnn.Dispose()
		Else
			txtFF.Text = FreeFormDGV
		End If

		FFText = txtFF.Text
		' The count starts at 1, adds 1 for non-empty text and 1 per carriage return. For example,
		' "A" & vbCrLf & "B" gives 3.
		ProcOpLines = 1
		If Len(FFText) > 0 Then
			ProcOpLines += 1
		End If
		For CharPos = 1 To Len(FFText)
			SubFF = Mid(FFText, CharPos, 1)
			If SubFF = vbCr Then
				ProcOpLines += 1
			End If
		Next

		' Select Case takes the first matching Case, so 6 gets 0, 7 gets 2, 14 gets 3 and 15 gets
		' 5. For example, 10 lines become 10 - 3 = 7.
		Select Case ProcOpLines
			Case 0 To 6
				Allowance = 0
			Case 6 To 7
				Allowance = 2
			Case 7 To 14
				Allowance = 3
			Case Is >= 14
				Allowance = 5
		End Select
		ProcOpLines -= Allowance
	End Sub

	Private Sub PrintJobcards()

		DocumentType = OutPutFile(2)
		Jobcards = True
		Certificates = False
		DeliveryNotes = False
		Invoices = False
		EmailInvoices = False

		For r = 0 To dgvJobs.Rows.Count - 1
			Row = r
			GetJobTreatments()
			' Set the document type for the template. Then call PrintDocument which will set up for a normal print.
			DocumentType = OutPutFile(2)
			GetPrinterSettings()
			PrintDocument()
			' Any exception from the second card (template 13, printed only when PrintJC2 is set)
			' is swallowed, so the loop goes on to the next job.
			Try
				If PrintJC2 = True Then
					DocumentType = OutPutFile(13)
					GetPrinterSettings()
					PrintDocument()
				End If
			Catch ex As Exception
			End Try
		Next

		' Marks every job in the grid, after all of them have been sent to print.
		JobcardsPrinted()
		GetJobs()   'These seem to be clearing so lets have them back please

	End Sub

	Private Sub JobcardsPrinted()
		Dim q As String
		Dim Dta As OleDb.OleDbDataAdapter
		Dim Cnn As OleDb.OleDbConnection
		Dim dtb As DataTable

		' OleDb fills the ? placeholder by position from the one parameter added, not by the name
		' "ID".
		q = "UPDATE JOBS SET PRINTED=1 WHERE PRINTED=0 AND ID=?"
		Cnn = New OleDb.OleDbConnection
		Dta = New OleDb.OleDbDataAdapter
		dtb = New DataTable
		Cnn.ConnectionString = ValdaviaDBCS
		' Only the rows in the grid, the ones just handled, are marked. Fill runs the UPDATE
		' statement. The table it returns is empty, so the Update call has no rows to send.
		For r = 0 To dgvJobs.Rows.Count - 1
			Dta = New OleDb.OleDbDataAdapter(q, Cnn)
			Dta.SelectCommand.Parameters.AddWithValue("ID", dgvJobs.Rows(r).Cells(0).Value)
			Dta.Fill(dtb)
			Dta.Update(dtb)
		Next
		Cnn.Close()
		Cnn.Dispose()

	End Sub

	Private Sub PrintCertificates()
		Dim R As Integer

		DocumentType = OutPutFile(5)
		GetPrinterSettings()
		ListFinish = RecordMax
		Jobcards = False
		Certificates = True
		DeliveryNotes = False
		EmailInvoices = False
		Invoices = False

		For R = 0 To dgvCertificates.Rows.Count - 1
			Row = R
			GetBatches()
			If dgvBatches.Rows.Count > 0 Then
				' Rounds the page count up. With RecordMax 12, 25 rows give 2.08 + 0.999 = 3
				' pages, while 24 rows give exactly 2.
				Pages = Int((dgvBatches.Rows.Count / RecordMax) + 0.999)
			Else
				Pages = 1
			End If
			PrintDocument()

			' A value of 1 prints a second copy straight after the first.
			If DefaultPrint2CofCs = 1 Then
				PrintDocument()
			End If

			' Restores ListFinish to the first page's limit before the next certificate.
			ListFinish = RecordMax
		Next

		CertificatesPrinted()
		GetCertificates()   'These seem to be clearing so lets have them back please

	End Sub

	Private Sub CertificatesPrinted()
		Dim q As String
		Dim Dta As OleDb.OleDbDataAdapter
		Dim Cnn As OleDb.OleDbConnection
		Dim dtb As DataTable

		q = "UPDATE CERTIFICATES SET PRINTED=1 WHERE PRINTED=0 AND CERT_ID=?"
		Cnn = New OleDb.OleDbConnection
		Dta = New OleDb.OleDbDataAdapter
		dtb = New DataTable
		Cnn.ConnectionString = ValdaviaDBCS
		For r = 0 To dgvCertificates.Rows.Count - 1
			Dta = New OleDb.OleDbDataAdapter(q, Cnn)
			' Val turns the cell into a number before it is bound to CERT_ID.
			Dta.SelectCommand.Parameters.AddWithValue("CERT_ID", Val(dgvCertificates.Rows(r).Cells(0).Value))
			Dta.Fill(dtb)
			Dta.Update(dtb)
		Next
		Cnn.Close()
		Cnn.Dispose()

	End Sub


	Private Sub PrintDeliveryNotes()
		Dim R As Integer, c As Int16

		DocumentType = OutPutFile(4)
		GetPrinterSettings()
		ListFinish = RecordMax
		Jobcards = False
		Certificates = False
		DeliveryNotes = True
		EmailInvoices = False
		Invoices = False

		' The copy loop is outermost, so the whole set of notes prints once, then again when
		' DefaultPrint2DeliveryNotes is 1.
		For c = 1 To 1 + DefaultPrint2DeliveryNotes
			ListFinish = RecordMax
			For R = 0 To dgvDispatched.Rows.Count - 1
				Row = R
				GetBatches()
				If dgvBatches.Rows.Count > 0 Then
					Pages = Int((dgvBatches.Rows.Count / RecordMax) + 0.999)
				Else
					Pages = 1
				End If
				PrintDocument()
				ListFinish = RecordMax
			Next
		Next

		DeliveryNotesPrinted()
		GetDeliveryNotes()		'These seem to be clearing so lets have them back please

	End Sub

	Private Sub DeliveryNotesPrinted()
		Dim q As String
		Dim Dta As OleDb.OleDbDataAdapter
		Dim Cnn As OleDb.OleDbConnection
		Dim dtb As DataTable

		q = "UPDATE DISPATCHED SET PRINTED=1 WHERE PRINTED=0 AND REC_ID=?"
		Cnn = New OleDb.OleDbConnection
		Dta = New OleDb.OleDbDataAdapter
		dtb = New DataTable
		Cnn.ConnectionString = ValdaviaDBCS
		For r = 0 To dgvDispatched.Rows.Count - 1
			Dta = New OleDb.OleDbDataAdapter(q, Cnn)
			Dta.SelectCommand.Parameters.AddWithValue("REC_ID", dgvDispatched.Rows(r).Cells(0).Value)
			Dta.Fill(dtb)
			Dta.Update(dtb)
		Next
		Cnn.Close()
		Cnn.Dispose()
	End Sub

	Private Sub PrintInvoices()
		Dim R As Integer

		DocumentType = OutPutFile(8)
		GetPrinterSettings()
		ListFinish = RecordMax
		Jobcards = False
		Certificates = False
		DeliveryNotes = False
		EmailInvoices = False
		Invoices = True


		For R = 0 To dgvInvoices.Rows.Count - 1
			Row = R

			GetInvoicedItems()
			If dgvInvoiceItems.Rows.Count > 0 Then
				Pages = Int((dgvInvoiceItems.Rows.Count / RecordMax) + 0.999)
			Else
				Pages = 1
			End If
			PrintDocument()
			' As with certificates, a value of 1 prints each invoice twice in a row.
			If DefaultPrint2Invoices = 1 Then
				PrintDocument()
			End If
			ListFinish = RecordMax
		Next

		InvoicesPrinted()
		GetInvoices()   'These seem to be clearing so lets have them back please

	End Sub

	Private Sub InvoicesPrinted()
		Dim q As String
		Dim Dta As OleDb.OleDbDataAdapter
		Dim Cnn As OleDb.OleDbConnection
		Dim dtb As DataTable

		q = "UPDATE INVOICES SET PRINTED=1 WHERE PRINTED=0 AND REC_ID=?"
		Cnn = New OleDb.OleDbConnection
		Dta = New OleDb.OleDbDataAdapter
		dtb = New DataTable
		Cnn.ConnectionString = ValdaviaDBCS
		For r = 0 To dgvInvoices.Rows.Count - 1
			Dta = New OleDb.OleDbDataAdapter(q, Cnn)
			Dta.SelectCommand.Parameters.AddWithValue("REC_ID", dgvInvoices.Rows(r).Cells(0).Value)
			Dta.Fill(dtb)
			Dta.Update(dtb)
		Next
		Cnn.Close()
		Cnn.Dispose()

	End Sub

	Private Sub InvoicesEmailed()
		Dim q As String
		Dim Dta As OleDb.OleDbDataAdapter
		Dim Cnn As OleDb.OleDbConnection
		Dim dtb As DataTable

		' Moves only rows at PRINTED=10 to 11, and only for the invoices in dgvEmails; rows at any
		' other value are left unchanged.
		q = "UPDATE INVOICES SET PRINTED=11 WHERE PRINTED=10 AND REC_ID=?"
		Cnn = New OleDb.OleDbConnection
		Dta = New OleDb.OleDbDataAdapter
		dtb = New DataTable
		Cnn.ConnectionString = ValdaviaDBCS
		For r = 0 To dgvEmails.Rows.Count - 1
			Dta = New OleDb.OleDbDataAdapter(q, Cnn)
			Dta.SelectCommand.Parameters.AddWithValue("REC_ID", dgvEmails.Rows(r).Cells(0).Value)
			Dta.Fill(dtb)
			Dta.Update(dtb)
		Next
		Cnn.Close()
		Cnn.Dispose()

	End Sub

	Private Sub GetPrinterSettings()
		Dim TR As StreamReader
		Dim varLine As String
		Dim StartPos As Integer

		' Tray and RecordMax are reset on each call, but PageOrientation is not. A template with
		' no orientation line therefore keeps the previous one.
		RecordMax = 12
		PrinterTray = ""
		varLine = ""
		Dim pd As New System.Drawing.Printing.PrintDocument
		TR = New StreamReader(DPXOutputPath & DocumentType)

		' The template is read up to a line that says ENDF, in any case, or to its end.
		While UCase(varLine) <> "ENDF"
			varLine = TR.ReadLine
			If varLine Is Nothing Then Exit While
			' For a PRIN line containing TRAY, the text after "{" (up to 50 characters, with "}"
			' removed) becomes the tray. For example, "PRINTER TRAY {Tray 2}" gives "Tray 2". The
			' orientation checks below then see only that extracted text.
			If Mid(UCase(varLine), 1, 4) = "PRIN" Then
				If InStr(UCase(varLine), "TRAY") Then
					StartPos = InStr(varLine, "{")
					varLine = Mid(varLine, (StartPos + 1), 50)
					varLine = Replace(varLine, "}", "")
					PrinterTray = varLine
				End If

				If InStr(UCase(varLine), "LANDSCAPE") Then
					PageOrientation = "Landscape"
				End If

				If InStr(UCase(varLine), "PORTRAIT") Then
					PageOrientation = "Portrait"
				End If
			End If

			' A RECO line gives the lines per page from the parentheses. For example, "RECORDS
			' (20)" gives 20, and non-numeric text gives 0.
			If Mid(UCase(varLine), 1, 4) = "RECO" Then
				StartPos = InStr(varLine, "(")
				varLine = Mid(varLine, (StartPos + 1), 20)
				varLine = Replace(varLine, ")", "")
				RecordMax = Val(varLine)
			End If

		End While

		' An empty or "<Default>" printer resolves to the system default printer's name.
		If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
			CurrentPrinter = pd.PrinterSettings.PrinterName
		End If

		pd.PrinterSettings.PrinterName = CurrentPrinter

		mdiValdavia.tssPrinter.Text = "Max. " & RecordMax & " lines per (" & PageOrientation & ") page on printer: - " & pd.PrinterSettings.PrinterName
		CurrentPrinter = pd.PrinterSettings.PrinterName
		If PrinterTray <> "" Then
			mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
		End If

		TR.Close()
		TR.Dispose()
	End Sub

	Private Sub PrintDocument()
		Dim printerSetting As PrinterSettings

		' Only job cards recompute Pages here; the other kinds set it before calling.
		If Jobcards Then GetPages()
		' Page and ListStart restart at 1 so each document begins from its first page and list
		' entry.
		Page = 1
		ListStart = 1

		GetDocPrinter()

		Dim PrintDoc As New System.Drawing.Printing.PrintDocument

		With PrintDoc
			If UCase(PageOrientation) = "LANDSCAPE" Then
				.DefaultPageSettings.Landscape = True
			Else
				.DefaultPageSettings.Landscape = False
			End If
		End With

		AddHandler PrintDoc.PrintPage, AddressOf PrintStuff
		If PrinterTray <> "" Then
			printerSetting = New PrinterSettings
			If CurrentPrinter <> "" And CurrentPrinter <> "<Default>" Then printerSetting.PrinterName = CurrentPrinter
			' The tray is chosen by an exact SourceName match. With no match, the default paper
			' source stays.
			For Each ps As System.Drawing.Printing.PaperSource In printerSetting.PaperSources   'iterate through the paper sources of this Printer Object
				If ps.SourceName = PrinterTray Then
					PrintDoc.DefaultPageSettings.PaperSource = ps
				End If
			Next ' sets the printer to the tray.
		End If

		' Set the printer or use the system as default
		If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then
			CurrentPrinter = PrintDoc.PrinterSettings.PrinterName
		End If

		PrintDoc.PrinterSettings.PrinterName = CurrentPrinter

		'Printing processes here.
		PrintDoc.PrintController = New MonoPrintController
		' Print raises PrintPage, handled by PrintStuff, for each page until that handler reports
		' no more pages.
		PrintDoc.Print()
		Printed = True

	End Sub

	''' <summary>
	''' Looks up the printer for DocumentType in Printer.inf, whose lines look like "TYPE=Printer
	''' name".
	''' </summary>
	Private Sub GetDocPrinter()
		Dim TR As StreamReader
		Dim varLine As String
		Dim StartPos As Int16
		Dim varDocType As String
		Dim varDocPrinter As String

		Try
			TR = New StreamReader(LocalPath & "Output\Printer.inf")
			varLine = ""
			varDocType = ""
			varDocPrinter = ""
			StartPos = 0
			While UCase(varLine) <> "END"
				varLine = TR.ReadLine
				If varLine Is Nothing Then Exit While
				StartPos = InStr(varLine, "=")
				varDocType = ""
				varDocPrinter = ""
				If StartPos > 0 Then
					varDocType = Mid(varLine, 1, (StartPos - 1))
					varDocPrinter = Mid(varLine, (StartPos + 1), 100)
				End If
				' A type matches when it plus ".DXOF" equals DocumentType, ignoring case. For
				' example, "INVOICE=Office Laser" matches "invoice.dxof". The last match before
				' END wins, and no match leaves CurrentPrinter as it was.
				If UCase(DocumentType) = UCase(varDocType) & ".DXOF" Then 'Current document type
					CurrentPrinter = varDocPrinter
				End If
			End While

			' These two markers mean the user picks the printer in the print dialog.
			If CurrentPrinter = "<Printer Dialog>" Or CurrentPrinter = "<Select>" Then
				pdgPrint.ShowDialog()
				CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
			End If

			TR.Close()
			TR.Dispose()
		Catch ex As Exception
			pdgPrint.ShowDialog()
			CurrentPrinter = pdgPrint.PrinterSettings.PrinterName
		End Try
	End Sub

End Class
