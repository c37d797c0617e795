<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReports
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
        Me.lblLocal = New System.Windows.Forms.Label()
        Me.lstLocal = New System.Windows.Forms.ListBox()
        Me.btnCopyToServer = New System.Windows.Forms.Button()
        Me.btnCopyToLocal = New System.Windows.Forms.Button()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.lstServer = New System.Windows.Forms.ListBox()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblLocal
        '
        Me.lblLocal.AutoSize = True
        Me.lblLocal.Location = New System.Drawing.Point(12, 12)
        Me.lblLocal.Name = "lblLocal"
        Me.lblLocal.TabIndex = 0
        Me.lblLocal.Text = "Reports on this workstation"
        '
        'lstLocal
        '
        Me.lstLocal.FormattingEnabled = True
        Me.lstLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstLocal.Location = New System.Drawing.Point(12, 30)
        Me.lstLocal.Name = "lstLocal"
        Me.lstLocal.Size = New System.Drawing.Size(250, 290)
        Me.lstLocal.TabIndex = 1
        '
        'btnCopyToServer
        '
        Me.btnCopyToServer.Location = New System.Drawing.Point(270, 100)
        Me.btnCopyToServer.Name = "btnCopyToServer"
        Me.btnCopyToServer.Size = New System.Drawing.Size(20, 25)
        Me.btnCopyToServer.TabIndex = 2
        Me.btnCopyToServer.Text = ">"
        Me.btnCopyToServer.UseVisualStyleBackColor = True
        '
        'btnCopyToLocal
        '
        Me.btnCopyToLocal.Location = New System.Drawing.Point(270, 140)
        Me.btnCopyToLocal.Name = "btnCopyToLocal"
        Me.btnCopyToLocal.Size = New System.Drawing.Size(20, 25)
        Me.btnCopyToLocal.TabIndex = 3
        Me.btnCopyToLocal.Text = "<"
        Me.btnCopyToLocal.UseVisualStyleBackColor = True
        '
        'lblServer
        '
        Me.lblServer.AutoSize = True
        Me.lblServer.Location = New System.Drawing.Point(298, 12)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.TabIndex = 4
        Me.lblServer.Text = "Reports in the shared folder"
        '
        'lstServer
        '
        Me.lstServer.FormattingEnabled = True
        Me.lstServer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstServer.Location = New System.Drawing.Point(298, 30)
        Me.lstServer.Name = "lstServer"
        Me.lstServer.Size = New System.Drawing.Size(250, 290)
        Me.lstServer.TabIndex = 5
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRun.Location = New System.Drawing.Point(12, 330)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(75, 25)
        Me.btnRun.TabIndex = 6
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(93, 330)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 25)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(174, 330)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 25)
        Me.btnRefresh.TabIndex = 8
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(473, 365)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 400)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.lstServer)
        Me.Controls.Add(Me.lblServer)
        Me.Controls.Add(Me.btnCopyToLocal)
        Me.Controls.Add(Me.btnCopyToServer)
        Me.Controls.Add(Me.lstLocal)
        Me.Controls.Add(Me.lblLocal)
        Me.Name = "frmReports"
        Me.Text = "Report Manager"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblLocal As System.Windows.Forms.Label
    Friend WithEvents lstLocal As System.Windows.Forms.ListBox
    Friend WithEvents btnCopyToServer As System.Windows.Forms.Button
    Friend WithEvents btnCopyToLocal As System.Windows.Forms.Button
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents lstServer As System.Windows.Forms.ListBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
