<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDBconfig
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.GV_COM = New System.Windows.Forms.DataGridView
        Me.CID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CCOMNAME = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CSERVER = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CDBNAME = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblComName = New System.Windows.Forms.Label
        Me.txtComName = New System.Windows.Forms.TextBox
        Me.lblServername = New System.Windows.Forms.Label
        Me.txtServerName = New System.Windows.Forms.TextBox
        Me.lblDBname = New System.Windows.Forms.Label
        Me.txtDBName = New System.Windows.Forms.TextBox
        Me.lblUsername = New System.Windows.Forms.Label
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.chkLogin = New System.Windows.Forms.CheckBox
        Me.chkExport = New System.Windows.Forms.CheckBox
        Me.lblExport = New System.Windows.Forms.Label
        Me.txtExportPath = New System.Windows.Forms.TextBox
        Me.lblReceiptType = New System.Windows.Forms.Label
        Me.cboReceiptType = New System.Windows.Forms.ComboBox
        Me.chkPrintType = New System.Windows.Forms.CheckBox
        Me.chkReceiptCustomer = New System.Windows.Forms.CheckBox
        Me.chkPrintMany = New System.Windows.Forms.CheckBox
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.BtnTest = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.GV_COM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "รายชื่อบริษัท"
        '
        'GV_COM
        '
        Me.GV_COM.AllowUserToAddRows = False
        Me.GV_COM.AllowUserToDeleteRows = False
        Me.GV_COM.AllowUserToResizeRows = False
        Me.GV_COM.BackgroundColor = System.Drawing.Color.White
        Me.GV_COM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GV_COM.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CID, Me.CCOMNAME, Me.CSERVER, Me.CDBNAME})
        Me.GV_COM.Location = New System.Drawing.Point(12, 28)
        Me.GV_COM.MultiSelect = False
        Me.GV_COM.Name = "GV_COM"
        Me.GV_COM.ReadOnly = True
        Me.GV_COM.RowHeadersVisible = False
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.GV_COM.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GV_COM.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GV_COM.Size = New System.Drawing.Size(616, 150)
        Me.GV_COM.TabIndex = 1
        '
        'CID
        '
        Me.CID.HeaderText = "ID"
        Me.CID.Name = "CID"
        Me.CID.ReadOnly = True
        Me.CID.Width = 50
        '
        'CCOMNAME
        '
        Me.CCOMNAME.HeaderText = "ชื่อบริษัท"
        Me.CCOMNAME.Name = "CCOMNAME"
        Me.CCOMNAME.ReadOnly = True
        Me.CCOMNAME.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        '
        'CSERVER
        '
        Me.CSERVER.HeaderText = "Server"
        Me.CSERVER.Name = "CSERVER"
        Me.CSERVER.ReadOnly = True
        Me.CSERVER.Width = 150
        '
        'CDBNAME
        '
        Me.CDBNAME.HeaderText = "Database"
        Me.CDBNAME.Name = "CDBNAME"
        Me.CDBNAME.ReadOnly = True
        Me.CDBNAME.Width = 150
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.lblComName)
        Me.GroupBox1.Controls.Add(Me.txtComName)
        Me.GroupBox1.Controls.Add(Me.lblServername)
        Me.GroupBox1.Controls.Add(Me.txtServerName)
        Me.GroupBox1.Controls.Add(Me.lblDBname)
        Me.GroupBox1.Controls.Add(Me.txtDBName)
        Me.GroupBox1.Controls.Add(Me.lblUsername)
        Me.GroupBox1.Controls.Add(Me.txtUsername)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.chkLogin)
        Me.GroupBox1.Controls.Add(Me.chkExport)
        Me.GroupBox1.Controls.Add(Me.lblExport)
        Me.GroupBox1.Controls.Add(Me.txtExportPath)
        Me.GroupBox1.Controls.Add(Me.lblReceiptType)
        Me.GroupBox1.Controls.Add(Me.cboReceiptType)
        Me.GroupBox1.Controls.Add(Me.chkPrintType)
        Me.GroupBox1.Controls.Add(Me.chkReceiptCustomer)
        Me.GroupBox1.Controls.Add(Me.chkPrintMany)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 186)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 205)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Setup"
        '
        'lblComName
        '
        Me.lblComName.AutoSize = True
        Me.lblComName.Location = New System.Drawing.Point(15, 25)
        Me.lblComName.Name = "lblComName"
        Me.lblComName.Size = New System.Drawing.Size(72, 13)
        Me.lblComName.TabIndex = 0
        Me.lblComName.Text = "ชื่อบริษัท :"
        '
        'txtComName
        '
        Me.txtComName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtComName.Location = New System.Drawing.Point(110, 22)
        Me.txtComName.Name = "txtComName"
        Me.txtComName.Size = New System.Drawing.Size(490, 21)
        Me.txtComName.TabIndex = 1
        '
        'lblServername
        '
        Me.lblServername.AutoSize = True
        Me.lblServername.Location = New System.Drawing.Point(15, 52)
        Me.lblServername.Name = "lblServername"
        Me.lblServername.Size = New System.Drawing.Size(48, 13)
        Me.lblServername.TabIndex = 2
        Me.lblServername.Text = "Server :"
        '
        'txtServerName
        '
        Me.txtServerName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtServerName.Location = New System.Drawing.Point(110, 49)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(180, 21)
        Me.txtServerName.TabIndex = 3
        '
        'lblDBname
        '
        Me.lblDBname.AutoSize = True
        Me.lblDBname.Location = New System.Drawing.Point(15, 79)
        Me.lblDBname.Name = "lblDBname"
        Me.lblDBname.Size = New System.Drawing.Size(60, 13)
        Me.lblDBname.TabIndex = 4
        Me.lblDBname.Text = "Database :"
        '
        'txtDBName
        '
        Me.txtDBName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDBName.Location = New System.Drawing.Point(110, 76)
        Me.txtDBName.Name = "txtDBName"
        Me.txtDBName.Size = New System.Drawing.Size(180, 21)
        Me.txtDBName.TabIndex = 5
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(15, 106)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(66, 13)
        Me.lblUsername.TabIndex = 6
        Me.lblUsername.Text = "User Name :"
        '
        'txtUsername
        '
        Me.txtUsername.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtUsername.Location = New System.Drawing.Point(110, 103)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(180, 21)
        Me.txtUsername.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 133)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Password :"
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(110, 130)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(180, 21)
        Me.txtPassword.TabIndex = 9
        '
        'chkLogin
        '
        Me.chkLogin.AutoSize = True
        Me.chkLogin.Location = New System.Drawing.Point(110, 160)
        Me.chkLogin.Name = "chkLogin"
        Me.chkLogin.Size = New System.Drawing.Size(206, 17)
        Me.chkLogin.TabIndex = 10
        Me.chkLogin.Text = "Login ด้วยชื่อผู้ใช้และรหัสผ่าน"
        Me.chkLogin.UseVisualStyleBackColor = True
        '
        'chkExport
        '
        Me.chkExport.AutoSize = True
        Me.chkExport.Location = New System.Drawing.Point(320, 51)
        Me.chkExport.Name = "chkExport"
        Me.chkExport.Size = New System.Drawing.Size(92, 17)
        Me.chkExport.TabIndex = 11
        Me.chkExport.Text = "Export Excel"
        Me.chkExport.UseVisualStyleBackColor = True
        '
        'lblExport
        '
        Me.lblExport.AutoSize = True
        Me.lblExport.Location = New System.Drawing.Point(320, 79)
        Me.lblExport.Name = "lblExport"
        Me.lblExport.Size = New System.Drawing.Size(78, 13)
        Me.lblExport.TabIndex = 12
        Me.lblExport.Text = "Export Path :"
        '
        'txtExportPath
        '
        Me.txtExportPath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtExportPath.Location = New System.Drawing.Point(410, 76)
        Me.txtExportPath.Name = "txtExportPath"
        Me.txtExportPath.Size = New System.Drawing.Size(190, 21)
        Me.txtExportPath.TabIndex = 13
        '
        'lblReceiptType
        '
        Me.lblReceiptType.AutoSize = True
        Me.lblReceiptType.Location = New System.Drawing.Point(320, 106)
        Me.lblReceiptType.Name = "lblReceiptType"
        Me.lblReceiptType.Size = New System.Drawing.Size(90, 13)
        Me.lblReceiptType.TabIndex = 14
        Me.lblReceiptType.Text = "ประเภทใบเสร็จ :"
        '
        'cboReceiptType
        '
        Me.cboReceiptType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReceiptType.FormattingEnabled = True
        Me.cboReceiptType.Items.AddRange(New Object() {"0 : Receive/Tax Invoice", "1 : Receive"})
        Me.cboReceiptType.Location = New System.Drawing.Point(410, 103)
        Me.cboReceiptType.Name = "cboReceiptType"
        Me.cboReceiptType.Size = New System.Drawing.Size(190, 21)
        Me.cboReceiptType.TabIndex = 15
        '
        'chkPrintType
        '
        Me.chkPrintType.AutoSize = True
        Me.chkPrintType.Location = New System.Drawing.Point(320, 132)
        Me.chkPrintType.Name = "chkPrintType"
        Me.chkPrintType.Size = New System.Drawing.Size(260, 17)
        Me.chkPrintType.TabIndex = 16
        Me.chkPrintType.Text = "พิมพ์ใบเสร็จแยกใบกำกับภาษี (Print Split)"
        Me.chkPrintType.UseVisualStyleBackColor = True
        '
        'chkReceiptCustomer
        '
        Me.chkReceiptCustomer.AutoSize = True
        Me.chkReceiptCustomer.Location = New System.Drawing.Point(320, 155)
        Me.chkReceiptCustomer.Name = "chkReceiptCustomer"
        Me.chkReceiptCustomer.Size = New System.Drawing.Size(158, 17)
        Me.chkReceiptCustomer.TabIndex = 17
        Me.chkReceiptCustomer.Text = "ออกใบเสร็จตามรหัสลูกค้า"
        Me.chkReceiptCustomer.UseVisualStyleBackColor = True
        '
        'chkPrintMany
        '
        Me.chkPrintMany.AutoSize = True
        Me.chkPrintMany.Location = New System.Drawing.Point(320, 178)
        Me.chkPrintMany.Name = "chkPrintMany"
        Me.chkPrintMany.Size = New System.Drawing.Size(206, 17)
        Me.chkPrintMany.TabIndex = 18
        Me.chkPrintMany.Text = "พิมพ์ใบเสร็จหลายใบ (Print Many)"
        Me.chkPrintMany.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNew.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.Location = New System.Drawing.Point(12, 402)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(80, 32)
        Me.btnNew.TabIndex = 3
        Me.btnNew.Text = "New"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnNew, "เพิ่มบริษัทใหม่")
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnSave.Image = My.Resources.Resources.btSave
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(98, 402)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 32)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSave, "บันทึก")
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'BtnTest
        '
        Me.BtnTest.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnTest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtnTest.ForeColor = System.Drawing.SystemColors.Desktop
        Me.BtnTest.Image = My.Resources.Resources.check
        Me.BtnTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnTest.Location = New System.Drawing.Point(184, 402)
        Me.BtnTest.Name = "BtnTest"
        Me.BtnTest.Size = New System.Drawing.Size(80, 32)
        Me.BtnTest.TabIndex = 5
        Me.BtnTest.Text = "Test"
        Me.BtnTest.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.BtnTest, "ทดสอบการเชื่อมต่อฐานข้อมูล")
        Me.BtnTest.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnClose.Image = My.Resources.Resources.xp049
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(548, 402)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 32)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnClose, "ปิด")
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'FrmDBconfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(640, 446)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.BtnTest)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GV_COM)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDBconfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setting Database Company"
        CType(Me.GV_COM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GV_COM As System.Windows.Forms.DataGridView
    Friend WithEvents CID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CCOMNAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CSERVER As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CDBNAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblComName As System.Windows.Forms.Label
    Friend WithEvents txtComName As System.Windows.Forms.TextBox
    Friend WithEvents lblServername As System.Windows.Forms.Label
    Friend WithEvents txtServerName As System.Windows.Forms.TextBox
    Friend WithEvents lblDBname As System.Windows.Forms.Label
    Friend WithEvents txtDBName As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents chkLogin As System.Windows.Forms.CheckBox
    Friend WithEvents chkExport As System.Windows.Forms.CheckBox
    Friend WithEvents lblExport As System.Windows.Forms.Label
    Friend WithEvents txtExportPath As System.Windows.Forms.TextBox
    Friend WithEvents lblReceiptType As System.Windows.Forms.Label
    Friend WithEvents cboReceiptType As System.Windows.Forms.ComboBox
    Friend WithEvents chkPrintType As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceiptCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintMany As System.Windows.Forms.CheckBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents BtnTest As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
