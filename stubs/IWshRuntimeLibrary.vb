' Stand-in for the Windows Script Host object library (COM IWshRuntimeLibrary), which this machine
' lacks: WshShell.CreateShortcut loads or makes a shortcut, and IWshShortcut.Save writes it as a
' small text file of Name=Value lines. Only the members the program calls.
Namespace Global.IWshRuntimeLibrary

    <System.Runtime.InteropServices.ProgId("WScript.Shell")>
    Public Class WshShell
        Public Function CreateShortcut(ByVal PathLink As String) As Object
            Dim sc As New IWshShortcut With {.FullName = PathLink}
            If System.IO.File.Exists(PathLink) Then
                For Each line As String In System.IO.File.ReadAllLines(PathLink)
                    Dim i As Integer = line.IndexOf("="c)
                    If i < 0 Then Continue For
                    Dim value As String = line.Substring(i + 1)
                    Select Case line.Substring(0, i)
                        Case "TargetPath" : sc.TargetPath = value
                        Case "WorkingDirectory" : sc.WorkingDirectory = value
                        Case "WindowStyle" : sc.WindowStyle = CInt(value)
                        Case "Description" : sc.Description = value
                        Case "IconLocation" : sc.IconLocation = value
                    End Select
                Next
            End If
            Return sc
        End Function
    End Class

    Public Class IWshShortcut
        Public Property FullName As String
        Public Property TargetPath As String = ""
        Public Property WorkingDirectory As String = ""
        Public Property WindowStyle As Integer = 1
        Public Property Description As String = ""
        Public Property IconLocation As String = ""

        Public Sub Save()
            System.IO.File.WriteAllLines(FullName, {"[Shortcut]", "TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory,
                "WindowStyle=" & WindowStyle, "Description=" & Description, "IconLocation=" & IconLocation})
        End Sub
    End Class
End Namespace
