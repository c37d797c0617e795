Public Class frmPerformance

    ' Number of database round trips the test times.
    Private Const RoundTrips As Integer = 50

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Times RoundTrips database round trips, each opening a connection, reading the SETTINGS row
    ''' and closing, as the forms do for each query. The round trips per second are kept as this
    ''' workstation's REF_VALUE in REFERENCE_TABLE, which FirstSysChk reads: once it is above 0 the
    ''' first-off check is no longer offered.
    ''' </summary>
    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        btnRun.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        txtResult.Text = "Workstation: " & System.Environment.MachineName & vbCrLf & "Database: " & DatabasePath & vbCrLf
        Application.DoEvents()

        Dim sw As New Stopwatch
        Try
            sw.Start()
            For i As Integer = 1 To RoundTrips
                Dim cn As New OleDb.OleDbConnection
                Dim dt As New DataTable
                cn.ConnectionString = ValdaviaDBCS
                cn.Open()
                Dim da As New OleDb.OleDbDataAdapter("SELECT * FROM SETTINGS WHERE ID=1", cn)
                da.Fill(dt)
                cn.Close()
                cn.Dispose()
            Next
            sw.Stop()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            btnRun.Enabled = True
            txtResult.Text &= "The test failed: " & ex.Message
            Exit Sub
        End Try

        Dim Seconds As Double = sw.Elapsed.TotalSeconds
        Dim PerSecond As Double = Math.Ceiling(RoundTrips / Math.Max(Seconds, 0.000001))
        txtResult.Text &= RoundTrips & " round trips in " & Format(sw.Elapsed.TotalMilliseconds, "0") & " ms" & vbCrLf _
            & "Average round trip: " & Format(sw.Elapsed.TotalMilliseconds / RoundTrips, "0.00") & " ms" & vbCrLf _
            & "Round trips per second: " & PerSecond & vbCrLf

        SaveResult(PerSecond)

        Me.Cursor = Cursors.Default
        btnRun.Enabled = True
    End Sub

    Private Sub SaveResult(ByVal PerSecond As Double)
        ' The workstation row is found as GetWorkStation finds it, by the machine name.
        Dim SQL As String = "UPDATE REFERENCE_TABLE SET REF_VALUE=? WHERE (REF_TYPE='WORKSTATION' OR REF_TYPE='OLD WORKSTATION') AND REF_NAME=?"
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", PerSecond))
        da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", System.Environment.MachineName.ToString))
        Try
            da.Fill(dt)
            da.Update(dt)
            txtResult.Text &= "Result kept for this workstation."
        Catch ex As Exception
            txtResult.Text &= "The result could not be kept: " & ex.Message
        End Try
        cn.Close()
        cn.Dispose()
    End Sub

End Class
