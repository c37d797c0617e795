' Runs the startup checks for the database layer of the main MDI form. CheckDataProvider looks up
' the ACE OLE DB 12.0 provider in the 32-bit and 64-bit registry views and records the result in
' DataProvderInstalled. It also sets up the tsm64bit menu item, and it either offers to install a
' missing driver or relaunches the other-bitness executable and ends the process. When it carries
' on, it calls GetOffice, which stores a per-version summary of Outlook bitness in OfficeVer.
' CheckDataConnection probes the configured database, falls back to a local copy in LocalPath, and
' on failure can run RepairDatabase and restart; the shared module paths and connection strings
' must already be set.
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Partial Public Class mdiValdavia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Whether the method continues depends on provider presence and Bit64. GetOffice is reached
    ''' when both providers exist, when only the 32-bit one exists and Bit64 isn't 64, or when only
    ''' the 64-bit one exists and Bit64 isn't 32. Every other combination ends with End.
    ''' </summary>
    Private Sub CheckDataProvider()

        ' Check if 64-bit provider is available to upgrade.
        tsm64bit.Enabled = False
        ' Check for 32-bit ADM provider
        Dim ADMProvider32 As Boolean = IsProviderInstalled(RegistryView.Registry32, "Microsoft.ACE.OLEDB.12.0")
        ' Check for 64-bit ADM provider
        Dim ADMProvider64 As Boolean = IsProviderInstalled(RegistryView.Registry64, "Microsoft.ACE.OLEDB.12.0")

        ' The 64-bit menu is enabled only when running 32-bit and ObmeRen64.exe sits in LocalPath.
        If ADMProvider32 = True AndAlso ADMProvider64 = True Then
            'Both ADE32 and ADE64 are present
            DataProvderInstalled = "ADE32/64"
            ' With both providers present, a 32-bit process enables the 64-bit menu only if
            ' ObmeRen64.exe exists in LocalPath. LocalPath is concatenated directly, so it needs a
            ' trailing separator.
            If Bit64 = 32 Then
                If System.IO.File.Exists(modValdavia.LocalPath & "ObmeRen64.exe") Then
                    tsm64bit.Enabled = True
                Else
                    tsm64bit.Enabled = False
                    tsm64bit.Text = "64-bit not found"
                End If
            Else
                tsm64bit.Enabled = False
                tsm64bit.Text = "64-bit Running"
            End If
        ElseIf ADMProvider32 = True Then
            'Only ADE32 present
            DataProvderInstalled = "ADE32"
            ' Only the 32-bit provider exists, but Bit64 is 64. Every answer here finishes with
            ' End, so GetOffice and the rest of startup never run.
            If Bit64 = 64 Then
                If MsgBox("You are running a 64-bit version of Valdavia but ADE64 database driver required is missing. Do you want to install now?", vbQuestion + vbYesNo, "Database Driver") = MsgBoxResult.Yes Then
                    If System.IO.File.Exists(modValdavia.LocalPath & "ade64.exe") Then
                        MsgBox("Valdavia will close while the driver is installed. When installation is complete restart Valdavia.", vbInformation, "Driver Install")
                        ' Process.Start does not wait for the installer, so End closes this
                        ' instance while the installer runs, as the message says.
                        System.Diagnostics.Process.Start(modValdavia.LocalPath & "ade64.exe") ' run ade for 64-bit
                        End
                    Else
                        MsgBox("Valdavia will close while the driver is installed. Run the Data Connectivity Components from the support webpage. You need to select " & Bit64 & "-bit Database Connectivity Components driver", vbInformation, "Driver Install")
                        System.Diagnostics.Process.Start("https://www.support-site.example/driver_support.html")
                        End
                    End If
                Else
                    ' If ObmeRen.exe is not in LocalPath, nothing is launched, but this process
                    ' still ends.
                    MsgBox("Valdavia 64-bit will close and attempt to run the 32-bit version.", vbInformation, "Valdavia")
                    If System.IO.File.Exists(modValdavia.LocalPath & "ObmeRen.exe") Then
                        System.Diagnostics.Process.Start(modValdavia.LocalPath & "ObmeRen.exe") 'run ObmeRen 32-bit version
                    End If
                    End
                End If
            Else
                ' This process is not 64-bit here, so the menu stays disabled and its text
                ' explains why.
                tsm64bit.Enabled = False
                tsm64bit.Text = "64-bit not available"
            End If
        ElseIf ADMProvider64 = True Then
            ' Only 64-bit provider; if running in 32-bit mode suggest running the 64-bit version
            DataProvderInstalled = "ADE64"
            ' Mirrors the 32-bit-only branch with the bitnesses swapped: ade.exe is the installer
            ' and ObmeRen64.exe is the relaunch target.
            If Bit64 = 32 Then
                If MsgBox("You are running a 32-bit version of Valdavia but ADE32 database driver required is missing. Do you want to install now?", vbQuestion + vbYesNo, "Database Driver") = MsgBoxResult.Yes Then
                    If System.IO.File.Exists(modValdavia.LocalPath & "ade.exe") Then
                        MsgBox("Valdavia will close while the driver is installed. When installation is complete restart Valdavia.", vbInformation, "Driver Install")
                        System.Diagnostics.Process.Start(modValdavia.LocalPath & "ade.exe") ' run ade for 32-bit
                        End
                    Else
                        MsgBox("Valdavia will close while the driver is installed. Run the Data Connectivity Components from the support webpage. You need to select " & Bit64 & "-bit Database Connectivity Components driver", vbInformation, "Driver Install")
                        System.Diagnostics.Process.Start("https://www.support-site.example/driver_support.html")
                        End
                    End If
                Else
                    MsgBox("Valdavia 32-bit will close and attempt to run the 64-bit version.", vbInformation, "Valdavia")
                    If System.IO.File.Exists(modValdavia.LocalPath & "ObmeRen64.exe") Then
                        System.Diagnostics.Process.Start(modValdavia.LocalPath & "ObmeRen64.exe") 'run ObmeRen 64-bit version
                    End If
                    End
                End If
            End If
        Else
            ' No database driver installed
            DataProvderInstalled = "-X-"
            ' No provider in either view. Yes picks ade64.exe when Bit64 is 64 and ade.exe for any
            ' other value; No ends the process. No path out of this branch returns.
            If MsgBox(Bit64 & "-bit ADE database driver missing. Do you want to install now?", vbQuestion + vbYesNo, "Database Driver") = MsgBoxResult.Yes Then
                ' Install the driver
                If Bit64 = 64 Then
                    If System.IO.File.Exists(modValdavia.LocalPath & "ade64.exe") Then
                        MsgBox("Valdavia will close while the driver is installed. When installation is complete restart Valdavia.", vbInformation, "Driver Install")
                        System.Diagnostics.Process.Start(modValdavia.LocalPath & "ade64.exe") ' run ade for 64-bit
                        End
                    Else
                        MsgBox("Valdavia will close while the driver is installed. Run the Data Connectivity Components from the support webpage. You need to select " & Bit64 & "-bit Database Connectivity Components driver", vbInformation, "Driver Install")
                        System.Diagnostics.Process.Start("https://www.support-site.example/driver_support.html")
                        End
                    End If
                Else
                    If System.IO.File.Exists(modValdavia.LocalPath & "ade.exe") Then
                        MsgBox("Valdavia will close while the driver is installed. When installation is complete restart Valdavia.", vbInformation, "Driver Install")
                        System.Diagnostics.Process.Start(modValdavia.LocalPath & "ade.exe") ' run ade for 32-bit
                        End
                    Else
                        MsgBox("Valdavia will close while the driver is installed. Run the Data Connectivity Components from the support webpage. You need to select " & Bit64 & "-bit Database Connectivity Components driver", vbInformation, "Driver Install")
                        System.Diagnostics.Process.Start("https://www.support-site.example/driver_support.html")
                        End
                    End If
                End If
            Else
                MsgBox("Valdavia " & Bit64 & "-bit unable to run without the driver is installed and will now close.", vbCritical, "Database Driver Not Found")
                End
            End If

        End If

        '  Get the Office versions available
        GetOffice()


    End Sub


    ''' <summary>
    ''' Builds a map from version prefix to the set of bitness strings found under the Outlook key,
    ''' then flattens it into OfficeVer.
    ''' </summary>
    Private Sub GetOffice()
        ' Get the version of all Office versions installed
        Dim officeResults As New Dictionary(Of String, HashSet(Of String))()
        ' Define the office versions we are looking for
        Dim officeVersions As New Dictionary(Of String, String) From {
            {"12.0", "MSO12"}, ' Office 2007
            {"14.0", "MSO14"}, ' Office 2010
            {"15.0", "MSO15"}, ' Office 2013
            {"16.0", "MSO16"}   ' Office 2016, 2019, 2021
        }

        ' Both views are checked so installs of either bitness are found. A key visible through
        ' both views adds the same bitness twice, and the HashSet keeps only one copy.
        Dim viewsToCheck As RegistryView() = {RegistryView.Registry64, RegistryView.Registry32}
        For Each view In viewsToCheck
            For Each kvp In officeVersions
                Dim versionNumber As String = kvp.Key
                Dim versionPrefix As String = kvp.Value

                ' Check registry for each version of Office
                Using baseKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, view)
                    Using outlookKey = baseKey.OpenSubKey($"SOFTWARE\Microsoft\Office\{versionNumber}\Outlook")
                        If outlookKey IsNot Nothing Then
                            ' TryCast yields Nothing for a missing or non-string Bitness value, so
                            ' such keys are skipped like absent ones.
                            Dim bitness As String = TryCast(outlookKey.GetValue("Bitness"), String)
                            If Not String.IsNullOrEmpty(bitness) Then
                                ' Create the output entry if it doesn't exist, with bitness as a HashSet to avoid duplicates
                                If Not officeResults.ContainsKey(versionPrefix) Then
                                    officeResults(versionPrefix) = New HashSet(Of String)()
                                End If
                                ' Only "x86" maps to "32". Any other non-empty value, such as
                                ' "x64", is stored as "64".
                                officeResults(versionPrefix).Add(If(bitness = "x86", "32", "64"))
                            End If
                        End If
                    End Using
                End Using
            Next

        Next

        ' Each found version becomes one line, e.g. "MSO16-64/32" followed by vbNewLine. The final
        ' Trim removes the trailing newline.
        Dim result As String = ""
        For Each entry In officeResults
            Dim bitnessList As String = String.Join("/", officeResults(entry.Key))
            result &= $"{entry.Key}-{bitnessList}" & vbNewLine
        Next

        ' If nothing was found, fallback to "No Office detected."
        If result = "" Then
            result = "No Office detected."
        End If


        ' Storing the result
        OfficeVer = result.Trim()
    End Sub


    ''' <summary>
    ''' Compacts and repairs the file named by DPX_DataSource into ObmeRen_temp.accdb under
    ''' DatabasePath through COM automation, then puts the result in place of the original. Any
    ''' exception shows the message and ends the process.
    ''' </summary>
    Private Sub RepairDatabase()
        ' This code can cause receovery of the data. This must be loaded before the database abd all copies of the database must be closed.
        Dim DBpath As String = Replace(DPX_DataSource, "Data Source=", "")
        ' Lets pending window messages be handled before the blocking automation call.
        Application.DoEvents()
        Dim DBpathtemp As String = modValdavia.DatabasePath & "ObmeRen_temp.accdb"
        Dim objApplication As Object = Nothing ' Access application object
        Try

            objApplication = CreateObject("Access.Application")
            objApplication.CompactRepair(SourceFile:=DBpath, DestinationFile:=DBpathtemp, LogFile:=True)
            objApplication.Quit()
            ' The COM object is quit and released before the file operations, so the original file
            ' can be deleted and replaced.
            Marshal.ReleaseComObject(objApplication)
            objApplication = Nothing
            ' Delete the original database
            System.IO.File.Delete(DBpath)

            ' Rename the worked database to the original database name
            File.Move(DBpathtemp, DBpath)
        Catch ex As Exception
            ' The temporary file may be left behind here. The process ends either way, after the
            ' automation object is shut down if it was created.
            MessageBox.Show("Error checking database: " & ex.Message)
            If objApplication IsNot Nothing Then
                objApplication.Quit()
                Marshal.ReleaseComObject(objApplication)
            End If
            End
        End Try

    End Sub

    ''' <summary>
    ''' Uses the existence of the configured file to choose between probing it and falling back to
    ''' the local copy. Every failure either restarts after a repair or ends the process.
    ''' </summary>
    Private Sub CheckDataConnection()
        ' Check the database is connected and access to all the current tables
        tsmLocal.Visible = False 'Made visible if a local database is used

        ' Reading the SETTINGS row with ID 1 is the test that the database opens and the table is
        ' reachable.
        Dim SettingsQuery As String = "SELECT * FROM SETTINGS WHERE ID=1"

        Dim DBconnection As OleDbConnection = New OleDbConnection()
        Dim SettingsTable As DataTable = New DataTable()
        ' Saves the configured connection string before the local fallback below overwrites
        ' ValdaviaDBCS.
        modValdavia.ValdaviaDBCSbu = modValdavia.ValdaviaDBCS
        ' Derived the same way as in RepairDatabase, so the existence check and any repair act on
        ' the same file.
        Dim DBpath As String = Replace(DPX_DataSource, "Data Source=", "")
        If File.Exists(DBpath) Then
            Try
                DBconnection.ConnectionString = modValdavia.ValdaviaDBCS
                Dim SettingsAdapter As OleDbDataAdapter = New OleDbDataAdapter(SettingsQuery, DBconnection)
                ' Fill opens the closed connection itself and closes it again afterwards.
                SettingsAdapter.Fill(SettingsTable)
                DBconnection.Close()
                DBconnection.Dispose()
            Catch ex As Exception
                ' If RepairDatabase fails, it ends the process before reaching
                ' Application.Restart. Otherwise the restart launches a new instance and closes
                ' this one.
                If MsgBox(DBpath & " exists but there is an unknown problem connecting to the database. Do you want Valdavia to attempt to repair the database and restart?", vbQuestion + vbYesNo, "Database Problem") = MsgBoxResult.Yes Then
                    RepairDatabase()
                    Application.Restart()
                Else
                    End
                End If
            End Try
        Else
            'Database file is missing
            If File.Exists(LocalPath & "ObmeRen.accdb") Then
                Try
                    ' From here on ValdaviaDBCS, DPX_DataSource and DatabasePath point at the local
                    ' copy in LocalPath for the rest of the session. ValdaviaDBCSbu still holds the
                    ' configured string.
                    modValdavia.ValdaviaDBCS = modValdavia.DPX_Provider & ";Data source=" & modValdavia.LocalPath & "ObmeRen.accdb;" & modValdavia.DPX_SecurityInfo & ";"
                    modValdavia.DPX_DataSource = "Data Source=" & modValdavia.LocalPath & "ObmeRen.accdb"
                    modValdavia.DatabasePath = modValdavia.LocalPath
                    DBconnection.ConnectionString = modValdavia.ValdaviaDBCS
                    Dim SettingsAdapter As OleDbDataAdapter = New OleDbDataAdapter(SettingsQuery, DBconnection)
                    SettingsAdapter.Fill(SettingsTable)
                    ' The local-copy menu is shown only after the fallback Fill succeeds, so a
                    ' failed fallback ends the process with it still hidden.
                    tsmLocal.Visible = True
                    MsgBox("Cannot locate database file: " & DBpath & vbCrLf & "You are connected to a local copy of the database that may not be the live version.", vbExclamation, "Missing Database")
                Catch ex As Exception
                    MsgBox("Cannot locate database file: " & DBpath & vbCrLf & "Connection to local database failed.", vbCritical, "Missing Database")
                    End
                End Try
            Else
                ' Neither the configured file nor a local ObmeRen.accdb exists, so startup stops
                ' here.
                MsgBox("Cannot locate database file: " & DBpath & vbCrLf & "Valdavia cannot start.", vbCritical, "Missing Database")
                End
            End If
        End If

    End Sub

End Class
