Partial Class FrmReceiptBill
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReceiptBill))
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtpaste = New System.Windows.Forms.TextBox()
        Me.dtepaste = New System.Windows.Forms.DateTimePicker()
        Me.chk5 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btndelete = New System.Windows.Forms.Button()
        Me.close1 = New System.Windows.Forms.Button()
        Me.print = New System.Windows.Forms.Button()
        Me.btnfind2 = New System.Windows.Forms.Button()
        Me.btnfind1 = New System.Windows.Forms.Button()
        Me.txtbill = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.BaseLineSeparate2 = New BaseClass.BaseLineSeparate()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BtNew = New System.Windows.Forms.Button()
        Me.BTMANY = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.datag5 = New BaseClass.BaseGridview()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CBILLID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Group_Header = New System.Windows.Forms.GroupBox()
        Me.Ra_Tax = New System.Windows.Forms.RadioButton()
        Me.Ra_Receipt = New System.Windows.Forms.RadioButton()
        Me.tx_RunReceipt = New System.Windows.Forms.TextBox()
        Me.tx_RunTax = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.BaseLineSeparate2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.datag5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Group_Header.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl2.Location = New System.Drawing.Point(10, 18)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(67, 13)
        Me.lbl2.TabIndex = 3
        Me.lbl2.Text = "เลขที่ใบเสร็จ"
        '
        'lbl3
        '
        Me.lbl3.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl3.Location = New System.Drawing.Point(254, 63)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(121, 17)
        Me.lbl3.TabIndex = 4
        Me.lbl3.Text = "วันที่จัดทำใบเสร็จรับเงิน"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label2.Location = New System.Drawing.Point(12, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "รหัสลูกค้า"
        '
        'txtpaste
        '
        Me.txtpaste.Location = New System.Drawing.Point(149, 14)
        Me.txtpaste.MaxLength = 15
        Me.txtpaste.Name = "txtpaste"
        Me.txtpaste.Size = New System.Drawing.Size(125, 21)
        Me.txtpaste.TabIndex = 8
        Me.txtpaste.Text = "*** NEW ***"
        '
        'dtepaste
        '
        Me.dtepaste.CustomFormat = "dd/MM/yyyy"
        Me.dtepaste.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtepaste.Location = New System.Drawing.Point(381, 61)
        Me.dtepaste.Name = "dtepaste"
        Me.dtepaste.Size = New System.Drawing.Size(100, 21)
        Me.dtepaste.TabIndex = 9
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.ForeColor = System.Drawing.SystemColors.Desktop
        Me.chk5.Location = New System.Drawing.Point(4, 26)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(81, 17)
        Me.chk5.TabIndex = 23
        Me.chk5.Text = "Checked All"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.BackgroundImage = My.Resources.Resources.disk3
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnSave.Location = New System.Drawing.Point(189, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 33)
        Me.btnSave.TabIndex = 24
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSave, "บันทึก")
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btndelete
        '
        Me.btndelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btndelete.BackgroundImage = My.Resources.Resources.xp017
        Me.btndelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btndelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btndelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btndelete.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btndelete.Location = New System.Drawing.Point(280, 6)
        Me.btndelete.Name = "btndelete"
        Me.btndelete.Size = New System.Drawing.Size(85, 33)
        Me.btndelete.TabIndex = 22
        Me.btndelete.Text = "Delete"
        Me.btndelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btndelete, "ลบ")
        Me.btndelete.UseVisualStyleBackColor = False
        '
        'close1
        '
        Me.close1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.close1.BackgroundImage = My.Resources.Resources.xp049
        Me.close1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.close1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.close1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.close1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.close1.Location = New System.Drawing.Point(462, 6)
        Me.close1.Name = "close1"
        Me.close1.Size = New System.Drawing.Size(85, 33)
        Me.close1.TabIndex = 21
        Me.close1.Text = "Close"
        Me.close1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.close1, "ปิด")
        Me.close1.UseVisualStyleBackColor = False
        '
        'print
        '
        Me.print.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.print.BackgroundImage = My.Resources.Resources.xp059
        Me.print.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.print.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.print.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.print.ForeColor = System.Drawing.SystemColors.Desktop
        Me.print.Location = New System.Drawing.Point(371, 6)
        Me.print.Name = "print"
        Me.print.Size = New System.Drawing.Size(85, 33)
        Me.print.TabIndex = 20
        Me.print.Text = "Print(M:1)"
        Me.print.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.print, "พิมพ์")
        Me.print.UseVisualStyleBackColor = False
        '
        'btnfind2
        '
        Me.btnfind2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnfind2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnfind2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnfind2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnfind2.Image = My.Resources.Resources.f
        Me.btnfind2.Location = New System.Drawing.Point(280, 15)
        Me.btnfind2.Name = "btnfind2"
        Me.btnfind2.Size = New System.Drawing.Size(18, 18)
        Me.btnfind2.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.btnfind2, "ค้นหา")
        Me.btnfind2.UseVisualStyleBackColor = False
        '
        'btnfind1
        '
        Me.btnfind1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnfind1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnfind1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnfind1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnfind1.Image = My.Resources.Resources.f
        Me.btnfind1.Location = New System.Drawing.Point(221, 62)
        Me.btnfind1.Name = "btnfind1"
        Me.btnfind1.Size = New System.Drawing.Size(18, 18)
        Me.btnfind1.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.btnfind1, "ค้นหา")
        Me.btnfind1.UseVisualStyleBackColor = False
        '
        'txtbill
        '
        Me.txtbill.ForeColor = System.Drawing.Color.Black
        Me.txtbill.Location = New System.Drawing.Point(90, 61)
        Me.txtbill.Name = "txtbill"
        Me.txtbill.Size = New System.Drawing.Size(125, 21)
        Me.txtbill.TabIndex = 12
        Me.txtbill.Text = "*** NEW ***"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel13)
        Me.Panel1.Controls.Add(Me.Panel14)
        Me.Panel1.Controls.Add(Me.lbl3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.dtepaste)
        Me.Panel1.Controls.Add(Me.btnfind1)
        Me.Panel1.Controls.Add(Me.txtbill)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(844, 87)
        Me.Panel1.TabIndex = 25
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.chk5)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel13.Location = New System.Drawing.Point(747, 41)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(97, 46)
        Me.Panel13.TabIndex = 27
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.BaseLineSeparate2)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(0, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(844, 41)
        Me.Panel14.TabIndex = 17
        '
        'BaseLineSeparate2
        '
        Me.BaseLineSeparate2.BackColor = System.Drawing.Color.Transparent
        Me.BaseLineSeparate2.BackColorStyle = BaseClass.BaseLineSeparate.EnumBackgrounFillStyle.Horizontal
        Me.BaseLineSeparate2.Controls.Add(Me.lblCompany)
        Me.BaseLineSeparate2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BaseLineSeparate2.FillColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BaseLineSeparate2.FillColorGradient = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.BaseLineSeparate2.FillColorStyle = BaseClass.BaseLineSeparate.EnumBackgrounFillStyle.Gradient
        Me.BaseLineSeparate2.GradientColor1 = System.Drawing.Color.FromArgb(CType(CType(185, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BaseLineSeparate2.GradientColor2 = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.BaseLineSeparate2.HeaderAngle = "38"
        Me.BaseLineSeparate2.HeaderHeight = 38
        Me.BaseLineSeparate2.HeaderStyle = BaseClass.BaseLineSeparate.Style.HaftStyle
        Me.BaseLineSeparate2.HeaderWidth = 100
        Me.BaseLineSeparate2.LineAngle = "6"
        Me.BaseLineSeparate2.LineColor = System.Drawing.Color.Gray
        Me.BaseLineSeparate2.LineHeight = 10
        Me.BaseLineSeparate2.Location = New System.Drawing.Point(0, 0)
        Me.BaseLineSeparate2.Name = "BaseLineSeparate2"
        Me.BaseLineSeparate2.ShowPosition = BaseClass.BaseLineSeparate.Position.Bottom
        Me.BaseLineSeparate2.Size = New System.Drawing.Size(844, 41)
        Me.BaseLineSeparate2.TabIndex = 47
        Me.BaseLineSeparate2.Txt = ""
        Me.BaseLineSeparate2.txtDetail = ""
        '
        'lblCompany
        '
        Me.lblCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompany.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblCompany.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCompany.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCompany.Location = New System.Drawing.Point(0, 18)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompany.Size = New System.Drawing.Size(844, 23)
        Me.lblCompany.TabIndex = 42
        Me.lblCompany.Text = "RECEIVE BILL"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.BTMANY)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(5, 365)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(830, 48)
        Me.Panel2.TabIndex = 25
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.BtNew)
        Me.Panel4.Controls.Add(Me.close1)
        Me.Panel4.Controls.Add(Me.btnSave)
        Me.Panel4.Controls.Add(Me.print)
        Me.Panel4.Controls.Add(Me.btndelete)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(268, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(562, 48)
        Me.Panel4.TabIndex = 26
        '
        'BtNew
        '
        Me.BtNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtNew.BackgroundImage = My.Resources.Resources._New
        Me.BtNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtNew.ForeColor = System.Drawing.SystemColors.Desktop
        Me.BtNew.Location = New System.Drawing.Point(100, 6)
        Me.BtNew.Name = "BtNew"
        Me.BtNew.Size = New System.Drawing.Size(85, 33)
        Me.BtNew.TabIndex = 28
        Me.BtNew.Text = "New"
        Me.BtNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtNew.UseVisualStyleBackColor = False
        '
        'BTMANY
        '
        Me.BTMANY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BTMANY.BackgroundImage = My.Resources.Resources.xp059
        Me.BTMANY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BTMANY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTMANY.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BTMANY.ForeColor = System.Drawing.SystemColors.Desktop
        Me.BTMANY.Location = New System.Drawing.Point(147, 6)
        Me.BTMANY.Name = "BTMANY"
        Me.BTMANY.Size = New System.Drawing.Size(85, 33)
        Me.BTMANY.TabIndex = 20
        Me.BTMANY.Text = "Print(1:1)"
        Me.BTMANY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BTMANY.UseVisualStyleBackColor = False
        Me.BTMANY.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.datag5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 53)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel3.Size = New System.Drawing.Size(840, 418)
        Me.Panel3.TabIndex = 25
        '
        'datag5
        '
        Me.datag5.AllowUserToAddRows = False
        Me.datag5.AllowUserToDeleteRows = False
        Me.datag5.AllowUserToOrderColumns = True
        Me.datag5.AllowUserToResizeRows = False
        Me.datag5.ColIndex = -1
        Me.datag5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.datag5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column13, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column14, Me.Column15, Me.Column16, Me.CBILLID, Me.Column17, Me.Column18, Me.Column19, Me.Column20, Me.Column21})
        Me.datag5.DGEditMode = False
        Me.datag5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.datag5.Location = New System.Drawing.Point(5, 5)
        Me.datag5.MultiSelect = False
        Me.datag5.Name = "datag5"
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.datag5.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.datag5.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.datag5.Size = New System.Drawing.Size(830, 408)
        Me.datag5.TabIndex = 13
        Me.datag5.UseRowColor = True
        Me.datag5.UseRowCount = True
        Me.datag5.UseVisualStyleRendererCell = False
        Me.datag5.UseVisualStyleRendererRow = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "รหัสลูกค้า"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.ToolTipText = "รหัสลูกค้า"
        Me.Column1.Width = 130
        '
        'Column2
        '
        Me.Column2.HeaderText = "เลขที่บิล"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.ToolTipText = "เลขที่บิล"
        Me.Column2.Width = 130
        '
        'Column3
        '
        Me.Column3.HeaderText = "ใบสั่งซื้อเลขที่"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.ToolTipText = "ใบสั่งซื้อเลขที่"
        '
        'Column4
        '
        Me.Column4.HeaderText = "วันที่"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.ToolTipText = "วันที่"
        '
        'Column5
        '
        Me.Column5.HeaderText = "วันครบกำหนด"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.ToolTipText = "วันครบกำหนด"
        '
        'Column6
        '
        Me.Column6.HeaderText = "จำนวนเงินรับ"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.ToolTipText = "จำนวนเงินรับ"
        Me.Column6.Width = 120
        '
        'Column13
        '
        Me.Column13.HeaderText = "ยอดเดิม"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        Me.Column13.ToolTipText = "ยอดเดิม"
        Me.Column13.Visible = False
        Me.Column13.Width = 120
        '
        'Column7
        '
        Me.Column7.HeaderText = "ออกใบเสร็จเเล้ว"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.ToolTipText = "ออกใบเสร็จเเล้ว"
        Me.Column7.Width = 120
        '
        'Column8
        '
        Me.Column8.HeaderText = "Printed"
        Me.Column8.Name = "Column8"
        Me.Column8.ToolTipText = "Printed"
        Me.Column8.Width = 70
        '
        'Column9
        '
        Me.Column9.HeaderText = "No"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Visible = False
        '
        'Column10
        '
        Me.Column10.HeaderText = "VAT"
        Me.Column10.Name = "Column10"
        Me.Column10.Visible = False
        '
        'Column11
        '
        Me.Column11.HeaderText = "VATAMT"
        Me.Column11.Name = "Column11"
        Me.Column11.Visible = False
        '
        'Column12
        '
        Me.Column12.HeaderText = "Detail"
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        Me.Column12.Visible = False
        '
        'Column14
        '
        Me.Column14.HeaderText = "TYPE"
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        Me.Column14.Visible = False
        '
        'Column15
        '
        Me.Column15.HeaderText = "ชื่อกลุ่มลูกค้า"
        Me.Column15.Name = "Column15"
        Me.Column15.Visible = False
        '
        'Column16
        '
        Me.Column16.HeaderText = "ชื่อลูกค้า"
        Me.Column16.Name = "Column16"
        Me.Column16.Visible = False
        '
        'CBILLID
        '
        Me.CBILLID.HeaderText = "BILLID"
        Me.CBILLID.Name = "CBILLID"
        Me.CBILLID.ReadOnly = True
        Me.CBILLID.Visible = False
        '
        'Column17
        '
        Me.Column17.HeaderText = "Comment1"
        Me.Column17.Name = "Column17"
        '
        'Column18
        '
        Me.Column18.HeaderText = "Comment2"
        Me.Column18.Name = "Column18"
        '
        'Column19
        '
        Me.Column19.HeaderText = "Comment3"
        Me.Column19.Name = "Column19"
        '
        'Column20
        '
        Me.Column20.HeaderText = "Comment4"
        Me.Column20.Name = "Column20"
        '
        'Column21
        '
        Me.Column21.HeaderText = "Comment5"
        Me.Column21.Name = "Column21"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 87)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel6)
        Me.SplitContainer1.Panel1MinSize = 37
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Enabled = False
        Me.SplitContainer1.Panel2MinSize = 37
        Me.SplitContainer1.Size = New System.Drawing.Size(844, 521)
        Me.SplitContainer1.SplitterDistance = 475
        Me.SplitContainer1.TabIndex = 26
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Panel3)
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(840, 471)
        Me.Panel6.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Panel12)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(840, 53)
        Me.Panel7.TabIndex = 26
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Group_Header)
        Me.Panel12.Controls.Add(Me.lbl2)
        Me.Panel12.Controls.Add(Me.btnfind2)
        Me.Panel12.Controls.Add(Me.txtpaste)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(840, 53)
        Me.Panel12.TabIndex = 25
        '
        'Group_Header
        '
        Me.Group_Header.Controls.Add(Me.Ra_Tax)
        Me.Group_Header.Controls.Add(Me.Ra_Receipt)
        Me.Group_Header.Controls.Add(Me.tx_RunReceipt)
        Me.Group_Header.Controls.Add(Me.tx_RunTax)
        Me.Group_Header.Location = New System.Drawing.Point(304, 2)
        Me.Group_Header.Name = "Group_Header"
        Me.Group_Header.Size = New System.Drawing.Size(451, 44)
        Me.Group_Header.TabIndex = 20
        Me.Group_Header.TabStop = False
        Me.Group_Header.Text = "Running Header"
        '
        'Ra_Tax
        '
        Me.Ra_Tax.AutoSize = True
        Me.Ra_Tax.Location = New System.Drawing.Point(184, 17)
        Me.Ra_Tax.Name = "Ra_Tax"
        Me.Ra_Tax.Size = New System.Drawing.Size(123, 17)
        Me.Ra_Tax.TabIndex = 20
        Me.Ra_Tax.Text = "Receive/Tax Invoice"
        Me.Ra_Tax.UseVisualStyleBackColor = True
        Me.Ra_Tax.Visible = False
        '
        'Ra_Receipt
        '
        Me.Ra_Receipt.AutoSize = True
        Me.Ra_Receipt.Location = New System.Drawing.Point(8, 17)
        Me.Ra_Receipt.Name = "Ra_Receipt"
        Me.Ra_Receipt.Size = New System.Drawing.Size(63, 17)
        Me.Ra_Receipt.TabIndex = 20
        Me.Ra_Receipt.Text = "Receive"
        Me.Ra_Receipt.UseVisualStyleBackColor = True
        '
        'tx_RunReceipt
        '
        Me.tx_RunReceipt.BackColor = System.Drawing.Color.White
        Me.tx_RunReceipt.Location = New System.Drawing.Point(75, 15)
        Me.tx_RunReceipt.Name = "tx_RunReceipt"
        Me.tx_RunReceipt.ReadOnly = True
        Me.tx_RunReceipt.Size = New System.Drawing.Size(103, 21)
        Me.tx_RunReceipt.TabIndex = 19
        Me.tx_RunReceipt.Text = "RC-00001"
        '
        'tx_RunTax
        '
        Me.tx_RunTax.BackColor = System.Drawing.Color.White
        Me.tx_RunTax.Location = New System.Drawing.Point(312, 15)
        Me.tx_RunTax.Name = "tx_RunTax"
        Me.tx_RunTax.ReadOnly = True
        Me.tx_RunTax.Size = New System.Drawing.Size(103, 21)
        Me.tx_RunTax.TabIndex = 19
        Me.tx_RunTax.Text = "MIRETO-RCIV12-00001"
        Me.tx_RunTax.Visible = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Panel1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(844, 87)
        Me.Panel5.TabIndex = 24
        '
        'FrmReceiptBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(844, 608)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel5)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmReceiptBill"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receive Bill"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.BaseLineSeparate2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.datag5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Group_Header.ResumeLayout(False)
        Me.Group_Header.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
