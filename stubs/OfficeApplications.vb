' Stand-in for the Office programs the code drives by COM automation, which this machine lacks:
' Outlook.Application (a mail item, sent through the mail server of the program's e-mail settings),
' Word.Application (PrintOut hands the opened file to the default printer with lp, as text) and
' Access.Application (CompactRepair copies the database file). The program's own
' CreateObject("Outlook.Application") etc. finds each class by its ProgId (Mono's Visual Basic
' runtime looks the ProgId up among the program's classes). Only the members the program calls.

Namespace Global.Microsoft.Office.Interop.Outlook

    <System.Runtime.InteropServices.ProgId("Outlook.Application")>
    Public Class Application

        ''' <summary>Item type 0 (olMailItem) is the only one the program asks for.</summary>
        Public Function CreateItem(ByVal ItemType As Integer) As Object
            Return New MailItem
        End Function

        Public Function GetNamespace(ByVal Type As String) As Object
            Return New [NameSpace] With {.Type = Type}
        End Function
    End Class

    Public Class [NameSpace]
        Public Property Type As String
    End Class

    Public Class MailItem
        Public Property [To] As String = ""
        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public ReadOnly Property Attachments As New Attachments

        ''' <summary>
        ''' Sends through the SMTP server, port, sign-in and sender address of SETTINGS row 1 (the
        ''' program's e-mail settings); EMAIL_SETTINGS position 2 is "use SSL".
        ''' </summary>
        Public Sub Send()
            Dim DT As New DataTable
            Dim CN As New OleDb.OleDbConnection(Global.ObmeRen.modValdavia.ValdaviaDBCS)
            Dim DA As New OleDb.OleDbDataAdapter("SELECT DEFAULT_EMAIL, EMAIL_SERVER, EMAIL_UN, EMAIL_PW, EMAIL_PORT, EMAIL_SETTINGS FROM SETTINGS WHERE ID=1", CN)
            DA.Fill(DT)
            CN.Close()
            CN.Dispose()
            Dim Sender As String = DT.Rows(0).Item("DEFAULT_EMAIL") & ""
            Dim UserName As String = DT.Rows(0).Item("EMAIL_UN") & ""
            Dim Password As String = DT.Rows(0).Item("EMAIL_PW") & ""
            Dim EmailSettings As String = DT.Rows(0).Item("EMAIL_SETTINGS") & ""

            Using Smtp As New System.Net.Mail.SmtpClient()
                Smtp.Host = DT.Rows(0).Item("EMAIL_SERVER") & ""
                Smtp.Port = Val(DT.Rows(0).Item("EMAIL_PORT") & "")
                If UserName <> "" Then Smtp.Credentials = New Net.NetworkCredential(UserName, Password)
                Smtp.EnableSsl = Mid(EmailSettings, 2, 1) = "1"
                Using Mail As New System.Net.Mail.MailMessage()
                    Mail.From = New System.Net.Mail.MailAddress(Sender)
                    ' Outlook takes several addresses separated by ";".
                    For Each Address As String In [To].Split(";"c)
                        If Address.Trim <> "" Then Mail.To.Add(Address.Trim)
                    Next
                    Mail.Subject = Subject
                    Mail.Body = Body
                    For Each FileName As String In Attachments.Files
                        Mail.Attachments.Add(New System.Net.Mail.Attachment(FileName))
                    Next
                    Smtp.Send(Mail)
                End Using
            End Using
        End Sub

        ''' <summary>Shows the message for the user to check, change and send.</summary>
        Public Sub Display()
            Dim Inspector As New System.Windows.Forms.Form With {.Text = Subject & " - Message", .Width = 600, .Height = 450}
            Dim txtTo As New System.Windows.Forms.TextBox With {.Text = [To], .Dock = System.Windows.Forms.DockStyle.Top}
            Dim txtSubject As New System.Windows.Forms.TextBox With {.Text = Subject, .Dock = System.Windows.Forms.DockStyle.Top}
            Dim lblAttachments As New System.Windows.Forms.Label With {.Text = "Attached: " & String.Join("; ", Attachments.Files), .Dock = System.Windows.Forms.DockStyle.Top}
            Dim txtBody As New System.Windows.Forms.TextBox With {.Text = Body, .Multiline = True, .ScrollBars = System.Windows.Forms.ScrollBars.Vertical, .Dock = System.Windows.Forms.DockStyle.Fill}
            Dim btnSend As New System.Windows.Forms.Button With {.Text = "Send", .Dock = System.Windows.Forms.DockStyle.Bottom}
            AddHandler btnSend.Click,
                Sub()
                    [To] = txtTo.Text
                    Subject = txtSubject.Text
                    Body = txtBody.Text
                    Try
                        Send()
                        Inspector.Close()
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Send")
                    End Try
                End Sub
            Inspector.Controls.AddRange({txtBody, lblAttachments, txtSubject, txtTo, btnSend})
            Inspector.Show()
        End Sub
    End Class

    Public Class Attachments
        Friend ReadOnly Files As New List(Of String)

        ''' <summary>Throws, as Outlook does, when the file is not there.</summary>
        Public Sub Add(ByVal Source As String)
            If Not System.IO.File.Exists(Source) Then Throw New System.IO.FileNotFoundException("Cannot find this file.", Source)
            Files.Add(Source)
        End Sub
    End Class
End Namespace

Namespace Global.Microsoft.Office.Interop.Word

    <System.Runtime.InteropServices.ProgId("Word.Application")>
    Public Class Application
        Public ReadOnly Property Documents As New Documents

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Hands the last opened document to the default printer (lp) and returns once the job is
        ''' spooled, which lp does at once whatever Background says; a refused job throws.
        ''' </summary>
        Public Sub PrintOut(Optional ByVal Background As Boolean = True)
            If Documents.ActiveDocument = "" Then Throw New InvalidOperationException("No document is open.")
            ' No Word here to lay the document out: it goes to the printer as text.
            Dim Info As New ProcessStartInfo("lp", "-o document-format=text/plain -- """ & Documents.ActiveDocument.Replace("""", "\""") & """") With {
                .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
            Dim LP As Process = Process.Start(Info)
            LP.StandardOutput.ReadToEnd()
            Dim Message As String = LP.StandardError.ReadToEnd()
            LP.WaitForExit()
            If LP.ExitCode <> 0 Then Throw New InvalidOperationException(Message)
        End Sub

        Public Sub Quit()
            Documents.ActiveDocument = ""
        End Sub
    End Class

    Public Class Documents
        Friend ActiveDocument As String = ""

        Public Sub Open(ByVal FileName As String)
            If Not System.IO.File.Exists(FileName) Then Throw New System.IO.FileNotFoundException("This file could not be found.", FileName)
            ActiveDocument = System.IO.Path.GetFullPath(FileName)
        End Sub
    End Class
End Namespace

Namespace Global.Microsoft.Office.Interop.Access

    <System.Runtime.InteropServices.ProgId("Access.Application")>
    Public Class Application

        ''' <summary>
        ''' Writes the database to DestinationFile as a copy (the SQLite file needs no compacting);
        ''' like Access, fails when the destination already exists.
        ''' </summary>
        Public Function CompactRepair(ByVal SourceFile As String, ByVal DestinationFile As String, Optional ByVal LogFile As Boolean = False) As Boolean
            System.IO.File.Copy(SourceFile, DestinationFile, False)
            Return True
        End Function

        Public Sub Quit()
        End Sub
    End Class
End Namespace
