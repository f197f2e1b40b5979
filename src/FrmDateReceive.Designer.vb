<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDateReceive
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDateReceive))
        Me.btnf = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtbillid = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnsave1 = New System.Windows.Forms.Button
        Me.btnclose1 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DTDRC_Y = New System.Windows.Forms.TextBox
        Me.DTDRC_M = New System.Windows.Forms.TextBox
        Me.DTDRC_D = New System.Windows.Forms.TextBox
        Me.dte1 = New System.Windows.Forms.DateTimePicker
        Me.CbmCus = New System.Windows.Forms.ComboBox
        Me.TxComment = New System.Windows.Forms.TextBox
        Me.CbmCusName = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.LbComment = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtCheque = New System.Windows.Forms.DateTimePicker
        Me.btnprint = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnf
        '
        Me.btnf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnf.BackgroundImage = My.Resources.Resources.f
        Me.btnf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnf.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnf.Location = New System.Drawing.Point(278, 20)
        Me.btnf.Name = "btnf"
        Me.btnf.Size = New System.Drawing.Size(18, 19)
        Me.btnf.TabIndex = 31
        Me.btnf.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label4.Location = New System.Drawing.Point(29, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "รหัสลูกค้า"
        '
        'txtbillid
        '
        Me.txtbillid.Location = New System.Drawing.Point(132, 19)
        Me.txtbillid.MaxLength = 15
        Me.txtbillid.Name = "txtbillid"
        Me.txtbillid.Size = New System.Drawing.Size(140, 21)
        Me.txtbillid.TabIndex = 27
        Me.txtbillid.Text = "*** NEW ***"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label3.Location = New System.Drawing.Point(312, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "วันที่วางบิล"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label2.Location = New System.Drawing.Point(29, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "เลขที่วางบิล"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(190, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 25)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Date Receive Cheque"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnsave1
        '
        Me.btnsave1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnsave1.BackgroundImage = My.Resources.Resources.disk3
        Me.btnsave1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnsave1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnsave1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnsave1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnsave1.Location = New System.Drawing.Point(433, 206)
        Me.btnsave1.Name = "btnsave1"
        Me.btnsave1.Size = New System.Drawing.Size(73, 32)
        Me.btnsave1.TabIndex = 36
        Me.btnsave1.Text = "Save"
        Me.btnsave1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnsave1.UseVisualStyleBackColor = False
        '
        'btnclose1
        '
        Me.btnclose1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnclose1.BackgroundImage = My.Resources.Resources.xp049
        Me.btnclose1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnclose1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnclose1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnclose1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnclose1.Location = New System.Drawing.Point(512, 206)
        Me.btnclose1.Name = "btnclose1"
        Me.btnclose1.Size = New System.Drawing.Size(73, 32)
        Me.btnclose1.TabIndex = 35
        Me.btnclose1.Text = "Close"
        Me.btnclose1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnclose1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label5.Location = New System.Drawing.Point(312, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "วันที่นัดรับเช็ค"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.DTDRC_Y)
        Me.GroupBox1.Controls.Add(Me.DTDRC_M)
        Me.GroupBox1.Controls.Add(Me.DTDRC_D)
        Me.GroupBox1.Controls.Add(Me.dte1)
        Me.GroupBox1.Controls.Add(Me.CbmCus)
        Me.GroupBox1.Controls.Add(Me.TxComment)
        Me.GroupBox1.Controls.Add(Me.CbmCusName)
        Me.GroupBox1.Controls.Add(Me.txtbillid)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.LbComment)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.btnf)
        Me.GroupBox1.Controls.Add(Me.dtCheque)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(573, 152)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        '
        'DTDRC_Y
        '
        Me.DTDRC_Y.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DTDRC_Y.Location = New System.Drawing.Point(445, 53)
        Me.DTDRC_Y.MaxLength = 4
        Me.DTDRC_Y.Name = "DTDRC_Y"
        Me.DTDRC_Y.Size = New System.Drawing.Size(41, 14)
        Me.DTDRC_Y.TabIndex = 9
        '
        'DTDRC_M
        '
        Me.DTDRC_M.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DTDRC_M.Location = New System.Drawing.Point(424, 53)
        Me.DTDRC_M.MaxLength = 2
        Me.DTDRC_M.Name = "DTDRC_M"
        Me.DTDRC_M.Size = New System.Drawing.Size(12, 14)
        Me.DTDRC_M.TabIndex = 6
        '
        'DTDRC_D
        '
        Me.DTDRC_D.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DTDRC_D.Location = New System.Drawing.Point(403, 53)
        Me.DTDRC_D.MaxLength = 2
        Me.DTDRC_D.Name = "DTDRC_D"
        Me.DTDRC_D.Size = New System.Drawing.Size(12, 14)
        Me.DTDRC_D.TabIndex = 4
        '
        'dte1
        '
        Me.dte1.CustomFormat = "dd/MM/yyyy"
        Me.dte1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dte1.Location = New System.Drawing.Point(401, 19)
        Me.dte1.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.dte1.Name = "dte1"
        Me.dte1.Size = New System.Drawing.Size(152, 21)
        Me.dte1.TabIndex = 40
        '
        'CbmCus
        '
        Me.CbmCus.FormattingEnabled = True
        Me.CbmCus.Location = New System.Drawing.Point(132, 50)
        Me.CbmCus.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.CbmCus.Name = "CbmCus"
        Me.CbmCus.Size = New System.Drawing.Size(140, 21)
        Me.CbmCus.TabIndex = 39
        '
        'TxComment
        '
        Me.TxComment.Location = New System.Drawing.Point(132, 81)
        Me.TxComment.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.TxComment.MaxLength = 15
        Me.TxComment.Name = "TxComment"
        Me.TxComment.Size = New System.Drawing.Size(421, 21)
        Me.TxComment.TabIndex = 38
        '
        'CbmCusName
        '
        Me.CbmCusName.Location = New System.Drawing.Point(132, 112)
        Me.CbmCusName.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.CbmCusName.MaxLength = 15
        Me.CbmCusName.Name = "CbmCusName"
        Me.CbmCusName.Size = New System.Drawing.Size(421, 21)
        Me.CbmCusName.TabIndex = 38
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label8.Location = New System.Drawing.Point(435, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(11, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "/"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label7.Location = New System.Drawing.Point(414, 54)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "/"
        '
        'LbComment
        '
        Me.LbComment.AutoSize = True
        Me.LbComment.ForeColor = System.Drawing.SystemColors.Desktop
        Me.LbComment.Location = New System.Drawing.Point(29, 85)
        Me.LbComment.Name = "LbComment"
        Me.LbComment.Size = New System.Drawing.Size(52, 13)
        Me.LbComment.TabIndex = 29
        Me.LbComment.Text = "Comment"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label6.Location = New System.Drawing.Point(29, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "ชื่อลูกค้า"
        '
        'dtCheque
        '
        Me.dtCheque.CustomFormat = "dd/MM/yyyy"
        Me.dtCheque.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtCheque.Location = New System.Drawing.Point(401, 50)
        Me.dtCheque.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.dtCheque.Name = "dtCheque"
        Me.dtCheque.Size = New System.Drawing.Size(152, 21)
        Me.dtCheque.TabIndex = 41
        '
        'btnprint
        '
        Me.btnprint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnprint.BackgroundImage = My.Resources.Resources.xp059
        Me.btnprint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnprint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnprint.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnprint.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnprint.Location = New System.Drawing.Point(355, 206)
        Me.btnprint.Name = "btnprint"
        Me.btnprint.Size = New System.Drawing.Size(73, 32)
        Me.btnprint.TabIndex = 39
        Me.btnprint.Text = "Print"
        Me.btnprint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnprint.UseVisualStyleBackColor = False
        Me.btnprint.Visible = False
        '
        'FrmDateReceive
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(597, 250)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnsave1)
        Me.Controls.Add(Me.btnclose1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnprint)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmDateReceive"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Date Receive Cheque"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnf As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtbillid As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnsave1 As System.Windows.Forms.Button
    Friend WithEvents btnclose1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CbmCusName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CbmCus As System.Windows.Forms.ComboBox
    Friend WithEvents dte1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnprint As System.Windows.Forms.Button
    Friend WithEvents TxComment As System.Windows.Forms.TextBox
    Friend WithEvents LbComment As System.Windows.Forms.Label
    Friend WithEvents DTDRC_Y As System.Windows.Forms.TextBox
    Friend WithEvents DTDRC_M As System.Windows.Forms.TextBox
    Friend WithEvents DTDRC_D As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtCheque As System.Windows.Forms.DateTimePicker
End Class
