''' <summary>
''' Shows a grid of sales jobs when the form opens and again each time Search is clicked.
''' RefreshJobs builds the query from the search box and the open-only box, fills a DataTable, binds
''' it to the grid and shows the row count.
''' </summary>
Public Class frmJobTracking

    Private Sub frmJobTracking_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshJobs()
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        RefreshJobs()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lists the sales jobs whose job number, order number, part number or customer name contains
    ''' the search text, with the department the job is in, its status and its dates.
    ''' </summary>
    Private Sub RefreshJobs()
        Dim SQL As String = "SELECT J.JOB_NO AS Job, C.COMPANY_NAME AS Customer, O.ORDER_NO AS PO, " _
            & " P.PART_NO AS Part, P.PART_NAME AS Description, D.DEPT AS Dept, J.DELAYED AS Status, " _
            & " IIF(J.ON_HOLD=1,'YES','NO') AS OnHold, J.ORDER_QTY AS Qty, J.PROCESSED_QTY AS Done, " _
            & " O.ORDER_DATE AS Received, J.DATE_REQ AS Required, J.START_DATE AS Started, J.DATE_COMPLETE AS Completed " _
            & " FROM JOBS J, ORDERS O, COMPANIES C, PARTS P, DEPARTMENTS D " _
            & " WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.COY_ID=C.REC_ID " _
            & " AND INSTR(C.COMPANY_TYPE,'CUSTOMER')>0 AND J.PART_ID=P.REC_ID AND J.DEPT_ID=D.REC_ID "
        ' The clause and its four parameters below are added under the same test, so the markers
        ' and parameters always match: four of each, or none.
        If txtSearch.Text <> "" Then
            SQL &= " AND (INSTR(J.JOB_NO,?)>0 OR INSTR(O.ORDER_NO,?)>0 OR INSTR(P.PART_NO,?)>0 OR INSTR(C.COMPANY_NAME,?)>0) "
        End If
        ' Unfinished jobs are the ones with no completion date.
        If chkOpenOnly.Checked Then SQL &= " AND J.DATE_COMPLETE IS NULL "
        SQL &= " ORDER BY J.ID DESC"

        ' The adapter opens and closes this connection itself during Fill.
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, cn)
        If txtSearch.Text <> "" Then
            ' The same text fills each of the four positional markers.
            For i As Integer = 1 To 4
                da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", txtSearch.Text))
            Next
        End If
        ' If the query fails, the message is shown and the table is still bound, so the grid and
        ' count show whatever rows were loaded, possibly none.
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Job Tracking")
        End Try
        cn.Close()
        cn.Dispose()

        dgvJobs.DataSource = dt
        lblCount.Text = "Jobs: " & dt.Rows.Count
    End Sub

End Class
