Imports System.Data.OleDb

''' <summary>
''' Shows the mail that the Email globals describe (EmailToAddress, EmailSub, EmailMsg,
''' EmailAttFile, EmailType) and sends it through the mail server kept in SETTINGS by
''' frmSettings: EMAIL_SERVER, EMAIL_PORT, EMAIL_UN, EMAIL_PW, DEFAULT_EMAIL as sender, CC_EMAIL
''' and BCC_EMAIL, and EMAIL_SETTINGS flags SMTP, SSL, CC, BCC (positions 1 to 4).
''' </summary>
Public Class frmEmail

    Private EmailServer As String = ""
    Private EmailPort As Integer = 0
    Private EmailUser As String = ""
    Private EmailPassword As String = ""
    ''' <summary>
    ''' BccAddress is shown in no text box, so the user never sees or edits the blind copy list. It
    ''' stays empty unless flag 4 of EMAIL_SETTINGS is "1".
    ''' </summary>
    Private BccAddress As String = ""
    Private UseSSL As Boolean = False

    Private Sub frmEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the SETTINGS row with ID 1 is read. If it is missing, dt has no rows and the server
        ' fields and message keep their empty defaults.
        Dim SQL As String = "SELECT DEFAULT_EMAIL, EMAIL_SERVER, EMAIL_UN, EMAIL_PW, EMAIL_PORT, CC_EMAIL, BCC_EMAIL, EMAIL_SETTINGS, " &
                            " QUOTEEMAIL, DELIVERYEMAIL, CERTIFICATEEMAIL, PURCHASEEMAIL, EMAILBODY FROM SETTINGS WHERE ID=1"
        Dim cn As New OleDbConnection(ValdaviaDBCS)
        Dim da As New OleDbDataAdapter(SQL, cn)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        cn.Dispose()

        Dim TypeMessage As String = ""
        txtCC.Text = ""
        If dt.Rows.Count > 0 Then
            Dim Row As DataRow = dt.Rows(0)
            ' & "" turns a null setting into an empty string, so each Mid test below gets "" and
            ' every flag counts as off.
            Dim EmailSet As String = Row.Item("EMAIL_SETTINGS") & ""
            txtFrom.Text = Row.Item("DEFAULT_EMAIL") & ""
            EmailServer = Row.Item("EMAIL_SERVER") & ""
            ' Val gives 0 for empty or non-numeric text, and btnSend_Click then keeps the
            ' SmtpClient default port.
            EmailPort = Val(Row.Item("EMAIL_PORT") & "")
            EmailUser = Row.Item("EMAIL_UN") & ""
            EmailPassword = StoredPassword(Row.Item("EMAIL_PW") & "")
            ' Flags are single characters read by position. For example "1101" gives SSL on, CC
            ' off (position 3 is "0") and BCC on.
            UseSSL = (Mid(EmailSet, 2, 1) = "1")
            If Mid(EmailSet, 3, 1) = "1" Then txtCC.Text = Row.Item("CC_EMAIL") & ""
            If Mid(EmailSet, 4, 1) = "1" Then BccAddress = Row.Item("BCC_EMAIL") & "" Else BccAddress = ""

            ' The message kept in the settings for this kind of document comes first.
            Select Case EmailType
                Case "Quotation" : TypeMessage = Row.Item("QUOTEEMAIL") & ""
                Case "Delivery" : TypeMessage = Row.Item("DELIVERYEMAIL") & ""
                Case "Certificate" : TypeMessage = Row.Item("CERTIFICATEEMAIL") & ""
                Case "Purchase" : TypeMessage = Row.Item("PURCHASEEMAIL") & ""
                Case "Invoice" : TypeMessage = Row.Item("EMAILBODY") & ""
            End Select
        End If

        Me.Text = "Email " & EmailType
        txtTo.Text = EmailToAddress
        txtSubject.Text = EmailSub
        txtAttachment.Text = EmailAttFile
        ' A blank line goes between the two texts only when both are present. Otherwise the box
        ' holds whichever one is set, or nothing.
        If TypeMessage <> "" And EmailMsg <> "" Then
            txtMessage.Text = TypeMessage & vbCrLf & vbCrLf & EmailMsg
        Else
            txtMessage.Text = TypeMessage & EmailMsg
        End If
    End Sub

    ''' <summary>
    ''' frmSettings keeps the SMTP password as two hex digits per character ("414263" is "Abc")
    ''' and reads it back the same way.
    ''' </summary>
    Private Function StoredPassword(ByVal HexText As String) As String
        Dim s As String = ""
        Try
            ' The text is read two characters at a time. Any pair that is not hex throws, and the
            ' whole password becomes empty rather than partly decoded.
            For i As Integer = 1 To Len(HexText) Step 2
                s = s & Chr(Convert.ToInt32(Mid(HexText, i, 2), 16))
            Next
        Catch ex As Exception
            s = ""
        End Try
        Return s
    End Function

    ''' <summary>
    ''' Adds each address of a list separated by ";" or ",".
    ''' </summary>
    Private Sub AddAddresses(ByVal List As System.Net.Mail.MailAddressCollection, ByVal Addresses As String)
        For Each Address As String In Addresses.Split(New Char() {";"c, ","c})
            If Address.Trim() <> "" Then List.Add(Address.Trim())
        Next
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' This only checks that an "@" is present. A malformed address still fails when it is
        ' parsed or sent, and the Catch below reports it.
        If InStr(txtTo.Text, "@") = 0 Then
            MsgBox("No valid email address to send to.", MsgBoxStyle.Exclamation, "Email")
            txtTo.Focus()
            Exit Sub
        End If
        ' The attachment comes from the EmailAttFile global, not from txtAttachment, so editing
        ' that box does not change what is sent.
        If EmailAttFile <> "" AndAlso Not System.IO.File.Exists(EmailAttFile) Then
            MsgBox("The attachment " & EmailAttFile & " cannot be found.", MsgBoxStyle.Exclamation, "Email")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Using disposes the message and its attachment even when Send throws.
            Using mail As New System.Net.Mail.MailMessage()
                mail.From = New System.Net.Mail.MailAddress(txtFrom.Text)
                AddAddresses(mail.To, txtTo.Text)
                AddAddresses(mail.CC, txtCC.Text)
                AddAddresses(mail.Bcc, BccAddress)
                mail.Subject = txtSubject.Text
                mail.Body = txtMessage.Text
                mail.IsBodyHtml = False
                If EmailAttFile <> "" Then mail.Attachments.Add(New System.Net.Mail.Attachment(EmailAttFile))

                Using SmtpServer As New System.Net.Mail.SmtpClient()
                    SmtpServer.Host = EmailServer
                    If EmailPort > 0 Then SmtpServer.Port = EmailPort
                    SmtpServer.EnableSsl = UseSSL
                    SmtpServer.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
                    SmtpServer.UseDefaultCredentials = False
                    ' Credentials are set only when a user name is stored. Without one, the server
                    ' is contacted with no login, because default credentials are switched off
                    ' above.
                    If EmailUser <> "" Then SmtpServer.Credentials = New System.Net.NetworkCredential(EmailUser, EmailPassword)
                    SmtpServer.Send(mail)
                End Using
            End Using
            Me.Cursor = Cursors.Default
            MsgBox("Mail sent to " & txtTo.Text, MsgBoxStyle.Information, "Email")
            ' The form closes only after a successful send. On failure it stays open, so the user
            ' can correct the fields and try again.
            Me.Close()
        Catch ex As Exception
            ' The cursor is reset on both paths, because an exception skips the reset above.
            Me.Cursor = Cursors.Default
            MsgBox("The email could not be sent." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Email")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
