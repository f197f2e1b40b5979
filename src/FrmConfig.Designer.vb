<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfig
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfig))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSave = New System.Windows.Forms.Button
        Me.close1 = New System.Windows.Forms.Button
        Me.GV_BASE = New BaseClass.BaseGridview
        Me.DOCTYPE = New BaseClass.DataGridViewTextImageColumnMergeCell
        Me.CLength = New BaseClass.DataGridViewTextImageColumnMergeCell
        Me.Prefix = New BaseClass.DataGridViewTextImageColumnMergeCell
        Me.NextNumber = New BaseClass.DataGridViewTextImageColumnMergeCell
        Me.Label1 = New System.Windows.Forms.Label
        Me.chVATSUS = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.GV_BASE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.BackgroundImage = My.Resources.Resources.disk3
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.Desktop
        Me.btnSave.Location = New System.Drawing.Point(284, 171)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(79, 32)
        Me.btnSave.TabIndex = 26
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSave, "บันทึก")
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'close1
        '
        Me.close1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.close1.BackgroundImage = My.Resources.Resources.xp009
        Me.close1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.close1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.close1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.close1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.close1.Location = New System.Drawing.Point(369, 171)
        Me.close1.Name = "close1"
        Me.close1.Size = New System.Drawing.Size(81, 32)
        Me.close1.TabIndex = 25
        Me.close1.Text = "Cancel"
        Me.close1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.close1, "ยกเลิก")
        Me.close1.UseVisualStyleBackColor = False
        '
        'GV_BASE
        '
        Me.GV_BASE.AllowUserToAddRows = False
        Me.GV_BASE.AllowUserToDeleteRows = False
        Me.GV_BASE.AllowUserToOrderColumns = True
        Me.GV_BASE.AllowUserToResizeRows = False
        Me.GV_BASE.ColIndex = -1
        Me.GV_BASE.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GV_BASE.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DOCTYPE, Me.CLength, Me.Prefix, Me.NextNumber})
        Me.GV_BASE.DGEditMode = True
        Me.GV_BASE.Location = New System.Drawing.Point(12, 29)
        Me.GV_BASE.MultiSelect = False
        Me.GV_BASE.Name = "GV_BASE"
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.GV_BASE.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.GV_BASE.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.GV_BASE.Size = New System.Drawing.Size(438, 114)
        Me.GV_BASE.TabIndex = 28
        Me.GV_BASE.UseRowColor = True
        Me.GV_BASE.UseRowCount = False
        Me.GV_BASE.UseVisualStyleRendererCell = True
        Me.GV_BASE.UseVisualStyleRendererRow = True
        '
        'DOCTYPE
        '
        Me.DOCTYPE.HeaderText = "DocumentType"
        Me.DOCTYPE.Name = "DOCTYPE"
        Me.DOCTYPE.ReadOnly = True
        Me.DOCTYPE.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DOCTYPE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'CLength
        '
        Me.CLength.HeaderText = "Length"
        Me.CLength.Name = "CLength"
        Me.CLength.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CLength.Width = 70
        '
        'Prefix
        '
        Me.Prefix.HeaderText = "Prefix"
        Me.Prefix.Name = "Prefix"
        Me.Prefix.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Prefix.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'NextNumber
        '
        Me.NextNumber.HeaderText = "Next Number"
        Me.NextNumber.Name = "NextNumber"
        Me.NextNumber.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NextNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.NextNumber.Width = 120
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Document Number"
        '
        'chVATSUS
        '
        Me.chVATSUS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chVATSUS.FormattingEnabled = True
        Me.chVATSUS.Location = New System.Drawing.Point(121, 149)
        Me.chVATSUS.Name = "chVATSUS"
        Me.chVATSUS.Size = New System.Drawing.Size(121, 21)
        Me.chVATSUS.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 153)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Suspense Vat 7%"
        '
        'FrmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(464, 214)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chVATSUS)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GV_BASE)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.close1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setting Format Code"
        CType(Me.GV_BASE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents close1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GV_BASE As BaseClass.BaseGridview
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DOCTYPE As BaseClass.DataGridViewTextImageColumnMergeCell
    Friend WithEvents CLength As BaseClass.DataGridViewTextImageColumnMergeCell
    Friend WithEvents Prefix As BaseClass.DataGridViewTextImageColumnMergeCell
    Friend WithEvents NextNumber As BaseClass.DataGridViewTextImageColumnMergeCell
    Friend WithEvents chVATSUS As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
