Public Class frmPrinterSettings

    ' Lines of Printer.inf that hold no DOCUMENT=PRINTER entry (notes above the entries); they are
    ' written back unchanged.
    Private OtherLines As New List(Of String)

    Private Function PrinterFile() As String
        Return LocalPath & "Output\Printer.inf"
    End Function

    Private Sub frmPrinterSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblFile.Text = PrinterFile()
        LoadPrinterSettings()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads Printer.inf as every GetDocPrinter reads it: DOCUMENT=PRINTER lines up to a line
    ''' reading END, where DOCUMENT is the output design name without ".dXof". The output designs
    ''' without an entry are listed with no printer.
    ''' </summary>
    Private Sub LoadPrinterSettings()
        Dim Docs As New List(Of String)
        Dim Printers As New List(Of String)
        OtherLines.Clear()
        Try
            If IO.File.Exists(PrinterFile()) Then
                Dim sr As New IO.StreamReader(PrinterFile())
                Dim a As String = sr.ReadLine
                While a IsNot Nothing AndAlso UCase(a) <> "END"
                    Dim Pos As Integer = InStr(a, "=")
                    If Pos > 0 Then
                        Docs.Add(Mid(a, 1, Pos - 1))
                        Printers.Add(Mid(a, Pos + 1))
                    Else
                        OtherLines.Add(a)
                    End If
                    a = sr.ReadLine
                End While
                sr.Close()
                sr.Dispose()
            End If
        Catch ex As Exception
            MsgBox("Printer.inf could not be read: " & ex.Message, MsgBoxStyle.Exclamation, "Printer Settings")
        End Try

        ' The output designs of OutPutFile and of the local Output folder.
        Dim Designs As New List(Of String)
        For i As Integer = 1 To 14
            If OutPutFile(i) & "" <> "" Then Designs.Add(IO.Path.GetFileNameWithoutExtension(OutPutFile(i)))
        Next
        Try
            For Each f As String In IO.Directory.GetFiles(LocalPath & "Output\", "*.dXof")
                Designs.Add(IO.Path.GetFileNameWithoutExtension(f))
            Next
        Catch
        End Try
        For Each d As String In Designs
            If Not Docs.Exists(Function(x) UCase(x) = UCase(d)) Then
                Docs.Add(d)
                Printers.Add("")
            End If
        Next

        ' The printer choices: the markers the print code knows, the installed printers and any
        ' other name the file holds.
        colPrinter.Items.Clear()
        colPrinter.Items.Add("")
        colPrinter.Items.Add("<Default>")
        colPrinter.Items.Add("<Printer Dialog>")
        colPrinter.Items.Add("<Select>")
        Try
            For Each p As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                If Not colPrinter.Items.Contains(p) Then colPrinter.Items.Add(p)
            Next
        Catch
        End Try
        For Each p As String In Printers
            If Not colPrinter.Items.Contains(p) Then colPrinter.Items.Add(p)
        Next

        dgvPrinters.Rows.Clear()
        For i As Integer = 0 To Docs.Count - 1
            dgvPrinters.Rows.Add(Docs(i), Printers(i))
        Next
    End Sub

    ''' <summary>
    ''' Writes Printer.inf back: the other lines, one DOCUMENT=PRINTER line for each document that
    ''' has a printer, then END, which every GetDocPrinter reads up to.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        dgvPrinters.EndEdit()
        Try
            IO.Directory.CreateDirectory(LocalPath & "Output\")
            Dim sw As New IO.StreamWriter(PrinterFile(), False)
            For Each a As String In OtherLines
                sw.WriteLine(a)
            Next
            For Each r As DataGridViewRow In dgvPrinters.Rows
                Dim Printer As String = r.Cells(1).Value & ""
                If Printer <> "" Then sw.WriteLine(r.Cells(0).Value & "=" & Printer)
            Next
            sw.WriteLine("END")
            sw.Close()
            sw.Dispose()
            MsgBox("The output printer settings have been saved.", MsgBoxStyle.Information, "Printer Settings")
        Catch ex As Exception
            MsgBox("Printer.inf could not be saved: " & ex.Message, MsgBoxStyle.Exclamation, "Printer Settings")
        End Try
    End Sub

End Class
