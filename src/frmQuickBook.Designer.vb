<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickBook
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
        Me.lblQuickBook = New System.Windows.Forms.Label()
        Me.btnBookIn = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblQuickBook
        '
        Me.lblQuickBook.AutoSize = True
        Me.lblQuickBook.Location = New System.Drawing.Point(12, 12)
        Me.lblQuickBook.Name = "lblQuickBook"
        Me.lblQuickBook.TabIndex = 0
        Me.lblQuickBook.Text = "Book in a job in order processing."
        '
        'btnBookIn
        '
        Me.btnBookIn.Location = New System.Drawing.Point(12, 40)
        Me.btnBookIn.Name = "btnBookIn"
        Me.btnBookIn.Size = New System.Drawing.Size(100, 25)
        Me.btnBookIn.TabIndex = 1
        Me.btnBookIn.Text = "Book in"
        Me.btnBookIn.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(173, 40)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmQuickBook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 80)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnBookIn)
        Me.Controls.Add(Me.lblQuickBook)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.TopMost = True
        Me.Name = "frmQuickBook"
        Me.Text = "QuickBook"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblQuickBook As System.Windows.Forms.Label
    Friend WithEvents btnBookIn As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
