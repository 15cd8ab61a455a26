<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocument
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocument))
        Me.panRight = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panMid = New System.Windows.Forms.Panel()
        Me.cbPart = New System.Windows.Forms.ComboBox()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.dtpDocument = New System.Windows.Forms.DateTimePicker()
        Me.txtDocName = New System.Windows.Forms.TextBox()
        Me.btnIni = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.picSave = New System.Windows.Forms.PictureBox()
        Me.picSetting = New System.Windows.Forms.PictureBox()
        Me.picSelectedImage = New System.Windows.Forms.PictureBox()
        Me.picDeletePdf = New System.Windows.Forms.PictureBox()
        Me.picDeletePage = New System.Windows.Forms.PictureBox()
        Me.picOpen = New System.Windows.Forms.PictureBox()
        Me.picScan = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.panLeft = New System.Windows.Forms.Panel()
        Me.dgvDocument = New System.Windows.Forms.DataGridView()
        Me.chkProcess = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lstImage = New System.Windows.Forms.ListView()
        Me.lblTitleLeft = New System.Windows.Forms.Label()
        Me.pdfDocument = New AxAcroPDFLib.AxAcroPDF()
        Me.panRight.SuspendLayout()
        Me.panMid.SuspendLayout()
        CType(Me.picSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSelectedImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDeletePdf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDeletePage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLeft.SuspendLayout()
        CType(Me.dgvDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pdfDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panRight
        '
        Me.panRight.Controls.Add(Me.pdfDocument)
        Me.panRight.Controls.Add(Me.Label8)
        Me.panRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRight.Location = New System.Drawing.Point(976, 0)
        Me.panRight.Name = "panRight"
        Me.panRight.Size = New System.Drawing.Size(736, 933)
        Me.panRight.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.HotTrack
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Cambria", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(736, 51)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "   Document Viewer"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panMid
        '
        Me.panMid.Controls.Add(Me.cbPart)
        Me.panMid.Controls.Add(Me.lblNum)
        Me.panMid.Controls.Add(Me.lblPart)
        Me.panMid.Controls.Add(Me.dtpDocument)
        Me.panMid.Controls.Add(Me.txtDocName)
        Me.panMid.Controls.Add(Me.btnIni)
        Me.panMid.Controls.Add(Me.lblTitle)
        Me.panMid.Controls.Add(Me.lblDate)
        Me.panMid.Controls.Add(Me.picSave)
        Me.panMid.Controls.Add(Me.picSetting)
        Me.panMid.Controls.Add(Me.picSelectedImage)
        Me.panMid.Controls.Add(Me.picDeletePdf)
        Me.panMid.Controls.Add(Me.picDeletePage)
        Me.panMid.Controls.Add(Me.picOpen)
        Me.panMid.Controls.Add(Me.picScan)
        Me.panMid.Controls.Add(Me.PictureBox1)
        Me.panMid.Dock = System.Windows.Forms.DockStyle.Left
        Me.panMid.Location = New System.Drawing.Point(560, 0)
        Me.panMid.Name = "panMid"
        Me.panMid.Size = New System.Drawing.Size(416, 933)
        Me.panMid.TabIndex = 5
        '
        'cbPart
        '
        Me.cbPart.FormattingEnabled = True
        Me.cbPart.Items.AddRange(New Object() {"시흥시", "국민건강보험공단"})
        Me.cbPart.Location = New System.Drawing.Point(83, 341)
        Me.cbPart.Name = "cbPart"
        Me.cbPart.Size = New System.Drawing.Size(319, 27)
        Me.cbPart.TabIndex = 54
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.BackColor = System.Drawing.Color.Transparent
        Me.lblNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.Color.Navy
        Me.lblNum.Location = New System.Drawing.Point(20, 279)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(0, 20)
        Me.lblNum.TabIndex = 53
        Me.lblNum.Visible = False
        '
        'lblPart
        '
        Me.lblPart.AutoSize = True
        Me.lblPart.BackColor = System.Drawing.Color.Transparent
        Me.lblPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPart.ForeColor = System.Drawing.Color.Navy
        Me.lblPart.Location = New System.Drawing.Point(20, 343)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(57, 20)
        Me.lblPart.TabIndex = 51
        Me.lblPart.Text = "발 행 처"
        '
        'dtpDocument
        '
        Me.dtpDocument.Location = New System.Drawing.Point(84, 300)
        Me.dtpDocument.Name = "dtpDocument"
        Me.dtpDocument.Size = New System.Drawing.Size(196, 26)
        Me.dtpDocument.TabIndex = 50
        '
        'txtDocName
        '
        Me.txtDocName.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtDocName.Location = New System.Drawing.Point(83, 380)
        Me.txtDocName.Name = "txtDocName"
        Me.txtDocName.Size = New System.Drawing.Size(319, 26)
        Me.txtDocName.TabIndex = 49
        '
        'btnIni
        '
        Me.btnIni.BackColor = System.Drawing.Color.SteelBlue
        Me.btnIni.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIni.ForeColor = System.Drawing.Color.AliceBlue
        Me.btnIni.Location = New System.Drawing.Point(287, 300)
        Me.btnIni.Name = "btnIni"
        Me.btnIni.Size = New System.Drawing.Size(116, 29)
        Me.btnIni.TabIndex = 48
        Me.btnIni.Text = "입력정보 초기화"
        Me.btnIni.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(20, 382)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(57, 20)
        Me.lblTitle.TabIndex = 47
        Me.lblTitle.Text = "문서제목"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.Navy
        Me.lblDate.Location = New System.Drawing.Point(21, 305)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(57, 20)
        Me.lblDate.TabIndex = 46
        Me.lblDate.Text = "날    짜"
        '
        'picSave
        '
        Me.picSave.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSave.Image = My.Resources.Resources.save1
        Me.picSave.Location = New System.Drawing.Point(212, 72)
        Me.picSave.Name = "picSave"
        Me.picSave.Size = New System.Drawing.Size(191, 64)
        Me.picSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSave.TabIndex = 45
        Me.picSave.TabStop = False
        '
        'picSetting
        '
        Me.picSetting.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSetting.Image = My.Resources.Resources.setting1
        Me.picSetting.Location = New System.Drawing.Point(212, 212)
        Me.picSetting.Name = "picSetting"
        Me.picSetting.Size = New System.Drawing.Size(191, 64)
        Me.picSetting.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSetting.TabIndex = 44
        Me.picSetting.TabStop = False
        '
        'picSelectedImage
        '
        Me.picSelectedImage.Image = My.Resources.Resources.picSelectedImage
        Me.picSelectedImage.Location = New System.Drawing.Point(14, 430)
        Me.picSelectedImage.Name = "picSelectedImage"
        Me.picSelectedImage.Size = New System.Drawing.Size(388, 493)
        Me.picSelectedImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSelectedImage.TabIndex = 43
        Me.picSelectedImage.TabStop = False
        '
        'picDeletePdf
        '
        Me.picDeletePdf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDeletePdf.Image = My.Resources.Resources.delete1
        Me.picDeletePdf.Location = New System.Drawing.Point(212, 142)
        Me.picDeletePdf.Name = "picDeletePdf"
        Me.picDeletePdf.Size = New System.Drawing.Size(191, 64)
        Me.picDeletePdf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDeletePdf.TabIndex = 42
        Me.picDeletePdf.TabStop = False
        '
        'picDeletePage
        '
        Me.picDeletePage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDeletePage.Image = My.Resources.Resources.deletepage1
        Me.picDeletePage.Location = New System.Drawing.Point(16, 212)
        Me.picDeletePage.Name = "picDeletePage"
        Me.picDeletePage.Size = New System.Drawing.Size(191, 64)
        Me.picDeletePage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDeletePage.TabIndex = 41
        Me.picDeletePage.TabStop = False
        '
        'picOpen
        '
        Me.picOpen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picOpen.Image = My.Resources.Resources.open1
        Me.picOpen.Location = New System.Drawing.Point(16, 142)
        Me.picOpen.Name = "picOpen"
        Me.picOpen.Size = New System.Drawing.Size(191, 64)
        Me.picOpen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOpen.TabIndex = 40
        Me.picOpen.TabStop = False
        '
        'picScan
        '
        Me.picScan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picScan.Image = My.Resources.Resources.scan1
        Me.picScan.Location = New System.Drawing.Point(16, 72)
        Me.picScan.Name = "picScan"
        Me.picScan.Size = New System.Drawing.Size(191, 64)
        Me.picScan.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picScan.TabIndex = 39
        Me.picScan.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.VeltetecLogo
        Me.PictureBox1.Location = New System.Drawing.Point(31, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(354, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'panLeft
        '
        Me.panLeft.Controls.Add(Me.dgvDocument)
        Me.panLeft.Controls.Add(Me.chkProcess)
        Me.panLeft.Controls.Add(Me.Button1)
        Me.panLeft.Controls.Add(Me.lstImage)
        Me.panLeft.Controls.Add(Me.lblTitleLeft)
        Me.panLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.panLeft.Location = New System.Drawing.Point(0, 0)
        Me.panLeft.Name = "panLeft"
        Me.panLeft.Size = New System.Drawing.Size(560, 933)
        Me.panLeft.TabIndex = 6
        '
        'dgvDocument
        '
        Me.dgvDocument.AllowUserToDeleteRows = False
        Me.dgvDocument.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDocument.Location = New System.Drawing.Point(0, 51)
        Me.dgvDocument.Name = "dgvDocument"
        Me.dgvDocument.RowTemplate.Height = 23
        Me.dgvDocument.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDocument.Size = New System.Drawing.Size(560, 378)
        Me.dgvDocument.TabIndex = 44
        '
        'chkProcess
        '
        Me.chkProcess.AutoSize = True
        Me.chkProcess.Location = New System.Drawing.Point(309, 16)
        Me.chkProcess.Name = "chkProcess"
        Me.chkProcess.Size = New System.Drawing.Size(104, 23)
        Me.chkProcess.TabIndex = 43
        Me.chkProcess.Text = "완결문서 보기"
        Me.chkProcess.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Cambria", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(446, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(81, 32)
        Me.Button1.TabIndex = 42
        Me.Button1.Text = "Search"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lstImage
        '
        Me.lstImage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstImage.BackColor = System.Drawing.SystemColors.Control
        Me.lstImage.BackgroundImageTiled = True
        Me.lstImage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstImage.Location = New System.Drawing.Point(0, 452)
        Me.lstImage.Name = "lstImage"
        Me.lstImage.Size = New System.Drawing.Size(560, 481)
        Me.lstImage.TabIndex = 41
        Me.lstImage.UseCompatibleStateImageBehavior = False
        '
        'lblTitleLeft
        '
        Me.lblTitleLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.lblTitleLeft.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitleLeft.Font = New System.Drawing.Font("Cambria", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblTitleLeft.ForeColor = System.Drawing.Color.White
        Me.lblTitleLeft.Location = New System.Drawing.Point(0, 0)
        Me.lblTitleLeft.Name = "lblTitleLeft"
        Me.lblTitleLeft.Size = New System.Drawing.Size(560, 51)
        Me.lblTitleLeft.TabIndex = 1
        Me.lblTitleLeft.Text = "   Document List"
        Me.lblTitleLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pdfDocument
        '
        Me.pdfDocument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pdfDocument.Enabled = True
        Me.pdfDocument.Location = New System.Drawing.Point(0, 51)
        Me.pdfDocument.Name = "pdfDocument"
        Me.pdfDocument.OcxState = CType(resources.GetObject("pdfDocument.OcxState"), System.Windows.Forms.AxHost.State)
        Me.pdfDocument.Size = New System.Drawing.Size(736, 882)
        Me.pdfDocument.TabIndex = 2
        '
        'frmDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1712, 933)
        Me.Controls.Add(Me.panRight)
        Me.Controls.Add(Me.panMid)
        Me.Controls.Add(Me.panLeft)
        Me.Font = New System.Drawing.Font("Cambria", 12.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmDocument"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "문서"
        Me.panRight.ResumeLayout(False)
        Me.panMid.ResumeLayout(False)
        Me.panMid.PerformLayout()
        CType(Me.picSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSetting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSelectedImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDeletePdf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDeletePage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLeft.ResumeLayout(False)
        Me.panLeft.PerformLayout()
        CType(Me.dgvDocument, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pdfDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panRight As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents panMid As Panel
    Friend WithEvents cbPart As ComboBox
    Friend WithEvents lblNum As Label
    Friend WithEvents lblPart As Label
    Friend WithEvents dtpDocument As DateTimePicker
    Friend WithEvents txtDocName As TextBox
    Friend WithEvents btnIni As Button
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblDate As Label
    Friend WithEvents picSave As PictureBox
    Friend WithEvents picSetting As PictureBox
    Friend WithEvents picSelectedImage As PictureBox
    Friend WithEvents picDeletePdf As PictureBox
    Friend WithEvents picDeletePage As PictureBox
    Friend WithEvents picOpen As PictureBox
    Friend WithEvents picScan As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents panLeft As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents lstImage As ListView
    Friend WithEvents lblTitleLeft As Label
    Friend WithEvents chkProcess As CheckBox
    Friend WithEvents dgvDocument As DataGridView
    Friend WithEvents pdfDocument As AxAcroPDFLib.AxAcroPDF
End Class
