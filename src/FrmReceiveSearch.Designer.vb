<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReceiveSearch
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReceiveSearch))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnsearch11 = New System.Windows.Forms.Button
        Me.chkAuto11 = New System.Windows.Forms.CheckBox
        Me.TxtSearch11 = New System.Windows.Forms.TextBox
        Me.CboCondi11 = New System.Windows.Forms.ComboBox
        Me.CboCondField11 = New System.Windows.Forms.ComboBox
        Me.lbl31 = New System.Windows.Forms.Label
        Me.lbl21 = New System.Windows.Forms.Label
        Me.lbl11 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.datag6 = New BaseClass.BaseGridview
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TAXID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VPOST = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnclose11 = New System.Windows.Forms.Button
        Me.btnselect11 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox1.SuspendLayout()
        CType(Me.datag6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.btnsearch11)
        Me.GroupBox1.Controls.Add(Me.chkAuto11)
        Me.GroupBox1.Controls.Add(Me.TxtSearch11)
        Me.GroupBox1.Controls.Add(Me.CboCondi11)
        Me.GroupBox1.Controls.Add(Me.CboCondField11)
        Me.GroupBox1.Controls.Add(Me.lbl31)
        Me.GroupBox1.Controls.Add(Me.lbl21)
        Me.GroupBox1.Controls.Add(Me.lbl11)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(686, 97)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnsearch11
        '
        Me.btnsearch11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnsearch11.BackgroundImage = Global.ProjectBill.My.Resources.Resources.free_icons_59
        Me.btnsearch11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnsearch11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnsearch11.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnsearch11.Location = New System.Drawing.Point(315, 11)
        Me.btnsearch11.Name = "btnsearch11"
        Me.btnsearch11.Size = New System.Drawing.Size(85, 23)
        Me.btnsearch11.TabIndex = 3
        Me.btnsearch11.Text = "Search"
        Me.btnsearch11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnsearch11, "ค้นหา")
        Me.btnsearch11.UseVisualStyleBackColor = False
        '
        'chkAuto11
        '
        Me.chkAuto11.AutoSize = True
        Me.chkAuto11.Checked = True
        Me.chkAuto11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAuto11.ForeColor = System.Drawing.SystemColors.Desktop
        Me.chkAuto11.Location = New System.Drawing.Point(315, 44)
        Me.chkAuto11.Name = "chkAuto11"
        Me.chkAuto11.Size = New System.Drawing.Size(85, 17)
        Me.chkAuto11.TabIndex = 4
        Me.chkAuto11.Text = "Auto Search"
        Me.chkAuto11.UseVisualStyleBackColor = True
        '
        'TxtSearch11
        '
        Me.TxtSearch11.Location = New System.Drawing.Point(117, 69)
        Me.TxtSearch11.Name = "TxtSearch11"
        Me.TxtSearch11.Size = New System.Drawing.Size(547, 20)
        Me.TxtSearch11.TabIndex = 0
        '
        'CboCondi11
        '
        Me.CboCondi11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboCondi11.FormattingEnabled = True
        Me.CboCondi11.Location = New System.Drawing.Point(117, 41)
        Me.CboCondi11.Name = "CboCondi11"
        Me.CboCondi11.Size = New System.Drawing.Size(178, 21)
        Me.CboCondi11.TabIndex = 1
        '
        'CboCondField11
        '
        Me.CboCondField11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboCondField11.FormattingEnabled = True
        Me.CboCondField11.Location = New System.Drawing.Point(117, 13)
        Me.CboCondField11.Name = "CboCondField11"
        Me.CboCondField11.Size = New System.Drawing.Size(178, 21)
        Me.CboCondField11.TabIndex = 2
        '
        'lbl31
        '
        Me.lbl31.AutoSize = True
        Me.lbl31.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl31.Location = New System.Drawing.Point(19, 72)
        Me.lbl31.Name = "lbl31"
        Me.lbl31.Size = New System.Drawing.Size(71, 13)
        Me.lbl31.TabIndex = 2
        Me.lbl31.Text = "Search Value"
        '
        'lbl21
        '
        Me.lbl21.AutoSize = True
        Me.lbl21.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl21.Location = New System.Drawing.Point(19, 44)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(88, 13)
        Me.lbl21.TabIndex = 1
        Me.lbl21.Text = "Search Condition"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl11.Location = New System.Drawing.Point(19, 16)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(71, 13)
        Me.lbl11.TabIndex = 0
        Me.lbl11.Text = "Search Fields"
        '
        'datag6
        '
        Me.datag6.AllowUserToAddRows = False
        Me.datag6.AllowUserToDeleteRows = False
        Me.datag6.AllowUserToResizeRows = False
        Me.datag6.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.datag6.BackgroundColor = System.Drawing.Color.White
        Me.datag6.ColIndex = -1
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datag6.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.datag6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.datag6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column3, Me.Column1, Me.Column2, Me.Column5, Me.ID, Me.TAXID, Me.TT, Me.VPOST})
        Me.datag6.DGEditMode = False
        Me.datag6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.datag6.Location = New System.Drawing.Point(3, 16)
        Me.datag6.Name = "datag6"
        Me.datag6.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Silver
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datag6.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Red
        Me.datag6.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.datag6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.datag6.Size = New System.Drawing.Size(680, 386)
        Me.datag6.TabIndex = 1
        Me.datag6.UseRowColor = True
        Me.datag6.UseRowCount = True
        Me.datag6.UseVisualStyleRendererCell = True
        Me.datag6.UseVisualStyleRendererRow = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "เลขที่ใบเสร็จ"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "เลขที่วางบิล"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column1
        '
        Me.Column1.HeaderText = "รหัสลูกค้า"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "ชื่อลูกค้า"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "ชื่อกลุ่มลูกค้า"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Visible = False
        '
        'ID
        '
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        '
        'TAXID
        '
        Me.TAXID.HeaderText = "TAXID"
        Me.TAXID.Name = "TAXID"
        Me.TAXID.ReadOnly = True
        Me.TAXID.Visible = False
        '
        'TT
        '
        Me.TT.HeaderText = "TT"
        Me.TT.Name = "TT"
        Me.TT.ReadOnly = True
        Me.TT.Visible = False
        '
        'VPOST
        '
        Me.VPOST.HeaderText = "POST"
        Me.VPOST.Name = "VPOST"
        Me.VPOST.ReadOnly = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.datag6)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 97)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(686, 405)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 463)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(686, 39)
        Me.Panel1.TabIndex = 18
        '
        'btnclose11
        '
        Me.btnclose11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnclose11.BackgroundImage = Global.ProjectBill.My.Resources.Resources.xp009
        Me.btnclose11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnclose11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnclose11.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnclose11.Location = New System.Drawing.Point(108, 4)
        Me.btnclose11.Name = "btnclose11"
        Me.btnclose11.Size = New System.Drawing.Size(86, 28)
        Me.btnclose11.TabIndex = 17
        Me.btnclose11.Text = "Cancel"
        Me.btnclose11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnclose11, "ยกเลิก")
        Me.btnclose11.UseVisualStyleBackColor = False
        '
        'btnselect11
        '
        Me.btnselect11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnselect11.BackgroundImage = Global.ProjectBill.My.Resources.Resources.free_icons_31
        Me.btnselect11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnselect11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnselect11.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnselect11.Location = New System.Drawing.Point(16, 4)
        Me.btnselect11.Name = "btnselect11"
        Me.btnselect11.Size = New System.Drawing.Size(86, 28)
        Me.btnselect11.TabIndex = 16
        Me.btnselect11.Text = "Select"
        Me.btnselect11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnselect11, "เลือก")
        Me.btnselect11.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnselect11)
        Me.Panel2.Controls.Add(Me.btnclose11)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(485, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(201, 39)
        Me.Panel2.TabIndex = 19
        '
        'FrmReceiveSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(686, 502)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmReceiveSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.datag6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents datag6 As BaseClass.BaseGridview
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnsearch11 As System.Windows.Forms.Button
    Friend WithEvents chkAuto11 As System.Windows.Forms.CheckBox
    Friend WithEvents TxtSearch11 As System.Windows.Forms.TextBox
    Friend WithEvents CboCondi11 As System.Windows.Forms.ComboBox
    Friend WithEvents CboCondField11 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl31 As System.Windows.Forms.Label
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TAXID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VPOST As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnclose11 As System.Windows.Forms.Button
    Friend WithEvents btnselect11 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
