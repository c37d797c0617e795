' Handles the order form's book-in button and the typing, focus and list-pick events of its
' customer, part, finish, specification and quantity fields. The book-in handler runs a fixed
' chain of checks on capacity, material, contract review, credit and stop status, required fields,
' record IDs, duplicate order number, batch, part issue and minimum charge. Only when every check
' passes does it save the part and job and switch the form's buttons into their post-booking
' state. The lookup fields share one drop-down, pnlRecList with lstRecList: focus handlers set a
' per-field flag and SelectFromList, TextChanged places the panel under the field and refills it,
' and lstRecList_Click uses SelectFromList to route the chosen text and the lookups that follow.
' The panel is hidden by a one-shot timer rather than at once when focus leaves a field.
Imports System.IO
Imports System.Data.OleDb
Imports System.Math
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Public Class frmOrderProcessing
    Inherits Form

    ''' <summary>
    ''' The checks are nested through Else branches, so they run strictly in order and only the
    ''' first failure is reported. Most failures show a message, move focus to the offending
    ''' control, re-enable btnBookIn and exit; the save block at the bottom is reached only when
    ''' nothing has exited.
    ''' </summary>
    Private Sub btnBookIn_Click(sender As Object, e As EventArgs) Handles btnBookIn.Click

        If CapStop Then
            ' The workflow label text is appended so the message shows which capacity was reached.
            MsgBox("STOP! You have reached a work flow capacity." & vbNewLine & lblWorkFlow.Text, vbExclamation, "Work Flow Stop Capacity Reached")
            Exit Sub
        End If
        ' A blank substrate switches to tab index 4 and turns the combo red while the modal
        ' message is up, then leaves it light pink as a lasting marker.
        If ReqMat = True Then
            If cboSubstrate.Text = "" Then
                tabJobDetails.SelectTab(4)
                cboSubstrate.BackColor = Color.Red
                cboSubstrate.Focus()
                MsgBox("A material specification is required to book this part in.", vbExclamation, "Part Material")
                cboSubstrate.BackColor = Color.LightPink
                Exit Sub
            End If
        End If
        ' A dark red lblCR is taken to mean the review is still outstanding. For a nonzero PartID
        ' the review dialog opens with ContractReviewID set to it; either way booking stops and
        ' the button must be pressed again afterwards.
        If ReqCR Then
            If lblCR.ForeColor = Color.DarkRed Then
                MsgBox("A contract review (in accordance with ISO9001 8.2.3 Review of the Requirements) is required before booking in this job.", vbExclamation, "Contract Review")
                ContractReviewID = PartID
                If ContractReviewID = 0 Then
                Else
                    frmContractReview.ShowDialog()
                    Exit Sub
                End If
                Exit Sub
            End If
        End If

        ' Applies only to a new order (OrderRecID 0) with the minimum order charge ticked;
        ' answering No stops booking before any credit check.
        If OrderRecID = 0 And chkMinOrderCharge.Checked Then
            If MsgBox("All jobs on this order will fall under the minimum order charge of " & txtPrice.Text & " Are you sure you want to continue?", vbQuestion + vbYesNo, "Minimum Order Charge") = vbNo Then Exit Sub
        End If
        ' Pending UI messages are processed first, and the credit fields tested on the next line
        ' are read only after GetCustomerCredit has run.
        DoEvents()
        GetCustomerCredit()
        ' Booking is blocked only when all hold: available credit below zero, a credit limit above
        ' zero, not in edit mode, the accounts password blank or wrong, and SageDSN set. For
        ' example, a limit of 5000 with -120 available and no password is blocked, while the
        ' correct password in txtAccountsPassword lets it through. A zero limit never blocks.
        If Val(txtAvailable.Text) < 0 And Val(txtCreditLimit.Text) > 0 And EditMode = False And (txtAccountsPassword.Text = "" Or txtAccountsPassword.Text <> AccountsPassword) And SageDSN <> "" Then
            MsgBox("You need to increase this customers" & vbNewLine & "credit limit before booking this job in.", vbExclamation, "Credit Limit")
            tmrStatus.Enabled = True
            btnBookIn.Enabled = True
            Exit Sub
        Else
            ' With WarnOnStop the user may override the stop by answering Yes; without it the stop
            ' is absolute.
            If CustomerOnStop Then
                If WarnOnStop Then
                    If MsgBox("This customer is on stop! Are you sure you want to continue?", vbYesNo + vbQuestion, txtCustomer.Text & " on stop") = vbNo Then
                        Exit Sub
                    End If
                Else
                    MsgBox("This customer is on stop.", vbCritical, "STOP!")
                    tmrStatus.Enabled = True
                    btnBookIn.Enabled = True
                    Exit Sub
                End If
            End If
            ' The status timer stays paused for the rest of the booking; illegal characters are
            ' replaced on the book-in tab and the job value is recalculated before any field below
            ' is read.
            tmrStatus.Enabled = False
            ReplaceIllegalChar(tabBookIn)
            CalculateJobValue()
            ' A zero quantity is accepted only for call-off orders. Val returns 0 for blank or
            ' non-numeric text, so "abc" counts as missing.
            If Val(txtOrderQty.Text) = 0 And chkCallOff.Checked = False Then
                MsgBox("You need to add an order quantity!", vbExclamation, "Order Quantity")
                txtOrderQty.Focus()
                btnBookIn.Enabled = True
                Exit Sub
            Else
                If cboDept.Text = "" Then
                    'work out department
                    MsgBox("You need to select a department!", vbExclamation, "Process Department")
                    cboDept.Focus()
                    btnBookIn.Enabled = True
                    Exit Sub
                Else
                    If cboUnits.Text = "" Then
                        'work out units
                        MsgBox("You need to select a part unit!", vbExclamation, "Part Units")
                        cboUnits.Focus()
                        btnBookIn.Enabled = True
                        Exit Sub

                    Else
                        ' A blank or zero price-per is defaulted to 1 rather than rejected.
                        If Val(txtPricePer.Text) = 0 Then
                            'price per
                            txtPricePer.Text = "1"
                        End If
                        If Val(txtPricePer.Text) = 0 Then
                            'price per
                            MsgBox("You need to include a price per unit value!", vbExclamation, "Price Per")
                            txtPricePer.Focus()
                            btnBookIn.Enabled = True
                            Exit Sub
                        End If

                        If txtFinish.Text = "" Then
                            'work out finish
                            MsgBox("You need to select a finish!", vbExclamation, "Finish")
                            txtFinish.Focus()
                            btnBookIn.Enabled = True
                            Exit Sub
                        Else
                            ' A zero record ID means the typed name was not matched to a stored
                            ' record; lstRecList_Click marks an unmatched part in light pink.
                            If PartRecID = 0 Then
                                MsgBox("Part does not exist!", vbExclamation, "Part")
                                txtPart.Focus()
                                btnBookIn.Enabled = True
                                Exit Sub
                            Else
                                If CoyRecID = 0 Then
                                    MsgBox("Customer does not exist!", vbExclamation, "Customer")
                                    txtCustomer.Focus()
                                    btnBookIn.Enabled = True
                                    Exit Sub
                                Else
                                    If txtOrderNo.Text = "" Then
                                        MsgBox("You need include a customer order number!", vbExclamation, "Order Number")
                                        txtOrderNo.Focus()
                                        btnBookIn.Enabled = True
                                        Exit Sub
                                    Else
                                        ' SuretoContinue is preset to True so that only
                                        ' CheckOrderNumber can clear it. The duplicate check runs
                                        ' only for a new order and only when
                                        ' DoNotPromptDuplicateOrders is off.
                                        OriginalOrdernumber = txtOrderNo.Text
                                        SuretoContinue = True
                                        If OrderRecID = 0 And Not DoNotPromptDuplicateOrders Then CheckOrderNumber()
                                        ' When the duplicate warning is answered No, the handler
                                        ' ends here without a message.
                                        If SuretoContinue Then
                                            ' Cancel returns focus to the batch field, Yes fills
                                            ' in N/A, and No carries on with the batch left blank.
                                            If PromptBatchNo Then
                                                If txtBatchNo.Text = "" Then
                                                    Dim Response As DialogResult
                                                    Response = MessageBox.Show("There is no batch number for this part " & vbNewLine & "Do you want to add N/A to the field?", "Batch No", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                                    If Response = DialogResult.Cancel Then
                                                        btnBookIn.Enabled = True
                                                        txtBatchNo.Focus()
                                                        Exit Sub
                                                    Else
                                                        If Response = DialogResult.Yes Then
                                                            txtBatchNo.Text = "N/A"
                                                        End If
                                                    End If
                                                End If
                                            End If
                                            ' Both issue fields blank compare equal and pass
                                            ' without a prompt.
                                            If txtPIss.Text <> txtPartIss.Text Then
                                                If MsgBox("The part issue number: " & txtPIss.Text & " does not match the job part issue number: " & txtPartIss.Text & " Are you sure you want to continue?",
                                                vbQuestion + vbYesNo, "Part Issue / Revision Number") = vbNo Then
                                                    btnBookIn.Enabled = True
                                                    Exit Sub
                                                End If
                                            End If
                                            ' This local enteredJobValue is separate from the shared JobValue that
                                            ' ClearPartInfo resets, so only the local value is set
                                            ' here. With a minimum job or order charge ticked,
                                            ' txtPrice is the whole job value. Otherwise the value
                                            ' is price times quantity, e.g. 0.45 x 200 = 90.00.
                                            Dim enteredJobValue As Single
                                            enteredJobValue = 0
                                            If chkMinJobCharge.Checked = True Or chkMinOrderCharge.Checked = True Then
                                                enteredJobValue = Val(txtPrice.Text)
                                            Else
                                                enteredJobValue = (Val(txtPrice.Text) * Val(txtOrderQty.Text))
                                            End If
                                            ' Warns only when the value is above zero, below
                                            ' txtMinCharge and MinOrder is 0. For example 90.00
                                            ' against a minimum of 100 prompts, while a value of 0
                                            ' (such as a call-off with no quantity) skips the
                                            ' prompt. The "0.00##" format shows two to four
                                            ' decimals.
                                            If enteredJobValue > 0 And enteredJobValue < Val(txtMinCharge.Text) And MinOrder = 0 Then
                                                If MsgBox("The job value is " & Format(enteredJobValue, "0.00##") & " and minimum charge is " & txtMinCharge.Text & "! Are you sure you want to book this job in at that value?", vbYesNo + vbQuestion, "Job Value") = vbNo Then
                                                    txtPrice.Focus()
                                                    btnBookIn.Enabled = True
                                                    Exit Sub
                                                End If
                                            End If
                                            ' The finish ID is looked up only if still zero, then
                                            ' tested again, so a finish typed without a list pick
                                            ' can still resolve.
                                            If FinishRecID = 0 Then GetFinishRecID()
                                            If FinishRecID = 0 Then
                                                MsgBox("The finish is not recognised!" & vbNewLine & "Select or create a finish.", vbExclamation, "Finish")
                                                txtFinish.Focus()
                                                btnBookIn.Enabled = True
                                                Exit Sub
                                            Else
                                                ' Unlike finish and specification, the department ID
                                                ' is not looked up here, so it must already have
                                                ' been set, e.g. by the part branch of
                                                ' lstRecList_Click.
                                                If DeptRecID = 0 Then
                                                    MsgBox("The department is not recognised!" & vbNewLine & "Select or create a department.", vbExclamation, "Department")
                                                    cboDept.Focus()
                                                    btnBookIn.Enabled = True
                                                    Exit Sub
                                                End If
                                                ' A specification is optional: blank or "[NONE]"
                                                ' skips both the lookup and the check.
                                                If SpecRecID = 0 And txtSpecification.Text <> "[NONE]" And txtSpecification.Text <> "" Then GetSpecRecID()
                                                If SpecRecID = 0 And txtSpecification.Text <> "[NONE]" And txtSpecification.Text <> "" Then
                                                    MsgBox("The specification is not recognised!" & vbNewLine & "Select or create a specification.", vbExclamation, "Specification")
                                                    txtSpecification.Focus()
                                                    btnBookIn.Enabled = True
                                                    Exit Sub
                                                Else
                                                    ' The button is disabled before saving so it cannot
                                                    ' start a second save. Prices are compared unless
                                                    ' NotComparePrices is nonzero, then part data is
                                                    ' updated before the job is added or edited.
                                                    btnBookIn.Enabled = False
                                                    If NotComparePrices = 0 Then ComparePrices()
                                                    UpdatePartData()
                                                    AddEditBookIn()

                                                    ' Treatments are written only when the save produced
                                                    ' a job ID and processes were edited;
                                                    ' LastOrThisJobRecID is pointed at this job so
                                                    ' GetJobTreatments reloads from it.
                                                    If JobRecID > 0 And ProcessesEdited = True Then
                                                        UpdateTreatments()
                                                        LastOrThisJobRecID = JobRecID
                                                        GetJobTreatments()
                                                    End If

                                                    ' After a save, the close, next-job, new-order,
                                                    ' print and batch buttons are opened, the job is
                                                    ' marked unprinted, MJC mode is locked, and the C of
                                                    ' C status and ProPos values are reset to 0.
                                                    btnCloseMJC.Enabled = True
                                                    btnNextJob.Enabled = True
                                                    btnNewOrder.Enabled = True
                                                    DisableBookIn()
                                                    If OrderConfirmation = 1 Then
                                                        btnOrderConfirmation.Enabled = True
                                                    End If
                                                    Printed = False
                                                    btnPrintJobSheet.Enabled = True
                                                    btnPrintMJC.Enabled = True
                                                    btnJobBatch.Enabled = True
                                                    chkMJCMode.Enabled = False
                                                    GetCustomerCofCStatus = 0
                                                    ProPos = 0
                                                    ' Polling is refreshed only when PollDatabase is 1.
                                                    If PollDatabase = 1 Then UpdatePolling()
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

#Region "Panel Rec List"

    ''' <summary>
    ''' The flag lets typing drive the lookup list, and SelectFromList routes a later list click to
    ''' this field.
    ''' </summary>
    Private Sub txtCustomer_GotFocus(sender As Object, e As EventArgs) Handles txtCustomer.GotFocus
        GetCustomerOn = True
        SelectFromList = "CUSTOMER"
    End Sub
    ''' <summary>
    ''' Enter takes the first list entry. With an empty list, setting SelectedIndex to 0 throws, and
    ''' the empty Catch leaves the text as typed.
    ''' </summary>
    Private Sub txtCustomer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCustomer.KeyPress
        Try
            If e.KeyChar = Chr(13) Then
                e.KeyChar = String.Empty
                lstRecList.SelectedIndex = 0
                txtCustomer.Text = lstRecList.Text
                ' Puts the caret at the end of the chosen name.
                txtCustomer.SelectionStart = Len(txtCustomer.Text)
                tmrPnlRecListInvisible.Enabled = True
                GetCustomerRecID()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Clearing the flag stops later programmatic text changes, such as the list click setting the
    ''' name, from re-querying the list.
    ''' </summary>
    Private Sub txtCustomer_LostFocus(sender As Object, e As EventArgs) Handles txtCustomer.LostFocus
        GetCustomerOn = False
        tmrPnlRecListInvisible.Enabled = True
        If Len(txtCustomer.Text) < 1 Then
            txtCustomer.BackColor = Color.LightYellow
        Else
            txtCustomer.BackColor = Color.White
        End If
    End Sub
    ''' <summary>
    ''' The panel is placed directly under the box at the same width before GetCustomers refills it.
    ''' </summary>
    Private Sub txtCustomer_TextChanged(sender As Object, e As EventArgs) Handles txtCustomer.TextChanged
        If Len(txtCustomer.Text) < 1 Then
            txtCustomer.BackColor = Color.LightYellow
        Else
            txtCustomer.BackColor = Color.White
        End If
        If GetCustomerOn = True Then
            pnlRecList.Width = txtCustomer.Width
            pnlRecList.Top = txtCustomer.Top + txtCustomer.Height
            pnlRecList.Left = txtCustomer.Left
            GetCustomers()
        End If
    End Sub
    ''' <summary>
    ''' Keeps the list filling the whole panel whenever the panel is resized.
    ''' </summary>
    Private Sub pnlRecList_Resize(sender As Object, e As EventArgs) Handles pnlRecList.Resize
        lstRecList.Height = pnlRecList.Height
        lstRecList.Width = pnlRecList.Width
    End Sub
    ''' <summary>
    ''' The timer fires once: it disables itself and hides the panel.
    ''' </summary>
    Private Sub tmrPnlRecListInvisible_Tick(sender As Object, e As EventArgs) Handles tmrPnlRecListInvisible.Tick
        tmrPnlRecListInvisible.Enabled = False
        pnlRecList.Visible = False
    End Sub
    ''' <summary>
    ''' A list pick resets EditMode and EditDate, then SelectFromList, set by whichever field last
    ''' had focus, decides what the pick fills.
    ''' </summary>
    Private Sub lstRecList_Click(sender As Object, e As EventArgs) Handles lstRecList.Click

        EditMode = False
        EditDate = False
        Select Case SelectFromList
            Case Is = "CUSTOMER"
                ' The part entry and its ID are cleared before the customer ID lookup.
                txtCustomer.Text = lstRecList.Text
                txtPart.Text = ""
                PartRecID = 0
                GetCustomerRecID()

            Case Is = "PART"
                ' Part details, attached documents and a deferred prompt timer run first. A part
                ' found by name loads its job profile or last job data and its price, while an
                ' unmatched name is marked pink. The finish, specification, department and price
                ' book lookups run last, after those fields may have been refilled.
                JobProfileID = 0
                txtPartQNotes.Text = ""
                lblAlert.Visible = False
                txtPart.Text = lstRecList.Text
                GetPartDetails()

                GetAttachedDocuments()

                tmrDoPartPrompts.Enabled = True
                If PartRecID = 0 And txtPart.Text <> "" Then
                    txtPart.BackColor = Color.LightPink
                Else
                    If UseJobProfileFirst Then GetJobProfile() Else GetPartLastJobData()
                    GetPartPrice()
                    tmrAlert.Enabled = True
                End If
                If MJCMode <> 1 Then
                    GetLastJobTreatments()
                End If
                GetFinishRecID()
                GetSpecRecID()
                GetDeptRecID()
                GetPriceBook()

            Case Is = "FINISH"
                ' A new finish clears the specification and its ID. Adding a specification is
                ' enabled only for a recognised finish, whose ID is kept in FinishRecIDForSpec.
                txtSpecification.Text = ""
                SpecRecID = 0
                txtFinish.Text = lstRecList.Text
                GetFinishRecID()
                If FinishRecID > 0 Then
                    btnAddSpecification.Enabled = True
                    FinishRecIDForSpec = FinishRecID
                Else
                    btnAddSpecification.Enabled = False
                    FinishRecIDForSpec = 0
                End If
                If FinishRecID = 0 And txtFinish.Text <> "" Then txtFinish.BackColor = Color.LightPink
                GetJobTreatments()
            Case Is = "SPECIFICATION"
                ' Picking a specification resolves its ID and then reloads the job treatments.
                txtSpecification.Text = lstRecList.Text
                GetSpecRecID()
                GetJobTreatments()
        End Select
    End Sub

#End Region

    Private Sub txtPart_GotFocus(sender As Object, e As EventArgs) Handles txtPart.GotFocus
        ' Set on focus so that typing drives the part list.
        GetPartOn = True
    End Sub
    Private Sub txtPart_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPart.KeyPress
        ' Enter takes the first entry only when the list has items; the new text then flows
        ' through txtPart_TextChanged.
        If e.KeyChar = Chr(13) And lstRecList.Items.Count > 0 Then
            e.KeyChar = String.Empty
            lstRecList.SelectedIndex = 0
            txtPart.Text = lstRecList.Text
        End If
    End Sub
    Private Sub txtPart_LostFocus(sender As Object, e As EventArgs) Handles txtPart.LostFocus
        GetPartOn = False
        tmrPnlRecListInvisible.Enabled = True
        ' SelectFromList is set as focus leaves the part box, so the click on the list that
        ' follows is routed to the part case.
        SelectFromList = "PART"
        If Len(txtPart.Text) < 1 Then
            txtPart.BackColor = Color.LightYellow
        Else
            txtPart.BackColor = Color.White
        End If
    End Sub
    Private Sub txtPart_TextChanged(sender As Object, e As EventArgs) Handles txtPart.TextChanged
        If Len(txtPart.Text) < 1 Then
            txtPart.BackColor = Color.LightYellow
        Else
            txtPart.BackColor = Color.White
        End If
        ' Every change clears the job history grid and the universal part label. When AddPartTo is
        ' "ORDERS", each keystroke also calls GetPartDetails.
        dgvJobHistory.DataSource = Nothing
        lblUniversalPart.Text = ""
        If AddPartTo = "ORDERS" Then GetPartDetails()

        If GetPartOn = True Then
            pnlRecList.Width = txtPart.Width
            pnlRecList.Top = txtPart.Top + txtPart.Height
            pnlRecList.Left = txtPart.Left
            GetParts()
        End If
    End Sub
    Private Sub txtFinish_GotFocus(sender As Object, e As EventArgs) Handles txtFinish.GotFocus
        ' Unlike customer and part, the finish places the panel when it gains focus; its
        ' TextChanged only refills the list.
        GetFinishOn = True
        pnlRecList.Width = txtFinish.Width
        pnlRecList.Top = txtFinish.Top + txtFinish.Height
        pnlRecList.Left = txtFinish.Left
    End Sub
    ''' <summary>
    ''' As with the part box, SelectFromList is set as focus leaves so the following list click
    ''' fills the finish.
    ''' </summary>
    Private Sub txtFinish_LostFocus(sender As Object, e As EventArgs) Handles txtFinish.LostFocus
        GetFinishOn = False
        tmrPnlRecListInvisible.Enabled = True
        SelectFromList = "FINISH"
        If Len(txtFinish.Text) < 1 Then
            txtFinish.BackColor = Color.LightYellow
        Else
            txtFinish.BackColor = Color.White
        End If
    End Sub
    Private Sub txtFinish_TextChanged(sender As Object, e As EventArgs) Handles txtFinish.TextChanged
        If Len(txtFinish.Text) < 1 Then
            txtFinish.BackColor = Color.LightYellow
        Else
            txtFinish.BackColor = Color.White
        End If
        If GetFinishOn Then
            GetFinish()
        End If
    End Sub
    Private Sub txtOrderQty_LostFocus(sender As Object, e As EventArgs) Handles txtOrderQty.LostFocus
        ' Yellow marks a missing quantity, and a call-off order counts as not missing.
        If Val(txtOrderQty.Text) <= 0 And Not chkCallOff.Checked Then
            txtOrderQty.BackColor = Color.LightYellow
        Else
            txtOrderQty.BackColor = Color.White

        End If
    End Sub
    Private Sub txtOrderQty_TextChanged(sender As Object, e As EventArgs) Handles txtOrderQty.TextChanged
        If Val(txtOrderQty.Text) <= 0 And Not chkCallOff.Checked Then
            txtOrderQty.BackColor = Color.LightYellow
        Else
            txtOrderQty.BackColor = Color.White

        End If
        ' The job value is recalculated on every edit to the quantity.
        CalculateJobValue()

    End Sub
    Private Sub txtOrderNo_LostFocus(sender As Object, e As EventArgs) Handles txtOrderNo.LostFocus
        ' Yellow marks a blank order number on leaving the box as well as while typing.
        If Len(txtOrderNo.Text) < 1 Then
            txtOrderNo.BackColor = Color.LightYellow
        Else
            txtOrderNo.BackColor = Color.White

        End If
    End Sub
    Private Sub txtOrderNo_TextChanged(sender As Object, e As EventArgs) Handles txtOrderNo.TextChanged
        If Len(txtOrderNo.Text) < 1 Then
            txtOrderNo.BackColor = Color.LightYellow
        Else
            txtOrderNo.BackColor = Color.White

        End If
    End Sub
    Private Sub chkCallOff_CheckedChanged(sender As Object, e As EventArgs) Handles chkCallOff.CheckedChanged
        ' The quantity colour rule depends on the call-off box, so it is applied again whenever
        ' the box changes.
        If Val(txtOrderQty.Text) <= 0 And Not chkCallOff.Checked Then
            txtOrderQty.BackColor = Color.LightYellow
        Else
            txtOrderQty.BackColor = Color.White

        End If
    End Sub

    Private Sub txtPrice_LostFocus(sender As Object, e As EventArgs) Handles txtPrice.LostFocus
        ' Normalises the price on leaving: "1.5" becomes "1.50" and non-numeric text becomes
        ' "0.00".
        txtPrice.Text = Format(Val(txtPrice.Text), "0.00##")
    End Sub
    Private Sub btnAddCustomer_Click(sender As Object, e As EventArgs) Handles btnAddCustomer.Click
        ' The check runs only when Login is set, and access is denied only when the characters at
        ' positions 9 and 23 of LoginAuth are both "0".
        If Login Then
            If Mid(LoginAuth, 9, 1) = "0" And Mid(LoginAuth, 23, 1) = "0" Then
                MsgBox("You do not have permission to view, add or edit customers!" & vbNewLine & "Contact your system administrator.", vbCritical, "Access Denied")
                Exit Sub
            End If
        End If
        ' These values are set before frmCompany opens. If showing it throws, the default instance
        ' is closed, disposed and shown again.
        DlbClkCustomer = 0
        CoyType = "CUSTOMER"
        AddCompanyTo = "ORDERS"
        Try
            frmCompany.ShowDialog()
        Catch ex As Exception
            frmCompany.Close()
            frmCompany.Dispose()
            frmCompany.ShowDialog()
        End Try

    End Sub
    Private Sub btnAddPart_Click(sender As Object, e As EventArgs) Handles btnAddPart.Click
        ' The customer ID is refreshed first so the CoyRecID test below reflects the current text.
        ' Part access is denied only when the characters at positions 11 and 24 of LoginAuth are
        ' both "0".
        GetCustomerRecID()
        DlbClkPart = 0
        If Login Then
            If Mid(LoginAuth, 11, 1) = "0" And Mid(LoginAuth, 24, 1) = "0" Then
                MsgBox("You do not have permission to view, add or edit parts!" & vbNewLine & "Contact your system administrator.", vbCritical, "Access Denied")
                Exit Sub
            End If
        End If
        If CoyRecID = 0 Then
            MsgBox("Add or select a customer before adding a new part", vbExclamation, "Add New Part")
            Exit Sub
        End If
        AddPartTo = "ORDERS"
        ' Existing part details are cleared only when a part is entered, which also asks whether
        ' to keep its profile.
        If txtPart.Text <> "" Then
            ClearPartInfo()

        End If

        Try
            frmParts.ShowDialog()
            ' When the dialog reports a cloned part, finish and spec lookups are enabled and
            ' resolved, and profile or last job data is loaded; ClonedPart is then reset so the
            ' next dialog starts clean.
            If ClonedPart Then
                GetFinishOn = True
                GetSpecOn = True
                GetFinishRecID()
                GetSpecRecID()
                If UseJobProfileFirst Then GetJobProfile() Else GetPartLastJobData()
            End If
            ClonedPart = False

        Catch ex As Exception
            frmParts.Close()
            frmParts.Dispose()
            frmParts.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the part-related fields, flags, prices, counters and memo to their defaults before a
    ''' new part is added. txtPrice is kept when MinOrder is nonzero. The user is then asked whether
    ''' to keep the profile or last processing detail; No also clears the details and part
    ''' information tabs and the batch, serial, release and text fields. txtPart is cleared last
    ''' because the prompt names the current part.
    ''' </summary>
    Private Sub ClearPartInfo()
        dgvJobHistory.DataSource = Nothing
        lblRiskValue.Text = "0 - Risk not evaluated"
        lblRiskValue.ForeColor = Color.Black
        AttJobDoc = False
        chkPriceReviewed.Checked = False
        chkOnHold.Checked = False
        PartRecID = 0
        PartID = 0
        Q2O = 0
        txtPartQNotes.Text = ""
        lblAlert.Visible = False
        cboJigging.Text = ""
        txtJigging.Text = ""
        txtJigQty.Text = "0"
        txtJigLoad.Text = "0"
        txtLoadTime.Text = "0"
        lblProcessingSummary.Text = "Processing Summary"
        cboSubstrate.Text = ""
        txtJobValue.Text = "0.00"
        txtProcessedVal.Text = "0.00"
        JobValue = 0
        txtOrderQty.Text = ""
        If MinOrder = 0 Then txtPrice.Text = "0.00"
        txtOriginalPrice.Text = "0.00"
        txtPartInfoPrice.Text = "0.00"
        txtLastPriceReview.Text = ""
        lblPriceReviewDaysAgo.Text = "(0 days ago)"
        lblProcessedDaysAgo.Text = "(0 days ago)"
        DaysSinceLastPriceChange = 0
        DaysSinceLastProcessed = 0
        OriginalPartPrice = 0
        OriginalPricePer = 1
        txtPricePer.Text = "1"
        picPartPhoto.Image = Nothing
        txtPhotoFile.Text = ""
        dgvAttachedDocuments.DataSource = Nothing
        OriginalPartPrice = 0
        OriginalPricePer = 1
        LastJobPartPrice = 0
        LastPricePer = 1
        FAI = 0
        chkFAI.Checked = False
        chkJCI.Checked = False
        txtRemainingQty.Text = "0"
        LastOrThisJobRecID = 0
        txtProcessedQty.Text = "0"
        txtProcessQty.Text = txtProcessedQty.Text
        chkFOC.Checked = False
        lblReviewPrice.Visible = False
        txtIss.Text = "1"
        btnPrintJobSheet.Enabled = False
        JobSubCon = 0
        lblSubCon.Visible = False
        txtPIss.Text = ""
        txtPartIss.Text = ""
        PPIss = ""
        PJIss = ""
        pnlMemo.Visible = False
        MemoId = 0
        txtMemo.Text = ""
        lblM.ForeColor = Color.Gray
        lblM.BackColor = Color.White
        lblMemo.Text = "Memo"
        PostIt = 0
        VSA = 0
        ISA = 0
        SAlm = 0
        FAlm = 0
        MAlm = 0
        SAdm = 0
        FAdm = 0
        MAdm = 0
        JAlm = 0
        JAdm = 0
        DAlm = 0
        DAdm = 0
        RAlm = 0
        RAdm = 0
        TAlm = 0
        TAdm = 0
        WAlm = 0
        WAdm = 0
        Cost = 0
        SubCost = 0
        CostNote = ""
        SubNote = ""
        lblPart.Text = "Part"
        lblPart.ForeColor = Color.Black
        ' Removes only the underline and keeps the font's other style bits.
        lblPart.Font = New Font(lblPart.Font, lblPart.Font.Style And Not FontStyle.Underline)

        txtPlan.Text = ""
        txtPhotoFile.Text = ""
        txtAltPhoto.Text = ""
        txtPic2Img.Text = ""
        txtPic3Img.Text = ""
        txtImgPack.Text = ""

        If MsgBox("Do you want to keep the part profile or last processing detail as for " & txtPart.Text & "?", vbQuestion + vbYesNo, "New Part") = vbNo Then
            ClearTextBox(tabDetails)
            ClearTextBox(tabPartInformation)
            txtBatchNo.Text = ""
            txtSerialNo.Text = ""
            txtReleaseNo.Text = ""
            txtText1.Text = ""
            txtText2.Text = ""
            txtText3.Text = ""
            txtText4.Text = ""
            txtText5.Text = ""
            txtText6.Text = ""

        End If

        txtPart.Text = ""

    End Sub
    Private Sub btnOpenPhoto_Click(sender As Object, e As EventArgs) Handles btnOpenPhoto.Click
        lblNoPicture.Visible = False

        ' The browser opens in PicturePath and shows only image files.
        filPartPhoto.Filter = "Photos|*.jpg;*.bmp;*.gif;*.png"
        filPartPhoto.InitialDirectory = PicturePath
        If filPartPhoto.ShowDialog() = DialogResult.OK AndAlso filPartPhoto.FileName <> "" Then
            ' InStr returns the match position, so any nonzero result, with PicturePath anywhere
            ' in the chosen path, is accepted.
            If InStr(filPartPhoto.FileName, PicturePath) Then
            Else
                MsgBox("The part photo file path must include '" & PicturePath & "'", vbExclamation, "Part Photo File")
                Exit Sub
            End If

            txtPhotoFile.Text = filPartPhoto.FileName
            ' A file name containing an apostrophe is rejected and the photo field is emptied
            ' again.
            If InStr(txtPhotoFile.Text, "'") Then
                MsgBox("This file name contains a charactor (') that is not compatible with the database system." & vbNewLine & "Either rename the file or select another file", vbExclamation, "Photo File")
                txtPhotoFile.Text = ""
                Exit Sub
            End If
            ' Image.FromFile keeps its file open for the image's lifetime, so the old image is
            ' disposed only after the new one is shown, which releases its file.
            Dim OldPhoto As Image = picPartPhoto.Image
            picPartPhoto.Image = Image.FromFile(txtPhotoFile.Text)
            If OldPhoto IsNot Nothing Then OldPhoto.Dispose()
        End If
    End Sub

End Class
