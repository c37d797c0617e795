' Keeps a part's price in step with its two cost boxes, and shows the current part's attachment
' count and pretreat choices. Pricing writes the sum and marks it green, while the sub-cost
' handler turns it pink when the shown price no longer matches that sum. GetRecordAttachments
' copies PartRecID into the shared AttRecId, which GetRecIDAttached then uses to count
' REFERENCE_TABLE rows. The attachments dialog runs with AttCode set, and the count is reloaded
' after it closes.
Imports System.Data.OleDb
Partial Public Class frmParts
    Inherits System.Windows.Forms.Form

    Private Sub Pricing()
        ' Val reads text it cannot parse as 0, so cost "12.5" and sub-cost "3.125" give "15.625",
        ' with at least two and up to four decimals.
        txtPrice.Text = Format(Val(txtCost.Text) + Val(txtSubCost.Text), "0.00##")
        txtPrice.BackColor = Color.LightGreen
    End Sub

    Private Sub btnUpdatePrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdatePrice.Click
        Call Pricing()
    End Sub

    Private Sub txtSubCost_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubCost.TextChanged
        ' Pink only when both costs are positive and the price no longer equals their sum as
        ' formatted by Pricing. In every other case the price is shown as current.
        If Val(txtCost.Text) > 0 And Val(txtSubCost.Text) > 0 Then
            ' Both sides pass through Val, so "15.6250" and "15.625" count as equal and stay
            ' green.
            If Val(txtPrice.Text) <> Val(Format(Val(txtCost.Text) + Val(txtSubCost.Text), "0.00##")) Then txtPrice.BackColor = Color.LightPink : Exit Sub
        End If
        txtPrice.BackColor = Color.LightGreen
    End Sub

    Private Sub txtWAlM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWAlM.TextChanged
        Call AddMins()
    End Sub

    Private Sub txtWAdM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWAdM.TextChanged
        Call AddMins()
    End Sub

    Private Sub GetRecordAttachments()
        AttRecId = PartRecID 'get the part ID
        ' The button is enabled only for a positive part ID, yet the count query below still runs.
        If AttRecId > 0 Then
            btnAttachments.Enabled = True
        Else
            btnAttachments.Enabled = False
        End If
        Call GetRecIDAttached()
    End Sub

    Private Sub GetRecIDAttached()
        Dim oleDBConn As OleDbConnection
        Dim dbCommand As OleDbDataAdapter
        Dim dTable As DataTable
        Dim dRow As DataRow
        Dim SQL As String
        Dim RecCt As Short

        oleDBConn = New OleDbConnection
        dbCommand = New OleDbDataAdapter
        dTable = New DataTable

        oleDBConn.ConnectionString = ValdaviaDBCS
        ' COUNT returns one row even when nothing matches, so Rows(0) below exists and no
        ' attachments shows "Attachments (0)".
        SQL = "SELECT COUNT(ID) FROM REFERENCE_TABLE WHERE ATTCODE='" & "PART" & "' AND PART_ID=" & AttRecId
        dbCommand = New OleDbDataAdapter(SQL, oleDBConn)
        dbCommand.Fill(dTable)
        dbCommand.Update(dTable)
        dRow = dTable.Rows(0)
        ' Adding 0 makes the value numeric before it is stored in the Short.
        RecCt = dRow(0) + 0
        btnAttachments.Text = "Attachments (" & RecCt & ")"
        oleDBConn.Close()
        oleDBConn.Dispose()
    End Sub

    Private Sub btnAttachments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachments.Click
        AttCode = "PART"    'set the code so we'll know which code we are working with
        ' Closing first lets the default instance open again as a modal dialog.
        frmAttachments.Close()
        frmAttachments.ShowDialog()
        Call GetRecordAttachments()
    End Sub

    Private Sub GetPretreat()
        'Lists pre-treat uniquely that are entered on parts
        'that are in the database.
        cboPretreat.Items.Clear()
        ' UCASE with DISTINCT merges values that differ only in case, and LEN>0 leaves out empty
        ' and null entries.
        SQL = "SELECT DISTINCT(UCASE(PRETREAT)) FROM PARTS WHERE LEN(PRETREAT)>0"

        Dim oleDBConn As OleDbConnection
        Dim dbCommand As OleDbDataAdapter
        Dim dTable As DataTable
        oleDBConn = New OleDbConnection
        dbCommand = New OleDbDataAdapter
        dTable = New DataTable
        Dim dRow As DataRow
        oleDBConn.ConnectionString = ValdaviaDBCS
        dbCommand = New OleDbDataAdapter(SQL, oleDBConn)
        dbCommand.Fill(dTable)
        If dTable.Rows.Count > 0 Then
            For rw As Integer = 0 To dTable.Rows.Count - 1
                dRow = dTable.Rows(rw)
                ' Adding "" turns each value into a string for the list.
                cboPretreat.Items.Add(dRow(0) + "")
            Next
        End If
        oleDBConn.Close()
        oleDBConn.Dispose()
    End Sub

    Private Sub cboPretreat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPretreat.Click
        ' The list is rebuilt on every click, so newly saved pretreat values appear.
        Call GetPretreat()
    End Sub
End Class
