Partial Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnNewOrder.UseVisualStyleBackColor = True
        Me.btnCloseMJC.Enabled = False
        Me.btnCloseMJC.Location = New System.Drawing.Point(215, 590)
        Me.btnCloseMJC.Name = "btnCloseMJC"
        Me.btnCloseMJC.Size = New System.Drawing.Size(68, 30)
        Me.btnCloseMJC.TabIndex = 67
        Me.btnCloseMJC.Text = "Close MJC"
        Me.btnCloseMJC.UseVisualStyleBackColor = True
        Me.btnExit.Location = New System.Drawing.Point(1140, 585)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(44, 30)
        Me.btnExit.TabIndex = 66
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        Me.btnNextJob.Enabled = False
        Me.btnNextJob.Location = New System.Drawing.Point(75, 590)
        Me.btnNextJob.Name = "btnNextJob"
        Me.btnNextJob.Size = New System.Drawing.Size(63, 30)
        Me.btnNextJob.TabIndex = 63
        Me.btnNextJob.Text = "Next Job"
        Me.btnNextJob.UseVisualStyleBackColor = True
        Me.tabJobDetails.Controls.Add(Me.tabDetails)
        Me.tabJobDetails.Controls.Add(Me.tabHistory)
        Me.tabJobDetails.Controls.Add(Me.tabPicture)
        Me.tabJobDetails.Controls.Add(Me.tabNotes)
        Me.tabJobDetails.Controls.Add(Me.tabPartInformation)
        Me.tabJobDetails.Controls.Add(Me.tabAttachedDocuments)
        Me.tabJobDetails.Controls.Add(Me.tabMJC)
        Me.tabJobDetails.Location = New System.Drawing.Point(700, 40)
        Me.tabJobDetails.Name = "tabJobDetails"
        Me.tabJobDetails.SelectedIndex = 0
        Me.tabJobDetails.Size = New System.Drawing.Size(486, 335)
        Me.tabJobDetails.TabIndex = 9
        '
        'tabDetails
        '
        Me.tabDetails.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabDetails.Controls.Add(Me.txtPlan)
        Me.tabDetails.Controls.Add(Me.lblStartDate)
        Me.tabDetails.Controls.Add(Me.pnlWF)
        Me.tabDetails.Controls.Add(Me.pnlMemo)
        Me.tabDetails.Controls.Add(Me.dtpStartDate)
        Me.tabDetails.Controls.Add(Me.lblDelayed)
        Me.tabDetails.Controls.Add(Me.dtpDateScheduled)
        Me.tabDetails.Controls.Add(Me.lblUrgency)
        Me.tabDetails.Controls.Add(Me.cboUrgency)
        Me.tabDetails.Controls.Add(Me.cboDelayed)
        Me.tabDetails.Controls.Add(Me.chkRoHS)
        Me.tabDetails.Controls.Add(Me.dtpDateReq)
        Me.tabDetails.Controls.Add(Me.chkJCI)
        Me.tabDetails.Controls.Add(Me.chkPrioritise)
        Me.tabDetails.Controls.Add(Me.txtPriority)
        Me.tabDetails.Controls.Add(Me.lblNadcap)
        Me.tabDetails.Controls.Add(Me.lblPartSpecific)
        Me.tabDetails.Controls.Add(Me.lblProcessSpecific)
        Me.tabDetails.Controls.Add(Me.lblITAR)
        Me.tabDetails.Controls.Add(Me.chkFAI)
        Me.tabDetails.Controls.Add(Me.chkKeepPartDetails)
        Me.tabDetails.Controls.Add(Me.txtText6)
        Me.tabDetails.Controls.Add(Me.txtText5)
        Me.tabDetails.Controls.Add(Me.txtText4)
        Me.tabDetails.Controls.Add(Me.txtText3)
        Me.tabDetails.Controls.Add(Me.txtText2)
        Me.tabDetails.Controls.Add(Me.lblAlert)
        Me.tabDetails.Controls.Add(Me.txtText1)
        Me.tabDetails.Controls.Add(Me.txtReleaseNo)
        Me.tabDetails.Controls.Add(Me.txtSerialNo)
        Me.tabDetails.Controls.Add(Me.chkUniversalParts)
        Me.tabDetails.Controls.Add(Me.chkCertificate)
        Me.tabDetails.Controls.Add(Me.txtBatchNo)
        Me.tabDetails.Controls.Add(Me.lblPartReleaseNo)
        Me.tabDetails.Controls.Add(Me.lblPartSerialNo)
        Me.tabDetails.Controls.Add(Me.lblPartBatchNo)
        Me.tabDetails.ForeColor = System.Drawing.Color.Black
        Me.tabDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetails.Size = New System.Drawing.Size(478, 309)
        Me.tabDetails.TabIndex = 0
        Me.tabDetails.Text = "Job details"
        '
        'txtPlan
        '
        Me.txtPlan.Location = New System.Drawing.Point(216, 285)
        Me.txtPlan.MaxLength = 255
        Me.txtPlan.Name = "txtPlan"
        Me.txtPlan.Size = New System.Drawing.Size(256, 20)
        Me.txtPlan.TabIndex = 230
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(30, 288)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(48, 13)
        Me.lblStartDate.TabIndex = 229
        Me.lblStartDate.Text = "Planning"
        '
        'pnlWF
        '
        Me.pnlWF.BackColor = System.Drawing.Color.LightGray
        Me.pnlWF.Controls.Add(Me.lblWFJ)
        Me.pnlWF.Controls.Add(Me.txtWFMsg)
        Me.pnlWF.Controls.Add(Me.lblWFP)
        Me.pnlWF.Controls.Add(Me.lblWFX)
        Me.pnlWF.Controls.Add(Me.lblWorkFlow)
        Me.pnlWF.Location = New System.Drawing.Point(47, 31)
        Me.pnlWF.Name = "pnlWF"
        Me.pnlWF.Size = New System.Drawing.Size(357, 181)
        Me.pnlWF.TabIndex = 210
        Me.pnlWF.Visible = False
        '
        'lblWFJ
        '
        Me.lblWFJ.AutoSize = True
        Me.lblWFJ.Location = New System.Drawing.Point(8, 52)
        Me.lblWFJ.Name = "lblWFJ"
        Me.lblWFJ.Size = New System.Drawing.Size(0, 13)
        Me.lblWFJ.TabIndex = 5
        '
        'txtWFMsg
        '
        Me.txtWFMsg.Location = New System.Drawing.Point(6, 70)
        Me.txtWFMsg.Multiline = True
        Me.txtWFMsg.Name = "txtWFMsg"
        Me.txtWFMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWFMsg.Size = New System.Drawing.Size(346, 99)
        Me.txtWFMsg.TabIndex = 4
        '
        'lblWFP
        '
        Me.lblWFP.AutoSize = True
        Me.lblWFP.Location = New System.Drawing.Point(8, 31)
        Me.lblWFP.Name = "lblWFP"
        Me.lblWFP.Size = New System.Drawing.Size(0, 13)
        Me.lblWFP.TabIndex = 3
        '
        'lblWFX
        '
        Me.lblWFX.AutoSize = True
        Me.lblWFX.BackColor = System.Drawing.Color.Gray
        Me.lblWFX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWFX.ForeColor = System.Drawing.Color.White
        Me.lblWFX.Location = New System.Drawing.Point(341, 0)
        Me.lblWFX.Name = "lblWFX"
        Me.lblWFX.Size = New System.Drawing.Size(16, 15)
        Me.lblWFX.TabIndex = 2
        Me.lblWFX.Text = "X"
        '
        'lblWorkFlow
        '
        Me.lblWorkFlow.AutoSize = True
        Me.lblWorkFlow.Location = New System.Drawing.Point(7, 9)
        Me.lblWorkFlow.Name = "lblWorkFlow"
        Me.lblWorkFlow.Size = New System.Drawing.Size(58, 13)
        Me.lblWorkFlow.TabIndex = 0
        Me.lblWorkFlow.Text = "Work Flow"
        '
        'pnlMemo
        '
        Me.pnlMemo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMemo.BackColor = System.Drawing.Color.Gold
        Me.pnlMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMemo.Controls.Add(Me.txtMemo)
        Me.pnlMemo.Controls.Add(Me.lblMemo)
        Me.pnlMemo.Controls.Add(Me.lblMemoX)
        Me.pnlMemo.Location = New System.Drawing.Point(125, 0)
        Me.pnlMemo.Name = "pnlMemo"
        Me.pnlMemo.Size = New System.Drawing.Size(350, 216)
        Me.pnlMemo.TabIndex = 228
        Me.pnlMemo.Visible = False
        '
        'txtMemo
        '
        Me.txtMemo.BackColor = System.Drawing.Color.Gold
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMemo.Location = New System.Drawing.Point(4, 19)
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMemo.Size = New System.Drawing.Size(342, 171)
        Me.txtMemo.TabIndex = 0
        '
        'lblMemo
        '
        Me.lblMemo.AutoSize = True
        Me.lblMemo.ForeColor = System.Drawing.Color.DimGray
        Me.lblMemo.Location = New System.Drawing.Point(0, 0)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(36, 13)
        Me.lblMemo.TabIndex = 2
        Me.lblMemo.Text = "Memo"
        '
        'lblMemoX
        '
        Me.lblMemoX.AutoSize = True
        Me.lblMemoX.BackColor = System.Drawing.Color.Gray
        Me.lblMemoX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMemoX.ForeColor = System.Drawing.Color.White
        Me.lblMemoX.Location = New System.Drawing.Point(333, -1)
        Me.lblMemoX.Name = "lblMemoX"
        Me.lblMemoX.Size = New System.Drawing.Size(16, 15)
        Me.lblMemoX.TabIndex = 1
        Me.lblMemoX.Text = "X"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = ""
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(84, 285)
        Me.dtpStartDate.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(126, 20)
        Me.dtpStartDate.TabIndex = 224
        Me.dtpStartDate.Value = New Date(2001, 1, 1, 0, 0, 0, 0)
        '
        'lblDelayed
        '
        Me.lblDelayed.AutoSize = True
        Me.lblDelayed.Location = New System.Drawing.Point(41, 264)
        Me.lblDelayed.Name = "lblDelayed"
        Me.lblDelayed.Size = New System.Drawing.Size(37, 13)
        Me.lblDelayed.TabIndex = 39
        Me.lblDelayed.Text = "Status"
        '
        'dtpDateScheduled
        '
        Me.dtpDateScheduled.CustomFormat = ""
        Me.dtpDateScheduled.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateScheduled.Location = New System.Drawing.Point(345, 262)
        Me.dtpDateScheduled.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dtpDateScheduled.Name = "dtpDateScheduled"
        Me.dtpDateScheduled.Size = New System.Drawing.Size(126, 20)
        Me.dtpDateScheduled.TabIndex = 71
        '
        'lblUrgency
        '
        Me.lblUrgency.AutoSize = True
        Me.lblUrgency.Location = New System.Drawing.Point(33, 244)
        Me.lblUrgency.Name = "lblUrgency"
        Me.lblUrgency.Size = New System.Drawing.Size(45, 13)
        Me.lblUrgency.TabIndex = 35
        Me.lblUrgency.Text = "Delivery"
        '
        'cboUrgency
        '
        Me.cboUrgency.FormattingEnabled = True
        Me.cboUrgency.Location = New System.Drawing.Point(84, 241)
        Me.cboUrgency.MaxLength = 50
        Me.cboUrgency.Name = "cboUrgency"
        Me.cboUrgency.Size = New System.Drawing.Size(260, 21)
        Me.cboUrgency.TabIndex = 8
        '
        'cboDelayed
        '
        Me.cboDelayed.FormattingEnabled = True
        Me.cboDelayed.Location = New System.Drawing.Point(84, 261)
        Me.cboDelayed.MaxLength = 100
        Me.cboDelayed.Name = "cboDelayed"
        Me.cboDelayed.Size = New System.Drawing.Size(260, 21)
        Me.cboDelayed.TabIndex = 62
        '
        'chkRoHS
        '
        Me.chkRoHS.AutoSize = True
        Me.chkRoHS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRoHS.Location = New System.Drawing.Point(219, 220)
        Me.chkRoHS.Name = "chkRoHS"
        Me.chkRoHS.Size = New System.Drawing.Size(59, 17)
        Me.chkRoHS.TabIndex = 223
        Me.chkRoHS.Text = "RoHS"
        Me.chkRoHS.UseVisualStyleBackColor = True
        '
        'dtpDateReq
        '
        Me.dtpDateReq.CustomFormat = ""
        Me.dtpDateReq.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateReq.Location = New System.Drawing.Point(345, 242)
        Me.dtpDateReq.MinDate = New Date(2001, 1, 1, 0, 0, 0, 0)
        Me.dtpDateReq.Name = "dtpDateReq"
        Me.dtpDateReq.Size = New System.Drawing.Size(126, 20)
        Me.dtpDateReq.TabIndex = 70
        Me.dtpDateReq.Value = New Date(2008, 11, 19, 14, 29, 53, 0)
        '
        'chkJCI
        '
        Me.chkJCI.AutoSize = True
        Me.chkJCI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJCI.Location = New System.Drawing.Point(169, 220)
        Me.chkJCI.Name = "chkJCI"
        Me.chkJCI.Size = New System.Drawing.Size(44, 17)
        Me.chkJCI.TabIndex = 222
        Me.chkJCI.Text = "JCI"
        Me.chkJCI.UseVisualStyleBackColor = True
        '
        'chkPrioritise
        '
        Me.chkPrioritise.AutoSize = True
        Me.chkPrioritise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrioritise.Location = New System.Drawing.Point(339, 220)
        Me.chkPrioritise.Name = "chkPrioritise"
        Me.chkPrioritise.Size = New System.Drawing.Size(97, 17)
        Me.chkPrioritise.TabIndex = 93
        Me.chkPrioritise.Text = "PRIORITISE"
        Me.chkPrioritise.UseVisualStyleBackColor = True
        '
        'txtPriority
        '
        Me.txtPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPriority.ForeColor = System.Drawing.Color.DarkRed
        Me.txtPriority.Location = New System.Drawing.Point(430, 220)
        Me.txtPriority.Name = "txtPriority"
        Me.txtPriority.Size = New System.Drawing.Size(35, 20)
        Me.txtPriority.TabIndex = 221
        Me.txtPriority.Text = "9999"
        Me.txtPriority.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPriority.Visible = False
        '
        'lblNadcap
        '
        Me.lblNadcap.AutoSize = True
        Me.lblNadcap.BackColor = System.Drawing.Color.Ivory
        Me.lblNadcap.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNadcap.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblNadcap.Location = New System.Drawing.Point(208, 4)
        Me.lblNadcap.Name = "lblNadcap"
        Me.lblNadcap.Size = New System.Drawing.Size(53, 16)
        Me.lblNadcap.TabIndex = 92
        Me.lblNadcap.Text = "Nadcap"
        Me.lblNadcap.Visible = False
        '
        'lblPartSpecific
        '
        Me.lblPartSpecific.AutoSize = True
        Me.lblPartSpecific.ForeColor = System.Drawing.Color.DimGray
        Me.lblPartSpecific.Location = New System.Drawing.Point(55, 5)
        Me.lblPartSpecific.Name = "lblPartSpecific"
        Me.lblPartSpecific.Size = New System.Drawing.Size(93, 13)
        Me.lblPartSpecific.TabIndex = 91
        Me.lblPartSpecific.Text = "Part Specific Data"
        '
        'lblProcessSpecific
        '
        Me.lblProcessSpecific.AutoSize = True
        Me.lblProcessSpecific.ForeColor = System.Drawing.Color.DimGray
        Me.lblProcessSpecific.Location = New System.Drawing.Point(10, 80)
        Me.lblProcessSpecific.Name = "lblProcessSpecific"
        Me.lblProcessSpecific.Size = New System.Drawing.Size(112, 13)
        Me.lblProcessSpecific.TabIndex = 90
        Me.lblProcessSpecific.Text = "Process Specific Data"
        '
        'lblITAR
        '
        Me.lblITAR.AutoSize = True
        Me.lblITAR.BackColor = System.Drawing.Color.Red
        Me.lblITAR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblITAR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblITAR.ForeColor = System.Drawing.Color.Yellow
        Me.lblITAR.Location = New System.Drawing.Point(261, 3)
        Me.lblITAR.Name = "lblITAR"
        Me.lblITAR.Size = New System.Drawing.Size(77, 18)
        Me.lblITAR.TabIndex = 58
        Me.lblITAR.Text = "ITAR / EC"
        Me.lblITAR.Visible = False
        '
        'chkFAI
        '
        Me.chkFAI.AutoSize = True
        Me.chkFAI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFAI.Location = New System.Drawing.Point(279, 220)
        Me.chkFAI.Name = "chkFAI"
        Me.chkFAI.Size = New System.Drawing.Size(54, 17)
        Me.chkFAI.TabIndex = 89
        Me.chkFAI.Text = "FAIR"
        Me.chkFAI.UseVisualStyleBackColor = True
        '
        'chkKeepPartDetails
        '
        Me.chkKeepPartDetails.AutoSize = True
        Me.chkKeepPartDetails.Location = New System.Drawing.Point(345, 20)
        Me.chkKeepPartDetails.Name = "chkKeepPartDetails"
        Me.chkKeepPartDetails.Size = New System.Drawing.Size(118, 17)
        Me.chkKeepPartDetails.TabIndex = 23
        Me.chkKeepPartDetails.Text = "Use part last details"
        Me.chkKeepPartDetails.UseVisualStyleBackColor = True
        '
        'txtText6
        '
        Me.txtText6.Location = New System.Drawing.Point(10, 195)
        Me.txtText6.Name = "txtText6"
        Me.txtText6.Size = New System.Drawing.Size(455, 20)
        Me.txtText6.TabIndex = 21
        '
        'txtText5
        '
        Me.txtText5.Location = New System.Drawing.Point(10, 175)
        Me.txtText5.Name = "txtText5"
        Me.txtText5.Size = New System.Drawing.Size(455, 20)
        Me.txtText5.TabIndex = 20
        '
        'txtText4
        '
        Me.txtText4.Location = New System.Drawing.Point(10, 155)
        Me.txtText4.Name = "txtText4"
        Me.txtText4.Size = New System.Drawing.Size(455, 20)
        Me.txtText4.TabIndex = 19
        '
        'txtText3
        '
        Me.txtText3.Location = New System.Drawing.Point(10, 135)
        Me.txtText3.Name = "txtText3"
        Me.txtText3.Size = New System.Drawing.Size(455, 20)
        Me.txtText3.TabIndex = 18
        '
        'txtText2
        '
        Me.txtText2.Location = New System.Drawing.Point(10, 115)
        Me.txtText2.Name = "txtText2"
        Me.txtText2.Size = New System.Drawing.Size(455, 20)
        Me.txtText2.TabIndex = 17
        '
        'lblAlert
        '
        Me.lblAlert.AutoSize = True
        Me.lblAlert.BackColor = System.Drawing.Color.Yellow
        Me.lblAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlert.ForeColor = System.Drawing.Color.DarkRed
        Me.lblAlert.Location = New System.Drawing.Point(370, 5)
        Me.lblAlert.Name = "lblAlert"
        Me.lblAlert.Size = New System.Drawing.Size(104, 13)
        Me.lblAlert.TabIndex = 88
        Me.lblAlert.Text = "QUALITY ALERT"
        Me.lblAlert.Visible = False
        '
        'txtText1
        '
        Me.txtText1.Location = New System.Drawing.Point(10, 95)
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Size = New System.Drawing.Size(455, 20)
        Me.txtText1.TabIndex = 16
        '
        'txtReleaseNo
        '
        Me.txtReleaseNo.Location = New System.Drawing.Point(55, 60)
        Me.txtReleaseNo.Name = "txtReleaseNo"
        Me.txtReleaseNo.Size = New System.Drawing.Size(410, 20)
        Me.txtReleaseNo.TabIndex = 15
        '
        'txtSerialNo
        '
        Me.txtSerialNo.Location = New System.Drawing.Point(55, 40)
        Me.txtSerialNo.Name = "txtSerialNo"
        Me.txtSerialNo.Size = New System.Drawing.Size(410, 20)
        Me.txtSerialNo.TabIndex = 14
        '
        'chkUniversalParts
        '
        Me.chkUniversalParts.AutoSize = True
        Me.chkUniversalParts.Location = New System.Drawing.Point(345, 80)
        Me.chkUniversalParts.Name = "chkUniversalParts"
        Me.chkUniversalParts.Size = New System.Drawing.Size(126, 17)
        Me.chkUniversalParts.TabIndex = 85
        Me.chkUniversalParts.Text = "Universal part search"
        Me.chkUniversalParts.UseVisualStyleBackColor = True
        '
        'chkCertificate
        '
        Me.chkCertificate.AutoSize = True
        Me.chkCertificate.BackColor = System.Drawing.Color.Transparent
        Me.chkCertificate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCertificate.Location = New System.Drawing.Point(4, 220)
        Me.chkCertificate.Name = "chkCertificate"
        Me.chkCertificate.Size = New System.Drawing.Size(162, 17)
        Me.chkCertificate.TabIndex = 37
        Me.chkCertificate.Text = "Certificate of Conformity"
        Me.chkCertificate.UseVisualStyleBackColor = False
        '
        'txtBatchNo
        '
        Me.txtBatchNo.Location = New System.Drawing.Point(55, 20)
        Me.txtBatchNo.Name = "txtBatchNo"
        Me.txtBatchNo.Size = New System.Drawing.Size(284, 20)
        Me.txtBatchNo.TabIndex = 13
        '
        'lblPartReleaseNo
        '
        Me.lblPartReleaseNo.AutoSize = True
        Me.lblPartReleaseNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartReleaseNo.Location = New System.Drawing.Point(35, 60)
        Me.lblPartReleaseNo.Name = "lblPartReleaseNo"
        Me.lblPartReleaseNo.Size = New System.Drawing.Size(23, 29)
        Me.lblPartReleaseNo.TabIndex = 12
        Me.lblPartReleaseNo.Tag = "Job specific"
        Me.lblPartReleaseNo.Text = "*"
        '
        'lblPartSerialNo
        '
        Me.lblPartSerialNo.AutoSize = True
        Me.lblPartSerialNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartSerialNo.Location = New System.Drawing.Point(35, 40)
        Me.lblPartSerialNo.Name = "lblPartSerialNo"
        Me.lblPartSerialNo.Size = New System.Drawing.Size(23, 29)
        Me.lblPartSerialNo.TabIndex = 12
        Me.lblPartSerialNo.Tag = "Job specific"
        Me.lblPartSerialNo.Text = "*"
        '
        'lblPartBatchNo
        '
        Me.lblPartBatchNo.AutoSize = True
        Me.lblPartBatchNo.Location = New System.Drawing.Point(6, 24)
        Me.lblPartBatchNo.Name = "lblPartBatchNo"
        Me.lblPartBatchNo.Size = New System.Drawing.Size(50, 13)
        Me.lblPartBatchNo.TabIndex = 12
        Me.lblPartBatchNo.Text = "Batch no"
        '
        'tabHistory
        '
        Me.tabHistory.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabHistory.Controls.Add(Me.btnConvertToJob)
        Me.tabHistory.Controls.Add(Me.tabPartHistory)
        Me.tabHistory.Controls.Add(Me.btnGetHistory)
        Me.tabHistory.Location = New System.Drawing.Point(4, 22)
        Me.tabHistory.Name = "tabHistory"
        Me.tabHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHistory.Size = New System.Drawing.Size(478, 309)
        Me.tabHistory.TabIndex = 1
        Me.tabHistory.Text = "History"
        '
        'btnConvertToJob
        '
        Me.btnConvertToJob.Enabled = False
        Me.btnConvertToJob.Location = New System.Drawing.Point(183, 270)
        Me.btnConvertToJob.Name = "btnConvertToJob"
        Me.btnConvertToJob.Size = New System.Drawing.Size(101, 35)
        Me.btnConvertToJob.TabIndex = 38
        Me.btnConvertToJob.Text = "Convert to job"
        Me.btnConvertToJob.UseVisualStyleBackColor = True
        '
        'tabPartHistory
        '
        Me.tabPartHistory.Controls.Add(Me.tabProcessing)
        Me.tabPartHistory.Controls.Add(Me.tabPriceBook)
        Me.tabPartHistory.Location = New System.Drawing.Point(1, 3)
        Me.tabPartHistory.Name = "tabPartHistory"
        Me.tabPartHistory.SelectedIndex = 0
        Me.tabPartHistory.Size = New System.Drawing.Size(474, 267)
        Me.tabPartHistory.TabIndex = 37
        '
        'tabProcessing
        '
        Me.tabProcessing.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabProcessing.Controls.Add(Me.lblPriceReviewDaysAgo)
        Me.tabProcessing.Controls.Add(Me.lblProcessedDaysAgo)
        Me.tabProcessing.Controls.Add(Me.txtLastPriceReview)
        Me.tabProcessing.Controls.Add(Me.lblReviewDays)
        Me.tabProcessing.Controls.Add(Me.lblLastPriced)
        Me.tabProcessing.Controls.Add(Me.dgvJobHistory)
        Me.tabProcessing.Controls.Add(Me.txtLastProcessed)
        Me.tabProcessing.Controls.Add(Me.lblLastProcessed)
        Me.tabProcessing.Location = New System.Drawing.Point(4, 22)
        Me.tabProcessing.Name = "tabProcessing"
        Me.tabProcessing.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProcessing.Size = New System.Drawing.Size(466, 241)
        Me.tabProcessing.TabIndex = 0
        Me.tabProcessing.Text = "Processing"
        '
        'lblPriceReviewDaysAgo
        '
        Me.lblPriceReviewDaysAgo.AutoSize = True
        Me.lblPriceReviewDaysAgo.Location = New System.Drawing.Point(263, 222)
        Me.lblPriceReviewDaysAgo.Name = "lblPriceReviewDaysAgo"
        Me.lblPriceReviewDaysAgo.Size = New System.Drawing.Size(65, 13)
        Me.lblPriceReviewDaysAgo.TabIndex = 282
        Me.lblPriceReviewDaysAgo.Text = "(0 days ago)"
        '
        'lblProcessedDaysAgo
        '
        Me.lblProcessedDaysAgo.AutoSize = True
        Me.lblProcessedDaysAgo.Location = New System.Drawing.Point(263, 202)
        Me.lblProcessedDaysAgo.Name = "lblProcessedDaysAgo"
        Me.lblProcessedDaysAgo.Size = New System.Drawing.Size(65, 13)
        Me.lblProcessedDaysAgo.TabIndex = 281
        Me.lblProcessedDaysAgo.Text = "(0 days ago)"
        '
        'txtLastPriceReview
        '
        Me.txtLastPriceReview.Enabled = False
        Me.txtLastPriceReview.Location = New System.Drawing.Point(126, 219)
        Me.txtLastPriceReview.Name = "txtLastPriceReview"
        Me.txtLastPriceReview.Size = New System.Drawing.Size(131, 20)
        Me.txtLastPriceReview.TabIndex = 280
        Me.txtLastPriceReview.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblReviewDays
        '
        Me.lblReviewDays.AutoSize = True
        Me.lblReviewDays.Location = New System.Drawing.Point(344, 222)
        Me.lblReviewDays.Name = "lblReviewDays"
        Me.lblReviewDays.Size = New System.Drawing.Size(106, 13)
        Me.lblReviewDays.TabIndex = 279
        Me.lblReviewDays.Text = "Review every 0 days"
        '
        'lblLastPriced
        '
        Me.lblLastPriced.AutoSize = True
        Me.lblLastPriced.Location = New System.Drawing.Point(6, 222)
        Me.lblLastPriced.Name = "lblLastPriced"
        Me.lblLastPriced.Size = New System.Drawing.Size(87, 13)
        Me.lblLastPriced.TabIndex = 224
        Me.lblLastPriced.Text = "Last price review"
        '
        'dgvJobHistory
        '
        Me.dgvJobHistory.AllowUserToAddRows = False
        Me.dgvJobHistory.AllowUserToDeleteRows = False
        Me.dgvJobHistory.AllowUserToOrderColumns = True
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvJobHistory.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvJobHistory.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobHistory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dgvJobHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvJobHistory.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgvJobHistory.Location = New System.Drawing.Point(6, 6)
        Me.dgvJobHistory.Name = "dgvJobHistory"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobHistory.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.dgvJobHistory.RowHeadersVisible = False
        Me.dgvJobHistory.RowHeadersWidth = 28
        Me.dgvJobHistory.Size = New System.Drawing.Size(457, 187)
        Me.dgvJobHistory.TabIndex = 0
        '
        'txtLastProcessed
        '
        Me.txtLastProcessed.Enabled = False
        Me.txtLastProcessed.Location = New System.Drawing.Point(126, 199)
        Me.txtLastProcessed.Name = "txtLastProcessed"
        Me.txtLastProcessed.Size = New System.Drawing.Size(131, 20)
        Me.txtLastProcessed.TabIndex = 31
        Me.txtLastProcessed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLastProcessed
        '
        Me.lblLastProcessed.AutoSize = True
        Me.lblLastProcessed.Location = New System.Drawing.Point(14, 202)
        Me.lblLastProcessed.Name = "lblLastProcessed"
        Me.lblLastProcessed.Size = New System.Drawing.Size(79, 13)
        Me.lblLastProcessed.TabIndex = 32
        Me.lblLastProcessed.Text = "Last processed"
        '
        'tabPriceBook
        '
        Me.tabPriceBook.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPriceBook.Controls.Add(Me.dgvPriceBook)
        Me.tabPriceBook.Location = New System.Drawing.Point(4, 22)
        Me.tabPriceBook.Name = "tabPriceBook"
        Me.tabPriceBook.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPriceBook.Size = New System.Drawing.Size(466, 241)
        Me.tabPriceBook.TabIndex = 1
        Me.tabPriceBook.Text = "Quotations"
        '
        'dgvPriceBook
        '
        Me.dgvPriceBook.AllowUserToAddRows = False
        Me.dgvPriceBook.AllowUserToDeleteRows = False
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvPriceBook.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle21
        Me.dgvPriceBook.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPriceBook.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.dgvPriceBook.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPriceBook.DefaultCellStyle = DataGridViewCellStyle23
        Me.dgvPriceBook.Location = New System.Drawing.Point(4, 6)
        Me.dgvPriceBook.MultiSelect = False
        Me.dgvPriceBook.Name = "dgvPriceBook"
        Me.dgvPriceBook.ReadOnly = True
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPriceBook.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.dgvPriceBook.RowHeadersVisible = False
        Me.dgvPriceBook.Size = New System.Drawing.Size(459, 230)
        Me.dgvPriceBook.TabIndex = 33
        '
        'btnGetHistory
        '
        Me.btnGetHistory.Location = New System.Drawing.Point(5, 270)
        Me.btnGetHistory.Name = "btnGetHistory"
        Me.btnGetHistory.Size = New System.Drawing.Size(172, 35)
        Me.btnGetHistory.TabIndex = 36
        Me.btnGetHistory.Text = "Refresh History && Load Job Data"
        Me.btnGetHistory.UseVisualStyleBackColor = True
        '
        'tabPicture
        '
        Me.tabPicture.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPicture.Controls.Add(Me.txtAltPhoto)
        Me.tabPicture.Controls.Add(Me.lblNoPicture)
        Me.tabPicture.Controls.Add(Me.btnSavePhoto)
        Me.tabPicture.Controls.Add(Me.txtPhotoFile)
        Me.tabPicture.Controls.Add(Me.btnOpenPhoto)
        Me.tabPicture.Controls.Add(Me.picPartPhoto)
        Me.tabPicture.Location = New System.Drawing.Point(4, 22)
        Me.tabPicture.Name = "tabPicture"
        Me.tabPicture.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPicture.Size = New System.Drawing.Size(478, 309)
        Me.tabPicture.TabIndex = 2
        Me.tabPicture.Text = "Picture"
        '
        'txtAltPhoto
        '
        Me.txtAltPhoto.Enabled = False
        Me.txtAltPhoto.Location = New System.Drawing.Point(7, 253)
        Me.txtAltPhoto.Multiline = True
        Me.txtAltPhoto.Name = "txtAltPhoto"
        Me.txtAltPhoto.Size = New System.Drawing.Size(468, 50)
        Me.txtAltPhoto.TabIndex = 49
        Me.txtAltPhoto.Visible = False
        '
        'lblNoPicture
        '
        Me.lblNoPicture.BackColor = System.Drawing.SystemColors.HotTrack
        Me.lblNoPicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoPicture.ForeColor = System.Drawing.Color.White
        Me.lblNoPicture.Location = New System.Drawing.Point(85, 65)
        Me.lblNoPicture.Name = "lblNoPicture"
        Me.lblNoPicture.Size = New System.Drawing.Size(308, 113)
        Me.lblNoPicture.TabIndex = 48
        Me.lblNoPicture.Text = "No picture found"
        Me.lblNoPicture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNoPicture.Visible = False
        '
        'btnSavePhoto
        '
        Me.btnSavePhoto.Location = New System.Drawing.Point(7, 278)
        Me.btnSavePhoto.Name = "btnSavePhoto"
        Me.btnSavePhoto.Size = New System.Drawing.Size(66, 25)
        Me.btnSavePhoto.TabIndex = 47
        Me.btnSavePhoto.Text = "Save"
        Me.btnSavePhoto.UseVisualStyleBackColor = True
        '
        'txtPhotoFile
        '
        Me.txtPhotoFile.Enabled = False
        Me.txtPhotoFile.Location = New System.Drawing.Point(76, 253)
        Me.txtPhotoFile.Multiline = True
        Me.txtPhotoFile.Name = "txtPhotoFile"
        Me.txtPhotoFile.Size = New System.Drawing.Size(396, 50)
        Me.txtPhotoFile.TabIndex = 46
        '
        'btnOpenPhoto
        '
        Me.btnOpenPhoto.Location = New System.Drawing.Point(7, 253)
        Me.btnOpenPhoto.Name = "btnOpenPhoto"
        Me.btnOpenPhoto.Size = New System.Drawing.Size(66, 25)
        Me.btnOpenPhoto.TabIndex = 45
        Me.btnOpenPhoto.Text = "Open"
        Me.btnOpenPhoto.UseVisualStyleBackColor = True
        '
        'picPartPhoto
        '
        Me.picPartPhoto.BackColor = System.Drawing.SystemColors.HotTrack
        Me.picPartPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picPartPhoto.Location = New System.Drawing.Point(50, 8)
        Me.picPartPhoto.Name = "picPartPhoto"
        Me.picPartPhoto.Size = New System.Drawing.Size(377, 244)
        Me.picPartPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPartPhoto.TabIndex = 44
        Me.picPartPhoto.TabStop = False
        '
        'tabNotes
        '
        Me.tabNotes.BackColor = System.Drawing.Color.Gold
        Me.tabNotes.Controls.Add(Me.lblNCRQuality)
        Me.tabNotes.Controls.Add(Me.lblQA)
        Me.tabNotes.Controls.Add(Me.txtPartQNotes)
        Me.tabNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNotes.Size = New System.Drawing.Size(478, 309)
        Me.tabNotes.TabIndex = 3
        Me.tabNotes.Text = "Alerts"
        '
        'lblNCRQuality
        '
        Me.lblNCRQuality.BackColor = System.Drawing.Color.Gold
        Me.lblNCRQuality.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNCRQuality.ForeColor = System.Drawing.Color.Tomato
        Me.lblNCRQuality.Location = New System.Drawing.Point(5, 265)
        Me.lblNCRQuality.Name = "lblNCRQuality"
        Me.lblNCRQuality.Size = New System.Drawing.Size(465, 29)
        Me.lblNCRQuality.TabIndex = 51
        Me.lblNCRQuality.Text = "Read only. To add / edit the Quality Alert refer to the Quality Module"
        Me.lblNCRQuality.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQA
        '
        Me.lblQA.BackColor = System.Drawing.Color.Gold
        Me.lblQA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQA.ForeColor = System.Drawing.Color.DarkRed
        Me.lblQA.Location = New System.Drawing.Point(5, 5)
        Me.lblQA.Name = "lblQA"
        Me.lblQA.Size = New System.Drawing.Size(465, 45)
        Me.lblQA.TabIndex = 49
        Me.lblQA.Text = "Non Conformance Reports (NCRs) Defect Reports (DRs) Route Cause Correctice Action" & _
    " (RCCA)"
        Me.lblQA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPartQNotes
        '
        Me.txtPartQNotes.Location = New System.Drawing.Point(6, 55)
        Me.txtPartQNotes.MaxLength = 2500
        Me.txtPartQNotes.Multiline = True
        Me.txtPartQNotes.Name = "txtPartQNotes"
        Me.txtPartQNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPartQNotes.Size = New System.Drawing.Size(469, 200)
        Me.txtPartQNotes.TabIndex = 1
        '
        'tabPartInformation
        '
        Me.tabPartInformation.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPartInformation.Controls.Add(Me.tabPartInfo)
        Me.tabPartInformation.Location = New System.Drawing.Point(4, 22)
        Me.tabPartInformation.Name = "tabPartInformation"
        Me.tabPartInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPartInformation.Size = New System.Drawing.Size(478, 309)
        Me.tabPartInformation.TabIndex = 4
        Me.tabPartInformation.Text = "Part Information"
        '
        'tabPartInfo
        '
        Me.tabPartInfo.Controls.Add(Me.tabPartInfo1)
        Me.tabPartInfo.Controls.Add(Me.tabPartNotes)
        Me.tabPartInfo.Location = New System.Drawing.Point(0, 0)
        Me.tabPartInfo.Name = "tabPartInfo"
        Me.tabPartInfo.SelectedIndex = 0
        Me.tabPartInfo.Size = New System.Drawing.Size(480, 310)
        Me.tabPartInfo.TabIndex = 128
        '
        'tabPartInfo1
        '
        Me.tabPartInfo1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPartInfo1.Controls.Add(Me.chkPriceReviewed)
        Me.tabPartInfo1.Controls.Add(Me.lblRiskValue)
        Me.tabPartInfo1.Controls.Add(Me.btnContractReview)
        Me.tabPartInfo1.Controls.Add(Me.lblPOC)
        Me.tabPartInfo1.Controls.Add(Me.cboPOC)
        Me.tabPartInfo1.Controls.Add(Me.txtPIss)
        Me.tabPartInfo1.Controls.Add(Me.lblProcessingSummary)
        Me.tabPartInfo1.Controls.Add(Me.btnSavePartDetails)
        Me.tabPartInfo1.Controls.Add(Me.txtJigging)
        Me.tabPartInfo1.Controls.Add(Me.cboSubstrate)
        Me.tabPartInfo1.Controls.Add(Me.pnlITAR)
        Me.tabPartInfo1.Controls.Add(Me.txtLoadTime)
        Me.tabPartInfo1.Controls.Add(Me.cboJigging)
        Me.tabPartInfo1.Controls.Add(Me.lblLoadTime)
        Me.tabPartInfo1.Controls.Add(Me.lblSubstrate)
        Me.tabPartInfo1.Controls.Add(Me.txtPartInfoPrice)
        Me.tabPartInfo1.Controls.Add(Me.lblJigging)
        Me.tabPartInfo1.Controls.Add(Me.txtPartName)
        Me.tabPartInfo1.Controls.Add(Me.txtPartNo)
        Me.tabPartInfo1.Controls.Add(Me.txtJigLoad)
        Me.tabPartInfo1.Controls.Add(Me.txtPartRef)
        Me.tabPartInfo1.Controls.Add(Me.lblJigLoad)
        Me.tabPartInfo1.Controls.Add(Me.lblPartPrice)
        Me.tabPartInfo1.Controls.Add(Me.lblJigQty)
        Me.tabPartInfo1.Controls.Add(Me.lblPartName)
        Me.tabPartInfo1.Controls.Add(Me.txtJigQty)
        Me.tabPartInfo1.Controls.Add(Me.lblPartNo)
        Me.tabPartInfo1.Controls.Add(Me.txtPartDimensions)
        Me.tabPartInfo1.Controls.Add(Me.lblPartRef)
        Me.tabPartInfo1.Controls.Add(Me.lblWeight)
        Me.tabPartInfo1.Controls.Add(Me.lblUniversalPart)
        Me.tabPartInfo1.Controls.Add(Me.txtWeight)
        Me.tabPartInfo1.Controls.Add(Me.lblSurfaceArea)
        Me.tabPartInfo1.Controls.Add(Me.lblLength)
        Me.tabPartInfo1.Controls.Add(Me.txtSurfaceArea)
        Me.tabPartInfo1.Controls.Add(Me.lblWidth)
        Me.tabPartInfo1.Controls.Add(Me.txtWidth)
        Me.tabPartInfo1.Controls.Add(Me.txtLength)
        Me.tabPartInfo1.Controls.Add(Me.txtHeight)
        Me.tabPartInfo1.Controls.Add(Me.lblHeight)
        Me.tabPartInfo1.Location = New System.Drawing.Point(4, 22)
        Me.tabPartInfo1.Name = "tabPartInfo1"
        Me.tabPartInfo1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPartInfo1.Size = New System.Drawing.Size(472, 284)
        Me.tabPartInfo1.TabIndex = 0
        Me.tabPartInfo1.Text = "Part name && processing detail"
        '
        'chkPriceReviewed
        '
        Me.chkPriceReviewed.AutoSize = True
        Me.chkPriceReviewed.Location = New System.Drawing.Point(293, 264)
        Me.chkPriceReviewed.Name = "chkPriceReviewed"
        Me.chkPriceReviewed.Size = New System.Drawing.Size(96, 17)
        Me.chkPriceReviewed.TabIndex = 278
        Me.chkPriceReviewed.Text = "Price reviewed"
        Me.chkPriceReviewed.UseVisualStyleBackColor = True
        '
        'lblRiskValue
        '
        Me.lblRiskValue.AutoSize = True
        Me.lblRiskValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRiskValue.ForeColor = System.Drawing.Color.Black
        Me.lblRiskValue.Location = New System.Drawing.Point(73, 256)
        Me.lblRiskValue.Name = "lblRiskValue"
        Me.lblRiskValue.Size = New System.Drawing.Size(114, 13)
        Me.lblRiskValue.TabIndex = 277
        Me.lblRiskValue.Text = "Risk not evaluated"
        '
        'btnContractReview
        '
        Me.btnContractReview.Location = New System.Drawing.Point(357, 175)
        Me.btnContractReview.Name = "btnContractReview"
        Me.btnContractReview.Size = New System.Drawing.Size(107, 33)
        Me.btnContractReview.TabIndex = 232
        Me.btnContractReview.Text = "Contract Review"
        Me.btnContractReview.UseVisualStyleBackColor = True
        '
        'lblPOC
        '
        Me.lblPOC.AutoSize = True
        Me.lblPOC.Location = New System.Drawing.Point(32, 87)
        Me.lblPOC.Name = "lblPOC"
        Me.lblPOC.Size = New System.Drawing.Size(29, 13)
        Me.lblPOC.TabIndex = 231
        Me.lblPOC.Tag = "Process Operation Code"
        Me.lblPOC.Text = "POC"
        '
        'cboPOC
        '
        Me.cboPOC.FormattingEnabled = True
        Me.cboPOC.Location = New System.Drawing.Point(67, 84)
        Me.cboPOC.Name = "cboPOC"
        Me.cboPOC.Size = New System.Drawing.Size(398, 21)
        Me.cboPOC.TabIndex = 230
        Me.cboPOC.Tag = "Process Operation Code"
        '
        'txtPIss
        '
        Me.txtPIss.Location = New System.Drawing.Point(389, 43)
        Me.txtPIss.MaxLength = 30
        Me.txtPIss.Name = "txtPIss"
        Me.txtPIss.Size = New System.Drawing.Size(77, 20)
        Me.txtPIss.TabIndex = 229
        Me.txtPIss.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblProcessingSummary
        '
        Me.lblProcessingSummary.AutoSize = True
        Me.lblProcessingSummary.Location = New System.Drawing.Point(6, 234)
        Me.lblProcessingSummary.Name = "lblProcessingSummary"
        Me.lblProcessingSummary.Size = New System.Drawing.Size(105, 13)
        Me.lblProcessingSummary.TabIndex = 128
        Me.lblProcessingSummary.Text = "Processing Summary"
        '
        'btnSavePartDetails
        '
        Me.btnSavePartDetails.Location = New System.Drawing.Point(395, 240)
        Me.btnSavePartDetails.Name = "btnSavePartDetails"
        Me.btnSavePartDetails.Size = New System.Drawing.Size(70, 36)
        Me.btnSavePartDetails.TabIndex = 29
        Me.btnSavePartDetails.Text = "Update"
        Me.btnSavePartDetails.UseVisualStyleBackColor = True
        '
        'txtJigging
        '
        Me.txtJigging.Location = New System.Drawing.Point(9, 178)
        Me.txtJigging.MaxLength = 255
        Me.txtJigging.Multiline = True
        Me.txtJigging.Name = "txtJigging"
        Me.txtJigging.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtJigging.Size = New System.Drawing.Size(347, 30)
        Me.txtJigging.TabIndex = 94
        '
        'cboSubstrate
        '
        Me.cboSubstrate.FormattingEnabled = True
        Me.cboSubstrate.Location = New System.Drawing.Point(67, 65)
        Me.cboSubstrate.Name = "cboSubstrate"
        Me.cboSubstrate.Size = New System.Drawing.Size(398, 21)
        Me.cboSubstrate.TabIndex = 28
        '
        'pnlITAR
        '
        Me.pnlITAR.BackColor = System.Drawing.Color.Yellow
        Me.pnlITAR.Controls.Add(Me.lblITARMessage)
        Me.pnlITAR.Location = New System.Drawing.Point(2, 250)
        Me.pnlITAR.Name = "pnlITAR"
        Me.pnlITAR.Size = New System.Drawing.Size(57, 34)
        Me.pnlITAR.TabIndex = 91
        Me.pnlITAR.Visible = False
        '
        'lblITARMessage
        '
        Me.lblITARMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblITARMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblITARMessage.ForeColor = System.Drawing.Color.DarkRed
        Me.lblITARMessage.Location = New System.Drawing.Point(5, 6)
        Me.lblITARMessage.Name = "lblITARMessage"
        Me.lblITARMessage.Size = New System.Drawing.Size(49, 25)
        Me.lblITARMessage.TabIndex = 57
        Me.lblITARMessage.Text = "ITAR"
        Me.lblITARMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLoadTime
        '
        Me.txtLoadTime.Location = New System.Drawing.Point(415, 214)
        Me.txtLoadTime.Name = "txtLoadTime"
        Me.txtLoadTime.Size = New System.Drawing.Size(50, 20)
        Me.txtLoadTime.TabIndex = 124
        Me.txtLoadTime.Text = "0"
        Me.txtLoadTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboJigging
        '
        Me.cboJigging.FormattingEnabled = True
        Me.cboJigging.Location = New System.Drawing.Point(10, 152)
        Me.cboJigging.MaxLength = 100
        Me.cboJigging.Name = "cboJigging"
        Me.cboJigging.Size = New System.Drawing.Size(454, 21)
        Me.cboJigging.TabIndex = 27
        '
        'lblLoadTime
        '
        Me.lblLoadTime.AutoSize = True
        Me.lblLoadTime.Location = New System.Drawing.Point(325, 219)
        Me.lblLoadTime.Name = "lblLoadTime"
        Me.lblLoadTime.Size = New System.Drawing.Size(83, 13)
        Me.lblLoadTime.TabIndex = 127
        Me.lblLoadTime.Text = "Load time (mins)"
        '
        'lblSubstrate
        '
        Me.lblSubstrate.AutoSize = True
        Me.lblSubstrate.Location = New System.Drawing.Point(18, 68)
        Me.lblSubstrate.Name = "lblSubstrate"
        Me.lblSubstrate.Size = New System.Drawing.Size(44, 13)
        Me.lblSubstrate.TabIndex = 16
        Me.lblSubstrate.Text = "Material"
        '
        'txtPartInfoPrice
        '
        Me.txtPartInfoPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartInfoPrice.Location = New System.Drawing.Point(324, 240)
        Me.txtPartInfoPrice.Name = "txtPartInfoPrice"
        Me.txtPartInfoPrice.Size = New System.Drawing.Size(65, 22)
        Me.txtPartInfoPrice.TabIndex = 92
        Me.txtPartInfoPrice.Text = "0.00"
        Me.txtPartInfoPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblJigging
        '
        Me.lblJigging.AutoSize = True
        Me.lblJigging.Location = New System.Drawing.Point(8, 135)
        Me.lblJigging.Name = "lblJigging"
        Me.lblJigging.Size = New System.Drawing.Size(126, 13)
        Me.lblJigging.TabIndex = 15
        Me.lblJigging.Text = "Jigging and loading detail"
        '
        'txtPartName
        '
        Me.txtPartName.Location = New System.Drawing.Point(67, 43)
        Me.txtPartName.Name = "txtPartName"
        Me.txtPartName.Size = New System.Drawing.Size(318, 20)
        Me.txtPartName.TabIndex = 21
        '
        'txtPartNo
        '
        Me.txtPartNo.Location = New System.Drawing.Point(67, 24)
        Me.txtPartNo.Name = "txtPartNo"
        Me.txtPartNo.Size = New System.Drawing.Size(399, 20)
        Me.txtPartNo.TabIndex = 20
        '
        'txtJigLoad
        '
        Me.txtJigLoad.Location = New System.Drawing.Point(260, 214)
        Me.txtJigLoad.Name = "txtJigLoad"
        Me.txtJigLoad.Size = New System.Drawing.Size(50, 20)
        Me.txtJigLoad.TabIndex = 123
        Me.txtJigLoad.Text = "0"
        Me.txtJigLoad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPartRef
        '
        Me.txtPartRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartRef.Location = New System.Drawing.Point(128, 2)
        Me.txtPartRef.Name = "txtPartRef"
        Me.txtPartRef.Size = New System.Drawing.Size(224, 20)
        Me.txtPartRef.TabIndex = 19
        '
        'lblJigLoad
        '
        Me.lblJigLoad.AutoSize = True
        Me.lblJigLoad.Location = New System.Drawing.Point(155, 219)
        Me.lblJigLoad.Name = "lblJigLoad"
        Me.lblJigLoad.Size = New System.Drawing.Size(101, 13)
        Me.lblJigLoad.TabIndex = 126
        Me.lblJigLoad.Text = "Jigs / wires per load"
        '
        'lblPartPrice
        '
        Me.lblPartPrice.AutoSize = True
        Me.lblPartPrice.Location = New System.Drawing.Point(290, 245)
        Me.lblPartPrice.Name = "lblPartPrice"
        Me.lblPartPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPartPrice.TabIndex = 93
        Me.lblPartPrice.Text = "Price"
        '
        'lblJigQty
        '
        Me.lblJigQty.AutoSize = True
        Me.lblJigQty.Location = New System.Drawing.Point(25, 219)
        Me.lblJigQty.Name = "lblJigQty"
        Me.lblJigQty.Size = New System.Drawing.Size(67, 13)
        Me.lblJigQty.TabIndex = 125
        Me.lblJigQty.Text = "Jig / wire qty"
        '
        'lblPartName
        '
        Me.lblPartName.AutoSize = True
        Me.lblPartName.Location = New System.Drawing.Point(7, 46)
        Me.lblPartName.Name = "lblPartName"
        Me.lblPartName.Size = New System.Drawing.Size(55, 13)
        Me.lblPartName.TabIndex = 13
        Me.lblPartName.Text = "Part name"
        '
        'txtJigQty
        '
        Me.txtJigQty.Location = New System.Drawing.Point(95, 214)
        Me.txtJigQty.Name = "txtJigQty"
        Me.txtJigQty.Size = New System.Drawing.Size(50, 20)
        Me.txtJigQty.TabIndex = 122
        Me.txtJigQty.Text = "0"
        Me.txtJigQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPartNo
        '
        Me.lblPartNo.AutoSize = True
        Me.lblPartNo.Location = New System.Drawing.Point(15, 27)
        Me.lblPartNo.Name = "lblPartNo"
        Me.lblPartNo.Size = New System.Drawing.Size(41, 13)
        Me.lblPartNo.TabIndex = 12
        Me.lblPartNo.Text = "Part no"
        '
        'txtPartDimensions
        '
        Me.txtPartDimensions.Enabled = False
        Me.txtPartDimensions.Location = New System.Drawing.Point(13, 98)
        Me.txtPartDimensions.Name = "txtPartDimensions"
        Me.txtPartDimensions.Size = New System.Drawing.Size(10, 20)
        Me.txtPartDimensions.TabIndex = 22
        Me.txtPartDimensions.Visible = False
        '
        'lblPartRef
        '
        Me.lblPartRef.AutoSize = True
        Me.lblPartRef.Location = New System.Drawing.Point(8, 7)
        Me.lblPartRef.Name = "lblPartRef"
        Me.lblPartRef.Size = New System.Drawing.Size(121, 13)
        Me.lblPartRef.TabIndex = 11
        Me.lblPartRef.Text = "Internal ref / Prime OEM"
        '
        'lblWeight
        '
        Me.lblWeight.AutoSize = True
        Me.lblWeight.Location = New System.Drawing.Point(122, 114)
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Size = New System.Drawing.Size(32, 13)
        Me.lblWeight.TabIndex = 104
        Me.lblWeight.Text = "Mass"
        '
        'lblUniversalPart
        '
        Me.lblUniversalPart.AutoSize = True
        Me.lblUniversalPart.ForeColor = System.Drawing.Color.Blue
        Me.lblUniversalPart.Location = New System.Drawing.Point(357, 4)
        Me.lblUniversalPart.Name = "lblUniversalPart"
        Me.lblUniversalPart.Size = New System.Drawing.Size(100, 13)
        Me.lblUniversalPart.TabIndex = 30
        Me.lblUniversalPart.Text = "UNIVERSAL PART"
        '
        'txtWeight
        '
        Me.txtWeight.Location = New System.Drawing.Point(156, 111)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(50, 20)
        Me.txtWeight.TabIndex = 103
        Me.txtWeight.Text = "0.00"
        Me.txtWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSurfaceArea
        '
        Me.lblSurfaceArea.AutoSize = True
        Me.lblSurfaceArea.Location = New System.Drawing.Point(29, 114)
        Me.lblSurfaceArea.Name = "lblSurfaceArea"
        Me.lblSurfaceArea.Size = New System.Drawing.Size(29, 13)
        Me.lblSurfaceArea.TabIndex = 102
        Me.lblSurfaceArea.Text = "Area"
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(287, 114)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(13, 13)
        Me.lblLength.TabIndex = 100
        Me.lblLength.Text = "L"
        '
        'txtSurfaceArea
        '
        Me.txtSurfaceArea.Location = New System.Drawing.Point(66, 111)
        Me.txtSurfaceArea.Name = "txtSurfaceArea"
        Me.txtSurfaceArea.Size = New System.Drawing.Size(50, 20)
        Me.txtSurfaceArea.TabIndex = 101
        Me.txtSurfaceArea.Text = "0.00"
        Me.txtSurfaceArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(361, 116)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(45, 13)
        Me.lblWidth.TabIndex = 99
        Me.lblWidth.Text = "W / Dia"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(411, 111)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(55, 20)
        Me.txtWidth.TabIndex = 96
        Me.txtWidth.Text = "0.00"
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(301, 111)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(55, 20)
        Me.txtLength.TabIndex = 95
        Me.txtLength.Text = "0.00"
        Me.txtLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(226, 111)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(55, 20)
        Me.txtHeight.TabIndex = 97
        Me.txtHeight.Text = "0.00"
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Location = New System.Drawing.Point(213, 114)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(15, 13)
        Me.lblHeight.TabIndex = 98
        Me.lblHeight.Text = "H"
        '
        'tabPartNotes
        '
        Me.tabPartNotes.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabPartNotes.Controls.Add(Me.cboPretreat)
        Me.tabPartNotes.Controls.Add(Me.btnDuplicateSaveButton)
        Me.tabPartNotes.Controls.Add(Me.lblPretreat)
        Me.tabPartNotes.Controls.Add(Me.lblPacking)
        Me.tabPartNotes.Controls.Add(Me.txtPacking)
        Me.tabPartNotes.Controls.Add(Me.txtFreeForm)
        Me.tabPartNotes.Controls.Add(Me.txtPartProcessNotes)
        Me.tabPartNotes.Controls.Add(Me.txtPartNotes)
        Me.tabPartNotes.Controls.Add(Me.lblFreeForm)
        Me.tabPartNotes.Controls.Add(Me.lblPartProcessNotes)
        Me.tabPartNotes.Controls.Add(Me.lblPartNotes)
        Me.tabPartNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabPartNotes.Name = "tabPartNotes"
        Me.tabPartNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPartNotes.Size = New System.Drawing.Size(472, 284)
        Me.tabPartNotes.TabIndex = 1
        Me.tabPartNotes.Text = "Notes && Instructions"
        '
        'cboPretreat
        '
        Me.cboPretreat.FormattingEnabled = True
        Me.cboPretreat.Location = New System.Drawing.Point(57, 132)
        Me.cboPretreat.MaxLength = 100
        Me.cboPretreat.Name = "cboPretreat"
        Me.cboPretreat.Size = New System.Drawing.Size(405, 21)
        Me.cboPretreat.TabIndex = 312
        '
        'btnDuplicateSaveButton
        '
        Me.btnDuplicateSaveButton.Location = New System.Drawing.Point(392, 239)
        Me.btnDuplicateSaveButton.Name = "btnDuplicateSaveButton"
        Me.btnDuplicateSaveButton.Size = New System.Drawing.Size(70, 36)
        Me.btnDuplicateSaveButton.TabIndex = 311
        Me.btnDuplicateSaveButton.Text = "Update"
        Me.btnDuplicateSaveButton.UseVisualStyleBackColor = True
        '
        'lblPretreat
        '
        Me.lblPretreat.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPretreat.Location = New System.Drawing.Point(3, 125)
        Me.lblPretreat.Name = "lblPretreat"
        Me.lblPretreat.Size = New System.Drawing.Size(52, 34)
        Me.lblPretreat.TabIndex = 310
        Me.lblPretreat.Text = "Pre Treat"
        Me.lblPretreat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPacking
        '
        Me.lblPacking.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPacking.Location = New System.Drawing.Point(6, 159)
        Me.lblPacking.Name = "lblPacking"
        Me.lblPacking.Size = New System.Drawing.Size(49, 33)
        Me.lblPacking.TabIndex = 308
        Me.lblPacking.Text = "Packing Info"
        Me.lblPacking.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPacking
        '
        Me.txtPacking.Location = New System.Drawing.Point(57, 159)
        Me.txtPacking.MaxLength = 255
        Me.txtPacking.Multiline = True
        Me.txtPacking.Name = "txtPacking"
    End Sub

End Class
