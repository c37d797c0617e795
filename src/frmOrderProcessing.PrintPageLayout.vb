' Draws one printed page per PrintPage event by interpreting a plain-text layout template read
' from DPXOutputPath & DocumentType, starting at the section named in cboFormat when one is
' chosen. Each directive is recognised by its leading keyword and is usually followed by one or
' two position lines, whose numbers are shifted right by PDFOffset and scaled by printScale before
' text, lines, boxes, pictures or grid rows are drawn on ev.Graphics. Font, brush, pen colour,
' text case and the page filter carry from one directive to the next within a page. Paging runs
' through the Page, Pages and ListStart fields: the OPER list records the first item that did not
' fit, and the method's last step either asks for another page that resumes there or resets the
' counters for the next run.
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once for each page of the print job and reads the template again from the top on every
    ''' call, so all per-page state (font, case, page filter, the PJC2 flag) is rebuilt from the
    ''' file and the form's fields each time. The only state carried between pages is in fields such
    ''' as Page, Pages, ListStart, ListFinish, TextBrush and the values GetFreeform leaves behind.
    ''' The method ends by setting ev.HasMorePages, which decides whether the event fires again.
    ''' </summary>
    Private Sub PrintStuff(sender As Object, ev As PrintPageEventArgs)

        'This code is integrating the offset + jobcard + Pack Note collating to utilise sorted pdf pages

        If DocumentType = OutPutFile(11) Or DocumentType = OutPutFile(3) Or DocumentType = OutPutFile(13) Then

            ' For these three output files the page count is forced to one, so the check at the
            ' end of the method stops the job after this page whenever Page is at least 1, and the
            ' format-section search below is skipped for them as well.
            Pages = 1

        End If

        ' Cleared on every page and set again only if a PJC2 line is met during this page's pass
        ' through the template, so its value after the call reflects the last page drawn.
        PrintJC2 = False

        ' Reset at the start of each page, so a CASE directive changes only the OPER lists that
        ' come after it on the same page; no other directive applies TCase.
        TCase = "Default"
        Dim fileReader As System.IO.StreamReader
        ' The path is a plain string join, so DPXOutputPath must already end with a directory
        ' separator for this to open a file inside that folder. The same join is used for logos,
        ' signatures, stamps and the JCI picture.
        fileReader = New System.IO.StreamReader(DPXOutputPath & DocumentType)

        ' Makes the section search run only on the first pass of the loop; after that every pass
        ' just reads the next directive.
        Dim FormatFound As Boolean = False

        ' Starts empty so the first test of the section search fails at once and reading begins
        ' with the template's first line.
        Dim ThisLine As String = ""

        Dim LineType As Short = 0

        Dim FixedTextItem As String = ""
        Dim ListControl As String = ""

        Dim textTag As String = ""

        ' Counts the items gathered by an OPER directive; it is cleared for every directive and
        ' again just before an OPER list is built.
        Dim LineCount As Integer = 0

        ' Template units. The first pair is always the position of the thing drawn; the second
        ' pair is an end point for LINE but a width and height for PICT, BOX and WRAP.
        Dim ThisX As Integer = 0
        Dim ThisY As Integer = 0
        ' Y at which an OPER list restarts on pages after the first, taken from columns 10 to 12
        ' of its position line.
        Dim ListStartY As Integer = 0
        Dim ThisX2 As Integer = 0
        Dim ThisY2 As Integer = 0

        ' InStr gives 0 when the bracket is missing, so the Mid calls that use it then start at
        ' position 1 and read the directive's own first characters instead of a number.
        Dim bracketPos As Short = 0
        ' Vertical step between successive items of a LIST, COLU or OPER directive, read from the
        ' square brackets on the directive line.
        Dim ListDiff As Single = 0
        ' Column index into dgvMJCJobs rows, set by each MJC list case just before its loop.
        Dim mjcJobColumn As Short = 0

        Dim printScale As Single = 3.95 'Adjust this to scale A4 versions

        Dim FontSize As Short = 10
        Dim FontFace As String = "Arial"
        ' Default font for each page: 10 point Arial, bold. A FONT directive replaces it for the
        ' rest of the page only, because this is a local that is created again on every call.
        Dim PrintFont As New Font(FontFace, FontSize, FontStyle.Bold, GraphicsUnit.Point)
        Dim MyPen As System.Drawing.Pen
        Dim PenSize As Single = 1
        Dim pictureFile As String = ""
        ' Page filter applied to every directive that follows until the next ONPA line; it starts
        ' as All on each page.
        Dim OnPage As String = "All"

        ' Index of the first OPER item that did not fit on this page, or 0 when all fitted; it
        ' becomes the next page's ListStart.
        Dim firstUnfittedItem As Integer = 0

        'Print sprooler image if selected

        If mdiValdavia.tsmDBStatus.Visible = True Then

            ' Any failure while drawing the sample image, such as picSample holding no image, is
            ' swallowed so the rest of the page still prints.
            Try

                ' Drawn before any template content, so template text and lines are painted over
                ' it. The rectangle in template units (10, 80, 180 wide, 190 high) becomes 39.5,
                ' 316, 711 and 750.5 after scaling by 3.95.
                ev.Graphics.DrawImage(mdiValdavia.picSample.Image, 10 * printScale, 80 * printScale, 180 * printScale, 190 * printScale)

            Catch

            End Try

        End If

        ' Processes one directive per pass. The loop ends when ReadLine returns Nothing, when an
        ' ENDF directive is reached on a page where it applies, or when the line last read is
        ' exactly ENDF or EOF, ignoring case.
        Do

            ' Cleared so text from the previous directive cannot be drawn again by this one.
            FixedTextItem = ""
            textTag = ""

            ' Every directive starts with a black pen colour; LINE, BOX and OPER borders change it
            ' only through GetPenColor for their own drawing.
            PenColor = Color.Black

            ' The section search happens only when a format is chosen and only once per page; with
            ' no format chosen, directives are read from the start of the file.
            If Not cboFormat.Text = "" And Not FormatFound Then

                If Not DocumentType = OutPutFile(11) And Not DocumentType = OutPutFile(3) And Not DocumentType = OutPutFile(13) Then

                    ' First skips to a line beginning \F, ignoring case, which marks where format
                    ' sections begin; lines before it are never treated as directives.
                    Do While Not Mid(UCase(ThisLine), 1, 2) = "\F"

                        ThisLine = fileReader.ReadLine
                        If ThisLine Is Nothing Then Exit Do

                    Loop

                    ' Then reads on until a line equals the chosen format's name, ignoring case.
                    ' The directives that follow that line are the ones this page draws.
                    Do While Not UCase(ThisLine) = UCase(cboFormat.Text)

                        ThisLine = fileReader.ReadLine
                        If ThisLine Is Nothing Then Exit Do

                    Loop

                    ' Set even when the name was never found, so a missing section is not searched
                    ' for again; the next ReadLine then returns Nothing and the loop ends with
                    ' nothing more drawn.
                    FormatFound = True

                End If

            End If

            ' Every directive is read here; the cases below read their own extra lines, so each
            ' case must consume exactly the lines its directive owns for the next pass to start on
            ' a directive.
            ThisLine = fileReader.ReadLine
            If ThisLine Is Nothing Then Exit Do

            ' Reset for each line so a line with no known keyword, such as a position line left
            ' behind by a skipped directive, falls through the Select below and draws nothing.
            LineType = 0

            LineCount = 0

            ' Keywords are matched on the first four characters (three for BOX), ignoring case, so
            ' TEXT.Name and text.name are the same directive. RECO gets type 7, which has no case
            ' below, so it draws nothing.
            If Mid(UCase(ThisLine), 1, 4) = "TEXT" Then LineType = 1
            If Mid(UCase(ThisLine), 1, 4) = "FIXE" Then LineType = 2
            If Mid(UCase(ThisLine), 1, 4) = "LINE" Then LineType = 3
            If Mid(UCase(ThisLine), 1, 4) = "PICT" Then LineType = 4
            If Mid(UCase(ThisLine), 1, 4) = "FONT" Then LineType = 5
            If Mid(UCase(ThisLine), 1, 4) = "LIST" Then LineType = 6
            If Mid(UCase(ThisLine), 1, 4) = "RECO" Then LineType = 7
            If Mid(UCase(ThisLine), 1, 4) = "ENDF" Then LineType = 9
            If Mid(UCase(ThisLine), 1, 3) = "BOX" Then LineType = 10
            If Mid(UCase(ThisLine), 1, 4) = "PARA" Then LineType = 11
            If Mid(UCase(ThisLine), 1, 4) = "OPER" Then LineType = 12
            If Mid(UCase(ThisLine), 1, 4) = "COLU" Then LineType = 13
            If Mid(UCase(ThisLine), 1, 4) = "WRAP" Then LineType = 14
            ' Handled before the page filter, so a PJC2 line sets the flag even on a page where
            ' the current ONPA setting would skip drawing.
            If Mid(UCase(ThisLine), 1, 4) = "PJC2" Then PrintJC2 = True

            ' ONPA is also handled before the page filter. The tests run in order and a later
            ' match wins: ONPAGE FROMSECOND contains only FROM and gives FromSecond, ONPAGE FIRST
            ' gives FirstOnly, ONPAGE LAST gives LastOnly.
            If Mid(UCase(ThisLine), 1, 4) = "ONPA" Then

                If InStr(UCase(ThisLine), "ALL") Then OnPage = "All"
                If InStr(UCase(ThisLine), "FIRST") Then OnPage = "FirstOnly"
                If InStr(UCase(ThisLine), "LAST") Then OnPage = "LastOnly"
                If InStr(UCase(ThisLine), "FROM") Then OnPage = "FromSecond"

            End If

            ' Sets the text case for later OPER lists on this page; like ONPA it takes effect
            ' whatever the page filter, and a line naming several cases keeps the last tested,
            ' TITLE.
            If Mid(UCase(ThisLine), 1, 4) = "CASE" Then

                If InStr(UCase(ThisLine), "DEFAULT") Then TCase = "Default"
                If InStr(UCase(ThisLine), "UPPER") Then TCase = "Upper"
                If InStr(UCase(ThisLine), "LOWER") Then TCase = "Lower"
                If InStr(UCase(ThisLine), "TITLE") Then TCase = "Title"

            End If

            ' And binds tighter than Or, so this reads as four separate page tests. On page 2 of
            ' 3, FirstOnly and LastOnly skip the directive while FromSecond and All draw it. A
            ' skipped directive does not read its position lines; they are read later as lines of
            ' their own and, having no keyword, are ignored.
            If UCase(OnPage) = "FIRSTONLY" And Page = 1 Or UCase(OnPage) = "LASTONLY" And Page = Pages Or UCase(OnPage) = "FROMSECOND" And Page > 1 Or UCase(OnPage) = "ALL" Then

                Select Case LineType

                    Case 9 'EndF

                        ' Leaves the loop only when ENDF is reached on a page where it applies;
                        ' otherwise the Loop Until test still ends the pass if the line is exactly
                        ' ENDF.
                        Exit Do

                    Case 1 'Text

                        ' GetText is given the whole directive line in upper case, and the text it
                        ' leaves in TextItem is what gets drawn below.
                        textTag = UCase(ThisLine)
                        GetText(textTag)
                        ' The next line holds the position. Position lines carry X in columns 2 to
                        ' 4 and Y in columns 6 to 8, as in X050Y120, which gives X 50 and Y 120.
                        ThisLine = fileReader.ReadLine

                        ' Val reads leading digits and stops at the first other character, so a
                        ' field with no digits gives 0 rather than an error.
                        ThisX = Val(Mid(ThisLine, 2, 3))
                        ThisY = Val(Mid(ThisLine, 6, 3))

                        ' PDFOffset moves every directive's X by the same number of template units
                        ' and never moves Y.
                        ThisX = ThisX + PDFOffset

                        ' Template units are scaled by printScale. Example: X 50 becomes 197.5.
                        ev.Graphics.DrawString(TextItem, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                    Case 2 'FixedText

                        ' Replace is case-sensitive here, so the prefix is stripped only when
                        ' written exactly as FixedText.; the rest of the line is drawn as written.
                        FixedTextItem = Replace(ThisLine, "FixedText.", "")
                        ' The template writes pound signs as $, so FixedText.Total $ prints as
                        ' Total £.
                        FixedTextItem = Replace(FixedTextItem, "$", "£")
                        ThisLine = fileReader.ReadLine

                        ThisX = Val(Mid(ThisLine, 2, 3))
                        ThisY = Val(Mid(ThisLine, 6, 3))

                        ThisX = ThisX + PDFOffset

                        ' Fixed text ignores the CASE setting and is drawn exactly as the template
                        ' spells it after the two replacements.
                        ev.Graphics.DrawString(FixedTextItem, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                    Case 3 'Line

                        ' Upper-cased so the COLOUR placeholder and the colour names below match
                        ' whatever case the template used.
                        ThisLine = UCase(ThisLine)

                        ' A COLOUR placeholder is filled in from the finish named in txtFinish;
                        ' without it the colour is taken from the line as written.
                        If InStr(ThisLine, "COLOUR") Then

                            ' Each test below looks for a word anywhere in the finish text, and
                            ' the name from the last matching test wins.
                            Dim SetColour As String = UCase(txtFinish.Text)
                            Dim TheColour As String = ""

                            ' Because later tests override earlier ones, a finish of Blue Grey
                            ' matches BLUE and then GREY, so LINE.COLOUR(2) becomes LINE.GRAY(2).
                            If InStr(SetColour, "BLACK") Then TheColour = Replace(ThisLine, "COLOUR", "BLACK")
                            If InStr(SetColour, "NATURAL") Then TheColour = Replace(ThisLine, "COLOUR", "LIGHTGRAY")
                            If InStr(SetColour, "GOLD") Then TheColour = Replace(ThisLine, "COLOUR", "GOLD")
                            If InStr(SetColour, "RED") Then TheColour = Replace(ThisLine, "COLOUR", "RED")
                            If InStr(SetColour, "YELLOW") Then TheColour = Replace(ThisLine, "COLOUR", "YELLOW")
                            If InStr(UCase(txtFinish.Text), "GREEN") Then TheColour = Replace(ThisLine, "COLOUR", "GREEN")
                            If InStr(SetColour, "VIOLET") Then TheColour = Replace(ThisLine, "COLOUR", "VIOLET")
                            If InStr(SetColour, "TURQUOISE") Then TheColour = Replace(ThisLine, "COLOUR", "TURQUOISE")
                            If InStr(SetColour, "TITANIUM") Then TheColour = Replace(ThisLine, "COLOUR", "GRAY")
                            If InStr(SetColour, "BLUE") Then TheColour = Replace(ThisLine, "COLOUR", "BLUE")
                            If InStr(SetColour, "LIME") Then TheColour = Replace(ThisLine, "GREEN", "LIMEGREEN")
                            If InStr(SetColour, "ORANGE") Then TheColour = Replace(ThisLine, "COLOUR", "ORANGE")
                            If InStr(SetColour, "PINK") Then TheColour = Replace(ThisLine, "COLOUR", "PINK")
                            If InStr(SetColour, "GREY") Then TheColour = Replace(ThisLine, "COLOUR", "GRAY")
                            If InStr(SetColour, "GRAY") Then TheColour = Replace(ThisLine, "COLOUR", "GRAY")
                            If InStr(SetColour, "CHAMPAGNE") Then TheColour = Replace(ThisLine, "COLOUR", "KHAKI")
                            If InStr(SetColour, "PURPLE") Then TheColour = Replace(ThisLine, "COLOUR", "PURPLE")
                            If InStr(SetColour, "COPPER") Then TheColour = Replace(ThisLine, "COLOUR", "DARKORANGE")
                            ' A finish that itself contains the word COLOUR is tested last, so it
                            ' gives WHITE whatever other colour words the finish also contains.
                            If InStr(SetColour, "COLOUR") Then TheColour = Replace(ThisLine, "COLOUR", "WHITE")
                            ' If the finish matched none of the names, TheColour is still empty,
                            ' so ThisLine becomes empty and the pen size parsed below comes out as
                            ' 0.
                            ThisLine = TheColour
                            ' GetPenColor sees the line with the colour name already put in, and
                            ' the pen below is built from PenColor.
                            GetPenColor(ThisLine)

                        Else

                            GetPenColor(ThisLine)

                        End If

                        ' The pen width is the text after the first bracket, at most five
                        ' characters, with the closing bracket removed. LINE.RED(2.5) has its
                        ' bracket at position 9, Mid from 10 gives 2.5), and the width becomes
                        ' 2.5.
                        bracketPos = InStr(ThisLine, "(")
                        ThisLine = Mid(ThisLine, bracketPos + 1, 5)
                        ThisLine = Replace(ThisLine, ")", "")
                        PenSize = CSng(Val(ThisLine))

                        ' Built only after GetPenColor has run, so the colour chosen for this
                        ' directive is the one used.
                        MyPen = New System.Drawing.Pen(PenColor, PenSize)

                        ' LINE owns two position lines: the start point and then the end point.
                        ThisLine = fileReader.ReadLine

                        ThisX = Val(Mid(ThisLine, 2, 3))
                        ThisY = Val(Mid(ThisLine, 6, 3))

                        ThisLine = fileReader.ReadLine

                        ThisX2 = Val(Mid(ThisLine, 2, 3))
                        ThisY2 = Val(Mid(ThisLine, 6, 3))

                        ' Both X values are shifted for a line, unlike BOX and PICT, whose second
                        ' pair is a size and is left as written.
                        ThisX = ThisX + PDFOffset
                        ThisX2 = ThisX2 + PDFOffset

                        ev.Graphics.DrawLine(MyPen, ThisX * printScale, ThisY * printScale, ThisX2 * printScale, ThisY2 * printScale)
                        ' A new pen is made for each directive and disposed right after drawing.
                        MyPen.Dispose()

                    Case 4 'Picture

                        ' Any failure while choosing or loading the picture, such as a missing
                        ' file or an empty path, is swallowed, and the page goes on without that
                        ' picture.
                        Try

                            ' For PART, the alternative photo replaces the main photo whenever
                            ' both boxes are filled, and an empty result gives no file to load.
                            If InStr(UCase(ThisLine), "PART") Then

                                pictureFile = ""

                                If Not txtPhotoFile.Text = "" Then

                                    pictureFile = txtPhotoFile.Text

                                Else

                                    pictureFile = ""

                                End If

                                If Not txtAltPhoto.Text = "" Then

                                    pictureFile = txtAltPhoto.Text

                                End If

                            End If

                            ' Each picture source clears pictureFile first, so an empty text box
                            ' for that source leaves no file to load rather than the previous
                            ' picture.
                            If InStr(UCase(ThisLine), "2NDPIC") Then

                                pictureFile = ""

                                If Not txtPic2Img.Text = "" Then

                                    pictureFile = txtPic2Img.Text

                                End If

                            End If

                            If InStr(UCase(ThisLine), "3RDPIC") Then

                                pictureFile = ""

                                If Not txtPic3Img.Text = "" Then

                                    pictureFile = txtPic3Img.Text

                                End If

                            End If

                            If InStr(UCase(ThisLine), "JIG") Then

                                pictureFile = ""

                                If Not txtImgJig.Text = "" Then

                                    pictureFile = txtImgJig.Text

                                End If

                            End If

                            If InStr(UCase(ThisLine), "PACK") Then

                                pictureFile = ""

                                If Not txtImgPack.Text = "" Then

                                    pictureFile = txtImgPack.Text

                                End If

                            End If

                            ' Later tests override earlier ones, so a line matching several
                            ' sources uses the last. pictureFile keeps its value for the rest of
                            ' the page, so a picture line that matches no source draws the
                            ' previous picture again.
                            If InStr(UCase(ThisLine), "LOGO(1)") Then pictureFile = DPXOutputPath & L1
                            If InStr(UCase(ThisLine), "LOGO(2)") Then pictureFile = DPXOutputPath & L2
                            If InStr(UCase(ThisLine), "LOGO(3)") Then pictureFile = DPXOutputPath & L3
                            If InStr(UCase(ThisLine), "LOGO(4)") Then pictureFile = DPXOutputPath & L4
                            If InStr(UCase(ThisLine), "LOGO(5)") Then pictureFile = DPXOutputPath & L5
                            If InStr(UCase(ThisLine), "LOGO(6)") Then pictureFile = DPXOutputPath & L6
                            If InStr(UCase(ThisLine), "LOGO(7)") Then pictureFile = DPXOutputPath & L7
                            If InStr(UCase(ThisLine), "LOGO(8)") Then pictureFile = DPXOutputPath & L8
                            If InStr(UCase(ThisLine), "LOGO(9)") Then pictureFile = DPXOutputPath & L9

                            ' Checks signature and stamp numbers 1 to 32. The closing bracket is
                            ' part of the pattern, so SIGN(1) does not match inside SIGN(12);
                            ' SIGN(12) resolves to DPXOutputPath & Sign12.jpg.
                            For SignID As Integer = 1 To 32

                                If InStr(UCase(ThisLine), "SIGN(" & SignID & ")") Then pictureFile = DPXOutputPath & "Sign" & SignID & ".jpg"
                                If InStr(UCase(ThisLine), "STAMP(" & SignID & ")") Then pictureFile = DPXOutputPath & "Stamp" & SignID & ".jpg"

                            Next

                            ' The JCI picture is drawn only while chkJCI is ticked; otherwise
                            ' pictureFile is set to Nothing and no image is loaded for this
                            ' directive.
                            If InStr(UCase(ThisLine), "JCI") Then

                                If chkJCI.Checked Then

                                    pictureFile = DPXOutputPath & "JCI.jpg"

                                Else

                                    pictureFile = Nothing

                                End If

                            End If

                            ' Both position lines are read before any image is opened, so a
                            ' picture that fails to load still consumes them and the next pass
                            ' starts on the following directive.
                            ThisLine = fileReader.ReadLine
                            ThisX = Val(Mid(ThisLine, 2, 3))
                            ThisY = Val(Mid(ThisLine, 6, 3))

                            ThisLine = fileReader.ReadLine
                            ' For PICT the second line is the drawn width and height, not an end
                            ' point.
                            ThisX2 = Val(Mid(ThisLine, 2, 3))
                            ThisY2 = Val(Mid(ThisLine, 6, 3))

                            ' PDFOffset shifts the picture's X only; the width is used as written.
                            ThisX = ThisX + PDFOffset

                            'Adjust image height to aspect ratio if flag set

                            If AspectRatio Then

                                ' With AspectRatio set, the template height is ignored and worked
                                ' out from the width and the image's own shape. An 800 by 400
                                ' image gives a ratio of 2, so a width of 60 gets a height of 30.
                                Using myImg As System.Drawing.Image = System.Drawing.Image.FromFile(pictureFile)

                                Dim myWidth, myHeight As Integer

                                myWidth = myImg.Width
                                myHeight = myImg.Height

                                Dim ImgRatio As Double

                                ImgRatio = myWidth / myHeight
                                ' ThisY2 is an Integer, so the height is rounded: a width of 50
                                ' with a 600 by 400 image gives 33.3, stored as 33.
                                ThisY2 = ThisX2 / ImgRatio
                                End Using

                            End If

                            ' The image is loaded again for drawing and disposed by the Using
                            ' block, which also releases the file.
                            Using img As System.Drawing.Image = System.Drawing.Image.FromFile(pictureFile)
                                ev.Graphics.DrawImage(img, ThisX * printScale, ThisY * printScale, ThisX2 * printScale, ThisY2 * printScale)
                            End Using

                        Catch

                        End Try

                    Case 5 'Font

                        ' GetTextBrush is given the raw FONT line and sets TextBrush, which every
                        ' later text directive uses, on this page and on later pages until another
                        ' FONT line changes it.
                        GetTextBrush(ThisLine)

                        ' The size is parsed from the brackets like the pen width. FontSize is a
                        ' Short, so FONT.BLACK(12) gives 12, and 10.5 is rounded to the even value
                        ' 10.
                        bracketPos = InStr(ThisLine, "(")
                        ThisLine = Mid(ThisLine, bracketPos + 1, 5)
                        ThisLine = Replace(ThisLine, ")", "")
                        FontSize = Val(ThisLine)

                        ' FONT owns two more lines: the face name, used as written, and a line
                        ' whose text contains TRUE when the font should be bold.
                        ThisLine = fileReader.ReadLine
                        FontFace = ThisLine

                        ThisLine = fileReader.ReadLine

                        Try

                            ' If the Font cannot be built, for example when the size came out as
                            ' 0, the exception is swallowed and PrintFont keeps the font it had
                            ' before.
                            If InStr(UCase(ThisLine), "TRUE") Then PrintFont = New Font(FontFace, FontSize, FontStyle.Bold, GraphicsUnit.Point) Else PrintFont = New Font(FontFace, FontSize, FontStyle.Regular, GraphicsUnit.Point)

                        Catch ex As Exception

                            'Handled. 

                        End Try

                    Case 6 'List

                        ' Worked parse: LIST.BATCH[5] gives 5] after the bracket, then 5; removing
                        ' [5], LIST and every dot leaves BATCH with an item step of 5. The spacing
                        ' can be at most four characters long.
                        ListControl = UCase(ThisLine)

                        bracketPos = InStr(ThisLine, "[")
                        ThisLine = Mid(ThisLine, bracketPos + 1, 5)
                        ThisLine = Replace(ThisLine, "]", "")
                        ListControl = Replace(ListControl, "[" & ThisLine & "]", "")
                        ListDiff = CSng(Val(ThisLine))
                        ListControl = Replace(ListControl, "LIST", "")
                        ListControl = Replace(ListControl, ".", "")
                        ListControl = Trim(ListControl)

                        ThisLine = fileReader.ReadLine
                        ' The position line gives the first item's place; each item then moves Y
                        ' down by ListDiff. ThisY is an Integer, so a step of 4.5 from 100 gives
                        ' 104 and then 108 as the halves round to even.
                        ThisX = Val(Mid(ThisLine, 2, 3))
                        ThisY = Val(Mid(ThisLine, 6, 3))

                        ThisX = ThisX + PDFOffset

                        ' LIST output is not split across pages: every matching row is drawn at
                        ' this position on each page where the directive applies, and the list
                        ' names themselves are matched in upper case.
                        Select Case ListControl

                            Case "BATCH"

                                ' Only batch rows whose first cell equals 1 are listed, so this
                                ' list can hold fewer rows than the unfiltered batch lists further
                                ' down.
                                For ScanLoop = 0 To dgvBatches.Rows.Count - 1

                                    If dgvBatches.Rows(ScanLoop).Cells(0).Value = 1 Then

                                        ev.Graphics.DrawString(dgvBatches.Rows(ScanLoop).Cells(2).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "MYADDRESS"

                                ' Entries 1 to 7 are printed, and empty entries are skipped
                                ' without moving Y, so the address closes up with no blank lines.
                                For ScanLoop = 1 To 7

                                    If ThisCompany(ScanLoop) <> "" Then

                                        ev.Graphics.DrawString(ThisCompany(ScanLoop), PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "COMPANYADDRESS"

                                For ScanLoop = 1 To 7

                                    If CustomerAddress(ScanLoop) <> "" Then

                                        ev.Graphics.DrawString(CustomerAddress(ScanLoop), PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "PRETREATMENT", "POSTTREATMENT", "PROCESS", "FINISHPROCESS", "SPECIFICATIONPROCESS", "PARTPROCESS"

                                ' Lists treatments whose column 5 exactly equals the list's name
                                ' (for example PRETREATMENT) and whose column 2 text is not empty;
                                ' that text is what is printed.
                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(5).Value = ListControl And dgvTreatments.Rows(ScanLoop).Cells(2).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(2).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "PRENOTES", "POSTNOTES", "PROTREATNOTES", "FINISHPROCESSNOTES", "SPECIFICATIONPROCESSNOTES", "PARTPROCESSNOTES"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    ' Matches on the first three letters only: PRENOTES selects
                                    ' rows whose column 5 begins with PRE, and PROTREATNOTES
                                    ' selects any row whose column 5 begins with PRO. Column 4 is
                                    ' printed.
                                    If Mid(dgvTreatments.Rows(ScanLoop).Cells(5).Value, 1, 3) = Mid(ListControl, 1, 3) And dgvTreatments.Rows(ScanLoop).Cells(2).Value <> "" Then

                                        ' Appending an empty string turns the cell's Object value
                                        ' into a String for DrawString.
                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(4).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "PREPROCESSNOTES", "POSTPROCESSNOTES", "PROCESSTREATNOTES", "FINISHPRONOTES", "SPECIFICATIONPRONOTES", "PARTPRONOTES"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    ' Same three-letter match as the notes lists above, but column
                                    ' 3 is printed.
                                    If Mid(dgvTreatments.Rows(ScanLoop).Cells(5).Value, 1, 3) = Mid(ListControl, 1, 3) And dgvTreatments.Rows(ScanLoop).Cells(2).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(3).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "PROCESSBARCODE", "PROCODE"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(2).Value <> "" And dgvTreatments.Rows(ScanLoop).Cells(13).Value = 1 Then

                                        ' The text is the job number followed by column 9 padded
                                        ' to six digits inside asterisks: job J123 with column 9
                                        ' equal to 42 prints *J123000042*. Only rows with column
                                        ' 13 equal to 1 are listed.
                                        ev.Graphics.DrawString("*" & txtJobNo.Text & Format(dgvTreatments.Rows(ScanLoop).Cells(9).Value, "000000") & "*", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "TREATMENT"

                                ' The four TREATMENT lists share one filter, a non-empty column 2,
                                ' so drawn separately with the same start and step their rows line
                                ' up: the treatment, column 3, column 4 and column 5.
                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(2).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(2).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "TREATMENTPROCESSNOTES"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(2).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(3).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "TREATMENTNOTES"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(2).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(4).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "TREATMENTTYPE"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(2).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(5).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "PROCESSES"

                                ' The PROCESSES lists filter on a non-empty column 1 instead,
                                ' printing columns 1, 2, 3 and 4, so they line up with each other
                                ' but not with the TREATMENT lists.
                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(1).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(1).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "PROCESSESNOTES"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(1).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(2).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "PRONOTES"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(1).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(3).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "PROCESSTYPE"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(1).Value <> "" Then

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(4).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "JOBPARTTICKDETAIL"

                                'From MJC

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ' Joins columns 1, 6, 9, a tick box, 4, 5 and the batch
                                    ' number. A row with 1001, 50, EA, P-7 and Bracket in those
                                    ' columns and batch B12 prints 1001 - 50  EA [__]  P-7 Bracket
                                    ' B/N: B12.
                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(1).Value + "" & " - " & dgvMJCJobs.Rows(ScanLoop).Cells(6).Value & " " & " " & dgvMJCJobs.Rows(ScanLoop).Cells(9).Value + " [__] " & " " & dgvMJCJobs.Rows(ScanLoop).Cells(4).Value + "" & " " & dgvMJCJobs.Rows(ScanLoop).Cells(5).Value + "" & " B/N: " & dgvMJCJobs.Rows(ScanLoop).Cells(15).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "JOBPARTDETAIL"

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ' The same line as the tick-box version above without the [__]
                                    ' marker.
                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(1).Value + "" & " - " & dgvMJCJobs.Rows(ScanLoop).Cells(6).Value & " " & " " & dgvMJCJobs.Rows(ScanLoop).Cells(9).Value + " " & " " & dgvMJCJobs.Rows(ScanLoop).Cells(4).Value + "" & " " & dgvMJCJobs.Rows(ScanLoop).Cells(5).Value + "" & " B/N: " & dgvMJCJobs.Rows(ScanLoop).Cells(15).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "JOBNO"

                                ' Each single-column MJC case only picks the cell to print; the
                                ' loop body is the same for all of them.
                                mjcJobColumn = 1

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "ORDERNO"

                                mjcJobColumn = 2

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PARTREF"

                                mjcJobColumn = 3

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PARTNO"

                                mjcJobColumn = 4

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PARTNAME"

                                mjcJobColumn = 5

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PARTS"

                                mjcJobColumn = 4

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ' Prints columns 4 and 5 of the row joined by a space.
                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value & " " & dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn + 1).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "ORDERQTY"

                                ' ORDERQTY and QTY both print column 6.
                                mjcJobColumn = 6

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "QTY"

                                mjcJobColumn = 6

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "TEXTQTY"

                                mjcJobColumn = 7

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PROCESSEDQTY"

                                mjcJobColumn = 8

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "UNITS"

                                mjcJobColumn = 9

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PRICE"

                                mjcJobColumn = 10

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ' A positive value in column 30 replaces the price with FOC;
                                    ' otherwise the price is printed with two to four decimals, so
                                    ' 12.5 prints 12.50 and 1.23456 prints 1.2346.
                                    If dgvMJCJobs.Rows(ScanLoop).Cells(30).Value > 0 Then

                                        ev.Graphics.DrawString("FOC", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                                    Else

                                        ev.Graphics.DrawString(Format(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value, "0.00##"), PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                                    End If

                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PRICEREQ"

                                mjcJobColumn = 10

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ' Prints Price Req for a zero or negative price, and steps
                                    ' down on every row whether or not anything was printed.
                                    If dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value <= 0 Then

                                        ev.Graphics.DrawString("Price Req", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                                    End If

                                    ThisY = ThisY + ListDiff

                                Next

                            Case "FOC"

                                mjcJobColumn = 30

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    If dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value > 0 Then

                                        ev.Graphics.DrawString("FOC", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                                    Else

                                        ' Drawing an empty string still advances Y below, which
                                        ' keeps this column aligned with the other MJC lists.
                                        ev.Graphics.DrawString("", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                                    End If

                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PRICEPER"

                                mjcJobColumn = 11

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "FINISH"

                                mjcJobColumn = 12

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "SPECIFICATION"

                                mjcJobColumn = 13

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "DEPT"

                                mjcJobColumn = 14

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "BATCHNO"

                                mjcJobColumn = 15

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "SERIALNO"

                                mjcJobColumn = 16

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "RELEASENO"

                                mjcJobColumn = 17

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "TEXTLINE1", "LINE1"

                                mjcJobColumn = 18

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "TEXTLINE2", "LINE2"

                                mjcJobColumn = 19

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "TEXTLINE3", "LINE3"

                                mjcJobColumn = 20

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "TEXTLINE4", "LINE4"

                                mjcJobColumn = 21

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "TEXTLINE5", "LINE5"

                                mjcJobColumn = 22

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "TEXTLINE6", "LINE6"

                                mjcJobColumn = 23

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "DATEREQ"

                                mjcJobColumn = 24

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "DATESCHEDULED"

                                mjcJobColumn = 25

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PRIORITYTEXT", "PRIORITYTXT"

                                mjcJobColumn = 26

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "DATECOMPLETE"

                                mjcJobColumn = 27

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "DELAYED"

                                mjcJobColumn = 28

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "SUBSTRATE", "METAL"

                                mjcJobColumn = 29

                                For ScanLoop = 0 To dgvMJCJobs.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvMJCJobs.Rows(ScanLoop).Cells(mjcJobColumn).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "JOBBATCH"

                                For ScanLoop = 0 To dgvBatches.Rows.Count - 1

                                    Dim BatchText As String = ""

                                    ' Joins batch columns 1, 2 and 3 with spaces into one line per
                                    ' batch row, with no filter.
                                    BatchText = dgvBatches.Rows(ScanLoop).Cells(1).Value & " " & dgvBatches.Rows(ScanLoop).Cells(2).Value & " " & dgvBatches.Rows(ScanLoop).Cells(3).Value

                                    ev.Graphics.DrawString(BatchText, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "BATCHTEXT", "BATCHTXT"

                                For ScanLoop = 0 To dgvBatches.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvBatches.Rows(ScanLoop).Cells(5).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "BATCHNOTES"

                                For ScanLoop = 0 To dgvBatches.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvBatches.Rows(ScanLoop).Cells(6).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "PACKED"

                                For ScanLoop = 0 To dgvBatches.Rows.Count - 1

                                    ' PACKED and REASON both print batch column 4, as BATCHNOTES
                                    ' and BATCHPROCESS both print column 6.
                                    ev.Graphics.DrawString(dgvBatches.Rows(ScanLoop).Cells(4).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "REASON"

                                For ScanLoop = 0 To dgvBatches.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvBatches.Rows(ScanLoop).Cells(4).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                            Case "BATCHPROCESS"

                                For ScanLoop = 0 To dgvBatches.Rows.Count - 1

                                    ev.Graphics.DrawString(dgvBatches.Rows(ScanLoop).Cells(6).Value + "", PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                    ThisY = ThisY + ListDiff

                                Next

                        End Select

                    Case 10 'Box

                        ' BOX takes its colour from the line as written; unlike LINE there is no
                        ' COLOUR placeholder.
                        GetPenColor(ThisLine)

                        bracketPos = InStr(ThisLine, "(")
                        ThisLine = Mid(ThisLine, bracketPos + 1, 5)
                        ThisLine = Replace(ThisLine, ")", "")
                        ' The border width comes from the brackets in the same way as a line's pen
                        ' width.
                        PenSize = CSng(Val(ThisLine))

                        MyPen = New System.Drawing.Pen(PenColor, PenSize)

                        ThisLine = fileReader.ReadLine
                        ThisX = Val(Mid(ThisLine, 2, 3))
                        ThisY = Val(Mid(ThisLine, 6, 3))

                        ThisLine = fileReader.ReadLine
                        ' The second line is the rectangle's width and height, so only the first X
                        ' is shifted by PDFOffset. X010Y020 followed by X050Y030 with no offset
                        ' draws a box at 39.5, 79 that is 197.5 wide and 118.5 high.
                        ThisX2 = Val(Mid(ThisLine, 2, 3))
                        ThisY2 = Val(Mid(ThisLine, 6, 3))

                        ThisX = ThisX + PDFOffset

                        ev.Graphics.DrawRectangle(MyPen, ThisX * printScale, ThisY * printScale, ThisX2 * printScale, ThisY2 * printScale)
                        MyPen.Dispose()

                    Case 11

                        ' PARA collects the lines after the directive as one block of text until
                        ' it meets a position line, one with X in column 1 and Y in column 5,
                        ' ignoring case.
                        FixedTextItem = ""

                        Do

                            ' The directive line starts with P, so the first pass always goes on
                            ' to read the first text line.
                            If Mid(UCase(ThisLine), 1, 1) = "X" And Mid(UCase(ThisLine), 5, 1) = "Y" Then

                                Exit Do

                            Else

                                ThisLine = fileReader.ReadLine
                                If ThisLine Is Nothing Then Exit Do
                                If Mid(UCase(ThisLine), 1, 1) = "X" And Mid(UCase(ThisLine), 5, 1) = "Y" Then Exit Do
                                ' Each text line keeps its line break. PARA, then Line one, Line
                                ' two and X020Y150 draws the two lines at 20, 150.
                                FixedTextItem = FixedTextItem & ThisLine & vbNewLine

                            End If

                        Loop

                        ' The position comes from the line that ended the block, so that line is
                        ' not read again as a directive.
                        ThisX = Val(Mid(ThisLine, 2, 3))
                        ThisY = Val(Mid(ThisLine, 6, 3))
                        ThisX = ThisX + PDFOffset

                        ' Paragraph text is drawn as written, with no case change or $
                        ' replacement.
                        ev.Graphics.DrawString(FixedTextItem, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                    Case 13 'Column alignment

                        ' COLU flows items down a column and into the next one: AlignCW is the
                        ' column width, AlignLPC the number of items per column, and AlignVBP the
                        ' Y each new column restarts at.
                        Dim AlignCW As Integer = 0
                        Dim AlignLPC As Integer = 0
                        Dim AlignVBP As Integer = 0

                        ListControl = UCase(ThisLine)

                        bracketPos = InStr(ThisLine, "[")
                        ThisLine = Mid(ThisLine, bracketPos + 1, 5)
                        ThisLine = Replace(ThisLine, "]", "")
                        ListControl = Replace(ListControl, "[" & ThisLine & "]", "")
                        ListDiff = CSng(Val(ThisLine))
                        ' Parsed like a LIST line, with COLUMN removed instead of LIST, so
                        ' COLUMN.PROCESS[5] gives PROCESS with a step of 5.
                        ListControl = Replace(ListControl, "COLUMN", "")
                        ListControl = Replace(ListControl, ".", "")
                        ListControl = Trim(ListControl)

                        ThisLine = fileReader.ReadLine

                        ThisX = Val(Mid(ThisLine, 2, 3))
                        ThisY = Val(Mid(ThisLine, 6, 3))
                        ' The position line is longer here: columns 10 to 12 give the column width
                        ' and 14 to 16 the items per column, as in X010Y050 060 010.
                        AlignCW = Val(Mid(ThisLine, 10, 3))
                        AlignLPC = Val(Mid(ThisLine, 14, 3))

                        AlignVBP = ThisY

                        ' The offset is added before the loop, so the column shifts below keep it.
                        ThisX = ThisX + PDFOffset

                        Dim itemsInColumn As Integer = 0

                        Select Case ListControl

                            Case "OP", "OPNO"

                                ' Only treatment rows whose first cell is non-zero are listed.
                                ' With 3 items per column, a width of 60, a step of 5 and a start
                                ' at 10, 50, items 1 to 3 print at Y 50, 55 and 60 and item 4
                                ' prints at 70, 50.
                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        itemsInColumn = itemsInColumn + 1

                                        ' With AlignLPC 0 or blank, every item, the first
                                        ' included, starts a new column, so the first item is
                                        ' already one column width to the right.
                                        If itemsInColumn > AlignLPC Then

                                            itemsInColumn = 1
                                            ThisY = AlignVBP
                                            ThisX = ThisX + AlignCW

                                        End If

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(1).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "PROCESS"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        itemsInColumn = itemsInColumn + 1

                                        If itemsInColumn > AlignLPC Then

                                            itemsInColumn = 1
                                            ThisY = AlignVBP
                                            ThisX = ThisX + AlignCW

                                        End If

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(2).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "CRITERIA"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        itemsInColumn = itemsInColumn + 1

                                        If itemsInColumn > AlignLPC Then

                                            itemsInColumn = 1
                                            ThisY = AlignVBP
                                            ThisX = ThisX + AlignCW

                                        End If

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(3).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                            Case "NOTE"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        itemsInColumn = itemsInColumn + 1

                                        If itemsInColumn > AlignLPC Then

                                            itemsInColumn = 1
                                            ThisY = AlignVBP
                                            ThisX = ThisX + AlignCW

                                        End If

                                        ev.Graphics.DrawString(dgvTreatments.Rows(ScanLoop).Cells(4).Value, PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)
                                        ThisY = ThisY + ListDiff

                                    End If

                                Next

                        End Select

                    Case 12 'Bespoke Operations List

                        ' Bottom limit, in template units, that an OPER item must stay above to be
                        ' drawn; it is replaced from the position line below.
                        Dim BuildHeight As Integer = 275 'This should be big enough
                        ' Items are stored from index 1, so index 0 stays empty with a height of
                        ' 0.
                        Dim ListLines(256) As String 'This needs to look at our list and pull out all the strings
                        Dim ListHeights(256) As Integer 'This just needs to be set
                        ' Extra lines added to every item's height, read from columns 18 to 20 of
                        ' the position line.
                        Dim ListOP As Integer = 0

                        ListControl = UCase(ThisLine)

                        bracketPos = InStr(ThisLine, "[")
                        ThisLine = Mid(ThisLine, bracketPos + 1, 5)
                        ThisLine = Replace(ThisLine, "]", "")
                        ListControl = Replace(ListControl, "[" & ThisLine & "]", "")
                        ListDiff = CSng(Val(ThisLine))
                        ' Parsed like a LIST line with OPER removed, so OPER.PROCESS[4] gives
                        ' PROCESS with a line step of 4.
                        ListControl = Replace(ListControl, "OPER", "")
                        ListControl = Replace(ListControl, ".", "")
                        ListControl = Trim(ListControl)

                        ThisLine = fileReader.ReadLine
                        ThisX = Val(Mid(ThisLine, 2, 3))
                        ThisY = Val(Mid(ThisLine, 6, 3))
                        ThisX = ThisX + PDFOffset

                        ' Columns 10 to 12 give the Y used on later pages, and 14 to 16 the bottom
                        ' limit, as in X010Y060 030 270 001.
                        ListStartY = Val(Mid(ThisLine, 10, 3))
                        BuildHeight = Val(Mid(ThisLine, 14, 3))

                        ListOP = Val(Mid(ThisLine, 18, 3))

                        ' A blank or zero bottom limit falls back to 275.
                        If BuildHeight = 0 Then BuildHeight = 275

                        ' On later pages the list restarts at the continuation Y instead of the
                        ' position line's Y, and on page 1 it always starts from item 1, ignoring
                        ' what a previous run left in ListStart.
                        If Page > 1 Then ThisY = ListStartY
                        If Page = 1 Then ListStart = 1

                        LineCount = 0
                        firstUnfittedItem = 0

                        Select Case ListControl

                            ' Each case gathers one text per selected treatment row and its height
                            ' in lines. FreeFormDGV and ProcFFRecID are set from columns 10 and 7
                            ' before every GetFreeform call, and the height is then read from
                            ' ProcOpLines plus ListOP, or taken from OROL when OverRide is set.
                            Case "OPPROCESS", "PROCESS"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        ListLines(LineCount) = dgvTreatments.Rows(ScanLoop).Cells(2).Value + ""
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""
                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value

                                        GetFreeform()

                                        ' With ProcOpLines 3 and ListOP 1 the item is 4 lines
                                        ' tall, which the drawing loop turns into 3 before it is
                                        ' used.
                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPNO", "NO"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        ListLines(LineCount) = dgvTreatments.Rows(ScanLoop).Cells(1).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""
                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPFREEFORM", "FREEFORM"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 And OverRide = False Then

                                        LineCount = LineCount + 1

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ' For free-form lists the text drawn is what txtFF holds
                                        ' after GetFreeform has run for that row.
                                        ListLines(LineCount) = txtFF.Text
                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPCRITERIA", "CRITERIA", "TREATMENTPROCESSNOTES"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        ListLines(LineCount) = dgvTreatments.Rows(ScanLoop).Cells(3).Value + ""
                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "PROCESSBARCODE", "PROCODE"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        ' Rows with column 13 not equal to 1 still take a slot and
                                        ' their height, but print an empty line, so the barcode
                                        ' list stays aligned with the other OPER lists.
                                        If dgvTreatments.Rows(ScanLoop).Cells(13).Value = 1 Then

                                            ListLines(LineCount) = "*" & txtJobNo.Text & Format(dgvTreatments.Rows(ScanLoop).Cells(9).Value, "000000") & "*"

                                        Else

                                            ListLines(LineCount) = ""

                                        End If

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPPROCESSCRITERIA", "PROCESSCRITERIA", "TREATMENT"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        ListLines(LineCount) = dgvTreatments.Rows(ScanLoop).Cells(2).Value + " " & dgvTreatments.Rows(ScanLoop).Cells(3).Value + ""

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPNOTE", "NOTE", "TREATMENTNOTES"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        ListLines(LineCount) = dgvTreatments.Rows(ScanLoop).Cells(4).Value + ""

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPTYPE", "TYPE", "TREATMENTTYPE"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        ListLines(LineCount) = dgvTreatments.Rows(ScanLoop).Cells(5).Value + ""

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPBLANK", "BLANK"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        ListLines(LineCount) = ""

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPBARCODE", "BARCODE"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        Dim JobTreatBarCode As Single = dgvTreatments.Rows(ScanLoop).Cells(9).Value
                                        ' Column 9 is padded to eight digits inside asterisks, so
                                        ' 1234 prints *00001234*.
                                        ListLines(LineCount) = "*" & Format(JobTreatBarCode, "00000000") & "*"

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPREF", "REF"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        Dim JobTreatNum As Single = dgvTreatments.Rows(ScanLoop).Cells(7).Value

                                        LineCount = LineCount + 1

                                        ' Column 7 is padded to five digits, so 42 prints 00042.
                                        ListLines(LineCount) = Format(JobTreatNum, "00000")

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPREFPROCESS", "REFPROCESS"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        Dim JobTreatNum As Single = dgvTreatments.Rows(ScanLoop).Cells(7).Value

                                        LineCount = LineCount + 1

                                        ListLines(LineCount) = Format(JobTreatNum, "00000") & " " & dgvTreatments.Rows(ScanLoop).Cells(2).Value + ""

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPLINES", "LINES"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        LineCount = LineCount + 1

                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value
                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP
                                        ' The printed text is the height as a number, taken before
                                        ' any OverRide replacement: ProcOpLines 4 and ListOP 1
                                        ' print 5.
                                        ListLines(LineCount) = ListHeights(LineCount)

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                            Case "OPREFPROCESSCRITERIA", "REFPROCESSCRITERIA"

                                For ScanLoop = 0 To dgvTreatments.Rows.Count - 1

                                    If dgvTreatments.Rows(ScanLoop).Cells(0).Value <> 0 Then

                                        Dim JobTreatNum As Single = dgvTreatments.Rows(ScanLoop).Cells(7).Value

                                        LineCount = LineCount + 1

                                        ListLines(LineCount) = Format(JobTreatNum, "00000") & " " & dgvTreatments.Rows(ScanLoop).Cells(2).Value + " " & dgvTreatments.Rows(ScanLoop).Cells(3).Value + ""

                                        FreeFormDGV = dgvTreatments.Rows(ScanLoop).Cells(10).Value + ""
                                        ProcFFRecID = dgvTreatments.Rows(ScanLoop).Cells(7).Value

                                        GetFreeform()

                                        ListHeights(LineCount) = ProcOpLines + ListOP

                                        If OverRide Then ListHeights(LineCount) = OROL

                                    End If

                                Next

                        End Select

                        ' ListFinish is the last item index; the drawing loop runs from ListStart,
                        ' which is 1 on the first page and the first unfitted item after that.
                        ListFinish = LineCount

                        Dim borderLeftX As Integer = 0
                        Dim borderExtent As Integer = 0

                        Dim borderStyleLine As String = ""

                        ' The border-style line and its position lines belong to the OPER
                        ' directive but are read only when at least one item was gathered.
                        If LineCount > 0 Then

                            ThisLine = fileReader.ReadLine
                            borderStyleLine = UCase(ThisLine)

                            ' InStr gives a position, and borderStyleLine = "" gives True, which is -1
                            ' in a bitwise Or. The result is 0 only when the style line is neither
                            ' empty nor contains NONE. Only then are the pen and the two position
                            ' lines read.
                            If (InStr(borderStyleLine, "NONE") Or borderStyleLine = "") = 0 Then

                                ' The border colour and width come from the style line, as for
                                ' LINE and BOX, and apply to every item's border.
                                GetPenColor(ThisLine)

                                bracketPos = InStr(ThisLine, "(")
                                ThisLine = Mid(ThisLine, bracketPos + 1, 5)
                                ThisLine = Replace(ThisLine, ")", "")
                                PenSize = CSng(Val(ThisLine))

                                ThisLine = fileReader.ReadLine
                                ' Only the X fields of the two following lines are used: the first
                                ' gives the border's left edge.
                                borderLeftX = Val(Mid(ThisLine, 2, 3))

                                ThisLine = fileReader.ReadLine
                                ' borderExtent, also from columns 2 to 4, is the rectangle width for
                                ' BOX and the end X for LINE.
                                borderExtent = Val(Mid(ThisLine, 2, 3))

                                ' Only the left edge is shifted by PDFOffset; the extent is used
                                ' as written.
                                borderLeftX = borderLeftX + PDFOffset

                            End If

                            Dim TempListY As Single = ThisY

                            ' The same ListStart and ListFinish fields drive every OPER list on
                            ' the page, so lists printed side by side resume from the same item on
                            ' the next page.
                            For LineLoop = ListStart To ListFinish

                                ' Title case lower-cases first because ToTitleCase leaves words
                                ' that are already all capitals unchanged: HEAT TREAT becomes heat
                                ' treat and then Heat Treat.
                                Select Case TCase

                                    Case "Upper"

                                        ListLines(LineLoop) = UCase(ListLines(LineLoop))

                                    Case "Lower"

                                        ListLines(LineLoop) = LCase(ListLines(LineLoop))

                                    Case "Title"

                                        ListLines(LineLoop) = LCase(ListLines(LineLoop))
                                        ListLines(LineLoop) = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(ListLines(LineLoop))

                                End Select

                                'Check for number of lines

                                If ListHeights(LineLoop) > 3 Then ListHeights(LineLoop) = ListHeights(LineLoop) - 1

                                ' Items taller than 3 lines were just shortened by one. At Y 200
                                ' with a step of 5, a 4-line item needs 220, which is below 275,
                                ' so it is drawn; the next one, 12 lines tall at 220, would reach
                                ' 280, so it and every item after it are held for the next page.
                                If ThisY + ListDiff * ListHeights(LineLoop) < BuildHeight And firstUnfittedItem = 0 Then

                                    ev.Graphics.DrawString(ListLines(LineLoop), PrintFont, TextBrush, ThisX * printScale, ThisY * printScale)

                                    ' The box height covers the item's full height in lines.
                                    ThisY2 = ListDiff * ListHeights(LineLoop)

                                    ' Borders sit 2 template units above the item's text.
                                    TempListY = ThisY - 2

                                    If InStr(borderStyleLine, "LINE") Then

                                        MyPen = New System.Drawing.Pen(PenColor, PenSize)
                                        ' The LINE style draws a horizontal rule from the left
                                        ' edge to the extent X above each drawn item.
                                        ev.Graphics.DrawLine(MyPen, borderLeftX * printScale, TempListY * printScale, borderExtent * printScale, TempListY * printScale)
                                        MyPen.Dispose()

                                    End If

                                    If InStr(borderStyleLine, "BOX") Then

                                        MyPen = New System.Drawing.Pen(PenColor, PenSize)
                                        ' The BOX style draws a rectangle from the left edge,
                                        ' extent wide and as tall as the item.
                                        ev.Graphics.DrawRectangle(MyPen, borderLeftX * printScale, TempListY * printScale, borderExtent * printScale, ThisY2 * printScale)
                                        MyPen.Dispose()

                                    End If

                                Else

                                    ' firstUnfittedItem keeps the index of the first item that did not
                                    ' fit, and later misses leave it unchanged. It is reset to 0
                                    ' by each OPER directive, so only the last OPER list on the
                                    ' page decides where the next page resumes.
                                    If firstUnfittedItem = 0 Then firstUnfittedItem = LineLoop

                                End If

                                ' Y moves on even for items that were not drawn; nothing more can
                                ' be drawn after the first miss, so this does not change the
                                ' output.
                                ThisY = ThisY + ListDiff * ListHeights(LineLoop)

                            Next

                        End If

                    Case 14 'Text wrapping

                        Dim TextBoxY As Short = 0
                        Dim TextBoxX As Short = 0
                        ' Word trimming with LineLimit lays out only whole lines that fit inside
                        ' the rectangle, so text too long for the box is cut at a line break
                        ' rather than drawn past its bottom.
                        Dim StringFormat As New StringFormat

                        StringFormat.Trimming = StringTrimming.Word
                        StringFormat.FormatFlags = StringFormatFlags.LineLimit

                        textTag = UCase(ThisLine)
                        ' Like TEXT, the drawn text is TextItem after GetText has been given the
                        ' upper-cased directive.
                        GetText(textTag)
                        ThisLine = fileReader.ReadLine

                        ThisX = Val(Mid(ThisLine, 2, 3))
                        ThisY = Val(Mid(ThisLine, 6, 3))

                        ' The second line gives the wrap box's width and height in template units.
                        ThisLine = fileReader.ReadLine

                        TextBoxX = Val(Mid(ThisLine, 2, 3))
                        TextBoxY = Val(Mid(ThisLine, 6, 3))

                        ThisX = ThisX + PDFOffset

                        ' A box of 80 by 20 at 10, 50 with no offset becomes a rectangle at 39.5,
                        ' 197.5 that is 316 wide and 79 high.
                        Dim drawBox As New RectangleF(ThisX * printScale, ThisY * printScale, TextBoxX * printScale, TextBoxY * printScale)

                        ev.Graphics.DrawString(TextItem, PrintFont, TextBrush, drawBox, StringFormat)

                End Select

            End If

        Loop Until UCase(ThisLine) = "ENDF" Or UCase(ThisLine) = "EOF"

        ' The template is opened afresh on every page, so the reader is closed at the end of each
        ' call.
        fileReader.Close()
        fileReader.Dispose()

        ' Once the last page is drawn, the counters are put back for the next print run so it
        ' starts on page 1 with the full list.
        If Page >= Pages Then

            ev.HasMorePages = False
            Page = 1
            ListStart = 1
            ListFinish = RecordMax

        Else

            ' Otherwise the next PrintPage call draws the following page and its OPER lists resume
            ' at the first item that did not fit. A value of 0, meaning everything fitted, makes
            ' the next page's loop start from the empty item 0 and run through all items again.
            Page += 1
            ListStart = firstUnfittedItem
            ' With OverPage set and the list having restarted or fully fitted, the next page's
            ' OPER loop starts at RecordMax, so only items from that index up to ListFinish can be
            ' drawn.
            If OverPage And ListStart <= 1 Then ListStart = RecordMax
            firstUnfittedItem = 0
            ThisY = ListStartY

            ' Asking for more pages makes the print system raise PrintPage again, which calls this
            ' method once more for the new page number.
            ev.HasMorePages = True

        End If

    End Sub

End Class
