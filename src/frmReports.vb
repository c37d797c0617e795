''' <summary>
''' Shows the report files of a local folder and a shared folder side by side. It lets the user run,
''' copy either way or delete a local report, each picked by its name without the extension. Every
''' action works from the selected list entry and rebuilds the path from the folder, the name and
''' ".rep". Afterwards it calls RefreshReports so both lists match the disk again. Running hands the
''' name to the main window's report combo instead of opening the file here.
''' </summary>
Public Class frmReports

    ' The folders mdiValdavia uses for reports: the local one its Reports menu lists and runs, and
    ' the shared one it creates at start-up.
    Private Function LocalReports() As String
        ' The trailing backslash lets callers append a name and extension directly, so "Monthly"
        ' becomes the Reports folder plus "Monthly.rep".
        Return LocalPath & "Reports\"
    End Function

    Private Function ServerReports() As String
        Return ServerPath & "Shared\ObmeRen\Reports\"
    End Function

    Private Sub frmReports_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshReports()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshReports()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub RefreshReports()
        FillList(lstLocal, LocalReports())
        FillList(lstServer, ServerReports())
    End Sub

    ''' <summary>
    ''' Lists the .rep files of a folder by name without ".rep", as GetLocalReports does.
    ''' </summary>
    Private Sub FillList(ByVal lst As ListBox, ByVal Folder As String)
        lst.Items.Clear()
        ' A missing or unreadable folder is swallowed here, leaving that list empty.
        Try
            Dim DirInfo As New IO.DirectoryInfo(Folder)
            For Each NextFile As IO.FileInfo In DirInfo.GetFiles("*.rep")
                lst.Items.Add(Replace(NextFile.Name, ".rep", ""))
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs the selected local report through mdiValdavia's Reports menu combo, whose TextChanged
    ''' handler checks the permission, prepares BusinessObjects and opens the report.
    ''' </summary>
    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        ' Text is empty while nothing is selected, so the button does nothing then.
        If lstLocal.Text = "" Then Exit Sub
        Try
            mdiValdavia.tcbReports.Text = lstLocal.Text
        Catch ex As Exception
            MsgBox("The report could not be run: " & ex.Message, MsgBoxStyle.Exclamation, "Reports")
        End Try
    End Sub

    Private Sub lstLocal_DoubleClick(sender As Object, e As EventArgs) Handles lstLocal.DoubleClick
        btnRun.PerformClick()
    End Sub

    Private Sub btnCopyToServer_Click(sender As Object, e As EventArgs) Handles btnCopyToServer.Click
        If lstLocal.Text = "" Then Exit Sub
        CopyReport(LocalReports(), ServerReports(), lstLocal.Text)
    End Sub

    Private Sub btnCopyToLocal_Click(sender As Object, e As EventArgs) Handles btnCopyToLocal.Click
        If lstServer.Text = "" Then Exit Sub
        CopyReport(ServerReports(), LocalReports(), lstServer.Text)
    End Sub

    Private Sub CopyReport(ByVal FromFolder As String, ByVal ToFolder As String, ByVal ReportName As String)
        Try
            ' Creates the target folder if it is missing, for example on the first copy to the
            ' shared folder, and does nothing if it already exists.
            IO.Directory.CreateDirectory(ToFolder)
            If IO.File.Exists(ToFolder & ReportName & ".rep") Then
                If MsgBox("Replace the report " & ReportName & " in " & ToFolder & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Reports") = MsgBoxResult.No Then Exit Sub
            End If
            ' Overwriting is allowed because any existing file was already confirmed above.
            IO.File.Copy(FromFolder & ReportName & ".rep", ToFolder & ReportName & ".rep", True)
        Catch ex As Exception
            MsgBox("The report could not be copied: " & ex.Message, MsgBoxStyle.Exclamation, "Reports")
        End Try
        ' Runs after a failed copy too, but not after the user declines, since that Exit Sub
        ' leaves before reaching it.
        RefreshReports()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If lstLocal.Text = "" Then Exit Sub
        If MsgBox("Delete the report " & lstLocal.Text & " from this workstation?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Reports") = MsgBoxResult.No Then Exit Sub
        Try
            IO.File.Delete(LocalReports() & lstLocal.Text & ".rep")
        Catch ex As Exception
            MsgBox("The report could not be deleted: " & ex.Message, MsgBoxStyle.Exclamation, "Reports")
        End Try
        RefreshReports()
    End Sub

End Class
