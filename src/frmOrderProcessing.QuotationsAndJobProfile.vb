' Fills the order form for a part from one of three sources: a price-book quotation, the part's
' newest sales job, or a saved job profile. It then loads the part's treatment processes. The
' quotation paths copy grid cells into the form and store the quotation ID in Q2O;
' QuotationToOrder later uses Q2O to flag that quotation as ordered and then clears it.
' GetPartLastJobData and GetJobProfile fall back on each other depending on UseJobProfileFirst,
' and both run GetMJCInfo when not editing and MJCMode is 1. GetProfileProcesses merges finish,
' specification and profile processes into dgvTreatments, and HighlightProcesses can colour them.
Imports System.Data.OleDb

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Offers the first price-book row for conversion, but only when the part has price-book rows
    ''' and no job history. Q2O is set to 0 and the convert button disabled first, so skipping or
    ''' declining leaves no quotation pending.
    ''' </summary>
    Private Sub QueryQuotation()
        Q2O = 0
        btnConvertToJob.Enabled = False
        '------------------------- quotation --------------------------------------------
        If dgvPriceBook.RowCount = 0 Or dgvJobHistory.RowCount > 0 Then Exit Sub
        ' Builds one line per price-book row, such as "Q1 <date> QTY: 10 PRICE: 50.00 MIN", from
        ' columns 1, 2, 5, 6 and 9.
        Dim msg As String = ""
        For i As Integer = 0 To dgvPriceBook.RowCount - 1
            msg &= dgvPriceBook.Rows(i).Cells(1).Value & " " ' quote
            msg &= dgvPriceBook.Rows(i).Cells(2).Value & " QTY: " ' date
            msg &= dgvPriceBook.Rows(i).Cells(5).Value & " PRICE: " ' qty
            msg &= dgvPriceBook.Rows(i).Cells(6).Value & " " ' price
            msg &= dgvPriceBook.Rows(i).Cells(9).Value & " " ' unit price
            msg &= vbCrLf
        Next
        ' Although the prompt lists every row, row 0 is the one converted, so the grid's row order
        ' decides which quotation counts as the last one.
        Dim ans As Integer = MsgBox("There is a quotation recorded for this part: -" & vbCrLf & vbCrLf & msg & vbCrLf & "Do you want to convert the last quotation to a job?", vbQuestion + vbYesNo, "Quotation")
        If ans = vbYes Then
            ' Column 9 holding "MIN" marks a minimum-charge quotation. Any other value sets the
            ' standard charge.
            If dgvPriceBook.Rows(0).Cells(9).Value = "MIN" Then
                chkMinJobCharge.Checked = True ' minimum charge
            Else
                chkMinJobCharge.Checked = False ' standard charge
            End If
            ' PriceBookID links the order to this price-book row, and GetQuotationDetail rebuilds
            ' the quotation label from it.
            PriceBookID = dgvPriceBook.Rows(0).Cells(0).Value
            txtOrderQty.Text = dgvPriceBook.Rows(0).Cells(5).Value
            txtPricePer.Text = dgvPriceBook.Rows(0).Cells(7).Value
            cboUnits.Text = dgvPriceBook.Rows(0).Cells(8).Value + ""
            lblQuotation.Text = "Quotation: " & dgvPriceBook.Rows(0).Cells(1).Value & " " & Format(dgvPriceBook.Rows(0).Cells(2).Value, SDF)
            ' The finish text joins the finish code (column 11) and its description (column 12),
            ' the same layout the job-history and profile loaders use.
            txtFinish.Text = dgvPriceBook.Rows(0).Cells(11).Value & " " & dgvPriceBook.Rows(0).Cells(12).Value + ""
            txtSpecification.Text = dgvPriceBook.Rows(0).Cells(13).Value + ""
            ' FinishRecID and SpecRecID are the keys GetProfileProcesses uses to find processes
            ' linked to the finish and the specification.
            FinishRecID = dgvPriceBook.Rows(0).Cells(16).Value
            SpecRecID = dgvPriceBook.Rows(0).Cells(17).Value
            txtPrice.Text = dgvPriceBook.Rows(0).Cells(6).Value
            ' Q2O is set only when the user answers Yes. A non-zero value is what QuotationToOrder
            ' later writes back as ordered.
            Q2O = dgvPriceBook.Rows(0).Cells(18).Value
            '-------------------------------------------
            'every quotation has treatments specified
            GetLastJobTreatments()
        End If
    End Sub

    ''' <summary>
    ''' Sets TO_ORDER=1 on the QUOTATIONS row whose ID equals Q2O. The adapter's Fill is what
    ''' executes the UPDATE statement.
    ''' </summary>
    Private Sub QuotationToOrder()
        '------------------------------------------------------------------------
        Dim updateSql As String = "UPDATE QUOTATIONS SET TO_ORDER=1 WHERE ID=" & Q2O
        Dim MyConn As New OleDbConnection
        Dim MyDA As New OleDbDataAdapter
        Dim DT As New DataTable
        MyConn.ConnectionString = ValdaviaDBCS
        MyDA = New OleDbDataAdapter(updateSql, MyConn)
        MyDA.Fill(DT)
        MyDA.Update(DT)
        MyConn.Close()
        MyConn.Dispose()
        ' Clearing Q2O means a later call does not flag the same quotation again.
        Q2O = 0 'reset
        '-------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Follows the same steps as QueryQuotation, but uses the row the user has selected and does
    ''' not require an empty job history. Q2O is reset first, so answering No leaves nothing to
    ''' flag.
    ''' </summary>
    Private Sub ConvertToJob()
        Q2O = 0
        If dgvPriceBook.RowCount = 0 Then Exit Sub
        Dim msg As String = ""
        ' Only the selected row is listed, in the same "quote date QTY: qty PRICE: price col9"
        ' layout.
        msg &= dgvPriceBook.CurrentRow.Cells(1).Value & " " ' quote
        msg &= dgvPriceBook.CurrentRow.Cells(2).Value & " QTY: " ' date
        msg &= dgvPriceBook.CurrentRow.Cells(5).Value & " PRICE: " ' qty
        msg &= dgvPriceBook.CurrentRow.Cells(6).Value & " " ' price
        msg &= dgvPriceBook.CurrentRow.Cells(9).Value & " " ' unit price
        msg &= vbCrLf

        Dim ans As Integer = MsgBox("Quotation selected for this part: -" & vbCrLf & vbCrLf & msg & vbCrLf & "Do you want to convert this quotation to a job?", vbQuestion + vbYesNo, "Quotation")
        If ans = vbYes Then
            If dgvPriceBook.CurrentRow.Cells(9).Value = "MIN" Then
                chkMinJobCharge.Checked = True ' minimum charge
            Else
                chkMinJobCharge.Checked = False ' standard charge
            End If
            PriceBookID = dgvPriceBook.CurrentRow.Cells(0).Value
            txtOrderQty.Text = dgvPriceBook.CurrentRow.Cells(5).Value
            txtPricePer.Text = dgvPriceBook.CurrentRow.Cells(7).Value
            cboUnits.Text = dgvPriceBook.CurrentRow.Cells(8).Value + ""
            lblQuotation.Text = "Quotation: " & dgvPriceBook.CurrentRow.Cells(1).Value & " " & Format(dgvPriceBook.CurrentRow.Cells(2).Value, SDF)
            txtFinish.Text = dgvPriceBook.CurrentRow.Cells(11).Value & " " & dgvPriceBook.CurrentRow.Cells(12).Value + ""
            txtSpecification.Text = dgvPriceBook.CurrentRow.Cells(13).Value + ""
            FinishRecID = dgvPriceBook.CurrentRow.Cells(16).Value
            SpecRecID = dgvPriceBook.CurrentRow.Cells(17).Value
            txtPrice.Text = dgvPriceBook.CurrentRow.Cells(6).Value
            ' Storing the quotation ID here lets QuotationToOrder mark it as ordered once the job
            ' is saved.
            Q2O = dgvPriceBook.CurrentRow.Cells(18).Value
            '-------------------------------------------
            'every quotation has treatments specified
            GetLastJobTreatments()
            '-------------------------------------------
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the quotation label for PriceBookID by joining the price-book row to its quotation
    ''' through QUOTE_ID = REC_ID. The label is cleared first, so an ID with no matching quotation
    ''' shows nothing.
    ''' </summary>
    Private Sub GetQuotationDetail()
        lblQuotation.Text = ""
        SQL = "SELECT P.ID, " &
        "FORMAT(Q.QUOTE_NO,'00000') AS 'QNO', " &
        "Q.QUOTE_DATE, " &
        "Q.ID " &
        "FROM PRICE_BOOK P, QUOTATIONS Q " &
        "WHERE P.QUOTE_ID=Q.REC_ID " &
        "AND P.ID=" & PriceBookID

        Dim MyConn As New OleDbConnection
        Dim MyDA As New OleDbDataAdapter
        Dim DT As New DataTable
        MyConn.ConnectionString = ValdaviaDBCS
        MyDA = New OleDbDataAdapter(SQL, MyConn)
        MyDA.Fill(DT)
        If DT.Rows.Count > 0 Then
            ' Item 1 is the quote number padded to five digits by the query, so 42 becomes
            ' "00042". Item 2 is the quote date formatted with SDF.
            lblQuotation.Text = "Quotation: " & DT.Rows(0).Item(1) & " " & Format(DT.Rows(0).Item(2), SDF) + ""
        End If
        MyConn.Close()
        MyConn.Dispose()
    End Sub

    ''' <summary>
    ''' Lists the part's sales jobs for the current company in dgvJobHistory, newest J.ID first, and
    ''' copies row 0 into the form. The inner joins leave out any job that lacks a matching finish,
    ''' specification, department, part or order row. LastPartJobIDForTreatment is zeroed first so
    ''' it stays 0 when no job is found.
    ''' </summary>
    Private Sub GetPartLastJobData()
        'this is used only once when a part is entered for the first time in the program
        '------------------------------------------------------------------------
        'get job data from last completed job or the first incomplete job
        '------------------------------------------------------------------------
        LastPartJobIDForTreatment = 0
        ' The code below reads columns by position: 0 REC_ID, 7 UNITS, 8 PRICE, 9 PRICE_PER, 10
        ' and 11 finish, 12 spec, 13 dept, 15 serial, 16 release, 17 to 22 text lines, 23 spec ID,
        ' 24 finish ID, 25 MIN_CHARGE and 26 ROHS. Reordering the SELECT shifts every one of these
        ' and the grid column settings.
        SQL = "SELECT " &
        "J.REC_ID, " &
        "J.JOB_NO, " &
        " J.MJC, " &
        " O.ORDER_NO, " &
        " O.ORDER_DATE, " &
        " J.ORDER_QTY, " &
        " J.PROCESSED_QTY, " &
        " P.UNITS, " &
        "J.PRICE, " &
        "J.PRICE_PER, " &
        "F.FINISH, " &
        "F.FINISH_DESC, " &
        "S.SPECIFICATION, " &
        "D.DEPT,  " &
        "J.BATCH_NO, " &
        "J.SERIAL_NO, " &
        "J.RELEASE_NO, " &
        "J.TEXT_LINE1, " &
        "J.TEXT_LINE2, " &
        "J.TEXT_LINE3, " &
        "J.TEXT_LINE4, " &
        "J.TEXT_LINE5, " &
        "J.TEXT_LINE6, " &
        "J.SPECIFICATION_ID, " &
        "J.FINISH_ID, " &
        " J.MIN_CHARGE, " &
        " J.ROHS " &
        " FROM " &
        " JOBS J, " &
        "SPECIFICATIONS S, " &
        "DEPARTMENTS D,  " &
        "FINISH F,  " &
        "PARTS P,  " &
        "ORDERS O  " &
        "WHERE " &
        " J.FINISH_ID=F.REC_ID " &
        "AND O.ORDER_TYPE='SALES'  " &
        "AND J.DEPT_ID=D.REC_ID  " &
        "AND J.SPECIFICATION_ID=S.REC_ID  " &
        "AND J.PART_ID=P.REC_ID  " &
        "AND J.COY_ID=" & CoyRecID &
        " AND J.PART_ID=" & PartRecID &
        " AND J.ORDER_ID=O.REC_ID  " &
        "ORDER BY J.ID DESC"

        Dim MyConn As New OleDbConnection
        Dim MyDA As New OleDbDataAdapter
        Dim DT As New DataTable
        MyConn.ConnectionString = ValdaviaDBCS
        MyDA = New OleDbDataAdapter(SQL, MyConn)
        MyDA.Fill(DT)

        If DT.Rows.Count > 0 Then
            ' Both IDs take the newest job's REC_ID, which the treatment lookup and later job
            ' handling rely on.
            LastOrThisJobRecID = DT.Rows(0).Item(0)
            LastPartJobIDForTreatment = DT.Rows(0).Item(0)
            dgvJobHistory.DataSource = DT
            dgvJobHistory.Columns(0).Visible = False
            dgvJobHistory.Columns(1).Width = 60
            ' Column 2 (MJC) appears as a narrow column only in MJC mode and is hidden otherwise.
            If MJCMode = 1 Then
                dgvJobHistory.Columns(2).Width = 50
            Else
                dgvJobHistory.Columns(2).Visible = False
            End If
            dgvJobHistory.Columns(3).Width = 75
            dgvJobHistory.Columns(5).Width = 60

            cboUnits.Text = DT.Rows(0).Item(7) + ""
            ' The "0.00##" format shows two to four decimals: 12.5 becomes "12.50" and 1.23456
            ' becomes "1.2346".
            txtPrice.Text = Format(DT.Rows(0).Item(8), "0.00##")
            txtPricePer.Text = DT.Rows(0).Item(9)
            ' The raw last price, price-per and minimum charge (column 25) are kept alongside the
            ' formatted text.
            LastJobPartPrice = DT.Rows(0).Item(8)
            LastPricePer = DT.Rows(0).Item(9)
            LastCharge = DT.Rows(0).Item(25)
            '*************************************
            If MJCMode = 0 Or dgvMJCJobs.RowCount = 0 Then
                ' Finish, specification and department come from the job only outside MJC mode or
                ' when no MJC jobs are listed, so MJC-sourced values are not overwritten.
                txtFinish.Text = DT.Rows(0).Item(10) & " " & DT.Rows(0).Item(11) + ""
                txtSpecification.Text = DT.Rows(0).Item(12) + ""
                cboDept.Text = DT.Rows(0).Item(13) + ""
            End If
            '*************************************
            If JobSerialUsed = 0 Then txtSerialNo.Text = DT.Rows(0).Item(15) + ""
            ' Like the serial number just above, the release number is copied only while its
            ' "used" flag is 0.
            If JobReleaseUsed = 0 Then txtReleaseNo.Text = DT.Rows(0).Item(16) + ""
            txtText1.Text = DT.Rows(0).Item(17) + ""
            txtText2.Text = DT.Rows(0).Item(18) + ""
            txtText3.Text = DT.Rows(0).Item(19) + ""
            txtText4.Text = DT.Rows(0).Item(20) + ""
            txtText5.Text = DT.Rows(0).Item(21) + ""
            txtText6.Text = DT.Rows(0).Item(22) + ""
            ' The finish ID is column 24 and the spec ID is column 23, the reverse of their order
            ' in the SELECT.
            FinishRecID = DT.Rows(0).Item(24)
            SpecRecID = DT.Rows(0).Item(23)
            ' Only a ROHS value of exactly 1 ticks the box. Any other number clears it.
            If CInt(DT.Rows(0).Item(26)) = 1 Then
                chkRoHS.Checked = True
            Else
                chkRoHS.Checked = False
            End If
        Else
            ' With no job history, the profile is tried only when UseJobProfileFirst is False.
            ' When it is True, GetJobProfile is the caller falling back here, so this guard keeps
            ' the two methods from calling each other endlessly.
            If UseJobProfileFirst = False Then
                GetJobProfile()
            End If
        End If
        MyConn.Close()
        MyConn.Dispose()
        '------------------------------------------------------------------------
        If EditMode = False Then
            ' GetMJCMode is set to "PART" before GetMJCInfo, which runs only in MJC mode and
            ' outside edit mode.
            GetMJCMode = "PART"
            If MJCMode = 1 Then GetMJCInfo()
        End If
    End Sub

    ''' <summary>
    ''' Loads the newest job whose BATCH_NO is 'JOB PROFILE' for this part, accepting rows stored
    ''' under company 0 or under the current company. Positions used below: 0 REC_ID, 2 and 3
    ''' finish, 4 spec, 5 dept, 6 serial, 7 release, 8 to 13 text lines, 14 spec ID, 15 finish ID,
    ''' 16 ROHS.
    ''' </summary>
    Private Sub GetJobProfile()
        '------------------------------------------------------------------------
        'get job profile
        SQL = "SELECT " &
        "J.REC_ID, " &
        "J.JOB_NO, " &
        " F.FINISH, " &
        "F.FINISH_DESC, " &
        "S.SPECIFICATION, " &
        "D.DEPT,  " &
        "J.SERIAL_NO, " &
        "J.RELEASE_NO, " &
        "J.TEXT_LINE1, " &
        "J.TEXT_LINE2, " &
        "J.TEXT_LINE3, " &
        "J.TEXT_LINE4, " &
        "J.TEXT_LINE5, " &
        "J.TEXT_LINE6, " &
        "J.SPECIFICATION_ID, " &
        "J.FINISH_ID, " &
        " J.ROHS, " &
        " J.DEPT_ID " &
        " FROM " &
        " JOBS J, " &
        "SPECIFICATIONS S, " &
        "DEPARTMENTS D,  " &
        "FINISH F    " &
        "WHERE " &
        " J.FINISH_ID=F.REC_ID " &
        " AND J.BATCH_NO='JOB PROFILE' " &
        " AND J.DEPT_ID=D.REC_ID  " &
        "AND J.SPECIFICATION_ID=S.REC_ID  " &
        "AND (J.COY_ID=0 OR J.COY_ID=" & CoyRecID & ")" &
        " AND J.PART_ID=" & PartRecID &
        "    ORDER BY J.ID DESC"

        Dim MyConn As New OleDbConnection
        Dim MyDA As New OleDbDataAdapter
        Dim DT As New DataTable
        MyConn.ConnectionString = ValdaviaDBCS
        MyDA = New OleDbDataAdapter(SQL, MyConn)
        MyDA.Fill(DT)
        ' JobProfileID is reset before the check, so the tests at the end see 0 when no profile
        ' exists.
        JobProfileID = 0
        If DT.Rows.Count > 0 Then
            JobProfileID = DT.Rows(0).Item(0)
            txtFinish.Text = DT.Rows(0).Item(2) + "" & " " & DT.Rows(0).Item(3) + ""
            txtSpecification.Text = DT.Rows(0).Item(4) + ""
            If JobSerialUsed = 0 Then txtSerialNo.Text = DT.Rows(0).Item(6) + ""
            If JobReleaseUsed = 0 Then txtReleaseNo.Text = DT.Rows(0).Item(7) + ""
            cboDept.Text = DT.Rows(0).Item(5) + ""
            txtText1.Text = DT.Rows(0).Item(8) + ""
            txtText2.Text = DT.Rows(0).Item(9) + ""
            txtText3.Text = DT.Rows(0).Item(10) + ""
            txtText4.Text = DT.Rows(0).Item(11) + ""
            txtText5.Text = DT.Rows(0).Item(12) + ""
            txtText6.Text = DT.Rows(0).Item(13) + ""
            FinishRecID = DT.Rows(0).Item(15)
            SpecRecID = DT.Rows(0).Item(14)
            If CInt(DT.Rows(0).Item(16)) = 1 Then
                chkRoHS.Checked = True
            Else
                chkRoHS.Checked = False
            End If
            '-----------------------------------------
            If UseJobProfileFirst Then
                MsgBox("The job data is from a 'Job Profile' which may not be how the job was processed last time!", vbInformation + vbOKOnly, "Use Job Profile First")
            Else
                MsgBox("The job data is from a 'Job Profile' as this part has not been processed before!", vbInformation + vbOKOnly, "Job Profile")
            End If
            '-----------------------------------------
        End If
        MyConn.Close()
        MyConn.Dispose()
        '------------------------------------------------------------------------
        If EditMode = False Then
            GetMJCMode = "PART"
            If MJCMode = 1 Then GetMJCInfo()
        End If
        ' Profile processes are loaded only for cloned parts that have a profile. They depend on
        ' the FinishRecID, SpecRecID and JobProfileID set above.
        If JobProfileID > 0 And ClonedPart Then GetProfileProcesses()
        '******************************************************************************
        'if no profile get data from last job
        If JobProfileID = 0 And UseJobProfileFirst = True Then
            GetPartLastJobData()
            MsgBox("No job profile exists for this part. Job last data used.")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the treatment grid from scratch using processes linked to the finish, to the
    ''' specification and to the job profile.
    ''' </summary>
    Private Sub GetProfileProcesses()
        dgvTreatments.Rows.Clear()
        ' All three SELECTs must return the same 15 columns in the same order for the UNION to
        ' work. Column 7 (LINK_TYPE) records which source each row came from, UNION drops
        ' identical rows, and the final ORDER BY sorts the combined rows by L.POS.
        SQL = " SELECT " &
        "L.POS, " &
        "P.PROCESS_NAME, " &
        "P.PROCESS_NOTES, " &
        "P.NOTES, " &
        "P.PROCESS_TYPE, " &
        "L.REC1_ID, " &
        "L.REC2_ID, " &
        "L.LINK_TYPE, " &
        "L.ID, " &
        "P.FREEFORM, " &
        "P.SUBCON, " &
        "P.SC_ID,  " &
        "P.BOOKING, " &
        "P.PMIN, " &
        "P.PPER  " &
        "FROM " &
        "PROCESSES P, " &
        "LINK_TABLE L " &
        "WHERE  " &
        "L.LINK_TYPE='FINISH'  " &
        "AND P.REC_ID=L.REC2_ID " &
        "AND L.REC1_ID=" & FinishRecID
        '--------------------------------------------------------------------------------------
        SQL &= " UNION " &
        "SELECT " &
        "L.POS, " &
        "P.PROCESS_NAME, " &
        "P.PROCESS_NOTES, " &
        "P.NOTES, " &
        "P.PROCESS_TYPE, " &
        "L.REC1_ID, " &
        "L.REC2_ID, " &
        "L.LINK_TYPE, " &
        "L.ID, " &
        "P.FREEFORM, " &
        "P.SUBCON, " &
        "P.SC_ID, " &
        "  P.BOOKING, " &
        "P.PMIN, " &
        "P.PPER  " &
        "FROM " &
        "PROCESSES P, " &
        "LINK_TABLE L " &
        "WHERE  " &
        "L.LINK_TYPE='SPECIFICATION'  " &
        " AND P.REC_ID=L.REC2_ID " &
        "AND L.REC1_ID=" & SpecRecID
        '--------------------------------------------------------------------------------------
        SQL &= " UNION SELECT " &
        "L.POS, " &
        "P.PROCESS_NAME, " &
        "L.NOTES, " &
        "P.NOTES, " &
        "P.PROCESS_TYPE, " &
        "0, " &
        "L.REC2_ID, " &
        "L.LINK_TYPE, " &
        "0, " &
        "P.FREEFORM, " &
        "P.SUBCON, " &
        "P.SC_ID,  " &
        "  P.BOOKING, " &
        "P.PMIN, " &
        "P.PPER  " &
        "FROM " &
        "PROCESSES P, LINK_TABLE L " &
        "WHERE   LINK_TYPE = 'JOB' " &
        "AND  L.REC1_ID=" & JobProfileID &
        " AND L.REC2_ID=P.REC_ID  " &
        "ORDER BY L.POS"

        Dim MyConn As New OleDbConnection
        Dim MyDA As New OleDbDataAdapter
        Dim DT As New DataTable
        MyConn.ConnectionString = ValdaviaDBCS
        MyDA = New OleDbDataAdapter(SQL, MyConn)
        MyDA.Fill(DT)
        ' Each grid row gets "1" in cell 0 and query columns 0 to 14 in cells 1 to 15, so
        ' LINK_TYPE ends up in cell 8, where HighlightProcesses reads it. JOB rows get 0 in the
        ' link ID cell, matching the constant their SELECT returns.
        For i As Integer = 0 To DT.Rows.Count - 1
            If DT.Rows(i).Item(7) + "" = "JOB" Then 'Custom processes
                dgvTreatments.Rows.Add("1",
                                       DT.Rows(i).Item(0),
                                       DT.Rows(i).Item(1),
                                       DT.Rows(i).Item(2),
                                       DT.Rows(i).Item(3),
                                       DT.Rows(i).Item(4),
                                       DT.Rows(i).Item(5),
                                       DT.Rows(i).Item(6),
                                       DT.Rows(i).Item(7),
                                       0,
                                       DT.Rows(i).Item(9),
                                       DT.Rows(i).Item(10),
                                       DT.Rows(i).Item(11),
                                       DT.Rows(i).Item(12),
                                       DT.Rows(i).Item(13),
                                       DT.Rows(i).Item(14))
            Else
                dgvTreatments.Rows.Add("1",
                                       DT.Rows(i).Item(0),
                                       DT.Rows(i).Item(1),
                                       DT.Rows(i).Item(2),
                                       DT.Rows(i).Item(3),
                                       DT.Rows(i).Item(4),
                                       DT.Rows(i).Item(5),
                                       DT.Rows(i).Item(6),
                                       DT.Rows(i).Item(7),
                                       DT.Rows(i).Item(8),
                                       DT.Rows(i).Item(9),
                                       DT.Rows(i).Item(10),
                                       DT.Rows(i).Item(11),
                                       DT.Rows(i).Item(12),
                                       DT.Rows(i).Item(13),
                                       DT.Rows(i).Item(14))
            End If
        Next
        MyConn.Close()
        MyConn.Dispose()
        '-------------------------------------------------
        If HighLightProcessList Then HighlightProcesses()
    End Sub

    ''' <summary>
    ''' Colours each treatment row by the link type in cell 8: finish yellow, specification powder
    ''' blue, job light green. Rows with any other value keep their current colour.
    ''' </summary>
    Private Sub HighlightProcesses()
        For i As Integer = 0 To dgvTreatments.Rows.Count - 1
            If dgvTreatments.Rows(i).Cells(8).Value + "" = "FINISH" Then
                dgvTreatments.Rows(i).DefaultCellStyle.BackColor = Color.Yellow
            End If
            If dgvTreatments.Rows(i).Cells(8).Value + "" = "SPECIFICATION" Then
                dgvTreatments.Rows(i).DefaultCellStyle.BackColor = Color.PowderBlue
            End If
            If dgvTreatments.Rows(i).Cells(8).Value + "" = "JOB" Then
                dgvTreatments.Rows(i).DefaultCellStyle.BackColor = Color.LightGreen
            End If
        Next
    End Sub

End Class
