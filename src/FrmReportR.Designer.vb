<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmReportR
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReportR))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnBillT = New System.Windows.Forms.Button
        Me.btnBillF = New System.Windows.Forms.Button
        Me.txtBillT = New System.Windows.Forms.TextBox
        Me.txtBillF = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnCusT = New System.Windows.Forms.Button
        Me.btnCusF = New System.Windows.Forms.Button
        Me.txtCusT = New System.Windows.Forms.TextBox
        Me.txtCusF = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.close9 = New System.Windows.Forms.Button
        Me.print9 = New System.Windows.Forms.Button
        Me.dteto = New System.Windows.Forms.DateTimePicker
        Me.dtefrom = New System.Windows.Forms.DateTimePicker
        Me.lbl26 = New System.Windows.Forms.Label
        Me.lbl25 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.btnBillT)
        Me.GroupBox1.Controls.Add(Me.btnBillF)
        Me.GroupBox1.Controls.Add(Me.txtBillT)
        Me.GroupBox1.Controls.Add(Me.txtBillF)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.btnCusT)
        Me.GroupBox1.Controls.Add(Me.btnCusF)
        Me.GroupBox1.Controls.Add(Me.txtCusT)
        Me.GroupBox1.Controls.Add(Me.txtCusF)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.close9)
        Me.GroupBox1.Controls.Add(Me.print9)
        Me.GroupBox1.Controls.Add(Me.dteto)
        Me.GroupBox1.Controls.Add(Me.dtefrom)
        Me.GroupBox1.Controls.Add(Me.lbl26)
        Me.GroupBox1.Controls.Add(Me.lbl25)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(391, 136)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายงานสรุป"
        '
        'btnBillT
        '
        Me.btnBillT.Image = My.Resources.Resources.f
        Me.btnBillT.Location = New System.Drawing.Point(364, 121)
        Me.btnBillT.Name = "btnBillT"
        Me.btnBillT.Size = New System.Drawing.Size(20, 21)
        Me.btnBillT.TabIndex = 48
        Me.btnBillT.UseVisualStyleBackColor = True
        Me.btnBillT.Visible = False
        '
        'btnBillF
        '
        Me.btnBillF.Image = My.Resources.Resources.f
        Me.btnBillF.Location = New System.Drawing.Point(201, 120)
        Me.btnBillF.Name = "btnBillF"
        Me.btnBillF.Size = New System.Drawing.Size(20, 21)
        Me.btnBillF.TabIndex = 47
        Me.btnBillF.UseVisualStyleBackColor = True
        Me.btnBillF.Visible = False
        '
        'txtBillT
        '
        Me.txtBillT.Location = New System.Drawing.Point(256, 121)
        Me.txtBillT.Name = "txtBillT"
        Me.txtBillT.Size = New System.Drawing.Size(106, 21)
        Me.txtBillT.TabIndex = 46
        Me.txtBillT.Visible = False
        '
        'txtBillF
        '
        Me.txtBillF.Location = New System.Drawing.Point(93, 120)
        Me.txtBillF.Name = "txtBillF"
        Me.txtBillF.Size = New System.Drawing.Size(106, 21)
        Me.txtBillF.TabIndex = 45
        Me.txtBillF.Visible = False
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label5.Location = New System.Drawing.Point(231, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 17)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "ถึง"
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "เลขที่ใบเสร็จ"
        Me.Label4.Visible = False
        '
        'btnCusT
        '
        Me.btnCusT.Image = My.Resources.Resources.f
        Me.btnCusT.Location = New System.Drawing.Point(365, 84)
        Me.btnCusT.Name = "btnCusT"
        Me.btnCusT.Size = New System.Drawing.Size(20, 21)
        Me.btnCusT.TabIndex = 42
        Me.btnCusT.UseVisualStyleBackColor = True
        Me.btnCusT.Visible = False
        '
        'btnCusF
        '
        Me.btnCusF.Image = My.Resources.Resources.f
        Me.btnCusF.Location = New System.Drawing.Point(201, 84)
        Me.btnCusF.Name = "btnCusF"
        Me.btnCusF.Size = New System.Drawing.Size(20, 21)
        Me.btnCusF.TabIndex = 41
        Me.btnCusF.UseVisualStyleBackColor = True
        Me.btnCusF.Visible = False
        '
        'txtCusT
        '
        Me.txtCusT.Location = New System.Drawing.Point(256, 83)
        Me.txtCusT.Name = "txtCusT"
        Me.txtCusT.Size = New System.Drawing.Size(106, 21)
        Me.txtCusT.TabIndex = 40
        Me.txtCusT.Visible = False
        '
        'txtCusF
        '
        Me.txtCusF.Location = New System.Drawing.Point(93, 83)
        Me.txtCusF.Name = "txtCusF"
        Me.txtCusF.Size = New System.Drawing.Size(106, 21)
        Me.txtCusF.TabIndex = 39
        Me.txtCusF.Visible = False
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label3.Location = New System.Drawing.Point(231, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 17)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "ถึง"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "ลูกค้า"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(133, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "รายงานใบเสร็จรับเงิน"
        '
        'close9
        '
        Me.close9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.close9.BackgroundImage = My.Resources.Resources.xp009
        Me.close9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.close9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.close9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.close9.ForeColor = System.Drawing.SystemColors.Desktop
        Me.close9.Location = New System.Drawing.Point(228, 88)
        Me.close9.Name = "close9"
        Me.close9.Size = New System.Drawing.Size(81, 27)
        Me.close9.TabIndex = 23
        Me.close9.Text = "Cancel"
        Me.close9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.close9, "ยกเลิก")
        Me.close9.UseVisualStyleBackColor = False
        '
        'print9
        '
        Me.print9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.print9.BackgroundImage = My.Resources.Resources.xp059
        Me.print9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.print9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.print9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.print9.ForeColor = System.Drawing.SystemColors.Desktop
        Me.print9.Location = New System.Drawing.Point(136, 88)
        Me.print9.Name = "print9"
        Me.print9.Size = New System.Drawing.Size(78, 27)
        Me.print9.TabIndex = 22
        Me.print9.Text = "Print"
        Me.print9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.print9, "พิมพ์")
        Me.print9.UseVisualStyleBackColor = False
        '
        'dteto
        '
        Me.dteto.CustomFormat = "dd/MM/yyyy"
        Me.dteto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteto.Location = New System.Drawing.Point(256, 45)
        Me.dteto.Name = "dteto"
        Me.dteto.Size = New System.Drawing.Size(128, 21)
        Me.dteto.TabIndex = 11
        '
        'dtefrom
        '
        Me.dtefrom.CustomFormat = "dd/MM/yyyy"
        Me.dtefrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtefrom.Location = New System.Drawing.Point(93, 45)
        Me.dtefrom.Name = "dtefrom"
        Me.dtefrom.Size = New System.Drawing.Size(128, 21)
        Me.dtefrom.TabIndex = 10
        '
        'lbl26
        '
        Me.lbl26.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl26.Location = New System.Drawing.Point(231, 51)
        Me.lbl26.Name = "lbl26"
        Me.lbl26.Size = New System.Drawing.Size(29, 17)
        Me.lbl26.TabIndex = 5
        Me.lbl26.Text = "ถึง"
        '
        'lbl25
        '
        Me.lbl25.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl25.Location = New System.Drawing.Point(6, 49)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(67, 17)
        Me.lbl25.TabIndex = 4
        Me.lbl25.Text = "ระหว่างวันที่"
        '
        'FrmReportR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(415, 163)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmReportR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report Receive"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl26 As System.Windows.Forms.Label
    Friend WithEvents lbl25 As System.Windows.Forms.Label
    Friend WithEvents dteto As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtefrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents close9 As System.Windows.Forms.Button
    Friend WithEvents print9 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBillT As System.Windows.Forms.Button
    Friend WithEvents btnBillF As System.Windows.Forms.Button
    Friend WithEvents txtBillT As System.Windows.Forms.TextBox
    Friend WithEvents txtBillF As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnCusT As System.Windows.Forms.Button
    Friend WithEvents btnCusF As System.Windows.Forms.Button
    Friend WithEvents txtCusT As System.Windows.Forms.TextBox
    Friend WithEvents txtCusF As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
