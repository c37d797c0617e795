Public Class frmDuplicates

    Private Sub frmDuplicates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboTable.Items.Clear()
        cboTable.Items.Add("FINISH")
        cboTable.Items.Add("SPECIFICATIONS")
        ' Setting the index lists the duplicates through SelectedIndexChanged.
        cboTable.SelectedIndex = 0
    End Sub

    Private Sub cboTable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTable.SelectedIndexChanged
        RefreshDuplicates()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lists the finishes or specifications whose REC_ID is held by more than one row: as in
    ''' mdiValdavia's CheckDuplicateSpec, such rows are duplicates of one record.
    ''' </summary>
    Private Sub RefreshDuplicates()
        Dim SQL As String
        If cboTable.Text = "FINISH" Then
            SQL = "SELECT ID, REC_ID, FINISH, FINISH_DESC, NOTES FROM FINISH " _
                & " WHERE REC_ID IN (SELECT REC_ID FROM FINISH GROUP BY REC_ID HAVING COUNT(ID)>1) ORDER BY REC_ID, ID"
        Else
            SQL = "SELECT ID, REC_ID, SPECIFICATION, FINISH_ID, NOTES FROM SPECIFICATIONS " _
                & " WHERE REC_ID IN (SELECT REC_ID FROM SPECIFICATIONS GROUP BY REC_ID HAVING COUNT(ID)>1) ORDER BY REC_ID, ID"
        End If

        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, cn)
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Duplicates")
        End Try
        cn.Close()
        cn.Dispose()

        dgvDuplicates.DataSource = dt
        lblInfo.Text = dt.Rows.Count & " rows sharing a REC_ID. Select the row to keep and merge."
    End Sub

    ''' <summary>
    ''' Keeps the selected row and deletes the other rows with its REC_ID, as CheckDuplicateSpec
    ''' does. Jobs, parts and links refer to the REC_ID, so they now point at the kept row.
    ''' </summary>
    Private Sub btnMerge_Click(sender As Object, e As EventArgs) Handles btnMerge.Click
        If dgvDuplicates.CurrentRow Is Nothing Then Exit Sub
        Dim KeepID As Long = dgvDuplicates.CurrentRow.Cells("ID").Value
        Dim RecID As Long = dgvDuplicates.CurrentRow.Cells("REC_ID").Value
        Dim RecName As String = dgvDuplicates.CurrentRow.Cells(2).Value & ""
        If MsgBox("Keep " & RecName & " (ID " & KeepID & ") and remove the other rows with REC_ID " & RecID & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Duplicates") = MsgBoxResult.No Then Exit Sub

        Dim SQL As String
        If cboTable.Text = "FINISH" Then
            SQL = "DELETE FROM FINISH WHERE REC_ID=? AND ID<>?"
        Else
            SQL = "DELETE FROM SPECIFICATIONS WHERE REC_ID=? AND ID<>?"
        End If
        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, cn)
        da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", RecID))
        da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", KeepID))
        Try
            da.Fill(dt)
            da.Update(dt)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Duplicates")
        End Try
        cn.Close()
        cn.Dispose()

        RefreshDuplicates()
    End Sub

End Class
