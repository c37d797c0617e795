''' <summary>
''' Lists contacts joined to their companies in dgvContacts, filtered by the search text and the
''' company type chosen in cboCoyType. Loading the form picks the first type and runs the query, and
''' each Search click reruns it. RefreshContacts builds the SQL text and its positional parameters
''' under the same two conditions, fills a new table, binds it and shows the row count.
''' </summary>
Public Class frmContacts

    Private Sub frmContacts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboCoyType.SelectedIndex = 0
        RefreshContacts()
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        RefreshContacts()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lists the contacts of customers and suppliers whose name, company or e-mail contains the
    ''' search text, optionally for one company type (CONTACTS.COY_TYPE).
    ''' </summary>
    Private Sub RefreshContacts()
        Dim SQL As String = "SELECT C.COMPANY_NAME AS Company, T.COY_TYPE AS Account, T.FULL_NAME AS Contact, " _
            & " T.CONTACT_TYPE AS Role, T.TELEPHONE AS Telephone, T.MOBILE AS Mobile, T.EMAIL AS Email, T.NOTES AS Notes " _
            & " FROM CONTACTS T, COMPANIES C WHERE T.COY_ID=C.REC_ID "
        If txtSearch.Text <> "" Then
            SQL &= " AND (INSTR(T.FULL_NAME,?)>0 OR INSTR(C.COMPANY_NAME,?)>0 OR INSTR(T.EMAIL,?)>0) "
        End If
        ' "ALL" or a blank type adds no type filter.
        If cboCoyType.Text <> "ALL" And cboCoyType.Text <> "" Then SQL &= " AND T.COY_TYPE=? "
        SQL &= " ORDER BY C.COMPANY_NAME, T.FULL_NAME"

        Dim cn As New OleDb.OleDbConnection
        Dim dt As New DataTable
        cn.ConnectionString = ValdaviaDBCS
        Dim da As New OleDb.OleDbDataAdapter(SQL, cn)
        If txtSearch.Text <> "" Then
            ' OleDb matches "?" placeholders by position, so parameters must be added in SQL
            ' order: the three search copies, then the type. For example, searching "smith" with
            ' type "CUSTOMER" adds smith, smith, smith, CUSTOMER.
            For i As Integer = 1 To 3
                da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", txtSearch.Text))
            Next
        End If
        If cboCoyType.Text <> "ALL" And cboCoyType.Text <> "" Then
            da.SelectCommand.Parameters.Add(New OleDb.OleDbParameter("?", cboCoyType.Text))
        End If
        ' A failed query only shows its message; the grid and count are still updated below from
        ' whatever the table holds.
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Contacts")
        End Try
        cn.Close()
        cn.Dispose()

        dgvContacts.DataSource = dt
        lblCount.Text = "Contacts: " & dt.Rows.Count
    End Sub

End Class
