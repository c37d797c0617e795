' Turns one placeholder code from a print layout into the text to print for the current job.
' GetJobText cleans up the code, then reads cells from the grid row dgvJobs.Rows(Row) and
' form-level values such as User, Page, Pages, WorkStation, CurrentPrinter and ThisCompany. It
' does not return the text: it leaves it in the shared TextItem field, so the caller reads
' TextItem after each call. Every call also overwrites the FrozenProcess field from the same row.
' Codes that match no case give an empty TextItem.
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SentText is passed ByVal, so the clean-up below changes only the local copy. The row read is
    ''' whatever Row holds when the call is made, and page codes use the current Page and Pages
    ''' values.
    ''' </summary>
    Private Sub GetJobText(SentText As String)
        ' Every occurrence of "TEXT" and every full stop is removed before trimming. For example "
        ' TEXT.ORDERNO " becomes "ORDERNO", and "FREEFORMTEXT" becomes "FREEFORM", so both match
        ' the cases below.
        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)
        ' Clearing TextItem first means any code that sets nothing yields an empty string rather
        ' than the previous call's text. This covers ALERT, Case Else, and CHARGE when its value
        ' is neither 1 nor 2.
        TextItem = ""
        ' RevStr, RevBy and RevDate are read for every code but are used only by the CRYESNO and
        ' CONTRACTREVIEWED cases.
        Dim RevStr As String = dgvJobs.Rows(Row).Cells(89).Value + ""
        Dim RevBy As String = dgvJobs.Rows(Row).Cells(90).Value + ""
        Dim RevDate As Date
        ' If cell 91 does not hold something IsDate accepts, RevDate falls back to the current
        ' time. In that case CONTRACTREVIEWED prints today's date.
        If IsDate(dgvJobs.Rows(Row).Cells(91).Value) Then
            RevDate = CDate(dgvJobs.Rows(Row).Cells(91).Value)
        Else
            RevDate = Now
        End If
        ' FrozenProcess is recomputed from cell 73 on every call, before the Select runs. The
        ' FROZENPROCESS cases therefore always reflect this row, and the field keeps that value
        ' after the call.
        If dgvJobs.Rows(Row).Cells(73).Value + "" = "FROZEN PROCESS" Then
            FrozenProcess = True
        Else
            FrozenProcess = False
        End If
        Select Case SentText
            Case "DATE"
                TextItem = dgvJobs.Rows(Row).Cells(8).Value + ""
            Case "BATCHDATE"
                ' BATCHDATE never reads the row and always prints the fixed text "XXXXXX".
                TextItem = "XXXXXX"
            Case "ORDERNO"
                TextItem = dgvJobs.Rows(Row).Cells(7).Value + ""
            Case "BC_ORDERNO", "BARCODEORDERNO"
                ' The value is wrapped in asterisks and spaces are then turned into underscores.
                ' For example, order "AB 12" gives "*AB_12*".
                TextItem = "*" & dgvJobs.Rows(Row).Cells(7).Value & "*"
                TextItem = Replace(TextItem, " ", "_")
            Case "DOCUMENTNO"
                TextItem = dgvJobs.Rows(Row).Cells(1).Value
            Case "BC_MJC", "BARCODEMJC"
                ' Unlike the order, part and batch barcode cases, the MJC and job number barcode
                ' cases keep any spaces as they are.
                TextItem = "*" & dgvJobs.Rows(Row).Cells(2).Value & "*"
            Case "NADCAP"
                ' The NADCAP family of codes all test cell 78 against 1 and differ only in the
                ' wording printed for each outcome. NADCAPYES and NADCAPNO print only one side and
                ' leave the other side blank.
                If dgvJobs.Rows(Row).Cells(78).Value = 1 Then
                    TextItem = "Nadcap"
                Else
                    TextItem = ""
                End If
            Case "NADCAPJOBCARD"
                If dgvJobs.Rows(Row).Cells(78).Value = 1 Then
                    TextItem = "Nadcap Jobcard"
                Else
                    TextItem = ""
                End If
            Case "NADCAPYESNO"
                If dgvJobs.Rows(Row).Cells(78).Value = 1 Then
                    TextItem = "YES"
                Else
                    TextItem = "NO"
                End If
            Case "NADCAPYES"
                If dgvJobs.Rows(Row).Cells(78).Value = 1 Then
                    TextItem = "YES"
                Else
                    TextItem = ""
                End If
            Case "NADCAPNO"
                If dgvJobs.Rows(Row).Cells(78).Value = 1 Then
                    TextItem = ""
                Else
                    TextItem = "NO"
                End If
            Case "BC_JOBCARDNO", "BARCODEJOBNUMBER", "BARCODEJOBNO", "BC_JOBNO"
                TextItem = "*" & dgvJobs.Rows(Row).Cells(1).Value & "*"
            ' ALERT has an empty body, so TextItem stays as the empty string set above.
            Case "ALERT"
            Case "JOBNO"
                ' DocumentChar is appended directly to the job number with no separator.
                TextItem = dgvJobs.Rows(Row).Cells(1).Value & DocumentChar
            Case "MJC"
                TextItem = dgvJobs.Rows(Row).Cells(2).Value
            Case "USERNAME"
                TextItem = User
            Case "PARTREF", "OEM", "PRIME", "PRIMEOEM"
                TextItem = dgvJobs.Rows(Row).Cells(12).Value + ""
            Case "PARTNO"
                TextItem = dgvJobs.Rows(Row).Cells(13).Value + ""
            Case "BC_PART", "BARCODEPART"
                ' Part number and part name are joined with a space before wrapping, then every
                ' space becomes an underscore. For example "P1 2" and "NUT" give "*P1_2_NUT*".
                TextItem = "*" & dgvJobs.Rows(Row).Cells(13).Value & " " & dgvJobs.Rows(Row).Cells(14).Value & "*"
                TextItem = Replace(TextItem, " ", "_")
            Case "PARTNAME"
                TextItem = dgvJobs.Rows(Row).Cells(14).Value + ""
            Case "PART"
                TextItem = dgvJobs.Rows(Row).Cells(13).Value & " " & dgvJobs.Rows(Row).Cells(14).Value
            Case "FULLPART", "FULLPARTS"
                ' FULLPART prints number, name, then cell 88. PARTNOISSNAME below prints number,
                ' cell 88, then name, so the two codes show the same values in a different order.
                TextItem = dgvJobs.Rows(Row).Cells(13).Value & " " & dgvJobs.Rows(Row).Cells(14).Value & " " & dgvJobs.Rows(Row).Cells(88).Value + ""
            Case "PARTNOISSNAME"
                TextItem = dgvJobs.Rows(Row).Cells(13).Value & " " & dgvJobs.Rows(Row).Cells(88).Value & " " & dgvJobs.Rows(Row).Cells(14).Value + ""
            Case "PARTNOISS"
                TextItem = dgvJobs.Rows(Row).Cells(13).Value & " " & dgvJobs.Rows(Row).Cells(88).Value + ""
            Case "PARTISS", "PART_ISS"
                TextItem = dgvJobs.Rows(Row).Cells(87).Value + ""
            Case "JOBPARTISS", "JOB_PART_ISS"
                TextItem = dgvJobs.Rows(Row).Cells(88).Value + ""
            Case "CRYESNO"
                ' Only the 51st character of RevStr marks the contract as reviewed. Mid returns an
                ' empty string when RevStr is shorter than 51 characters, so a short or empty RevStr
                ' prints "No".
                If Mid(RevStr, 51, 1) = "1" Then
                    TextItem = "Yes"
                Else
                    TextItem = "No"
                End If
            Case "CONTRACTREVIEWED"
                ' Uses the same 51st-character test as CRYESNO. When that character is "1", RevBy
                ' and RevDate (formatted with SDF) are added to the message.
                If Mid(RevStr, 51, 1) = "1" Then
                    TextItem = "Contract Reviewed by " & RevBy & " on " & Format(RevDate, SDF)
                Else
                    TextItem = "Contract not Reviewed"
                End If
            Case "FINISH"
                TextItem = dgvJobs.Rows(Row).Cells(39).Value + ""
            Case "DEPT"
                TextItem = dgvJobs.Rows(Row).Cells(46).Value + ""
            Case "DEPTDESC"
                TextItem = dgvJobs.Rows(Row).Cells(47).Value + ""
            Case "SPECIFICATION", "SPEC"
                TextItem = dgvJobs.Rows(Row).Cells(43).Value + ""
                ' The literal "[NONE]" is blanked here. The SEEPROCESS variant below replaces it
                ' with a fixed prompt instead.
                If TextItem = "[NONE]" Then TextItem = ""

            Case "SPECIFICATIONSEEPROCESS", "SPECSEEPROCESS"
                TextItem = dgvJobs.Rows(Row).Cells(43).Value + ""
                If TextItem = "[NONE]" Then TextItem = "SEE PROCESS INFORMATION"
            Case "SPECIFICATIONNOTES", "SPECNOTES"
                TextItem = dgvJobs.Rows(Row).Cells(85).Value + ""
            Case "PARTDIMENSIONS"
                TextItem = dgvJobs.Rows(Row).Cells(18).Value + ""
            Case "JIGGING"
                ' The jig value and the jig detail are printed on two lines, separated by CRLF,
                ' even when either one is empty.
                TextItem = dgvJobs.Rows(Row).Cells(17).Value + "" & vbCrLf & dgvJobs.Rows(Row).Cells(86).Value + ""
            Case "JIGONLY"
                TextItem = dgvJobs.Rows(Row).Cells(17).Value + ""
            Case "JIGDETAIL", "JIG_DETAIL"
                TextItem = dgvJobs.Rows(Row).Cells(86).Value + ""
            Case "SUBSTRATE", "METAL", "MATERIAL"
                TextItem = dgvJobs.Rows(Row).Cells(16).Value + ""
            Case "PARTPROCESSNOTES"
                TextItem = dgvJobs.Rows(Row).Cells(19).Value + ""
            Case "PARTNOTES"
                TextItem = dgvJobs.Rows(Row).Cells(24).Value + ""
            Case "LASTPROCESSED"
                TextItem = dgvJobs.Rows(Row).Cells(21).Value + ""
                ' Any value shorter than two characters, including an empty one, is shown as "Not
                ' processed".
                If Len(TextItem) < 2 Then TextItem = "Not processed"
            Case "COMPANYNAME"
                Try
                    ' When the first character of cell 72 is "1", the name in cell 71 is used;
                    ' otherwise the name in cell 3 is used.
                    If Mid(dgvJobs.Rows(Row).Cells(72).Value + "", 1, 1) = "1" Then
                        TextItem = dgvJobs.Rows(Row).Cells(71).Value + ""
                    Else
                        TextItem = dgvJobs.Rows(Row).Cells(3).Value + ""
                    End If
                Catch ex As Exception
                    ' If reading or testing cells 72 or 71 throws, the name from cell 3 is used
                    ' instead.
                    TextItem = dgvJobs.Rows(Row).Cells(3).Value + ""
                End Try
            Case "CUSTOMERNOTES"
                TextItem = dgvJobs.Rows(Row).Cells(63).Value + ""
            Case "ACCNO"
                TextItem = dgvJobs.Rows(Row).Cells(4).Value + ""
            Case "BATCHNO"
                TextItem = dgvJobs.Rows(Row).Cells(48).Value + ""
            Case "BC_BATCHNO", "BARCODEBATCHNO"
                TextItem = "*" & dgvJobs.Rows(Row).Cells(48).Value & "*"
                TextItem = Replace(TextItem, " ", "_")
            Case "SERIALNO", "PARTSPECIFICNOTE1"
                TextItem = dgvJobs.Rows(Row).Cells(49).Value + ""
            Case "RELEASENO", "PARTSPECIFICNOTE2"
                TextItem = dgvJobs.Rows(Row).Cells(50).Value + ""
            Case "PARTDATA"
                TextItem = ""
                ' Only non-empty cells are added, so no blank lines appear. Cell 49 is always
                ' followed by CRLF. For example, 49 = "A" and 50 = "" gives "A" followed by a
                ' trailing line break.
                If dgvJobs.Rows(Row).Cells(49).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(49).Value + "" & vbCrLf
                If dgvJobs.Rows(Row).Cells(50).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(50).Value + ""
            Case "JOBDATA", "PROCESSDATA"
                TextItem = ""
                ' Cells 51 to 56 are stacked one per line, and empty cells are skipped. Each of 51
                ' to 55 carries its own trailing CRLF, and cell 56 has none.
                If dgvJobs.Rows(Row).Cells(51).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(51).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(52).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(52).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(53).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(53).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(54).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(54).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(55).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(55).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(56).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(56).Value + ""
            Case "PARTJOBDATA"
                TextItem = ""
                ' Same stacking as JOBDATA, but it starts with cells 49 and 50, giving up to eight
                ' lines.
                If dgvJobs.Rows(Row).Cells(49).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(49).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(50).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(50).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(51).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(51).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(52).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(52).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(53).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(53).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(54).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(54).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(55).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(55).Value & vbCrLf
                If dgvJobs.Rows(Row).Cells(56).Value <> "" Then TextItem = TextItem + dgvJobs.Rows(Row).Cells(56).Value + ""
            ' Each LINEn / JOBLINEn code returns one of cells 51 to 56 on its own, the same cells
            ' that JOBDATA stacks together.
            Case "LINE1", "JOBLINE1"
                TextItem = dgvJobs.Rows(Row).Cells(51).Value + ""
            Case "LINE2", "JOBLINE2"
                TextItem = dgvJobs.Rows(Row).Cells(52).Value + ""
            Case "LINE3", "JOBLINE3"
                TextItem = dgvJobs.Rows(Row).Cells(53).Value + ""
            Case "LINE4", "JOBLINE4"
                TextItem = dgvJobs.Rows(Row).Cells(54).Value + ""
            Case "LINE5", "JOBLINE5"
                TextItem = dgvJobs.Rows(Row).Cells(55).Value + ""
            Case "LINE6", "JOBLINE6"
                TextItem = dgvJobs.Rows(Row).Cells(56).Value + ""
            Case "TURNAROUND"
                TextItem = dgvJobs.Rows(Row).Cells(60).Value + ""
            Case "DATETIMEREQ"
                TextItem = dgvJobs.Rows(Row).Cells(57).Value + ""
            Case "DATEREQ"
                ' DATEREQ and DATEREQLONG format cell 57 with SDF or LDF respectively. DATETIMEREQ
                ' prints the raw cell text instead.
                TextItem = Format(dgvJobs.Rows(Row).Cells(57).Value, SDF)
            Case "DATEREQLONG"
                TextItem = Format(dgvJobs.Rows(Row).Cells(57).Value, LDF)
            Case "SCHEDULED", "EXPECTED"
                TextItem = Format(dgvJobs.Rows(Row).Cells(59).Value, SDF)
            Case "SCHEDULEDDATETIME"
                TextItem = dgvJobs.Rows(Row).Cells(59).Value + ""
            Case "URGENTALERTER"
                ' Cell 60 is printed only when it equals TAAlerter exactly; any other turnaround
                ' value prints nothing.
                If dgvJobs.Rows(Row).Cells(60).Value + "" = TAAlerter Then
                    TextItem = dgvJobs.Rows(Row).Cells(60).Value
                Else
                    TextItem = ""
                End If
            Case "DELAYED", "STATUS", "JOBSTATUS"
                TextItem = dgvJobs.Rows(Row).Cells(58).Value + ""
            Case "CHARGE"
                ' Cell 34 value 1 gives "MIN JOB" and value 2 gives "MIN ORDER". Any other value
                ' keeps the empty string set at the top.
                If dgvJobs.Rows(Row).Cells(34).Value = 1 Then TextItem = "MIN JOB"
                If dgvJobs.Rows(Row).Cells(34).Value = 2 Then TextItem = "MIN ORDER"
            Case "FOC"
                If dgvJobs.Rows(Row).Cells(35).Value > 0 Then
                    TextItem = "FOC"
                Else
                    TextItem = ""
                End If
            Case "CALLOFF"
                If dgvJobs.Rows(Row).Cells(37).Value = 1 Then
                    TextItem = "CALL OFF"
                Else
                    TextItem = ""
                End If
            Case "PRICE"
                ' The format keeps at least two and at most four decimals. For example 12.5 gives
                ' "12.50" and 3.14159 gives "3.1416".
                TextItem = Format(dgvJobs.Rows(Row).Cells(32).Value, "0.00##")
            Case "UNPRICED", "PRICEREQ"
                If dgvJobs.Rows(Row).Cells(32).Value = 0 Then
                    TextItem = "PRICE REQ."
                Else
                    TextItem = ""
                End If
                ' A positive cell 35 overrides the price check, so a FOC job prints "FOC" whether
                ' or not it has a price.
                If dgvJobs.Rows(Row).Cells(35).Value > 0 Then TextItem = "FOC"
            Case "PRICEREQYESNO"
                If dgvJobs.Rows(Row).Cells(32).Value = 0 Then
                    TextItem = "YES"
                Else
                    TextItem = "NO"
                End If
                If dgvJobs.Rows(Row).Cells(35).Value > 0 Then TextItem = "FOC"
            Case "PRICEREQYES"
                If dgvJobs.Rows(Row).Cells(32).Value = 0 Then
                    TextItem = "YES"
                Else
                    TextItem = ""
                End If
                ' For the YES and NO variants, a positive cell 35 blanks the result instead of
                ' printing "FOC".
                If dgvJobs.Rows(Row).Cells(35).Value > 0 Then TextItem = ""
            Case "PRICEREQNO"
                If dgvJobs.Rows(Row).Cells(32).Value = 0 Then
                    TextItem = ""
                Else
                    TextItem = "NO"
                End If
                If dgvJobs.Rows(Row).Cells(35).Value > 0 Then TextItem = ""
            Case "PRICEPER"
                TextItem = dgvJobs.Rows(Row).Cells(33).Value
            Case "ORDERQTY"
                TextItem = dgvJobs.Rows(Row).Cells(28).Value
            Case "ORDERQTYUNIT"
                TextItem = dgvJobs.Rows(Row).Cells(28).Value & " " & dgvJobs.Rows(Row).Cells(31).Value + ""
            Case "ISS", "ISSUE", "ISSUENO"
                TextItem = dgvJobs.Rows(Row).Cells(77).Value
            Case "JOBNOISSUENO", "JOBISS", "JOBISSUE"
                ' Job number and issue are joined with a backslash. For example, job 1234 at issue
                ' 2 gives "1234\2".
                TextItem = dgvJobs.Rows(Row).Cells(1).Value & "\" & dgvJobs.Rows(Row).Cells(77).Value
            Case "JOBNOWITHISSUENO", "JOBWITHISS", "JOBWITHISSUE"
                TextItem = dgvJobs.Rows(Row).Cells(1).Value & " Issue " & dgvJobs.Rows(Row).Cells(77).Value
            Case "PAGEOFPAGES"
                ' Uses the form's Page and Pages values as they stand at call time. For example,
                ' Page 1 and Pages 3 give "Page 1 of 3".
                TextItem = "Page " & Page & " of " & Pages
            Case "PAGEOFPAGESISS", "PAGEOFPAGESISSUE"
                TextItem = "Page " & Page & " of " & Pages & " Iss. " & dgvJobs.Rows(Row).Cells(77).Value
            Case "WORDQTY"
                TextItem = dgvJobs.Rows(Row).Cells(29).Value + ""
            Case "PROCESSEDQTY"
                TextItem = dgvJobs.Rows(Row).Cells(30).Value
            Case "REMAININGQTY"
                ' Remaining quantity is cell 28 minus cell 30. For example, an order of 100 with
                ' 40 processed gives 60.
                TextItem = (dgvJobs.Rows(Row).Cells(28).Value - dgvJobs.Rows(Row).Cells(30).Value)
            Case "PROCESSEDQTYUNIT"
                TextItem = dgvJobs.Rows(Row).Cells(30).Value & " " & dgvJobs.Rows(Row).Cells(31).Value
            Case "REMAININGQTYUNIT"
                TextItem = (dgvJobs.Rows(Row).Cells(28).Value - dgvJobs.Rows(Row).Cells(30).Value) & " " & dgvJobs.Rows(Row).Cells(31).Value
            Case "COFCREQ"
                ' The CofC and certificate codes all test cell 36 against 1 and differ only in the
                ' wording printed for each outcome.
                If dgvJobs.Rows(Row).Cells(36).Value = 1 Then
                    TextItem = "CofC Req"
                Else
                    TextItem = ""
                End If
            Case "COFCREQYESNO"
                If dgvJobs.Rows(Row).Cells(36).Value = 1 Then
                    TextItem = "YES"
                Else
                    TextItem = "NO"
                End If
            Case "CERTIFICATION"
                If dgvJobs.Rows(Row).Cells(36).Value = 1 Then
                    TextItem = "CERTIFICATE OF CONFORMITY REQUIRED"
                Else
                    TextItem = ""
                End If
            Case "CERTYESNO"
                If dgvJobs.Rows(Row).Cells(36).Value = 1 Then
                    TextItem = "YES"
                Else
                    TextItem = "NO"
                End If
            Case "CERTYES", "COFCREQYES"
                If dgvJobs.Rows(Row).Cells(36).Value = 1 Then
                    TextItem = "YES"
                Else
                    TextItem = ""
                End If
            Case "CERTNO", "COFCREQNO"
                If dgvJobs.Rows(Row).Cells(36).Value = 1 Then
                    TextItem = ""
                Else
                    TextItem = "NO"
                End If
            Case "DATECOMPLETED"
                TextItem = dgvJobs.Rows(Row).Cells(62).Value + ""
            Case "UNIT"
                TextItem = dgvJobs.Rows(Row).Cells(31).Value + ""
            Case "MYCOMPANYNAME"
                ' The MY codes each read a fixed position of ThisCompany; positions 1 to 7 and 13
                ' are not used here.
                TextItem = ThisCompany(0)
            Case "MYTEL"
                TextItem = ThisCompany(8)
            Case "MYTEL2"
                TextItem = ThisCompany(9)
            Case "MYFAX"
                TextItem = ThisCompany(10)
            Case "MYEMAIL"
                TextItem = ThisCompany(11)
            Case "MYWEBSITE"
                TextItem = ThisCompany(12)
            Case "MYVATNO"
                TextItem = ThisCompany(14)
            Case "MYREGNO"
                TextItem = ThisCompany(15)
            Case "MYBACSACCNO"
                TextItem = ThisCompany(16)
            Case "MYSORTCODE"
                TextItem = ThisCompany(17)
            Case "FREEFORM", "PARTFREEFORM"
                TextItem = dgvJobs.Rows(Row).Cells(26).Value + ""
            Case "ITAR"
                ' Any non-empty text in cell 27 counts as set, whatever its content.
                If dgvJobs.Rows(Row).Cells(27).Value + "" <> "" Then
                    TextItem = "ITAR / EC"
                Else
                    TextItem = ""
                End If
            Case "ITARYESNO"
                If dgvJobs.Rows(Row).Cells(27).Value + "" <> "" Then
                    TextItem = "YES"
                Else
                    TextItem = "NO"
                End If
            Case "ITARYES"
                If dgvJobs.Rows(Row).Cells(27).Value + "" <> "" Then
                    TextItem = "YES"
                Else
                    TextItem = ""
                End If
            Case "ITARNO"
                If dgvJobs.Rows(Row).Cells(27).Value + "" <> "" Then
                    TextItem = ""
                Else
                    TextItem = "NO"
                End If
            Case "NADCAPFREEFORM"
                TextItem = dgvJobs.Rows(Row).Cells(41).Value + ""
            Case "PRINTED"
                TextItem = "Printed " & Now
            Case "PRINTEDFULLDETAILS"
                ' The "by user" part is left out when User is empty. The workstation and printer
                ' names are always included.
                If User = "" Then
                    TextItem = "Printed " & Now & " at " & WorkStation & " on printer: " & CurrentPrinter
                Else
                    TextItem = "Printed " & Now & " at " & WorkStation & " by user: " & User & " on printer: " & CurrentPrinter
                End If
            Case "USERBOOKINGIN"
                TextItem = User
            Case "PAGE"
                TextItem = Page
            Case "PAGES"
                TextItem = Pages
            Case "ORDERREF", "INTERNALORDERREF", "RAFFLENO"
                TextItem = dgvJobs.Rows(Row).Cells(75).Value
            Case "FROZENPROCESS"
                ' These four codes read the FrozenProcess field set at the top of the method
                ' rather than reading cell 73 again.
                If FrozenProcess Then
                    TextItem = "FROZEN PROCESS"
                Else
                    TextItem = ""
                End If
            Case "FROZENPROCESSYESNO"
                If FrozenProcess Then
                    TextItem = "YES"
                Else
                    TextItem = "NO"
                End If
            Case "FROZENPROCESSYES"
                If FrozenProcess Then
                    TextItem = "YES"
                Else
                    TextItem = ""
                End If
            Case "FROZENPROCESSNO"
                If FrozenProcess Then
                    TextItem = ""
                Else
                    TextItem = "NO"
                End If
            Case "ROHS"
                ' The RoHS codes all test cell 84 against 1 and differ only in the wording printed
                ' for each outcome.
                If dgvJobs.Rows(Row).Cells(84).Value = 1 Then
                    TextItem = "RoHS"
                Else
                    TextItem = ""
                End If
            Case "ROHSYESNO"
                If dgvJobs.Rows(Row).Cells(84).Value = 1 Then
                    TextItem = "YES"
                Else
                    TextItem = "NO"
                End If
            Case "ROHSYES"
                If dgvJobs.Rows(Row).Cells(84).Value = 1 Then
                    TextItem = "YES"
                Else
                    TextItem = ""
                End If
            Case "ROHSNO"
                If dgvJobs.Rows(Row).Cells(84).Value = 1 Then
                    TextItem = ""
                Else
                    TextItem = "NO"
                End If
            Case "ROHSCOMPLIANT"
                If dgvJobs.Rows(Row).Cells(84).Value = 1 Then
                    TextItem = "RoHS Compliant"
                Else
                    TextItem = ""
                End If
            Case "FAI"
                ' The FAI and first article codes all test cell 76 against 1 and differ only in
                ' the wording printed for each outcome.
                If dgvJobs.Rows(Row).Cells(76).Value = 1 Then
                    TextItem = "FAI"
                Else
                    TextItem = ""
                End If

            Case "FIRSTARTICLEINSPECTION"
                If dgvJobs.Rows(Row).Cells(76).Value = 1 Then
                    TextItem = "FIRST ARTICLE INSPECTION"
                Else
                    TextItem = ""
                End If

            Case "FIRSTARTICLEINSPECTIONREQUIRED"
                If dgvJobs.Rows(Row).Cells(76).Value = 1 Then
                    TextItem = "FIRST ARTICLE INSPECTION REQUIRED"
                Else
                    TextItem = ""
                End If

            Case "FAIYESNO"
                If dgvJobs.Rows(Row).Cells(76).Value = 1 Then
                    TextItem = "YES"
                Else
                    TextItem = "NO"
                End If
            Case "FAIYES"
                If dgvJobs.Rows(Row).Cells(76).Value = 1 Then
                    TextItem = "YES"
                Else
                    TextItem = ""
                End If
            Case "FAINO"
                If dgvJobs.Rows(Row).Cells(76).Value = 1 Then
                    TextItem = ""
                Else
                    TextItem = "NO"
                End If
            Case "PRIORITY"
                ' PRIORITY always prints an empty string.
                TextItem = ""
            ' An unrecognised code leaves TextItem empty, so an unknown placeholder prints nothing
            ' and raises no error.
            Case Else
        End Select
    End Sub

End Class
