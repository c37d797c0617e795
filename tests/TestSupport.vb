<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a new database made from the shipped schema for each test, the program's
''' globals pointed at it, and an answerer for the message boxes the code raises.
''' </summary>
Friend Module TestSupport

    Friend Function NewDatabase() As String
        ' Windows an earlier test left open (and their timers) go, and nobody is logged in.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Login = False : LoginAuth = "" : UserID = 0 : PasswordAttempts = 0
        Dim dir As String = Path.Combine(Path.GetTempPath(), "valdavia-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim db As String = Path.Combine(dir, "ObmeRen.accdb")
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & db)
            cn.Open()
            Using cmd = cn.CreateCommand()
                cmd.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "ObmeRen.sql"))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ValdaviaDBCS = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & db & ";Persist Security Info=False;"
        DPX_DataSource = "Data Source=" & db
        LocalPath = dir & "/"
        DatabasePath = dir & "/"
        BackUpPath = dir & "/Backups/"
        Directory.CreateDirectory(BackUpPath)
        Return dir
    End Function

    ''' <summary>Runs SQL with ? values straight on the test database, beside the program.</summary>
    Friend Function Query(ByVal sql As String, ParamArray values() As Object) As DataTable
        Dim db As String = Split(Split(ValdaviaDBCS, "Data Source=")(1), ";")(0)
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & db)
            cn.Open()
            Using cmd = cn.CreateCommand()
                cmd.CommandText = sql
                For Each v As Object In values
                    cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = v})
                Next
                Dim dt As New DataTable
                dt.Load(cmd.ExecuteReader())
                Return dt
            End Using
        End Using
    End Function

    ''' <summary>The texts of the message boxes answered since the last Answer call.</summary>
    Friend Messages As New List(Of String)
    Private Answers As New Queue(Of DialogResult)
    Private WithEvents Watcher As Timer

    ''' <summary>
    ''' Answers the next message boxes, in order, with these results (OK once they run out), and
    ''' keeps their texts in Messages.
    ''' </summary>
    Friend Sub Answer(ParamArray results() As DialogResult)
        Messages.Clear()
        Answers = New Queue(Of DialogResult)(results)
        If Watcher Is Nothing Then Watcher = New Timer With {.Interval = 50}
        Watcher.Start()
    End Sub

    Private Dialogs As New Dictionary(Of String, Action(Of Form))

    ''' <summary>Once a window of this type is shown (a dialog), runs the action on it.</summary>
    Friend Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        WhenShown(GetType(T).Name, Sub(f) action(CType(f, T)))
    End Sub

    Friend Sub WhenShown(ByVal typeName As String, ByVal action As Action(Of Form))
        Dialogs(typeName) = action
        If Watcher Is Nothing Then Watcher = New Timer With {.Interval = 50}
        Watcher.Start()
    End Sub

    ''' <summary>
    ''' Once Mono's open-file dialog shows, the user picks this file in it and presses OK: the dialog
    ''' gives the name as it is passed ("/" folders).
    ''' </summary>
    Friend Sub ChooseInDialog(ByVal dialog As FileDialog, ByVal name As String)
        WhenShown("DialogForm", Sub(d)
                                    dialog.FileName = name
                                    d.DialogResult = DialogResult.OK
                                End Sub)
    End Sub

    Private Sub Watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Visible AndAlso Dialogs.ContainsKey(f.GetType().Name) Then
                Dim act As Action(Of Form) = Dialogs(f.GetType().Name)
                Dialogs.Remove(f.GetType().Name)
                act(f)
            End If
            If f.GetType().Name <> "MessageBoxForm" OrElse Not f.Visible Then Continue For
            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Messages.Add(If(text Is Nothing, f.Text, CStr(text.GetValue(f))))
            f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
        Next
    End Sub

    ''' <summary>Lets the form's timers and queued events run for a while.</summary>
    Friend Sub Pump(Optional ByVal milliseconds As Integer = 200)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Pumps until a form's one-shot timer has ticked (its handler disables it), for at most 10 seconds: a busy machine may be late for it.</summary>
    Friend Sub WaitForTick(ByVal t As Timer)
        Dim until As Date = Now.AddSeconds(10)
        Do While t.Enabled And Now < until
            Pump(50)
        Loop
    End Sub

    Private Function Main() As mdiValdavia
        Return ObmeRen.My.MyProject.Forms.mdiValdavia
    End Function

    ''' <summary>
    ''' Starts the main window as the README's start lays it out: the local info file beside the
    ''' program pointing at a new database, the provider's keys in Mono's registry. The start's
    ''' boxes (build expiry, .NET question, update check) are answered OK, No, OK.
    ''' </summary>
    Friend Function StartProgram(Optional ByVal loginMode As String = "1111111100", Optional ByVal beforeStart As Action = Nothing) As mdiValdavia
        Dim dir As String = NewDatabase()
        ' The program reads its folder as AppDomain.BaseDirectory with a closing separator, as a
        ' program's own domain has it; the test domain's lacks one.
        Dim setup = CType(GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain), AppDomainSetup)
        If Not setup.ApplicationBase.EndsWith("/") Then setup.ApplicationBase &= "/"
        Dim app As String = AppDomain.CurrentDomain.BaseDirectory
        LocalInf = "localinf.dpx" ' as the program starts with it; other tests change it
        File.WriteAllText(Path.Combine(app, "localinf.dpx"), File.ReadAllText(Path.Combine(app, "Database", "localinf.dpx")).
            Replace("{APPDIR}", dir).Replace("Login Mode=1111111100", "Login Mode=" & loginMode))
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(dir, "registry"))
        Const clsid As String = "{3BE786A0-0366-4F5C-9434-25CF162E475E}"
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Classes\Microsoft.ACE.OLEDB.12.0\CLSID").SetValue("", clsid)
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Classes\CLSID\" & clsid & "\InprocServer32").SetValue("", GetType(Mono.Data.Sqlite.SqliteConnection).Assembly.Location)
        If beforeStart IsNot Nothing Then beforeStart()
        Answer(DialogResult.OK, DialogResult.No, DialogResult.OK)
        Dim m As mdiValdavia = Main()
        m.Show()
        Pump(1500)
        Return m
    End Function

    Friend Sub Quit(ByVal m As mdiValdavia)
        Answer(DialogResult.Yes, DialogResult.Yes)
        m.Close()
        m.Dispose()
        ObmeRen.My.MyProject.Forms.mdiValdavia = Nothing
    End Sub

    ''' <summary>The highest job number the CUPS queue has had.</summary>
    Friend Function LastJob(ByVal queue As String) As Integer
        Dim p = Process.Start(New ProcessStartInfo("lpstat", "-W all -o " & queue) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim listing = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Dim ids = System.Text.RegularExpressions.Regex.Matches(listing, queue & "-(\d+)").Cast(Of System.Text.RegularExpressions.Match).Select(Function(m) CInt(m.Groups(1).Value))
        Return If(ids.Any(), ids.Max(), 0)
    End Function

    ''' <summary>Clicks the row header of row n of a grid: the left button's down and up messages at its middle, handled as the grid handles a user's click.</summary>
    Friend Sub ClickRowHeader(ByVal g As DataGridView, ByVal n As Integer)
        Dim r As Rectangle = g.GetRowDisplayRectangle(n, True)
        Dim xy As New IntPtr((r.Y + r.Height \ 2) << 16 Or (r.X + g.RowHeadersWidth \ 2))
        For Each msg As Integer In {&H201, &H202} ' WM_LBUTTONDOWN, WM_LBUTTONUP
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {Message.Create(g.Handle, msg, New IntPtr(1), xy)})
        Next
    End Sub

    ''' <summary>The PDF cups-pdf wrote in ~/PDF of the queue's last job, once the job is done.</summary>
    Friend Function PrintedPdf(ByVal queue As String) As String
        Dim job As Integer = LastJob(queue), until As Date = Now.AddSeconds(20), done As String = ""
        Do While Not done.Contains(queue & "-" & job & " ") And Now < until
            Pump(200)
            done = Process.Start(New ProcessStartInfo("lpstat", "-W completed -o " & queue) With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
        Loop
        Return Directory.GetFiles(Environment.GetEnvironmentVariable("HOME") & "/PDF", "*-job_" & job & ".pdf").Single()
    End Function

    ''' <summary>The text of the queue's last job.</summary>
    Friend Function PrintedText(ByVal queue As String) As String
        Return Process.Start(New ProcessStartInfo("pdftotext", """" & PrintedPdf(queue) & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
    End Function

    ''' <summary>How many pictures the queue's last job holds, as pdfimages lists them under its two heading lines.</summary>
    Friend Function PrintedImages(ByVal queue As String) As Integer
        Dim listing As String = Process.Start(New ProcessStartInfo("pdfimages", "-list """ & PrintedPdf(queue) & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
        Return listing.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length - 2
    End Function
End Module
