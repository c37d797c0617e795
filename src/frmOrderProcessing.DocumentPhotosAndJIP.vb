' Loads document, photo and job data for the order form from the database through OLE DB and puts
' it into the form's controls. GetAttachedDocuments fills the documents grid for the current part,
' job and order, then calls the five photo lookups, each of which reads one JIMG slot from
' REFERENCE_TABLE. The first slot is loaded into a picture box, and the others only have their
' paths written to text boxes. All of these methods read the form-wide PartRecID, JobRecID and
' OrderID and overwrite the shared SQL field, so each one builds and runs its query before the
' next one starts. RefreshJobsInProcess builds a large joined query, binds it to dgvJobsInProcess
' and then shows, hides and formats columns by position, so the order of its SELECT list and every
' column index used here and in JIPPreviewAltPhoto depend on each other.
Imports System.Math

Imports ADODB
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Linq

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds each process whose PROCESS_TYPE is not a single space to cboTreatmentProcess as "NAME
    ''' (TYPE)". For example, name "Anodise" with type "A" becomes "Anodise (A)". Items are appended
    ''' without clearing the list, so a second call lists each process again. Fill opens the closed
    ''' connection itself and closes it when done.
    ''' </summary>
    Private Sub GetTreatments()
        SQL = "Select ID, PROCESS_NAME, PROCESS_TYPE, PROCESS_NOTES, NOTES, REC_ID FROM PROCESSES WHERE PROCESS_TYPE <>' '  ORDER BY PROCESS_NAME"
        Dim dbcon As New OleDbConnection
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter
        Dim dt As DataTable = New DataTable
        dbcon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, dbcon)
        da.Fill(dt)
        Dim i As Integer
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                ' Item(1) is PROCESS_NAME and Item(2) is PROCESS_TYPE, by their position in the
                ' SELECT list.
                Me.cboTreatmentProcess.Items.Add(dt.Rows(i).Item(1) + " (" + dt.Rows(i).Item(2) + ")")
            Next
        End If
        dbcon.Close()
        dbcon.Dispose()
    End Sub
    ''' <summary>
    ''' Lists in one grid the documents linked to the current part, job or order, and the sixth
    ''' column names the link. It returns at once when no part is loaded, which leaves the grid and
    ''' photo controls as they were.
    ''' </summary>
    Private Sub GetAttachedDocuments()
        If PartRecID = 0 Then Return
        ' Each branch of the union adds its own literal tag. A document linked to both the part
        ' and the job therefore appears once per link, because UNION only merges rows that are
        ' equal in every column.
        SQL = "SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES, 'PART' FROM REFERENCE_TABLE " _
                & " WHERE REF_TYPE='DOCUMENT' AND PART_ID=" & PartRecID
        ' JOB_ID>0 keeps this branch empty when JobRecID is 0, so an unset job does not match
        ' documents stored with a zero job id.
        SQL += " UNION SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES, 'JOB' FROM REFERENCE_TABLE " _
                & " WHERE REF_TYPE='DOCUMENT' AND JOB_ID>0 AND JOB_ID=" & JobRecID
        ' Order documents are found by ATTCODE='ORDER' together with REC_ID, not by a dedicated
        ' order-id column.
        SQL += " UNION SELECT ID, REF_PATH, REF_FILE, DOC_TYPE, NOTES, 'ORDER' FROM REFERENCE_TABLE " _
               & " WHERE REF_TYPE='DOCUMENT' AND ATTCODE='ORDER' AND REC_ID=" & OrderID

        Dim dbcon As New OleDbConnection
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter
        Dim dt As DataTable = New DataTable
        dbcon.ConnectionString = ValdaviaDBCS
        da = New OleDbDataAdapter(SQL, dbcon)
        da.Fill(dt)
        dgvAttachedDocuments.DataSource = dt
        dbcon.Close()
        dbcon.Dispose()
        ' Hides ID and REF_PATH. The file name, type, notes and source tag stay visible.
        dgvAttachedDocuments.Columns(0).Visible = False
        dgvAttachedDocuments.Columns(1).Visible = False
        ' The photo lookups run only after the grid is bound. Each runs its own query and writes
        ' to different controls.
        GetJimg() ' get first photo to display and display if exists
        Get2ndPicPhoto()
        Get3rdPicPhoto()
        GetJiggingPhoto()
        GetPackingPhoto()
    End Sub
    ''' <summary>
    ''' Shows the slot-1 photo for the part or job in picPartPhoto and records its full path in
    ''' txtAltPhoto. With no slot-1 record it falls back to the file named in txtPhotoFile, or
    ''' clears the picture if that box is empty. Any exception, for example a missing file, is
    ''' swallowed, and the controls keep whatever state they reached before the failing step.
    ''' </summary>
    Private Sub GetJimg()
        Try
            If PartRecID = 0 Then Return
            ' A record matches on either the part or the job, and the >0 guards stop an unset id
            ' from matching rows stored with 0. When several rows match, only the first one
            ' returned is used, and no ORDER BY decides which one that is.
            SQL = "SELECT ID, REF_PATH, REF_FILE FROM REFERENCE_TABLE " _
             & " WHERE REF_TYPE='DOCUMENT' AND JIMG=1 AND ((PART_ID>0 AND PART_ID=" & PartRecID & ")" _
              & " OR (JOB_ID>0 AND JOB_ID=" & JobRecID & "))"
            Dim dbcon As New OleDbConnection
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter
            Dim dt As DataTable = New DataTable
            dbcon.ConnectionString = ValdaviaDBCS
            da = New OleDbDataAdapter(SQL, dbcon)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim PhotoPath As String
                ' ServerPath, REF_PATH and REF_FILE are joined with no separator added, so any
                ' slashes must already be in the stored values. For example "\\srv\" & "docs\" &
                ' "a.jpg" gives "\\srv\docs\a.jpg".
                PhotoPath = ServerPath & dt.Rows(0).Item(1) & dt.Rows(0).Item(2)
                ' The old image is disposed only after the new one is assigned, so the box never
                ' holds a disposed image. Image.FromFile keeps its file locked until the image is
                ' disposed, and this release frees the previous file.
                Dim oldPic As Image = picPartPhoto.Image
                picPartPhoto.Image = Image.FromFile(PhotoPath)
                If oldPic IsNot Nothing Then oldPic.Dispose()
                ' Showing txtAltPhoto and hiding txtPhotoFile marks the displayed image as coming
                ' from the reference table rather than from the part's own photo file.
                txtAltPhoto.Text = PhotoPath
                txtAltPhoto.Visible = True
                txtPhotoFile.Visible = False

            Else

                Dim oldPic As Image = picPartPhoto.Image
                ' txtPhotoFile.Text is used as a complete path, unlike the grid preview, which
                ' adds PicturePath in front of the stored name.
                If txtPhotoFile.Text <> "" Then
                    picPartPhoto.Image = Image.FromFile(txtPhotoFile.Text)
                Else
                    picPartPhoto.Image = Nothing
                End If
                If oldPic IsNot Nothing Then oldPic.Dispose()
                txtAltPhoto.Visible = False
                txtAltPhoto.Text = ""
                txtPhotoFile.Visible = True
            End If

            ' Close is reached only if nothing above threw. Fill has already closed the connection
            ' in either case.
            dbcon.Close()
            dbcon.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the full path of the slot-2 photo in txtPic2Img without loading the image. The box is
    ''' cleared first, so it is left empty on the early return for PartRecID 0 and on any error.
    ''' </summary>
    Private Sub Get2ndPicPhoto()
        txtPic2Img.Text = ""
        Try
            If PartRecID = 0 Then Return
            ' Uses the same part-or-job match as GetJimg, but for JIMG=2, and takes only the first
            ' row returned.
            SQL = "SELECT ID, REF_PATH, REF_FILE FROM REFERENCE_TABLE " _
             & " WHERE REF_TYPE='DOCUMENT' AND JIMG=2 AND ((PART_ID>0 AND PART_ID=" & PartRecID & ")" _
              & " OR (JOB_ID>0 AND JOB_ID=" & JobRecID & "))"
            Dim dbcon As New OleDbConnection
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter
            Dim dt As DataTable = New DataTable
            dbcon.ConnectionString = ValdaviaDBCS
            da = New OleDbDataAdapter(SQL, dbcon)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim PhotoPath As String
                PhotoPath = ServerPath & dt.Rows(0).Item(1) & dt.Rows(0).Item(2)
                txtPic2Img.Text = PhotoPath
            Else
                txtPic2Img.Text = ""
            End If
            dbcon.Close()
            dbcon.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Works like Get2ndPicPhoto but for slot 3, writing the path to txtPic3Img. It leaves the box
    ''' empty when there is no part, no match or an error.
    ''' </summary>
    Private Sub Get3rdPicPhoto()
        txtPic3Img.Text = ""
        Try
            If PartRecID = 0 Then Return
            SQL = "SELECT ID, REF_PATH, REF_FILE FROM REFERENCE_TABLE " _
             & " WHERE REF_TYPE='DOCUMENT' AND JIMG=3 AND ((PART_ID>0 AND PART_ID=" & PartRecID & ")" _
              & " OR (JOB_ID>0 AND JOB_ID=" & JobRecID & "))"
            Dim dbcon As New OleDbConnection
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter
            Dim dt As DataTable = New DataTable
            dbcon.ConnectionString = ValdaviaDBCS
            da = New OleDbDataAdapter(SQL, dbcon)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim PhotoPath As String
                PhotoPath = ServerPath & dt.Rows(0).Item(1) & dt.Rows(0).Item(2)
                txtPic3Img.Text = PhotoPath
            Else
                txtPic3Img.Text = ""
            End If
            dbcon.Close()
            dbcon.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Works like Get2ndPicPhoto but for slot 4, writing the path to txtImgJig.
    ''' </summary>
    Private Sub GetJiggingPhoto()
        txtImgJig.Text = ""
        Try
            If PartRecID = 0 Then Return
            SQL = "SELECT ID, REF_PATH, REF_FILE FROM REFERENCE_TABLE " _
             & " WHERE REF_TYPE='DOCUMENT' AND JIMG=4 AND ((PART_ID>0 AND PART_ID=" & PartRecID & ")" _
              & " OR (JOB_ID>0 AND JOB_ID=" & JobRecID & "))"
            Dim dbcon As New OleDbConnection
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter
            Dim dt As DataTable = New DataTable
            dbcon.ConnectionString = ValdaviaDBCS
            da = New OleDbDataAdapter(SQL, dbcon)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim PhotoPath As String
                PhotoPath = ServerPath & dt.Rows(0).Item(1) & dt.Rows(0).Item(2)
                txtImgJig.Text = PhotoPath
            Else
                txtImgJig.Text = ""
            End If
            dbcon.Close()
            dbcon.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Works like Get2ndPicPhoto but for slot 5, writing the path to txtImgPack.
    ''' </summary>
    Private Sub GetPackingPhoto()
        txtImgPack.Text = ""
        Try
            If PartRecID = 0 Then Return
            SQL = "SELECT ID, REF_PATH, REF_FILE FROM REFERENCE_TABLE " _
             & " WHERE REF_TYPE='DOCUMENT' AND JIMG=5 AND ((PART_ID>0 AND PART_ID=" & PartRecID & ")" _
              & " OR (JOB_ID>0 AND JOB_ID=" & JobRecID & "))"
            Dim dbcon As New OleDbConnection
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter
            Dim dt As DataTable = New DataTable
            dbcon.ConnectionString = ValdaviaDBCS
            da = New OleDbDataAdapter(SQL, dbcon)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim PhotoPath As String
                PhotoPath = ServerPath & dt.Rows(0).Item(1) & dt.Rows(0).Item(2)
                txtImgPack.Text = PhotoPath
            Else
                txtImgPack.Text = ""
            End If
            dbcon.Close()
            dbcon.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Previews the photo for the selected jobs-in-process row in picPartPic. It uses the slot-1
    ''' reference photo if one exists, and otherwise the part's own photo file under PicturePath.
    ''' Unlike GetJimg it takes its ids from the grid row rather than the form fields, and it
    ''' returns if either id is 0.
    ''' </summary>
    Private Sub JIPPreviewAltPhoto()

        Try
            ' Cells 25 and 74 are P.REC_ID and J.REC_ID by their position in the SELECT list of
            ' RefreshJobsInProcess. Adding or moving a column there shifts these indexes and the
            ' photo column read below.
            Dim PartID As Integer = dgvJobsInProcess.CurrentRow.Cells(25).Value
            Dim JobID As Integer = dgvJobsInProcess.CurrentRow.Cells(74).Value

            If PartID = 0 Then Return

            If JobID = 0 Then Return
            SQL = "SELECT ID, REF_PATH, REF_FILE FROM REFERENCE_TABLE " _
             & " WHERE REF_TYPE='DOCUMENT' AND JIMG=1 AND ((PART_ID>0 AND PART_ID=" & PartID & ")" _
              & " OR (JOB_ID>0 AND JOB_ID=" & JobID & "))"
            Dim dbcon As New OleDbConnection
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter
            Dim dt As DataTable = New DataTable
            dbcon.ConnectionString = ValdaviaDBCS
            da = New OleDbDataAdapter(SQL, dbcon)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                Dim PhotoPath As String
                PhotoPath = ServerPath & dt.Rows(0).Item(1) & dt.Rows(0).Item(2)
                Dim oldPic As Image = picPartPic.Image
                picPartPic.Image = Image.FromFile(PhotoPath)
                If oldPic IsNot Nothing Then oldPic.Dispose()
                picPartPic.Visible = True
            Else

                Dim pPhoto As String
                pPhoto = ""
                ' Cell 20 is P.PHOTO_FILE. When it is empty, the preview is left showing whatever
                ' it showed before.
                pPhoto = dgvJobsInProcess.CurrentRow.Cells(20).Value + ""
                If pPhoto <> "" Then
                    Try
                        Dim oldPic As Image = picPartPic.Image
                        picPartPic.Image = Image.FromFile(PicturePath & pPhoto)
                        If oldPic IsNot Nothing Then oldPic.Dispose()
                        picPartPic.Visible = True
                        picPartPhoto.BringToFront()
                    Catch ex As Exception
                        ' A failed load hides the preview box, so the previous row's image is not
                        ' left on show.
                        picPartPic.Visible = False
                    End Try
                End If
            End If

            dbcon.Close()
            dbcon.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the jobs-in-process grid from a join of each job with its order, customer, finish,
    ''' part, specification and department. The results are narrowed by the search boxes and the
    ''' booked-out options. It then sets column visibility, widths and formats by position, and runs
    ''' the optional highlight and photo-list steps and the totals step.
    ''' </summary>
    Private Sub RefreshJobsInProcess()

        ' TOP LIST UPPER DATA GRID
        SQL = "  Select J.ID, J.JOB_NO as Job, FORMAT(J.MJC,'00000') AS MJC, C.COMPANY_NAME as Customer, C.ACC_REF, " _
                & " O.ID, " _
                & " O.REC_ID, " _
                & " O.ORDER_NO as PO, O.ORDER_DATE as Received, O.MIN_ORDER, " _
                & " O.ORDER_VALUE, " _
                & " P.ID, " _
                & " P.PART_REF, " _
                & " P.PART_NO as Part, P.PART_NAME as Description, J.COY_ID, " _
                & " P.SUBSTRATE, " _
                & " P.JIGGING, " _
                & " P.DIMENSIONS, " _
                & " P.PROCESS_NOTES, " _
                & " P.PHOTO_FILE, " _
                & " P.LAST_PROCESSED, " _
                & " P.OLD_PRICE, " _
                & " P.PRICE_CHANGED, " _
                & " P.NOTES, " _
                & " P.REC_ID, " _
                & " P.FREEFORM, " _
                & " P.ITAR, " _
                & " J.ORDER_QTY as Qty, " _
                & " J.TEXT_QTY, J.PROCESSED_QTY as Done, J.UNITS as Unit, J.PRICE as 'Price', J.PRICE_PER as Per, " _
                & "J.MIN_CHARGE as MC, J.FOC as FoC, J.COFC, J.CALL_OFF, F.REC_ID, " _
                & " F.FINISH as Finish, F.FINISH_DESC, " _
                & " F.FREEFORM, " _
                & " S.REC_ID, " _
                & " S.SPECIFICATION as Spec, " _
                & " S.FREEFORM, " _
                & " J.DEPT_ID, " _
                & " D.DEPT as Dept, " _
                & " D.NOTES, " _
                & " J.BATCH_NO as Batch, J.SERIAL_NO, J.RELEASE_NO, J.TEXT_LINE1, J.TEXT_LINE2, J.TEXT_LINE3, J.TEXT_LINE4, J.TEXT_LINE5, J.TEXT_LINE6, J.DATE_REQ as Req, J.DELAYED,  " _
                & " J.DATE_SCHEDULED, " _
                & " J.PRIORITY_TEXT, " _
                & " J.PRIORITY_VALUE as Priority, " _
                & " J.DATE_COMPLETE, " _
                & " C.NOTES, " _
                & " C.MAIN_ADD1, " _
                & " C.MAIN_ADD2, " _
                & " C.MAIN_ADD3, " _
                & " C.MAIN_TOWN, " _
                & " C.MAIN_COUNTY, " _
                & " C.MAIN_CODE, " _
                & " C.MAIN_COUNTRY, " _
                & " C.OTHER_REF, " _
                & " C.SETTINGS_STRING, " _
                & " F.FINISH_TYPE, " _
                & " J.REC_ID, " _
                & " O.ORDER_METHOD, " _
                & " J.FAI, " _
                & " J.ISS, " _
                & " C.NADCAP, " _
                & " format(P.PRICE,'0.00##') as Priced, " _
                & " P.PRICE_PER, " _
                & " J.PRICE_BOOK_ID, " _
                & " J.JCI, " _
                & " P.COY_ID, " _
                & " IIF(J.PRINTED=1,'YES','NO') AS Printed, " _
                & " J.ROHS, " _
                & " S.NOTES, " _
                & " P.JIG_DETAIL, " _
                & " P.SETTINGS, " _
                & " J.DBS, " _
                & " J.BATCH_INV_QTY, " _
                & " P.JIG_QTY, " _
                & " P.JIG_LOAD, " _
                & " P.LOAD_TIME, " _
                & " J.SUBCON, " _
                & " J.PART_ISS, " _
                & " P.ISS, " _
                & " IIF(J.POSTIT=1,'YES','NO') AS Mem, " _
                & " P.POC, " _
                & " O.DATE_REQ, " _
                & " J.USERNAME as Staff, " _
                & " C.MAIN_EMAIL, " _
                & " C.ACCOUNTS_EMAIL, " _
                & " P.REV_STR, " _
                & " C.ON_STOP, " _
                & " C.ACC_TYPE, " _
                & " J.PRG & '%' as PRG, '' as Status, " _
                & " P.REVIEW_DAYS, " _
                & " C.ACC_CRITERIA, " _
                & " J.ON_HOLD, " _
                & " J.PREMIUM, " _
                & " J.STANDARD, " _
                & " P.PRETREAT, " _
                & " P.PACKING, " _
                & " J.START_DATE as Started, " _
                & " S.ID, " _
                & " C.ID, " _
                & " J.PLANNING as Planning " _
                & "FROM  " _
                & "JOBS J, ORDERS O, COMPANIES C, FINISH F, PARTS P, SPECIFICATIONS S, DEPARTMENTS D " _
                & " WHERE  " _
                & "J.COY_ID=C.REC_ID " _
                & " AND INSTR(C.COMPANY_TYPE,'CUSTOMER')" _
                & " AND J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' " _
                & " AND J.PART_ID=P.REC_ID AND J.FINISH_ID=F.REC_ID" _
                & " AND J.DEPT_ID=D.REC_ID" _
                & " AND J.SPECIFICATION_ID=S.REC_ID  "

        ' The filters use ? placeholders, and their values are collected here in the order the
        ' clauses are appended, because OLE DB binds parameters by position, not by name.
        Dim jobParams As New List(Of String)
        ' A job-number search clears the barcode and exact-job boxes, so it wins. With "123" typed
        ' here, only jobs whose number contains "123" are returned, and the two checks below find
        ' their boxes empty and add nothing.
        If txtSearchJobNo.Text = "" Then
            SQL += ""
        Else
            txtBarcode.Text = ""
            txtGetJob.Text = ""
            SQL += " AND INSTR(J.JOB_NO, ?)>0"
            jobParams.Add(txtSearchJobNo.Text)
        End If
        ' An exact job number likewise clears the barcode box, so the barcode filter applies only
        ' when both search boxes are empty.
        If txtGetJob.Text = "" Then
            SQL += ""
        Else
            txtBarcode.Text = ""
            SQL += " AND J.JOB_NO=? "
            jobParams.Add(txtGetJob.Text)
        End If
        If txtBarcode.Text = "" Then
            SQL += ""
        Else
            SQL += " AND J.JOB_NO=? "
            jobParams.Add(txtBarcode.Text)
        End If

        ' When TryBookedOut is false, a checked chkBookedOut shows jobs completed in the last
        ' three months, newest first, unless chkShowAllJobs is also checked, in which case open
        ' jobs are shown. Otherwise only open jobs are shown, highest id first. When TryBookedOut
        ' is true no completion filter or ORDER BY is added.
        If TryBookedOut = False And chkBookedOut.Checked = True And chkShowAllJobs.Checked = False Then 'by months
            'bookedout is not null
            SQL += "  AND J.DATE_COMPLETE IS NOT NULL AND J.DATE_COMPLETE>= DateAdd('m',-3, date())"
            SQL += " ORDER BY J.DATE_COMPLETE DESC "

        ElseIf TryBookedOut = False Then
            SQL += "  AND J.DATE_COMPLETE IS NULL "
            SQL += " ORDER BY J.ID DESC "
        End If

        Dim dbcon As New OleDbConnection
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter
        Dim dt As DataTable = New DataTable
        dbcon.ConnectionString = ValdaviaDBCS
        ' The connection is opened here, so Fill leaves it open, and it stays open until the Close
        ' near the end of this method.
        dbcon.Open()
        da = New OleDbDataAdapter(SQL, dbcon)
        For Each jobParam As String In jobParams
            ' Each value binds to the next ? in list order. The parameter name "?" plays no part
            ' in the matching.
            da.SelectCommand.Parameters.AddWithValue("?", jobParam)
        Next
        da.Fill(dt)
        dgvJobsInProcess.DataSource = dt
        ' JIPProfileCols holds the index of the last grid column, the count minus one. With one
        ' grid column per field in the SELECT list that index is 118.
        JIPProfileCols = dgvJobsInProcess.Columns.Count - 1

        ' DefaultCol runs before the fixed settings below, so for any column both touch, the
        ' settings below win.
        If cboProfile.Text = "Default" Then
            DefaultCol()
        End If

        ' The MJC column, position 2, is shown only when MJCMode is 1.
        If MJCMode = 1 Then
            Me.dgvJobsInProcess.Columns(2).Visible = True
        Else
            Me.dgvJobsInProcess.Columns(2).Visible = False
        End If
        ' Column 0 takes its MinimumWidth, as .NET makes of 0; Mono refuses a width below it.
        Me.dgvJobsInProcess.Columns(0).Width = Me.dgvJobsInProcess.Columns(0).MinimumWidth
        ' From here on, columns are addressed by their position in the SELECT list, for example 4
        ' is C.ACC_REF and 20 is P.PHOTO_FILE. After these settings the visible columns include
        ' Job, Customer, PO, Received, Part, Description, Qty, Done, Unit, Finish, Spec, Dept,
        ' Batch, Req, Priority, Printed, Mem, Staff, PRG, Status, Started and Planning.
        Me.dgvJobsInProcess.Columns(4).Visible = False
        Me.dgvJobsInProcess.Columns(5).Visible = False
        Me.dgvJobsInProcess.Columns(6).Visible = False
        Me.dgvJobsInProcess.Columns(9).Visible = False
        Me.dgvJobsInProcess.Columns(10).Visible = False
        Me.dgvJobsInProcess.Columns(0).Visible = False

        Me.dgvJobsInProcess.Columns(11).Visible = False
        Me.dgvJobsInProcess.Columns(12).Visible = False


        Me.dgvJobsInProcess.Columns(15).Visible = False
        Me.dgvJobsInProcess.Columns(16).Visible = False
        Me.dgvJobsInProcess.Columns(17).Visible = False
        Me.dgvJobsInProcess.Columns(18).Visible = False
        Me.dgvJobsInProcess.Columns(19).Visible = False
        Me.dgvJobsInProcess.Columns(20).Visible = False
        Me.dgvJobsInProcess.Columns(21).Visible = False
        Me.dgvJobsInProcess.Columns(22).Visible = False
        Me.dgvJobsInProcess.Columns(23).Visible = False
        Me.dgvJobsInProcess.Columns(24).Visible = False
        Me.dgvJobsInProcess.Columns(25).Visible = False
        Me.dgvJobsInProcess.Columns(26).Visible = False
        Me.dgvJobsInProcess.Columns(27).Visible = False
        Me.dgvJobsInProcess.Columns(29).Visible = False

        ' Columns 32 to 35 are the job's Price, Per, MC and FoC fields, shown only when ShowPrices
        ' is set.
        If ShowPrices Then
            dgvJobsInProcess.Columns(32).Visible = True 'price
            dgvJobsInProcess.Columns(33).Visible = True 'per
            dgvJobsInProcess.Columns(34).Visible = True 'MC
            dgvJobsInProcess.Columns(35).Visible = True 'FoC
        Else
            dgvJobsInProcess.Columns(32).Visible = False 'price
            dgvJobsInProcess.Columns(33).Visible = False 'per
            dgvJobsInProcess.Columns(34).Visible = False 'MC
            dgvJobsInProcess.Columns(35).Visible = False 'FoC
        End If


        ' Format 0.00## shows between two and four decimals, so 1.5 appears as 1.50 and 1.23456 as
        ' 1.2346.
        dgvJobsInProcess.Columns(32).DefaultCellStyle.Format = "0.00##"
        ' Even with ShowPrices on, a logged-in user whose LoginAuth has "0" at character 18 (Mid
        ' counts from 1) has the price columns hidden again. This check has to stay after the
        ' ShowPrices block for that to hold.
        If Login And Mid(LoginAuth, 18, 1) = "0" Then
            dgvJobsInProcess.Columns(32).Visible = False 'price
            dgvJobsInProcess.Columns(33).Visible = False 'per
            dgvJobsInProcess.Columns(34).Visible = False 'MC
            dgvJobsInProcess.Columns(35).Visible = False 'FoC
        End If
        dgvJobsInProcess.Columns(32).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvJobsInProcess.Columns(33).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvJobsInProcess.Columns(34).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvJobsInProcess.Columns(35).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvJobsInProcess.Columns(32).Width = 60 'price
        dgvJobsInProcess.Columns(33).Width = 60 'per
        dgvJobsInProcess.Columns(34).Width = 60 'MC
        dgvJobsInProcess.Columns(35).Width = 60 'FoC
        dgvJobsInProcess.Columns(36).Visible = False
        dgvJobsInProcess.Columns(37).Visible = False
        dgvJobsInProcess.Columns(38).Visible = False
        dgvJobsInProcess.Columns(40).Visible = False
        dgvJobsInProcess.Columns(41).Visible = False
        dgvJobsInProcess.Columns(42).Visible = False
        dgvJobsInProcess.Columns(44).Visible = False
        dgvJobsInProcess.Columns(45).Visible = False
        dgvJobsInProcess.Columns(47).Visible = False
        dgvJobsInProcess.Columns(49).Visible = False
        dgvJobsInProcess.Columns(50).Visible = False
        dgvJobsInProcess.Columns(51).Visible = False
        dgvJobsInProcess.Columns(52).Visible = False
        dgvJobsInProcess.Columns(53).Visible = False
        dgvJobsInProcess.Columns(54).Visible = False
        dgvJobsInProcess.Columns(55).Visible = False
        dgvJobsInProcess.Columns(56).Visible = False
        dgvJobsInProcess.Columns(58).Visible = False
        dgvJobsInProcess.Columns(59).Visible = False
        dgvJobsInProcess.Columns(60).Visible = False
        dgvJobsInProcess.Columns(62).Visible = False
        dgvJobsInProcess.Columns(63).Visible = False
        dgvJobsInProcess.Columns(64).Visible = False
        dgvJobsInProcess.Columns(65).Visible = False
        dgvJobsInProcess.Columns(66).Visible = False
        dgvJobsInProcess.Columns(67).Visible = False
        dgvJobsInProcess.Columns(68).Visible = False
        dgvJobsInProcess.Columns(69).Visible = False
        dgvJobsInProcess.Columns(70).Visible = False
        dgvJobsInProcess.Columns(71).Visible = False
        dgvJobsInProcess.Columns(72).Visible = False
        dgvJobsInProcess.Columns(73).Visible = False
        dgvJobsInProcess.Columns(74).Visible = False
        dgvJobsInProcess.Columns(75).Visible = False
        dgvJobsInProcess.Columns(76).Visible = False
        dgvJobsInProcess.Columns(77).Visible = False
        dgvJobsInProcess.Columns(78).Visible = False
        dgvJobsInProcess.Columns(79).Visible = False
        dgvJobsInProcess.Columns(80).Visible = False
        dgvJobsInProcess.Columns(81).Visible = False
        dgvJobsInProcess.Columns(82).Visible = False

        dgvJobsInProcess.Columns(83).Visible = False
        ' Column 84 is Printed, the YES or NO text made by IIF in the query.
        dgvJobsInProcess.Columns(84).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        dgvJobsInProcess.Columns(85).Visible = False
        dgvJobsInProcess.Columns(86).Visible = False
        dgvJobsInProcess.Columns(87).Visible = False
        dgvJobsInProcess.Columns(88).Visible = False
        dgvJobsInProcess.Columns(89).Visible = False
        dgvJobsInProcess.Columns(90).Visible = False
        dgvJobsInProcess.Columns(91).Visible = False
        dgvJobsInProcess.Columns(92).Visible = False
        dgvJobsInProcess.Columns(93).Visible = False
        dgvJobsInProcess.Columns(94).Visible = False
        dgvJobsInProcess.Columns(95).Visible = False
        dgvJobsInProcess.Columns(96).Visible = False
        ' Column 97 is Mem, the YES or NO text made from J.POSTIT.
        dgvJobsInProcess.Columns(97).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvJobsInProcess.Columns(98).Visible = False
        dgvJobsInProcess.Columns(99).Visible = False
        dgvJobsInProcess.Columns(101).Visible = False
        dgvJobsInProcess.Columns(102).Visible = False
        dgvJobsInProcess.Columns(103).Visible = False
        dgvJobsInProcess.Columns(104).Visible = False

        dgvJobsInProcess.Columns(105).Visible = False
        ' Column 106 is PRG, built in SQL as J.PRG with "%" appended, so a value of 75 arrives as
        ' the text "75%".
        dgvJobsInProcess.Columns(106).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvJobsInProcess.Columns(108).Visible = False

        dgvJobsInProcess.Columns(109).Visible = False
        dgvJobsInProcess.Columns(110).Visible = False
        dgvJobsInProcess.Columns(111).Visible = False
        dgvJobsInProcess.Columns(112).Visible = False
        dgvJobsInProcess.Columns(113).Visible = False

        dgvJobsInProcess.Columns(114).Visible = False

        dgvJobsInProcess.Columns(115).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvJobsInProcess.Columns(115).Width = 60
        dgvJobsInProcess.Columns(116).Visible = False
        dgvJobsInProcess.Columns(117).Visible = False
        dgvJobsInProcess.Columns(118).Width = 100
        ' Column 107 is Status, selected as an empty string, so every row starts blank on a white
        ' background.
        dgvJobsInProcess.Columns(107).DefaultCellStyle.BackColor = Color.White
        dbcon.Close()
        dbcon.Dispose()

        ' The highlight passes run only after the grid is bound and its columns are set up.
        ' Alerter highlighting is also skipped while InitialRefresh is true.
        If chkSubCon.Checked = True Then
            HighlightSubCon()
        End If

        If InitialRefresh = False Then
            If chkHighlightAlerters.Checked = True Then
                HighlightAlerters()
            End If
        End If
        lblRefresh.Text = "Last refreshed list of " & dgvJobsInProcess.RowCount & " jobs in process " & Now
        If chkShowPhotoList.Checked = True Then
            RefreshPhotoList()
        End If

        ' The totals, the progress timer and GetOnHold run on every refresh, whatever the
        ' checkboxes are set to.
        RefreshTotalJIPPIP()
        tmrProgress.Enabled = True
        GetOnHold()
    End Sub
End Class
