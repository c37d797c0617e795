' Handles the form's supplier (subcontractor) selection, removes a process's specification and job
' links, and exports every finish-to-process link into a new table, while also opening the
' attachments, where-used and duplicates views. Each database method opens its own OleDb
' connection from the shared connection string, runs one statement built in the shared SQL field,
' and closes the connection. The link deletes depend on ProcessRecID being set beforehand, and the
' supplier lookup writes its result to SubConID.
Imports System.Data.OleDb

Partial Public Class frmFinSpecPro
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Shared statement buffer that each method overwrites just before running it, so its value is
    ''' only meaningful inside that method.
    ''' </summary>
    Private SQL As String
    Private ProcessRecID As Long
    ''' <summary>
    ''' Database ID of the chosen supplier; zero means no supplier is chosen or the typed name
    ''' matched none.
    ''' </summary>
    Private SubConID As Long
    Private FinishRecID, SpecRecID, ProRecID, FinishID, SpecID, ProcessID, LinkID As Long
    Private LastFinishRecID, LastSpecRecID, LastProcessRecID As Long
    Private ProcessMode, FinishType As String
    Private Flinks, Slinks, Jlinks, Plinks, FinSpecCount As Integer
    Private FinishExists As Boolean

    Private Sub DeleteProcessSpecLinks()

        ' In LINK_TABLE, REC2_ID holds the process record ID, as the export join shows, so this
        ' removes only specification links that point at the current process. Fill is the call
        ' that runs the DELETE.
        SQL = "DELETE FROM LINK_TABLE WHERE LINK_TYPE='SPECIFICATION' AND REC2_ID=" & ProcessRecID

        Dim DBX As New OleDbConnection
        Dim RSX As New OleDbDataAdapter
        Dim DTX As New DataTable

        DBX.ConnectionString = ValdaviaDBCS
        RSX = New OleDbDataAdapter(SQL, DBX)
        RSX.Fill(DTX)

        RSX.Update(DTX)

        DBX.Close()
        DBX.Dispose()

    End Sub


    Private Sub DeleteProcessJobLinks()

        ' Same as the specification delete, but limited to JOB links of the current process.
        SQL = "DELETE FROM LINK_TABLE WHERE LINK_TYPE='JOB' AND REC2_ID=" & ProcessRecID

        Dim DBX As New OleDbConnection
        Dim RSX As New OleDbDataAdapter
        Dim DTX As New DataTable

        DBX.ConnectionString = ValdaviaDBCS
        RSX = New OleDbDataAdapter(SQL, DBX)
        RSX.Fill(DTX)

        RSX.Update(DTX)

        DBX.Close()
        DBX.Dispose()

    End Sub

    Private Sub GetSubCon()
        cboSubCon.Items.Clear()
        ' DISTINCT keeps each supplier name to one entry, and ORDER BY keeps the list
        ' alphabetical.
        SQL = "SELECT DISTINCT(COMPANY_NAME)FROM COMPANIES WHERE COMPANY_TYPE='SUPPLIER'  ORDER BY COMPANY_NAME "
        Dim DBX As New OleDbConnection
        Dim RSX As New OleDbDataAdapter
        Dim DTX As New DataTable

        DBX.ConnectionString = ValdaviaDBCS
        RSX = New OleDbDataAdapter(SQL, DBX)
        RSX.Fill(DTX)
        If DTX.Rows.Count > 0 Then
            Dim x As Integer
            With DTX
                For x = 0 To DTX.Rows.Count - 1
                    cboSubCon.Items.Add(DTX.Rows(x).Item(0) + "")
                Next
            End With
        End If
        DBX.Close()
        DBX.Dispose()

    End Sub
    Private Sub chkSubCon_CheckedChanged(sender As Object, e As EventArgs) Handles chkSubCon.CheckedChanged
        ' Checking reloads the supplier list each time. Unchecking hides it and resets both the ID
        ' and the text so no earlier supplier stays selected.
        If chkSubCon.Checked = True Then
            GetSubCon()
            cboSubCon.Visible = True
        Else
            cboSubCon.Visible = False
            SubConID = 0
            cboSubCon.Text = ""
        End If

    End Sub

    Private Sub GetSubConID()
        ' Both sides are upper-cased, so the match ignores case. With "acme" typed, the parameter
        ' becomes "ACME" and matches a stored "Acme".
        SQL = "SELECT ID FROM COMPANIES WHERE COMPANY_TYPE='SUPPLIER' AND UCASE(COMPANY_NAME)=?"
        Dim DBX As New OleDbConnection
        Dim RSX As New OleDbDataAdapter
        Dim DTX As New DataTable

        DBX.ConnectionString = ValdaviaDBCS
        RSX = New OleDbDataAdapter(SQL, DBX)
        ' OleDb binds parameters by position, so the name "?" is only a placeholder.
        RSX.SelectCommand.Parameters.AddWithValue("?", UCase(cboSubCon.Text))
        RSX.Fill(DTX)
        If DTX.Rows.Count > 0 Then
            ' If several suppliers share the name, the first returned row supplies the ID.
            SubConID = DTX.Rows(0).Item(0)
        Else
            SubConID = 0
        End If
        DBX.Close()
        DBX.Dispose()
    End Sub

    Private Sub cboSubCon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSubCon.SelectedIndexChanged

    End Sub

    Private Sub btnAttachments_Click(sender As Object, e As EventArgs) Handles btnAttachments.Click
        ' The attachments form reads this shared code to know which kind of record it serves, so
        ' it must be set before the dialog opens.
        modValdavia.AttCode = "SPECIFICATION"
        ' Closing the default instance first means ShowDialog opens a fresh form rather than a
        ' reused one.
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        ' Runs after the modal dialog returns, so the form's attachment list reflects any changes
        ' made there.
        GetRecordAttachments()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        pnlWhereUsed.Visible = False
    End Sub

    Private Sub btnUsedWhere_Click(sender As Object, e As EventArgs) Handles btnUsedWhere.Click
        pnlWhereUsed.Visible = True
        GetUsedWhere()
    End Sub
    Private Sub dgvProcesses_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProcesses.CellClick

    End Sub
    Private Sub dgvProcesses_SelectionChanged(sender As Object, e As EventArgs) Handles dgvProcesses.SelectionChanged
        ' Fires on every selection change, including ones made in code while the grid is being
        ' filled.
        ProcessSelected()
    End Sub
    Private Sub dgvProcesses_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProcesses.CellContentClick

    End Sub

    Private Sub btnExportFinishes_Click(sender As Object, e As EventArgs) Handles btnExportFinishes.Click
        ' SELECT INTO makes a new table from FINISH links only. The parentheses around the first
        ' join are required by Jet/Access SQL whenever more than one join is used.
        SQL = "SELECT   F.FINISH,   F.FINISH_DESC,   L.POS,   P.PROCESS_NAME,   " _
              & "P.PROCESS_NOTES,   P.NOTES,   P.PROCESS_TYPE,   L.REC1_ID,   L.REC2_ID,   " _
              & "L.LINK_TYPE,   L.ID,   P.FREEFORM,   P.SUBCON,   P.SC_ID,   P.BOOKING,   " _
              & "P.PMIN,   P.PPER " _
              & "INTO NEW_FINISH_PROCESSES " _
              & "FROM (FINISH AS F INNER JOIN LINK_TABLE AS L ON L.REC1_ID = F.REC_ID) " _
              & "INNER JOIN PROCESSES AS P ON P.REC_ID = L.REC2_ID " _
              & "WHERE L.LINK_TYPE = 'FINISH';"
        Dim DBX As New OleDbConnection
        Dim RSX As New OleDbDataAdapter
        Dim DTX As New DataTable

        DBX.ConnectionString = ValdaviaDBCS
        DBX.Open()
        ' Any table left by an earlier export is dropped first so the export can be repeated.
        Try
            Dim DropCmd As New OleDbCommand("DROP TABLE NEW_FINISH_PROCESSES", DBX)
            DropCmd.ExecuteNonQuery()
        Catch ex As OleDbException
        End Try
        RSX = New OleDbDataAdapter(SQL, DBX)
        ' Fill runs the make-table statement, which creates NEW_FINISH_PROCESSES on the open
        ' connection.
        RSX.Fill(DTX)
        RSX.Update(DTX)

        DBX.Close()
        DBX.Dispose()
    End Sub

    Private Sub btnDuplicateManager_Click(sender As Object, e As EventArgs) Handles btnDuplicateManager.Click
        frmDuplicates.ShowDialog()
        ' Reloads the finishes after the modal dialog closes so the form reflects whatever was
        ' changed there.
        RefreshFinishes()
    End Sub
End Class
