<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackUp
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
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.lblBackUpFile = New System.Windows.Forms.Label()
        Me.txtBackUpFile = New System.Windows.Forms.TextBox()
        Me.btnBackUp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDatabase
        '
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(12, 18)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(53, 13)
        Me.lblDatabase.TabIndex = 0
        Me.lblDatabase.Text = "Database"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(90, 15)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.ReadOnly = True
        Me.txtDatabase.Size = New System.Drawing.Size(420, 20)
        Me.txtDatabase.TabIndex = 1
        '
        'lblBackUpFile
        '
        Me.lblBackUpFile.AutoSize = True
        Me.lblBackUpFile.Location = New System.Drawing.Point(12, 48)
        Me.lblBackUpFile.Name = "lblBackUpFile"
        Me.lblBackUpFile.Size = New System.Drawing.Size(66, 13)
        Me.lblBackUpFile.TabIndex = 2
        Me.lblBackUpFile.Text = "Back up to"
        '
        'txtBackUpFile
        '
        Me.txtBackUpFile.Location = New System.Drawing.Point(90, 45)
        Me.txtBackUpFile.Name = "txtBackUpFile"
        Me.txtBackUpFile.Size = New System.Drawing.Size(420, 20)
        Me.txtBackUpFile.TabIndex = 3
        '
        'btnBackUp
        '
        Me.btnBackUp.Location = New System.Drawing.Point(330, 80)
        Me.btnBackUp.Name = "btnBackUp"
        Me.btnBackUp.Size = New System.Drawing.Size(85, 28)
        Me.btnBackUp.TabIndex = 4
        Me.btnBackUp.Text = "Back Up"
        Me.btnBackUp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(425, 80)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 28)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmBackUp
        '
        Me.AcceptButton = Me.btnBackUp
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 121)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBackUp)
        Me.Controls.Add(Me.txtBackUpFile)
        Me.Controls.Add(Me.lblBackUpFile)
        Me.Controls.Add(Me.txtDatabase)
        Me.Controls.Add(Me.lblDatabase)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBackUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Back Up Database"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents lblBackUpFile As System.Windows.Forms.Label
    Friend WithEvents txtBackUpFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBackUp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
