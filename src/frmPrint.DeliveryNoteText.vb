' Builds the display text for one delivery-note template token and leaves it in the shared
' TextItem. The token has every "TEXT" and "." removed and is trimmed before it is matched against
' fixed names. A match reads a cell of the dgvDispatched row at index Row, an entry of
' ThisCompany, the page counters, or the clock, workstation and printer. Callers set Row, Page and
' Pages first and read TextItem afterwards.
Imports ADODB
Imports System.Data.SqlClient
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form

    Private Sub GetDeliveryText(SentText As String)

        ' For example, "TEXT.DATE" becomes ".DATE" here, then "DATE" after the dot removal and
        ' trim.
        SentText = Replace(SentText, "TEXT", "")
        SentText = Replace(SentText, ".", "")
        SentText = Trim(SentText)

        ' Cleared first so that a token matching no case gives empty text instead of the previous
        ' item's value.
        TextItem = ""

        Select Case SentText

            Case "DATE"
                Dim DeliveryDate As Date
                DeliveryDate = dgvDispatched.Rows(Row).Cells(2).Value
                ' Only DATE applies the SDF format; DATETIME below takes the cell value as it is.
                TextItem = Format(DeliveryDate, SDF)

            Case "DATETIME"

                TextItem = dgvDispatched.Rows(Row).Cells(2).Value

            Case "DOCUMENTNO"

                ' With DelRef set, DOCUMENTNO shows column 18 like DELREF; otherwise it shows
                ' column 1 like DELNO.
                If DelRef Then
                    TextItem = DocumentChar & dgvDispatched.Rows(Row).Cells(18).Value + ""
                Else
                    TextItem = DocumentChar & dgvDispatched.Rows(Row).Cells(1).Value
                End If

            Case "DELNO"

                TextItem = DocumentChar & dgvDispatched.Rows(Row).Cells(1).Value

            Case "DELREF"

                TextItem = DocumentChar & dgvDispatched.Rows(Row).Cells(18).Value + ""

            Case "COMPANYNAME"

                TextItem = dgvDispatched.Rows(Row).Cells(3).Value

            Case "DISPATCHCOMPANY"

                TextItem = dgvDispatched.Rows(Row).Cells(3).Value

            Case "ACCNO"
                TextItem = dgvDispatched.Rows(Row).Cells(9).Value

            Case "DISPATCHMETHOD"
                TextItem = "" + dgvDispatched.Rows(Row).Cells(4).Value

            Case "NOTES"
                TextItem = "" + dgvDispatched.Rows(Row).Cells(5).Value

            Case "MYCOMPANYNAME"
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

            Case "PAGE"
                TextItem = Page

            Case "PAGES"
                TextItem = Pages

            Case "PAGEOFPAGES"
                TextItem = "Page " & Page & " of " & Pages

            Case "PRINTED"
                TextItem = "Printed " & Now

            Case "PRINTEDFULLDETAILS"

                ' When User is empty, the "by user" part is left out of the line.
                If User = "" Then
                    TextItem = "Printed " & Now & " at " & WorkStation & " on printer: " & CurrentPrinter
                Else
                    TextItem = "Printed " & Now & " at " & WorkStation & " by user: " & User & " on printer: " & CurrentPrinter
                End If

        End Select

    End Sub

End Class
