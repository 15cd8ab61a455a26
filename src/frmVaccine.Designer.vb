Partial Class frmVaccine
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVaccine))
        Me.panLeft = New System.Windows.Forms.Panel()
        Me.tbcLeft = New System.Windows.Forms.TabControl()
        Me.tp1Left = New System.Windows.Forms.TabPage()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblOutPersonNum = New System.Windows.Forms.Label()
        Me.txtOutPersonNum2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.cbOutLot = New System.Windows.Forms.ComboBox()
        Me.btnCancelSelect = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.lblHidden = New System.Windows.Forms.Label()
        Me.cbOutVacType = New System.Windows.Forms.ComboBox()
        Me.cbOutVacName = New System.Windows.Forms.ComboBox()
        Me.lblOutVacName = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtOutName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.lblOutLot = New System.Windows.Forms.Label()
        Me.dtpUse = New System.Windows.Forms.DateTimePicker()
        Me.lblOutVacType = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtOutPersonNum = New System.Windows.Forms.TextBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.tp2Left = New System.Windows.Forms.TabPage()
        Me.btnInCancel = New System.Windows.Forms.Button()
        Me.lblHidden2 = New System.Windows.Forms.Label()
        Me.lblEtc = New System.Windows.Forms.Label()
        Me.txtEtc = New System.Windows.Forms.TextBox()
        Me.lblInEffective = New System.Windows.Forms.Label()
        Me.dtpEffective = New System.Windows.Forms.DateTimePicker()
        Me.cbInContact = New System.Windows.Forms.ComboBox()
        Me.cbInCompany = New System.Windows.Forms.ComboBox()
        Me.lblInCompany = New System.Windows.Forms.Label()
        Me.lblInLot = New System.Windows.Forms.Label()
        Me.txtInLot = New System.Windows.Forms.TextBox()
        Me.cbInVacName = New System.Windows.Forms.ComboBox()
        Me.btnInDel = New System.Windows.Forms.Button()
        Me.cbInVacType = New System.Windows.Forms.ComboBox()
        Me.lblInVacType = New System.Windows.Forms.Label()
        Me.lblIndate = New System.Windows.Forms.Label()
        Me.btnInIns = New System.Windows.Forms.Button()
        Me.lblInCount = New System.Windows.Forms.Label()
        Me.txtInCount = New System.Windows.Forms.TextBox()
        Me.lblInPrice = New System.Windows.Forms.Label()
        Me.txtInPrice = New System.Windows.Forms.TextBox()
        Me.dtpIn = New System.Windows.Forms.DateTimePicker()
        Me.lblInVacName = New System.Windows.Forms.Label()
        Me.lblInContact = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tbcRight = New System.Windows.Forms.TabControl()
        Me.tp1Right = New System.Windows.Forms.TabPage()
        Me.dgvOut = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.tp2Right = New System.Windows.Forms.TabPage()
        Me.dgvIn = New System.Windows.Forms.DataGridView()
        Me.tp3Right = New System.Windows.Forms.TabPage()
        Me.dgvStock = New System.Windows.Forms.DataGridView()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog2 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.panLeft.SuspendLayout()
        Me.tbcLeft.SuspendLayout()
        Me.tp1Left.SuspendLayout()
        Me.tp2Left.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tbcRight.SuspendLayout()
        Me.tp1Right.SuspendLayout()
        CType(Me.dgvOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.tp2Right.SuspendLayout()
        CType(Me.dgvIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp3Right.SuspendLayout()
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panLeft
        '
        Me.panLeft.Controls.Add(Me.tbcLeft)
        Me.panLeft.Controls.Add(Me.Label2)
        Me.panLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.panLeft.Location = New System.Drawing.Point(0, 0)
        Me.panLeft.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panLeft.Name = "panLeft"
        Me.panLeft.Size = New System.Drawing.Size(450, 656)
        Me.panLeft.TabIndex = 0
        '
        'tbcLeft
        '
        Me.tbcLeft.Controls.Add(Me.tp1Left)
        Me.tbcLeft.Controls.Add(Me.tp2Left)
        Me.tbcLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbcLeft.Location = New System.Drawing.Point(0, 51)
        Me.tbcLeft.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbcLeft.Name = "tbcLeft"
        Me.tbcLeft.SelectedIndex = 0
        Me.tbcLeft.Size = New System.Drawing.Size(450, 605)
        Me.tbcLeft.TabIndex = 2
        '
        'tp1Left
        '
        Me.tp1Left.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tp1Left.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tp1Left.Controls.Add(Me.Button4)
        Me.tp1Left.Controls.Add(Me.btnRefresh)
        Me.tp1Left.Controls.Add(Me.Button3)
        Me.tp1Left.Controls.Add(Me.CheckBox1)
        Me.tp1Left.Controls.Add(Me.Button2)
        Me.tp1Left.Controls.Add(Me.lblOutPersonNum)
        Me.tp1Left.Controls.Add(Me.txtOutPersonNum2)
        Me.tp1Left.Controls.Add(Me.Button1)
        Me.tp1Left.Controls.Add(Me.btnUpdate)
        Me.tp1Left.Controls.Add(Me.cbOutLot)
        Me.tp1Left.Controls.Add(Me.btnCancelSelect)
        Me.tp1Left.Controls.Add(Me.btnDel)
        Me.tp1Left.Controls.Add(Me.lblHidden)
        Me.tp1Left.Controls.Add(Me.cbOutVacType)
        Me.tp1Left.Controls.Add(Me.cbOutVacName)
        Me.tp1Left.Controls.Add(Me.lblOutVacName)
        Me.tp1Left.Controls.Add(Me.Label7)
        Me.tp1Left.Controls.Add(Me.txtOutName)
        Me.tp1Left.Controls.Add(Me.Label4)
        Me.tp1Left.Controls.Add(Me.btnInsert)
        Me.tp1Left.Controls.Add(Me.lblOutLot)
        Me.tp1Left.Controls.Add(Me.dtpUse)
        Me.tp1Left.Controls.Add(Me.lblOutVacType)
        Me.tp1Left.Controls.Add(Me.Label10)
        Me.tp1Left.Controls.Add(Me.txtOutPersonNum)
        Me.tp1Left.Controls.Add(Me.ShapeContainer1)
        Me.tp1Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tp1Left.Location = New System.Drawing.Point(4, 28)
        Me.tp1Left.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp1Left.Name = "tp1Left"
        Me.tp1Left.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp1Left.Size = New System.Drawing.Size(442, 573)
        Me.tp1Left.TabIndex = 0
        Me.tp1Left.Text = "예방접종"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRefresh.Location = New System.Drawing.Point(307, 6)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(96, 28)
        Me.btnRefresh.TabIndex = 84
        Me.btnRefresh.Text = "새로고침"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Gainsboro
        Me.Button3.Location = New System.Drawing.Point(312, 500)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(91, 36)
        Me.Button3.TabIndex = 83
        Me.Button3.Text = "설   정"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(19, 93)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 82
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Gainsboro
        Me.Button2.Location = New System.Drawing.Point(43, 500)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(97, 36)
        Me.Button2.TabIndex = 81
        Me.Button2.Text = "로 트  번 호"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'lblOutPersonNum
        '
        Me.lblOutPersonNum.AutoSize = True
        Me.lblOutPersonNum.BackColor = System.Drawing.Color.White
        Me.lblOutPersonNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutPersonNum.Location = New System.Drawing.Point(211, 86)
        Me.lblOutPersonNum.Name = "lblOutPersonNum"
        Me.lblOutPersonNum.Size = New System.Drawing.Size(20, 25)
        Me.lblOutPersonNum.TabIndex = 80
        Me.lblOutPersonNum.Text = "-"
        '
        'txtOutPersonNum2
        '
        Me.txtOutPersonNum2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutPersonNum2.Location = New System.Drawing.Point(233, 90)
        Me.txtOutPersonNum2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtOutPersonNum2.Name = "txtOutPersonNum2"
        Me.txtOutPersonNum2.Size = New System.Drawing.Size(170, 19)
        Me.txtOutPersonNum2.TabIndex = 79
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Gainsboro
        Me.Button1.Location = New System.Drawing.Point(178, 500)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 36)
        Me.Button1.TabIndex = 78
        Me.Button1.Text = "백 신  재 고"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.Gainsboro
        Me.btnUpdate.Location = New System.Drawing.Point(43, 391)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(96, 36)
        Me.btnUpdate.TabIndex = 76
        Me.btnUpdate.Text = "수   정"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'cbOutLot
        '
        Me.cbOutLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbOutLot.FormattingEnabled = True
        Me.cbOutLot.Location = New System.Drawing.Point(152, 270)
        Me.cbOutLot.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbOutLot.Name = "cbOutLot"
        Me.cbOutLot.Size = New System.Drawing.Size(253, 27)
        Me.cbOutLot.TabIndex = 71
        '
        'btnCancelSelect
        '
        Me.btnCancelSelect.BackColor = System.Drawing.Color.Gainsboro
        Me.btnCancelSelect.Location = New System.Drawing.Point(310, 391)
        Me.btnCancelSelect.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnCancelSelect.Name = "btnCancelSelect"
        Me.btnCancelSelect.Size = New System.Drawing.Size(96, 36)
        Me.btnCancelSelect.TabIndex = 75
        Me.btnCancelSelect.Text = "선택취소"
        Me.btnCancelSelect.UseVisualStyleBackColor = False
        '
        'btnDel
        '
        Me.btnDel.BackColor = System.Drawing.Color.Gainsboro
        Me.btnDel.Location = New System.Drawing.Point(178, 391)
        Me.btnDel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(96, 36)
        Me.btnDel.TabIndex = 74
        Me.btnDel.Text = "삭   제"
        Me.btnDel.UseVisualStyleBackColor = False
        '
        'lblHidden
        '
        Me.lblHidden.AutoSize = True
        Me.lblHidden.Location = New System.Drawing.Point(39, 11)
        Me.lblHidden.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHidden.Name = "lblHidden"
        Me.lblHidden.Size = New System.Drawing.Size(120, 19)
        Me.lblHidden.TabIndex = 64
        Me.lblHidden.Text = "Hidden Number"
        '
        'cbOutVacType
        '
        Me.cbOutVacType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbOutVacType.FormattingEnabled = True
        Me.cbOutVacType.Items.AddRange(New Object() {"BCG(경피용)", "HepB(유전자재조합0.5)", "HepB(유전자재조합1.0)", "DTaP", "Td", "Tdap", "IPV", "DTaP-IPV", "Hib", "DTaP-IPV/Hib", "PCV(단백결합-프리베나13)", "PCV(단백결합-신플로릭스)", "PPSV(다당질)", "Rota(로타텍)", "Rota(로타릭스)", "MMR", "수두", "HepA", "HepA(성인)", "JE(불활성화-쥐뇌조직 유래0.5)", "JE(불활성화-쥐뇌조직 유래1.0)", "JE(불활성화-베로세포 유래0.4)", "JE(불활성화-베로세포 유래0.7)", "JE(약독화 생백신)", "HPV(가다실)", "HPV(서바릭스)", "인플루엔자(3가-0.25)", "인플루엔자(3가-0.5)", "인플루엔자(4가)", "Meningococcus"})
        Me.cbOutVacType.Location = New System.Drawing.Point(149, 178)
        Me.cbOutVacType.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbOutVacType.Name = "cbOutVacType"
        Me.cbOutVacType.Size = New System.Drawing.Size(256, 27)
        Me.cbOutVacType.TabIndex = 69
        '
        'cbOutVacName
        '
        Me.cbOutVacName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbOutVacName.FormattingEnabled = True
        Me.cbOutVacName.Location = New System.Drawing.Point(149, 224)
        Me.cbOutVacName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbOutVacName.Name = "cbOutVacName"
        Me.cbOutVacName.Size = New System.Drawing.Size(256, 27)
        Me.cbOutVacName.TabIndex = 70
        '
        'lblOutVacName
        '
        Me.lblOutVacName.BackColor = System.Drawing.Color.Transparent
        Me.lblOutVacName.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutVacName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.lblOutVacName.Location = New System.Drawing.Point(38, 226)
        Me.lblOutVacName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOutVacName.Name = "lblOutVacName"
        Me.lblOutVacName.Size = New System.Drawing.Size(102, 25)
        Me.lblOutVacName.TabIndex = 63
        Me.lblOutVacName.Text = "백     신      명"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(38, 133)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 25)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "이               름"
        '
        'txtOutName
        '
        Me.txtOutName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutName.Location = New System.Drawing.Point(149, 136)
        Me.txtOutName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtOutName.Name = "txtOutName"
        Me.txtOutName.Size = New System.Drawing.Size(256, 19)
        Me.txtOutName.TabIndex = 68
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(38, 43)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 25)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "날               짜"
        '
        'btnInsert
        '
        Me.btnInsert.BackColor = System.Drawing.Color.Gainsboro
        Me.btnInsert.Location = New System.Drawing.Point(43, 331)
        Me.btnInsert.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(364, 36)
        Me.btnInsert.TabIndex = 72
        Me.btnInsert.Text = "입                력"
        Me.btnInsert.UseVisualStyleBackColor = False
        '
        'lblOutLot
        '
        Me.lblOutLot.BackColor = System.Drawing.Color.Transparent
        Me.lblOutLot.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutLot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.lblOutLot.Location = New System.Drawing.Point(38, 271)
        Me.lblOutLot.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOutLot.Name = "lblOutLot"
        Me.lblOutLot.Size = New System.Drawing.Size(102, 25)
        Me.lblOutLot.TabIndex = 60
        Me.lblOutLot.Text = "로  트   번  호"
        '
        'dtpUse
        '
        Me.dtpUse.Location = New System.Drawing.Point(149, 43)
        Me.dtpUse.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpUse.Name = "dtpUse"
        Me.dtpUse.Size = New System.Drawing.Size(256, 26)
        Me.dtpUse.TabIndex = 66
        '
        'lblOutVacType
        '
        Me.lblOutVacType.BackColor = System.Drawing.Color.Transparent
        Me.lblOutVacType.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutVacType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.lblOutVacType.Location = New System.Drawing.Point(38, 179)
        Me.lblOutVacType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOutVacType.Name = "lblOutVacType"
        Me.lblOutVacType.Size = New System.Drawing.Size(102, 25)
        Me.lblOutVacType.TabIndex = 58
        Me.lblOutVacType.Text = "백  신   종  류"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Cambria", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(38, 87)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 25)
        Me.Label10.TabIndex = 57
        Me.Label10.Text = "주민등록번호"
        '
        'txtOutPersonNum
        '
        Me.txtOutPersonNum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutPersonNum.Location = New System.Drawing.Point(150, 90)
        Me.txtOutPersonNum.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtOutPersonNum.Name = "txtOutPersonNum"
        Me.txtOutPersonNum.Size = New System.Drawing.Size(59, 19)
        Me.txtOutPersonNum.TabIndex = 67
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(4, 5)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape6, Me.RectangleShape5, Me.RectangleShape4, Me.RectangleShape3, Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(430, 559)
        Me.ShapeContainer1.TabIndex = 77
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape6
        '
        Me.RectangleShape6.BackColor = System.Drawing.Color.White
        Me.RectangleShape6.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape6.BorderColor = System.Drawing.Color.White
        Me.RectangleShape6.CornerRadius = 3
        Me.RectangleShape6.Location = New System.Drawing.Point(144, 263)
        Me.RectangleShape6.Name = "RectangleShape6"
        Me.RectangleShape6.Size = New System.Drawing.Size(259, 30)
        '
        'RectangleShape5
        '
        Me.RectangleShape5.BackColor = System.Drawing.Color.White
        Me.RectangleShape5.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape5.BorderColor = System.Drawing.Color.White
        Me.RectangleShape5.CornerRadius = 3
        Me.RectangleShape5.Location = New System.Drawing.Point(143, 217)
        Me.RectangleShape5.Name = "RectangleShape5"
        Me.RectangleShape5.Size = New System.Drawing.Size(259, 30)
        '
        'RectangleShape4
        '
        Me.RectangleShape4.BackColor = System.Drawing.Color.White
        Me.RectangleShape4.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape4.BorderColor = System.Drawing.Color.White
        Me.RectangleShape4.CornerRadius = 3
        Me.RectangleShape4.Location = New System.Drawing.Point(143, 171)
        Me.RectangleShape4.Name = "RectangleShape4"
        Me.RectangleShape4.Size = New System.Drawing.Size(259, 30)
        '
        'RectangleShape3
        '
        Me.RectangleShape3.BackColor = System.Drawing.Color.White
        Me.RectangleShape3.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape3.BorderColor = System.Drawing.Color.White
        Me.RectangleShape3.CornerRadius = 3
        Me.RectangleShape3.Location = New System.Drawing.Point(143, 125)
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Size = New System.Drawing.Size(259, 30)
        '
        'RectangleShape2
        '
        Me.RectangleShape2.BackColor = System.Drawing.Color.White
        Me.RectangleShape2.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape2.BorderColor = System.Drawing.Color.White
        Me.RectangleShape2.CornerRadius = 3
        Me.RectangleShape2.Location = New System.Drawing.Point(143, 79)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(259, 30)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BackColor = System.Drawing.Color.White
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.BorderColor = System.Drawing.Color.White
        Me.RectangleShape1.CornerRadius = 3
        Me.RectangleShape1.Location = New System.Drawing.Point(143, 35)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(259, 30)
        '
        'tp2Left
        '
        Me.tp2Left.Controls.Add(Me.btnInCancel)
        Me.tp2Left.Controls.Add(Me.lblHidden2)
        Me.tp2Left.Controls.Add(Me.lblEtc)
        Me.tp2Left.Controls.Add(Me.txtEtc)
        Me.tp2Left.Controls.Add(Me.lblInEffective)
        Me.tp2Left.Controls.Add(Me.dtpEffective)
        Me.tp2Left.Controls.Add(Me.cbInContact)
        Me.tp2Left.Controls.Add(Me.cbInCompany)
        Me.tp2Left.Controls.Add(Me.lblInCompany)
        Me.tp2Left.Controls.Add(Me.lblInLot)
        Me.tp2Left.Controls.Add(Me.txtInLot)
        Me.tp2Left.Controls.Add(Me.cbInVacName)
        Me.tp2Left.Controls.Add(Me.btnInDel)
        Me.tp2Left.Controls.Add(Me.cbInVacType)
        Me.tp2Left.Controls.Add(Me.lblInVacType)
        Me.tp2Left.Controls.Add(Me.lblIndate)
        Me.tp2Left.Controls.Add(Me.btnInIns)
        Me.tp2Left.Controls.Add(Me.lblInCount)
        Me.tp2Left.Controls.Add(Me.txtInCount)
        Me.tp2Left.Controls.Add(Me.lblInPrice)
        Me.tp2Left.Controls.Add(Me.txtInPrice)
        Me.tp2Left.Controls.Add(Me.dtpIn)
        Me.tp2Left.Controls.Add(Me.lblInVacName)
        Me.tp2Left.Controls.Add(Me.lblInContact)
        Me.tp2Left.Location = New System.Drawing.Point(4, 28)
        Me.tp2Left.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp2Left.AutoScroll = True
        Me.tp2Left.Name = "tp2Left"
        Me.tp2Left.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp2Left.Size = New System.Drawing.Size(442, 573)
        Me.tp2Left.TabIndex = 1
        Me.tp2Left.Text = "백신입고"
        Me.tp2Left.UseVisualStyleBackColor = True
        '
        'btnInCancel
        '
        Me.btnInCancel.Location = New System.Drawing.Point(231, 701)
        Me.btnInCancel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnInCancel.Name = "btnInCancel"
        Me.btnInCancel.Size = New System.Drawing.Size(96, 36)
        Me.btnInCancel.TabIndex = 83
        Me.btnInCancel.Text = "선택취소"
        Me.btnInCancel.UseVisualStyleBackColor = True
        '
        'lblHidden2
        '
        Me.lblHidden2.AutoSize = True
        Me.lblHidden2.Location = New System.Drawing.Point(172, 41)
        Me.lblHidden2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHidden2.Name = "lblHidden2"
        Me.lblHidden2.Size = New System.Drawing.Size(129, 19)
        Me.lblHidden2.TabIndex = 82
        Me.lblHidden2.Text = "Hidden Number2"
        '
        'lblEtc
        '
        Me.lblEtc.AutoSize = True
        Me.lblEtc.Location = New System.Drawing.Point(86, 627)
        Me.lblEtc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEtc.Name = "lblEtc"
        Me.lblEtc.Size = New System.Drawing.Size(33, 19)
        Me.lblEtc.TabIndex = 81
        Me.lblEtc.Text = "비고"
        '
        'txtEtc
        '
        Me.txtEtc.Location = New System.Drawing.Point(175, 622)
        Me.txtEtc.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEtc.Name = "txtEtc"
        Me.txtEtc.Size = New System.Drawing.Size(256, 26)
        Me.txtEtc.TabIndex = 80
        '
        'lblInEffective
        '
        Me.lblInEffective.AutoSize = True
        Me.lblInEffective.Location = New System.Drawing.Point(86, 458)
        Me.lblInEffective.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInEffective.Name = "lblInEffective"
        Me.lblInEffective.Size = New System.Drawing.Size(57, 19)
        Me.lblInEffective.TabIndex = 78
        Me.lblInEffective.Text = "유효기한"
        '
        'dtpEffective
        '
        Me.dtpEffective.Location = New System.Drawing.Point(175, 448)
        Me.dtpEffective.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpEffective.Name = "dtpEffective"
        Me.dtpEffective.Size = New System.Drawing.Size(256, 26)
        Me.dtpEffective.TabIndex = 79
        '
        'cbInContact
        '
        Me.cbInContact.FormattingEnabled = True
        Me.cbInContact.Location = New System.Drawing.Point(175, 214)
        Me.cbInContact.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbInContact.Name = "cbInContact"
        Me.cbInContact.Size = New System.Drawing.Size(256, 27)
        Me.cbInContact.TabIndex = 43
        '
        'cbInCompany
        '
        Me.cbInCompany.FormattingEnabled = True
        Me.cbInCompany.Location = New System.Drawing.Point(175, 154)
        Me.cbInCompany.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbInCompany.Name = "cbInCompany"
        Me.cbInCompany.Size = New System.Drawing.Size(256, 27)
        Me.cbInCompany.TabIndex = 42
        '
        'lblInCompany
        '
        Me.lblInCompany.AutoSize = True
        Me.lblInCompany.Location = New System.Drawing.Point(86, 158)
        Me.lblInCompany.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInCompany.Name = "lblInCompany"
        Me.lblInCompany.Size = New System.Drawing.Size(45, 19)
        Me.lblInCompany.TabIndex = 41
        Me.lblInCompany.Text = "공급처"
        '
        'lblInLot
        '
        Me.lblInLot.AutoSize = True
        Me.lblInLot.Location = New System.Drawing.Point(86, 393)
        Me.lblInLot.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInLot.Name = "lblInLot"
        Me.lblInLot.Size = New System.Drawing.Size(57, 19)
        Me.lblInLot.TabIndex = 39
        Me.lblInLot.Text = "로트번호"
        '
        'txtInLot
        '
        Me.txtInLot.Location = New System.Drawing.Point(175, 388)
        Me.txtInLot.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtInLot.Name = "txtInLot"
        Me.txtInLot.Size = New System.Drawing.Size(256, 26)
        Me.txtInLot.TabIndex = 38
        '
        'cbInVacName
        '
        Me.cbInVacName.FormattingEnabled = True
        Me.cbInVacName.Location = New System.Drawing.Point(175, 331)
        Me.cbInVacName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbInVacName.Name = "cbInVacName"
        Me.cbInVacName.Size = New System.Drawing.Size(256, 27)
        Me.cbInVacName.TabIndex = 37
        '
        'btnInDel
        '
        Me.btnInDel.Location = New System.Drawing.Point(127, 701)
        Me.btnInDel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnInDel.Name = "btnInDel"
        Me.btnInDel.Size = New System.Drawing.Size(96, 36)
        Me.btnInDel.TabIndex = 36
        Me.btnInDel.Text = "삭제"
        Me.btnInDel.UseVisualStyleBackColor = True
        '
        'cbInVacType
        '
        Me.cbInVacType.FormattingEnabled = True
        Me.cbInVacType.Items.AddRange(New Object() {"BCG(경피용)", "HepB(유전자재조합0.5)", "HepB(유전자재조합1.0)", "DTaP", "Td", "Tdap", "IPV", "DTaP-IPV", "Hib", "DTaP-IPV/Hib", "PCV(단백결합-프리베나13)", "PCV(단백결합-신플로릭스)", "PPSV(다당질)", "Rota(로타텍)", "Rota(로타릭스)", "MMR", "수두", "HepA", "HepA(성인)", "JE(불활성화-쥐뇌조직 유래0.5)", "JE(불활성화-쥐뇌조직 유래1.0)", "JE(불활성화-베로세포 유래0.4)", "JE(불활성화-베로세포 유래0.7)", "JE(약독화 생백신)", "HPV(가다실)", "HPV(서바릭스)", "인플루엔자(3가-0.25)", "인플루엔자(3가-0.5)", "인플루엔자(4가)", "Meningococcus"})
        Me.cbInVacType.Location = New System.Drawing.Point(175, 272)
        Me.cbInVacType.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbInVacType.Name = "cbInVacType"
        Me.cbInVacType.Size = New System.Drawing.Size(256, 27)
        Me.cbInVacType.TabIndex = 35
        '
        'lblInVacType
        '
        Me.lblInVacType.AutoSize = True
        Me.lblInVacType.Location = New System.Drawing.Point(86, 277)
        Me.lblInVacType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInVacType.Name = "lblInVacType"
        Me.lblInVacType.Size = New System.Drawing.Size(57, 19)
        Me.lblInVacType.TabIndex = 34
        Me.lblInVacType.Text = "백신종류"
        '
        'lblIndate
        '
        Me.lblIndate.AutoSize = True
        Me.lblIndate.Location = New System.Drawing.Point(86, 105)
        Me.lblIndate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIndate.Name = "lblIndate"
        Me.lblIndate.Size = New System.Drawing.Size(45, 19)
        Me.lblIndate.TabIndex = 33
        Me.lblIndate.Text = "공급일"
        '
        'btnInIns
        '
        Me.btnInIns.Location = New System.Drawing.Point(336, 701)
        Me.btnInIns.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnInIns.Name = "btnInIns"
        Me.btnInIns.Size = New System.Drawing.Size(96, 36)
        Me.btnInIns.TabIndex = 32
        Me.btnInIns.Text = "입력"
        Me.btnInIns.UseVisualStyleBackColor = True
        '
        'lblInCount
        '
        Me.lblInCount.AutoSize = True
        Me.lblInCount.Location = New System.Drawing.Point(86, 570)
        Me.lblInCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInCount.Name = "lblInCount"
        Me.lblInCount.Size = New System.Drawing.Size(45, 19)
        Me.lblInCount.TabIndex = 31
        Me.lblInCount.Text = "입고량"
        '
        'txtInCount
        '
        Me.txtInCount.Location = New System.Drawing.Point(175, 565)
        Me.txtInCount.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtInCount.Name = "txtInCount"
        Me.txtInCount.Size = New System.Drawing.Size(256, 26)
        Me.txtInCount.TabIndex = 30
        '
        'lblInPrice
        '
        Me.lblInPrice.AutoSize = True
        Me.lblInPrice.Location = New System.Drawing.Point(86, 511)
        Me.lblInPrice.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInPrice.Name = "lblInPrice"
        Me.lblInPrice.Size = New System.Drawing.Size(33, 19)
        Me.lblInPrice.TabIndex = 29
        Me.lblInPrice.Text = "단가"
        '
        'txtInPrice
        '
        Me.txtInPrice.Location = New System.Drawing.Point(175, 507)
        Me.txtInPrice.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtInPrice.Name = "txtInPrice"
        Me.txtInPrice.Size = New System.Drawing.Size(256, 26)
        Me.txtInPrice.TabIndex = 28
        '
        'dtpIn
        '
        Me.dtpIn.Location = New System.Drawing.Point(175, 95)
        Me.dtpIn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpIn.Name = "dtpIn"
        Me.dtpIn.Size = New System.Drawing.Size(256, 26)
        Me.dtpIn.TabIndex = 27
        '
        'lblInVacName
        '
        Me.lblInVacName.AutoSize = True
        Me.lblInVacName.Location = New System.Drawing.Point(86, 336)
        Me.lblInVacName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInVacName.Name = "lblInVacName"
        Me.lblInVacName.Size = New System.Drawing.Size(45, 19)
        Me.lblInVacName.TabIndex = 26
        Me.lblInVacName.Text = "백신명"
        '
        'lblInContact
        '
        Me.lblInContact.AutoSize = True
        Me.lblInContact.Location = New System.Drawing.Point(86, 219)
        Me.lblInContact.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInContact.Name = "lblInContact"
        Me.lblInContact.Size = New System.Drawing.Size(45, 19)
        Me.lblInContact.TabIndex = 25
        Me.lblInContact.Text = "담당자"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Cambria", 15.75!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(450, 51)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "   Input Form"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(450, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(989, 51)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Cambria", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(989, 51)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "   Vaccine Record"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tbcRight)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(450, 51)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(989, 605)
        Me.Panel2.TabIndex = 101
        '
        'tbcRight
        '
        Me.tbcRight.Controls.Add(Me.tp1Right)
        Me.tbcRight.Controls.Add(Me.tp2Right)
        Me.tbcRight.Controls.Add(Me.tp3Right)
        Me.tbcRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbcRight.Location = New System.Drawing.Point(0, 0)
        Me.tbcRight.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbcRight.Name = "tbcRight"
        Me.tbcRight.SelectedIndex = 0
        Me.tbcRight.Size = New System.Drawing.Size(989, 605)
        Me.tbcRight.TabIndex = 3
        '
        'tp1Right
        '
        Me.tp1Right.Controls.Add(Me.dgvOut)
        Me.tp1Right.Controls.Add(Me.ToolStrip1)
        Me.tp1Right.Location = New System.Drawing.Point(4, 28)
        Me.tp1Right.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp1Right.Name = "tp1Right"
        Me.tp1Right.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp1Right.Size = New System.Drawing.Size(981, 573)
        Me.tp1Right.TabIndex = 0
        Me.tp1Right.Text = "접종내역"
        Me.tp1Right.UseVisualStyleBackColor = True
        '
        'dgvOut
        '
        Me.dgvOut.AllowUserToAddRows = False
        Me.dgvOut.AllowUserToDeleteRows = False
        Me.dgvOut.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgvOut.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(0)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvOut.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvOut.Location = New System.Drawing.Point(4, 5)
        Me.dgvOut.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvOut.Name = "dgvOut"
        Me.dgvOut.ReadOnly = True
        Me.dgvOut.RowTemplate.Height = 25
        Me.dgvOut.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOut.Size = New System.Drawing.Size(973, 538)
        Me.dgvOut.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripLabel1, Me.ToolStripLabel2, Me.ToolStripLabel3, Me.ToolStripLabel4, Me.ToolStripLabel5, Me.ToolStripButton3, Me.ToolStripButton4})
        Me.ToolStrip1.Location = New System.Drawing.Point(4, 543)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(418, 0, 1, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(973, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.ControlText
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
        'tp2Right
        '
        Me.tp2Right.Controls.Add(Me.dgvIn)
        Me.tp2Right.Location = New System.Drawing.Point(4, 28)
        Me.tp2Right.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp2Right.Name = "tp2Right"
        Me.tp2Right.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp2Right.Size = New System.Drawing.Size(981, 573)
        Me.tp2Right.TabIndex = 1
        Me.tp2Right.Text = "입고내역"
        Me.tp2Right.UseVisualStyleBackColor = True
        '
        'dgvIn
        '
        Me.dgvIn.AllowUserToAddRows = False
        Me.dgvIn.AllowUserToDeleteRows = False
        Me.dgvIn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(0)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvIn.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvIn.Location = New System.Drawing.Point(4, 5)
        Me.dgvIn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvIn.Name = "dgvIn"
        Me.dgvIn.ReadOnly = True
        Me.dgvIn.RowTemplate.Height = 25
        Me.dgvIn.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvIn.Size = New System.Drawing.Size(973, 569)
        Me.dgvIn.TabIndex = 0
        '
        'tp3Right
        '
        Me.tp3Right.Controls.Add(Me.dgvStock)
        Me.tp3Right.Location = New System.Drawing.Point(4, 28)
        Me.tp3Right.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp3Right.Name = "tp3Right"
        Me.tp3Right.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tp3Right.Size = New System.Drawing.Size(981, 573)
        Me.tp3Right.TabIndex = 2
        Me.tp3Right.Text = "백신재고"
        Me.tp3Right.UseVisualStyleBackColor = True
        '
        'dgvStock
        '
        Me.dgvStock.AllowUserToAddRows = False
        Me.dgvStock.AllowUserToDeleteRows = False
        Me.dgvStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(0)
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvStock.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvStock.Location = New System.Drawing.Point(4, 5)
        Me.dgvStock.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvStock.Name = "dgvStock"
        Me.dgvStock.ReadOnly = True
        Me.dgvStock.RowTemplate.Height = 25
        Me.dgvStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStock.Size = New System.Drawing.Size(973, 569)
        Me.dgvStock.TabIndex = 0
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog2
        '
        Me.PrintDialog2.UseEXDialog = True
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(310, 447)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(93, 28)
        Me.Button4.TabIndex = 85
        Me.Button4.Text = "코로나 재고"
        Me.Button4.UseVisualStyleBackColor = True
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
        'frmVaccine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1439, 656)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.panLeft)
        Me.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmVaccine"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "백신 정보"
        Me.panLeft.ResumeLayout(False)
        Me.tbcLeft.ResumeLayout(False)
        Me.tp1Left.ResumeLayout(False)
        Me.tp1Left.PerformLayout()
        Me.tp2Left.ResumeLayout(False)
        Me.tp2Left.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.tbcRight.ResumeLayout(False)
        Me.tp1Right.ResumeLayout(False)
        Me.tp1Right.PerformLayout()
        CType(Me.dgvOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tp2Right.ResumeLayout(False)
        CType(Me.dgvIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp3Right.ResumeLayout(False)
        CType(Me.dgvStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
