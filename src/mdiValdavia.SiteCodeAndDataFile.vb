Imports System.Data.OleDb
Imports System.IO

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes this site's code (SETTINGS.DCODE) and sends it with a short site report (finishes,
    ''' workstations, users, orders) to the maker's site. Public, because frmSettings calls it. Only
    ''' runs when the Upload data option is on. When the site cannot be reached the send fails and
    ''' is skipped without a message, so start-up carries on; LAST_UPLOAD is written only after a
    ''' send that went through.
    ''' </summary>
    Public Sub GetDcode()
        If UploadData = False Then Exit Sub

        Try
            MakeDcode()

            DataToUpload = "<html><body><h3>" & ThisCompany(0) & " - " & Dcode & "</h3>" & vbNewLine
            DataToUpload = DataToUpload & "<p>ObmeRen Build " & BuildName & "</p>" & vbNewLine
            DataToUpload = DataToUpload & "<h4>Finishes</h4>" & vbNewLine
            GetFinishData()
            DataToUpload = DataToUpload & "<h4>Workstations</h4><table>" & vbNewLine
            GetWorkstationsData()
            DataToUpload = DataToUpload & "</table><h4>Users</h4><table>" & vbNewLine
            GetUserData()
            DataToUpload = DataToUpload & "</table>" & vbNewLine

            ' First and last order dates and the number of orders.
            dsql = "SELECT MIN(ORDER_DATE) AS fd, MAX(ORDER_DATE) AS ld, COUNT(REC_ID) AS rq FROM ORDERS"
            Try
                GetRecordData()
                DataToUpload = DataToUpload & "<p>Orders: " & rq & " from " & Format(fd, "dd/MM/yyyy") & " to " & Format(ld, "dd/MM/yyyy") & "</p>" & vbNewLine
            Catch ex As Exception
                ' No orders yet: the dates are null and the line is left out.
            End Try
            DataToUpload = DataToUpload & "</body></html>"

            ' Sent as <code>.html to the maker's data folder; start-up waits at most 10 s for it.
            Dim ftpRequest As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create("ftp://vendor.example/data/" & Dcode & ".html"), System.Net.FtpWebRequest)
            ftpRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            ftpRequest.Timeout = 10000
            Dim fileContents As Byte() = System.Text.Encoding.UTF8.GetBytes(DataToUpload)
            ftpRequest.ContentLength = fileContents.Length
            Using requestStream As System.IO.Stream = ftpRequest.GetRequestStream()
                requestStream.Write(fileContents, 0, fileContents.Length)
            End Using
            Using ftpResponse As System.Net.FtpWebResponse = DirectCast(ftpRequest.GetResponse(), System.Net.FtpWebResponse)
            End Using

            Dim vsql As String = "UPDATE SETTINGS SET LAST_UPLOAD=? WHERE ID=1"
            Dim vcnn As New OleDbConnection
            Dim data_adapter As New OleDbDataAdapter
            Dim dt As New DataTable

            vcnn.ConnectionString = ValdaviaDBCS
            data_adapter = New OleDbDataAdapter(vsql, vcnn)
            data_adapter.SelectCommand.Parameters.AddWithValue("@LAST_UPLOAD", Now.Date)
            data_adapter.Fill(dt)
            data_adapter.Update(dt)
            vcnn.Close()
            vcnn.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' As AddZeroFinish: the department with REC_ID 0 that jobs without a department point at.
    ''' </summary>
    Private Sub AddZeroDept()
        Dim vsql As String = "INSERT INTO DEPARTMENTS (DEPT, REC_ID) VALUES('[NONE]',0)"
        Dim vcnn As New OleDbConnection
        Dim data_adapter As New OleDbDataAdapter
        Dim dt As New DataTable

        vcnn.ConnectionString = ValdaviaDBCS
        data_adapter = New OleDbDataAdapter(vsql, vcnn)
        data_adapter.Fill(dt)
        data_adapter.Update(dt)

        vcnn.Close()
        vcnn.Dispose()
    End Sub

    ''' <summary>
    ''' The zipped copy of the database that Settings makes to send to support
    ''' (ServerPath\Shared\dp_data.zip) is not left on the share: it is removed at start-up. A file
    ''' that cannot be removed is left for the next start.
    ''' </summary>
    Private Sub CheckDataFile()
        Dim DataFile As String = ServerPath & "Shared\dp_data.zip"
        Try
            If File.Exists(DataFile) Then File.Delete(DataFile)
        Catch ex As Exception
        End Try
    End Sub

End Class
