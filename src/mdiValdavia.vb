' Hosts the main MDI window's handlers for file dialogs, window arrangement and shutdown. Closing
' runs through the FormClosing handler, which asks for confirmation or a database backup, may
' delete output files, and logs the user off only when the close goes ahead. The backup copies the
' Access database named in the shared data-source setting into the backup folder, under a file
' name stamped with the current day. Several flags shared with the rest of the program steer this
' path: AutoBackUp, NoPromptClose and ClearOutputFiles.
Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Threading
Imports System.IO.Compression

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    Friend WithEvents tscPrintDocuments As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents mnuPrinterSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTracking As System.Windows.Forms.Button
    Friend WithEvents btnSQL As System.Windows.Forms.Button
    Friend WithEvents tsmLocal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrUpdateCheck As System.Windows.Forms.Timer
    Friend WithEvents tsmSE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmTurnover As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrChildUpdate As System.Windows.Forms.Timer
    Friend WithEvents WhatsNewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrConnection As System.Windows.Forms.Timer
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JobTrackingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEmailInv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picSample As System.Windows.Forms.PictureBox
    Friend WithEvents tsmSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOnlineReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmWFC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAttached As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPerform As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssBuild As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsmArchive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmArchiveData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRustDesk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmChatGPT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrDeleteDataFile As System.Windows.Forms.Timer
    Friend WithEvents tsmWebApps As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrDeleteCSV As System.Windows.Forms.Timer
    Friend WithEvents tsm64bit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNCRAIReport As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' When True, the closing handler skips deleting output files even if ClearOutputFiles is set.
    ''' </summary>
    Private ePDFs As Boolean

    Private Sub OpenFile(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        With OpenFileDialog
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            .Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

            If .ShowDialog(Me) = DialogResult.OK Then
                Dim file = .FileName
            End If
        End With
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim SaveFileDialog As New System.Windows.Forms.SaveFileDialog With {.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments, .Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"}

        If SaveFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Dim FileName = SaveFileDialog.FileName
        End If

    End Sub

    Private Sub ExitToolsStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' The user is logged off by the closing handler once the close is confirmed.
        Me.Close()
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' MdiChildren returns an array of the open children, so closing each one inside the loop
        ' does not disturb the iteration.
        For Each ChildForm In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    Private Sub CheckLBP()

    End Sub

    Private Sub FixLBP()

    End Sub


    Private Sub mdiValdavia_FormClosed(sender As Object, e As FormClosedEventArgs)

    End Sub

    Private Sub AutomaticBackUp()
        ' The stamp is two-digit year, month and day, so every backup taken on the same day uses
        ' the same file name.
        Dim sFileName As String = "dpx_" & Format(Now, "yyMMdd") & ".accdb"
        ' Takes the file path by removing every "Data Source=" from the setting (start 1, count -1
        ' means all matches), so it only works when the setting holds that keyword and a path and
        ' nothing else.
        Dim CurrentDB As String = Replace(DPX_DataSource, "Data Source=", "", 1, -1, CompareMethod.Binary)

        Try
            ' BackUpPath is joined to the name with no separator added, so it must already end
            ' with one.
            FileCopy(CurrentDB, BackUpPath & sFileName)
            ' NoPromptClose hides only the success message; a failure still shows a message box.
            If NoPromptClose = False Then
                MsgBox("Back up to " & BackUpPath & sFileName & " sucessful.", MsgBoxStyle.Information, "Automatic Back Up")
            End If
        Catch ex As Exception
            ' The error is reported but not passed on, so a failed backup does not stop the form
            ' from closing.
            MsgBox("There was a problem backing up the database.", MsgBoxStyle.Exclamation, "Back Up")
        End Try
    End Sub
    Private Sub mdiValdavia_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Response As MsgBoxResult

        ' A backup is offered only when automatic backup is on and the training database is not
        ' selected; every other case falls to the plain exit confirmation.
        If AutoBackUp = True And tsmTrainingDB.Checked = False Then

            If NoPromptClose = False Then
                ' OkCancel (1) plus AbortRetryIgnore (2) adds up to 3, the Yes/No/Cancel button
                ' set. Yes backs up and closes, No closes without a backup, and Cancel keeps the
                ' form open.
                Response = MsgBox("Do you want to back up the database?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore, "Automatic Back Up")
                If Response = MsgBoxResult.Cancel Then
                    e.Cancel = True
                ElseIf Response = MsgBoxResult.Yes Then
                    AutomaticBackUp()
                End If
            Else
                ' With prompts turned off, the backup runs without asking.
                AutomaticBackUp()
            End If
        Else
            ' With prompts turned off, the form closes without confirmation.
            If NoPromptClose = False Then

                Response = MsgBox("Are you sure you want to exit Valdavia?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Exit Valdavia")
                If Response = MsgBoxResult.No Then
                    e.Cancel = True
                End If
            End If
        End If

        ' Delete output files...
        If ClearOutputFiles = True And ePDFs = False And e.Cancel = False Then
            ' Checking e.Cancel here means a close the user cancelled above leaves the output
            ' files in place.
            DeleteOutputFiles()
        End If

        ' LogOff runs only when e.Cancel was not set above, so a close the user cancels does not
        ' reach it.
        If e.Cancel = False Then
            LogOff()
        End If
    End Sub

End Class
