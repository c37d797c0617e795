Partial Class frmOrderProcessing
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrderProcessing))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtPacking.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPacking.Size = New System.Drawing.Size(405, 74)
        Me.txtPacking.TabIndex = 307
        Me.txtFreeForm.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFreeForm.Location = New System.Drawing.Point(57, 89)
        Me.txtFreeForm.Multiline = True
        Me.txtFreeForm.Name = "txtFreeForm"
        Me.txtFreeForm.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFreeForm.Size = New System.Drawing.Size(405, 38)
        Me.txtFreeForm.TabIndex = 90
        Me.txtPartProcessNotes.Location = New System.Drawing.Point(57, 47)
        Me.txtPartProcessNotes.MaxLength = 255
        Me.txtPartProcessNotes.Multiline = True
        Me.txtPartProcessNotes.Name = "txtPartProcessNotes"
        Me.txtPartProcessNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPartProcessNotes.Size = New System.Drawing.Size(405, 36)
        Me.txtPartProcessNotes.TabIndex = 26
        Me.txtPartNotes.Location = New System.Drawing.Point(57, 5)
        Me.txtPartNotes.MaxLength = 255
        Me.txtPartNotes.Multiline = True
        Me.txtPartNotes.Name = "txtPartNotes"
        Me.txtPartNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPartNotes.Size = New System.Drawing.Size(405, 36)
        Me.txtPartNotes.TabIndex = 25
        Me.lblFreeForm.Location = New System.Drawing.Point(0, 84)
        Me.lblFreeForm.Name = "lblFreeForm"
        Me.lblFreeForm.Size = New System.Drawing.Size(52, 35)
        Me.lblFreeForm.TabIndex = 31
        Me.lblFreeForm.Text = "Contract Review"
        Me.lblFreeForm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPartProcessNotes.AutoSize = True
        Me.lblPartProcessNotes.Location = New System.Drawing.Point(10, 59)
        Me.lblPartProcessNotes.Name = "lblPartProcessNotes"
        Me.lblPartProcessNotes.Size = New System.Drawing.Size(42, 13)
        Me.lblPartProcessNotes.TabIndex = 18
        Me.lblPartProcessNotes.Text = "Internal"
        Me.lblPartProcessNotes.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPartNotes.AutoSize = True
        Me.lblPartNotes.Location = New System.Drawing.Point(10, 5)
        Me.lblPartNotes.Name = "lblPartNotes"
        Me.lblPartNotes.Size = New System.Drawing.Size(35, 13)
        Me.lblPartNotes.TabIndex = 17
        Me.lblPartNotes.Text = "Notes"
        '
        'tabAttachedDocuments
        '
        Me.tabAttachedDocuments.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabAttachedDocuments.Controls.Add(Me.pnlAttachedDocuments)
        Me.tabAttachedDocuments.Controls.Add(Me.btnDeleteDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.btnEditDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.btnOpenDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.btnPrintDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.btnAttachNewDocument)
        Me.tabAttachedDocuments.Controls.Add(Me.dgvAttachedDocuments)
        Me.tabAttachedDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabAttachedDocuments.Name = "tabAttachedDocuments"
        Me.tabAttachedDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAttachedDocuments.Size = New System.Drawing.Size(478, 309)
        Me.tabAttachedDocuments.TabIndex = 5
        Me.tabAttachedDocuments.Text = "Attached Documents"
        '
        'pnlAttachedDocuments
        '
        Me.pnlAttachedDocuments.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlAttachedDocuments.Controls.Add(Me.txtPic3Img)
        Me.pnlAttachedDocuments.Controls.Add(Me.txtPic2Img)
        Me.pnlAttachedDocuments.Controls.Add(Me.chkPic3)
        Me.pnlAttachedDocuments.Controls.Add(Me.chkPic2)
        Me.pnlAttachedDocuments.Controls.Add(Me.txtImgPack)
        Me.pnlAttachedDocuments.Controls.Add(Me.txtImgJig)
        Me.pnlAttachedDocuments.Controls.Add(Me.chkPacking)
        Me.pnlAttachedDocuments.Controls.Add(Me.chkJigging)
        Me.pnlAttachedDocuments.Controls.Add(Me.radPO)
        Me.pnlAttachedDocuments.Controls.Add(Me.picJimg)
        Me.pnlAttachedDocuments.Controls.Add(Me.chkMainPhoto)
        Me.pnlAttachedDocuments.Controls.Add(Me.lblAttachto)
        Me.pnlAttachedDocuments.Controls.Add(Me.radAttJob)
        Me.pnlAttachedDocuments.Controls.Add(Me.radAttPart)
        Me.pnlAttachedDocuments.Controls.Add(Me.btnCancelDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.btnChangeDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.btnAddUpdateDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.txtDocumentNotes)
        Me.pnlAttachedDocuments.Controls.Add(Me.lblDocumentPath)
        Me.pnlAttachedDocuments.Controls.Add(Me.txtDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.lblDocumentNotes)
        Me.pnlAttachedDocuments.Controls.Add(Me.txtDocumentPath)
        Me.pnlAttachedDocuments.Controls.Add(Me.lblDocument)
        Me.pnlAttachedDocuments.Controls.Add(Me.cboDocumentType)
        Me.pnlAttachedDocuments.Controls.Add(Me.lblDocumentType)
        Me.pnlAttachedDocuments.Location = New System.Drawing.Point(4, 8)
        Me.pnlAttachedDocuments.Name = "pnlAttachedDocuments"
        Me.pnlAttachedDocuments.Size = New System.Drawing.Size(470, 295)
        Me.pnlAttachedDocuments.TabIndex = 34
        Me.pnlAttachedDocuments.Visible = False
        '
        'txtPic3Img
        '
        Me.txtPic3Img.Enabled = False
        Me.txtPic3Img.Location = New System.Drawing.Point(279, 262)
        Me.txtPic3Img.Name = "txtPic3Img"
        Me.txtPic3Img.Size = New System.Drawing.Size(42, 20)
        Me.txtPic3Img.TabIndex = 55
        Me.txtPic3Img.Visible = False
        '
        'txtPic2Img
        '
        Me.txtPic2Img.Enabled = False
        Me.txtPic2Img.Location = New System.Drawing.Point(279, 241)
        Me.txtPic2Img.Name = "txtPic2Img"
        Me.txtPic2Img.Size = New System.Drawing.Size(42, 20)
        Me.txtPic2Img.TabIndex = 54
        Me.txtPic2Img.Visible = False
        '
        'chkPic3
        '
        Me.chkPic3.AutoSize = True
        Me.chkPic3.Location = New System.Drawing.Point(106, 218)
        Me.chkPic3.Name = "chkPic3"
        Me.chkPic3.Size = New System.Drawing.Size(77, 17)
        Me.chkPic3.TabIndex = 53
        Me.chkPic3.Text = "3rd Picture"
        Me.chkPic3.UseVisualStyleBackColor = True
        '
        'chkPic2
        '
        Me.chkPic2.AutoSize = True
        Me.chkPic2.Location = New System.Drawing.Point(13, 218)
        Me.chkPic2.Name = "chkPic2"
        Me.chkPic2.Size = New System.Drawing.Size(80, 17)
        Me.chkPic2.TabIndex = 52
        Me.chkPic2.Text = "2nd Picture"
        Me.chkPic2.UseVisualStyleBackColor = True
        '
        'txtImgPack
        '
        Me.txtImgPack.Enabled = False
        Me.txtImgPack.Location = New System.Drawing.Point(322, 262)
        Me.txtImgPack.Name = "txtImgPack"
        Me.txtImgPack.Size = New System.Drawing.Size(42, 20)
        Me.txtImgPack.TabIndex = 51
        Me.txtImgPack.Visible = False
        '
        'txtImgJig
        '
        Me.txtImgJig.Enabled = False
        Me.txtImgJig.Location = New System.Drawing.Point(322, 242)
        Me.txtImgJig.Name = "txtImgJig"
        Me.txtImgJig.Size = New System.Drawing.Size(42, 20)
        Me.txtImgJig.TabIndex = 50
        Me.txtImgJig.Visible = False
        '
        'chkPacking
        '
        Me.chkPacking.AutoSize = True
        Me.chkPacking.Location = New System.Drawing.Point(13, 241)
        Me.chkPacking.Name = "chkPacking"
        Me.chkPacking.Size = New System.Drawing.Size(87, 17)
        Me.chkPacking.TabIndex = 49
        Me.chkPacking.Text = "How to pack"
        Me.chkPacking.UseVisualStyleBackColor = True
        '
        'chkJigging
        '
        Me.chkJigging.AutoSize = True
        Me.chkJigging.Location = New System.Drawing.Point(106, 241)
        Me.chkJigging.Name = "chkJigging"
        Me.chkJigging.Size = New System.Drawing.Size(135, 17)
        Me.chkJigging.TabIndex = 48
        Me.chkJigging.Text = "How to jig / wire / rack"
        Me.chkJigging.UseVisualStyleBackColor = True
        '
        'radPO
        '
        Me.radPO.AutoSize = True
        Me.radPO.Location = New System.Drawing.Point(78, 176)
        Me.radPO.Name = "radPO"
        Me.radPO.Size = New System.Drawing.Size(84, 17)
        Me.radPO.TabIndex = 47
        Me.radPO.Text = "Order record"
        Me.radPO.UseVisualStyleBackColor = True
        '
        'picJimg
        '
        Me.picJimg.BackColor = System.Drawing.SystemColors.HotTrack
        Me.picJimg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picJimg.Image = CType(resources.GetObject("picJimg.Image"), System.Drawing.Image)
        Me.picJimg.InitialImage = Nothing
        Me.picJimg.Location = New System.Drawing.Point(262, 125)
        Me.picJimg.Name = "picJimg"
        Me.picJimg.Size = New System.Drawing.Size(155, 110)
        Me.picJimg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picJimg.TabIndex = 46
        Me.picJimg.TabStop = False
        Me.picJimg.Visible = False
        '
        'chkMainPhoto
        '
        Me.chkMainPhoto.AutoSize = True
        Me.chkMainPhoto.Location = New System.Drawing.Point(13, 195)
        Me.chkMainPhoto.Name = "chkMainPhoto"
        Me.chkMainPhoto.Size = New System.Drawing.Size(193, 17)
        Me.chkMainPhoto.TabIndex = 43
        Me.chkMainPhoto.Text = "Make this the default jobcard photo"
        Me.chkMainPhoto.UseVisualStyleBackColor = True
        '
        'lblAttachto
        '
        Me.lblAttachto.AutoSize = True
        Me.lblAttachto.Location = New System.Drawing.Point(19, 155)
        Me.lblAttachto.Name = "lblAttachto"
        Me.lblAttachto.Size = New System.Drawing.Size(50, 13)
        Me.lblAttachto.TabIndex = 42
        Me.lblAttachto.Text = "Attach to"
        '
        'radAttJob
        '
        Me.radAttJob.AutoSize = True
        Me.radAttJob.Checked = True
        Me.radAttJob.Location = New System.Drawing.Point(78, 153)
        Me.radAttJob.Name = "radAttJob"
        Me.radAttJob.Size = New System.Drawing.Size(117, 17)
        Me.radAttJob.TabIndex = 41
        Me.radAttJob.TabStop = True
        Me.radAttJob.Text = "This job record only"
        Me.radAttJob.UseVisualStyleBackColor = True
        '
        'radAttPart
        '
        Me.radAttPart.AutoSize = True
        Me.radAttPart.Location = New System.Drawing.Point(78, 130)
        Me.radAttPart.Name = "radAttPart"
        Me.radAttPart.Size = New System.Drawing.Size(77, 17)
        Me.radAttPart.TabIndex = 40
        Me.radAttPart.Text = "Part record"
        Me.radAttPart.UseVisualStyleBackColor = True
        '
        'btnCancelDocument
        '
        Me.btnCancelDocument.Location = New System.Drawing.Point(413, 258)
        Me.btnCancelDocument.Name = "btnCancelDocument"
        Me.btnCancelDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnCancelDocument.TabIndex = 39
        Me.btnCancelDocument.Text = "Cancel"
        Me.btnCancelDocument.UseVisualStyleBackColor = True
        '
        'btnChangeDocument
        '
        Me.btnChangeDocument.Enabled = False
        Me.btnChangeDocument.Location = New System.Drawing.Point(91, 258)
        Me.btnChangeDocument.Name = "btnChangeDocument"
        Me.btnChangeDocument.Size = New System.Drawing.Size(111, 27)
        Me.btnChangeDocument.TabIndex = 38
        Me.btnChangeDocument.Text = "Change Document"
        Me.btnChangeDocument.UseVisualStyleBackColor = True
        '
        'btnAddUpdateDocument
        '
        Me.btnAddUpdateDocument.Location = New System.Drawing.Point(11, 258)
        Me.btnAddUpdateDocument.Name = "btnAddUpdateDocument"
        Me.btnAddUpdateDocument.Size = New System.Drawing.Size(59, 27)
        Me.btnAddUpdateDocument.TabIndex = 37
        Me.btnAddUpdateDocument.Text = "Add"
        Me.btnAddUpdateDocument.UseVisualStyleBackColor = True
        '
        'txtDocumentNotes
        '
        Me.txtDocumentNotes.Location = New System.Drawing.Point(75, 99)
        Me.txtDocumentNotes.Name = "txtDocumentNotes"
        Me.txtDocumentNotes.Size = New System.Drawing.Size(342, 20)
        Me.txtDocumentNotes.TabIndex = 3
        '
        'lblDocumentPath
        '
        Me.lblDocumentPath.AutoSize = True
        Me.lblDocumentPath.Location = New System.Drawing.Point(34, 77)
        Me.lblDocumentPath.Name = "lblDocumentPath"
        Me.lblDocumentPath.Size = New System.Drawing.Size(80, 13)
        Me.lblDocumentPath.TabIndex = 33
        Me.lblDocumentPath.Text = "Document path"
        '
        'txtDocument
        '
        Me.txtDocument.Enabled = False
        Me.txtDocument.Location = New System.Drawing.Point(96, 20)
        Me.txtDocument.Name = "txtDocument"
        Me.txtDocument.Size = New System.Drawing.Size(321, 20)
        Me.txtDocument.TabIndex = 1
        '
        'lblDocumentNotes
        '
        Me.lblDocumentNotes.AutoSize = True
        Me.lblDocumentNotes.Location = New System.Drawing.Point(34, 102)
        Me.lblDocumentNotes.Name = "lblDocumentNotes"
        Me.lblDocumentNotes.Size = New System.Drawing.Size(35, 13)
        Me.lblDocumentNotes.TabIndex = 32
        Me.lblDocumentNotes.Text = "Notes"
        '
        'txtDocumentPath
        '
        Me.txtDocumentPath.Enabled = False
        Me.txtDocumentPath.Location = New System.Drawing.Point(124, 73)
        Me.txtDocumentPath.Name = "txtDocumentPath"
        Me.txtDocumentPath.Size = New System.Drawing.Size(293, 20)
        Me.txtDocumentPath.TabIndex = 2
        '
        'lblDocument
        '
        Me.lblDocument.AutoSize = True
        Me.lblDocument.Location = New System.Drawing.Point(34, 23)
        Me.lblDocument.Name = "lblDocument"
        Me.lblDocument.Size = New System.Drawing.Size(56, 13)
        Me.lblDocument.TabIndex = 31
        Me.lblDocument.Text = "Document"
        '
        'cboDocumentType
        '
        Me.cboDocumentType.FormattingEnabled = True
        Me.cboDocumentType.Location = New System.Drawing.Point(124, 46)
        Me.cboDocumentType.Name = "cboDocumentType"
        Me.cboDocumentType.Size = New System.Drawing.Size(293, 21)
        Me.cboDocumentType.TabIndex = 4
        '
        'lblDocumentType
        '
        Me.lblDocumentType.AutoSize = True
        Me.lblDocumentType.Location = New System.Drawing.Point(34, 50)
        Me.lblDocumentType.Name = "lblDocumentType"
        Me.lblDocumentType.Size = New System.Drawing.Size(79, 13)
        Me.lblDocumentType.TabIndex = 30
        Me.lblDocumentType.Text = "Document type"
        '
        'btnDeleteDocument
        '
        Me.btnDeleteDocument.Enabled = False
        Me.btnDeleteDocument.Location = New System.Drawing.Point(420, 275)
        Me.btnDeleteDocument.Name = "btnDeleteDocument"
        Me.btnDeleteDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnDeleteDocument.TabIndex = 39
        Me.btnDeleteDocument.Text = "Delete"
        Me.btnDeleteDocument.UseVisualStyleBackColor = True
        '
        'btnEditDocument
        '
        Me.btnEditDocument.Enabled = False
        Me.btnEditDocument.Location = New System.Drawing.Point(364, 275)
        Me.btnEditDocument.Name = "btnEditDocument"
        Me.btnEditDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnEditDocument.TabIndex = 38
        Me.btnEditDocument.Text = "Edit"
        Me.btnEditDocument.UseVisualStyleBackColor = True
        '
        'btnOpenDocument
        '
        Me.btnOpenDocument.Enabled = False
        Me.btnOpenDocument.Location = New System.Drawing.Point(310, 275)
        Me.btnOpenDocument.Name = "btnOpenDocument"
        Me.btnOpenDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnOpenDocument.TabIndex = 37
        Me.btnOpenDocument.Text = "Open"
        Me.btnOpenDocument.UseVisualStyleBackColor = True
        '
        'btnPrintDocument
        '
        Me.btnPrintDocument.Enabled = False
        Me.btnPrintDocument.Location = New System.Drawing.Point(254, 275)
        Me.btnPrintDocument.Name = "btnPrintDocument"
        Me.btnPrintDocument.Size = New System.Drawing.Size(50, 27)
        Me.btnPrintDocument.TabIndex = 36
        Me.btnPrintDocument.Text = "Print"
        Me.btnPrintDocument.UseVisualStyleBackColor = True
        '
        'btnAttachNewDocument
        '
        Me.btnAttachNewDocument.Location = New System.Drawing.Point(5, 275)
        Me.btnAttachNewDocument.Name = "btnAttachNewDocument"
        Me.btnAttachNewDocument.Size = New System.Drawing.Size(133, 27)
        Me.btnAttachNewDocument.TabIndex = 35
        Me.btnAttachNewDocument.Text = "Attach New Document"
        Me.btnAttachNewDocument.UseVisualStyleBackColor = True
        '
        'dgvAttachedDocuments
        '
        Me.dgvAttachedDocuments.AllowUserToAddRows = False
        Me.dgvAttachedDocuments.AllowUserToDeleteRows = False
        Me.dgvAttachedDocuments.AllowUserToOrderColumns = True
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Gainsboro
        Me.dgvAttachedDocuments.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvAttachedDocuments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvAttachedDocuments.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocuments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvAttachedDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAttachedDocuments.ColumnHeadersVisible = False
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvAttachedDocuments.DefaultCellStyle = DataGridViewCellStyle17
        Me.dgvAttachedDocuments.Location = New System.Drawing.Point(6, 8)
        Me.dgvAttachedDocuments.Name = "dgvAttachedDocuments"
        Me.dgvAttachedDocuments.ReadOnly = True
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAttachedDocuments.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvAttachedDocuments.RowHeadersVisible = False
        Me.dgvAttachedDocuments.RowHeadersWidth = 28
        Me.dgvAttachedDocuments.Size = New System.Drawing.Size(464, 262)
        Me.dgvAttachedDocuments.TabIndex = 0
        '
        'tabMJC
        '
        Me.tabMJC.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabMJC.Controls.Add(Me.txtMJC2)
        Me.tabMJC.Controls.Add(Me.dgvMJCJobs)
        Me.tabMJC.Controls.Add(Me.txtMJC1)
        Me.tabMJC.Location = New System.Drawing.Point(4, 22)
        Me.tabMJC.Name = "tabMJC"
        Me.tabMJC.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMJC.Size = New System.Drawing.Size(478, 309)
        Me.tabMJC.TabIndex = 6
        Me.tabMJC.Text = "Job List"
        '
        'txtMJC2
        '
        Me.txtMJC2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMJC2.Location = New System.Drawing.Point(15, 233)
        Me.txtMJC2.MaxLength = 255
        Me.txtMJC2.Multiline = True
        Me.txtMJC2.Name = "txtMJC2"
        Me.txtMJC2.Size = New System.Drawing.Size(450, 67)
        Me.txtMJC2.TabIndex = 53
        '
        'dgvMJCJobs
        '
        Me.dgvMJCJobs.AllowUserToAddRows = False
        Me.dgvMJCJobs.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvMJCJobs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvMJCJobs.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMJCJobs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgvMJCJobs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMJCJobs.ColumnHeadersVisible = False
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMJCJobs.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgvMJCJobs.Location = New System.Drawing.Point(5, 5)
        Me.dgvMJCJobs.Name = "dgvMJCJobs"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMJCJobs.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMJCJobs.RowHeadersVisible = False
        Me.dgvMJCJobs.RowTemplate.Height = 18
        Me.dgvMJCJobs.Size = New System.Drawing.Size(465, 155)
        Me.dgvMJCJobs.TabIndex = 2
        '
        'txtMJC1
        '
        Me.txtMJC1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMJC1.Location = New System.Drawing.Point(15, 170)
        Me.txtMJC1.Multiline = True
        Me.txtMJC1.Name = "txtMJC1"
        Me.txtMJC1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMJC1.Size = New System.Drawing.Size(450, 60)
        Me.txtMJC1.TabIndex = 52
        '
        'lblJobNo
        '
        Me.lblJobNo.AutoSize = True
        Me.lblJobNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblJobNo.Location = New System.Drawing.Point(5, 10)
        Me.lblJobNo.Name = "lblJobNo"
        Me.lblJobNo.Size = New System.Drawing.Size(27, 13)
        Me.lblJobNo.TabIndex = 53
        Me.lblJobNo.Text = "JOB"
        '
        'lblMJCNo
        '
        Me.lblMJCNo.AutoSize = True
        Me.lblMJCNo.Location = New System.Drawing.Point(901, 24)
        Me.lblMJCNo.Name = "lblMJCNo"
        Me.lblMJCNo.Size = New System.Drawing.Size(28, 13)
        Me.lblMJCNo.TabIndex = 52
        Me.lblMJCNo.Text = "MJC"
        '
        'lblPart
        '
        Me.lblPart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPart.Location = New System.Drawing.Point(16, 69)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(83, 16)
        Me.lblPart.TabIndex = 48
        Me.lblPart.Text = "Part"
        Me.lblPart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDept
        '
        Me.cboDept.FormattingEnabled = True
        Me.cboDept.Location = New System.Drawing.Point(105, 135)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(550, 21)
        Me.cboDept.TabIndex = 7
        '
        'lblDept
        '
        Me.lblDept.AutoSize = True
        Me.lblDept.Location = New System.Drawing.Point(67, 139)
        Me.lblDept.Name = "lblDept"
        Me.lblDept.Size = New System.Drawing.Size(30, 13)
        Me.lblDept.TabIndex = 13
        Me.lblDept.Text = "Dept"
        '
        'txtSpecification
        '
        Me.txtSpecification.Location = New System.Drawing.Point(105, 110)
        Me.txtSpecification.Name = "txtSpecification"
        Me.txtSpecification.Size = New System.Drawing.Size(510, 20)
        Me.txtSpecification.TabIndex = 6
        '
        'lblSpecification
        '
        Me.lblSpecification.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSpecification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecification.ForeColor = System.Drawing.Color.Black
        Me.lblSpecification.Location = New System.Drawing.Point(13, 114)
        Me.lblSpecification.Name = "lblSpecification"
        Me.lblSpecification.Size = New System.Drawing.Size(86, 16)
        Me.lblSpecification.TabIndex = 12
        Me.lblSpecification.Text = "Specification"
        Me.lblSpecification.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMainFinish
        '
        Me.lblMainFinish.AutoSize = True
        Me.lblMainFinish.Location = New System.Drawing.Point(16, 93)
        Me.lblMainFinish.Name = "lblMainFinish"
        Me.lblMainFinish.Size = New System.Drawing.Size(83, 13)
        Me.lblMainFinish.TabIndex = 44
        Me.lblMainFinish.Text = "Finish / Process"
        Me.lblMainFinish.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFinish
        '
        Me.txtFinish.BackColor = System.Drawing.Color.LightYellow
        Me.txtFinish.ForeColor = System.Drawing.Color.Black
        Me.txtFinish.Location = New System.Drawing.Point(105, 90)
        Me.txtFinish.Name = "txtFinish"
        Me.txtFinish.Size = New System.Drawing.Size(510, 20)
        Me.txtFinish.TabIndex = 5
        '
        'btnBookIn
        '
        Me.btnBookIn.Location = New System.Drawing.Point(5, 590)
        Me.btnBookIn.Name = "btnBookIn"
        Me.btnBookIn.Size = New System.Drawing.Size(66, 30)
        Me.btnBookIn.TabIndex = 40
        Me.btnBookIn.Text = "Book In"
        Me.btnBookIn.UseVisualStyleBackColor = True
        '
        'txtOrderDate
        '
        Me.txtOrderDate.Enabled = False
        Me.txtOrderDate.Location = New System.Drawing.Point(557, 4)
        Me.txtOrderDate.Name = "txtOrderDate"
        Me.txtOrderDate.Size = New System.Drawing.Size(145, 20)
        Me.txtOrderDate.TabIndex = 36
        Me.txtOrderDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOrderNo.Location = New System.Drawing.Point(303, 7)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(58, 14)
        Me.lblOrderNo.TabIndex = 26
        Me.lblOrderNo.Text = "Order"
        Me.lblOrderNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtJobNo
        '
        Me.txtJobNo.Enabled = False
        Me.txtJobNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJobNo.Location = New System.Drawing.Point(35, 5)
        Me.txtJobNo.MaxLength = 10
        Me.txtJobNo.Name = "txtJobNo"
        Me.txtJobNo.Size = New System.Drawing.Size(75, 20)
        Me.txtJobNo.TabIndex = 25
        Me.txtJobNo.Text = "A000000"
        Me.txtJobNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMJCNo
        '
        Me.txtMJCNo.Enabled = False
        Me.txtMJCNo.Location = New System.Drawing.Point(935, 4)
        Me.txtMJCNo.Name = "txtMJCNo"
        Me.txtMJCNo.Size = New System.Drawing.Size(71, 20)
        Me.txtMJCNo.TabIndex = 24
        Me.txtMJCNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOrderNo
        '
        Me.txtOrderNo.BackColor = System.Drawing.Color.LightYellow
        Me.txtOrderNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderNo.Location = New System.Drawing.Point(367, 4)
        Me.txtOrderNo.MaxLength = 50
        Me.txtOrderNo.Name = "txtOrderNo"
        Me.txtOrderNo.Size = New System.Drawing.Size(136, 20)
        Me.txtOrderNo.TabIndex = 12
        '
        'lblCustomer
        '
        Me.lblCustomer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCustomer.Location = New System.Drawing.Point(20, 43)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(79, 17)
        Me.lblCustomer.TabIndex = 10
        Me.lblCustomer.Text = "Customer"
        Me.lblCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPart
        '
        Me.txtPart.BackColor = System.Drawing.Color.LightYellow
        Me.txtPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPart.ForeColor = System.Drawing.Color.Black
        Me.txtPart.Location = New System.Drawing.Point(105, 65)
        Me.txtPart.Name = "txtPart"
        Me.txtPart.Size = New System.Drawing.Size(446, 20)
        Me.txtPart.TabIndex = 4
        '
        'txtCustomerAccNo
        '
        Me.txtCustomerAccNo.Enabled = False
        Me.txtCustomerAccNo.Location = New System.Drawing.Point(615, 40)
        Me.txtCustomerAccNo.Name = "txtCustomerAccNo"
        Me.txtCustomerAccNo.Size = New System.Drawing.Size(79, 20)
        Me.txtCustomerAccNo.TabIndex = 3
        Me.txtCustomerAccNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCustomer
        '
        Me.txtCustomer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCustomer.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCustomer.BackColor = System.Drawing.Color.LightYellow
        Me.txtCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomer.ForeColor = System.Drawing.Color.Black
        Me.txtCustomer.Location = New System.Drawing.Point(105, 40)
        Me.txtCustomer.Multiline = True
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Size = New System.Drawing.Size(469, 20)
        Me.txtCustomer.TabIndex = 2
        '
        'chkAnyPartOfName
        '
        Me.chkAnyPartOfName.AutoSize = True
        Me.chkAnyPartOfName.Location = New System.Drawing.Point(70, 25)
        Me.chkAnyPartOfName.Name = "chkAnyPartOfName"
        Me.chkAnyPartOfName.Size = New System.Drawing.Size(188, 17)
        Me.chkAnyPartOfName.TabIndex = 42
        Me.chkAnyPartOfName.Text = "Search any part of customer name"
        Me.chkAnyPartOfName.UseVisualStyleBackColor = True
        '
        'btnAddDept
        '
        Me.btnAddDept.Location = New System.Drawing.Point(655, 135)
        Me.btnAddDept.Name = "btnAddDept"
        Me.btnAddDept.Size = New System.Drawing.Size(40, 20)
        Me.btnAddDept.TabIndex = 73
        Me.btnAddDept.Text = "New"
        Me.btnAddDept.UseVisualStyleBackColor = True
        '
        'btnAddSpecification
        '
        Me.btnAddSpecification.Enabled = False
        Me.btnAddSpecification.Location = New System.Drawing.Point(621, 109)
        Me.btnAddSpecification.Name = "btnAddSpecification"
        Me.btnAddSpecification.Size = New System.Drawing.Size(40, 20)
        Me.btnAddSpecification.TabIndex = 72
        Me.btnAddSpecification.Text = "New"
        Me.btnAddSpecification.UseVisualStyleBackColor = True
        '
        'btnAddFinish
        '
        Me.btnAddFinish.Location = New System.Drawing.Point(621, 91)
        Me.btnAddFinish.Name = "btnAddFinish"
        Me.btnAddFinish.Size = New System.Drawing.Size(40, 20)
        Me.btnAddFinish.TabIndex = 61
        Me.btnAddFinish.Text = "New"
        Me.btnAddFinish.UseVisualStyleBackColor = True
        '
        'btnAddPart
        '
        Me.btnAddPart.Location = New System.Drawing.Point(655, 65)
        Me.btnAddPart.Name = "btnAddPart"
        Me.btnAddPart.Size = New System.Drawing.Size(40, 20)
        Me.btnAddPart.TabIndex = 60
        Me.btnAddPart.Text = "New"
        Me.btnAddPart.UseVisualStyleBackColor = True
        '
        'btnAddCustomer
        '
        Me.btnAddCustomer.Location = New System.Drawing.Point(575, 40)
        Me.btnAddCustomer.Name = "btnAddCustomer"
        Me.btnAddCustomer.Size = New System.Drawing.Size(40, 20)
        Me.btnAddCustomer.TabIndex = 59
        Me.btnAddCustomer.Text = "New"
        Me.btnAddCustomer.UseVisualStyleBackColor = True
        '
        'btnOrderConfirmation
        '
        Me.btnOrderConfirmation.Enabled = False
        Me.btnOrderConfirmation.Location = New System.Drawing.Point(285, 590)
        Me.btnOrderConfirmation.Name = "btnOrderConfirmation"
        Me.btnOrderConfirmation.Size = New System.Drawing.Size(85, 30)
        Me.btnOrderConfirmation.TabIndex = 78
        Me.btnOrderConfirmation.Text = "Confirm Order"
        Me.btnOrderConfirmation.UseVisualStyleBackColor = True
        '
        'tabJobsInProcess
        '
        Me.tabJobsInProcess.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabJobsInProcess.Controls.Add(Me.picWait)
        Me.tabJobsInProcess.Controls.Add(Me.btnTurnaroundColour)
        Me.tabJobsInProcess.Controls.Add(Me.lblOnHold)
        Me.tabJobsInProcess.Controls.Add(Me.grbOptions)
        Me.tabJobsInProcess.Controls.Add(Me.grbProfiles)
        Me.tabJobsInProcess.Controls.Add(Me.picNoImage)
        Me.tabJobsInProcess.Controls.Add(Me.dgvPartPhotos)
        Me.tabJobsInProcess.Controls.Add(Me.lblPIP)
        Me.tabJobsInProcess.Controls.Add(Me.chkShowAllJobs)
        Me.tabJobsInProcess.Controls.Add(Me.lblJIP)
        Me.tabJobsInProcess.Controls.Add(Me.picPartPic)
        Me.tabJobsInProcess.Controls.Add(Me.lblRefresh)
        Me.tabJobsInProcess.Controls.Add(Me.btnClearUnprinted)
        Me.tabJobsInProcess.Controls.Add(Me.btnJobTracking)
        Me.tabJobsInProcess.Controls.Add(Me.pnlJobNoSearch)
        Me.tabJobsInProcess.Controls.Add(Me.panBarcode)
        Me.tabJobsInProcess.Controls.Add(Me.btnSendToBookOut)
        Me.tabJobsInProcess.Controls.Add(Me.btnEditJob)
        Me.tabJobsInProcess.Controls.Add(Me.txtBarcode)
        Me.tabJobsInProcess.Controls.Add(Me.btnRefreshJobsInProcess)
        Me.tabJobsInProcess.Controls.Add(Me.dgvJobsInProcess)
        Me.tabJobsInProcess.Location = New System.Drawing.Point(4, 22)
        Me.tabJobsInProcess.Name = "tabJobsInProcess"
        Me.tabJobsInProcess.Padding = New System.Windows.Forms.Padding(3)
        Me.tabJobsInProcess.Size = New System.Drawing.Size(1192, 622)
        Me.tabJobsInProcess.TabIndex = 1
        Me.tabJobsInProcess.Text = "Jobs In Process"
        '
        'picWait
        '
        Me.picWait.BackColor = System.Drawing.Color.Transparent
        Me.picWait.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picWait.Image = CType(resources.GetObject("picWait.Image"), System.Drawing.Image)
        Me.picWait.InitialImage = CType(resources.GetObject("picWait.InitialImage"), System.Drawing.Image)
        Me.picWait.Location = New System.Drawing.Point(907, 509)
        Me.picWait.Name = "picWait"
        Me.picWait.Size = New System.Drawing.Size(34, 35)
        Me.picWait.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picWait.TabIndex = 144
        Me.picWait.TabStop = False
        Me.picWait.Visible = False
        '
        'btnTurnaroundColour
        '
        Me.btnTurnaroundColour.Location = New System.Drawing.Point(902, 475)
        Me.btnTurnaroundColour.Name = "btnTurnaroundColour"
        Me.btnTurnaroundColour.Size = New System.Drawing.Size(125, 31)
        Me.btnTurnaroundColour.TabIndex = 143
        Me.btnTurnaroundColour.Text = "Highlight Turnaround"
        Me.btnTurnaroundColour.UseVisualStyleBackColor = True
        '
        'lblOnHold
        '
        Me.lblOnHold.AutoSize = True
        Me.lblOnHold.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnHold.ForeColor = System.Drawing.Color.Maroon
        Me.lblOnHold.Location = New System.Drawing.Point(728, 554)
        Me.lblOnHold.Name = "lblOnHold"
        Me.lblOnHold.Size = New System.Drawing.Size(168, 18)
        Me.lblOnHold.TabIndex = 142
        Me.lblOnHold.Text = "On Hold Jobs Shown"
        Me.lblOnHold.Visible = False
        '
        'grbOptions
        '
        Me.grbOptions.Controls.Add(Me.chkBookedOut)
        Me.grbOptions.Controls.Add(Me.chkBarcode)
        Me.grbOptions.Controls.Add(Me.chkOnStop)
        Me.grbOptions.Controls.Add(Me.chkHighlightAlerters)
        Me.grbOptions.Controls.Add(Me.chkShowPhotoList)
        Me.grbOptions.Controls.Add(Me.chkJPA)
        Me.grbOptions.Controls.Add(Me.chkSubCon)
        Me.grbOptions.Controls.Add(Me.chkJIPPic)
        Me.grbOptions.Location = New System.Drawing.Point(352, 472)
        Me.grbOptions.Name = "grbOptions"
        Me.grbOptions.Size = New System.Drawing.Size(544, 80)
        Me.grbOptions.TabIndex = 141
        Me.grbOptions.TabStop = False
        Me.grbOptions.Text = "Options"
        '
        'chkBookedOut
        '
        Me.chkBookedOut.AutoSize = True
        Me.chkBookedOut.Location = New System.Drawing.Point(6, 57)
        Me.chkBookedOut.Name = "chkBookedOut"
        Me.chkBookedOut.Size = New System.Drawing.Size(203, 17)
        Me.chkBookedOut.TabIndex = 134
        Me.chkBookedOut.Text = "Show last 90 days of booked out jobs"
        Me.chkBookedOut.UseVisualStyleBackColor = True
        '
        'chkBarcode
        '
        Me.chkBarcode.AutoSize = True
        Me.chkBarcode.Location = New System.Drawing.Point(6, 17)
        Me.chkBarcode.Name = "chkBarcode"
        Me.chkBarcode.Size = New System.Drawing.Size(87, 17)
        Me.chkBarcode.TabIndex = 5
        Me.chkBarcode.Text = "Use barcode"
        Me.chkBarcode.UseVisualStyleBackColor = True
        '
        'chkOnStop
        '
        Me.chkOnStop.AutoSize = True
        Me.chkOnStop.Location = New System.Drawing.Point(6, 37)
        Me.chkOnStop.Name = "chkOnStop"
        Me.chkOnStop.Size = New System.Drawing.Size(109, 17)
        Me.chkOnStop.TabIndex = 131
        Me.chkOnStop.Text = "Highlight On Stop"
        Me.chkOnStop.UseVisualStyleBackColor = True
        '
        'chkHighlightAlerters
        '
        Me.chkHighlightAlerters.AutoSize = True
        Me.chkHighlightAlerters.Location = New System.Drawing.Point(167, 37)
        Me.chkHighlightAlerters.Name = "chkHighlightAlerters"
        Me.chkHighlightAlerters.Size = New System.Drawing.Size(105, 17)
        Me.chkHighlightAlerters.TabIndex = 30
        Me.chkHighlightAlerters.Text = "Highlight Alerters"
        Me.chkHighlightAlerters.UseVisualStyleBackColor = True
        '
        'chkShowPhotoList
        '
        Me.chkShowPhotoList.AutoSize = True
        Me.chkShowPhotoList.Location = New System.Drawing.Point(355, 17)
        Me.chkShowPhotoList.Name = "chkShowPhotoList"
        Me.chkShowPhotoList.Size = New System.Drawing.Size(143, 17)
        Me.chkShowPhotoList.TabIndex = 133
        Me.chkShowPhotoList.Text = "Show WIP part photo list"
        Me.chkShowPhotoList.UseVisualStyleBackColor = True
        '
        'chkJPA
        '
        Me.chkJPA.AutoSize = True
        Me.chkJPA.Location = New System.Drawing.Point(355, 57)
        Me.chkJPA.Name = "chkJPA"
        Me.chkJPA.Size = New System.Drawing.Size(135, 17)
        Me.chkJPA.TabIndex = 130
        Me.chkJPA.Text = "Show alternative photo"
        Me.chkJPA.UseVisualStyleBackColor = True
        '
        'chkSubCon
        '
        Me.chkSubCon.AutoSize = True
        Me.chkSubCon.Location = New System.Drawing.Point(167, 17)
        Me.chkSubCon.Name = "chkSubCon"
        Me.chkSubCon.Size = New System.Drawing.Size(160, 17)
        Me.chkSubCon.TabIndex = 46
        Me.chkSubCon.Text = "Highlight sub contractor jobs"
        Me.chkSubCon.UseVisualStyleBackColor = True
        '
        'chkJIPPic
        '
        Me.chkJIPPic.AutoSize = True
        Me.chkJIPPic.Location = New System.Drawing.Point(355, 37)
        Me.chkJIPPic.Name = "chkJIPPic"
        Me.chkJIPPic.Size = New System.Drawing.Size(157, 17)
        Me.chkJIPPic.TabIndex = 126
        Me.chkJIPPic.Text = "Show preview picture in JIP"
        Me.chkJIPPic.UseVisualStyleBackColor = True
        '
        'grbProfiles
        '
        Me.grbProfiles.Controls.Add(Me.pbrProfile)
        Me.grbProfiles.Controls.Add(Me.btnProfile)
        Me.grbProfiles.Controls.Add(Me.btnDeleteProfile)
        Me.grbProfiles.Controls.Add(Me.cboProfile)
        Me.grbProfiles.Location = New System.Drawing.Point(10, 472)
        Me.grbProfiles.Name = "grbProfiles"
        Me.grbProfiles.Size = New System.Drawing.Size(336, 59)
        Me.grbProfiles.TabIndex = 140
        Me.grbProfiles.TabStop = False
        Me.grbProfiles.Text = "Column profiles"
        '
        'pbrProfile
        '
        Me.pbrProfile.Location = New System.Drawing.Point(6, 43)
        Me.pbrProfile.Name = "pbrProfile"
        Me.pbrProfile.Size = New System.Drawing.Size(188, 10)
        Me.pbrProfile.TabIndex = 139
        '
        'btnProfile
        '
        Me.btnProfile.Location = New System.Drawing.Point(200, 18)
        Me.btnProfile.Name = "btnProfile"
        Me.btnProfile.Size = New System.Drawing.Size(61, 22)
        Me.btnProfile.TabIndex = 136
        Me.btnProfile.Text = "Save"
        Me.btnProfile.UseVisualStyleBackColor = True
        '
        'btnDeleteProfile
        '
        Me.btnDeleteProfile.Location = New System.Drawing.Point(267, 19)
        Me.btnDeleteProfile.Name = "btnDeleteProfile"
        Me.btnDeleteProfile.Size = New System.Drawing.Size(61, 22)
        Me.btnDeleteProfile.TabIndex = 138
        Me.btnDeleteProfile.Text = "Delete"
        Me.btnDeleteProfile.UseVisualStyleBackColor = True
        '
        'cboProfile
        '
        Me.cboProfile.FormattingEnabled = True
        Me.cboProfile.Location = New System.Drawing.Point(6, 18)
        Me.cboProfile.Name = "cboProfile"
        Me.cboProfile.Size = New System.Drawing.Size(188, 21)
        Me.cboProfile.TabIndex = 135
        '
        'picNoImage
        '
        Me.picNoImage.Image = CType(resources.GetObject("picNoImage.Image"), System.Drawing.Image)
        Me.picNoImage.Location = New System.Drawing.Point(907, 586)
        Me.picNoImage.Name = "picNoImage"
        Me.picNoImage.Size = New System.Drawing.Size(28, 27)
        Me.picNoImage.TabIndex = 134
        Me.picNoImage.TabStop = False
        Me.picNoImage.Visible = False
        '
        'dgvPartPhotos
        '
        Me.dgvPartPhotos.AllowUserToAddRows = False
        Me.dgvPartPhotos.AllowUserToDeleteRows = False
        Me.dgvPartPhotos.AllowUserToOrderColumns = True
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle14.NullValue = Nothing
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPartPhotos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle14
        Me.dgvPartPhotos.BackgroundColor = System.Drawing.Color.LightSteelBlue
        Me.dgvPartPhotos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPartPhotos.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvPartPhotos.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPartPhotos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvPartPhotos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPartPhotos.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colPhoto, Me.colComp})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPartPhotos.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgvPartPhotos.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvPartPhotos.GridColor = System.Drawing.Color.White
        Me.dgvPartPhotos.Location = New System.Drawing.Point(6, 6)
        Me.dgvPartPhotos.Name = "dgvPartPhotos"
        Me.dgvPartPhotos.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPartPhotos.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPartPhotos.RowHeadersVisible = False
        Me.dgvPartPhotos.RowHeadersWidth = 28
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPartPhotos.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPartPhotos.RowTemplate.Height = 150
        Me.dgvPartPhotos.Size = New System.Drawing.Size(1179, 460)
        Me.dgvPartPhotos.TabIndex = 132
        Me.dgvPartPhotos.Visible = False
        '
        'colID
        '
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.Visible = False
        Me.colID.Width = 200
        '
        'colPhoto
        '
        Me.colPhoto.HeaderText = "PHOTO"
        Me.colPhoto.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colPhoto.Name = "colPhoto"
        Me.colPhoto.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colPhoto.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colPhoto.Width = 200
        '
        'colComp
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colComp.DefaultCellStyle = DataGridViewCellStyle4
        Me.colComp.HeaderText = "JOB DETAIL"
        Me.colComp.Name = "colComp"
        Me.colComp.Width = 875
        '
        'lblPIP
        '
        Me.lblPIP.AutoSize = True
        Me.lblPIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPIP.Location = New System.Drawing.Point(137, 565)
        Me.lblPIP.Name = "lblPIP"
        Me.lblPIP.Size = New System.Drawing.Size(82, 13)
        Me.lblPIP.TabIndex = 129
        Me.lblPIP.Text = "Parts in process"
        '
        'chkShowAllJobs
        '
        Me.chkShowAllJobs.AutoSize = True
        Me.chkShowAllJobs.Location = New System.Drawing.Point(907, 557)
        Me.chkShowAllJobs.Name = "chkShowAllJobs"
        Me.chkShowAllJobs.Size = New System.Drawing.Size(88, 17)
        Me.chkShowAllJobs.TabIndex = 4
        Me.chkShowAllJobs.Text = "Show all jobs"
        Me.chkShowAllJobs.UseVisualStyleBackColor = True
        Me.chkShowAllJobs.Visible = False
        '
        'lblJIP
        '
        Me.lblJIP.AutoSize = True
        Me.lblJIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJIP.Location = New System.Drawing.Point(137, 547)
        Me.lblJIP.Name = "lblJIP"
        Me.lblJIP.Size = New System.Drawing.Size(80, 13)
        Me.lblJIP.TabIndex = 128
        Me.lblJIP.Text = "Jobs in process"
        '
        'picPartPic
        '
        Me.picPartPic.BackColor = System.Drawing.SystemColors.HotTrack
        Me.picPartPic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picPartPic.Image = CType(resources.GetObject("picPartPic.Image"), System.Drawing.Image)
        Me.picPartPic.InitialImage = Nothing
        Me.picPartPic.Location = New System.Drawing.Point(924, 269)
        Me.picPartPic.Name = "picPartPic"
        Me.picPartPic.Size = New System.Drawing.Size(235, 166)
        Me.picPartPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPartPic.TabIndex = 45
        Me.picPartPic.TabStop = False
        Me.picPartPic.Visible = False
        '
        'lblRefresh
        '
        Me.lblRefresh.AutoSize = True
        Me.lblRefresh.Location = New System.Drawing.Point(349, 555)
        Me.lblRefresh.Name = "lblRefresh"
        Me.lblRefresh.Size = New System.Drawing.Size(79, 13)
        Me.lblRefresh.TabIndex = 127
        Me.lblRefresh.Text = "Last Refreshed"
        '
        'btnClearUnprinted
        '
        Me.btnClearUnprinted.Location = New System.Drawing.Point(1065, 531)
        Me.btnClearUnprinted.Name = "btnClearUnprinted"
        Me.btnClearUnprinted.Size = New System.Drawing.Size(118, 29)
        Me.btnClearUnprinted.TabIndex = 31
        Me.btnClearUnprinted.Text = "Clear Unprinted"
        Me.btnClearUnprinted.UseVisualStyleBackColor = True
        '
        'btnJobTracking
        '
        Me.btnJobTracking.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnJobTracking.Location = New System.Drawing.Point(1065, 565)
        Me.btnJobTracking.Name = "btnJobTracking"
        Me.btnJobTracking.Size = New System.Drawing.Size(118, 51)
        Me.btnJobTracking.TabIndex = 29
        Me.btnJobTracking.Text = "JOB TRACKING"
        Me.btnJobTracking.UseVisualStyleBackColor = True
        '
        'pnlJobNoSearch
        '
        Me.pnlJobNoSearch.BackColor = System.Drawing.Color.Gold
        Me.pnlJobNoSearch.Controls.Add(Me.btnGetJob)
        Me.pnlJobNoSearch.Controls.Add(Me.lblSearchJobNo)
        Me.pnlJobNoSearch.Controls.Add(Me.txtSearchJobNo)
        Me.pnlJobNoSearch.Location = New System.Drawing.Point(134, 584)
        Me.pnlJobNoSearch.Name = "pnlJobNoSearch"
        Me.pnlJobNoSearch.Size = New System.Drawing.Size(212, 35)
        Me.pnlJobNoSearch.TabIndex = 28
        '
        'btnGetJob
        '
        Me.btnGetJob.Location = New System.Drawing.Point(133, 3)
        Me.btnGetJob.Name = "btnGetJob"
        Me.btnGetJob.Size = New System.Drawing.Size(65, 25)
        Me.btnGetJob.TabIndex = 28
        Me.btnGetJob.Text = "Get job"
        Me.btnGetJob.UseVisualStyleBackColor = True
        '
        'lblSearchJobNo
        '
        Me.lblSearchJobNo.AutoSize = True
        Me.lblSearchJobNo.Location = New System.Drawing.Point(3, 9)
        Me.lblSearchJobNo.Name = "lblSearchJobNo"
        Me.lblSearchJobNo.Size = New System.Drawing.Size(41, 13)
        Me.lblSearchJobNo.TabIndex = 27
        Me.lblSearchJobNo.Text = "Job No"
        '
        'txtSearchJobNo
        '
        Me.txtSearchJobNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchJobNo.Location = New System.Drawing.Point(49, 6)
        Me.txtSearchJobNo.MaxLength = 7
        Me.txtSearchJobNo.Name = "txtSearchJobNo"
        Me.txtSearchJobNo.Size = New System.Drawing.Size(78, 20)
        Me.txtSearchJobNo.TabIndex = 8
        '
        'panBarcode
        '
        Me.panBarcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panBarcode.Controls.Add(Me.lblBarcode)
        Me.panBarcode.Location = New System.Drawing.Point(529, 575)
        Me.panBarcode.Name = "panBarcode"
        Me.panBarcode.Size = New System.Drawing.Size(367, 45)
        Me.panBarcode.TabIndex = 7
        Me.panBarcode.Visible = False
        '
        'lblBarcode
        '
        Me.lblBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarcode.Location = New System.Drawing.Point(1, 8)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(358, 27)
        Me.lblBarcode.TabIndex = 0
        Me.lblBarcode.Text = "Barcode Message"
        Me.lblBarcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSendToBookOut
        '
        Me.btnSendToBookOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendToBookOut.Location = New System.Drawing.Point(10, 580)
        Me.btnSendToBookOut.Name = "btnSendToBookOut"
        Me.btnSendToBookOut.Size = New System.Drawing.Size(118, 40)
        Me.btnSendToBookOut.TabIndex = 2
        Me.btnSendToBookOut.Text = "< BOOK OUT"
        Me.btnSendToBookOut.UseVisualStyleBackColor = True
        '
        'btnEditJob
        '
        Me.btnEditJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditJob.Location = New System.Drawing.Point(10, 537)
        Me.btnEditJob.Name = "btnEditJob"
        Me.btnEditJob.Size = New System.Drawing.Size(118, 41)
        Me.btnEditJob.TabIndex = 1
        Me.btnEditJob.Text = "< EDIT JOB"
        Me.btnEditJob.UseVisualStyleBackColor = True
        '
        'txtBarcode
        '
        Me.txtBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarcode.Location = New System.Drawing.Point(352, 575)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(171, 44)
        Me.txtBarcode.TabIndex = 6
        Me.txtBarcode.Visible = False
        '
        'btnRefreshJobsInProcess
        '
        Me.btnRefreshJobsInProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefreshJobsInProcess.Location = New System.Drawing.Point(1065, 492)
        Me.btnRefreshJobsInProcess.Name = "btnRefreshJobsInProcess"
        Me.btnRefreshJobsInProcess.Size = New System.Drawing.Size(118, 34)
        Me.btnRefreshJobsInProcess.TabIndex = 3
        Me.btnRefreshJobsInProcess.Text = "Refresh"
        Me.btnRefreshJobsInProcess.UseVisualStyleBackColor = True
        '
        'dgvJobsInProcess
        '
        Me.dgvJobsInProcess.AllowUserToAddRows = False
        Me.dgvJobsInProcess.AllowUserToDeleteRows = False
        Me.dgvJobsInProcess.AllowUserToOrderColumns = True
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvJobsInProcess.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvJobsInProcess.BackgroundColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobsInProcess.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvJobsInProcess.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvJobsInProcess.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvJobsInProcess.Location = New System.Drawing.Point(8, 8)
        Me.dgvJobsInProcess.MultiSelect = False
        Me.dgvJobsInProcess.Name = "dgvJobsInProcess"
        Me.dgvJobsInProcess.ReadOnly = True
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvJobsInProcess.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvJobsInProcess.RowHeadersWidth = 28
        Me.dgvJobsInProcess.Size = New System.Drawing.Size(1177, 458)
        Me.dgvJobsInProcess.TabIndex = 0
        '
        'tabBookOut
        '
        Me.tabBookOut.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tabBookOut.Controls.Add(Me.pnlMJCOrder)
        Me.tabBookOut.Controls.Add(Me.chkAllJobs)
        Me.tabBookOut.Controls.Add(Me.btnBookOutCheckedJobs)
        Me.tabBookOut.Controls.Add(Me.dgvMJCOrderJobs)
        Me.tabBookOut.Controls.Add(Me.lblMJCOrderCustomer)
        Me.tabBookOut.Controls.Add(Me.dgvMJCOrder)
        Me.tabBookOut.Controls.Add(Me.txtMJCOrderCustomer)
        Me.tabBookOut.Controls.Add(Me.pnlMJCorOrder)
        Me.tabBookOut.Location = New System.Drawing.Point(4, 22)
        Me.tabBookOut.Name = "tabBookOut"
        Me.tabBookOut.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBookOut.Size = New System.Drawing.Size(1192, 622)
        Me.tabBookOut.TabIndex = 2
        Me.tabBookOut.Text = "Multiple job booking out"
        '
    End Sub

End Class
