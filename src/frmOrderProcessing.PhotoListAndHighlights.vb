' Fills the photo list grid from the jobs-in-process grid and colours jobs-in-process rows by
' their cell values. RefreshPhotoList walks every job row and sets the shared fields JIPRow and
' AltPartPhotoPath, which GetAltJobPhoto reads and writes to find a reference image in the
' database. When there is no reference image, it falls back to a file under PicturePath, and then
' to the picNoImage placeholder. The highlight methods test fixed cell positions in each row and
' set row colours, so a later check in a method overrides an earlier one.
Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

#Region "Refresh methods"
    ''' <summary>
    ''' Disposes the images from the previous fill first, but skips the shared placeholder, because
    ''' every row that has no photo reuses that same object.
    ''' </summary>
    Private Sub RefreshPhotoList()
        'Add items to the photo list
        For Each r As DataGridViewRow In dgvPartPhotos.Rows
            If Not r.IsNewRow Then
                Dim img As Image = TryCast(r.Cells(1).Value, Image)
                If img IsNot Nothing AndAlso img IsNot picNoImage.Image Then img.Dispose()
            End If
        Next
        dgvPartPhotos.Rows.Clear()
        '  Note: this seems to be necessary to get an image column in DataGridView
        Dim PictureCell As New DataGridViewImageCell
        For i As Integer = 0 To dgvJobsInProcess.Rows.Count - 1
            ' GetAltJobPhoto reads the row index from JIPRow, so it must be set before that call.
            JIPRow = i
            If chkJPA.Checked = True Then GetAltJobPhoto() Else AltPartPhotoPath = ""
            Try
                If AltPartPhotoPath <> "" Then
                    PictureCell.Value = Image.FromFile(AltPartPhotoPath)
                Else
                    ' Any load failure, such as a missing or unreadable file, falls through to the
                    ' placeholder below.
                    PictureCell.Value = Image.FromFile(PicturePath & dgvJobsInProcess.Rows(i).Cells(20).Value + "")
                End If
            Catch ex As Exception
                PictureCell.Value = picNoImage.Image
            End Try
            Try
                ' Column 0 keeps the job grid index i, which links a photo row back to its job
                ' row; the caption is built from fixed cell positions, so moving job grid columns
                ' changes this text.
                dgvPartPhotos.Rows.Add(New Object() {i, PictureCell.Value, _
                    dgvJobsInProcess.Rows(i).Cells(1).Value + "" & vbCrLf & dgvJobsInProcess.Rows(i).Cells(3).Value + "" & vbCrLf & "P.O.: " & dgvJobsInProcess.Rows(i).Cells(7).Value + "" & " " & dgvJobsInProcess.Rows(i).Cells(8).Value + "" & vbCrLf & "Part: " & dgvJobsInProcess.Rows(i).Cells(13).Value + "" & " " & dgvJobsInProcess.Rows(i).Cells(14).Value + "" & vbCrLf & "QTY: " & dgvJobsInProcess.Rows(i).Cells(28).Value & " PROCESSED: " & dgvJobsInProcess.Rows(i).Cells(30).Value & vbCrLf & "Finish / Process: " & dgvJobsInProcess.Rows(i).Cells(39).Value + "" & " " & dgvJobsInProcess.Rows(i).Cells(40).Value + "" & vbCrLf & "Specification / Standard: " & dgvJobsInProcess.Rows(i).Cells(43).Value + "" & vbCrLf & "Dept.: " & dgvJobsInProcess.Rows(i).Cells(46).Value + "" & vbCrLf & "Date Required: " & dgvJobsInProcess.Rows(i).Cells(57).Value + "" & vbCrLf})
            Catch ex As Exception
                ' A failed add leaves the loaded image held by no row, so it is disposed here
                ' unless it is the placeholder.
                Dim failedImg As Image = TryCast(PictureCell.Value, Image)
                If failedImg IsNot Nothing AndAlso failedImg IsNot picNoImage.Image Then failedImg.Dispose()
            End Try
        Next
    End Sub
    Private Sub GetAltJobPhoto()
        AltPartPhotoPath = ""
        Try
            ' Cells 25 and 74 give the part and job IDs; a zero in either exits with the path
            ' still empty.
            Dim iPartID As Integer = dgvJobsInProcess.Rows(JIPRow).Cells(25).Value
            Dim iJobID As Integer = dgvJobsInProcess.Rows(JIPRow).Cells(74).Value
            If iPartID = 0 Then Exit Sub
            If iJobID = 0 Then Exit Sub
            ' A row matches on either the part or the job; only the first row returned is used,
            ' and the query sets no order.
            SQL = "SELECT ID, REF_PATH, REF_FILE FROM REFERENCE_TABLE " & _
                " WHERE" & _
                " REF_TYPE='DOCUMENT' AND JIMG=1" & _
                " AND ((PART_ID>0 AND PART_ID=" & iPartID & ")" & _
                " OR (JOB_ID>0 AND JOB_ID=" & iJobID & "))"
            Dim cn As New OleDb.OleDbConnection
            Dim da As New OleDb.OleDbDataAdapter
            Dim dt As New DataTable
            cn.ConnectionString = ValdaviaDBCS
            da = New OleDb.OleDbDataAdapter(SQL, cn)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                ' The path is ServerPath, then REF_PATH, then REF_FILE joined with no separator,
                ' so REF_PATH must carry its own trailing separator.
                AltPartPhotoPath = ServerPath & dt.Rows(0).Item(1) & dt.Rows(0).Item(2)
            Else
                AltPartPhotoPath = ""
            End If
            cn.Close()
            cn.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub HighlightOnStop()
        ' Reloads the job grid before any rows are marked.
        RefreshJobsInProcess()
        If chkOnStop.Checked = True Then
            For i As Integer = 0 To dgvJobsInProcess.Rows.Count - 1
                ' A value of 1 in cell 104 marks an on-stop job, shown as red text on black.
                If dgvJobsInProcess.Rows(i).Cells(104).Value = 1 Then
                    dgvJobsInProcess.Rows(i).DefaultCellStyle.BackColor = Color.Black
                    dgvJobsInProcess.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                End If
            Next
        End If
    End Sub
    Private Sub HighlightAlerters()
        GetTurnaroundColourMap()
        For i As Integer = 0 To dgvJobsInProcess.Rows.Count - 1
            ' The pink turnaround check runs after this one, so it wins when a row meets both.
            If CInt(dgvJobsInProcess.Rows(i).Cells(61).Value) <= PriorityVal Then
                dgvJobsInProcess.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
            End If
            If CStr(dgvJobsInProcess.Rows(i).Cells(60).Value) = TAAlerter Then
                dgvJobsInProcess.Rows(i).DefaultCellStyle.BackColor = Color.Pink
            End If
        Next
    End Sub
    Private Sub HighlightPriority()
    End Sub
    Private Sub HighlightSubCon()
        'subcon 
        For i As Integer = 0 To dgvJobsInProcess.Rows.Count - 1
            ' InStr returns 0 when the text is absent, so any keyword found in cell 58, or a cell
            ' 94 above 0, turns the row orange.
            If (InStr(UCase(dgvJobsInProcess.Rows(i).Cells(58).Value + ""), "SUBCON") _
                    Or InStr(UCase(dgvJobsInProcess.Rows(i).Cells(58).Value + ""), "S/C") _
                    Or InStr(UCase(dgvJobsInProcess.Rows(i).Cells(58).Value + ""), "SUB CONTRACT") _
                    Or InStr(UCase(dgvJobsInProcess.Rows(i).Cells(58).Value + ""), "CONTRACTOR") _
                    Or InStr(UCase(dgvJobsInProcess.Rows(i).Cells(58).Value + ""), "SUB/CON") _
                    Or InStr(UCase(dgvJobsInProcess.Rows(i).Cells(58).Value + ""), "SUB\CON") _
                    Or InStr(UCase(dgvJobsInProcess.Rows(i).Cells(58).Value + ""), "SUB CON") _
                    Or InStr(UCase(dgvJobsInProcess.Rows(i).Cells(58).Value + ""), "S\C")) _
                    Or (dgvJobsInProcess.Rows(i).Cells(94).Value > 0) Then ' multiqty
                dgvJobsInProcess.Rows(i).DefaultCellStyle.BackColor = Color.Orange
            End If
            ' Higher cell 94 counts override orange: for example, 2 gives light blue and 5 gives
            ' light green.
            If dgvJobsInProcess.Rows(i).Cells(94).Value > 1 Then
                dgvJobsInProcess.Rows(i).DefaultCellStyle.BackColor = Color.LightBlue
            End If
            If dgvJobsInProcess.Rows(i).Cells(94).Value > 3 Then
                dgvJobsInProcess.Rows(i).DefaultCellStyle.BackColor = Color.LightGreen
            End If
        Next
    End Sub
#End Region
End Class
