Public Class frmWorkFlow

    Private Sub frmWorkFlow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshWorkFlow()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshWorkFlow()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Counts the open sales jobs (not complete, not deleted, as frmOrderProcessing counts jobs in
    ''' process) and their outstanding parts by department, and shows the totals against the
    ''' TOTAL JOB CAPACITY and TOTAL PART CAPACITY bands of REFERENCE_TABLE.
    ''' </summary>
    Private Sub RefreshWorkFlow()
        Dim SQL As String = "SELECT D.DEPT AS Dept, D.NOTES AS Notes, COUNT(J.ID) AS Jobs, SUM(J.ORDER_QTY-J.PROCESSED_QTY) AS Parts " _
            & " FROM JOBS J, ORDERS O, DEPARTMENTS D " _
            & " WHERE J.ORDER_ID=O.REC_ID AND O.ORDER_TYPE='SALES' AND J.DEPT_ID=D.REC_ID " _
            & " AND J.DATE_COMPLETE IS NULL AND INSTR(J.DELAYED,'DELETED')=0 " _
            & " GROUP BY D.DEPT, D.NOTES ORDER BY D.DEPT"

        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, cn)
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Work-Flow")
        End Try
        cn.Close()
        cn.Dispose()
        dgvDepts.DataSource = dt

        Dim Jobs As Double = 0
        Dim Parts As Double = 0
        For Each r As DataRow In dt.Rows
            If Not IsDBNull(r("Jobs")) Then Jobs += r("Jobs")
            If Not IsDBNull(r("Parts")) Then Parts += r("Parts")
        Next
        lblJobs.Text = "Total jobs in process: " & Jobs & GetCapacity("TOTAL JOB CAPACITY", Jobs)
        lblParts.Text = "Total parts in process: " & Parts & GetCapacity("TOTAL PART CAPACITY", Parts)
    End Sub

    ''' <summary>
    ''' The REF_TEXT of the capacity band whose VAL1 to VAL2 range holds the total, as GetJIP and
    ''' GetPIP find it; "" when no band holds it.
    ''' </summary>
    Private Function GetCapacity(ByVal RefType As String, ByVal Total As Double) As String
        Dim SQL As String = "SELECT REF_TEXT FROM REFERENCE_TABLE WHERE REF_TYPE=? AND VAL1<=? AND VAL2>=?"
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", RefType))
        da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", Total))
        da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", Total))
        GetCapacity = ""
        Try
            da.Fill(dt)
            If dt.Rows.Count > 0 Then GetCapacity = " - " & dt.Rows(0)(0) & ""
        Catch ex As Exception
        End Try
        cn.Close()
        cn.Dispose()
    End Function

End Class
