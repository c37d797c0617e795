Partial Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrderProcessing))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlMJCOrder.Controls.Add(Me.lstMJCOrder)
        Me.pnlMJCOrder.Location = New System.Drawing.Point(644, 6)
        Me.pnlMJCOrder.Name = "pnlMJCOrder"
        Me.pnlMJCOrder.Size = New System.Drawing.Size(67, 20)
        Me.pnlMJCOrder.TabIndex = 42
        Me.pnlMJCOrder.Visible = False
        '
        'lstMJCOrder
        '
        Me.lstMJCOrder.FormattingEnabled = True
        Me.lstMJCOrder.Location = New System.Drawing.Point(0, 0)
        Me.lstMJCOrder.Name = "lstMJCOrder"
        Me.lstMJCOrder.Size = New System.Drawing.Size(58, 30)
        Me.lstMJCOrder.TabIndex = 0
        '
        'chkAllJobs
        '
        Me.chkAllJobs.AutoSize = True
        Me.chkAllJobs.Location = New System.Drawing.Point(190, 52)
        Me.chkAllJobs.Name = "chkAllJobs"
        Me.chkAllJobs.Size = New System.Drawing.Size(62, 17)
        Me.chkAllJobs.TabIndex = 44
        Me.chkAllJobs.Text = "All Jobs"
        Me.chkAllJobs.UseVisualStyleBackColor = True
        '
        'btnBookOutCheckedJobs
        '
        Me.btnBookOutCheckedJobs.Location = New System.Drawing.Point(8, 565)
        Me.btnBookOutCheckedJobs.Name = "btnBookOutCheckedJobs"
        Me.btnBookOutCheckedJobs.Size = New System.Drawing.Size(147, 33)
        Me.btnBookOutCheckedJobs.TabIndex = 43
        Me.btnBookOutCheckedJobs.Text = "Book out all checked jobs"
        Me.btnBookOutCheckedJobs.UseVisualStyleBackColor = True
        '
        'dgvMJCOrderJobs
        '
        Me.dgvMJCOrderJobs.AllowUserToAddRows = False
        Me.dgvMJCOrderJobs.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvMJCOrderJobs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMJCOrderJobs.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMJCOrderJobs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMJCOrderJobs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMJCOrderJobs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colJobRecID, Me.chkBookOutRow, Me.colJobNo, Me.COLORED, Me.colPart, Me.colOrderQty, Me.colProcessedQty, Me.colFinish, Me.colBatchText1, Me.colBatchText2, Me.colPacked, Me.colCOC, Me.colCoyId, Me.colBIQ, Me.COLPID})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMJCOrderJobs.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvMJCOrderJobs.Location = New System.Drawing.Point(277, 76)
        Me.dgvMJCOrderJobs.MultiSelect = False
        Me.dgvMJCOrderJobs.Name = "dgvMJCOrderJobs"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMJCOrderJobs.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvMJCOrderJobs.RowHeadersVisible = False
        Me.dgvMJCOrderJobs.RowHeadersWidth = 28
        Me.dgvMJCOrderJobs.Size = New System.Drawing.Size(908, 483)
        Me.dgvMJCOrderJobs.TabIndex = 2
        '
        'colJobRecID
        '
        Me.colJobRecID.HeaderText = "ID"
        Me.colJobRecID.Name = "colJobRecID"
        Me.colJobRecID.Visible = False
        '
        'chkBookOutRow
        '
        Me.chkBookOutRow.FalseValue = "0"
        Me.chkBookOutRow.HeaderText = " "
        Me.chkBookOutRow.Name = "chkBookOutRow"
        Me.chkBookOutRow.TrueValue = "1"
        '
        'colJobNo
        '
        Me.colJobNo.HeaderText = "JOB NO"
        Me.colJobNo.Name = "colJobNo"
        Me.colJobNo.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'COLORED
        '
        Me.COLORED.HeaderText = "ORDER"
        Me.COLORED.Name = "COLORED"
        '
        'colPart
        '
        Me.colPart.HeaderText = "PART"
        Me.colPart.Name = "colPart"
        '
        'colOrderQty
        '
        Me.colOrderQty.HeaderText = "QTY"
        Me.colOrderQty.Name = "colOrderQty"
        '
        'colProcessedQty
        '
        Me.colProcessedQty.HeaderText = "DONE"
        Me.colProcessedQty.Name = "colProcessedQty"
        '
        'colFinish
        '
        Me.colFinish.HeaderText = "FINISH"
        Me.colFinish.Name = "colFinish"
        '
        'colBatchText1
        '
        Me.colBatchText1.HeaderText = "TEXT"
        Me.colBatchText1.Name = "colBatchText1"
        '
        'colBatchText2
        '
        Me.colBatchText2.HeaderText = "TEXT"
        Me.colBatchText2.Name = "colBatchText2"
        '
        'colPacked
        '
        Me.colPacked.HeaderText = "PACKED"
        Me.colPacked.Name = "colPacked"
        '
        'colCOC
        '
        Me.colCOC.HeaderText = "COC"
        Me.colCOC.Name = "colCOC"
        Me.colCOC.Visible = False
        '
        'colCoyId
        '
        Me.colCoyId.HeaderText = "jcoyid"
        Me.colCoyId.Name = "colCoyId"
        Me.colCoyId.Visible = False
        '
        'colBIQ
        '
        Me.colBIQ.HeaderText = "BIQ"
        Me.colBIQ.Name = "colBIQ"
        Me.colBIQ.Visible = False
        '
        'COLPID
        '
        Me.COLPID.HeaderText = "PID"
        Me.COLPID.Name = "COLPID"
        Me.COLPID.Visible = False
        '
        'lblMJCOrderCustomer
        '
        Me.lblMJCOrderCustomer.AutoSize = True
        Me.lblMJCOrderCustomer.Location = New System.Drawing.Point(129, 27)
        Me.lblMJCOrderCustomer.Name = "lblMJCOrderCustomer"
        Me.lblMJCOrderCustomer.Size = New System.Drawing.Size(51, 13)
        Me.lblMJCOrderCustomer.TabIndex = 11
        Me.lblMJCOrderCustomer.Text = "Customer"
        '
        'dgvMJCOrder
        '
        Me.dgvMJCOrder.AllowUserToAddRows = False
        Me.dgvMJCOrder.AllowUserToDeleteRows = False
        Me.dgvMJCOrder.AllowUserToOrderColumns = True
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvMJCOrder.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvMJCOrder.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMJCOrder.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvMJCOrder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMJCOrder.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvMJCOrder.Location = New System.Drawing.Point(8, 76)
        Me.dgvMJCOrder.MultiSelect = False
        Me.dgvMJCOrder.Name = "dgvMJCOrder"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMJCOrder.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvMJCOrder.RowHeadersWidth = 28
        Me.dgvMJCOrder.Size = New System.Drawing.Size(263, 483)
        Me.dgvMJCOrder.TabIndex = 1
        '
        'txtMJCOrderCustomer
        '
        Me.txtMJCOrderCustomer.Location = New System.Drawing.Point(186, 24)
        Me.txtMJCOrderCustomer.Name = "txtMJCOrderCustomer"
        Me.txtMJCOrderCustomer.Size = New System.Drawing.Size(395, 20)
        Me.txtMJCOrderCustomer.TabIndex = 3
        '
        'pnlMJCorOrder
        '
        Me.pnlMJCorOrder.Controls.Add(Me.lblMJCOrder)
        Me.pnlMJCorOrder.Controls.Add(Me.radOrder)
        Me.pnlMJCorOrder.Controls.Add(Me.radMJC)
        Me.pnlMJCorOrder.Location = New System.Drawing.Point(8, 6)
        Me.pnlMJCorOrder.Name = "pnlMJCorOrder"
        Me.pnlMJCorOrder.Size = New System.Drawing.Size(110, 54)
        Me.pnlMJCorOrder.TabIndex = 0
        '
        'lblMJCOrder
        '
        Me.lblMJCOrder.AutoSize = True
        Me.lblMJCOrder.Location = New System.Drawing.Point(2, 4)
        Me.lblMJCOrder.Name = "lblMJCOrder"
        Me.lblMJCOrder.Size = New System.Drawing.Size(79, 13)
        Me.lblMJCOrder.TabIndex = 2
        Me.lblMJCOrder.Text = "Book out entire"
        '
        'radOrder
        '
        Me.radOrder.AutoSize = True
        Me.radOrder.Checked = True
        Me.radOrder.Location = New System.Drawing.Point(18, 16)
        Me.radOrder.Name = "radOrder"
        Me.radOrder.Size = New System.Drawing.Size(51, 17)
        Me.radOrder.TabIndex = 1
        Me.radOrder.TabStop = True
        Me.radOrder.Text = "Order"
        Me.radOrder.UseVisualStyleBackColor = True
        '
        'radMJC
        '
        Me.radMJC.AutoSize = True
        Me.radMJC.Location = New System.Drawing.Point(18, 33)
        Me.radMJC.Name = "radMJC"
        Me.radMJC.Size = New System.Drawing.Size(46, 17)
        Me.radMJC.TabIndex = 0
        Me.radMJC.Text = "MJC"
        Me.radMJC.UseVisualStyleBackColor = True
        '
        'cboPaperSource
        '
        Me.cboPaperSource.FormattingEnabled = True
        Me.cboPaperSource.Location = New System.Drawing.Point(1217, 457)
        Me.cboPaperSource.Name = "cboPaperSource"
        Me.cboPaperSource.Size = New System.Drawing.Size(135, 21)
        Me.cboPaperSource.TabIndex = 80
        '
        'tmrPnlRecListInvisible
        '
        Me.tmrPnlRecListInvisible.Interval = 200
        '
        'tmrLoaded
        '
        Me.tmrLoaded.Interval = 500
        '
        'ppdPrintPreview
        '
        Me.ppdPrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.ppdPrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.ppdPrintPreview.ClientSize = New System.Drawing.Size(400, 300)
        Me.ppdPrintPreview.Enabled = True
        Me.ppdPrintPreview.Icon = CType(resources.GetObject("ppdPrintPreview.Icon"), System.Drawing.Icon)
        Me.ppdPrintPreview.Name = "ppdPrintPreview"
        Me.ppdPrintPreview.Visible = False
        '
        'tmrTabbed
        '
        Me.tmrTabbed.Interval = 50
        '
        'tmrAlert
        '
        Me.tmrAlert.Interval = 500
        '
        'tmrPanelMove
        '
        Me.tmrPanelMove.Interval = 1
        '
        'tmrUnBookOut
        '
        Me.tmrUnBookOut.Interval = 900
        '
        'tmrBarcode
        '
        Me.tmrBarcode.Interval = 500
        '
        'pdgPrint
        '
        Me.pdgPrint.UseEXDialog = True
        '
        'tmrStatus
        '
        Me.tmrStatus.Interval = 3000
        '
        'tmrGetBatches
        '
        Me.tmrGetBatches.Interval = 500
        '
        'tmrRefreshData
        '
        Me.tmrRefreshData.Interval = 750
        '
        'tmrDBPolling
        '
        Me.tmrDBPolling.Interval = 10000
        '
        'tmrRefreshJIP
        '
        Me.tmrRefreshJIP.Interval = 3000
        '
        'tmrScroll
        '
        Me.tmrScroll.Interval = 400
        '
        'tmrDoPartPrompts
        '
        Me.tmrDoPartPrompts.Interval = 1000
        '
        'tmrSC
        '
        Me.tmrSC.Interval = 900
        '
        'tmrAttachPDFtoEmail
        '
        Me.tmrAttachPDFtoEmail.Interval = 3500
        '
        'tmrWaitOnOrdJobs
        '
        Me.tmrWaitOnOrdJobs.Interval = 1000
        '
        'tmrProgress
        '
        Me.tmrProgress.Interval = 500
        '
        'tmrOnHold
        '
        Me.tmrOnHold.Interval = 500
        '
        'frmOrderProcessing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1201, 648)
        Me.Controls.Add(Me.tabBookInOut)
        Me.Controls.Add(Me.cboPaperSource)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOrderProcessing"
        Me.ShowInTaskbar = False
        Me.Text = "Order Processing"
        Me.tabBookInOut.ResumeLayout(False)
        Me.tabBookIn.ResumeLayout(False)
        Me.tabBookIn.PerformLayout()
        Me.pnlRecList.ResumeLayout(False)
        Me.pnlCustomerNotes.ResumeLayout(False)
        Me.pnlCustomerNotes.PerformLayout()
        Me.pnlBookOut.ResumeLayout(False)
        Me.pnlBookOut.PerformLayout()
        CType(Me.dgvConfOrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOpenJob.ResumeLayout(False)
        Me.pnlOpenJob.PerformLayout()
        Me.tabQtys.ResumeLayout(False)
        Me.tabQtyPrice.ResumeLayout(False)
        Me.pnlQtyPrice.ResumeLayout(False)
        Me.pnlQtyPrice.PerformLayout()
        Me.pnlAccountsPassword.ResumeLayout(False)
        Me.pnlAccountsPassword.PerformLayout()
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlPrice.PerformLayout()
        Me.tabBatches.ResumeLayout(False)
        Me.pnlBookedOutInfo.ResumeLayout(False)
        Me.pnlBookedOutInfo.PerformLayout()
        CType(Me.dgvBatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSubCon.ResumeLayout(False)
        Me.tabSubCon.PerformLayout()
        CType(Me.dgvSubCon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabProcessDetails.ResumeLayout(False)
        Me.tabTreatments.ResumeLayout(False)
        Me.tabTreatments.PerformLayout()
        Me.pnlHighLight.ResumeLayout(False)
        Me.pnlHighLight.PerformLayout()
        CType(Me.dgvTreatments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFreeForm.ResumeLayout(False)
        Me.tabFreeForm.PerformLayout()
        Me.tabJobDetails.ResumeLayout(False)
        Me.tabDetails.ResumeLayout(False)
        Me.tabDetails.PerformLayout()
        Me.pnlWF.ResumeLayout(False)
        Me.pnlWF.PerformLayout()
        Me.pnlMemo.ResumeLayout(False)
        Me.pnlMemo.PerformLayout()
        Me.tabHistory.ResumeLayout(False)
        Me.tabPartHistory.ResumeLayout(False)
        Me.tabProcessing.ResumeLayout(False)
        Me.tabProcessing.PerformLayout()
        CType(Me.dgvJobHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPriceBook.ResumeLayout(False)
        CType(Me.dgvPriceBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPicture.ResumeLayout(False)
        Me.tabPicture.PerformLayout()
        CType(Me.picPartPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNotes.ResumeLayout(False)
        Me.tabNotes.PerformLayout()
        Me.tabPartInformation.ResumeLayout(False)
        Me.tabPartInfo.ResumeLayout(False)
        Me.tabPartInfo1.ResumeLayout(False)
        Me.tabPartInfo1.PerformLayout()
        Me.pnlITAR.ResumeLayout(False)
        Me.tabPartNotes.ResumeLayout(False)
        Me.tabPartNotes.PerformLayout()
        Me.tabAttachedDocuments.ResumeLayout(False)
        Me.pnlAttachedDocuments.ResumeLayout(False)
        Me.pnlAttachedDocuments.PerformLayout()
        CType(Me.picJimg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAttachedDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMJC.ResumeLayout(False)
        Me.tabMJC.PerformLayout()
        CType(Me.dgvMJCJobs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabJobsInProcess.ResumeLayout(False)
        Me.tabJobsInProcess.PerformLayout()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbOptions.ResumeLayout(False)
        Me.grbOptions.PerformLayout()
        Me.grbProfiles.ResumeLayout(False)
        CType(Me.picNoImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvPartPhotos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPartPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlJobNoSearch.ResumeLayout(False)
        Me.pnlJobNoSearch.PerformLayout()
        Me.panBarcode.ResumeLayout(False)
        CType(Me.dgvJobsInProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBookOut.ResumeLayout(False)
        Me.tabBookOut.PerformLayout()
        Me.pnlMJCOrder.ResumeLayout(False)
        CType(Me.dgvMJCOrderJobs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMJCOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMJCorOrder.ResumeLayout(False)
        Me.pnlMJCorOrder.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
