<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTurnaround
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
        Me.dgvTurnaround = New System.Windows.Forms.DataGridView()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.txtDays = New System.Windows.Forms.TextBox()
        Me.lblPremium = New System.Windows.Forms.Label()
        Me.txtPremium = New System.Windows.Forms.TextBox()
        Me.lblMaxJobs = New System.Windows.Forms.Label()
        Me.txtMaxJobs = New System.Windows.Forms.TextBox()
        Me.lblMaxParts = New System.Windows.Forms.Label()
        Me.txtMaxParts = New System.Windows.Forms.TextBox()
        Me.lblConstraint = New System.Windows.Forms.Label()
        Me.cboConstraint = New System.Windows.Forms.ComboBox()
        Me.lblColour = New System.Windows.Forms.Label()
        Me.pnlColour = New System.Windows.Forms.Panel()
        Me.btnColour = New System.Windows.Forms.Button()
        Me.btnNoColour = New System.Windows.Forms.Button()
        Me.chkDefault = New System.Windows.Forms.CheckBox()
        Me.chkAlert = New System.Windows.Forms.CheckBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.cdgColour = New System.Windows.Forms.ColorDialog()
        CType(Me.dgvTurnaround, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvTurnaround
        '
        Me.dgvTurnaround.AllowUserToAddRows = False
        Me.dgvTurnaround.AllowUserToDeleteRows = False
        Me.dgvTurnaround.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTurnaround.Location = New System.Drawing.Point(12, 12)
        Me.dgvTurnaround.MultiSelect = False
        Me.dgvTurnaround.Name = "dgvTurnaround"
        Me.dgvTurnaround.ReadOnly = True
        Me.dgvTurnaround.RowHeadersVisible = False
        Me.dgvTurnaround.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTurnaround.Size = New System.Drawing.Size(560, 200)
        Me.dgvTurnaround.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 228)
        Me.lblName.Name = "lblName"
        Me.lblName.Text = "Turnaround"
        Me.lblName.TabIndex = 1
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(130, 225)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(150, 20)
        Me.txtName.TabIndex = 2
        '
        'lblDays
        '
        Me.lblDays.AutoSize = True
        Me.lblDays.Location = New System.Drawing.Point(300, 228)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Text = "Working days"
        Me.lblDays.TabIndex = 3
        '
        'txtDays
        '
        Me.txtDays.Location = New System.Drawing.Point(420, 225)
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(60, 20)
        Me.txtDays.TabIndex = 4
        '
        'lblPremium
        '
        Me.lblPremium.AutoSize = True
        Me.lblPremium.Location = New System.Drawing.Point(12, 254)
        Me.lblPremium.Name = "lblPremium"
        Me.lblPremium.Text = "Premium %"
        Me.lblPremium.TabIndex = 5
        '
        'txtPremium
        '
        Me.txtPremium.Location = New System.Drawing.Point(130, 251)
        Me.txtPremium.Name = "txtPremium"
        Me.txtPremium.Size = New System.Drawing.Size(60, 20)
        Me.txtPremium.TabIndex = 6
        '
        'lblMaxJobs
        '
        Me.lblMaxJobs.AutoSize = True
        Me.lblMaxJobs.Location = New System.Drawing.Point(12, 280)
        Me.lblMaxJobs.Name = "lblMaxJobs"
        Me.lblMaxJobs.Text = "Maximum jobs"
        Me.lblMaxJobs.TabIndex = 7
        '
        'txtMaxJobs
        '
        Me.txtMaxJobs.Location = New System.Drawing.Point(130, 277)
        Me.txtMaxJobs.Name = "txtMaxJobs"
        Me.txtMaxJobs.Size = New System.Drawing.Size(60, 20)
        Me.txtMaxJobs.TabIndex = 8
        '
        'lblMaxParts
        '
        Me.lblMaxParts.AutoSize = True
        Me.lblMaxParts.Location = New System.Drawing.Point(300, 280)
        Me.lblMaxParts.Name = "lblMaxParts"
        Me.lblMaxParts.Text = "Maximum parts"
        Me.lblMaxParts.TabIndex = 9
        '
        'txtMaxParts
        '
        Me.txtMaxParts.Location = New System.Drawing.Point(420, 277)
        Me.txtMaxParts.Name = "txtMaxParts"
        Me.txtMaxParts.Size = New System.Drawing.Size(60, 20)
        Me.txtMaxParts.TabIndex = 10
        '
        'lblConstraint
        '
        Me.lblConstraint.AutoSize = True
        Me.lblConstraint.Location = New System.Drawing.Point(12, 306)
        Me.lblConstraint.Name = "lblConstraint"
        Me.lblConstraint.Text = "Count against"
        Me.lblConstraint.TabIndex = 11
        '
        'cboConstraint
        '
        Me.cboConstraint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConstraint.FormattingEnabled = True
        Me.cboConstraint.Location = New System.Drawing.Point(130, 303)
        Me.cboConstraint.Name = "cboConstraint"
        Me.cboConstraint.Size = New System.Drawing.Size(200, 21)
        Me.cboConstraint.TabIndex = 12
        '
        'lblColour
        '
        Me.lblColour.AutoSize = True
        Me.lblColour.Location = New System.Drawing.Point(12, 338)
        Me.lblColour.Name = "lblColour"
        Me.lblColour.Text = "Highlight colour"
        Me.lblColour.TabIndex = 13
        '
        'pnlColour
        '
        Me.pnlColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColour.Location = New System.Drawing.Point(130, 333)
        Me.pnlColour.Name = "pnlColour"
        Me.pnlColour.Size = New System.Drawing.Size(60, 24)
        Me.pnlColour.TabIndex = 14
        '
        'btnColour
        '
        Me.btnColour.Location = New System.Drawing.Point(200, 331)
        Me.btnColour.Name = "btnColour"
        Me.btnColour.Size = New System.Drawing.Size(80, 28)
        Me.btnColour.Text = "Colour..."
        Me.btnColour.UseVisualStyleBackColor = True
        Me.btnColour.TabIndex = 15
        '
        'btnNoColour
        '
        Me.btnNoColour.Location = New System.Drawing.Point(286, 331)
        Me.btnNoColour.Name = "btnNoColour"
        Me.btnNoColour.Size = New System.Drawing.Size(80, 28)
        Me.btnNoColour.Text = "No Colour"
        Me.btnNoColour.UseVisualStyleBackColor = True
        Me.btnNoColour.TabIndex = 16
        '
        'chkDefault
        '
        Me.chkDefault.AutoSize = True
        Me.chkDefault.Location = New System.Drawing.Point(12, 368)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Text = "Default turnaround for new jobs"
        Me.chkDefault.UseVisualStyleBackColor = True
        Me.chkDefault.TabIndex = 17
        '
        'chkAlert
        '
        Me.chkAlert.AutoSize = True
        Me.chkAlert.Location = New System.Drawing.Point(300, 368)
        Me.chkAlert.Name = "chkAlert"
        Me.chkAlert.Text = "Alert (highlight and print) this turnaround"
        Me.chkAlert.UseVisualStyleBackColor = True
        Me.chkAlert.TabIndex = 18
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(12, 400)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(85, 28)
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        Me.btnNew.TabIndex = 19
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(103, 400)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 28)
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.TabIndex = 20
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(194, 400)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(85, 28)
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        Me.btnDelete.TabIndex = 21
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(487, 400)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(85, 28)
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        Me.btnExit.TabIndex = 22
        '
        'frmTurnaround
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 441)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.chkAlert)
        Me.Controls.Add(Me.chkDefault)
        Me.Controls.Add(Me.btnNoColour)
        Me.Controls.Add(Me.btnColour)
        Me.Controls.Add(Me.pnlColour)
        Me.Controls.Add(Me.lblColour)
        Me.Controls.Add(Me.cboConstraint)
        Me.Controls.Add(Me.lblConstraint)
        Me.Controls.Add(Me.txtMaxParts)
        Me.Controls.Add(Me.lblMaxParts)
        Me.Controls.Add(Me.txtMaxJobs)
        Me.Controls.Add(Me.lblMaxJobs)
        Me.Controls.Add(Me.txtPremium)
        Me.Controls.Add(Me.lblPremium)
        Me.Controls.Add(Me.txtDays)
        Me.Controls.Add(Me.lblDays)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.dgvTurnaround)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTurnaround"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Turnaround / Urgency"
        CType(Me.dgvTurnaround, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvTurnaround As System.Windows.Forms.DataGridView
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents lblPremium As System.Windows.Forms.Label
    Friend WithEvents txtPremium As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxJobs As System.Windows.Forms.Label
    Friend WithEvents txtMaxJobs As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxParts As System.Windows.Forms.Label
    Friend WithEvents txtMaxParts As System.Windows.Forms.TextBox
    Friend WithEvents lblConstraint As System.Windows.Forms.Label
    Friend WithEvents cboConstraint As System.Windows.Forms.ComboBox
    Friend WithEvents lblColour As System.Windows.Forms.Label
    Friend WithEvents pnlColour As System.Windows.Forms.Panel
    Friend WithEvents btnColour As System.Windows.Forms.Button
    Friend WithEvents btnNoColour As System.Windows.Forms.Button
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlert As System.Windows.Forms.CheckBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents cdgColour As System.Windows.Forms.ColorDialog
End Class
