''' <summary>The start and the main window's jobs (mdiValdavia, frmLogin).</summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheMainWindowAndRegistersTheWorkstation()
        ' StartProgram makes a new database, answers the start's boxes with OK, No, OK and pumps
        ' events before returning. One of those boxes must mention "must update".
        Dim m As mdiValdavia = StartProgram()
        Try
            Assert.True(m.Visible)
            Assert.True(m.Opacity > 0)
            Assert.True(m.btnQuotation.Visible And m.btnInvoice.Visible)
            Assert.Contains(Messages, Function(t) t.Contains("must update"))
            ' Starting adds exactly one WORKSTATION row to REFERENCE_TABLE, and TrialVersion must
            ' end up set.
            Assert.Equal(1, Query("SELECT COUNT(*) FROM REFERENCE_TABLE WHERE REF_TYPE='WORKSTATION'").Rows(0)(0))
            Assert.True(TrialVersion)
        Finally
            Quit(m)
        End Try
    End Sub

    <Theory>
    <InlineData("btnQuotation", "frmQuotation")>
    <InlineData("btnOrders", "frmOrderProcessing")>
    <InlineData("btnTracking", "frmJobTracking")>
    <InlineData("btnDispatch", "frmDispatch")>
    <InlineData("btnQuality", "frmQuality")>
    <InlineData("btnChemical", "frmChemical")>
    <InlineData("btnStock", "frmStockSupplies")>
    <InlineData("btnPurchase", "frmPurchase")>
    <InlineData("btnInvoice", "frmInvoice")>
    Public Sub ModuleButtonOpensItsWindow(ByVal button As String, ByVal window As String)
        Dim m As mdiValdavia = StartProgram()
        Try
            ' The module buttons are found by name among the panel's controls.
            CType(m.pnlModules.Controls(button), Button).PerformClick()
            ' Pumping lets the click's queued work open the window before the active MDI child is
            ' read.
            Pump(300)
            Assert.Equal(window, m.ActiveMdiChild.GetType().Name)
        Finally
            Quit(m)
        End Try
    End Sub

    ''' <summary>Each menu item opens its window, in the main window or as a dialog (closed at once).</summary>
    <Theory>
    <InlineData("tsmCustomer", "frmCompany", False)>
    <InlineData("SuppliersToolStripMenuItem", "frmCompany", False)>
    <InlineData("PartsToolStripMenuItem", "frmParts", False)>
    <InlineData("FinishesSpecificationsProcessesToolStripMenuItem", "frmFinSpecPro", True)>
    <InlineData("DepartmentsToolStripMenuItem", "frmDepartments", True)>
    <InlineData("JobTurnaroundUrgencyToolStripMenuItem", "frmTurnaround", True)>
    <InlineData("mnuAttached", "frmAttachments", False)>
    <InlineData("tsmSystemAdmin", "frmSettings", True)>
    <InlineData("mnuPrinterSettings", "frmPrinterSettings", False)>
    <InlineData("tsmTurnover", "frmSales", False)>
    <InlineData("tsmWFC", "frmWorkFlow", False)>
    <InlineData("BackUpToolStripMenuItem", "frmBackUp", True)>
    <InlineData("tsmPerform", "frmPerformance", False)>
    <InlineData("ContactsToolStripMenuItem", "frmContacts", False)>
    <InlineData("JobTrackingToolStripMenuItem", "frmJobTracking", False)>
    <InlineData("AboutToolStripMenuItem", "frmAbout", True)>
    <InlineData("tsmUpdateCheck", "frmUpdateCheck", True)>
    Public Sub MenuItemOpensItsWindow(ByVal item As String, ByVal window As String, ByVal dialog As Boolean)
        Dim m As mdiValdavia = StartProgram()
        Try
            Dim shown As String = ""
            ' A window shown as a dialog blocks the click until it closes. The watcher therefore
            ' records the dialog's type and closes it, and PerformClick then returns.
            If dialog Then WhenShown(window, Sub(f)
                                                 shown = f.GetType().Name
                                                 f.Close()
                                             End Sub)
            ' The menu items are not public members of the main window, so reflection reads them
            ' by name.
            Dim menuItem As ToolStripMenuItem = CType(GetType(mdiValdavia).GetProperty(item, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m), ToolStripMenuItem)
            Assert.True(menuItem.Enabled)
            ' Any box the menu item raises is answered OK.
            Answer(DialogResult.OK)
            menuItem.PerformClick()
            Pump(300)
            ' A window that is not a dialog opens inside the main window and becomes its active
            ' MDI child.
            If Not dialog Then shown = m.ActiveMdiChild.GetType().Name
            Assert.Equal(window, shown)
        Finally
            Quit(m)
        End Try
    End Sub

    <Fact>
    Public Sub BackgroundImageIsShownAndKeptInTheLocalInfoFile()
        Dim m As mdiValdavia = StartProgram()
        Try
            ' A picture under a new unique name lets the saved path be matched exactly in the
            ' local info file.
            Dim picture As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".jpg")
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Output", "Logo.jpg"), picture)
            WhenShown("DialogForm", Sub(d)
                                        d.Controls.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".jpg") OrElse c.Text = "").Text = picture
                                        ' BeginInvoke queues the Save click. It then runs after
                                        ' this watcher action returns, once the combo box's text
                                        ' is in place.
                                        d.BeginInvoke(New Action(Sub() d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()))
                                    End Sub)
            m.BackgroundToolStripMenuItem.PerformClick()
            Assert.Equal(picture, Background)
            Assert.NotNull(m.BackgroundImage)
            ' The chosen picture is set as the background and also kept as a Background= line in
            ' the local info file.
            Assert.Contains("Background=" & picture, File.ReadAllLines(LocalPath & LocalInf))
        Finally
            Quit(m)
        End Try
    End Sub

    <Fact>
    Public Sub WordDocumentsOfOutputArePrinted()
        Dim m As mdiValdavia = StartProgram()
        ' A random part in the name keeps the file apart from any file an earlier run left in
        ' Output.
        Dim letter As String = "Letter" & Guid.NewGuid().ToString("N").Substring(0, 6) & ".doc"
        Try
            File.WriteAllText(LocalPath & "Output/" & letter, "Dear customer")
            ' This is the highest CUPS job number on the Valdavia queue before printing. A higher
            ' number afterwards shows that a new job was sent.
            Dim before As Integer = LastJob("Valdavia")
            ' Choosing the document in the print combo box is what sends it to the printer.
            m.tscPrintDocuments.Text = letter
            Assert.True(LastJob("Valdavia") > before, "the document did not reach the Valdavia queue")
        Finally
            File.Delete(LocalPath & "Output/" & letter)
            Quit(m)
        End Try
    End Sub

    <Fact>
    Public Sub LoginModeAsksForAUserAndShowsOnlyItsButtons()
        ' The login window opens during the start, so its handler must be set up before
        ' StartProgram.
        WhenShown(Of frmLogin)(Sub(f)
                                   f.txtUsername.Text = "ANNE"
                                   f.txtPassword.Text = "pw"
                                   f.btnLogin.PerformClick()
                               End Sub)
        ' In this login mode the start asks for a user. The beforeStart action adds ANNE before
        ' the window opens.
        Dim m As mdiValdavia = StartProgram("1111111101", Sub() Query("INSERT INTO USERS (USERNAME, USER_PASSWORD, PERMISSIONS) VALUES ('ANNE', 'pw', '1000000000')"))
        Try
            Assert.Equal("ANNE", User)
            Assert.True(m.btnQuotation.Visible)
            ' ANNE's rights are expected to show the Quotation button and hide Orders and Invoice.
            Assert.False(m.btnOrders.Visible Or m.btnInvoice.Visible)
            ' Log out, then in as another user with other rights.
            Query("INSERT INTO USERS (USERNAME, USER_PASSWORD, PERMISSIONS) VALUES ('BEN', 'pw2', '0000000100')")
            WhenShown(Of frmLogin)(Sub(f)
                                       f.txtUsername.Text = "BEN"
                                       f.txtPassword.Text = "pw2"
                                       f.btnLogin.PerformClick()
                                   End Sub)
            ' Logging out marks ANNE as LAST LOGGED IN. The login window then opens again, and
            ' BEN's rights are expected to hide Quotation and show Invoice.
            m.LogOutToolStripMenuItem.PerformClick()
            Assert.Equal("BEN", User)
            Assert.StartsWith("LAST LOGGED IN", Query("SELECT [LOGIN] FROM USERS WHERE USERNAME='ANNE'").Rows(0)(0).ToString())
            Assert.False(m.btnQuotation.Visible)
            Assert.True(m.btnInvoice.Visible)
        Finally
            Quit(m)
        End Try
    End Sub

    <Fact>
    Public Sub TrainingDatabaseIsCopiedUsedAndLeft()
        Dim m As mdiValdavia = StartProgram()
        Try
            ' The live connection string is kept so the second click can be checked to restore it
            ' exactly.
            Dim live As String = ValdaviaDBCS
            Answer(DialogResult.OK)
            ' The first click copies the database to Training/dpx_trng.accdb, switches to it and
            ' shows the status item. The second click switches back and hides that item.
            m.tsmTrainingDB.PerformClick()
            Assert.True(File.Exists(LocalPath & "Training/dpx_trng.accdb"))
            Assert.Contains("dpx_trng.accdb", ValdaviaDBCS)
            Assert.True(m.tsmDBStatus.Visible)
            Answer(DialogResult.OK)
            m.tsmTrainingDB.PerformClick()
            Assert.Equal(live, ValdaviaDBCS)
            Assert.False(m.tsmDBStatus.Visible)
        Finally
            Quit(m)
        End Try
    End Sub

    <Fact>
    Public Sub ExitWithAutomaticBackUpCopiesTheDatabase()
        ' The settings string is 64 characters long and its 36th character is "1". With it,
        ' AutoBackUp must be on after the start.
        Dim m As mdiValdavia = StartProgram(beforeStart:=Sub() Query("UPDATE SETTINGS SET SETTINGS_STRING=? WHERE ID=1", StrDup(35, "0"c) & "1" & StrDup(28, "0"c)))
        Assert.True(AutoBackUp)
        ' Yes confirms the exit and OK answers the box that follows. One of these boxes must ask
        ' about backing up the database.
        Answer(DialogResult.Yes, DialogResult.OK)
        m.ExitToolStripMenuItem.PerformClick()
        ' The backup is named dpx_ followed by today's date as yyMMdd and the .accdb extension,
        ' inside BackUpPath.
        Assert.True(File.Exists(BackUpPath & "dpx_" & Format(Now, "yyMMdd") & ".accdb"))
        Assert.Contains(Messages, Function(t) t.Contains("back up the database"))
        ' The exit already closes the main window, so Quit is not called. Setting the default
        ' instance to Nothing makes My.Forms create a new main window for the next test.
        m.Dispose()
        ObmeRen.My.MyProject.Forms.mdiValdavia = Nothing
    End Sub

    <Fact>
    Public Sub ExitAnsweredNoKeepsTheUserLoggedIn()
        WhenShown(Of frmLogin)(Sub(f)
                                   f.txtUsername.Text = "ANNE"
                                   f.txtPassword.Text = "pw"
                                   f.btnLogin.PerformClick()
                               End Sub)
        Dim m As mdiValdavia = StartProgram("1111111101", Sub() Query("INSERT INTO USERS (USERNAME, USER_PASSWORD, PERMISSIONS) VALUES ('ANNE', 'pw', '1000000000')"))
        Try
            Dim stamp As String = Query("SELECT [LOGIN] FROM USERS WHERE USERNAME='ANNE'").Rows(0)(0).ToString()
            Assert.StartsWith("LOGGED IN", stamp)
            ' Answering No to the exit question must leave the window open, ANNE's login stamp
            ' unchanged and UserID still ANNE's.
            Answer(DialogResult.No)
            m.ExitToolStripMenuItem.PerformClick()
            Assert.Contains(Messages, Function(t) t.Contains("exit Valdavia"))
            Assert.True(m.Visible)
            Assert.Equal(stamp, Query("SELECT [LOGIN] FROM USERS WHERE USERNAME='ANNE'").Rows(0)(0).ToString())
            Assert.Equal(CLng(Query("SELECT ID FROM USERS WHERE USERNAME='ANNE'").Rows(0)(0)), CLng(UserID))
        Finally
            Quit(m)
        End Try
    End Sub

    <Fact>
    Public Sub LoginSetsTheUserAndItsRights()
        NewDatabase()
        ' The login window is used directly, without the main window. LoginAuth must take the
        ' user's PERMISSIONS string as it stands.
        Query("INSERT INTO USERS (USERNAME, USER_PASSWORD, PERMISSIONS, USER_TYPE) VALUES ('ANNE', 'Secret1', '1010101011', 'USER')")
        Dim f As New frmLogin
        f.Show()
        f.txtUsername.Text = "ANNE"
        f.txtPassword.Text = "Secret1"
        f.btnLogin.PerformClick()
        Assert.Equal("ANNE", User)
        Assert.Equal("1010101011", LoginAuth)
        Assert.Equal(CLng(Query("SELECT ID FROM USERS WHERE USERNAME='ANNE'").Rows(0)(0)), CLng(UserID))
        Assert.StartsWith("LOGGED IN", Query("SELECT [LOGIN] FROM USERS").Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPassword()
        NewDatabase()
        Query("INSERT INTO USERS (USERNAME, USER_PASSWORD, PERMISSIONS) VALUES ('ANNE', 'Secret1', '1111111111')")
        ' The globals are cleared first, so an empty User afterwards shows that this login was
        ' refused.
        User = "" : LoginAuth = ""
        Dim f As New frmLogin
        f.Show()
        f.txtUsername.Text = "ANNE"
        ' This password differs from the stored one only in case, and it is expected to fail, so
        ' the comparison must respect case.
        f.txtPassword.Text = "secret1"
        Answer(DialogResult.OK)
        f.btnLogin.PerformClick()
        Assert.Equal("", User)
        Assert.Contains(Messages, Function(m) m.Contains("not correct"))
        f.Dispose()
    End Sub
End Class
