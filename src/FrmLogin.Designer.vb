<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLogin))
        Me.cbmbo1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn2 = New System.Windows.Forms.Button
        Me.login1 = New System.Windows.Forms.Button
        Me.BtConfig = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cbmbo1
        '
        Me.cbmbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbmbo1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cbmbo1.FormattingEnabled = True
        Me.cbmbo1.Items.AddRange(New Object() {"*** กรุณาเลือกบริษัท ***"})
        Me.cbmbo1.Location = New System.Drawing.Point(83, 19)
        Me.cbmbo1.Name = "cbmbo1"
        Me.cbmbo1.Size = New System.Drawing.Size(362, 24)
        Me.cbmbo1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(26, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 17)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "ชื่อบริษัท"
        '
        'btn2
        '
        Me.btn2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btn2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btn2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btn2.Image = Global.ProjectBill.My.Resources.Resources.xp049
        Me.btn2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn2.Location = New System.Drawing.Point(224, 49)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(67, 30)
        Me.btn2.TabIndex = 23
        Me.btn2.Text = "Exit"
        Me.btn2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btn2, "ออกจากระบบ")
        Me.btn2.UseVisualStyleBackColor = False
        '
        'login1
        '
        Me.login1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.login1.BackgroundImage = Global.ProjectBill.My.Resources.Resources.xp052
        Me.login1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.login1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.login1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.login1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.login1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.login1.Location = New System.Drawing.Point(151, 49)
        Me.login1.Name = "login1"
        Me.login1.Size = New System.Drawing.Size(67, 30)
        Me.login1.TabIndex = 22
        Me.login1.Text = "Login"
        Me.login1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.login1, "เข้าระบบ")
        Me.login1.UseVisualStyleBackColor = False
        '
        'BtConfig
        '
        Me.BtConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtConfig.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtConfig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtConfig.ForeColor = System.Drawing.SystemColors.Desktop
        Me.BtConfig.Image = Global.ProjectBill.My.Resources.Resources.Config_Tools
        Me.BtConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtConfig.Location = New System.Drawing.Point(297, 49)
        Me.BtConfig.Name = "BtConfig"
        Me.BtConfig.Size = New System.Drawing.Size(67, 30)
        Me.BtConfig.TabIndex = 23
        Me.BtConfig.Text = "Config"
        Me.BtConfig.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtConfig.UseVisualStyleBackColor = False
        '
        'FrmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(480, 97)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BtConfig)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.login1)
        Me.Controls.Add(Me.cbmbo1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.ToolTip1.SetToolTip(Me, "Login")
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbmbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents login1 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BtConfig As System.Windows.Forms.Button

End Class
