<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBillSearch))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnsearch1 = New System.Windows.Forms.Button()
        Me.chkAuto1 = New System.Windows.Forms.CheckBox()
        Me.TxtSearch1 = New System.Windows.Forms.TextBox()
        Me.CboCondi1 = New System.Windows.Forms.ComboBox()
        Me.CboCondField1 = New System.Windows.Forms.ComboBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnclose1 = New System.Windows.Forms.Button()
        Me.btnselect1 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.col_POST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datag3 = New BaseClass.BaseGridview()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.datag3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.btnsearch1)
        Me.GroupBox1.Controls.Add(Me.chkAuto1)
        Me.GroupBox1.Controls.Add(Me.TxtSearch1)
        Me.GroupBox1.Controls.Add(Me.CboCondi1)
        Me.GroupBox1.Controls.Add(Me.CboCondField1)
        Me.GroupBox1.Controls.Add(Me.lbl3)
        Me.GroupBox1.Controls.Add(Me.lbl2)
        Me.GroupBox1.Controls.Add(Me.lbl1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(590, 97)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnsearch1
        '
        Me.btnsearch1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnsearch1.BackgroundImage = My.Resources.Resources.free_icons_59
        Me.btnsearch1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnsearch1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnsearch1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnsearch1.Location = New System.Drawing.Point(315, 11)
        Me.btnsearch1.Name = "btnsearch1"
        Me.btnsearch1.Size = New System.Drawing.Size(85, 27)
        Me.btnsearch1.TabIndex = 3
        Me.btnsearch1.Text = "Search"
        Me.btnsearch1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnsearch1, "ค้นหา")
        Me.btnsearch1.UseVisualStyleBackColor = False
        '
        'chkAuto1
        '
        Me.chkAuto1.AutoSize = True
        Me.chkAuto1.Checked = True
        Me.chkAuto1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAuto1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.chkAuto1.Location = New System.Drawing.Point(315, 44)
        Me.chkAuto1.Name = "chkAuto1"
        Me.chkAuto1.Size = New System.Drawing.Size(85, 17)
        Me.chkAuto1.TabIndex = 4
        Me.chkAuto1.Text = "Auto Search"
        Me.chkAuto1.UseVisualStyleBackColor = True
        '
        'TxtSearch1
        '
        Me.TxtSearch1.Location = New System.Drawing.Point(117, 69)
        Me.TxtSearch1.Name = "TxtSearch1"
        Me.TxtSearch1.Size = New System.Drawing.Size(178, 20)
        Me.TxtSearch1.TabIndex = 0
        '
        'CboCondi1
        '
        Me.CboCondi1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboCondi1.FormattingEnabled = True
        Me.CboCondi1.Location = New System.Drawing.Point(117, 41)
        Me.CboCondi1.Name = "CboCondi1"
        Me.CboCondi1.Size = New System.Drawing.Size(178, 21)
        Me.CboCondi1.TabIndex = 1
        '
        'CboCondField1
        '
        Me.CboCondField1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboCondField1.FormattingEnabled = True
        Me.CboCondField1.Location = New System.Drawing.Point(117, 13)
        Me.CboCondField1.Name = "CboCondField1"
        Me.CboCondField1.Size = New System.Drawing.Size(178, 21)
        Me.CboCondField1.TabIndex = 2
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl3.Location = New System.Drawing.Point(19, 72)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(71, 13)
        Me.lbl3.TabIndex = 2
        Me.lbl3.Text = "Search Value"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl2.Location = New System.Drawing.Point(19, 44)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(88, 13)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "Search Condition"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl1.Location = New System.Drawing.Point(19, 16)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(71, 13)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Search Fields"
        '
        'btnclose1
        '
        Me.btnclose1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnclose1.BackgroundImage = My.Resources.Resources.xp009
        Me.btnclose1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnclose1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnclose1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnclose1.Location = New System.Drawing.Point(118, 5)
        Me.btnclose1.Name = "btnclose1"
        Me.btnclose1.Size = New System.Drawing.Size(79, 30)
        Me.btnclose1.TabIndex = 13
        Me.btnclose1.Text = "Cancel"
        Me.btnclose1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnclose1, "ยกเลิก")
        Me.btnclose1.UseVisualStyleBackColor = False
        '
        'btnselect1
        '
        Me.btnselect1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnselect1.BackgroundImage = My.Resources.Resources.free_icons_31
        Me.btnselect1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnselect1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnselect1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnselect1.Location = New System.Drawing.Point(33, 6)
        Me.btnselect1.Name = "btnselect1"
        Me.btnselect1.Size = New System.Drawing.Size(79, 30)
        Me.btnselect1.TabIndex = 12
        Me.btnselect1.Text = "Select"
        Me.btnselect1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnselect1, "เลือก")
        Me.btnselect1.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnselect1)
        Me.Panel2.Controls.Add(Me.btnclose1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(390, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(200, 44)
        Me.Panel2.TabIndex = 15
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 456)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(590, 44)
        Me.Panel3.TabIndex = 16
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.Controls.Add(Me.datag3)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 97)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(590, 359)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        '
        'col_POST
        '
        Me.col_POST.HeaderText = "Post"
        Me.col_POST.Name = "col_POST"
        Me.col_POST.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "ชื่อกลุ่มลูกค้า"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Visible = False
        '
        'Column2
        '
        Me.Column2.HeaderText = "ชื่อลูกค้า"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column1
        '
        Me.Column1.HeaderText = "รหัสลูกค้า"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "เลขที่วางบิล"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'datag3
        '
        Me.datag3.AllowUserToAddRows = False
        Me.datag3.AllowUserToDeleteRows = False
        Me.datag3.AllowUserToOrderColumns = True
        Me.datag3.AllowUserToResizeRows = False
        Me.datag3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.datag3.BackgroundColor = System.Drawing.Color.White
        Me.datag3.ColIndex = -1
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datag3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.datag3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.datag3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column1, Me.Column2, Me.Column4, Me.col_POST})
        Me.datag3.DGEditMode = False
        Me.datag3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.datag3.Location = New System.Drawing.Point(3, 16)
        Me.datag3.Name = "datag3"
        Me.datag3.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datag3.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.datag3.RowHeadersWidth = 29
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Red
        Me.datag3.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.datag3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.datag3.Size = New System.Drawing.Size(584, 340)
        Me.datag3.TabIndex = 1
        Me.datag3.UseRowColor = True
        Me.datag3.UseRowCount = True
        Me.datag3.UseVisualStyleRendererCell = True
        Me.datag3.UseVisualStyleRendererRow = True
        '
        'FrmBillSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(590, 500)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmBillSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.datag3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnclose1 As System.Windows.Forms.Button
    Friend WithEvents btnselect1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnsearch1 As System.Windows.Forms.Button
    Friend WithEvents chkAuto1 As System.Windows.Forms.CheckBox
    Friend WithEvents TxtSearch1 As System.Windows.Forms.TextBox
    Friend WithEvents CboCondi1 As System.Windows.Forms.ComboBox
    Friend WithEvents CboCondField1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents datag3 As BaseClass.BaseGridview
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_POST As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
