' Turns a layout field token into the text to print, using the order form's controls and
' form-level values. GetText strips the TEXT and WRAP markers and dots from the token, then picks
' a branch. The result goes into the shared TextItem field and is not returned, so callers read
' TextItem after the call. Some branches also read other shared state, such as DocumentType, Page
' and Pages, ThisCompany and the allocated and additional minute values, and one branch calls
' GetPartDetails. A last step driven by TCase applies upper, lower or title casing to whatever a
' branch produced.
Partial Public Class frmOrderProcessing
    Inherits Form

    ''' <summary>
    ''' SentText is passed ByVal, so removing the markers here never changes the caller's token. A
    ''' token that matches no Case leaves TextItem as the empty string set below.
    ''' </summary>
    Private Sub GetText(ByVal SentText As String)
        ' Replace removes the markers wherever they occur, not only at the start. For example
        ' "TEXT.WRAP.PARTNO" becomes ".WRAP.PARTNO", then ".PARTNO", then "PARTNO" once the dots
        ' are removed.
        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, "WRAP", "")
        SentText = Replace(SentText, ".", "")
        ' Trim drops the spaces left around the name once the markers are gone, so "TEXT DATE"
        ' ends up as "DATE". The Select below needs the remaining name to match a Case label
        ' exactly.
        SentText = Trim(SentText)
        ' Resetting here means an unmatched token prints nothing instead of the previous field's
        ' text. Branches that assign only under a condition depend on this reset, CHARGE among
        ' them.
        TextItem = ""
        Select Case SentText
            Case "DATE"
                TextItem = txtOrderDate.Text
            Case "ORDCONFDATE"
                ' Mid from position 1 for 10 characters keeps only the first ten characters of the
                ' order date text. A value shaped like "dd/MM/yyyy HH:mm" therefore prints only
                ' its date part.
                TextItem = Mid(txtOrderDate.Text, 1, 10)
            Case "LASTPROCESSED"
                ' An empty last-processed box prints the placeholder "Not processed" instead of a
                ' blank.
                If txtLastProcessed.Text <> "" Then
                    TextItem = txtLastProcessed.Text
                Else
                    TextItem = "Not processed"
                End If
            Case "RECEIVEDDATE", "ORDERRECEIVED"
                ' Both tokens give the picker's Text, which is the date as the control currently
                ' displays it, not a format chosen here.
                TextItem = dtpOR.Text
            Case "BATCHDATE"
                TextItem = txtBatchDate.Text
            Case "ORDERNO"
                TextItem = txtOrderNo.Text
            Case "CONFNO"
                TextItem = txtOrderNo.Text & " / " & txtOrderRef.Text
            Case "BC_ORDERNO", "BARCODEORDERNO"
                ' Wraps the order number in asterisks and changes spaces to underscores, so "AB
                ' 12" becomes "*AB_12*". The MJC, job number and batch ID barcode branches add the
                ' asterisks but keep spaces as they are.
                TextItem = "*" & txtOrderNo.Text & "*"
                TextItem = Replace(TextItem, " ", "_")
            Case "DOCUMENTNO"
                ' The job number is used only when DocumentType equals OutPutFile(2); any other
                ' document type gets the MJC number. DocumentChar is appended in both cases.
                If DocumentType = OutPutFile(2) Then TextItem = txtJobNo.Text & DocumentChar Else TextItem = txtMJCNo.Text & DocumentChar
            Case "BC_MJC", "BARCODEMJC"
                TextItem = "*" & txtMJCNo.Text & "*"
            Case "ORDCHARGECONF"
                ' Reads the first row of dgvConfOrd, so that grid must hold at least one row or
                ' Rows(0) throws. Cell 23 equal to 2 turns the line on. Cell 26 then gives the
                ' amount, with zero printed as TBC and 25 printed as "25.00".
                If dgvConfOrd.Rows(0).Cells(23).Value = 2 Then
                    If dgvConfOrd.Rows(0).Cells(26).Value = 0 Then
                        TextItem = "MINIMUM ORDER CHARGE: TBC"
                    Else
                        TextItem = "MINIMUM ORDER CHARGE: " & Format(dgvConfOrd.Rows(0).Cells(26).Value, "0.00")
                    End If
                Else
                    TextItem = ""
                End If
            Case "NADCAP"
                ' Every NADCAP variant depends only on whether lblNadcap is visible, not on any
                ' stored flag.
                If lblNadcap.Visible = True Then
                    TextItem = "Nadcap"
                Else
                    TextItem = ""
                End If
            Case "NADCAPJOBCARD"
                If lblNadcap.Visible = True Then
                    TextItem = "Nadcap Jobcard"
                Else
                    TextItem = ""
                End If
            Case "NADCAPYESNO"
                If lblNadcap.Visible = True Then
                    ' The YESNO form always prints one of the two words. The YES and NO forms
                    ' below each print only their own word and leave the other case blank.
                    TextItem = "YES"
                Else
                    TextItem = "NO"
                End If
            Case "NADCAPYES"
                If lblNadcap.Visible = True Then
                    TextItem = "YES"
                Else
                    TextItem = ""
                End If
            Case "NADCAPNO"
                If lblNadcap.Visible = True Then
                    TextItem = ""
                Else
                    TextItem = "NO"
                End If
            Case "BC_JOBCARDNO", "BARCODEJOBNUMBER", "BARCODEJOBNO", "BC_JOBNO"
                TextItem = "*" & txtJobNo.Text & "*"
            Case "NCR"
                ' NCR text is printed only for the OutPutFile(2) document type and is blank for
                ' every other type.
                If DocumentType = OutPutFile(2) Then TextItem = txtPartQNotes.Text Else TextItem = ""
            Case "ALERT"
                If lblAlert.Visible = True Then
                    TextItem = "QUALITY ALERT"
                Else
                    TextItem = ""
                End If
            Case "BC_BATCHIDNO", "BARCODEBATCHIDNO"
                TextItem = "*" & txtBatchIDNo.Text & "*"
            Case "BATCHIDNO"
                TextItem = txtBatchIDNo.Text
            Case "JOBNO"
                TextItem = txtJobNo.Text & DocumentChar
            Case "MJC" : TextItem = txtMJCNo.Text
            Case "MJCINSTRUCTION1" : TextItem = txtMJC1.Text
            Case "MJCINSTRUCTION2" : TextItem = txtMJC2.Text
            Case "USERNAME" : TextItem = txtUserName.Text
            Case "MJCINSTRUCTIONS"
                ' Joins the two instruction lines with CRLF. If the second line is empty, the text
                ' still ends with a line break.
                TextItem = txtMJC1.Text & vbCrLf & txtMJC2.Text
            Case "PARTREF", "OEM", "PRIME", "PRIMEOEM"
                TextItem = txtPartRef.Text
            Case "BC_PART", "BARCODEPART"
                ' Joins part number and name, wraps them in asterisks and turns every space into
                ' an underscore. "123 Bracket" becomes "*123_Bracket*".
                TextItem = "*" & txtPartNo.Text & " " & txtPartName.Text & "*"
                TextItem = Replace(TextItem, " ", "_")
            Case "PARTNO"
                TextItem = txtPartNo.Text
            Case "PARTNAME"
                TextItem = txtPartName.Text
            Case "PART"
                TextItem = txtPartNo.Text & " " & txtPartName.Text
            Case "FULLPART", "FULLPARTS"
                TextItem = txtPartNo.Text & " " & txtPartName.Text & " " & txtPartIss.Text
            Case "PARTNOISSNAME"
                TextItem = txtPartNo.Text & " " & txtPartIss.Text & " " & txtPartName.Text
            Case "PARTNOISS"
                TextItem = txtPartNo.Text & " " & txtPartIss.Text
            Case "PARTISS", "PART_ISS"
                ' PARTISS reads txtPIss, while JOBPARTISS below reads txtPartIss. These are two
                ' different controls, so the two tokens can print different values.
                TextItem = txtPIss.Text
            Case "JOBPARTISS", "JOB_PART_ISS"
                TextItem = txtPartIss.Text
            Case "FINISH"
                TextItem = txtFinish.Text
            Case "DEPT"
                TextItem = cboDept.Text
            Case "DEPTCODE"
                TextItem = DeptCode
            Case "DEPTDESC"
                TextItem = DeptDesc
            Case "SPECIFICATION", "SPEC"
                TextItem = txtSpecification.Text
                ' "[NONE]" in the specification box is treated as no specification and prints
                ' blank.
                If TextItem = "[NONE]" Then TextItem = ""
            Case "SPECIFICATIONSEEPROCESS", "SPECSEEPROCESS"
                TextItem = txtSpecification.Text
                ' Same source as SPEC, but "[NONE]" is replaced with a pointer to the process
                ' information instead of being blanked.
                If TextItem = "[NONE]" Then TextItem = "SEE PROCESS INFORMATION"
            Case "SPECIFICATIONNOTES", "SPECNOTES"
                TextItem = txtSpecNotes.Text
            Case "PARTDIMENSIONS"
                TextItem = txtPartDimensions.Text
            Case "LENGTH"
                TextItem = txtLength.Text
            Case "WIDTH"
                TextItem = txtWidth.Text
            Case "HEIGHT"
                TextItem = txtHeight.Text
            Case "AREA"
                TextItem = txtSurfaceArea.Text
            Case "WEIGHT"
                TextItem = txtWeight.Text
            Case "LXWXH"
                TextItem = txtLength.Text & " X " & txtWidth.Text & " X " & txtHeight.Text

            Case "JIGGING"
                TextItem = cboJigging.Text & vbCrLf & txtJigging.Text
            Case "JIGONLY"
                TextItem = cboJigging.Text
            Case "JIGDETAIL", "JIG_DETAIL"
                TextItem = txtJigging.Text
            Case "SUBSTRATE", "METAL"
                TextItem = cboSubstrate.Text
            Case "PARTPROCESSNOTES" 'deprecated use PARTNOTES
                TextItem = txtPartProcessNotes.Text
            Case "PARTNOTES"
                TextItem = txtPartNotes.Text
            Case "COMPANYNAME"
                ' When the first character of CoySettingsString is "1", OtherRef is printed in
                ' place of the customer name.
                If Mid(CoySettingsString, 1, 1) = "1" Then TextItem = OtherRef Else TextItem = txtCustomer.Text
            Case "CUSTOMERNOTES"
                TextItem = txtCustomerNotes.Text
            Case "ACCNO"
                TextItem = txtCustomerAccNo.Text
            Case "BATCHNO"
                TextItem = txtBatchNo.Text
            Case "BC_BATCHNO", "BARCODEBATCHNO"
                TextItem = "*" & txtBatchNo.Text & "*"
                TextItem = Replace(TextItem, " ", "_")
            Case "SERIALNO", "PARTSPECIFICNOTE1"
                TextItem = txtSerialNo.Text
            Case "RELEASENO", "PARTSPECIFICNOTE2"
                TextItem = txtReleaseNo.Text

                'The following functions have been merged into one function as all contain the same data
            Case "PARTDATA"
                ' Each non-empty field is added followed by CRLF, except the last field, which
                ' gets none. If serial is "S1" and release is empty, the result is "S1" plus a
                ' trailing CRLF.
                TextItem = ""
                If txtSerialNo.Text <> "" Then TextItem = TextItem & txtSerialNo.Text & vbCrLf
                If txtReleaseNo.Text <> "" Then TextItem = TextItem & txtReleaseNo.Text
            Case "JOBDATA", "PROCESSDATA"
                TextItem = ""
                ' Empty text lines are skipped, so they leave no blank lines between the filled
                ' ones.
                If txtText1.Text <> "" Then TextItem = TextItem & txtText1.Text & vbCrLf
                If txtText2.Text <> "" Then TextItem = TextItem & txtText2.Text & vbCrLf
                If txtText3.Text <> "" Then TextItem = TextItem & txtText3.Text & vbCrLf
                If txtText4.Text <> "" Then TextItem = TextItem & txtText4.Text & vbCrLf
                If txtText5.Text <> "" Then TextItem = TextItem & txtText5.Text & vbCrLf
                If txtText6.Text <> "" Then TextItem = TextItem & txtText6.Text

            Case "PARTJOBDATA"
                TextItem = ""
                ' Serial number, release number and the six job text lines are taken in that fixed
                ' order, with empty ones skipped.
                If txtSerialNo.Text <> "" Then TextItem = TextItem & txtSerialNo.Text & vbCrLf
                If txtReleaseNo.Text <> "" Then TextItem = TextItem & txtReleaseNo.Text & vbCrLf
                If txtText1.Text <> "" Then TextItem = TextItem & txtText1.Text & vbCrLf
                If txtText2.Text <> "" Then TextItem = TextItem & txtText2.Text & vbCrLf
                If txtText3.Text <> "" Then TextItem = TextItem & txtText3.Text & vbCrLf
                If txtText4.Text <> "" Then TextItem = TextItem & txtText4.Text & vbCrLf
                If txtText5.Text <> "" Then TextItem = TextItem & txtText5.Text & vbCrLf
                If txtText6.Text <> "" Then TextItem = TextItem & txtText6.Text

            Case "BATCHJOBDATA", "BOOKOUTDATA"
                TextItem = ""
                ' Batch number comes first, then part and job data, then both batch notes, and the
                ' packed value comes last with no line break after it.
                If txtBatchNo.Text <> "" Then TextItem = TextItem & txtBatchNo.Text & vbCrLf
                If txtSerialNo.Text <> "" Then TextItem = TextItem & txtSerialNo.Text & vbCrLf
                If txtReleaseNo.Text <> "" Then TextItem = TextItem & txtReleaseNo.Text & vbCrLf
                If txtText1.Text <> "" Then TextItem = TextItem & txtText1.Text & vbCrLf
                If txtText2.Text <> "" Then TextItem = TextItem & txtText2.Text & vbCrLf
                If txtText3.Text <> "" Then TextItem = TextItem & txtText3.Text & vbCrLf
                If txtText4.Text <> "" Then TextItem = TextItem & txtText4.Text & vbCrLf
                If txtText5.Text <> "" Then TextItem = TextItem & txtText5.Text & vbCrLf
                If txtText6.Text <> "" Then TextItem = TextItem & txtText6.Text & vbCrLf
                If txtBatchText1.Text <> "" Then TextItem = TextItem & txtBatchText1.Text & vbCrLf
                If txtBatchText2.Text <> "" Then TextItem = TextItem & txtBatchText2.Text & vbCrLf
                If cboPacked.Text <> "" Then TextItem = TextItem & cboPacked.Text

            Case "LINE1", "JOBLINE1"
                TextItem = txtText1.Text
            Case "LINE2", "JOBLINE2"
                TextItem = txtText2.Text
            Case "LINE3", "JOBLINE3"
                TextItem = txtText3.Text
            Case "LINE4", "JOBLINE4"
                TextItem = txtText4.Text
            Case "LINE5", "JOBLINE5"
                TextItem = txtText5.Text
            Case "LINE6", "JOBLINE6"
                TextItem = txtText6.Text
            Case "TURNAROUND", "ADVICEINFO", "PRIORITY"
                TextItem = cboUrgency.Text
            Case "POSTIT", "MEMO"
                TextItem = txtMemo.Text
            Case "DATETIMEREQ"
                TextItem = dtpDateReq.Text
            Case "DATEREQ"
                ' Formats the picker's Value with the SDF format, whereas DATETIMEREQ prints the
                ' control's displayed Text as it is.
                TextItem = Format(dtpDateReq.Value, SDF)
            Case "DATEPLANNED"
                TextItem = Format(dtpStartDate.Value, SDF)
            Case "DATEREQLONG"
                ' Same date as DATEREQ, but formatted with LDF.
                TextItem = Format(dtpDateReq.Value, LDF)
            Case "SCHEDULED", "EXPECTED"
                TextItem = Format(dtpDateScheduled.Value, SDF)
            Case "SCHEDULEDDATETIME"
                TextItem = dtpDateScheduled.Text
            Case "URGENTALERTER"
                ' The urgency text is printed only when it equals TAAlerter; any other urgency
                ' prints blank.
                If cboUrgency.Text = TAAlerter Then TextItem = cboUrgency.Text Else TextItem = ""
            Case "DELAYED", "STATUS", "JOBSTATUS"
                TextItem = cboDelayed.Text
            Case "STARTDATE", "PLANNED"
                TextItem = dtpStartDate.Text
            Case "CHARGE"
                ' Neither line clears TextItem, so if neither box is checked the empty value from
                ' the reset stands. If both are checked, "MIN ORDER" wins because it is assigned
                ' last.
                If chkMinJobCharge.Checked = True Then TextItem = "MIN JOB"
                If chkMinOrderCharge.Checked = True Then TextItem = "MIN ORDER"
            Case "FOC"
                If chkFOC.Checked = True Then TextItem = "FOC" Else TextItem = ""
            Case "CALLOFF"
                If chkCallOff.Checked = True Then TextItem = "CALL OFF" Else TextItem = ""
            Case "PRICE"
                TextItem = txtPrice.Text
            Case "ORDERVALUE"
                TextItem = txtOrderValue.Text
            Case "UNPRICED", "PRICEREQ"
                ' Val returns 0 for an empty or non-numeric price, so a blank price counts as
                ' unpriced, while "12.50" does not. A checked FOC box overrides the result on the
                ' next line.
                If Val(txtPrice.Text) = 0 Then TextItem = "PRICE REQ." Else TextItem = ""
                If chkFOC.Checked = True Then TextItem = "FOC"
            Case "PRICEREQYESNO"
                If Val(txtPrice.Text) = 0 Then TextItem = "YES" Else TextItem = "NO"
                ' FOC overrides YES or NO here, so this field can print a third value, "FOC".
                If chkFOC.Checked = True Then TextItem = "FOC"
            Case "PRICEREQYES"
                If Val(txtPrice.Text) = 0 Then TextItem = "YES" Else TextItem = ""
                ' For the YES and NO variants, FOC blanks the field instead of printing FOC.
                If chkFOC.Checked = True Then TextItem = ""
            Case "PRICEREQNO"
                If Val(txtPrice.Text) = 0 Then TextItem = "" Else TextItem = "NO"
                If chkFOC.Checked = True Then TextItem = ""
            Case "PRICEREVIEW", "REVIEWPRICE"
                If lblReviewPrice.Visible = True Then TextItem = "REVIEW PRICE" Else TextItem = ""
            Case "PRICEPER"
                TextItem = txtPricePer.Text
            Case "ORDERQTY"
                TextItem = txtOrderQty.Text
            Case "ORDERQTYUNIT"
                TextItem = txtOrderQty.Text & " " & cboUnits.Text
            Case "ISS", "ISSUE", "ISSUENO"
                TextItem = txtIss.Text

            Case "JOBNOISSUENO", "JOBISS", "JOBISSUE"
                ' Uses a backslash separator, so job "J100" at issue "3" prints "J100\3".
                TextItem = txtJobNo.Text & "\" & txtIss.Text
            Case "JOBNOWITHISSUENO", "JOBWITHISS", "JOBWITHISSUE"
                TextItem = txtJobNo.Text & " Issue " & txtIss.Text

            Case "PAGEOFPAGESISSUE"
                ' Page and Pages are form-level values set outside this method, and they must
                ' already hold the current page numbers when the field is built.
                TextItem = "Page " & Page & " of " & Pages & " Issue " & txtIss.Text
            Case "PAGEOFPAGESISS"
                TextItem = "Page " & Page & " of " & Pages & " Iss. " & txtIss.Text

            Case "WORDQTY"
                TextItem = txtTextQty.Text
            Case "QTY", "BATCHQTY", "BOOKOUTQTY"
                ' Three token names share the book-out quantity, so they all print the same value.
                TextItem = txtBookOutQty.Text
            Case "BATCHQTYUNIT"
                TextItem = txtBookOutQty.Text & " " & cboUnits.Text
            Case "BATCH1"
                TextItem = txtBatchText1.Text
            Case "BATCH2"
                TextItem = txtBatchText2.Text
            Case "BATCHNOTE2"
                TextItem = txtBatchText2.Text
            Case "BATCHNOTE1"
                TextItem = txtBatchText1.Text
            Case "BATCHNOTES"
                ' BATCHNOTES reads the second batch text box only, the same box as BATCH2 and
                ' BATCHNOTE2.
                TextItem = txtBatchText2.Text
            Case "PACKED"
                TextItem = cboPacked.Text
            Case "REASON"
                ' REASON and BATCHPROCESS print the same combo text as PACKED.
                TextItem = cboPacked.Text
            Case "BATCHPROCESS"
                TextItem = cboPacked.Text
                'The following functions have been merged into one function as all contain the same data
            Case "BATCHDATA"
                TextItem = ""
                ' Same joining rule as the other data blocks: non-empty values separated by CRLF,
                ' with the packed value last.
                If txtBatchText1.Text <> "" Then TextItem = TextItem & txtBatchText1.Text & vbCrLf
                If txtBatchText2.Text <> "" Then TextItem = TextItem & txtBatchText2.Text & vbCrLf
                If cboPacked.Text <> "" Then TextItem = TextItem & cboPacked.Text
            Case "BC_QTY"
                ' Same barcode wrapping as the order number, so a quantity of "10 EA" becomes
                ' "*10_EA*".
                TextItem = "*" & txtBookOutQty.Text & "*"
                TextItem = Replace(TextItem, " ", "_")
            Case "PROCESSEDQTY"
                TextItem = txtProcessedQty.Text
            Case "REMAININGQTY"
                TextItem = txtRemainingQty.Text
            Case "PROCESSEDQTYUNIT"
                TextItem = txtProcessedQty.Text & " " & cboUnits.Text
            Case "REMAININGQTYUNIT"
                TextItem = txtRemainingQty.Text & " " & cboUnits.Text
            Case "COFCREQ"
                If chkCertificate.Checked = True Then TextItem = "CofC Req" Else TextItem = ""
            Case "CERTIFICATION"
                If chkCertificate.Checked = True Then TextItem = "CERTIFICATE OF CONFORMITY REQUIRED" Else TextItem = ""
            Case "CERTYESNO", "COFCREQYESNO"
                ' Like the other YES/NO families, these three tokens all depend on chkCertificate
                ' alone.
                If chkCertificate.Checked = True Then TextItem = "YES" Else TextItem = "NO"
            Case "CERTYES", "COFCREQYES"
                If chkCertificate.Checked = True Then TextItem = "YES" Else TextItem = ""
            Case "CERTNO", "COFCREQNO"
                If chkCertificate.Checked = True Then TextItem = "" Else TextItem = "NO"
            Case "DATECOMPLETED"
                TextItem = txtDateComplete.Text
            Case "UNIT"
                TextItem = cboUnits.Text
            Case "MYCOMPANYNAME"
                ' The MY tokens read fixed positions of ThisCompany. MYSORTCODE reads index 17, so
                ' the array needs at least 18 elements for every MY token to work.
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
            Case "CREDITTERMS"
                TextItem = CreditTerms
            Case "FREEFORM", "PARTFREEFORM"
                TextItem = txtFreeForm.Text
            Case "ITAR"
                ' ITAR depends on the ITAR value being non-empty, while the ITARYESNO family below
                ' depends on lblITAR being visible. These are two separate sources that can
                ' disagree.
                If ITAR <> "" Then TextItem = "ITAR / EC" Else TextItem = ""
            Case "ITARYESNO"
                If lblITAR.Visible = True Then TextItem = "YES" Else TextItem = "NO"
            Case "ITARYES"
                If lblITAR.Visible = True Then TextItem = "YES" Else TextItem = ""
            Case "ITARNO"
                If lblITAR.Visible = True Then TextItem = "" Else TextItem = "NO"
            Case "NADCAPFREEFORM"
                TextItem = txtNadcapFreeForm.Text
            Case "PROFORMA"
                ' Converting to upper case first makes the "PROFORMA" match ignore case. When it
                ' matches, the whole credit terms text is printed, not just the word.
                If InStr(UCase(CreditTerms), "PROFORMA") <> 0 Then TextItem = CreditTerms Else TextItem = ""
            ' Now is converted with the current culture's date and time format at the moment the
            ' field is built.
            Case "PRINTED" : TextItem = "Printed " & Now
            Case "PRINTEDFULLDETAILS"
                ' Without a user name, the "by user" part is left out entirely.
                If User = "" Then
                    TextItem = "Printed " & Now & " at " & WorkStation & " on printer: " & CurrentPrinter
                Else
                    TextItem = "Printed " & Now & " at " & WorkStation & " by user: " & User & " on printer: " & CurrentPrinter
                End If
            Case "USERBOOKINGIN"
                TextItem = txtUserName.Text
            ' Page and Pages are assigned as they are. PAGEOFPAGES joins them into "Page 2 of 5"
            ' form.
            Case "PAGE" : TextItem = Page
            Case "PAGES" : TextItem = Pages
            Case "PAGEOFPAGES" : TextItem = "Page " & Page & " of " & Pages
            Case "ORDERREF", "INTERNALORDERREF", "RAFFLENO"
                TextItem = txtOrderRef.Text
            Case "FROZENPROCESS"
                If FrozenProcess = True Then TextItem = "FROZEN PROCESS" Else TextItem = ""
            Case "FROZENPROCESSYESNO"
                If FrozenProcess = True Then TextItem = "YES" Else TextItem = "NO"
            Case "FROZENPROCESSYES"
                If FrozenProcess = True Then TextItem = "YES" Else TextItem = ""
            Case "FROZENPROCESSNO"
                If FrozenProcess = True Then TextItem = "" Else TextItem = "NO"
            Case "FAI"
                If chkFAI.Checked = True Then TextItem = "FAI" Else TextItem = ""
            Case "ROHS"
                If chkRoHS.Checked = True Then TextItem = "RoHS" Else TextItem = ""
            Case "ROHSYESNO"
                If chkRoHS.Checked = True Then TextItem = "YES" Else TextItem = "NO"
            Case "ROHSYES"
                If chkRoHS.Checked = True Then TextItem = "YES" Else TextItem = ""
            Case "ROHSNO"
                If chkRoHS.Checked = True Then TextItem = "" Else TextItem = "NO"
            Case "ROHSCOMPLIANT"
                If chkRoHS.Checked = True Then TextItem = "RoHS Compliant" Else TextItem = ""

            Case "FIRSTARTICLEINSPECTION"
                If chkFAI.Checked = True Then
                    TextItem = "FIRST ARTICLE INSPECTION"
                Else
                    TextItem = ""
                End If
            Case "FIRSTARTICLEINSPECTIONREQUIRED"
                If chkFAI.Checked = True Then
                    TextItem = "FIRST ARTICLE INSPECTION REQUIRED"
                Else
                    TextItem = ""
                End If
            Case "FAIYESNO"
                If chkFAI.Checked = True Then TextItem = "YES" Else TextItem = "NO"
            Case "FAIYES"
                If chkFAI.Checked = True Then TextItem = "YES" Else TextItem = ""
            Case "FAINO"
                If chkFAI.Checked = True Then TextItem = "" Else TextItem = "NO"

            Case "LOADTIME"
                TextItem = txtLoadTime.Text
            Case "JIGQTY"
                TextItem = txtJigQty.Text
            Case "JIGLOAD"
                TextItem = txtJigLoad.Text
            Case "POC" : TextItem = cboPOC.Text
            Case "PROCESSINGSUMMARY"
                TextItem = lblProcessingSummary.Text
            Case "CRYESNO"
                ' Mid is 1-based, so this tests the 51st character of ReviewStr. The character "1"
                ' means the contract was reviewed.
                If Mid(ReviewStr, 51, 1) = "1" Then TextItem = "Yes" Else TextItem = "No"
            Case "CONTRACTREVIEWED"
                If Mid(ReviewStr, 51, 1) = "1" Then
                    ' ReviewDate is formatted with the same short format, SDF, used by the date
                    ' tokens above.
                    TextItem = "Contract Reviewed by " & ReviewBy & " on " & Format(ReviewDate, SDF)
                Else
                    TextItem = "Contract not Reviewed"
                End If
            Case "RISKVALUE" : TextItem = lblRiskValue.Text
            Case "RISKEVALUATION" : TextItem = "RISK: " & lblRiskValue.Text
            Case "ACCTYPE" : TextItem = txtAccType.Text
            Case "ACCOUNTTYPE" : TextItem = "Acc. Type: " & txtAccType.Text
            Case "CRITERIA", "ACCCRITERIA" : TextItem = AccCriteria

            Case "GETPARTDETAILS"
                ' This token prints nothing; its only effect is the call to GetPartDetails.
                TextItem = ""
                GetPartDetails()

            Case "VISABLESURFACEAREA", "VSA"
                ' Each area and minute token prints a short label followed by the value, for
                ' example "VSA: " followed by the VSA value.
                TextItem = "VSA: " & VSA
            Case "INVISABLESURFACEAREA", "ISA"
                TextItem = "ISA: " & ISA
            Case "MASKEDSURFACEAREA", "MSA"
                TextItem = "MSA: " & MSA
            Case "STRIPALLOCATED", "SAL"
                TextItem = "SAL: " & SAlm
            Case "MASKALLOCATED", "MAL"
                TextItem = "MAL: " & MAlm
            Case "JIGALLOCATED", "JAL"
                TextItem = "JAL: " & JAlm
            Case "JIGADDITIONAL", "JAD"
                TextItem = "JAD: " & JAdm
            Case "FINISHALLOCATED", "FAL"
                TextItem = "FAL: " & FAlm
            Case "STRIPADDITIONAL", "SAD"
                TextItem = "SAD: " & SAdm
            Case "MASKADDITIONAL", "MAD"
                TextItem = "MAD: " & MAdm
            Case "FINISHADDITIONAL", "FAD"
                TextItem = "FAD: " & FAdm
            Case "STRIPTOTAL", "SAT", "STOT"
                ' In VB, & binds more loosely than +, so the sum is formed before it is appended.
                ' With numeric values 2 and 3 this prints "STOT: 5".
                TextItem = "STOT: " & SAlm + SAdm
            Case "MASKTOTAL", "MAT", "MTOT"
                TextItem = "MTOT: " & MAlm + MAdm
            Case "FINISHTOTAL", "FAT", "FTOT"
                TextItem = "FTOT: " & FAlm + FAdm
            Case "JIGTOTAL", "JAT", "JTOT"
                TextItem = "JTOT: " & JAlm + JAdm

            Case "QSTRIPTOTAL", "QSAT", "QSTOT"
                ' Multiplies the per-piece total by Val of the order quantity but keeps the
                ' unprefixed label. (2 + 3) × "10" prints "STOT: 50", and an empty quantity gives
                ' 0.
                TextItem = "STOT: " & (SAlm + SAdm) * Val(txtOrderQty.Text)
            Case "QJIGTOTAL", "QJAT", "QJTOT"
                TextItem = "JTOT: " & (JAlm + JAdm) * Val(txtOrderQty.Text)
            Case "QMASKTOTAL", "QMAT", "QMTOT"
                TextItem = "MTOT: " & (MAlm + MAdm) * Val(txtOrderQty.Text)
            Case "QFINISHTOTAL", "QFAT", "QFTOT"
                TextItem = "FTOT: " & (FAlm + FAdm) * Val(txtOrderQty.Text)

            Case "TOTALAREA", "TSA"
                ' Prints the three areas and then their sum after "TSA: ".
                TextItem = "VSA: " & VSA & " | ISA: " & ISA & " | MSA: " & MSA & " | TSA: " & VSA + ISA + MSA
            Case "TOTALSTRIPMINS", "TSM"
                TextItem = "SAL: " & SAlm & " | SAD: " & SAdm & " | TSM: " & SAlm + SAdm & " EA"
            Case "TOTALFINISHMINS", "TFM"
                TextItem = "FAL: " & FAlm & " | FAD: " & FAdm & " | TFM: " & FAlm + FAdm & " EA"
            Case "TOTALMASKMINS", "TMM"
                TextItem = "MAL: " & MAlm & " | MAD: " & MAdm & " | TMM: " & MAlm + MAdm & " EA"
            Case "TOTALJIGMINS", "TJM"
                TextItem = "JAL: " & JAlm & " | JAD: " & JAdm & " | TJM: " & JAlm + JAdm & " EA"

            Case "QTOTALSTRIPMINS", "QTSM"
                ' These Q variants use the remaining quantity, not the order quantity. With 1.5
                ' and 0.5 minutes and a remaining quantity of "4", this prints "TSM: 2 EA | X 4 =
                ' 8".
                TextItem = "TSM: " & SAlm + SAdm & " EA | X " & Val(txtRemainingQty.Text) & " = " & Val(txtRemainingQty.Text) * (SAlm + SAdm)
            Case "QTOTALFINISHMINS", "QTFM"
                TextItem = "TFM: " & FAlm + FAdm & " EA | X " & Val(txtRemainingQty.Text) & " = " & Val(txtRemainingQty.Text) * (FAlm + FAdm)
            Case "QTOTALMASKMINS", "QTMM"
                TextItem = "TMM: " & MAlm + MAdm & " EA | X " & Val(txtRemainingQty.Text) & " = " & Val(txtRemainingQty.Text) * (MAlm + MAdm)
            Case "QTOTALJIGMINS", "QTJM"
                TextItem = "TJM: " & JAlm + JAdm & " EA | X " & Val(txtRemainingQty.Text) & " = " & Val(txtRemainingQty.Text) * (JAlm + JAdm)

            Case "TOTALTIME"
                ' Int rounds the product down, so 0.75 minutes × 3 prints 2. The four lines are
                ' separated by vbLf only, not the CRLF used in the data blocks.
                TextItem = "TSM: " & SAlm + SAdm & " EA (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (SAlm + SAdm)) & " Mins.)" & vbLf &
                           "TFM: " & FAlm + FAdm & " EA (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (FAlm + FAdm)) & " Mins.)" & vbLf &
                           "TMM: " & MAlm + MAdm & " EA (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (MAlm + MAdm)) & " Mins.)" & vbLf &
                           "TJM: " & JAlm + JAdm & " EA (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (JAlm + JAdm)) & " Mins.)"

            Case "FULLMATRIX"
                ' Two allocated-plus-additional lines, then a blank line from the doubled vbLf,
                ' then one line per additional-minute value. Each line shows the minutes per piece
                ' and the total for the remaining quantity rounded down with Int.
                TextItem = "FALM: " & FAlm & " | FADM: " & FAdm & " | FCM: " & FAlm + FAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (FAlm + FAdm)) & " Mins TOTAL)" & vbLf &
                           "JALM: " & JAlm & " | JADM: " & JAdm & " | JCM: " & JAlm + JAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (JAlm + JAdm)) & " Mins TOTAL)" & vbLf & vbLf &
                           "WADM: " & WAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * WAdm) & " Mins TOTAL)" & vbLf &
                           "DRADM: " & DAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * DAdm) & " Mins TOTAL)" & vbLf &
                           "SADM: " & SAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * SAdm) & " Mins TOTAL)" & vbLf &
                           "RRADM: " & RAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * RAdm) & " Mins TOTAL)" & vbLf &
                           "MADM: " & MAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * MAdm) & " Mins TOTAL)" & vbLf &
                           "FTCADM: " & TAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * TAdm) & " Mins TOTAL)"
            Case "FULLMATRIX2"
                TextItem = "FALM: " & FAlm & " | FADM: " & FAdm & " | FCM: " & FAlm + FAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (FAlm + FAdm)) & " Mins TOTAL)" & vbLf &
                           "JALM: " & JAlm & " | JADM: " & JAdm & " | JCM: " & JAlm + JAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (JAlm + JAdm)) & " Mins TOTAL)" & vbLf & vbLf &
                           "WADM: " & WAdm & " Mins" & vbLf &
                           "DRADM: " & DAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * DAdm) & " Mins TOTAL)" & vbLf &
                           "SADM: " & SAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * SAdm) & " Mins TOTAL)" & vbLf &
                           "RRADM: " & RAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * RAdm) & " Mins TOTAL)" & vbLf &
                           "MADM: " & MAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * MAdm) & " Mins TOTAL)" & vbLf &
                           "FTCADM: " & TAdm & " Mins EACH (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * TAdm) & " Mins TOTAL)"
            Case "STRIPMATRIX"
                ' Single-line form of the strip line in TOTALTIME, adding the allocated and
                ' additional parts before the combined total.
                TextItem = "SAL: " & SAlm & " | SAD: " & SAdm & " | TSM: " & SAlm + SAdm & " EA (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (SAlm + SAdm)) & " Mins.)"
            Case "FINISHMATRIX"
                TextItem = "FAL: " & FAlm & " | FAD: " & FAdm & " | TFM: " & FAlm + FAdm & " EA (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (FAlm + FAdm)) & " Mins.)"
            Case "MASKMATRIX"
                TextItem = "MAL: " & MAlm & " | MAD: " & MAdm & " | TMM: " & MAlm + MAdm & " EA (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (MAlm + MAdm)) & " Mins.)"
            Case "JIGMATRIX"
                TextItem = "JAL: " & JAlm & " | JAD: " & JAdm & " | TJM: " & JAlm + JAdm & " EA (X " & Val(txtRemainingQty.Text) & " = " & Int(Val(txtRemainingQty.Text) * (JAlm + JAdm)) & " Mins.)"
            Case "COST"
                ' "0.00##" always shows at least two decimals and at most four. 1.5 prints "1.50",
                ' and 1.23456 is rounded to "1.2346".
                TextItem = Format(Cost, "0.00##")
            Case "SUBCOST"
                TextItem = Format(SubCost, "0.00##")
            Case "COST+NOTE"
                ' Cost and its note are separated by one space. If the note is empty, the result
                ' still ends with that space.
                TextItem = Format(Cost, "0.00##") & " " & CostNote
            Case "SUBCOST+NOTE"
                TextItem = Format(SubCost, "0.00##") & " " & SubNote
            Case "COSTNOTE"
                TextItem = CostNote
            Case "SUBNOTE"
                TextItem = SubNote
            Case "PRETREAT", "PRETREATMENT", "PRE-TREATMENT"
                ' Three spellings, including one with a hyphen, map to the same pretreatment text.
                ' The dot stripping above does not remove hyphens.
                TextItem = cboPretreat.Text
            Case "PACKING", "PACKINGINFO", "PACKINGINFORMATION"
                TextItem = txtPacking.Text
            Case "PLANNING", "PLAN"
                TextItem = txtPlan.Text
            Case "AD"
                ' AD and AERODEF both depend on chkAD and differ only in the wording printed.
                If chkAD.Checked = True Then TextItem = "AD" Else TextItem = ""
            Case "AERODEF"
                If chkAD.Checked = True Then TextItem = "Aerospace & Defence" Else TextItem = ""
        End Select
        ' Casing runs after every branch, including unmatched tokens, where it has no effect on
        ' the empty text. Any TCase value other than these three leaves the text as built.
        Select Case TCase
            Case "Upper" : TextItem = UCase(TextItem)
            Case "Lower" : TextItem = LCase(TextItem)
            ' The text is lowered first because ToTitleCase leaves words that are already all
            ' upper case unchanged. "PART NO" goes to "part no" and then to "Part No".
            Case "Title" : TextItem = LCase(TextItem) : TextItem = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(TextItem)
        End Select
    End Sub

End Class
