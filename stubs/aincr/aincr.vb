' Stands in for aincr.exe, the maker's separate AI NCR analysis program, which frmQuality's AI Analysis
' button starts from the program's folder with no arguments ("This will run your NCR data through AI
' and create an html report."). It reads the NCR rows from the database that the local info file
' beside it names (localinf.dpx, by line position as mdiValdavia.StartupChecksAndLocalData.vb reads it; SQLite inside, as the
' OleDb stand-in opens it), sends them with the key of SETTINGS.AI_API_KEY to the AI service as
' frmAIQuery asks it (VALDAVIA_AI_URL, else stubs/aiservice.py on 127.0.0.1:8089), and writes an html
' report of the NCRs with the answer into the program's output folder. Built by stubs/prepare.sh.
Module AINCR

    Sub Main()
        Dim app As String = AppDomain.CurrentDomain.BaseDirectory
        Dim inf() As String = File.ReadAllLines(app & "localinf.dpx")
        Dim settings As New DataTable, ncr As New DataTable
        Using cn As New Mono.Data.Sqlite.SqliteConnection(inf(3) & ";FailIfMissing=True") ' Data Source=
            cn.Open()
            settings.Load(New Mono.Data.Sqlite.SqliteCommand("SELECT SETTINGS_STRING, AI_API_KEY FROM SETTINGS WHERE ID=1", cn).ExecuteReader())
            ncr.Load(New Mono.Data.Sqlite.SqliteCommand("SELECT printf('%04d', ID) AS NCR, NCR_DATE AS DATE, NCR_USER AS CREATOR, " &
                "NCR_TYPE AS TYPE, NCR_REF AS REF, SUBJECT, NON_CONFORMANCE, CONTAINMENT, ROOT_CAUSE, CORRECTIVE_ACTION, STATUS " &
                "FROM NCR ORDER BY ID", cn).ExecuteReader())
        End Using

        Dim question As String = "Analyse these non-conformance reports (NCRs) of a surface finishing job shop: " &
            "find their common causes and trends, and suggest corrective and preventive actions."
        For Each r As DataRow In ncr.Rows
            question &= vbLf & String.Join("; ", ncr.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName & ": " & r(c).ToString()))
        Next
        Dim key As String = settings.Rows(0)("AI_API_KEY") & ""
        Dim answer As String = "There is no AI API key. Enter it in System Administration."
        If key <> "" Then
            Dim url As String = Environment.GetEnvironmentVariable("VALDAVIA_AI_URL")
            If String.IsNullOrEmpty(url) Then url = "http://127.0.0.1:8089/v1/chat/completions"
            Dim request As New JObject(New JProperty("model", "gpt-4o-mini"), New JProperty("messages",
                New JArray(New JObject(New JProperty("role", "user"), New JProperty("content", question)))))
            Try
                Using wc As New Net.WebClient
                    wc.Encoding = Text.Encoding.UTF8
                    wc.Headers(Net.HttpRequestHeader.ContentType) = "application/json"
                    wc.Headers(Net.HttpRequestHeader.Authorization) = "Bearer " & key
                    answer = JObject.Parse(wc.UploadString(url, "POST", request.ToString(Newtonsoft.Json.Formatting.None)))("choices")(0)("message")("content").ToString
                End Using
            Catch ex As Exception
                answer = "The AI service did not answer: " & ex.Message
            End Try
        End If

        Dim html As New Text.StringBuilder("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>AI NCR Analysis</title></head><body>")
        html.Append("<h1>AI NCR Analysis</h1><p>" & ncr.Rows.Count & " NCRs, " & Now & "</p><table border=""1""><tr>")
        For Each c As DataColumn In ncr.Columns
            html.Append("<th>" & Net.WebUtility.HtmlEncode(c.ColumnName) & "</th>")
        Next
        For Each r As DataRow In ncr.Rows
            html.Append("</tr><tr>")
            For Each c As DataColumn In ncr.Columns
                html.Append("<td>" & Net.WebUtility.HtmlEncode(r(c).ToString()) & "</td>")
            Next
        Next
        html.Append("</tr></table><h2>Analysis</h2><p>" & Replace(Net.WebUtility.HtmlEncode(answer), vbLf, "<br>") & "</p></body></html>")

        ' The output folder as mdiValdavia.EarliestUpdatesAndFormLoad.vb sets DPXOutputPath: the server's shared one when option
        ' 57 (of the local options when they start with "L", else of SETTINGS_STRING) is on.
        Dim options As String = Replace(inf(17), "Local Options=", "")
        If Not options.StartsWith("L") Then options = settings.Rows(0)("SETTINGS_STRING") & ""
        Dim server As String = Replace(inf(11), "Server Path=", "")
        If Not server.EndsWith("\") Then server &= "\"
        Dim output As String = If(Mid(Replace(options, "L", ""), 57, 1) = "1", server & "Shared\ObmeRen\Output\", app & "Output\")
        File.WriteAllText(output & "NCR AI Analysis Report.html", html.ToString())
    End Sub

End Module
