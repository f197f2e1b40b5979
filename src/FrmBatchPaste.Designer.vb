<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBatchPaste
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBatchPaste))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GV_show = New BaseClass.BaseGridview
        Me.COL_PASTE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COL_CUSID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COL_CUSNAME = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.COL_DATEOPEN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Col_Amount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.col_POST = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NoID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Ch_post = New System.Windows.Forms.CheckBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txtbillid = New System.Windows.Forms.TextBox
        Me.btnfind2 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btndel = New System.Windows.Forms.Button
        Me.close1 = New System.Windows.Forms.Button
        Me.BtRefresh = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.BtOpen = New System.Windows.Forms.Button
        Me.BtNew = New System.Windows.Forms.Button
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1.SuspendLayout()
        CType(Me.GV_show, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(153)), CInt(CByte(180)), CInt(CByte(209)))
        Me.Panel1.Controls.Add(Me.GV_show)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.Panel1.Size = New System.Drawing.Size(730, 324)
        Me.Panel1.TabIndex = 26
        '
        'GV_show
        '
        Me.GV_show.AllowUserToAddRows = False
        Me.GV_show.AllowUserToDeleteRows = False
        Me.GV_show.AllowUserToOrderColumns = True
        Me.GV_show.AllowUserToResizeRows = False
        Me.GV_show.ColIndex = -1
        Me.GV_show.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GV_show.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.COL_PASTE, Me.COL_CUSID, Me.COL_CUSNAME, Me.COL_DATEOPEN, Me.Col_Amount, Me.col_POST, Me.NoID})
        Me.GV_show.DGEditMode = False
        Me.GV_show.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GV_show.Location = New System.Drawing.Point(10, 33)
        Me.GV_show.MultiSelect = False
        Me.GV_show.Name = "GV_show"
        Me.GV_show.RowHeadersWidth = 29
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CInt(CByte(51)), CInt(CByte(153)), CInt(CByte(255)))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.GV_show.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.GV_show.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GV_show.Size = New System.Drawing.Size(710, 291)
        Me.GV_show.TabIndex = 22
        Me.GV_show.UseRowColor = True
        Me.GV_show.UseRowCount = False
        Me.GV_show.UseVisualStyleRendererCell = False
        Me.GV_show.UseVisualStyleRendererRow = False
        '
        'COL_PASTE
        '
        Me.COL_PASTE.HeaderText = "PasteBill"
        Me.COL_PASTE.Name = "COL_PASTE"
        Me.COL_PASTE.ReadOnly = True
        Me.COL_PASTE.Width = 97
        '
        'COL_CUSID
        '
        Me.COL_CUSID.HeaderText = "Customer Code"
        Me.COL_CUSID.Name = "COL_CUSID"
        Me.COL_CUSID.ReadOnly = True
        Me.COL_CUSID.Width = 97
        '
        'COL_CUSNAME
        '
        Me.COL_CUSNAME.HeaderText = "Customer Name"
        Me.COL_CUSNAME.Name = "COL_CUSNAME"
        Me.COL_CUSNAME.ReadOnly = True
        Me.COL_CUSNAME.Width = 97
        '
        'COL_DATEOPEN
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.COL_DATEOPEN.DefaultCellStyle = DataGridViewCellStyle1
        Me.COL_DATEOPEN.HeaderText = "DateOpen"
        Me.COL_DATEOPEN.Name = "COL_DATEOPEN"
        Me.COL_DATEOPEN.ReadOnly = True
        Me.COL_DATEOPEN.Width = 97
        '
        'Col_Amount
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Col_Amount.DefaultCellStyle = DataGridViewCellStyle2
        Me.Col_Amount.HeaderText = "Amount"
        Me.Col_Amount.Name = "Col_Amount"
        Me.Col_Amount.ReadOnly = True
        Me.Col_Amount.Width = 97
        '
        'col_POST
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.col_POST.DefaultCellStyle = DataGridViewCellStyle3
        Me.col_POST.HeaderText = "Status"
        Me.col_POST.Name = "col_POST"
        Me.col_POST.ReadOnly = True
        Me.col_POST.ToolTipText = "Status"
        Me.col_POST.Width = 97
        '
        'NoID
        '
        Me.NoID.HeaderText = "Count INV"
        Me.NoID.Name = "NoID"
        Me.NoID.ReadOnly = True
        Me.NoID.Width = 97
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(153)), CInt(CByte(180)), CInt(CByte(209)))
        Me.Panel3.Controls.Add(Me.Ch_post)
        Me.Panel3.Controls.Add(Me.lbl2)
        Me.Panel3.Controls.Add(Me.txtbillid)
        Me.Panel3.Controls.Add(Me.btnfind2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(10, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(710, 33)
        Me.Panel3.TabIndex = 21
        '
        'Ch_post
        '
        Me.Ch_post.AutoSize = True
        Me.Ch_post.Location = New System.Drawing.Point(292, 9)
        Me.Ch_post.Name = "Ch_post"
        Me.Ch_post.Size = New System.Drawing.Size(77, 17)
        Me.Ch_post.TabIndex = 21
        Me.Ch_post.Text = "Show Post"
        Me.Ch_post.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl2.Location = New System.Drawing.Point(12, 9)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(119, 17)
        Me.lbl2.TabIndex = 20
        Me.lbl2.Text = "เลขที่ใบวางบิล"
        '
        'txtbillid
        '
        Me.txtbillid.Location = New System.Drawing.Point(137, 7)
        Me.txtbillid.MaxLength = 30
        Me.txtbillid.Name = "txtbillid"
        Me.txtbillid.Size = New System.Drawing.Size(125, 20)
        Me.txtbillid.TabIndex = 18
        '
        'btnfind2
        '
        Me.btnfind2.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(192)))
        Me.btnfind2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnfind2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnfind2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnfind2.Image = Global.ProjectBill.My.Resources.Resources.f
        Me.btnfind2.Location = New System.Drawing.Point(268, 8)
        Me.btnfind2.Name = "btnfind2"
        Me.btnfind2.Size = New System.Drawing.Size(18, 18)
        Me.btnfind2.TabIndex = 19
        Me.btnfind2.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(153)), CInt(CByte(180)), CInt(CByte(209)))
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 324)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(730, 48)
        Me.Panel2.TabIndex = 26
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btndel)
        Me.Panel4.Controls.Add(Me.close1)
        Me.Panel4.Controls.Add(Me.BtRefresh)
        Me.Panel4.Controls.Add(Me.btnSave)
        Me.Panel4.Controls.Add(Me.BtOpen)
        Me.Panel4.Controls.Add(Me.BtNew)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(147, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(583, 48)
        Me.Panel4.TabIndex = 27
        '
        'btndel
        '
        Me.btndel.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(192)))
        Me.btndel.BackgroundImage = Global.ProjectBill.My.Resources.Resources.xp017
        Me.btndel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btndel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btndel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btndel.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btndel.Location = New System.Drawing.Point(305, 6)
        Me.btndel.Name = "btndel"
        Me.btndel.Size = New System.Drawing.Size(85, 33)
        Me.btndel.TabIndex = 27
        Me.btndel.Text = "  Delete"
        Me.btndel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btndel.UseVisualStyleBackColor = False
        '
        'close1
        '
        Me.close1.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(192)))
        Me.close1.BackgroundImage = Global.ProjectBill.My.Resources.Resources.xp049
        Me.close1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.close1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.close1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.close1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.close1.Location = New System.Drawing.Point(487, 6)
        Me.close1.Name = "close1"
        Me.close1.Size = New System.Drawing.Size(85, 33)
        Me.close1.TabIndex = 26
        Me.close1.Text = "Close"
        Me.close1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.close1.UseVisualStyleBackColor = False
        '
        'BtRefresh
        '
        Me.BtRefresh.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(192)))
        Me.BtRefresh.BackgroundImage = Global.ProjectBill.My.Resources.Resources.Refresh
        Me.BtRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtRefresh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtRefresh.ForeColor = System.Drawing.SystemColors.Desktop
        Me.BtRefresh.Location = New System.Drawing.Point(396, 6)
        Me.BtRefresh.Name = "BtRefresh"
        Me.BtRefresh.Size = New System.Drawing.Size(85, 33)
        Me.BtRefresh.TabIndex = 26
        Me.BtRefresh.Text = "Refresh"
        Me.BtRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtRefresh.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(192)))
        Me.btnSave.BackgroundImage = Global.ProjectBill.My.Resources.Resources.Post32
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(32, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 33)
        Me.btnSave.TabIndex = 25
        Me.btnSave.Text = "Post"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'BtOpen
        '
        Me.BtOpen.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(192)))
        Me.BtOpen.BackgroundImage = Global.ProjectBill.My.Resources.Resources.Open_Company
        Me.BtOpen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtOpen.ForeColor = System.Drawing.SystemColors.Desktop
        Me.BtOpen.Location = New System.Drawing.Point(123, 6)
        Me.BtOpen.Name = "BtOpen"
        Me.BtOpen.Size = New System.Drawing.Size(85, 33)
        Me.BtOpen.TabIndex = 26
        Me.BtOpen.Text = "Open"
        Me.BtOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtOpen.UseVisualStyleBackColor = False
        '
        'BtNew
        '
        Me.BtNew.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(192)))
        Me.BtNew.BackgroundImage = Global.ProjectBill.My.Resources.Resources._New
        Me.BtNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BtNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.BtNew.ForeColor = System.Drawing.SystemColors.Desktop
        Me.BtNew.Location = New System.Drawing.Point(214, 6)
        Me.BtNew.Name = "BtNew"
        Me.BtNew.Size = New System.Drawing.Size(85, 33)
        Me.BtNew.TabIndex = 26
        Me.BtNew.Text = "New"
        Me.BtNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtNew.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "PasteBill"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Customer Code"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 120
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 120
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn4.HeaderText = "DateOpen"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 80
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn5.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn6.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Status"
        Me.DataGridViewTextBoxColumn6.Width = 60
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Count INV"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 90
        '
        'FrmBatchPaste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(153)), CInt(CByte(180)), CInt(CByte(209)))
        Me.ClientSize = New System.Drawing.Size(730, 372)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmBatchPaste"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Paste Batch List"
        Me.Panel1.ResumeLayout(False)
        CType(Me.GV_show, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BtNew As System.Windows.Forms.Button
    Friend WithEvents close1 As System.Windows.Forms.Button
    Friend WithEvents btnfind2 As System.Windows.Forms.Button
    Friend WithEvents txtbillid As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents GV_show As BaseClass.BaseGridview
    Friend WithEvents BtRefresh As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BtOpen As System.Windows.Forms.Button
    Friend WithEvents COL_PASTE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COL_CUSID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COL_CUSNAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COL_DATEOPEN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Amount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col_POST As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btndel As System.Windows.Forms.Button
    Friend WithEvents Ch_post As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
