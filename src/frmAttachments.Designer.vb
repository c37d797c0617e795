<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttachments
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
        Me.lblRecord = New System.Windows.Forms.Label()
        Me.dgvAttachments = New System.Windows.Forms.DataGridView()
        Me.lblDocumentType = New System.Windows.Forms.Label()
        Me.cboDocumentType = New System.Windows.Forms.ComboBox()
        Me.lblDocumentNotes = New System.Windows.Forms.Label()
        Me.txtDocumentNotes = New System.Windows.Forms.TextBox()
        Me.btnAttach = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.ofdAttach = New System.Windows.Forms.OpenFileDialog()
        CType(Me.dgvAttachments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblRecord
        '
        Me.lblRecord.AutoSize = True
        Me.lblRecord.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecord.Location = New System.Drawing.Point(12, 9)
        Me.lblRecord.Name = "lblRecord"
        Me.lblRecord.Size = New System.Drawing.Size(130, 16)
        Me.lblRecord.TabIndex = 0
        Me.lblRecord.Text = "Attached documents"
        '
        'dgvAttachments
        '
        Me.dgvAttachments.AllowUserToAddRows = False
        Me.dgvAttachments.AllowUserToDeleteRows = False
        Me.dgvAttachments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAttachments.Location = New System.Drawing.Point(12, 32)
        Me.dgvAttachments.MultiSelect = False
        Me.dgvAttachments.Name = "dgvAttachments"
        Me.dgvAttachments.ReadOnly = True
        Me.dgvAttachments.RowHeadersVisible = False
        Me.dgvAttachments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAttachments.Size = New System.Drawing.Size(660, 260)
        Me.dgvAttachments.TabIndex = 1
        '
        'lblDocumentType
        '
        Me.lblDocumentType.AutoSize = True
        Me.lblDocumentType.Location = New System.Drawing.Point(12, 307)
        Me.lblDocumentType.Name = "lblDocumentType"
        Me.lblDocumentType.Size = New System.Drawing.Size(83, 13)
        Me.lblDocumentType.TabIndex = 2
        Me.lblDocumentType.Text = "Document Type"
        '
        'cboDocumentType
        '
        Me.cboDocumentType.FormattingEnabled = True
        Me.cboDocumentType.Location = New System.Drawing.Point(110, 304)
        Me.cboDocumentType.Name = "cboDocumentType"
        Me.cboDocumentType.Size = New System.Drawing.Size(200, 21)
        Me.cboDocumentType.TabIndex = 3
        '
        'lblDocumentNotes
        '
        Me.lblDocumentNotes.AutoSize = True
        Me.lblDocumentNotes.Location = New System.Drawing.Point(12, 337)
        Me.lblDocumentNotes.Name = "lblDocumentNotes"
        Me.lblDocumentNotes.Size = New System.Drawing.Size(35, 13)
        Me.lblDocumentNotes.TabIndex = 4
        Me.lblDocumentNotes.Text = "Notes"
        '
        'txtDocumentNotes
        '
        Me.txtDocumentNotes.Location = New System.Drawing.Point(110, 334)
        Me.txtDocumentNotes.Name = "txtDocumentNotes"
        Me.txtDocumentNotes.Size = New System.Drawing.Size(420, 20)
        Me.txtDocumentNotes.TabIndex = 5
        '
        'btnAttach
        '
        Me.btnAttach.Location = New System.Drawing.Point(542, 300)
        Me.btnAttach.Name = "btnAttach"
        Me.btnAttach.Size = New System.Drawing.Size(130, 28)
        Me.btnAttach.TabIndex = 6
        Me.btnAttach.Text = "Attach Document..."
        Me.btnAttach.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.Enabled = False
        Me.btnOpen.Location = New System.Drawing.Point(12, 370)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(100, 28)
        Me.btnOpen.TabIndex = 7
        Me.btnOpen.Text = "Open"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(122, 370)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(100, 28)
        Me.btnRemove.TabIndex = 8
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(572, 370)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 28)
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'ofdAttach
        '
        Me.ofdAttach.Title = "Attach Document"
        '
        'frmAttachments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 411)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnAttach)
        Me.Controls.Add(Me.txtDocumentNotes)
        Me.Controls.Add(Me.lblDocumentNotes)
        Me.Controls.Add(Me.cboDocumentType)
        Me.Controls.Add(Me.lblDocumentType)
        Me.Controls.Add(Me.dgvAttachments)
        Me.Controls.Add(Me.lblRecord)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmAttachments"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Attached Documents"
        CType(Me.dgvAttachments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRecord As System.Windows.Forms.Label
    Friend WithEvents dgvAttachments As System.Windows.Forms.DataGridView
    Friend WithEvents lblDocumentType As System.Windows.Forms.Label
    Friend WithEvents cboDocumentType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDocumentNotes As System.Windows.Forms.Label
    Friend WithEvents txtDocumentNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnAttach As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents ofdAttach As System.Windows.Forms.OpenFileDialog
End Class
