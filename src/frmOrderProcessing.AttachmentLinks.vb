' Handles events on the order processing form. It colours rows of the jobs-in-process grid by
' turnaround type, using a reference table, and keeps five photo-category checkboxes mutually
' exclusive. It also saves part data and opens the attachments dialog for the current
' specification, customer, order or part. Each attachment handler sets the shared AttCode and
' AttRecId values, shows frmAttachments modally, then reloads that record's attachment list. The
' remaining handlers open the contract review and AI query forms, and the AI query is gated by the
' login authority string.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports ADODB
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Logging
Imports Newtonsoft.Json
Imports Control = System.Windows.Forms.Control
Imports Exception = System.Exception
Imports Label = System.Windows.Forms.Label
Imports Process = System.Diagnostics.Process

Imports System.Drawing
Imports System.Data.SqlClient

Partial Public Class frmOrderProcessing
    Inherits Form

    ''' <summary>
    ''' Loads TURNAROUND reference rows into an array, then compares each grid row's column 60 value
    ''' with every REF_NAME; a match sets the row background from REF_TEXT, so "#FF0000" would give
    ''' red. Rows with no match keep their current colour.
    ''' </summary>
    Private Sub GetTurnaroundColourMap()
        Dim DataCon As New System.Data.OleDb.OleDbConnection
        Dim sda As System.Data.OleDb.OleDbDataAdapter = New OleDbDataAdapter
        Dim dt As System.Data.DataTable = New DataTable

        DataCon.ConnectionString = ValdaviaDBCS
        ' Excluding null REF_TEXT means each loaded row carries a colour string; SQL is a shared
        ' field and is overwritten here.
        SQL = "SELECT REF_NAME, REF_TEXT  From REFERENCE_TABLE  Where REF_TYPE ='TURNAROUND' AND REF_TEXT is not null"
        sda = New System.Data.OleDb.OleDbDataAdapter(SQL, DataCon)
        ' Fill opens the closed connection itself and closes it again once the rows are read.
        sda.Fill(dt)

        If dt.Rows.Count > 0 Then
            ' Column 1 of each array row holds the reference name and column 2 its colour text;
            ' column 0 is not used.
            Dim TurnaroundText(dt.Rows.Count, 2) As String

            For i As Integer = 0 To dt.Rows.Count - 1
                ' Concatenating with an empty string turns the cell value into a string for the
                ' comparison below.
                TurnaroundText(i, 1) = dt.Rows(i).Item(0) + ""
                TurnaroundText(i, 2) = dt.Rows(i).Item(1) + ""
            Next

            For ColrRows As Integer = 0 To dgvJobsInProcess.Rows.Count - 1
                For u As Integer = 0 To dt.Rows.Count - 1
                    ' The turnaround value is read by position, so column 60 must stay the
                    ' turnaround column if the grid's columns are reordered.
                    If TurnaroundText(u, 1) = dgvJobsInProcess.Rows(ColrRows).Cells(60).Value + "" Then
                        Try
                            ' FromHtml throws on text it cannot parse as a colour; the empty Catch
                            ' skips that row so the loop carries on.
                            dgvJobsInProcess.Rows(ColrRows).DefaultCellStyle.BackColor = ColorTranslator.FromHtml(TurnaroundText(u, 2))
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Next
        End If

        DataCon.Close()
        DataCon.Dispose()
    End Sub
    Private Sub btnTurnaroundColour_Click(sender As Object, e As EventArgs) Handles btnTurnaroundColour.Click
        GetTurnaroundColourMap()
    End Sub

    ''' <summary>
    ''' Checking any one of the five photo checkboxes clears the other four. Clearing them raises
    ''' their own CheckedChanged, but those handlers do nothing when unchecked, so there is no
    ''' recursion.
    ''' </summary>
    Private Sub chkMainPhoto_CheckedChanged(sender As Object, e As EventArgs) Handles chkMainPhoto.CheckedChanged
        If chkMainPhoto.Checked = True Then
            chkJigging.Checked = False
            chkPacking.Checked = False
            chkPic2.Checked = False
            chkPic3.Checked = False
        End If
    End Sub

    Private Sub chkJigging_CheckedChanged(sender As Object, e As EventArgs) Handles chkJigging.CheckedChanged
        If chkJigging.Checked = True Then
            chkMainPhoto.Checked = False
            chkPacking.Checked = False
            chkPic2.Checked = False
            chkPic3.Checked = False
        End If
    End Sub

    Private Sub chkPacking_CheckedChanged(sender As Object, e As EventArgs) Handles chkPacking.CheckedChanged
        If chkPacking.Checked = True Then
            chkMainPhoto.Checked = False
            chkJigging.Checked = False
            chkPic2.Checked = False
            chkPic3.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the part. Only when PartDataSaved is set does it take the saved price as the new
    ''' original, formatted with two to four decimals: 12.5 shows as "12.50" and 1.23456 as
    ''' "1.2346".
    ''' </summary>
    Private Sub btnDuplicateSaveButton_Click(sender As Object, e As EventArgs) Handles btnDuplicateSaveButton.Click
        UpdatePartData()

        cboSubstrate.Text = cboSubstrate.Text
        If PartDataSaved Then
            ' Val reads leading numeric text and returns 0 when there is none.
            OriginalPartPrice = Val(txtPartInfoPrice.Text)
            txtOriginalPrice.Text = Format$(OriginalPartPrice, "0.00##")
        End If
        txtPartIss.Text = txtPIss.Text
        ProcessingSummary()
    End Sub

    Private Sub chkPic2_CheckedChanged(sender As Object, e As EventArgs) Handles chkPic2.CheckedChanged
        If chkPic2.Checked = True Then
            chkJigging.Checked = False
            chkPacking.Checked = False
            chkMainPhoto.Checked = False
            chkPic3.Checked = False
        End If
    End Sub

    Private Sub chkPic3_CheckedChanged(sender As Object, e As EventArgs) Handles chkPic3.CheckedChanged
        If chkPic3.Checked = True Then
            chkJigging.Checked = False
            chkPacking.Checked = False
            chkMainPhoto.Checked = False
            chkPic2.Checked = False
        End If
    End Sub

    Private Sub cboPretreat_DropDown(sender As Object, e As EventArgs) Handles cboPretreat.DropDown
        GetPretreat()
    End Sub
        '''''*****************************************************************************************************Add Attachment Links
    Private Sub lblSpecification_Click(sender As Object, e As EventArgs) Handles lblSpecification.Click
        ' A zero ID means there is no specification to attach to. While the label shows only its
        ' base caption, the user is asked first; otherwise the dialog opens directly.
        If SpecAttID = 0 Then Exit Sub
        If lblSpecification.Text = "Specification" Then
            If MsgBox("This specification does not have any attachments. Do you want to add attachments?", vbQuestion + vbYesNo, "Attachments") = vbYes Then

                AttCode = "SPECIFICATION"
                AttRecId = SpecAttID
                ' Close comes before ShowDialog because ShowDialog fails on a form instance that
                ' is already visible. The attachment list is reloaded after the dialog returns.
                frmAttachments.Close()
                frmAttachments.ShowDialog()

                GetSpecAtts()

            End If
        Else
            AttCode = "SPECIFICATION"
            AttRecId = SpecAttID
            frmAttachments.Close()
            frmAttachments.ShowDialog()

            GetSpecAtts()

        End If

    End Sub

    Private Sub lblCustomer_Click(sender As Object, e As EventArgs) Handles lblCustomer.Click

        ' Same flow as the specification label, keyed on DlbClkCustomer and the CUSTOMER code.
        If DlbClkCustomer = 0 Then Exit Sub
        If lblCustomer.Text = "Customer" Then
            If MsgBox("This customer does not have any attachments. Do you want to add attachments?", vbQuestion + vbYesNo, "Attachments") = vbYes Then

                AttCode = "CUSTOMER"
                AttRecId = DlbClkCustomer
                frmAttachments.Close()
                frmAttachments.ShowDialog()

                GetCustAtts()

            End If
        Else
            AttCode = "CUSTOMER"
            AttRecId = DlbClkCustomer
            frmAttachments.Close()
            frmAttachments.ShowDialog()

            GetCustAtts()

        End If

    End Sub

    Private Sub lblOrderNo_Click(sender As Object, e As EventArgs) Handles lblOrderNo.Click

        ' Same flow keyed on OrderID and the ORDER code.
        If OrderID = 0 Then Exit Sub
        If lblOrderNo.Text = "Order" Then
            If MsgBox("This order does not have any attachments. Do you want to add attachments?", vbQuestion + vbYesNo, "Attachments") = vbYes Then

                AttCode = "ORDER"
                AttRecId = OrderID
                frmAttachments.Close()
                frmAttachments.ShowDialog()

                GetOrdAtts()

            End If
        Else
            AttCode = "ORDER"
            AttRecId = OrderID
            frmAttachments.Close()
            frmAttachments.ShowDialog()

            GetOrdAtts()

        End If

    End Sub

    Private Sub lblPart_Click(sender As Object, e As EventArgs) Handles lblPart.Click
        ' Same flow keyed on PartRecID and the PART code.
        If PartRecID = 0 Then Exit Sub
        If lblPart.Text = "Part" Then
            If MsgBox("This part does not have any attachments. Do you want to add attachments?", vbQuestion + vbYesNo, "Attachments") = vbYes Then

                AttCode = "PART"
                AttRecId = PartRecID
                frmAttachments.Close()
                frmAttachments.ShowDialog()

                GetPartAtts()

            End If
        Else
            AttCode = "PART"
            AttRecId = PartRecID
            frmAttachments.Close()
            frmAttachments.ShowDialog()

            GetPartAtts()

        End If

    End Sub

    Private Sub chkBookedOut_CheckedChanged(sender As Object, e As EventArgs) Handles chkBookedOut.CheckedChanged
        ' Clears the photo-list checkbox and hides the photo grid before the job list is reloaded
        ' under the changed booked-out setting.
        chkShowPhotoList.Checked = False
        dgvPartPhotos.Visible = chkShowPhotoList.Checked

        RefreshJobsInProcess()
    End Sub

    Private Sub lstRecList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstRecList.SelectedIndexChanged

    End Sub

    Private Sub lblCR_Click(sender As Object, e As EventArgs) Handles lblCR.Click
        ContractReviewID = PartID
        ' ContractReviewID takes PartID; comparing it with Nothing (its default value) means the
        ' dialog is skipped when no part is set.
        If ContractReviewID <> Nothing Then
            frmContractReview.ShowDialog()
        End If
    End Sub

    Private Sub btnAIFinish_Click(sender As Object, e As EventArgs) Handles btnAIFinish.Click
        If txtFinish.Text = "" Then Exit Sub

        ' Position 15 of LoginAuth (Mid is 1-based) is the AI report permission. "0" denies it,
        ' but only while Login is true.
        If Login And Mid(LoginAuth, 15, 1) = "0" Then
            MsgBox("You do Not have permission to run AI reports!" & vbCrLf & "Contact your system administrator.", vbCritical, "Access Denied")
            Exit Sub
        End If

        ' The shared query type is set before frmAIQuery is shown as an MDI child of mdiValdavia.
        AIQueryType = "Finish"
        frmAIQuery.MdiParent = mdiValdavia
        frmAIQuery.Show()

    End Sub

    Private Sub cboDept_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDept.SelectedIndexChanged

    End Sub

End Class
