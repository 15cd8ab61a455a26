<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStat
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStat))
        Me.panLeft = New System.Windows.Forms.Panel()
        Me.cmbSupplier = New System.Windows.Forms.ComboBox()
        Me.txtLot = New System.Windows.Forms.TextBox()
        Me.cmbCompany = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpEffective = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEtc = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWarehousing = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnCancelSelect = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.cmbName = New System.Windows.Forms.ComboBox()
        Me.lblOutVacName = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.lblOutLot = New System.Windows.Forms.Label()
        Me.dtpstat1 = New System.Windows.Forms.DateTimePicker()
        Me.lblOutVacType = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panRight = New System.Windows.Forms.Panel()
        Me.dgvStat = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpstat2 = New System.Windows.Forms.DateTimePicker()
        Me.panLeft.SuspendLayout()
        Me.panRight.SuspendLayout()
        CType(Me.dgvStat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panLeft
        '
        Me.panLeft.BackColor = System.Drawing.Color.Transparent
        Me.panLeft.Controls.Add(Me.dtpstat2)
        Me.panLeft.Controls.Add(Me.cmbSupplier)
        Me.panLeft.Controls.Add(Me.txtLot)
        Me.panLeft.Controls.Add(Me.cmbCompany)
        Me.panLeft.Controls.Add(Me.Label2)
        Me.panLeft.Controls.Add(Me.dtpEffective)
        Me.panLeft.Controls.Add(Me.Label5)
        Me.panLeft.Controls.Add(Me.txtEtc)
        Me.panLeft.Controls.Add(Me.Label3)
        Me.panLeft.Controls.Add(Me.txtWarehousing)
        Me.panLeft.Controls.Add(Me.Label4)
        Me.panLeft.Controls.Add(Me.txtPrice)
        Me.panLeft.Controls.Add(Me.btnUpdate)
        Me.panLeft.Controls.Add(Me.btnCancelSelect)
        Me.panLeft.Controls.Add(Me.btnDel)
        Me.panLeft.Controls.Add(Me.cmbType)
        Me.panLeft.Controls.Add(Me.cmbName)
        Me.panLeft.Controls.Add(Me.lblOutVacName)
        Me.panLeft.Controls.Add(Me.Label7)
        Me.panLeft.Controls.Add(Me.Label6)
        Me.panLeft.Controls.Add(Me.btnInsert)
        Me.panLeft.Controls.Add(Me.lblOutLot)
        Me.panLeft.Controls.Add(Me.dtpstat1)
        Me.panLeft.Controls.Add(Me.lblOutVacType)
        Me.panLeft.Controls.Add(Me.Label10)
        Me.panLeft.Controls.Add(Me.Label1)
        Me.panLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.panLeft.Location = New System.Drawing.Point(0, 0)
        Me.panLeft.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.panLeft.Name = "panLeft"
        Me.panLeft.Size = New System.Drawing.Size(441, 762)
        Me.panLeft.TabIndex = 0
        '
        'cmbSupplier
        '
        Me.cmbSupplier.FormattingEnabled = True
        Me.cmbSupplier.Items.AddRange(New Object() {"BCG(경피용)", "HepB(유전자재조합0.5)", "HepB(유전자재조합1.0)", "DTaP", "Td", "Tdap", "IPV", "DTaP-IPV", "Hib", "DTaP-IPV/Hib", "PCV(단백결합-프리베나13)", "PCV(단백결합-신플로릭스)", "PPSV(다당질)", "Rota(로타텍)", "Rota(로타릭스)", "MMR", "수두", "HepA", "JE(불활성화-쥐뇌조직 유래0.5)", "JE(불활성화-쥐뇌조직 유래1.0)", "JE(불활성화-베로세포 유래0.4)", "JE(불활성화-베로세포 유래0.7)", "JE(약독화 생백신)", "HPV(가다실)", "HPV(서바릭스)", "인플루엔자(3가-0.25)", "인플루엔자(3가-0.5)", "인플루엔자(4가)", "Meningococcus", "건식", "일반물품"})
        Me.cmbSupplier.Location = New System.Drawing.Point(147, 200)
        Me.cmbSupplier.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(256, 27)
        Me.cmbSupplier.TabIndex = 113
        '
        'txtLot
        '
        Me.txtLot.Location = New System.Drawing.Point(147, 335)
        Me.txtLot.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtLot.Name = "txtLot"
        Me.txtLot.Size = New System.Drawing.Size(256, 26)
        Me.txtLot.TabIndex = 112
        '
        'cmbCompany
        '
        Me.cmbCompany.FormattingEnabled = True
        Me.cmbCompany.Location = New System.Drawing.Point(147, 155)
        Me.cmbCompany.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.Size = New System.Drawing.Size(256, 27)
        Me.cmbCompany.TabIndex = 111
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(37, 470)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 25)
        Me.Label2.TabIndex = 109
        Me.Label2.Text = "유통기한"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpEffective
        '
        Me.dtpEffective.Location = New System.Drawing.Point(147, 470)
        Me.dtpEffective.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.dtpEffective.Name = "dtpEffective"
        Me.dtpEffective.Size = New System.Drawing.Size(256, 26)
        Me.dtpEffective.TabIndex = 110
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(37, 515)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 25)
        Me.Label5.TabIndex = 107
        Me.Label5.Text = "비        고"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEtc
        '
        Me.txtEtc.Location = New System.Drawing.Point(147, 515)
        Me.txtEtc.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtEtc.Name = "txtEtc"
        Me.txtEtc.Size = New System.Drawing.Size(256, 26)
        Me.txtEtc.TabIndex = 108
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(37, 425)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 25)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "수        량"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWarehousing
        '
        Me.txtWarehousing.Location = New System.Drawing.Point(147, 425)
        Me.txtWarehousing.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtWarehousing.Name = "txtWarehousing"
        Me.txtWarehousing.Size = New System.Drawing.Size(256, 26)
        Me.txtWarehousing.TabIndex = 106
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(37, 380)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 25)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "단        가"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(147, 380)
        Me.txtPrice.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(256, 26)
        Me.txtPrice.TabIndex = 105
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(41, 620)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(97, 32)
        Me.btnUpdate.TabIndex = 102
        Me.btnUpdate.Text = "수정"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnCancelSelect
        '
        Me.btnCancelSelect.Location = New System.Drawing.Point(306, 620)
        Me.btnCancelSelect.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnCancelSelect.Name = "btnCancelSelect"
        Me.btnCancelSelect.Size = New System.Drawing.Size(97, 32)
        Me.btnCancelSelect.TabIndex = 101
        Me.btnCancelSelect.Text = "선택취소"
        Me.btnCancelSelect.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(170, 620)
        Me.btnDel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(97, 32)
        Me.btnDel.TabIndex = 100
        Me.btnDel.Text = "삭제"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'cmbType
        '
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Items.AddRange(New Object() {"BCG(경피용)", "HepB(유전자재조합0.5)", "HepB(유전자재조합1.0)", "DTaP", "Td", "Tdap", "IPV", "DTaP-IPV", "Hib", "DTaP-IPV/Hib", "PCV(단백결합-프리베나13)", "PCV(단백결합-신플로릭스)", "PPSV(다당질)", "Rota(로타텍)", "Rota(로타릭스)", "MMR", "수두", "HepA", "JE(불활성화-쥐뇌조직 유래0.5)", "JE(불활성화-쥐뇌조직 유래1.0)", "JE(불활성화-베로세포 유래0.4)", "JE(불활성화-베로세포 유래0.7)", "JE(약독화 생백신)", "HPV(가다실)", "HPV(서바릭스)", "인플루엔자(3가-0.25)", "인플루엔자(3가-0.5)", "인플루엔자(4가)", "Meningococcus", "건식", "일반물품", "일반약품"})
        Me.cmbType.Location = New System.Drawing.Point(147, 245)
        Me.cmbType.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(256, 27)
        Me.cmbType.TabIndex = 97
        '
        'cmbName
        '
        Me.cmbName.FormattingEnabled = True
        Me.cmbName.Location = New System.Drawing.Point(147, 290)
        Me.cmbName.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.cmbName.Name = "cmbName"
        Me.cmbName.Size = New System.Drawing.Size(256, 27)
        Me.cmbName.TabIndex = 98
        '
        'lblOutVacName
        '
        Me.lblOutVacName.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutVacName.Location = New System.Drawing.Point(37, 290)
        Me.lblOutVacName.Name = "lblOutVacName"
        Me.lblOutVacName.Size = New System.Drawing.Size(102, 25)
        Me.lblOutVacName.TabIndex = 95
        Me.lblOutVacName.Text = "물  품  명"
        Me.lblOutVacName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(37, 200)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 25)
        Me.Label7.TabIndex = 94
        Me.Label7.Text = "이        름"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(37, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 25)
        Me.Label6.TabIndex = 93
        Me.Label6.Text = "날        짜"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnInsert
        '
        Me.btnInsert.Location = New System.Drawing.Point(41, 576)
        Me.btnInsert.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(362, 34)
        Me.btnInsert.TabIndex = 99
        Me.btnInsert.Text = "입력"
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'lblOutLot
        '
        Me.lblOutLot.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutLot.Location = New System.Drawing.Point(37, 335)
        Me.lblOutLot.Name = "lblOutLot"
        Me.lblOutLot.Size = New System.Drawing.Size(102, 25)
        Me.lblOutLot.TabIndex = 92
        Me.lblOutLot.Text = "로트번호"
        Me.lblOutLot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpstat1
        '
        Me.dtpstat1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpstat1.Location = New System.Drawing.Point(147, 72)
        Me.dtpstat1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.dtpstat1.Name = "dtpstat1"
        Me.dtpstat1.Size = New System.Drawing.Size(256, 26)
        Me.dtpstat1.TabIndex = 96
        '
        'lblOutVacType
        '
        Me.lblOutVacType.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutVacType.Location = New System.Drawing.Point(37, 245)
        Me.lblOutVacType.Name = "lblOutVacType"
        Me.lblOutVacType.Size = New System.Drawing.Size(102, 25)
        Me.lblOutVacType.TabIndex = 91
        Me.lblOutVacType.Text = "물품종류"
        Me.lblOutVacType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(37, 155)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 25)
        Me.Label10.TabIndex = 90
        Me.Label10.Text = "공  급  처"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Cambria", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(441, 51)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "   Input Form"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panRight
        '
        Me.panRight.Controls.Add(Me.dgvStat)
        Me.panRight.Controls.Add(Me.ToolStrip1)
        Me.panRight.Controls.Add(Me.Label8)
        Me.panRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRight.Location = New System.Drawing.Point(441, 0)
        Me.panRight.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.panRight.Name = "panRight"
        Me.panRight.Size = New System.Drawing.Size(1293, 762)
        Me.panRight.TabIndex = 1
        '
        'dgvStat
        '
        Me.dgvStat.AllowUserToAddRows = False
        Me.dgvStat.AllowUserToDeleteRows = False
        Me.dgvStat.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgvStat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Cambria", 12.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(0)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvStat.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvStat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvStat.Location = New System.Drawing.Point(0, 51)
        Me.dgvStat.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.dgvStat.Name = "dgvStat"
        Me.dgvStat.ReadOnly = True
        Me.dgvStat.RowTemplate.Height = 25
        Me.dgvStat.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStat.Size = New System.Drawing.Size(1293, 686)
        Me.dgvStat.TabIndex = 3
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripLabel1, Me.ToolStripLabel2, Me.ToolStripLabel3, Me.ToolStripLabel4, Me.ToolStripLabel5, Me.ToolStripButton3, Me.ToolStripButton4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 737)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(417, 0, 1, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1293, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(14, 22)
        Me.ToolStripLabel1.Text = "1"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(14, 22)
        Me.ToolStripLabel2.Text = "2"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(14, 22)
        Me.ToolStripLabel3.Text = "3"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(14, 22)
        Me.ToolStripLabel4.Text = "4"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(14, 22)
        Me.ToolStripLabel5.Text = "5"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.HotTrack
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Cambria", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1293, 51)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "   Statistics"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpstat2
        '
        Me.dtpstat2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpstat2.Location = New System.Drawing.Point(147, 108)
        Me.dtpstat2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.dtpstat2.Name = "dtpstat2"
        Me.dtpstat2.Size = New System.Drawing.Size(256, 26)
        Me.dtpstat2.TabIndex = 114
        '
        'frmStat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1734, 762)
        Me.Controls.Add(Me.panRight)
        Me.Controls.Add(Me.panLeft)
        Me.Font = New System.Drawing.Font("Cambria", 12.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmStat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "통계"
        Me.panLeft.ResumeLayout(False)
        Me.panLeft.PerformLayout()
        Me.panRight.ResumeLayout(False)
        Me.panRight.PerformLayout()
        CType(Me.dgvStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panLeft As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents panRight As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents cmbSupplier As ComboBox
    Friend WithEvents txtLot As TextBox
    Friend WithEvents cmbCompany As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents dtpEffective As DateTimePicker
    Friend WithEvents Label5 As Label
    Friend WithEvents txtEtc As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtWarehousing As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtPrice As TextBox
    Friend WithEvents btnUpdate As Button
    Friend WithEvents btnCancelSelect As Button
    Friend WithEvents btnDel As Button
    Friend WithEvents cmbType As ComboBox
    Friend WithEvents cmbName As ComboBox
    Friend WithEvents lblOutVacName As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents btnInsert As Button
    Friend WithEvents lblOutLot As Label
    Friend WithEvents dtpstat1 As DateTimePicker
    Friend WithEvents lblOutVacType As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents dgvStat As DataGridView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    Friend WithEvents ToolStripLabel4 As ToolStripLabel
    Friend WithEvents ToolStripLabel5 As ToolStripLabel
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents dtpstat2 As DateTimePicker
End Class
