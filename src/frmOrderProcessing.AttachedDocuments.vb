' Runs the attached-documents panel of the order form and switches the form into book-out mode. A
' user picks a file under ServerPath; its name and sub-folder go into txtDocument and
' txtDocumentPath. btnAddUpdateDocument then writes a REFERENCE_TABLE row, as an INSERT when
' DocumentID is 0 and an UPDATE otherwise. DocumentSelected sets DocumentID and refills the same
' controls from a stored row, and ResetDocuments returns everything to the "Add" state. Each
' database call builds its own OleDb connection from ValdaviaDBCS and runs its statement through a
' data adapter's Fill, sharing the form-level SQL string.
Imports System.Data.OleDb

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

	Private Sub btnAttachNewDocument_Click(sender As System.Object, e As System.EventArgs) Handles btnAttachNewDocument.Click
		' ResetDocuments sets DocumentID to 0, so the later save takes the INSERT branch instead
		' of overwriting whichever row was selected before.
		ResetDocuments()

		' ServerPath ends with "\"; the dialog gives the file name with this system's separator ("/" under Mono).
		Dim Server As String = ServerPath.Replace("\"c, IO.Path.DirectorySeparatorChar)
		filAttachedDocuments.InitialDirectory = Server
		' A cancelled dialog keeps the name it was given, so it starts with none.
		filAttachedDocuments.FileName = ""
		filAttachedDocuments.ShowDialog()
		If filAttachedDocuments.FileName <> "" Then   '  Check file name
			' InStr gives 0 when Server does not occur, so the chosen path only has to contain the
			' server folder somewhere, not necessarily at its start.
			If InStr(filAttachedDocuments.FileName, Server) = 0 Then
				MsgBox("The attcehed document file path must include '" & ServerPath & "'", vbExclamation, "Attached Documents")
				Exit Sub
			End If
			Dim FileToOpen As String = ""
			Dim filename As String = ""

			FileToOpen = filAttachedDocuments.FileName


			' A file name with an apostrophe is refused before any control is filled, so the panel
			' stays as ResetDocuments left it.
			If InStr(FileToOpen, "'") <> 0 Then
				MsgBox("This file name contains a charactor (') that is not compatible with the database system." & vbCrLf & "Either rename the file or select another file", MsgBoxStyle.Exclamation, "Document File")
				FileToOpen = ""
				Exit Sub
			End If

			Dim FilePathLen As Int16 = 0
			FilePathLen = Len(FileToOpen)
			Dim LenCount As Integer = 0
			Dim Started As Int16 = 0
			' Scans back from the end for the last path separator ("\" on Windows); Started is the position just after
			' it. Example: "S:\Docs\a.pdf" has length 13 and its last "\" at 8, so Started is 9
			' and filename is Mid(..., 9, 5), which is "a.pdf".
			For LenCount = FilePathLen To 1 Step -1
				If Mid(FileToOpen, LenCount, 1) = IO.Path.DirectorySeparatorChar And Started = 0 Then
					Started = LenCount + 1
					Exit For
				End If
			Next
			filename = Mid(FileToOpen, Started, FilePathLen + 1 - Started)

			txtDocument.Text = filename

			' The 50-character limit applies to the bare file name. On failure explorer opens on
			' the folder found by removing the name from the full path; for example
			' "S:\Docs\a.pdf" gives "S:\Docs\".
			If Len(txtDocument.Text) > 50 Then
				MsgBox("The filename is too big. Please rename the file to less than 50 characters including file type (.pdf etc.)", MsgBoxStyle.Exclamation, "Attachment")
				txtDocument.Text = ""
				Process.Start("explorer.exe", "/," & Replace(filAttachedDocuments.FileName, filename, ""))    ' Open explorer window
				Exit Sub
			End If

			' Keeps only the part between the server folder and the file name. With Server "S:\"
			' and "S:\Docs\a.pdf", the first Replace gives "Docs\a.pdf" and the second gives
			' "Docs\". DocumentSelected later joins ServerPath, this path and the name again.
			txtDocumentPath.Text = Replace(FileToOpen, Server, "")
			txtDocumentPath.Text = Replace(txtDocumentPath.Text, filename, "")


			pnlAttachedDocuments.Visible = True
			btnAddUpdateDocument.Text = "Add"

			Try
				' Image.FromFile throws OutOfMemoryException when the file is not a format it can
				' read. This throwaway load tests the file before any photo checkbox is enabled.
				Image.FromFile(FileToOpen).Dispose()
				chkMainPhoto.Enabled = True
				chkJigging.Enabled = True
				chkPacking.Enabled = True
				chkPic2.Enabled = True
				chkPic3.Enabled = True
				' The old image is disposed only after the new one is assigned, so the picture box
				' never shows a disposed image.
				Dim oldPic As Image = picJimg.Image
				picJimg.Image = Image.FromFile(FileToOpen)
				If oldPic IsNot Nothing Then oldPic.Dispose()
				picJimg.Visible = True


			Catch ex As OutOfMemoryException
				' A file that is not an image cannot be a job picture, so every picture checkbox
				' is cleared and the save then stores JIMG 0.
				chkMainPhoto.Enabled = False
				chkJigging.Enabled = False
				chkPacking.Enabled = False
				chkMainPhoto.Checked = False
				chkJigging.Checked = False
				chkPacking.Checked = False
				chkPic2.Enabled = False
				chkPic3.Enabled = False
				chkPic2.Checked = False
				chkPic3.Checked = False

				If picJimg.Image IsNot Nothing Then picJimg.Image.Dispose()
				picJimg.Image = Nothing
				picJimg.Visible = False
			End Try

		End If

	End Sub

	''' <summary>
	''' Unlike attaching a new document, this does not call ResetDocuments, so DocumentID keeps the
	''' selected row and the next save updates that row with the new file.
	''' </summary>
	Private Sub btnChangeDocument_Click(sender As Object, e As EventArgs) Handles btnChangeDocument.Click
		' ServerPath ends with "\"; the dialog gives the file name with this system's separator ("/" under Mono).
		Dim Server As String = ServerPath.Replace("\"c, IO.Path.DirectorySeparatorChar)
		filAttachedDocuments.InitialDirectory = Server
		' A cancelled dialog keeps the name it was given, so it starts with none.
		filAttachedDocuments.FileName = ""
		filAttachedDocuments.ShowDialog()
		If filAttachedDocuments.FileName <> "" Then   '  Check file name
			If InStr(filAttachedDocuments.FileName, Server) = 0 Then
				MsgBox("The attcehed document file path must include '" & ServerPath & "'", vbExclamation, "Attached Documents")
				Exit Sub
			End If
			Dim FileToOpen As String = ""
			Dim filename As String = ""

			FileToOpen = filAttachedDocuments.FileName


			If InStr(FileToOpen, "'") <> 0 Then
				MsgBox("This file name contains a charactor (') that is not compatible with the database system." & vbCrLf & "Either rename the file or select another file", MsgBoxStyle.Exclamation, "Document File")
				FileToOpen = ""
				Exit Sub
			End If

			Dim FilePathLen As Int16 = 0
			FilePathLen = Len(FileToOpen)
			Dim LenCount As Integer = 0
			Dim Started As Int16 = 0
			For LenCount = FilePathLen To 1 Step -1
				If Mid(FileToOpen, LenCount, 1) = IO.Path.DirectorySeparatorChar And Started = 0 Then
					Started = LenCount + 1
					Exit For
				End If
			Next
			filename = Mid(FileToOpen, Started, FilePathLen + 1 - Started)

			' Here the length is checked before txtDocument is filled, so a rejected name never
			' appears in the box.
			If Len(filename) > 50 Then
				MsgBox("The filename is too big. Please rename the file to less than 50 characters including file type (.pdf etc.)", MsgBoxStyle.Exclamation, "Attachment")
				txtDocument.Text = ""
				Process.Start("explorer.exe", "/," & Replace(filAttachedDocuments.FileName, filename, ""))    ' Open explorer window
				Exit Sub
			End If

			txtDocument.Text = filename

			txtDocumentPath.Text = Replace(FileToOpen, Server, "")
			txtDocumentPath.Text = Replace(txtDocumentPath.Text, filename, "")

			pnlAttachedDocuments.Visible = True

			Try
				Image.FromFile(FileToOpen).Dispose()
				chkMainPhoto.Enabled = True
				chkJigging.Enabled = True
				chkPacking.Enabled = True
				Dim oldPic As Image = picJimg.Image
				picJimg.Image = Image.FromFile(FileToOpen)
				If oldPic IsNot Nothing Then oldPic.Dispose()
				picJimg.Visible = True
			Catch ex As OutOfMemoryException
				chkMainPhoto.Enabled = False
				chkMainPhoto.Checked = False
				chkJigging.Checked = False
				chkPacking.Checked = False
				chkJigging.Enabled = False
				chkPacking.Enabled = False
				chkPic2.Checked = False
				chkPic3.Checked = False
				If picJimg.Image IsNot Nothing Then picJimg.Image.Dispose()
				picJimg.Image = Nothing
				picJimg.Visible = False
			End Try

		End If

	End Sub

	''' <summary>
	''' Only opens the panel; the fields were already filled by DocumentSelected, and a nonzero
	''' DocumentID makes the save an UPDATE.
	''' </summary>
	Private Sub btnEditDocument_Click(sender As Object, e As EventArgs) Handles btnEditDocument.Click
		pnlAttachedDocuments.Visible = True
		btnAddUpdateDocument.Text = "Update"
	End Sub
	Private Sub btnDeleteDocument_Click(sender As Object, e As EventArgs) Handles btnDeleteDocument.Click
		' Nothing is deleted until DocumentSelected has set DocumentID from a grid row.
		If DocumentID = 0 Then Exit Sub

		Dim result = MsgBox("Are you sure you want to delete this document?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attached Document")
		If result = vbNo Then Exit Sub
		SQL = "DELETE FROM REFERENCE_TABLE WHERE ID=" & DocumentID
		Dim DatConn As New OleDbConnection
		Dim DatAdapter As New OleDbDataAdapter
		Dim DatTable As New DataTable
		DatConn.ConnectionString = ValdaviaDBCS
		DatConn.Open()
		DatAdapter = New OleDbDataAdapter(SQL, DatConn)
		' Fill executes the DELETE as the adapter's select command. The table stays empty, so
		' Update has no rows to write.
		DatAdapter.Fill(DatTable)
		DatAdapter.Update(DatTable)
		DatConn.Close()
		DatConn.Dispose()
		' Clears the selection state before GetAttachedDocuments reloads the list.
		ResetDocuments()
		GetAttachedDocuments()
	End Sub

	Private Sub DocumentSelected()
		If dgvAttachedDocuments.Rows.Count = 0 Then Exit Sub
		If dgvAttachedDocuments.CurrentRow.Cells.Item(0).Value Is DBNull.Value Then Exit Sub

		' The first grid cell holds the REFERENCE_TABLE ID, which the delete, edit and update
		' actions all use afterwards.
		DocumentID = CLng(dgvAttachedDocuments.CurrentRow.Cells.Item(0).Value)
		btnDeleteDocument.Enabled = True
		btnEditDocument.Enabled = True
		btnOpenDocument.Enabled = True
		btnChangeDocument.Enabled = True
		btnAddUpdateDocument.Text = "Update"

		SQL = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES, PART_ID, JOB_ID, JIMG, REC_ID FROM REFERENCE_TABLE " &
			  " WHERE REF_TYPE='DOCUMENT' AND ID=" & DocumentID
		Dim DatConn As New OleDbConnection
		Dim DatAdapter As New OleDbDataAdapter
		Dim DatTable As New DataTable
		DatConn.ConnectionString = ValdaviaDBCS
		DatConn.Open()
		DatAdapter = New OleDbDataAdapter(SQL, DatConn)
		DatAdapter.Fill(DatTable)
		txtDocumentPath.Text = DatTable.Rows(0)(1) + ""
		txtDocument.Text = DatTable.Rows(0)(2) + ""

		cboDocumentType.Text = DatTable.Rows(0)(3) + ""
		txtDocumentNotes.Text = DatTable.Rows(0)(4) + ""

		' The link checks run PART_ID, then JOB_ID, then REC_ID. If more than one is positive, the
		' later check wins, so an order link overrides a job link, which overrides a part link.
		If DatTable.Rows(0)(5) > 0 Then
			radAttJob.Checked = False
			radAttPart.Checked = True
			radPO.Checked = False
		End If
		If DatTable.Rows(0)(6) > 0 Then
			radAttPart.Checked = False
			radAttJob.Checked = True
			radPO.Checked = False
		End If
		If DatTable.Rows(0)(8) > 0 Then
			radAttPart.Checked = False
			radAttJob.Checked = False
			radPO.Checked = True
		End If

		' JIMG codes 1 to 5 map to main photo, picture 2, picture 3, jigging and packing, the same
		' codes btnAddUpdateDocument writes. Any other value leaves all five unchecked.
		If DatTable.Rows(0)(7) = 1 Then chkMainPhoto.Checked = True Else chkMainPhoto.Checked = False
		If DatTable.Rows(0)(7) = 2 Then chkPic2.Checked = True Else chkPic2.Checked = False
		If DatTable.Rows(0)(7) = 3 Then chkPic3.Checked = True Else chkPic3.Checked = False

		If DatTable.Rows(0)(7) = 4 Then chkJigging.Checked = True Else chkJigging.Checked = False
		If DatTable.Rows(0)(7) = 5 Then chkPacking.Checked = True Else chkPacking.Checked = False


		Dim FilePath As String = txtDocumentPath.Text
		Dim FileName As String = txtDocument.Text

		' Makes exactly one "\" sit between ServerPath and the stored path. It drops a leading "\"
		' from the path when both have one, or appends "\" to ServerPath itself when neither has
		' one. For example, "S:\Docs" with "Sub\" becomes "S:\Docs\Sub\" followed by the name.
		If Mid(ServerPath, Len(ServerPath), 1) = "\" And Mid(FilePath, 1, 1) = "\" Then FilePath = Mid(FilePath, 2, Len(FilePath))
		If Mid(ServerPath, Len(ServerPath), 1) <> "\" And Mid(FilePath, 1, 1) <> "\" Then ServerPath = ServerPath & "\"

		Try
			DocumentToOpen = ServerPath & FilePath & FileName

		Catch ex As Exception
		End Try

		' The match is case-insensitive and anywhere in the path, so ".docx" files also enable
		' printing.
		If InStr(UCase(DocumentToOpen), ".DOC") <> 0 Then btnPrintDocument.Enabled = True Else btnPrintDocument.Enabled = False

		DatConn.Close()
		DatConn.Dispose()

		Try
			' This catch takes any exception, so a missing file is shown the same way as a
			' non-image one: no picture and disabled checkboxes.
			Image.FromFile(DocumentToOpen).Dispose()
			chkMainPhoto.Enabled = True
			chkJigging.Enabled = True
			chkPacking.Enabled = True
			chkPic2.Enabled = True
			chkPic3.Enabled = True
			Dim oldPic As Image = picJimg.Image
			picJimg.Image = Image.FromFile(DocumentToOpen)
			If oldPic IsNot Nothing Then oldPic.Dispose()
			picJimg.Visible = True
		Catch ex As Exception
			chkMainPhoto.Enabled = False
			chkMainPhoto.Checked = False
			chkJigging.Checked = False
			chkPacking.Checked = False
			chkJigging.Enabled = False
			chkPacking.Enabled = False
			chkPic2.Enabled = False
			chkPic3.Enabled = False

			chkPic2.Checked = False
			chkPic3.Checked = False

			If picJimg.Image IsNot Nothing Then picJimg.Image.Dispose()
			picJimg.Image = Nothing
			picJimg.Visible = False
		End Try

	End Sub

	''' <summary>
	''' Returns the panel to its "Add" state: only attaching is enabled, DocumentID is 0, and every
	''' field, picture flag and picture-name box is empty.
	''' </summary>
	Private Sub ResetDocuments()
		btnAttachNewDocument.Enabled = True
		btnPrintDocument.Enabled = False
		btnEditDocument.Enabled = False
		btnDeleteDocument.Enabled = False
		btnOpenDocument.Enabled = False
		btnChangeDocument.Enabled = False
		DocumentID = 0
		cboDocumentType.Text = ""
		txtDocument.Text = ""
		txtDocumentNotes.Text = ""

		txtDocumentPath.Text = ""
		btnAddUpdateDocument.Text = "Add"
		chkJigging.Checked = False
		chkPacking.Checked = False
		chkMainPhoto.Checked = False
		chkPic2.Checked = False
		chkPic3.Checked = False
		picJimg.Visible = False

		txtPic2Img.Text = ""
		txtPic3Img.Text = ""
		txtImgJig.Text = ""
		txtImgPack.Text = ""
	End Sub
	Private Sub btnAddUpdateDocument_Click(sender As Object, e As EventArgs) Handles btnAddUpdateDocument.Click

		' Each link choice asks for confirmation first; answering No leaves the record and the
		' form unchanged.
		If radAttPart.Checked = True Then
			Dim Result = MsgBox("You are about to attach this document to part " & txtPart.Text & ". This attachment will be available for all jobs for this part. Are you sure this is the intent?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attach to Part Record")
			If Result = MsgBoxResult.No Then Exit Sub
		End If

		If radAttJob.Checked = True Then
			Dim Result = MsgBox("You are about to attach this document to this job: " & txtJobNo.Text & ". This attachment will only be available for this job. Are you sure this is the intent?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attach to Job Record " & txtJobNo.Text)
			If Result = MsgBoxResult.No Then Exit Sub
		End If


		If radPO.Checked = True Then
			Dim Result = MsgBox("You are about to attach this document to customer order: " & txtOrderNo.Text & ". This attachment will be available for all jobs on this order. Are you sure this is the intent?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attach to Order Record " & txtJobNo.Text)
			If Result = MsgBoxResult.No Then Exit Sub
		End If


		' When several boxes are checked, the last test wins, so the highest code is saved.
		' ClearJimg runs first so that other documents of the same part or job give up that
		' picture slot.
		Dim Img As Int16 = 0
		If chkMainPhoto.Checked = True Then
			ClearJimg()
			Img = 1
		End If
		If chkPic2.Checked = True Then
			ClearJimg()
			Img = 2
		End If
		If chkPic3.Checked = True Then
			ClearJimg()
			Img = 3
		End If
		If chkJigging.Checked = True Then
			ClearJimg()
			Img = 4
		End If
		If chkPacking.Checked = True Then
			ClearJimg()
			Img = 5
		End If

		' DocumentID 0 means nothing is selected, so a new row is inserted; otherwise the selected
		' row is rewritten.
		If DocumentID = 0 Then
			If radAttPart.Checked = True Then
				' The four ? marks are positional OleDb parameters for REF_FILE, REF_PATH,
				' DOC_TYPE and NOTES. The IDs and JIMG are joined into the text directly.
				SQL = "INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, NOTES, PART_ID, JOB_ID, JIMG, ATTCODE) " &
				" VALUES ('DOCUMENT', ?, ?, " &
				"?, ?" &
				", " & PartRecID & ", " & "0" & ", " & Img & ", 'PART')"
			End If
			If radAttJob.Checked = True Then
				' When JobRecID is still 0, AddEditBookIn is called with AttJobDoc set before the
				' SQL text is built. The statement takes the value JobRecID has after that call.
				If JobRecID = 0 Then
					AttJobDoc = True
					AddEditBookIn()
					btnDeleteJob.Enabled = True
				End If
				SQL = "INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, NOTES, PART_ID, JOB_ID, JIMG, ATTCODE) " &
				" VALUES ('DOCUMENT', ?, ?, " &
				"?, ?" &
				", " & "0" & ", " & JobRecID & ", " & Img & ", 'JOB')"
			End If

			If radPO.Checked = True Then
				If JobRecID = 0 Then
					AttJobDoc = True
					AddEditBookIn()
					btnDeleteJob.Enabled = True
				End If
				SQL = "INSERT INTO REFERENCE_TABLE (REF_TYPE, REF_FILE, REF_PATH, DOC_TYPE, NOTES, PART_ID, REC_ID, JIMG, ATTCODE) " &
				" VALUES ('DOCUMENT', ?, ?, " &
				"?, ?" &
				", " & "0" & ", " & OrderID & ", " & Img & ", 'ORDER')"
			End If


		Else
			If radAttPart.Checked = True Then
				' Each UPDATE sets the two unused link columns to 0, so a row stays linked to only
				' one of part, job or order.
				SQL = "UPDATE REFERENCE_TABLE " & "SET REF_FILE=?, REF_PATH=?, DOC_TYPE=?," &
					  " NOTES=?, JOB_ID=0, REC_ID=0, PART_ID=" & PartRecID & ", JIMG=" & Img & ", ATTCODE='PART'" &
					  " WHERE ID=" & DocumentID
			End If
			If radAttJob.Checked = True Then
				SQL = "UPDATE REFERENCE_TABLE " & "SET REF_FILE=?, REF_PATH=?, DOC_TYPE=?," &
					  " NOTES=?, PART_ID=0, REC_ID=0, JOB_ID=" & JobRecID & ", JIMG=" & Img & ", ATTCODE='JOB'" &
					  " WHERE ID=" & DocumentID
			End If
			If radPO.Checked = True Then
				SQL = "UPDATE REFERENCE_TABLE " & "SET REF_FILE=?, REF_PATH=?, DOC_TYPE=?," &
					  " NOTES=?, PART_ID=0, JOB_ID=0, JIMG=" & Img & ", REC_ID=" & OrderID & ", ATTCODE='ORDER'" &
					  " WHERE ID=" & DocumentID
			End If

		End If

		Dim DatConn As New OleDbConnection
		Dim DatAdapter As New OleDbDataAdapter
		Dim DatTable As New DataTable
		DatConn.ConnectionString = ValdaviaDBCS
		DatConn.Open()
		DatAdapter = New OleDbDataAdapter(SQL, DatConn)
		' OleDb binds parameters by position, not by name, so these four calls must keep the same
		' order as the ? marks in every statement above.
		DatAdapter.SelectCommand.Parameters.AddWithValue("@REF_FILE", txtDocument.Text)
		DatAdapter.SelectCommand.Parameters.AddWithValue("@REF_PATH", txtDocumentPath.Text)
		DatAdapter.SelectCommand.Parameters.AddWithValue("@DOC_TYPE", cboDocumentType.Text)
		DatAdapter.SelectCommand.Parameters.AddWithValue("@NOTES", txtDocumentNotes.Text)
		' Fill runs the INSERT or UPDATE; no rows come back for Update to write.
		DatAdapter.Fill(DatTable)
		DatAdapter.Update(DatTable)
		DatConn.Close()
		DatConn.Dispose()

		btnAddUpdateDocument.Text = "Add"

		ResetDocuments()
		GetAttachedDocuments()
		pnlAttachedDocuments.Visible = False
	End Sub

	''' <summary>
	''' Works out the same slot code as the save, taking the highest checked box, and removes it
	''' from other documents of the current part or job.
	''' </summary>
	Private Sub ClearJimg()
		Dim Img As Int16 = 0
		If chkMainPhoto.Checked = True Then
			Img = 1
		End If
		If chkPic2.Checked = True Then
			Img = 2
		End If
		If chkPic3.Checked = True Then
			Img = 3
		End If
		If chkJigging.Checked = True Then
			Img = 4
		End If
		If chkPacking.Checked = True Then
			Img = 5
		End If

		' Any database error here is ignored, and the save that called this carries on.
		Try
			Dim DatConn As New OleDbConnection
			Dim DatAdapter As New OleDbDataAdapter
			Dim DatTable As New DataTable
			DatConn.ConnectionString = ValdaviaDBCS
			' The PART_ID>0 and JOB_ID>0 tests stop a zero PartRecID or JobRecID from matching
			' every row that has no part or job. The connection is never opened here because Fill
			' opens and closes it itself.
			SQL = "UPDATE REFERENCE_TABLE " & "SET  JIMG=0" & " WHERE ((PART_ID>0 AND PART_ID=" & PartRecID & ") OR (JOB_ID>0 AND JOB_ID=" & JobRecID & ")) AND JIMG=" & Img
			DatAdapter = New OleDbDataAdapter(SQL, DatConn)
			DatAdapter.Fill(DatTable)
			DatAdapter.Update(DatTable)
			DatConn.Close()
			DatConn.Dispose()

		Catch ex As Exception

		End Try

	End Sub
	Private Sub btnSendToBookOut_Click(sender As Object, e As EventArgs) Handles btnSendToBookOut.Click

		' Refreshes the job and returns to the front tab before the price and on-hold checks read
		' the form's fields.
		FillJob()

		FrontTab()

		' An unpriced job, where Val gives 0, that is not marked free of charge can be sent back
		' to edit mode with the price box focused instead of being booked out.
		If PromptForPrice = True Then
			If Val(txtPrice.Text) = 0 Then
				If chkFOC.Checked = False Then
					If MsgBox("This job has no price." & vbCrLf & "Do you want to add a price before booking out?", MsgBoxStyle.Question +
					MsgBoxStyle.YesNo, "Unpriced Job") = MsgBoxResult.Yes Then
						EditJobsMode()
						txtPrice.Focus()
						Exit Sub
					End If
				End If
			End If
		End If

		' Jobs on hold are never switched to book-out; they open in edit mode instead.
		If chkOnHold.Checked = True Then
			MsgBox("This job is on hold." & vbCrLf & "You can only edit this job", vbInformation, "On hold")
			EditJobsMode()
			Exit Sub
		End If

		BookOutMode()

		' Batches, treatments and, when UseSubConOps is on, subcontract batches are loaded only
		' after BookOutMode has cleared the batch grid.
		GetBatches()
		GetJobTreatments()
		If UseSubConOps = True Then
			GetSCBatches()
		End If
		DisableBookIn()
		txtPartQNotes.Text = ""
		lblAlert.Visible = False

		' NCRs are looked up only for a job that has a part.
		If PartID > 0 Then
			GetNCRs()
		End If

	End Sub

	Private Sub BookOutMode()

		' DoEvents handles pending window messages before the many control changes below are made.
		Application.DoEvents()

		Printed = True
		EditMode = True
		EditDate = True
		btnConsiderComplete.Visible = True
		chkJobComplete.Visible = True
		lblPacked.Text = "OPER / PAX"

		BatchType = 0

		btnBookOut.Visible = True
		btnCreateBatch.Visible = False
		btnCreateBatch.Enabled = False
		txtOrderedQty.Visible = True
		txtRemainingQty.Visible = True
		lblOrderedQty.Visible = True
		lblRemainingQty.Visible = True
		GetCustomerCofCStatus = 1
		txtSearchJobNo.Text = ""
		btnNextJob.Enabled = False
		btnPrintBatchCard.Visible = True

		btnPrintJobSheet.Visible = False
		GetPacked()
		cboFormat.Text = ""
		cboFormat.Visible = False
		btnPrintMJC.Visible = False
		' SelectTab(1) picks the second tab, since tab indexes start at 0.
		tabQtys.SelectTab(1)

		btnEditJob.Enabled = False
		btnSendToBookOut.Enabled = False

		OrderValue = 0

		' Clears the batch grid and disables batch-card printing until GetBatches and a batch
		' selection fill them again.
		dgvBatches.DataSource = Nothing
		btnPrintBatchCard.Enabled = False
		chkJobComplete.Checked = False

		txtBookOutQty.Enabled = True

		txtBatchText1.Enabled = True
		txtBatchText2.Enabled = True
		cboPacked.Enabled = True
		chkJobComplete.Enabled = True
		btnBookOut.Enabled = True
		btnConsiderComplete.Enabled = True

		pnlBookOut.Visible = True

		pnlBookedOutInfo.Visible = True
		txtBatchText1.Text = ""
		txtBatchText2.Text = ""
		cboPacked.Text = ""

		' Every book-out starts with a one-page job card.
		Pages = 1
		lblPages.Text = "1 Page jobcard"

	End Sub

End Class
