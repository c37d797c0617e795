' Prepares and draws printed pages for the company form from a plain-text design file at
' DPXOutputPath & DocumentType, with one keyword line per item followed by coordinate lines.
' GetDocPrinter looks up the printer for the current document type in Printer.inf, or falls back
' to a print dialog, and stores it in CurrentPrinter. GetPrinterSettings then resolves that
' printer and reads the tray, orientation and RecordMax from the design file. PrintStuff redraws
' the whole design on every page and moves the ListStart/ListFinish window by RecordMax. The three
' methods share state through form-level fields, so RecordMax must be read before printing starts.
Imports System.IO
Imports System.Drawing.Printing
Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads only the PRIN and RECO lines of the design file, stopping at ENDF or end of file, then
    ''' shows the chosen printer, lines per page, orientation and tray in the status strip.
    ''' </summary>
    Private Sub GetPrinterSettings()
        ' If the design file is missing, nothing is read and no printer or status text changes.
        If File.Exists(DPXOutputPath & DocumentType) Then
            Dim BracketPos As Object
            Dim strLine As String = ""
            Dim pd As New System.Drawing.Printing.PrintDocument
            Dim SR As System.IO.StreamReader
            SR = New System.IO.StreamReader(DPXOutputPath & DocumentType)
            While strLine IsNot Nothing AndAlso UCase(strLine) <> "ENDF"
                strLine = SR.ReadLine
                If Mid(UCase(strLine), 1, 4) = "PRIN" Then
                    If InStr(UCase(strLine), "TRAY") <> 0 Then
                        ' A line like "PRINTER.TRAY{Tray 2}" gives the text after "{" (up to 50
                        ' characters) with "}" removed, so PrinterTray becomes "Tray 2".
                        BracketPos = InStr(strLine, "{")
                        strLine = Mid(strLine, BracketPos + 1, 50)
                        strLine = Replace(strLine, "}", "")
                        PrinterTray = strLine
                    End If
                    ' When a tray was found, strLine now holds only the bracket text, so this test
                    ' sees that text and not the whole PRIN line. PageOrientation is only ever set
                    ' to Landscape here, otherwise it keeps its earlier value.
                    If InStr(UCase(strLine), "LANDSCAPE") <> 0 Then
                        PageOrientation = "Landscape"
                    End If
                    If InStr(UCase(strLine), "PORTRAIT") <> 0 Then
                    End If
                End If
                If Mid(UCase(strLine), 1, 4) = "RECO" Then
                    ' "RECORDS(25)" finds "(" at position 8, Mid from 9 gives "25)", and the
                    ' Replace leaves "25", so RecordMax = 25. Val yields 0 when no number follows.
                    BracketPos = InStr(strLine, "(")
                    strLine = Mid(strLine, BracketPos + 1, 20)
                    strLine = Replace(strLine, ")", "")
                    RecordMax = Val(strLine)
                End If
            End While
            ' An empty or "<Default>" choice is replaced by the name a new PrintDocument reports,
            ' which is the system default printer.
            If CurrentPrinter = "" Or CurrentPrinter = "<Default>" Then CurrentPrinter = pd.PrinterSettings.PrinterName
            pd.PrinterSettings.PrinterName = CurrentPrinter
            mdiValdavia.tssPrinter.Text = "Max. " & RecordMax & " lines per (" & PageOrientation & ") page on printer: - " & pd.PrinterSettings.PrinterName
            ' CurrentPrinter is set to the name as held by PrinterSettings, so later code uses the
            ' same string shown in the status text.
            CurrentPrinter = pd.PrinterSettings.PrinterName
            If PrinterTray <> "" Then mdiValdavia.tssPrinter.Text = mdiValdavia.tssPrinter.Text & " - " & PrinterTray
            SR.Close()
            SR.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Draws one page by rereading the design file from its start. Because the font, pen and
    ''' coordinates are locals, every page begins with Arial 10 bold and black. Most items are a
    ''' keyword line followed by one or two coordinate lines in the form X###Y###.
    ''' </summary>
    Private Sub PrintStuff(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim SR As System.IO.StreamReader
        SR = New System.IO.StreamReader(DPXOutputPath & DocumentType)
        Dim strLine As String = ""
        Dim itmFlag As Int16 = 0
        Dim FixedText As String = ""
        Dim ListName As String = ""
        Dim strItem As String = ""
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim W As Integer = 0
        Dim H As Integer = 0
        Dim BracketPos As Int16 = 0
        Dim ListRowStep As Int16 = 0
        ' Design coordinates are multiplied by this factor before drawing. For example, X012Y045
        ' places text at 12 * 3.95 = 47.4 and 45 * 3.95 = 177.75 in the page units of ev.Graphics.
        Dim CentimetreCoefficient As Single = 3.95
        Dim FontSize As Int16 = 10
        Dim FaceName As String = "Arial"
        Dim nFont As New Font(FaceName, FontSize, FontStyle.Bold, GraphicsUnit.Point)
        Dim nPen As Pen
        Dim nThick As Single = 1
        Dim ThisImage As String = ""
        Dim length As Int16 = 0
        While strLine IsNot Nothing AndAlso UCase(strLine) <> "ENDF"
            FixedText = ""
            strItem = ""
            PenColor = Color.Black
            strLine = SR.ReadLine
            itmFlag = 0
            ' Each test reads the first four characters, or three for BOX. RECO lines get flag 7,
            ' which no Case handles, so they are skipped here. Unknown lines get 0 and are
            ' ignored.
            If Mid(UCase(strLine), 1, 4) = "TEXT" Then itmFlag = 1
            If Mid(UCase(strLine), 1, 4) = "FIXE" Then itmFlag = 2
            If Mid(UCase(strLine), 1, 4) = "LINE" Then itmFlag = 3
            If Mid(UCase(strLine), 1, 4) = "PICT" Then itmFlag = 4
            If Mid(UCase(strLine), 1, 4) = "FONT" Then itmFlag = 5
            If Mid(UCase(strLine), 1, 4) = "LIST" Then itmFlag = 6
            If Mid(UCase(strLine), 1, 4) = "RECO" Then itmFlag = 7
            If Mid(UCase(strLine), 1, 4) = "ENDF" Then itmFlag = 9
            If Mid(UCase(strLine), 1, 3) = "BOX" Then itmFlag = 10
            If Mid(UCase(strLine), 1, 4) = "PARA" Then itmFlag = 11
            Select Case itmFlag
                Case 9
                    GoTo Ender
                Case 1
                    strItem = UCase(strLine)

                    GetText(strItem)
                    strLine = SR.ReadLine
                    ' Characters 2 to 4 give X and 6 to 8 give Y, so "X012Y045" gives X 12 and Y
                    ' 45.
                    X = Val(Mid(strLine, 2, 3))
                    Y = Val(Mid(strLine, 6, 3))
                    ev.Graphics.DrawString(TextItem, nFont, TextBrush, X * CentimetreCoefficient, Y * CentimetreCoefficient)
                Case 2
                    ' Replace compares case-sensitively by default, so the prefix is removed only
                    ' when it is written exactly as "FixedText.". The "$" signs print as "£".
                    FixedText = Replace(strLine, "FixedText.", "")
                    FixedText = Replace(FixedText, "$", "£")
                    strLine = SR.ReadLine
                    X = Val(Mid(strLine, 2, 3))
                    Y = Val(Mid(strLine, 6, 3))
                    ev.Graphics.DrawString(FixedText, nFont, TextBrush, X * CentimetreCoefficient, Y * CentimetreCoefficient)
                Case 3
                    ' PenColor was reset to black at the top of the loop, so GetPenColor sees a
                    ' fresh default for each LINE or BOX.
                    GetPenColor(strLine)
                    BracketPos = InStr(strLine, "(")
                    strLine = Mid(strLine, BracketPos + 1, 5)
                    strLine = Replace(strLine, ")", "")
                    nThick = Val(strLine)
                    nPen = New Pen(PenColor, nThick)
                    strLine = SR.ReadLine
                    X = Val(Mid(strLine, 2, 3))
                    Y = Val(Mid(strLine, 6, 3))
                    ' For a line, the second coordinate pair is the end point, not a width and
                    ' height. "X010Y020" then "X100Y020" draws a horizontal line from (10,20) to
                    ' (100,20) in design units.
                    strLine = SR.ReadLine
                    W = Val(Mid(strLine, 2, 3))
                    H = Val(Mid(strLine, 6, 3))
                    ev.Graphics.DrawLine(nPen, X * CentimetreCoefficient, Y * CentimetreCoefficient, W * CentimetreCoefficient, H * CentimetreCoefficient)
                Case 4
                    Try
                        ' ThisImage is declared outside the loop, so a PICT line naming none of
                        ' these images keeps the path of the previous picture. Later matches
                        ' override earlier ones.
                        If InStr(UCase(strLine), "LOGO(1)") Then ThisImage = DPXOutputPath & L1
                        If InStr(UCase(strLine), "LOGO(2)") Then ThisImage = DPXOutputPath & L2
                        If InStr(UCase(strLine), "LOGO(3)") Then ThisImage = DPXOutputPath & L3
                        If InStr(UCase(strLine), "LOGO(4)") Then ThisImage = DPXOutputPath & L4
                        If InStr(UCase(strLine), "LOGO(5)") Then ThisImage = DPXOutputPath & L5
                        If InStr(UCase(strLine), "LOGO(6)") Then ThisImage = DPXOutputPath & L6
                        If InStr(UCase(strLine), "LOGO(7)") Then ThisImage = DPXOutputPath & L7
                        If InStr(UCase(strLine), "LOGO(8)") Then ThisImage = DPXOutputPath & L8
                        If InStr(UCase(strLine), "LOGO(9)") Then ThisImage = DPXOutputPath & L9
                        For a = 1 To 32
                            If InStr(UCase(strLine), "SIGN(" & a & ")") Then ThisImage = DPXOutputPath & "Sign" & a & ".jpg"
                            If InStr(UCase(strLine), "STAMP(" & a & ")") Then ThisImage = DPXOutputPath & "Stamp" & a & ".jpg"
                        Next
                        ' Both coordinate lines are read before any image is loaded, so a failed
                        ' load inside this Try does not leave lines unread and the next item still
                        ' parses correctly.
                        strLine = SR.ReadLine
                        X = Val(Mid(strLine, 2, 3))
                        Y = Val(Mid(strLine, 6, 3))
                        strLine = SR.ReadLine
                        W = Val(Mid(strLine, 2, 3))
                        H = Val(Mid(strLine, 6, 3))

                        ' When the field AspectRatio is True, the height follows the image shape.
                        ' For a 400x200 image, W = 60 gives a ratio of 2 and H = 30. The local
                        ' AspectRatio below shadows the field.
                        If AspectRatio = True Then
                            Using LoadedImage As Image = Image.FromFile(ThisImage)

                            Dim Width As Integer = LoadedImage.Width
                            Dim Height As Integer = LoadedImage.Height
                            Dim AspectRatio As Double = (Width) / (Height)
                            H = W / AspectRatio
                            End Using
                        End If
                        Using PageImage As Image = Image.FromFile(ThisImage)
                            ev.Graphics.DrawImage(PageImage, X * CentimetreCoefficient, Y * CentimetreCoefficient, W * CentimetreCoefficient, H * CentimetreCoefficient)
                        End Using
                    Catch ex As Exception

                    End Try
                Case 5
                    GetTextBrush(strLine)
                    BracketPos = InStr(strLine, "(")
                    strLine = Mid(strLine, BracketPos + 1, 5)
                    strLine = Replace(strLine, ")", "")
                    ' "FONT(12)" gives size 12. The next two lines give the face name and a bold
                    ' flag that counts as true when it contains TRUE.
                    FontSize = Val(strLine)
                    strLine = SR.ReadLine
                    FaceName = strLine
                    strLine = SR.ReadLine
                    ' If the Font constructor throws, for example on a size of 0, the error is
                    ' swallowed and the previous nFont stays in use.
                    Try
                        If InStr(UCase(strLine), "TRUE") Then
                            nFont = New Font(FaceName, FontSize, FontStyle.Bold, GraphicsUnit.Point)
                        Else
                            nFont = New Font(FaceName, FontSize, FontStyle.Regular, GraphicsUnit.Point)
                        End If
                    Catch ex As Exception

                    End Try
                Case 6
                    ListName = UCase(strLine)
                    BracketPos = InStr(strLine, "[")
                    strLine = Mid(strLine, BracketPos + 1, 5)
                    strLine = Replace(strLine, "]", "")
                    ' "LIST.MyAddress[5]" gives ListName "MYADDRESS" and ListRowStep 5.
                    ListName = Replace(ListName, "[" & strLine & "]", "")
                    ListRowStep = Val(strLine)
                    ListName = Replace(ListName, "LIST", "")
                    ListName = Replace(ListName, ".", "")
                    ListName = Trim(ListName)
                    strLine = SR.ReadLine
                    X = Val(Mid(strLine, 2, 3))
                    Y = Val(Mid(strLine, 6, 3))

                    length = 0
                    ' Only the MYADDRESS list is drawn: ThisCompany(1) to (7), one per row,
                    ' starting at X,Y.
                    If ListName = "MYADDRESS" Then
                        For a = 1 To 7
                            If ThisCompany(a) <> "" Then
                                ev.Graphics.DrawString(ThisCompany(a), nFont, TextBrush, X * CentimetreCoefficient, Y * CentimetreCoefficient)
                                ' ListRowStep is the line spacing. Empty address lines leave no gap.
                                Y = Y + ListRowStep
                            End If
                        Next
                    End If
                Case 10
                    GetPenColor(strLine)
                    BracketPos = InStr(strLine, "(")
                    strLine = Mid(strLine, BracketPos + 1, 5)
                    strLine = Replace(strLine, ")", "")
                    nThick = Val(strLine)
                    nPen = New Pen(PenColor, nThick)
                    strLine = SR.ReadLine
                    X = Val(Mid(strLine, 2, 3))
                    Y = Val(Mid(strLine, 6, 3))
                    strLine = SR.ReadLine
                    W = Val(Mid(strLine, 2, 3))
                    H = Val(Mid(strLine, 6, 3))
                    ' Unlike LINE, the second pair is the width and height here, so "X010Y020"
                    ' then "X050Y030" draws a 50 by 30 box with its corner at (10,20).
                    ev.Graphics.DrawRectangle(nPen, X * CentimetreCoefficient, Y * CentimetreCoefficient, W * CentimetreCoefficient, H * CentimetreCoefficient)
                Case 11
                    FixedText = ""
                    ' Collects every following line, each ending in CRLF, until a line with X
                    ' first and Y fifth. A paragraph line shaped like a coordinate line would
                    ' therefore end the paragraph early.
                    While Not (Mid(UCase(strLine), 1, 1) = "X" And Mid(UCase(strLine), 5, 1) = "Y")
                        strLine = SR.ReadLine
                        If strLine Is Nothing OrElse (Mid(UCase(strLine), 1, 1) = "X" And Mid(UCase(strLine), 5, 1) = "Y") Then Exit While
                        FixedText = FixedText & strLine & vbCrLf
                    End While

                    ' The coordinate line that ended the paragraph supplies the position for the
                    ' whole block.
                    X = Val(Mid(strLine, 2, 3))
                    Y = Val(Mid(strLine, 6, 3))
                    ev.Graphics.DrawString(FixedText, nFont, TextBrush, X * CentimetreCoefficient, Y * CentimetreCoefficient)
            End Select
        End While
Ender:
        ' Reached either from ENDF through GoTo or when the file runs out.
        SR.Close()
        SR.Dispose()

        ' On the last page the counters go back to page 1 and the first RecordMax records, so the
        ' next print job starts fresh.
        If Page = Pages Then
            ev.HasMorePages = False
            Page = 1
            ListStart = 1
            ListFinish = RecordMax
        Else
            ev.HasMorePages = True
            Page += 1
            ' With RecordMax 25, page 1 covers records 1 to 25 and page 2 covers 26 to 50.
            ListStart = ListFinish + 1
            ListFinish = ListFinish + RecordMax
            If ListFinish > length And length > 0 Then ListFinish = length
        End If

    End Sub
    ''' <summary>
    ''' Sets CurrentPrinter from Printer.inf lines of the form Name=Printer, reading until END or
    ''' end of file. Any exception, such as a missing file, opens the print dialog and takes the
    ''' printer named there instead.
    ''' </summary>
    Private Sub GetDocPrinter()

        Try
            Dim strPrntLine As String = ""
            Dim SRP As System.IO.StreamReader
            SRP = New System.IO.StreamReader(LocalPath & "Output\Printer.inf")
            Dim DesignFileName As String = ""
            Dim strDocType As String = ""
            Dim strPrinter As String = ""

            Dim EqualPos As Int16 = 0
            While strPrntLine IsNot Nothing AndAlso UCase(strPrntLine) <> "END"
                strPrntLine = SRP.ReadLine
                ' Text before "=" is the design name and up to 100 characters after it are the
                ' printer. Lines with no "=" leave both empty and cannot match.
                EqualPos = InStr(strPrntLine, "=")
                DesignFileName = "" : strPrinter = ""
                If EqualPos > 0 Then
                    DesignFileName = Mid(strPrntLine, 1, EqualPos - 1)
                    strPrinter = Mid(strPrntLine, EqualPos + 1, 100)
                End If
                ' The comparison ignores case, so "Invoice=Office Laser" matches a DocumentType of
                ' "invoice.dxof". If several lines match, the last one wins.
                If UCase(DocumentType) = UCase(DesignFileName) & ".DXOF" Then CurrentPrinter = strPrinter
            End While
            SRP.Close()
            SRP.Dispose()
        Catch ex As Exception
            Me.pdgPrint.ShowDialog()
            CurrentPrinter = Me.pdgPrint.PrinterSettings.PrinterName
        End Try
    End Sub
End Class
