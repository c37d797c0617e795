<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContractReview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.chkApprovalsReq = New System.Windows.Forms.CheckBox()
        Me.chkAppHeld = New System.Windows.Forms.CheckBox()
        Me.chkSpecReq = New System.Windows.Forms.CheckBox()
        Me.chkSpecHeld = New System.Windows.Forms.CheckBox()
        Me.chkPartDrg = New System.Windows.Forms.CheckBox()
        Me.chkDrwgHeld = New System.Windows.Forms.CheckBox()
        Me.chkDimTol = New System.Windows.Forms.CheckBox()
        Me.chkDimTolCanDo = New System.Windows.Forms.CheckBox()
        Me.chkAccepCrit = New System.Windows.Forms.CheckBox()
        Me.chkAccCanDo = New System.Windows.Forms.CheckBox()
        Me.chkTestReq = New System.Windows.Forms.CheckBox()
        Me.chkTestCanDo = New System.Windows.Forms.CheckBox()
        Me.chkNDT = New System.Windows.Forms.CheckBox()
        Me.chkNDTCanDo = New System.Windows.Forms.CheckBox()
        Me.chkMask = New System.Windows.Forms.CheckBox()
        Me.chkMaskCD = New System.Windows.Forms.CheckBox()
        Me.chkHT = New System.Windows.Forms.CheckBox()
        Me.chkHTCD = New System.Windows.Forms.CheckBox()
        Me.chkSubCon = New System.Windows.Forms.CheckBox()
        Me.chkSCCD = New System.Windows.Forms.CheckBox()
        Me.chkDelTime = New System.Windows.Forms.CheckBox()
        Me.chkDelCanDo = New System.Windows.Forms.CheckBox()
        Me.lblRisk = New System.Windows.Forms.Label()
        Me.trkRisk = New System.Windows.Forms.TrackBar()
        Me.lblRiskValue = New System.Windows.Forms.Label()
        Me.chkTerms = New System.Windows.Forms.CheckBox()
        Me.chkCR = New System.Windows.Forms.CheckBox()
        Me.lblReviewBy = New System.Windows.Forms.Label()
        Me.txtReviewBy = New System.Windows.Forms.TextBox()
        Me.lblReviewDate = New System.Windows.Forms.Label()
        Me.dtpReviewDate = New System.Windows.Forms.DateTimePicker()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.trkRisk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPart
        '
        Me.lblPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPart.Location = New System.Drawing.Point(12, 9)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(440, 20)
        Me.lblPart.TabIndex = 0
        '
        'chkApprovalsReq
        '
        Me.chkApprovalsReq.AutoSize = True
        Me.chkApprovalsReq.Location = New System.Drawing.Point(12, 38)
        Me.chkApprovalsReq.Name = "chkApprovalsReq"
        Me.chkApprovalsReq.Text = "Approval Required?"
        Me.chkApprovalsReq.UseVisualStyleBackColor = True
        Me.chkApprovalsReq.TabIndex = 1
        '
        'chkAppHeld
        '
        Me.chkAppHeld.AutoSize = True
        Me.chkAppHeld.Location = New System.Drawing.Point(260, 38)
        Me.chkAppHeld.Name = "chkAppHeld"
        Me.chkAppHeld.Text = "Held?"
        Me.chkAppHeld.UseVisualStyleBackColor = True
        Me.chkAppHeld.TabIndex = 2
        '
        'chkSpecReq
        '
        Me.chkSpecReq.AutoSize = True
        Me.chkSpecReq.Location = New System.Drawing.Point(12, 62)
        Me.chkSpecReq.Name = "chkSpecReq"
        Me.chkSpecReq.Text = "Specification Required?"
        Me.chkSpecReq.UseVisualStyleBackColor = True
        Me.chkSpecReq.TabIndex = 3
        '
        'chkSpecHeld
        '
        Me.chkSpecHeld.AutoSize = True
        Me.chkSpecHeld.Location = New System.Drawing.Point(260, 62)
        Me.chkSpecHeld.Name = "chkSpecHeld"
        Me.chkSpecHeld.Text = "Held?"
        Me.chkSpecHeld.UseVisualStyleBackColor = True
        Me.chkSpecHeld.TabIndex = 4
        '
        'chkPartDrg
        '
        Me.chkPartDrg.AutoSize = True
        Me.chkPartDrg.Location = New System.Drawing.Point(12, 86)
        Me.chkPartDrg.Name = "chkPartDrg"
        Me.chkPartDrg.Text = "Part Drawing?"
        Me.chkPartDrg.UseVisualStyleBackColor = True
        Me.chkPartDrg.TabIndex = 5
        '
        'chkDrwgHeld
        '
        Me.chkDrwgHeld.AutoSize = True
        Me.chkDrwgHeld.Location = New System.Drawing.Point(260, 86)
        Me.chkDrwgHeld.Name = "chkDrwgHeld"
        Me.chkDrwgHeld.Text = "Held?"
        Me.chkDrwgHeld.UseVisualStyleBackColor = True
        Me.chkDrwgHeld.TabIndex = 6
        '
        'chkDimTol
        '
        Me.chkDimTol.AutoSize = True
        Me.chkDimTol.Location = New System.Drawing.Point(12, 110)
        Me.chkDimTol.Name = "chkDimTol"
        Me.chkDimTol.Text = "Dimensional Tolerances?"
        Me.chkDimTol.UseVisualStyleBackColor = True
        Me.chkDimTol.TabIndex = 7
        '
        'chkDimTolCanDo
        '
        Me.chkDimTolCanDo.AutoSize = True
        Me.chkDimTolCanDo.Location = New System.Drawing.Point(260, 110)
        Me.chkDimTolCanDo.Name = "chkDimTolCanDo"
        Me.chkDimTolCanDo.Text = "Can do?"
        Me.chkDimTolCanDo.UseVisualStyleBackColor = True
        Me.chkDimTolCanDo.TabIndex = 8
        '
        'chkAccepCrit
        '
        Me.chkAccepCrit.AutoSize = True
        Me.chkAccepCrit.Location = New System.Drawing.Point(12, 134)
        Me.chkAccepCrit.Name = "chkAccepCrit"
        Me.chkAccepCrit.Text = "Acceptance Criteria?"
        Me.chkAccepCrit.UseVisualStyleBackColor = True
        Me.chkAccepCrit.TabIndex = 9
        '
        'chkAccCanDo
        '
        Me.chkAccCanDo.AutoSize = True
        Me.chkAccCanDo.Location = New System.Drawing.Point(260, 134)
        Me.chkAccCanDo.Name = "chkAccCanDo"
        Me.chkAccCanDo.Text = "Can do?"
        Me.chkAccCanDo.UseVisualStyleBackColor = True
        Me.chkAccCanDo.TabIndex = 10
        '
        'chkTestReq
        '
        Me.chkTestReq.AutoSize = True
        Me.chkTestReq.Location = New System.Drawing.Point(12, 158)
        Me.chkTestReq.Name = "chkTestReq"
        Me.chkTestReq.Text = "Testing Requirement?"
        Me.chkTestReq.UseVisualStyleBackColor = True
        Me.chkTestReq.TabIndex = 11
        '
        'chkTestCanDo
        '
        Me.chkTestCanDo.AutoSize = True
        Me.chkTestCanDo.Location = New System.Drawing.Point(260, 158)
        Me.chkTestCanDo.Name = "chkTestCanDo"
        Me.chkTestCanDo.Text = "Can do?"
        Me.chkTestCanDo.UseVisualStyleBackColor = True
        Me.chkTestCanDo.TabIndex = 12
        '
        'chkNDT
        '
        Me.chkNDT.AutoSize = True
        Me.chkNDT.Location = New System.Drawing.Point(12, 182)
        Me.chkNDT.Name = "chkNDT"
        Me.chkNDT.Text = "NDT Requirement?"
        Me.chkNDT.UseVisualStyleBackColor = True
        Me.chkNDT.TabIndex = 13
        '
        'chkNDTCanDo
        '
        Me.chkNDTCanDo.AutoSize = True
        Me.chkNDTCanDo.Location = New System.Drawing.Point(260, 182)
        Me.chkNDTCanDo.Name = "chkNDTCanDo"
        Me.chkNDTCanDo.Text = "Can do?"
        Me.chkNDTCanDo.UseVisualStyleBackColor = True
        Me.chkNDTCanDo.TabIndex = 14
        '
        'chkMask
        '
        Me.chkMask.AutoSize = True
        Me.chkMask.Location = New System.Drawing.Point(12, 206)
        Me.chkMask.Name = "chkMask"
        Me.chkMask.Text = "Masking Requirement?"
        Me.chkMask.UseVisualStyleBackColor = True
        Me.chkMask.TabIndex = 15
        '
        'chkMaskCD
        '
        Me.chkMaskCD.AutoSize = True
        Me.chkMaskCD.Location = New System.Drawing.Point(260, 206)
        Me.chkMaskCD.Name = "chkMaskCD"
        Me.chkMaskCD.Text = "Can do?"
        Me.chkMaskCD.UseVisualStyleBackColor = True
        Me.chkMaskCD.TabIndex = 16
        '
        'chkHT
        '
        Me.chkHT.AutoSize = True
        Me.chkHT.Location = New System.Drawing.Point(12, 230)
        Me.chkHT.Name = "chkHT"
        Me.chkHT.Text = "Heat Treatment Requirement?"
        Me.chkHT.UseVisualStyleBackColor = True
        Me.chkHT.TabIndex = 17
        '
        'chkHTCD
        '
        Me.chkHTCD.AutoSize = True
        Me.chkHTCD.Location = New System.Drawing.Point(260, 230)
        Me.chkHTCD.Name = "chkHTCD"
        Me.chkHTCD.Text = "Can do?"
        Me.chkHTCD.UseVisualStyleBackColor = True
        Me.chkHTCD.TabIndex = 18
        '
        'chkSubCon
        '
        Me.chkSubCon.AutoSize = True
        Me.chkSubCon.Location = New System.Drawing.Point(12, 254)
        Me.chkSubCon.Name = "chkSubCon"
        Me.chkSubCon.Text = "Sub Contract Requirement?"
        Me.chkSubCon.UseVisualStyleBackColor = True
        Me.chkSubCon.TabIndex = 19
        '
        'chkSCCD
        '
        Me.chkSCCD.AutoSize = True
        Me.chkSCCD.Location = New System.Drawing.Point(260, 254)
        Me.chkSCCD.Name = "chkSCCD"
        Me.chkSCCD.Text = "Can do?"
        Me.chkSCCD.UseVisualStyleBackColor = True
        Me.chkSCCD.TabIndex = 20
        '
        'chkDelTime
        '
        Me.chkDelTime.AutoSize = True
        Me.chkDelTime.Location = New System.Drawing.Point(12, 278)
        Me.chkDelTime.Name = "chkDelTime"
        Me.chkDelTime.Text = "Delivery Time Scale?"
        Me.chkDelTime.UseVisualStyleBackColor = True
        Me.chkDelTime.TabIndex = 21
        '
        'chkDelCanDo
        '
        Me.chkDelCanDo.AutoSize = True
        Me.chkDelCanDo.Location = New System.Drawing.Point(260, 278)
        Me.chkDelCanDo.Name = "chkDelCanDo"
        Me.chkDelCanDo.Text = "Can do?"
        Me.chkDelCanDo.UseVisualStyleBackColor = True
        Me.chkDelCanDo.TabIndex = 22
        '
        'lblRisk
        '
        Me.lblRisk.AutoSize = True
        Me.lblRisk.Location = New System.Drawing.Point(12, 310)
        Me.lblRisk.Name = "lblRisk"
        Me.lblRisk.Text = "Risk"
        Me.lblRisk.TabIndex = 23
        '
        'trkRisk
        '
        Me.trkRisk.Location = New System.Drawing.Point(60, 302)
        Me.trkRisk.Maximum = 7
        Me.trkRisk.Name = "trkRisk"
        Me.trkRisk.Size = New System.Drawing.Size(190, 45)
        Me.trkRisk.TabIndex = 24
        '
        'lblRiskValue
        '
        Me.lblRiskValue.Size = New System.Drawing.Size(200, 20)
        Me.lblRiskValue.Location = New System.Drawing.Point(260, 310)
        Me.lblRiskValue.Name = "lblRiskValue"
        Me.lblRiskValue.Text = "0 - Risk not evaluated"
        Me.lblRiskValue.TabIndex = 25
        '
        'chkTerms
        '
        Me.chkTerms.AutoSize = True
        Me.chkTerms.Location = New System.Drawing.Point(12, 352)
        Me.chkTerms.Name = "chkTerms"
        Me.chkTerms.Text = "Customer Quality terms and condition agreed?"
        Me.chkTerms.UseVisualStyleBackColor = True
        Me.chkTerms.TabIndex = 26
        '
        'chkCR
        '
        Me.chkCR.AutoSize = True
        Me.chkCR.Location = New System.Drawing.Point(12, 376)
        Me.chkCR.Name = "chkCR"
        Me.chkCR.Text = "Contract Review Complete?"
        Me.chkCR.UseVisualStyleBackColor = True
        Me.chkCR.TabIndex = 27
        '
        'lblReviewBy
        '
        Me.lblReviewBy.AutoSize = True
        Me.lblReviewBy.Location = New System.Drawing.Point(12, 411)
        Me.lblReviewBy.Name = "lblReviewBy"
        Me.lblReviewBy.Text = "Reviewed by"
        Me.lblReviewBy.TabIndex = 28
        '
        'txtReviewBy
        '
        Me.txtReviewBy.Location = New System.Drawing.Point(90, 408)
        Me.txtReviewBy.Name = "txtReviewBy"
        Me.txtReviewBy.Size = New System.Drawing.Size(150, 20)
        Me.txtReviewBy.TabIndex = 29
        '
        'lblReviewDate
        '
        Me.lblReviewDate.AutoSize = True
        Me.lblReviewDate.Location = New System.Drawing.Point(260, 411)
        Me.lblReviewDate.Name = "lblReviewDate"
        Me.lblReviewDate.Text = "Date"
        Me.lblReviewDate.TabIndex = 30
        '
        'dtpReviewDate
        '
        Me.dtpReviewDate.Location = New System.Drawing.Point(300, 408)
        Me.dtpReviewDate.Name = "dtpReviewDate"
        Me.dtpReviewDate.Size = New System.Drawing.Size(150, 20)
        Me.dtpReviewDate.TabIndex = 31
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(274, 442)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 28)
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.TabIndex = 32
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(365, 442)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 28)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.TabIndex = 33
        '
        'frmContractReview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 482)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.dtpReviewDate)
        Me.Controls.Add(Me.lblReviewDate)
        Me.Controls.Add(Me.txtReviewBy)
        Me.Controls.Add(Me.lblReviewBy)
        Me.Controls.Add(Me.chkCR)
        Me.Controls.Add(Me.chkTerms)
        Me.Controls.Add(Me.lblRiskValue)
        Me.Controls.Add(Me.trkRisk)
        Me.Controls.Add(Me.lblRisk)
        Me.Controls.Add(Me.chkDelCanDo)
        Me.Controls.Add(Me.chkDelTime)
        Me.Controls.Add(Me.chkSCCD)
        Me.Controls.Add(Me.chkSubCon)
        Me.Controls.Add(Me.chkHTCD)
        Me.Controls.Add(Me.chkHT)
        Me.Controls.Add(Me.chkMaskCD)
        Me.Controls.Add(Me.chkMask)
        Me.Controls.Add(Me.chkNDTCanDo)
        Me.Controls.Add(Me.chkNDT)
        Me.Controls.Add(Me.chkTestCanDo)
        Me.Controls.Add(Me.chkTestReq)
        Me.Controls.Add(Me.chkAccCanDo)
        Me.Controls.Add(Me.chkAccepCrit)
        Me.Controls.Add(Me.chkDimTolCanDo)
        Me.Controls.Add(Me.chkDimTol)
        Me.Controls.Add(Me.chkDrwgHeld)
        Me.Controls.Add(Me.chkPartDrg)
        Me.Controls.Add(Me.chkSpecHeld)
        Me.Controls.Add(Me.chkSpecReq)
        Me.Controls.Add(Me.chkAppHeld)
        Me.Controls.Add(Me.chkApprovalsReq)
        Me.Controls.Add(Me.lblPart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContractReview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contract Review"
        CType(Me.trkRisk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents chkApprovalsReq As System.Windows.Forms.CheckBox
    Friend WithEvents chkAppHeld As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpecReq As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpecHeld As System.Windows.Forms.CheckBox
    Friend WithEvents chkPartDrg As System.Windows.Forms.CheckBox
    Friend WithEvents chkDrwgHeld As System.Windows.Forms.CheckBox
    Friend WithEvents chkDimTol As System.Windows.Forms.CheckBox
    Friend WithEvents chkDimTolCanDo As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccepCrit As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccCanDo As System.Windows.Forms.CheckBox
    Friend WithEvents chkTestReq As System.Windows.Forms.CheckBox
    Friend WithEvents chkTestCanDo As System.Windows.Forms.CheckBox
    Friend WithEvents chkNDT As System.Windows.Forms.CheckBox
    Friend WithEvents chkNDTCanDo As System.Windows.Forms.CheckBox
    Friend WithEvents chkMask As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaskCD As System.Windows.Forms.CheckBox
    Friend WithEvents chkHT As System.Windows.Forms.CheckBox
    Friend WithEvents chkHTCD As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubCon As System.Windows.Forms.CheckBox
    Friend WithEvents chkSCCD As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelCanDo As System.Windows.Forms.CheckBox
    Friend WithEvents lblRisk As System.Windows.Forms.Label
    Friend WithEvents trkRisk As System.Windows.Forms.TrackBar
    Friend WithEvents lblRiskValue As System.Windows.Forms.Label
    Friend WithEvents chkTerms As System.Windows.Forms.CheckBox
    Friend WithEvents chkCR As System.Windows.Forms.CheckBox
    Friend WithEvents lblReviewBy As System.Windows.Forms.Label
    Friend WithEvents txtReviewBy As System.Windows.Forms.TextBox
    Friend WithEvents lblReviewDate As System.Windows.Forms.Label
    Friend WithEvents dtpReviewDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
