' Resolves a placeholder token from a print layout line into the text to print for a quotation,
' using ThisCompany, the form's controls and the page counters. GetText stores its result in the
' TextItem field rather than returning it, so a caller reads TextItem right after each call, and
' Page and Pages must be current before page tokens are resolved.
Partial Public Class frmQuotation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Result of the latest GetText call, reset to empty on every call, so an unknown token yields
    ''' an empty string.
    ''' </summary>
    Private TextItem As String
    Private Pages As Int16
    ''' <summary>
    ''' Starts at 1, while Pages stays 0 until assigned, so PAGEOFPAGES before that gives "Page 1 of
    ''' 0".
    ''' </summary>
    Private Page As Int16 = 1

    Friend WithEvents txtQuotationNo As System.Windows.Forms.TextBox
    Friend WithEvents txtQuoteBy As System.Windows.Forms.TextBox
    Friend WithEvents txtQuotationDate As System.Windows.Forms.TextBox
    Friend WithEvents txtQuotationNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtQuotationText As System.Windows.Forms.TextBox


    Private Sub GetText(ByVal SentText As String)

        'Convert Text from text line to the requeted item
        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, "WRAP", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)
        TextItem = ""
        Select Case SentText
            'company details
            Case "MYCOMPANYNAME" : TextItem = ThisCompany(0)
            Case "MYTEL" : TextItem = ThisCompany(8)
            Case "MYTEL2" : TextItem = ThisCompany(9)
            Case "MYFAX" : TextItem = ThisCompany(10)
            Case "MYEMAIL" : TextItem = ThisCompany(11)
            Case "MYWEBSITE" : TextItem = ThisCompany(12)
            Case "MYVATNO" : TextItem = ThisCompany(14)
            Case "MYREGNO" : TextItem = ThisCompany(15)
            Case "MYBACSACCNO" : TextItem = ThisCompany(16)
            Case "MYSORTCODE" : TextItem = ThisCompany(17)
            ' Keeps only the first ten characters of the date box, dropping any time part that
            ' DATETIME keeps.
            Case "DATE" : TextItem = Mid(txtQuotationDate.Text, 1, 10)
            Case "DATETIME" : TextItem = txtQuotationDate.Text
            Case "COMPANYNAME" : TextItem = txtCustomer.Text
            Case "ACCNO" : TextItem = txtAccNo.Text
            ' Strapline text prints only while its checkbox is ticked; otherwise the token prints
            ' nothing.
            Case "CFOOTNOTE", "STRAPLINE" : If chkStrapline.Checked = True Then TextItem = txtStrapline.Text Else TextItem = ""
            Case "QUOTATIONNOTES" : TextItem = txtQuotationText.Text
            Case "PROCESSDETAILS" : TextItem = txtQuotationText.Text
            Case "DOCUMENTNO" : TextItem = txtQuotationNo.Text
            Case "NOTES" : TextItem = txtQuotationNotes.Text
            Case "TERMS", "CREDITTERMS" : TextItem = txtCreditTerms.Text
            Case "FAO", "TO" : TextItem = cboFAO.Text
            Case "QUOTEBY", "FROM" : TextItem = txtQuoteBy.Text
            ' Date picker values become strings through implicit conversion, so their format
            ' follows the current culture.
            Case "VALIDTO", "EXPIRYDATE" : TextItem = dtpValidtoDate.Value
            Case "RFQ", "RFQDATE" : TextItem = dtpRFQ.Value
            Case "VALIDFOR" : TextItem = lblValidTo.Text
            Case "PAGE" : TextItem = Page
            Case "PAGES" : TextItem = Pages
            ' With Page 2 and Pages 5 this gives "Page 2 of 5".
            Case "PAGEOFPAGES" : TextItem = "Page " & Page & " of " & Pages
        End Select
    End Sub

End Class
