Public Class frmShortcut

    ''' <summary>
    ''' Offers a desktop shortcut named ShortCutName (set by frmSettings) to the network install
    ''' that frmSettings copies to ServerPath\Shared\ObmeRen, or to this program when there is none.
    ''' </summary>
    Private Sub frmShortcut_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtName.Text = ShortCutName
        If IO.File.Exists(ServerPath & "Shared\ObmeRen\ObmeRen.exe") Then
            txtTarget.Text = ServerPath & "Shared\ObmeRen\ObmeRen.exe"
        Else
            txtTarget.Text = Application.ExecutablePath
        End If
    End Sub

    ''' <summary>
    ''' Writes the shortcut as an Internet shortcut file (.url) pointing at the program file, which
    ''' needs no COM.
    ''' </summary>
    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        If txtName.Text = "" Or txtTarget.Text = "" Then Exit Sub
        Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Dim ShortcutFile As String = IO.Path.Combine(Desktop, txtName.Text & ".url")
        Try
            IO.Directory.CreateDirectory(Desktop)
            Dim sw As New IO.StreamWriter(ShortcutFile, False)
            sw.WriteLine("[InternetShortcut]")
            sw.WriteLine("URL=" & New Uri(txtTarget.Text).AbsoluteUri)
            sw.WriteLine("WorkingDirectory=" & IO.Path.GetDirectoryName(txtTarget.Text))
            sw.WriteLine("IconFile=" & txtTarget.Text)
            sw.WriteLine("IconIndex=0")
            sw.Close()
            sw.Dispose()
            MsgBox("The shortcut " & ShortcutFile & " has been created.", MsgBoxStyle.Information, "Shortcut")
            Me.Close()
        Catch ex As Exception
            MsgBox("The shortcut could not be created: " & ex.Message, MsgBoxStyle.Exclamation, "Shortcut")
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
