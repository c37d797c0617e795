Partial Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTypeJobNo.Name = "lblTypeJobNo"
        Me.lblTypeJobNo.Size = New System.Drawing.Size(38, 13)
        Me.lblTypeJobNo.TabIndex = 0
        Me.lblTypeJobNo.Text = "Job No"
        '
        'txtGetJob
        '
        Me.txtGetJob.Location = New System.Drawing.Point(46, 4)
        Me.txtGetJob.Name = "txtGetJob"
        Me.txtGetJob.Size = New System.Drawing.Size(90, 20)
        Me.txtGetJob.TabIndex = 1
        '
        'btnBookOutMode
        '
        Me.btnBookOutMode.Enabled = False
        Me.btnBookOutMode.Location = New System.Drawing.Point(219, 3)
        Me.btnBookOutMode.Name = "btnBookOutMode"
        Me.btnBookOutMode.Size = New System.Drawing.Size(100, 28)
        Me.btnBookOutMode.TabIndex = 3
        Me.btnBookOutMode.Text = "Book Out"
        Me.btnBookOutMode.UseVisualStyleBackColor = True
        '
        'btnGetJobNo
        '
        Me.btnGetJobNo.Location = New System.Drawing.Point(140, 3)
        Me.btnGetJobNo.Name = "btnGetJobNo"
        Me.btnGetJobNo.Size = New System.Drawing.Size(75, 28)
        Me.btnGetJobNo.TabIndex = 2
        Me.btnGetJobNo.Text = "Open Job"
        Me.btnGetJobNo.UseVisualStyleBackColor = True
        '
        'lblOrderRef
        '
        Me.lblOrderRef.AutoSize = True
        Me.lblOrderRef.Location = New System.Drawing.Point(706, 7)
        Me.lblOrderRef.Name = "lblOrderRef"
        Me.lblOrderRef.Size = New System.Drawing.Size(24, 13)
        Me.lblOrderRef.TabIndex = 85
        Me.lblOrderRef.Text = "Ref"
        '
        'txtOrderRef
        '
        Me.txtOrderRef.Location = New System.Drawing.Point(733, 4)
        Me.txtOrderRef.Name = "txtOrderRef"
        Me.txtOrderRef.Size = New System.Drawing.Size(160, 20)
        Me.txtOrderRef.TabIndex = 14
        '
        'btnPrintBatchCard
        '
        Me.btnPrintBatchCard.Location = New System.Drawing.Point(549, 506)
        Me.btnPrintBatchCard.Name = "btnPrintBatchCard"
        Me.btnPrintBatchCard.Size = New System.Drawing.Size(75, 26)
        Me.btnPrintBatchCard.TabIndex = 70
        Me.btnPrintBatchCard.Text = "Batch Card"
        Me.btnPrintBatchCard.UseVisualStyleBackColor = True
        Me.btnPrintBatchCard.Visible = False
        '
        'lblPages
        '
        Me.lblPages.AutoSize = True
        Me.lblPages.Location = New System.Drawing.Point(160, 479)
        Me.lblPages.Name = "lblPages"
        Me.lblPages.Size = New System.Drawing.Size(0, 13)
        Me.lblPages.TabIndex = 77
        Me.lblPages.Text = ""
        '
        'cboFormat
        '
        Me.cboFormat.FormattingEnabled = True
        Me.cboFormat.Location = New System.Drawing.Point(5, 475)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(150, 21)
        Me.cboFormat.TabIndex = 76
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(245, 477)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(89, 17)
        Me.chkPrintPreview.TabIndex = 74
        Me.chkPrintPreview.Text = "Print preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'btnPrintMJC
        '
        Me.btnPrintMJC.Enabled = False
        Me.btnPrintMJC.Location = New System.Drawing.Point(627, 534)
        Me.btnPrintMJC.Name = "btnPrintMJC"
        Me.btnPrintMJC.Size = New System.Drawing.Size(70, 45)
        Me.btnPrintMJC.TabIndex = 71
        Me.btnPrintMJC.Text = "MJC Card"
        Me.btnPrintMJC.UseVisualStyleBackColor = True
        Me.btnPrintMJC.Visible = False
        '
        'tabQtys
        '
        Me.tabQtys.Controls.Add(Me.tabQtyPrice)
        Me.tabQtys.Controls.Add(Me.tabBatches)
        Me.tabQtys.Controls.Add(Me.tabSubCon)
        Me.tabQtys.Location = New System.Drawing.Point(3, 162)
        Me.tabQtys.Name = "tabQtys"
        Me.tabQtys.SelectedIndex = 0
        Me.tabQtys.Size = New System.Drawing.Size(692, 305)
        Me.tabQtys.TabIndex = 8
        '
        'tabQtyPrice
        '
        Me.tabQtyPrice.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabQtyPrice.Controls.Add(Me.pnlQtyPrice)
        Me.tabQtyPrice.Location = New System.Drawing.Point(4, 22)
        Me.tabQtyPrice.Name = "tabQtyPrice"
        Me.tabQtyPrice.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQtyPrice.Size = New System.Drawing.Size(684, 279)
        Me.tabQtyPrice.TabIndex = 0
        Me.tabQtyPrice.Text = "Quantity / Price"
        '
        'pnlQtyPrice
        '
        Me.pnlQtyPrice.Controls.Add(Me.pnlAccountsPassword)
        Me.pnlQtyPrice.Controls.Add(Me.txtAccType)
        Me.pnlQtyPrice.Controls.Add(Me.pnlPrice)
        Me.pnlQtyPrice.Controls.Add(Me.txtProcessedQty)
        Me.pnlQtyPrice.Controls.Add(Me.lblOnStop)
        Me.pnlQtyPrice.Controls.Add(Me.lblProcessedQty)
        Me.pnlQtyPrice.Controls.Add(Me.chkMinOrderCharge)
        Me.pnlQtyPrice.Controls.Add(Me.chkInvoiceFOC)
        Me.pnlQtyPrice.Controls.Add(Me.cboUnits)
        Me.pnlQtyPrice.Controls.Add(Me.lblOrderQty)
        Me.pnlQtyPrice.Controls.Add(Me.txtOrderQty)
        Me.pnlQtyPrice.Controls.Add(Me.lblUnits)
        Me.pnlQtyPrice.Controls.Add(Me.txtTextQty)
        Me.pnlQtyPrice.Controls.Add(Me.lblTextQty)
        Me.pnlQtyPrice.Location = New System.Drawing.Point(3, 3)
        Me.pnlQtyPrice.Name = "pnlQtyPrice"
        Me.pnlQtyPrice.Size = New System.Drawing.Size(678, 273)
        Me.pnlQtyPrice.TabIndex = 0
        '
        'pnlAccountsPassword
        '
        Me.pnlAccountsPassword.BackColor = System.Drawing.Color.DarkGray
        Me.pnlAccountsPassword.Controls.Add(Me.btnCancelAPW)
        Me.pnlAccountsPassword.Controls.Add(Me.btnAccPWOK)
        Me.pnlAccountsPassword.Controls.Add(Me.txtAccountsPassword)
        Me.pnlAccountsPassword.Controls.Add(Me.lblAccountsPassword)
        Me.pnlAccountsPassword.Location = New System.Drawing.Point(5, 200)
        Me.pnlAccountsPassword.Name = "pnlAccountsPassword"
        Me.pnlAccountsPassword.Size = New System.Drawing.Size(395, 32)
        Me.pnlAccountsPassword.TabIndex = 7
        Me.pnlAccountsPassword.Visible = False
        '
        'btnCancelAPW
        '
        Me.btnCancelAPW.Location = New System.Drawing.Point(312, 4)
        Me.btnCancelAPW.Name = "btnCancelAPW"
        Me.btnCancelAPW.Size = New System.Drawing.Size(75, 24)
        Me.btnCancelAPW.TabIndex = 3
        Me.btnCancelAPW.Text = "Cancel"
        Me.btnCancelAPW.UseVisualStyleBackColor = True
        '
        'btnAccPWOK
        '
        Me.btnAccPWOK.Location = New System.Drawing.Point(232, 4)
        Me.btnAccPWOK.Name = "btnAccPWOK"
        Me.btnAccPWOK.Size = New System.Drawing.Size(75, 24)
        Me.btnAccPWOK.TabIndex = 2
        Me.btnAccPWOK.Text = "OK"
        Me.btnAccPWOK.UseVisualStyleBackColor = True
        '
        'txtAccountsPassword
        '
        Me.txtAccountsPassword.Location = New System.Drawing.Point(105, 6)
        Me.txtAccountsPassword.Name = "txtAccountsPassword"
        Me.txtAccountsPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAccountsPassword.Size = New System.Drawing.Size(120, 20)
        Me.txtAccountsPassword.TabIndex = 1
        '
        'lblAccountsPassword
        '
        Me.lblAccountsPassword.AutoSize = True
        Me.lblAccountsPassword.Location = New System.Drawing.Point(5, 9)
        Me.lblAccountsPassword.Name = "lblAccountsPassword"
        Me.lblAccountsPassword.Size = New System.Drawing.Size(95, 13)
        Me.lblAccountsPassword.TabIndex = 0
        Me.lblAccountsPassword.Text = "Accounts password"
        '
        'txtAccType
        '
        Me.txtAccType.Location = New System.Drawing.Point(605, 8)
        Me.txtAccType.Name = "txtAccType"
        Me.txtAccType.ReadOnly = True
        Me.txtAccType.Size = New System.Drawing.Size(68, 20)
        Me.txtAccType.TabIndex = 8
        Me.ttpToolTip.SetToolTip(Me.txtAccType, "Account type")
        '
        'pnlPrice
        '
        Me.pnlPrice.Controls.Add(Me.lblPercent)
        Me.pnlPrice.Controls.Add(Me.lblPremium)
        Me.pnlPrice.Controls.Add(Me.lblProcessedVal)
        Me.pnlPrice.Controls.Add(Me.txtProcessedVal)
        Me.pnlPrice.Controls.Add(Me.lblReviewPrice)
        Me.pnlPrice.Controls.Add(Me.txtAOGPrice)
        Me.pnlPrice.Controls.Add(Me.lblFOC)
        Me.pnlPrice.Controls.Add(Me.lblQuotation)
        Me.pnlPrice.Controls.Add(Me.lblOPP)
        Me.pnlPrice.Controls.Add(Me.txtOriginalPrice)
        Me.pnlPrice.Controls.Add(Me.lblAvailable)
        Me.pnlPrice.Controls.Add(Me.txtAvailable)
        Me.pnlPrice.Controls.Add(Me.lblBalance)
        Me.pnlPrice.Controls.Add(Me.txtBalance)
        Me.pnlPrice.Controls.Add(Me.lblCreditLimit)
        Me.pnlPrice.Controls.Add(Me.txtCreditLimit)
        Me.pnlPrice.Controls.Add(Me.lblOrderValue)
        Me.pnlPrice.Controls.Add(Me.lblJobValue)
        Me.pnlPrice.Controls.Add(Me.txtMinCharge)
        Me.pnlPrice.Controls.Add(Me.lblPrice)
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.txtPricePer)
        Me.pnlPrice.Controls.Add(Me.lblPricePer)
        Me.pnlPrice.Controls.Add(Me.txtOrderValue)
        Me.pnlPrice.Controls.Add(Me.txtJobValue)
        Me.pnlPrice.Controls.Add(Me.chkMinJobCharge)
        Me.pnlPrice.Controls.Add(Me.chkCallOff)
        Me.pnlPrice.Controls.Add(Me.chkFOC)
        Me.pnlPrice.Location = New System.Drawing.Point(0, 34)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(678, 132)
        Me.pnlPrice.TabIndex = 4
        '
        'lblPercent
        '
        Me.lblPercent.AutoSize = True
        Me.lblPercent.Location = New System.Drawing.Point(153, 61)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(30, 13)
        Me.lblPercent.TabIndex = 24
        Me.lblPercent.Text = "+0 %"
        Me.lblPercent.Visible = False
        '
        'lblPremium
        '
        Me.lblPremium.AutoSize = True
        Me.lblPremium.Location = New System.Drawing.Point(5, 61)
        Me.lblPremium.Name = "lblPremium"
        Me.lblPremium.Size = New System.Drawing.Size(47, 13)
        Me.lblPremium.TabIndex = 23
        Me.lblPremium.Text = "Premium"
        Me.lblPremium.Visible = False
        '
        'lblProcessedVal
        '
        Me.lblProcessedVal.AutoSize = True
        Me.lblProcessedVal.Location = New System.Drawing.Point(185, 35)
        Me.lblProcessedVal.Name = "lblProcessedVal"
        Me.lblProcessedVal.Size = New System.Drawing.Size(84, 13)
        Me.lblProcessedVal.TabIndex = 25
        Me.lblProcessedVal.Text = "Processed value"
        '
        'txtProcessedVal
        '
        Me.txtProcessedVal.Location = New System.Drawing.Point(270, 32)
        Me.txtProcessedVal.Name = "txtProcessedVal"
        Me.txtProcessedVal.ReadOnly = True
        Me.txtProcessedVal.Size = New System.Drawing.Size(80, 20)
        Me.txtProcessedVal.TabIndex = 6
        '
        'lblReviewPrice
        '
        Me.lblReviewPrice.AutoSize = True
        Me.lblReviewPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReviewPrice.ForeColor = System.Drawing.Color.Red
        Me.lblReviewPrice.Location = New System.Drawing.Point(365, 115)
        Me.lblReviewPrice.Name = "lblReviewPrice"
        Me.lblReviewPrice.Size = New System.Drawing.Size(92, 13)
        Me.lblReviewPrice.TabIndex = 26
        Me.lblReviewPrice.Text = "REVIEW PRICE"
        Me.lblReviewPrice.Visible = False
        '
        'txtAOGPrice
        '
        Me.txtAOGPrice.Location = New System.Drawing.Point(90, 58)
        Me.txtAOGPrice.Name = "txtAOGPrice"
        Me.txtAOGPrice.ReadOnly = True
        Me.txtAOGPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtAOGPrice.TabIndex = 27
        Me.txtAOGPrice.Visible = False
        '
        'lblFOC
        '
        Me.lblFOC.BackColor = System.Drawing.Color.Yellow
        Me.lblFOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFOC.ForeColor = System.Drawing.Color.Red
        Me.lblFOC.Location = New System.Drawing.Point(365, 58)
        Me.lblFOC.Name = "lblFOC"
        Me.lblFOC.Size = New System.Drawing.Size(165, 20)
        Me.lblFOC.TabIndex = 28
        Me.lblFOC.Text = "FREE OF CHARGE"
        Me.lblFOC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFOC.Visible = False
        '
        'lblQuotation
        '
        Me.lblQuotation.AutoSize = True
        Me.lblQuotation.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblQuotation.Location = New System.Drawing.Point(5, 115)
        Me.lblQuotation.Name = "lblQuotation"
        Me.lblQuotation.Size = New System.Drawing.Size(0, 13)
        Me.lblQuotation.TabIndex = 29
        Me.lblQuotation.Text = ""
        '
        'lblOPP
        '
        Me.lblOPP.AutoSize = True
        Me.lblOPP.Location = New System.Drawing.Point(5, 35)
        Me.lblOPP.Name = "lblOPP"
        Me.lblOPP.Size = New System.Drawing.Size(54, 13)
        Me.lblOPP.TabIndex = 30
        Me.lblOPP.Text = "Part price"
        '
        'txtOriginalPrice
        '
        Me.txtOriginalPrice.Location = New System.Drawing.Point(90, 32)
        Me.txtOriginalPrice.Name = "txtOriginalPrice"
        Me.txtOriginalPrice.ReadOnly = True
        Me.txtOriginalPrice.Size = New System.Drawing.Size(80, 20)
        Me.txtOriginalPrice.TabIndex = 5
        '
        'lblAvailable
        '
        Me.lblAvailable.AutoSize = True
        Me.lblAvailable.Location = New System.Drawing.Point(365, 87)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(50, 13)
        Me.lblAvailable.TabIndex = 31
        Me.lblAvailable.Text = "Available"
        '
        'txtAvailable
        '
        Me.txtAvailable.Location = New System.Drawing.Point(450, 84)
        Me.txtAvailable.Name = "txtAvailable"
        Me.txtAvailable.ReadOnly = True
        Me.txtAvailable.Size = New System.Drawing.Size(80, 20)
        Me.txtAvailable.TabIndex = 12
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(185, 87)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(46, 13)
        Me.lblBalance.TabIndex = 32
        Me.lblBalance.Text = "Balance"
        '
        'txtBalance
        '
        Me.txtBalance.Location = New System.Drawing.Point(270, 84)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(80, 20)
        Me.txtBalance.TabIndex = 11
        '
        'lblCreditLimit
        '
        Me.lblCreditLimit.AutoSize = True
        Me.lblCreditLimit.Location = New System.Drawing.Point(5, 87)
        Me.lblCreditLimit.Name = "lblCreditLimit"
        Me.lblCreditLimit.Size = New System.Drawing.Size(58, 13)
        Me.lblCreditLimit.TabIndex = 33
        Me.lblCreditLimit.Text = "Credit limit"
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.Location = New System.Drawing.Point(90, 84)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.ReadOnly = True
        Me.txtCreditLimit.Size = New System.Drawing.Size(80, 20)
        Me.txtCreditLimit.TabIndex = 10
        '
        'lblOrderValue
        '
        Me.lblOrderValue.AutoSize = True
        Me.lblOrderValue.Location = New System.Drawing.Point(365, 35)
        Me.lblOrderValue.Name = "lblOrderValue"
        Me.lblOrderValue.Size = New System.Drawing.Size(62, 13)
        Me.lblOrderValue.TabIndex = 34
        Me.lblOrderValue.Text = "Order value"
        '
        'lblJobValue
        '
        Me.lblJobValue.AutoSize = True
        Me.lblJobValue.Location = New System.Drawing.Point(365, 9)
        Me.lblJobValue.Name = "lblJobValue"
        Me.lblJobValue.Size = New System.Drawing.Size(53, 13)
        Me.lblJobValue.TabIndex = 35
        Me.lblJobValue.Text = "Job value"
        '
        'txtMinCharge
        '
        Me.txtMinCharge.Location = New System.Drawing.Point(270, 58)
        Me.txtMinCharge.Name = "txtMinCharge"
        Me.txtMinCharge.ReadOnly = True
        Me.txtMinCharge.Size = New System.Drawing.Size(80, 20)
        Me.txtMinCharge.TabIndex = 9
        Me.ttpToolTip.SetToolTip(Me.txtMinCharge, "Minimum order charge")
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(5, 9)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPrice.TabIndex = 36
        Me.lblPrice.Text = "Price"
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(90, 6)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(80, 20)
        Me.txtPrice.TabIndex = 0
        '
        'txtPricePer
        '
        Me.txtPricePer.Location = New System.Drawing.Point(270, 6)
        Me.txtPricePer.Name = "txtPricePer"
        Me.txtPricePer.Size = New System.Drawing.Size(80, 20)
        Me.txtPricePer.TabIndex = 1
        Me.txtPricePer.Text = "1"
        '
        'lblPricePer
        '
        Me.lblPricePer.AutoSize = True
        Me.lblPricePer.Location = New System.Drawing.Point(185, 9)
        Me.lblPricePer.Name = "lblPricePer"
        Me.lblPricePer.Size = New System.Drawing.Size(23, 13)
        Me.lblPricePer.TabIndex = 37
        Me.lblPricePer.Text = "Per"
        '
        'txtOrderValue
        '
        Me.txtOrderValue.Enabled = False
        Me.txtOrderValue.Location = New System.Drawing.Point(450, 32)
        Me.txtOrderValue.Name = "txtOrderValue"
        Me.txtOrderValue.Size = New System.Drawing.Size(80, 20)
        Me.txtOrderValue.TabIndex = 7
        '
        'txtJobValue
        '
        Me.txtJobValue.Location = New System.Drawing.Point(450, 6)
        Me.txtJobValue.Name = "txtJobValue"
        Me.txtJobValue.ReadOnly = True
        Me.txtJobValue.Size = New System.Drawing.Size(80, 20)
        Me.txtJobValue.TabIndex = 4
        '
        'chkMinJobCharge
        '
        Me.chkMinJobCharge.AutoSize = True
        Me.chkMinJobCharge.Location = New System.Drawing.Point(545, 7)
        Me.chkMinJobCharge.Name = "chkMinJobCharge"
        Me.chkMinJobCharge.Size = New System.Drawing.Size(99, 17)
        Me.chkMinJobCharge.TabIndex = 2
        Me.chkMinJobCharge.Text = "Min. job charge"
        Me.chkMinJobCharge.UseVisualStyleBackColor = True
        '
        'chkCallOff
        '
        Me.chkCallOff.AutoSize = True
        Me.chkCallOff.Location = New System.Drawing.Point(545, 59)
        Me.chkCallOff.Name = "chkCallOff"
        Me.chkCallOff.Size = New System.Drawing.Size(62, 17)
        Me.chkCallOff.TabIndex = 13
        Me.chkCallOff.Text = "Call off"
        Me.chkCallOff.UseVisualStyleBackColor = True
        '
        'chkFOC
        '
        Me.chkFOC.AutoSize = True
        Me.chkFOC.Location = New System.Drawing.Point(545, 33)
        Me.chkFOC.Name = "chkFOC"
        Me.chkFOC.Size = New System.Drawing.Size(46, 17)
        Me.chkFOC.TabIndex = 3
        Me.chkFOC.Text = "FOC"
        Me.chkFOC.UseVisualStyleBackColor = True
        '
        'txtProcessedQty
        '
        Me.txtProcessedQty.Location = New System.Drawing.Point(500, 8)
        Me.txtProcessedQty.Name = "txtProcessedQty"
        Me.txtProcessedQty.ReadOnly = True
        Me.txtProcessedQty.Size = New System.Drawing.Size(70, 20)
        Me.txtProcessedQty.TabIndex = 3
        '
        'lblOnStop
        '
        Me.lblOnStop.AutoSize = True
        Me.lblOnStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnStop.ForeColor = System.Drawing.Color.Red
        Me.lblOnStop.Location = New System.Drawing.Point(260, 173)
        Me.lblOnStop.Name = "lblOnStop"
        Me.lblOnStop.Size = New System.Drawing.Size(126, 13)
        Me.lblOnStop.TabIndex = 10
        Me.lblOnStop.Text = "CUSTOMER ON STOP"
        Me.lblOnStop.Visible = False
        '
        'lblProcessedQty
        '
        Me.lblProcessedQty.AutoSize = True
        Me.lblProcessedQty.Location = New System.Drawing.Point(441, 11)
        Me.lblProcessedQty.Name = "lblProcessedQty"
        Me.lblProcessedQty.Size = New System.Drawing.Size(54, 13)
        Me.lblProcessedQty.TabIndex = 11
        Me.lblProcessedQty.Text = "Processed"
        '
        'chkMinOrderCharge
        '
        Me.chkMinOrderCharge.AutoSize = True
        Me.chkMinOrderCharge.Location = New System.Drawing.Point(5, 172)
        Me.chkMinOrderCharge.Name = "chkMinOrderCharge"
        Me.chkMinOrderCharge.Size = New System.Drawing.Size(109, 17)
        Me.chkMinOrderCharge.TabIndex = 5
        Me.chkMinOrderCharge.Text = "Min. order charge"
        Me.chkMinOrderCharge.UseVisualStyleBackColor = True
        '
        'chkInvoiceFOC
        '
        Me.chkInvoiceFOC.AutoSize = True
        Me.chkInvoiceFOC.Enabled = False
        Me.chkInvoiceFOC.Location = New System.Drawing.Point(135, 172)
        Me.chkInvoiceFOC.Name = "chkInvoiceFOC"
        Me.chkInvoiceFOC.Size = New System.Drawing.Size(97, 17)
        Me.chkInvoiceFOC.TabIndex = 6
        Me.chkInvoiceFOC.Text = "FOC on invoice"
        Me.chkInvoiceFOC.UseVisualStyleBackColor = True
        '
        'cboUnits
        '
        Me.cboUnits.FormattingEnabled = True
        Me.cboUnits.Location = New System.Drawing.Point(333, 7)
        Me.cboUnits.Name = "cboUnits"
        Me.cboUnits.Size = New System.Drawing.Size(100, 21)
        Me.cboUnits.TabIndex = 2
        '
        'lblOrderQty
        '
        Me.lblOrderQty.AutoSize = True
        Me.lblOrderQty.Location = New System.Drawing.Point(5, 11)
        Me.lblOrderQty.Name = "lblOrderQty"
        Me.lblOrderQty.Size = New System.Drawing.Size(50, 13)
        Me.lblOrderQty.TabIndex = 12
        Me.lblOrderQty.Text = "Order qty"
        '
        'txtOrderQty
        '
        Me.txtOrderQty.Location = New System.Drawing.Point(62, 8)
        Me.txtOrderQty.Name = "txtOrderQty"
        Me.txtOrderQty.Size = New System.Drawing.Size(80, 20)
        Me.txtOrderQty.TabIndex = 0
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(298, 11)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(31, 13)
        Me.lblUnits.TabIndex = 13
        Me.lblUnits.Text = "Units"
        '
        'txtTextQty
        '
        Me.txtTextQty.Location = New System.Drawing.Point(200, 8)
        Me.txtTextQty.Name = "txtTextQty"
        Me.txtTextQty.Size = New System.Drawing.Size(90, 20)
        Me.txtTextQty.TabIndex = 1
        '
        'lblTextQty
        '
        Me.lblTextQty.AutoSize = True
        Me.lblTextQty.Location = New System.Drawing.Point(150, 11)
        Me.lblTextQty.Name = "lblTextQty"
        Me.lblTextQty.Size = New System.Drawing.Size(45, 13)
        Me.lblTextQty.TabIndex = 14
        Me.lblTextQty.Text = "Text qty"
        '
        'tabBatches
        '
        Me.tabBatches.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabBatches.Controls.Add(Me.pnlBookedOutInfo)
        Me.tabBatches.Controls.Add(Me.btnJobBatch)
        Me.tabBatches.Controls.Add(Me.dgvBatches)
        Me.tabBatches.Controls.Add(Me.btnConsiderComplete)
        Me.tabBatches.Location = New System.Drawing.Point(4, 22)
        Me.tabBatches.Name = "tabBatches"
        Me.tabBatches.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBatches.Size = New System.Drawing.Size(684, 279)
        Me.tabBatches.TabIndex = 1
        Me.tabBatches.Text = "Batches"
        '
        'pnlBookedOutInfo
        '
        Me.pnlBookedOutInfo.Controls.Add(Me.btnAttachments)
        Me.pnlBookedOutInfo.Controls.Add(Me.btnUnbookOut)
        Me.pnlBookedOutInfo.Controls.Add(Me.btnEditBatch)
        Me.pnlBookedOutInfo.Controls.Add(Me.btnOpenJob)
        Me.pnlBookedOutInfo.Controls.Add(Me.lblDateComplete)
        Me.pnlBookedOutInfo.Controls.Add(Me.txtDateComplete)
        Me.pnlBookedOutInfo.Location = New System.Drawing.Point(3, 3)
        Me.pnlBookedOutInfo.Name = "pnlBookedOutInfo"
        Me.pnlBookedOutInfo.Size = New System.Drawing.Size(678, 32)
        Me.pnlBookedOutInfo.TabIndex = 0
        Me.pnlBookedOutInfo.Visible = False
        '
        'btnAttachments
        '
        Me.btnAttachments.Enabled = False
        Me.btnAttachments.Location = New System.Drawing.Point(171, 3)
        Me.btnAttachments.Name = "btnAttachments"
        Me.btnAttachments.Size = New System.Drawing.Size(110, 25)
        Me.btnAttachments.TabIndex = 2
        Me.btnAttachments.Text = "Attachments (0)"
        Me.btnAttachments.UseVisualStyleBackColor = True
        '
        'btnUnbookOut
        '
        Me.btnUnbookOut.Enabled = False
        Me.btnUnbookOut.Location = New System.Drawing.Point(87, 3)
        Me.btnUnbookOut.Name = "btnUnbookOut"
        Me.btnUnbookOut.Size = New System.Drawing.Size(80, 25)
        Me.btnUnbookOut.TabIndex = 1
        Me.btnUnbookOut.Text = "Un-book Out"
        Me.btnUnbookOut.UseVisualStyleBackColor = True
        '
        'btnEditBatch
        '
        Me.btnEditBatch.Enabled = False
        Me.btnEditBatch.Location = New System.Drawing.Point(3, 3)
        Me.btnEditBatch.Name = "btnEditBatch"
        Me.btnEditBatch.Size = New System.Drawing.Size(80, 25)
        Me.btnEditBatch.TabIndex = 0
        Me.btnEditBatch.Text = "Edit Batch"
        Me.btnEditBatch.UseVisualStyleBackColor = True
        '
        'btnOpenJob
        '
        Me.btnOpenJob.Enabled = False
        Me.btnOpenJob.Location = New System.Drawing.Point(285, 3)
        Me.btnOpenJob.Name = "btnOpenJob"
        Me.btnOpenJob.Size = New System.Drawing.Size(80, 25)
        Me.btnOpenJob.TabIndex = 3
        Me.btnOpenJob.Text = "Re-open Job"
        Me.btnOpenJob.UseVisualStyleBackColor = True
        '
        'lblDateComplete
        '
        Me.lblDateComplete.AutoSize = True
        Me.lblDateComplete.Location = New System.Drawing.Point(380, 9)
        Me.lblDateComplete.Name = "lblDateComplete"
        Me.lblDateComplete.Size = New System.Drawing.Size(74, 13)
        Me.lblDateComplete.TabIndex = 4
        Me.lblDateComplete.Text = "Date complete"
        '
        'txtDateComplete
        '
        Me.txtDateComplete.Location = New System.Drawing.Point(458, 6)
        Me.txtDateComplete.Name = "txtDateComplete"
        Me.txtDateComplete.ReadOnly = True
        Me.txtDateComplete.Size = New System.Drawing.Size(140, 20)
        Me.txtDateComplete.TabIndex = 5
        '
        'btnJobBatch
        '
        Me.btnJobBatch.Enabled = False
        Me.btnJobBatch.Location = New System.Drawing.Point(3, 248)
        Me.btnJobBatch.Name = "btnJobBatch"
        Me.btnJobBatch.Size = New System.Drawing.Size(100, 27)
        Me.btnJobBatch.TabIndex = 2
        Me.btnJobBatch.Text = "Job Batch"
        Me.btnJobBatch.UseVisualStyleBackColor = True
        '
        'dgvBatches
        '
        Me.dgvBatches.AllowUserToAddRows = False
        Me.dgvBatches.AllowUserToDeleteRows = False
        Me.dgvBatches.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvBatches.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBatches.Location = New System.Drawing.Point(3, 38)
        Me.dgvBatches.MultiSelect = False
        Me.dgvBatches.Name = "dgvBatches"
        Me.dgvBatches.ReadOnly = True
        Me.dgvBatches.RowHeadersVisible = False
        Me.dgvBatches.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBatches.Size = New System.Drawing.Size(678, 205)
        Me.dgvBatches.TabIndex = 1
        '
        'btnConsiderComplete
        '
        Me.btnConsiderComplete.Enabled = False
        Me.btnConsiderComplete.Location = New System.Drawing.Point(107, 248)
        Me.btnConsiderComplete.Name = "btnConsiderComplete"
        Me.btnConsiderComplete.Size = New System.Drawing.Size(130, 27)
        Me.btnConsiderComplete.TabIndex = 3
        Me.btnConsiderComplete.Text = "Consider Complete"
        Me.btnConsiderComplete.UseVisualStyleBackColor = True
        '
        'tabSubCon
        '
        Me.tabSubCon.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabSubCon.Controls.Add(Me.dtpSent)
        Me.tabSubCon.Controls.Add(Me.chkSCRtn)
        Me.tabSubCon.Controls.Add(Me.lblSent)
        Me.tabSubCon.Controls.Add(Me.btnDeleteSC)
        Me.tabSubCon.Controls.Add(Me.lblExpDate)
        Me.tabSubCon.Controls.Add(Me.dtpReturn)
        Me.tabSubCon.Controls.Add(Me.dtpExpDate)
        Me.tabSubCon.Controls.Add(Me.dgvSubCon)
        Me.tabSubCon.Controls.Add(Me.btnClearSC)
        Me.tabSubCon.Controls.Add(Me.lblSCQty)
        Me.tabSubCon.Controls.Add(Me.btnSCSave)
        Me.tabSubCon.Controls.Add(Me.txtSCQty)
        Me.tabSubCon.Controls.Add(Me.txtSCText2)
        Me.tabSubCon.Controls.Add(Me.lblSunContractor)
        Me.tabSubCon.Controls.Add(Me.txtSCText1)
        Me.tabSubCon.Controls.Add(Me.cboSubCon)
        Me.tabSubCon.Location = New System.Drawing.Point(4, 22)
        Me.tabSubCon.Name = "tabSubCon"
        Me.tabSubCon.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSubCon.Size = New System.Drawing.Size(684, 279)
        Me.tabSubCon.TabIndex = 2
        Me.tabSubCon.Text = "Sub-contract"
        '
        'dtpSent
        '
        Me.dtpSent.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpSent.Location = New System.Drawing.Point(90, 32)
        Me.dtpSent.Name = "dtpSent"
        Me.dtpSent.Size = New System.Drawing.Size(100, 20)
        Me.dtpSent.TabIndex = 2
        '
        'chkSCRtn
        '
        Me.chkSCRtn.AutoSize = True
        Me.chkSCRtn.Location = New System.Drawing.Point(395, 33)
        Me.chkSCRtn.Name = "chkSCRtn"
        Me.chkSCRtn.Size = New System.Drawing.Size(68, 17)
        Me.chkSCRtn.TabIndex = 4
        Me.chkSCRtn.Text = "Returned"
        Me.chkSCRtn.UseVisualStyleBackColor = True
        '
        'lblSent
        '
        Me.lblSent.AutoSize = True
        Me.lblSent.Location = New System.Drawing.Point(5, 35)
        Me.lblSent.Name = "lblSent"
        Me.lblSent.Size = New System.Drawing.Size(32, 13)
        Me.lblSent.TabIndex = 10
        Me.lblSent.Text = "Sent"
        '
        'btnDeleteSC
        '
        Me.btnDeleteSC.Enabled = False
        Me.btnDeleteSC.Location = New System.Drawing.Point(165, 249)
        Me.btnDeleteSC.Name = "btnDeleteSC"
        Me.btnDeleteSC.Size = New System.Drawing.Size(75, 27)
        Me.btnDeleteSC.TabIndex = 11
        Me.btnDeleteSC.Text = "Delete"
        Me.btnDeleteSC.UseVisualStyleBackColor = True
        '
        'lblExpDate
        '
        Me.lblExpDate.AutoSize = True
        Me.lblExpDate.Location = New System.Drawing.Point(200, 35)
        Me.lblExpDate.Name = "lblExpDate"
        Me.lblExpDate.Size = New System.Drawing.Size(75, 13)
        Me.lblExpDate.TabIndex = 12
        Me.lblExpDate.Text = "Expected back"
        '
        'dtpReturn
        '
        Me.dtpReturn.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpReturn.Location = New System.Drawing.Point(470, 32)
        Me.dtpReturn.Name = "dtpReturn"
        Me.dtpReturn.Size = New System.Drawing.Size(100, 20)
        Me.dtpReturn.TabIndex = 5
        Me.dtpReturn.Visible = False
        '
        'dtpExpDate
        '
        Me.dtpExpDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpExpDate.Location = New System.Drawing.Point(280, 32)
        Me.dtpExpDate.Name = "dtpExpDate"
        Me.dtpExpDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpExpDate.TabIndex = 3
        '
        'dgvSubCon
        '
        Me.dgvSubCon.AllowUserToAddRows = False
        Me.dgvSubCon.AllowUserToDeleteRows = False
        Me.dgvSubCon.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvSubCon.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSubCon.Location = New System.Drawing.Point(5, 84)
        Me.dgvSubCon.MultiSelect = False
        Me.dgvSubCon.Name = "dgvSubCon"
        Me.dgvSubCon.ReadOnly = True
        Me.dgvSubCon.RowHeadersVisible = False
        Me.dgvSubCon.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSubCon.Size = New System.Drawing.Size(674, 160)
        Me.dgvSubCon.TabIndex = 8
        '
        'btnClearSC
        '
        Me.btnClearSC.Enabled = False
        Me.btnClearSC.Location = New System.Drawing.Point(85, 249)
        Me.btnClearSC.Name = "btnClearSC"
        Me.btnClearSC.Size = New System.Drawing.Size(75, 27)
        Me.btnClearSC.TabIndex = 10
        Me.btnClearSC.Text = "Clear"
        Me.btnClearSC.UseVisualStyleBackColor = True
        '
        'lblSCQty
        '
        Me.lblSCQty.AutoSize = True
        Me.lblSCQty.Location = New System.Drawing.Point(300, 9)
        Me.lblSCQty.Name = "lblSCQty"
        Me.lblSCQty.Size = New System.Drawing.Size(23, 13)
        Me.lblSCQty.TabIndex = 13
        Me.lblSCQty.Text = "Qty"
        '
        'btnSCSave
        '
        Me.btnSCSave.Location = New System.Drawing.Point(5, 249)
        Me.btnSCSave.Name = "btnSCSave"
        Me.btnSCSave.Size = New System.Drawing.Size(75, 27)
        Me.btnSCSave.TabIndex = 9
        Me.btnSCSave.Text = "Save"
        Me.btnSCSave.UseVisualStyleBackColor = True
        '
        'txtSCQty
        '
        Me.txtSCQty.Location = New System.Drawing.Point(330, 6)
        Me.txtSCQty.Name = "txtSCQty"
        Me.txtSCQty.Size = New System.Drawing.Size(60, 20)
        Me.txtSCQty.TabIndex = 1
        '
        'txtSCText2
        '
        Me.txtSCText2.Location = New System.Drawing.Point(340, 58)
        Me.txtSCText2.Name = "txtSCText2"
        Me.txtSCText2.Size = New System.Drawing.Size(335, 20)
        Me.txtSCText2.TabIndex = 7
        '
        'lblSunContractor
        '
        Me.lblSunContractor.AutoSize = True
        Me.lblSunContractor.Location = New System.Drawing.Point(5, 9)
        Me.lblSunContractor.Name = "lblSunContractor"
        Me.lblSunContractor.Size = New System.Drawing.Size(76, 13)
        Me.lblSunContractor.TabIndex = 14
        Me.lblSunContractor.Text = "Sub-contractor"
        '
        'txtSCText1
        '
        Me.txtSCText1.Location = New System.Drawing.Point(5, 58)
        Me.txtSCText1.Name = "txtSCText1"
        Me.txtSCText1.Size = New System.Drawing.Size(330, 20)
        Me.txtSCText1.TabIndex = 6
        '
        'cboSubCon
        '
        Me.cboSubCon.FormattingEnabled = True
        Me.cboSubCon.Location = New System.Drawing.Point(90, 6)
        Me.cboSubCon.Name = "cboSubCon"
        Me.cboSubCon.Size = New System.Drawing.Size(200, 21)
        Me.cboSubCon.TabIndex = 0
        '
        'tabProcessDetails
        '
        Me.tabProcessDetails.Controls.Add(Me.tabTreatments)
        Me.tabProcessDetails.Controls.Add(Me.tabFreeForm)
        Me.tabProcessDetails.Location = New System.Drawing.Point(700, 378)
        Me.tabProcessDetails.Name = "tabProcessDetails"
        Me.tabProcessDetails.SelectedIndex = 0
        Me.tabProcessDetails.Size = New System.Drawing.Size(486, 202)
        Me.tabProcessDetails.TabIndex = 11
        '
        'tabTreatments
        '
        Me.tabTreatments.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabTreatments.Controls.Add(Me.lblPRG)
        Me.tabTreatments.Controls.Add(Me.prbPRG)
        Me.tabTreatments.Controls.Add(Me.lblSubCon)
        Me.tabTreatments.Controls.Add(Me.pnlHighLight)
        Me.tabTreatments.Controls.Add(Me.txtFF)
        Me.tabTreatments.Controls.Add(Me.txtPos)
        Me.tabTreatments.Controls.Add(Me.lblFrozenProcess)
        Me.tabTreatments.Controls.Add(Me.cboTreatmentProcess)
        Me.tabTreatments.Controls.Add(Me.btnAddUpdateTreatment)
        Me.tabTreatments.Controls.Add(Me.dgvTreatments)
        Me.tabTreatments.Controls.Add(Me.btnAddTreatmentProcess)
        Me.tabTreatments.Location = New System.Drawing.Point(4, 22)
        Me.tabTreatments.Name = "tabTreatments"
        Me.tabTreatments.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTreatments.Size = New System.Drawing.Size(478, 176)
        Me.tabTreatments.TabIndex = 0
        Me.tabTreatments.Text = "Processes"
        '
        'lblPRG
        '
        Me.lblPRG.AutoSize = True
        Me.lblPRG.Location = New System.Drawing.Point(106, 155)
        Me.lblPRG.Name = "lblPRG"
        Me.lblPRG.Size = New System.Drawing.Size(90, 13)
        Me.lblPRG.TabIndex = 6
        Me.lblPRG.Text = "Job progress: 0%"
        '
        'prbPRG
        '
        Me.prbPRG.Location = New System.Drawing.Point(3, 154)
        Me.prbPRG.Name = "prbPRG"
        Me.prbPRG.Size = New System.Drawing.Size(100, 16)
        Me.prbPRG.TabIndex = 5
        '
        'lblSubCon
        '
        Me.lblSubCon.AutoSize = True
        Me.lblSubCon.BackColor = System.Drawing.Color.Orange
        Me.lblSubCon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubCon.Location = New System.Drawing.Point(398, 9)
        Me.lblSubCon.Name = "lblSubCon"
        Me.lblSubCon.Size = New System.Drawing.Size(55, 13)
        Me.lblSubCon.TabIndex = 7
        Me.lblSubCon.Text = "SUB CON"
        Me.lblSubCon.Visible = False
        '
        'pnlHighLight
        '
        Me.pnlHighLight.Controls.Add(Me.lblPKey)
        Me.pnlHighLight.Controls.Add(Me.lblPSpec)
        Me.pnlHighLight.Controls.Add(Me.lblPFin)
        Me.pnlHighLight.Controls.Add(Me.lblPJob)
        Me.pnlHighLight.Location = New System.Drawing.Point(205, 151)
        Me.pnlHighLight.Name = "pnlHighLight"
        Me.pnlHighLight.Size = New System.Drawing.Size(140, 20)
        Me.pnlHighLight.TabIndex = 8
        '
        'lblPKey
        '
        Me.lblPKey.AutoSize = True
        Me.lblPKey.Location = New System.Drawing.Point(0, 3)
        Me.lblPKey.Name = "lblPKey"
        Me.lblPKey.Size = New System.Drawing.Size(28, 13)
        Me.lblPKey.TabIndex = 0
        Me.lblPKey.Text = "Key:"
        '
        'lblPSpec
        '
        Me.lblPSpec.AutoSize = True
        Me.lblPSpec.BackColor = System.Drawing.Color.PowderBlue
        Me.lblPSpec.Location = New System.Drawing.Point(32, 3)
        Me.lblPSpec.Name = "lblPSpec"
        Me.lblPSpec.Size = New System.Drawing.Size(32, 13)
        Me.lblPSpec.TabIndex = 1
        Me.lblPSpec.Text = "Spec"
        '
        'lblPFin
        '
        Me.lblPFin.AutoSize = True
        Me.lblPFin.BackColor = System.Drawing.Color.Yellow
        Me.lblPFin.Location = New System.Drawing.Point(70, 3)
        Me.lblPFin.Name = "lblPFin"
        Me.lblPFin.Size = New System.Drawing.Size(34, 13)
        Me.lblPFin.TabIndex = 2
        Me.lblPFin.Text = "Finish"
        '
        'lblPJob
        '
        Me.lblPJob.AutoSize = True
        Me.lblPJob.BackColor = System.Drawing.Color.LightGreen
        Me.lblPJob.Location = New System.Drawing.Point(110, 3)
        Me.lblPJob.Name = "lblPJob"
        Me.lblPJob.Size = New System.Drawing.Size(24, 13)
        Me.lblPJob.TabIndex = 3
        Me.lblPJob.Text = "Job"
        '
        'txtFF
        '
        Me.txtFF.Location = New System.Drawing.Point(455, 5)
        Me.txtFF.Name = "txtFF"
        Me.txtFF.Size = New System.Drawing.Size(20, 20)
        Me.txtFF.TabIndex = 10
        Me.txtFF.Visible = False
        '
        'txtPos
        '
        Me.txtPos.Location = New System.Drawing.Point(3, 5)
        Me.txtPos.Name = "txtPos"
        Me.txtPos.Size = New System.Drawing.Size(40, 20)
        Me.txtPos.TabIndex = 0
        '
        'lblFrozenProcess
        '
        Me.lblFrozenProcess.AutoSize = True
        Me.lblFrozenProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrozenProcess.ForeColor = System.Drawing.Color.Red
        Me.lblFrozenProcess.Location = New System.Drawing.Point(385, 155)
        Me.lblFrozenProcess.Name = "lblFrozenProcess"
        Me.lblFrozenProcess.Size = New System.Drawing.Size(88, 13)
        Me.lblFrozenProcess.TabIndex = 9
        Me.lblFrozenProcess.Text = "Frozen process"
        Me.lblFrozenProcess.Visible = False
        '
        'cboTreatmentProcess
        '
        Me.cboTreatmentProcess.DropDownWidth = 400
        Me.cboTreatmentProcess.FormattingEnabled = True
        Me.cboTreatmentProcess.Location = New System.Drawing.Point(46, 5)
        Me.cboTreatmentProcess.Name = "cboTreatmentProcess"
        Me.cboTreatmentProcess.Size = New System.Drawing.Size(250, 21)
        Me.cboTreatmentProcess.TabIndex = 1
        '
        'btnAddUpdateTreatment
        '
        Me.btnAddUpdateTreatment.Location = New System.Drawing.Point(299, 4)
        Me.btnAddUpdateTreatment.Name = "btnAddUpdateTreatment"
        Me.btnAddUpdateTreatment.Size = New System.Drawing.Size(45, 23)
        Me.btnAddUpdateTreatment.TabIndex = 2
        Me.btnAddUpdateTreatment.Text = "Add"
        Me.btnAddUpdateTreatment.UseVisualStyleBackColor = True
        '
        'dgvTreatments
        '
        Me.dgvTreatments.AllowUserToAddRows = False
        Me.dgvTreatments.AllowUserToDeleteRows = False
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvTreatments.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvTreatments.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvTreatments.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTreatments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvTreatments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTreatments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkInclude, Me.colPos, Me.colProcessName, Me.colProcessNotes, Me.colNotes, Me.colProcessType, Me.colRec1ID, Me.colRec2, Me.colLinkType, Me.colRecID, Me.colFreeform, Me.colSubCon, Me.colSCID, Me.colBook, Me.colPmin, Me.colPer})
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTreatments.DefaultCellStyle = DataGridViewCellStyle19
        Me.dgvTreatments.EnableHeadersVisualStyles = False
        Me.dgvTreatments.Location = New System.Drawing.Point(3, 30)
        Me.dgvTreatments.MultiSelect = False
        Me.dgvTreatments.Name = "dgvTreatments"
        Me.dgvTreatments.RowHeadersVisible = False
        Me.dgvTreatments.Size = New System.Drawing.Size(472, 118)
        Me.dgvTreatments.TabIndex = 4
        '
        'chkInclude
        '
        Me.chkInclude.FalseValue = "0"
        Me.chkInclude.HeaderText = " "
        Me.chkInclude.Name = "chkInclude"
        Me.chkInclude.TrueValue = "1"
        Me.chkInclude.Width = 20
        '
        'colPos
        '
        Me.colPos.HeaderText = "OP"
        Me.colPos.MaxInputLength = 6
        Me.colPos.Name = "colPos"
        Me.colPos.Width = 46
        '
        'colProcessName
        '
        Me.colProcessName.HeaderText = "PROCESS"
        Me.colProcessName.MaxInputLength = 255
        Me.colProcessName.Name = "colProcessName"
        Me.colProcessName.Width = 160
        '
        'colProcessNotes
        '
        Me.colProcessNotes.HeaderText = "CRITERIA"
        Me.colProcessNotes.MaxInputLength = 255
        Me.colProcessNotes.Name = "colProcessNotes"
        Me.colProcessNotes.Width = 160
        '
        'colNotes
        '
        Me.colNotes.HeaderText = "NOTE"
        Me.colNotes.MaxInputLength = 100
        Me.colNotes.Name = "colNotes"
        Me.colNotes.ReadOnly = True
        Me.colNotes.Width = 100
        '
        'colProcessType
        '
        Me.colProcessType.HeaderText = "TYPE"
        Me.colProcessType.Name = "colProcessType"
        Me.colProcessType.Visible = False
        Me.colProcessType.Width = 60
        '
        'colRec1ID
        '
        Me.colRec1ID.HeaderText = "R1"
        Me.colRec1ID.Name = "colRec1ID"
        Me.colRec1ID.Visible = False
        Me.colRec1ID.Width = 46
        '
        'colRec2
        '
        Me.colRec2.HeaderText = "R2"
        Me.colRec2.Name = "colRec2"
        Me.colRec2.Visible = False
        Me.colRec2.Width = 46
        '
        'colLinkType
        '
        Me.colLinkType.HeaderText = "LINK"
        Me.colLinkType.Name = "colLinkType"
        Me.colLinkType.Visible = False
        Me.colLinkType.Width = 56
        '
        'colRecID
        '
        Me.colRecID.HeaderText = "RECID"
        Me.colRecID.Name = "colRecID"
        Me.colRecID.Visible = False
        Me.colRecID.Width = 65
        '
        'colFreeform
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.colFreeform.DefaultCellStyle = DataGridViewCellStyle20
        Me.colFreeform.HeaderText = "FREEFORM"
        Me.colFreeform.Name = "colFreeform"
        Me.colFreeform.Visible = False
        Me.colFreeform.Width = 90
        '
        'colSubCon
        '
        Me.colSubCon.HeaderText = "SC"
        Me.colSubCon.Name = "colSubCon"
        Me.colSubCon.Visible = False
        Me.colSubCon.Width = 46
        '
        'colSCID
        '
        Me.colSCID.HeaderText = "SCID"
        Me.colSCID.Name = "colSCID"
        Me.colSCID.Visible = False
        Me.colSCID.Width = 46
        '
        'colBook
        '
        Me.colBook.FalseValue = "0"
        Me.colBook.HeaderText = "BOOK"
        Me.colBook.Name = "colBook"
        Me.colBook.TrueValue = "1"
        Me.colBook.Visible = False
        Me.colBook.Width = 40
        '
        'colPmin
        '
        Me.colPmin.HeaderText = "PMIN"
        Me.colPmin.Name = "colPmin"
        Me.colPmin.Visible = False
        Me.colPmin.Width = 46
        '
        'colPer
        '
        Me.colPer.HeaderText = "PPER"
        Me.colPer.Name = "colPer"
        Me.colPer.Visible = False
        Me.colPer.Width = 46
        '
        'btnAddTreatmentProcess
        '
        Me.btnAddTreatmentProcess.Location = New System.Drawing.Point(347, 4)
        Me.btnAddTreatmentProcess.Name = "btnAddTreatmentProcess"
        Me.btnAddTreatmentProcess.Size = New System.Drawing.Size(45, 23)
        Me.btnAddTreatmentProcess.TabIndex = 3
        Me.btnAddTreatmentProcess.Text = "New"
        Me.btnAddTreatmentProcess.UseVisualStyleBackColor = True
        '
        'tabFreeForm
        '
        Me.tabFreeForm.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabFreeForm.Controls.Add(Me.txtNadcapFreeForm)
        Me.tabFreeForm.Location = New System.Drawing.Point(4, 22)
        Me.tabFreeForm.Name = "tabFreeForm"
        Me.tabFreeForm.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFreeForm.Size = New System.Drawing.Size(478, 176)
        Me.tabFreeForm.TabIndex = 1
        Me.tabFreeForm.Text = "Free form"
        '
        'txtNadcapFreeForm
        '
        Me.txtNadcapFreeForm.Location = New System.Drawing.Point(3, 3)
        Me.txtNadcapFreeForm.Multiline = True
        Me.txtNadcapFreeForm.Name = "txtNadcapFreeForm"
        Me.txtNadcapFreeForm.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNadcapFreeForm.Size = New System.Drawing.Size(472, 170)
        Me.txtNadcapFreeForm.TabIndex = 0
        '
        'txtDC
        '
        Me.txtDC.Location = New System.Drawing.Point(36, 139)
        Me.txtDC.Name = "txtDC"
        Me.txtDC.ReadOnly = True
        Me.txtDC.Size = New System.Drawing.Size(24, 20)
        Me.txtDC.TabIndex = 82
        Me.txtDC.Visible = False
        '
        'chkMJCMode
        '
        Me.chkMJCMode.AutoSize = True
        Me.chkMJCMode.Location = New System.Drawing.Point(345, 477)
        Me.chkMJCMode.Name = "chkMJCMode"
        Me.chkMJCMode.Size = New System.Drawing.Size(74, 17)
        Me.chkMJCMode.TabIndex = 79
        Me.chkMJCMode.Text = "MJC mode"
        Me.chkMJCMode.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(1033, 585)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(50, 30)
        Me.btnReset.TabIndex = 68
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnDeleteJob
        '
        Me.btnDeleteJob.Enabled = False
        Me.btnDeleteJob.Location = New System.Drawing.Point(1087, 585)
        Me.btnDeleteJob.Name = "btnDeleteJob"
        Me.btnDeleteJob.Size = New System.Drawing.Size(50, 30)
        Me.btnDeleteJob.TabIndex = 69
        Me.btnDeleteJob.Text = "Delete"
        Me.btnDeleteJob.UseVisualStyleBackColor = True
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(177, 8)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(29, 13)
        Me.lblUserName.TabIndex = 81
        Me.lblUserName.Text = "User"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(208, 4)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(92, 20)
        Me.txtUserName.TabIndex = 80
        '
        'btnNewOrder
        '
        Me.btnNewOrder.Enabled = False
        Me.btnNewOrder.Location = New System.Drawing.Point(373, 590)
        Me.btnNewOrder.Name = "btnNewOrder"
        Me.btnNewOrder.Size = New System.Drawing.Size(68, 30)
        Me.btnNewOrder.TabIndex = 65
        Me.btnNewOrder.Text = "New Order"
    End Sub

End Class
