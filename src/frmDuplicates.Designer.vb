<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDuplicates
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
        Me.cboTable = New System.Windows.Forms.ComboBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.dgvDuplicates = New System.Windows.Forms.DataGridView()
        Me.btnMerge = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvDuplicates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboTable
        '
        Me.cboTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTable.FormattingEnabled = True
        Me.cboTable.Location = New System.Drawing.Point(12, 12)
        Me.cboTable.Name = "cboTable"
        Me.cboTable.Size = New System.Drawing.Size(150, 21)
        Me.cboTable.TabIndex = 0
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(175, 15)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.Text = "Rows sharing a REC_ID. Select the row to keep and merge."
        '
        'dgvDuplicates
        '
        Me.dgvDuplicates.AllowUserToAddRows = False
        Me.dgvDuplicates.AllowUserToDeleteRows = False
        Me.dgvDuplicates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDuplicates.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDuplicates.ReadOnly = True
        Me.dgvDuplicates.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDuplicates.MultiSelect = False
        Me.dgvDuplicates.Location = New System.Drawing.Point(12, 42)
        Me.dgvDuplicates.Name = "dgvDuplicates"
        Me.dgvDuplicates.Size = New System.Drawing.Size(676, 350)
        Me.dgvDuplicates.TabIndex = 2
        '
        'btnMerge
        '
        Me.btnMerge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMerge.Location = New System.Drawing.Point(12, 403)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Size = New System.Drawing.Size(200, 25)
        Me.btnMerge.TabIndex = 3
        Me.btnMerge.Text = "Keep selected row, remove its duplicates"
        Me.btnMerge.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(613, 403)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmDuplicates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 440)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMerge)
        Me.Controls.Add(Me.dgvDuplicates)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cboTable)
        Me.Name = "frmDuplicates"
        Me.Text = "Duplicate Finishes and Specifications"
        CType(Me.dgvDuplicates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboTable As System.Windows.Forms.ComboBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents dgvDuplicates As System.Windows.Forms.DataGridView
    Friend WithEvents btnMerge As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
