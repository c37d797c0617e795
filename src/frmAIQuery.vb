Public Class frmAIQuery

    ' The address of the AI service's chat completion request (OpenAI style). The start can point it
    ' elsewhere with the environment variable VALDAVIA_AI_URL.
    Friend AIServiceURL As String = If(String.IsNullOrEmpty(Environment.GetEnvironmentVariable("VALDAVIA_AI_URL")),
                                       "http://127.0.0.1:8089/v1/chat/completions",
                                       Environment.GetEnvironmentVariable("VALDAVIA_AI_URL"))
    Private Const AIModel As String = "gpt-4o-mini"

    ''' <summary>
    ''' Puts the question about what is on screen: the finish (and specification) of order
    ''' processing when AIQueryType is "Finish", the company of frmCompany when it is "Company".
    ''' </summary>
    Private Sub frmAIQuery_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "AI Query - " & AIQueryType
        txtAnswer.Text = ""
        Select Case AIQueryType
            Case "Finish"
                Dim Finish As String = frmOrderProcessing.txtFinish.Text
                Dim Spec As String = frmOrderProcessing.txtSpecification.Text
                txtQuestion.Text = "What is the surface finish """ & Finish & """"
                If Spec <> "" Then txtQuestion.Text &= " to specification """ & Spec & """"
                txtQuestion.Text &= "? Describe the process, what it is used for and what to check when finishing parts with it."
            Case "Company"
                txtQuestion.Text = "What can you tell me about the company """ & frmCompany.txtCompanyName.Text & """? Describe what it does and what it may need from a surface finishing job shop."
            Case Else
                txtQuestion.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Sends the question as a chat completion request with the key of SETTINGS.AI_API_KEY and
    ''' shows the first answer.
    ''' </summary>
    Private Sub btnAsk_Click(sender As Object, e As EventArgs) Handles btnAsk.Click
        If txtQuestion.Text = "" Then Exit Sub
        If AIAPIKey = "" Then
            MsgBox("There is no AI API key. Enter it in System Administration.", MsgBoxStyle.Exclamation, "AI Query")
            Exit Sub
        End If

        Dim Message As New Newtonsoft.Json.Linq.JObject(
            New Newtonsoft.Json.Linq.JProperty("role", "user"),
            New Newtonsoft.Json.Linq.JProperty("content", txtQuestion.Text))
        Dim Request As New Newtonsoft.Json.Linq.JObject(
            New Newtonsoft.Json.Linq.JProperty("model", AIModel),
            New Newtonsoft.Json.Linq.JProperty("messages", New Newtonsoft.Json.Linq.JArray(Message)))

        btnAsk.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        txtAnswer.Text = "Asking..."
        Application.DoEvents()
        Try
            Using wc As New System.Net.WebClient
                wc.Encoding = System.Text.Encoding.UTF8
                wc.Headers(System.Net.HttpRequestHeader.ContentType) = "application/json"
                wc.Headers(System.Net.HttpRequestHeader.Authorization) = "Bearer " & AIAPIKey
                Dim Response As String = wc.UploadString(AIServiceURL, "POST", Request.ToString(Newtonsoft.Json.Formatting.None))
                Dim Answer As String = Newtonsoft.Json.Linq.JObject.Parse(Response)("choices")(0)("message")("content").ToString
                txtAnswer.Text = Replace(Replace(Answer, vbCrLf, vbLf), vbLf, vbCrLf)
            End Using
        Catch ex As Exception
            txtAnswer.Text = "The AI service did not answer: " & ex.Message
        End Try
        Me.Cursor = Cursors.Default
        btnAsk.Enabled = True
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
