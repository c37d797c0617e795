<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWorkFlow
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
        Me.lblDepts = New System.Windows.Forms.Label()
        Me.dgvDepts = New System.Windows.Forms.DataGridView()
        Me.lblJobs = New System.Windows.Forms.Label()
        Me.lblParts = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvDepts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDepts
        '
        Me.lblDepts.AutoSize = True
        Me.lblDepts.Location = New System.Drawing.Point(12, 12)
        Me.lblDepts.Name = "lblDepts"
        Me.lblDepts.TabIndex = 0
        Me.lblDepts.Text = "Open jobs by department"
        '
        'dgvDepts
        '
        Me.dgvDepts.AllowUserToAddRows = False
        Me.dgvDepts.AllowUserToDeleteRows = False
        Me.dgvDepts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDepts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDepts.ReadOnly = True
        Me.dgvDepts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDepts.Location = New System.Drawing.Point(12, 30)
        Me.dgvDepts.Name = "dgvDepts"
        Me.dgvDepts.Size = New System.Drawing.Size(496, 300)
        Me.dgvDepts.TabIndex = 1
        '
        'lblJobs
        '
        Me.lblJobs.AutoSize = True
        Me.lblJobs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblJobs.Location = New System.Drawing.Point(12, 340)
        Me.lblJobs.Name = "lblJobs"
        Me.lblJobs.TabIndex = 2
        Me.lblJobs.Text = "Total jobs in process: 0"
        '
        'lblParts
        '
        Me.lblParts.AutoSize = True
        Me.lblParts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblParts.Location = New System.Drawing.Point(12, 360)
        Me.lblParts.Name = "lblParts"
        Me.lblParts.TabIndex = 3
        Me.lblParts.Text = "Total parts in process: 0"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(352, 385)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 25)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(433, 385)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmWorkFlow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 420)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblParts)
        Me.Controls.Add(Me.lblJobs)
        Me.Controls.Add(Me.dgvDepts)
        Me.Controls.Add(Me.lblDepts)
        Me.Name = "frmWorkFlow"
        Me.Text = "Work-Flow Capacities"
        CType(Me.dgvDepts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDepts As System.Windows.Forms.Label
    Friend WithEvents dgvDepts As System.Windows.Forms.DataGridView
    Friend WithEvents lblJobs As System.Windows.Forms.Label
    Friend WithEvents lblParts As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
