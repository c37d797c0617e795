Imports System.Data.OleDb

''' <summary>
''' Keeps the DEPARTMENTS rows (DEPT code and NOTES; REC_ID is the number jobs and tanks refer
''' to, and row REC_ID 0 is the reserved "none" department, which is not shown). With GetDeptFor
''' "JOB" the chosen department goes back to the job being edited in frmOrderProcessing.
''' </summary>
Public Class frmDepartments

    ''' <summary>
    ''' ID of the selected row, 0 when none is selected. Save uses it to choose between insert and
    ''' update, and Delete and Select do nothing while it is 0.
    ''' </summary>
    Private DeptID As Integer = 0
    ''' <summary>
    ''' REC_ID of the selected row, the number that JOBS and PROCESS_TANKS store in DEPT_ID. Delete
    ''' uses it to count references.
    ''' </summary>
    Private DeptRecID As Integer = 0

    Private Sub frmDepartments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnSelect.Visible = (GetDeptFor = "JOB")
        GetDepartments()
        ' Clearing after the load starts the form with nothing selected and with Delete and Select
        ' disabled.
        ClearDepartment()
    End Sub

    Private Sub GetDepartments()
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        ' REC_ID>0 hides the reserved row. ID and REC_ID are fetched only for the hidden columns
        ' that the cell click reads.
        Dim da As New OleDbDataAdapter("SELECT ID, REC_ID, DEPT, NOTES FROM DEPARTMENTS WHERE REC_ID>0 ORDER BY DEPT", cn)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        cn.Dispose()
        dgvDepartments.DataSource = dt
        With dgvDepartments
            .Columns("ID").Visible = False
            .Columns("REC_ID").Visible = False
            .Columns("DEPT").HeaderText = "Department"
            .Columns("NOTES").HeaderText = "Notes"
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        End With
        dgvDepartments.ClearSelection()
    End Sub

    Private Sub ClearDepartment()
        DeptID = 0
        DeptRecID = 0
        txtDept.Text = ""
        txtNotes.Text = ""
        btnDelete.Enabled = False
        btnSelect.Enabled = False
    End Sub

    Private Sub dgvDepartments_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDepartments.CellClick
        ' Header clicks arrive with RowIndex -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim Row As DataGridViewRow = dgvDepartments.Rows(e.RowIndex)
        DeptID = Row.Cells("ID").Value
        DeptRecID = Row.Cells("REC_ID").Value
        txtDept.Text = Row.Cells("DEPT").Value & ""
        txtNotes.Text = Row.Cells("NOTES").Value & ""
        btnDelete.Enabled = True
        btnSelect.Enabled = True
    End Sub

    Private Sub dgvDepartments_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDepartments.CellDoubleClick
        ' The first click of the pair has already run CellClick, so DeptID is set before Select
        ' acts.
        If e.RowIndex >= 0 And GetDeptFor = "JOB" Then btnSelect_Click(sender, e)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        dgvDepartments.ClearSelection()
        ClearDepartment()
        txtDept.Focus()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only an empty name is rejected; a duplicate name or one made of spaces is accepted.
        If txtDept.Text = "" Then
            MsgBox("A department is required.", MsgBoxStyle.Exclamation, "Departments")
            txtDept.Focus()
            Exit Sub
        End If
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As OleDbDataAdapter
        Dim dt As New DataTable
        ' DeptID 0 means no row is selected, so Save inserts. Otherwise it updates by ID and
        ' leaves REC_ID unchanged, so existing references keep pointing at the department.
        If DeptID = 0 Then
            ' A new department takes the next REC_ID.
            Dim RecID As Integer = 1
            da = New OleDbDataAdapter("SELECT MAX(REC_ID) FROM DEPARTMENTS", cn)
            da.Fill(dt)
            ' With REC_IDs 0, 1 and 4 the new one is 5. An empty table gives a null MAX, so RecID
            ' stays 1.
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then RecID = dt.Rows(0)(0) + 1
            dt = New DataTable
            da = New OleDbDataAdapter("INSERT INTO DEPARTMENTS (REC_ID, DEPT, NOTES) VALUES (?, ?, ?)", cn)
            da.SelectCommand.Parameters.AddWithValue("?", RecID)
            da.SelectCommand.Parameters.AddWithValue("?", txtDept.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtNotes.Text)
        Else
            da = New OleDbDataAdapter("UPDATE DEPARTMENTS SET DEPT=?, NOTES=? WHERE ID=?", cn)
            da.SelectCommand.Parameters.AddWithValue("?", txtDept.Text)
            da.SelectCommand.Parameters.AddWithValue("?", txtNotes.Text)
            da.SelectCommand.Parameters.AddWithValue("?", DeptID)
        End If
        ' Fill is what executes the INSERT or UPDATE held in the select command.
        da.Fill(dt)
        da.Update(dt)
        cn.Close()
        cn.Dispose()

        ' Reloading and then clearing shows the change with nothing left selected.
        GetDepartments()
        ClearDepartment()
    End Sub

    ''' <summary>
    ''' Jobs and process tanks are listed through an inner join on their department, so a
    ''' department still in use is not deleted.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If DeptID = 0 Then Exit Sub
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim Used As Integer = 0
        ' DEPT_ID holds REC_ID, not ID, so the counts use DeptRecID. COUNT always returns one row,
        ' so Rows(0) exists. For example, two jobs and no tanks make Used 2 and block the delete.
        For Each SQL As String In New String() {"SELECT COUNT(ID) FROM JOBS WHERE DEPT_ID=?", "SELECT COUNT(ID) FROM PROCESS_TANKS WHERE DEPT_ID=?"}
            Dim da As New OleDbDataAdapter(SQL, cn)
            Dim dt As New DataTable
            da.SelectCommand.Parameters.AddWithValue("?", DeptRecID)
            da.Fill(dt)
            Used = Used + dt.Rows(0)(0)
        Next
        If Used > 0 Then
            cn.Dispose()
            MsgBox(txtDept.Text & " is used by jobs or process tanks and cannot be deleted.", MsgBoxStyle.Exclamation, "Departments")
            Exit Sub
        End If
        ' Answering No leaves the department untouched; Yes goes on to the delete.
        If MsgBox("Are you sure you want to delete " & txtDept.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Departments") = MsgBoxResult.No Then
            cn.Dispose()
            Exit Sub
        End If
        Dim daDel As New OleDbDataAdapter("DELETE FROM DEPARTMENTS WHERE ID=?", cn)
        Dim dtDel As New DataTable
        daDel.SelectCommand.Parameters.AddWithValue("?", DeptID)
        daDel.Fill(dtDel)
        daDel.Update(dtDel)
        cn.Close()
        cn.Dispose()
        GetDepartments()
        ClearDepartment()
    End Sub

    ''' <summary>
    ''' Setting the job's department box makes frmOrderProcessing look up its DeptRecID.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Select does nothing until a row has been clicked.
        If DeptID = 0 Then Exit Sub
        frmOrderProcessing.cboDept.Text = txtDept.Text
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
