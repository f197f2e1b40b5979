<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInvoiceList_R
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmInvoiceList_R))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Bt_InvTo = New System.Windows.Forms.Button
        Me.Bt_InvFrom = New System.Windows.Forms.Button
        Me.Bt_cusFrom = New System.Windows.Forms.Button
        Me.Bt_cusTo = New System.Windows.Forms.Button
        Me.Tx_InvTo = New System.Windows.Forms.TextBox
        Me.Tx_InvFrom = New System.Windows.Forms.TextBox
        Me.Tx_cusTo = New System.Windows.Forms.TextBox
        Me.Tx_cusFrom = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.close9 = New System.Windows.Forms.Button
        Me.print9 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbl26 = New System.Windows.Forms.Label
        Me.lbl25 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.Bt_InvTo)
        Me.GroupBox1.Controls.Add(Me.Bt_InvFrom)
        Me.GroupBox1.Controls.Add(Me.Bt_cusFrom)
        Me.GroupBox1.Controls.Add(Me.Bt_cusTo)
        Me.GroupBox1.Controls.Add(Me.Tx_InvTo)
        Me.GroupBox1.Controls.Add(Me.Tx_InvFrom)
        Me.GroupBox1.Controls.Add(Me.Tx_cusTo)
        Me.GroupBox1.Controls.Add(Me.Tx_cusFrom)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.close9)
        Me.GroupBox1.Controls.Add(Me.print9)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lbl26)
        Me.GroupBox1.Controls.Add(Me.lbl25)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(397, 172)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "รายงานสรุป"
        '
        'Bt_InvTo
        '
        Me.Bt_InvTo.BackgroundImage = My.Resources.Resources.f
        Me.Bt_InvTo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Bt_InvTo.Location = New System.Drawing.Point(357, 96)
        Me.Bt_InvTo.Name = "Bt_InvTo"
        Me.Bt_InvTo.Size = New System.Drawing.Size(25, 21)
        Me.Bt_InvTo.TabIndex = 26
        Me.Bt_InvTo.UseVisualStyleBackColor = True
        '
        'Bt_InvFrom
        '
        Me.Bt_InvFrom.BackgroundImage = My.Resources.Resources.f
        Me.Bt_InvFrom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Bt_InvFrom.Location = New System.Drawing.Point(186, 96)
        Me.Bt_InvFrom.Name = "Bt_InvFrom"
        Me.Bt_InvFrom.Size = New System.Drawing.Size(25, 21)
        Me.Bt_InvFrom.TabIndex = 26
        Me.Bt_InvFrom.UseVisualStyleBackColor = True
        '
        'Bt_cusFrom
        '
        Me.Bt_cusFrom.BackgroundImage = My.Resources.Resources.f
        Me.Bt_cusFrom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Bt_cusFrom.Location = New System.Drawing.Point(186, 58)
        Me.Bt_cusFrom.Name = "Bt_cusFrom"
        Me.Bt_cusFrom.Size = New System.Drawing.Size(25, 21)
        Me.Bt_cusFrom.TabIndex = 26
        Me.Bt_cusFrom.UseVisualStyleBackColor = True
        '
        'Bt_cusTo
        '
        Me.Bt_cusTo.BackgroundImage = My.Resources.Resources.f
        Me.Bt_cusTo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Bt_cusTo.Location = New System.Drawing.Point(357, 58)
        Me.Bt_cusTo.Name = "Bt_cusTo"
        Me.Bt_cusTo.Size = New System.Drawing.Size(25, 21)
        Me.Bt_cusTo.TabIndex = 26
        Me.Bt_cusTo.UseVisualStyleBackColor = True
        '
        'Tx_InvTo
        '
        Me.Tx_InvTo.Location = New System.Drawing.Point(247, 96)
        Me.Tx_InvTo.Name = "Tx_InvTo"
        Me.Tx_InvTo.Size = New System.Drawing.Size(109, 21)
        Me.Tx_InvTo.TabIndex = 25
        '
        'Tx_InvFrom
        '
        Me.Tx_InvFrom.Location = New System.Drawing.Point(76, 96)
        Me.Tx_InvFrom.Name = "Tx_InvFrom"
        Me.Tx_InvFrom.Size = New System.Drawing.Size(109, 21)
        Me.Tx_InvFrom.TabIndex = 25
        '
        'Tx_cusTo
        '
        Me.Tx_cusTo.Location = New System.Drawing.Point(247, 58)
        Me.Tx_cusTo.Name = "Tx_cusTo"
        Me.Tx_cusTo.Size = New System.Drawing.Size(109, 21)
        Me.Tx_cusTo.TabIndex = 25
        '
        'Tx_cusFrom
        '
        Me.Tx_cusFrom.Location = New System.Drawing.Point(76, 58)
        Me.Tx_cusFrom.Name = "Tx_cusFrom"
        Me.Tx_cusFrom.Size = New System.Drawing.Size(109, 21)
        Me.Tx_cusFrom.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(87, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(246, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "รายการ Invoice ใบเสร็จรับเงิน(Receive Invoice List)"
        '
        'close9
        '
        Me.close9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.close9.BackgroundImage = My.Resources.Resources.xp009
        Me.close9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.close9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.close9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.close9.ForeColor = System.Drawing.SystemColors.Desktop
        Me.close9.Location = New System.Drawing.Point(301, 139)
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
        Me.print9.Location = New System.Drawing.Point(209, 139)
        Me.print9.Name = "print9"
        Me.print9.Size = New System.Drawing.Size(78, 27)
        Me.print9.TabIndex = 22
        Me.print9.Text = "Print"
        Me.print9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.print9, "พิมพ์")
        Me.print9.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label3.Location = New System.Drawing.Point(220, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "ถึง"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label2.Location = New System.Drawing.Point(14, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Customer"
        '
        'lbl26
        '
        Me.lbl26.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl26.Location = New System.Drawing.Point(220, 98)
        Me.lbl26.Name = "lbl26"
        Me.lbl26.Size = New System.Drawing.Size(29, 17)
        Me.lbl26.TabIndex = 5
        Me.lbl26.Text = "ถึง"
        '
        'lbl25
        '
        Me.lbl25.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl25.Location = New System.Drawing.Point(14, 98)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(60, 17)
        Me.lbl25.TabIndex = 4
        Me.lbl25.Text = "Invoice"
        '
        'FrmInvoiceList_R
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(421, 196)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmInvoiceList_R"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report Receive"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl26 As System.Windows.Forms.Label
    Friend WithEvents lbl25 As System.Windows.Forms.Label
    Friend WithEvents close9 As System.Windows.Forms.Button
    Friend WithEvents print9 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Bt_InvTo As System.Windows.Forms.Button
    Friend WithEvents Bt_InvFrom As System.Windows.Forms.Button
    Friend WithEvents Bt_cusFrom As System.Windows.Forms.Button
    Friend WithEvents Bt_cusTo As System.Windows.Forms.Button
    Friend WithEvents Tx_InvTo As System.Windows.Forms.TextBox
    Friend WithEvents Tx_InvFrom As System.Windows.Forms.TextBox
    Friend WithEvents Tx_cusTo As System.Windows.Forms.TextBox
    Friend WithEvents Tx_cusFrom As System.Windows.Forms.TextBox
End Class
