<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MasterFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenCompanyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSPASTE = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteBillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReversePasteBillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSReceipt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReceiptBillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReverseReceiveBillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportReceiveBillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvoiceListByPasteBillingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserManagemntToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetCommentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Help1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Help2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MinimizeAllFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MasterFileToolStripMenuItem, Me.TSPASTE, Me.TSReceipt, Me.SettingToolStripMenuItem, Me.HelpToolStripMenuItem, Me.WindowsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(884, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MasterFileToolStripMenuItem
        '
        Me.MasterFileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenCompanyToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem1})
        Me.MasterFileToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MasterFileToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.MasterFileToolStripMenuItem.Name = "MasterFileToolStripMenuItem"
        Me.MasterFileToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.MasterFileToolStripMenuItem.Text = "Master File"
        '
        'OpenCompanyToolStripMenuItem
        '
        Me.OpenCompanyToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.OpenCompanyToolStripMenuItem.Image = My.Resources.Resources.Open_Company
        Me.OpenCompanyToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenCompanyToolStripMenuItem.Name = "OpenCompanyToolStripMenuItem"
        Me.OpenCompanyToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+O"
        Me.OpenCompanyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenCompanyToolStripMenuItem.Size = New System.Drawing.Size(216, 38)
        Me.OpenCompanyToolStripMenuItem.Text = "&Open Company"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(213, 6)
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitToolStripMenuItem1.ForeColor = System.Drawing.Color.Black
        Me.ExitToolStripMenuItem1.Image = My.Resources.Resources.xp049
        Me.ExitToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(216, 38)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'TSPASTE
        '
        Me.TSPASTE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasteBillToolStripMenuItem, Me.ReversePasteBillToolStripMenuItem, Me.ToolStripSeparator3, Me.CheckDateToolStripMenuItem, Me.ReportToolStripMenuItem, Me.ReportInvoiceToolStripMenuItem})
        Me.TSPASTE.Name = "TSPASTE"
        Me.TSPASTE.Size = New System.Drawing.Size(49, 20)
        Me.TSPASTE.Text = "Paste"
        '
        'PasteBillToolStripMenuItem
        '
        Me.PasteBillToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasteBillToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.PasteBillToolStripMenuItem.Image = My.Resources.Resources.Paste
        Me.PasteBillToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteBillToolStripMenuItem.Name = "PasteBillToolStripMenuItem"
        Me.PasteBillToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+P"
        Me.PasteBillToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PasteBillToolStripMenuItem.Size = New System.Drawing.Size(235, 38)
        Me.PasteBillToolStripMenuItem.Text = "&Paste Bill"
        '
        'ReversePasteBillToolStripMenuItem
        '
        Me.ReversePasteBillToolStripMenuItem.Image = My.Resources.Resources.Reverse_Paste
        Me.ReversePasteBillToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ReversePasteBillToolStripMenuItem.Name = "ReversePasteBillToolStripMenuItem"
        Me.ReversePasteBillToolStripMenuItem.Size = New System.Drawing.Size(235, 38)
        Me.ReversePasteBillToolStripMenuItem.Text = "Reverse Paste Bill"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(232, 6)
        '
        'CheckDateToolStripMenuItem
        '
        Me.CheckDateToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckDateToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.CheckDateToolStripMenuItem.Image = My.Resources.Resources.ดาวน์โหลด_copy
        Me.CheckDateToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CheckDateToolStripMenuItem.Name = "CheckDateToolStripMenuItem"
        Me.CheckDateToolStripMenuItem.Size = New System.Drawing.Size(235, 38)
        Me.CheckDateToolStripMenuItem.Text = "Date Receive Cheque"
        '
        'ReportToolStripMenuItem
        '
        Me.ReportToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ReportToolStripMenuItem.Image = My.Resources.Resources.Print
        Me.ReportToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        Me.ReportToolStripMenuItem.Size = New System.Drawing.Size(235, 38)
        Me.ReportToolStripMenuItem.Text = "Report Paste Bill"
        '
        'ReportInvoiceToolStripMenuItem
        '
        Me.ReportInvoiceToolStripMenuItem.Image = My.Resources.Resources.Print
        Me.ReportInvoiceToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ReportInvoiceToolStripMenuItem.Name = "ReportInvoiceToolStripMenuItem"
        Me.ReportInvoiceToolStripMenuItem.Size = New System.Drawing.Size(235, 38)
        Me.ReportInvoiceToolStripMenuItem.Text = "Invoice List by Paste Billing"
        '
        'TSReceipt
        '
        Me.TSReceipt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReceiptBillToolStripMenuItem, Me.ReverseReceiveBillToolStripMenuItem, Me.ToolStripSeparator4, Me.ReportReceiveBillToolStripMenuItem, Me.InvoiceListByPasteBillingToolStripMenuItem})
        Me.TSReceipt.Name = "TSReceipt"
        Me.TSReceipt.Size = New System.Drawing.Size(61, 20)
        Me.TSReceipt.Text = "Receive"
        '
        'ReceiptBillToolStripMenuItem
        '
        Me.ReceiptBillToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReceiptBillToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ReceiptBillToolStripMenuItem.Image = My.Resources.Resources.Receipt
        Me.ReceiptBillToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ReceiptBillToolStripMenuItem.Name = "ReceiptBillToolStripMenuItem"
        Me.ReceiptBillToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+R"
        Me.ReceiptBillToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ReceiptBillToolStripMenuItem.Size = New System.Drawing.Size(248, 38)
        Me.ReceiptBillToolStripMenuItem.Text = "&Receive Bill"
        '
        'ReverseReceiveBillToolStripMenuItem
        '
        Me.ReverseReceiveBillToolStripMenuItem.Image = My.Resources.Resources.Reverse_Receipt
        Me.ReverseReceiveBillToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ReverseReceiveBillToolStripMenuItem.Name = "ReverseReceiveBillToolStripMenuItem"
        Me.ReverseReceiveBillToolStripMenuItem.Size = New System.Drawing.Size(248, 38)
        Me.ReverseReceiveBillToolStripMenuItem.Text = "Reverse Receive Bill"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(245, 6)
        '
        'ReportReceiveBillToolStripMenuItem
        '
        Me.ReportReceiveBillToolStripMenuItem.Image = My.Resources.Resources.Print
        Me.ReportReceiveBillToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ReportReceiveBillToolStripMenuItem.Name = "ReportReceiveBillToolStripMenuItem"
        Me.ReportReceiveBillToolStripMenuItem.Size = New System.Drawing.Size(248, 38)
        Me.ReportReceiveBillToolStripMenuItem.Text = "Report Receive Bill"
        '
        'InvoiceListByPasteBillingToolStripMenuItem
        '
        Me.InvoiceListByPasteBillingToolStripMenuItem.Image = My.Resources.Resources.Print
        Me.InvoiceListByPasteBillingToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InvoiceListByPasteBillingToolStripMenuItem.Name = "InvoiceListByPasteBillingToolStripMenuItem"
        Me.InvoiceListByPasteBillingToolStripMenuItem.Size = New System.Drawing.Size(248, 38)
        Me.InvoiceListByPasteBillingToolStripMenuItem.Text = "Invoice List by Receive Billing"
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetDatabaseToolStripMenuItem, Me.ToolStripMenuItem1, Me.UserManagemntToolStripMenuItem, Me.SetCommentToolStripMenuItem})
        Me.SettingToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SettingToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        Me.SettingToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.SettingToolStripMenuItem.Text = "Setting"
        '
        'SetDatabaseToolStripMenuItem
        '
        Me.SetDatabaseToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetDatabaseToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SetDatabaseToolStripMenuItem.Image = My.Resources.Resources.DBConfig
        Me.SetDatabaseToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SetDatabaseToolStripMenuItem.Name = "SetDatabaseToolStripMenuItem"
        Me.SetDatabaseToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+D"
        Me.SetDatabaseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.SetDatabaseToolStripMenuItem.Size = New System.Drawing.Size(240, 38)
        Me.SetDatabaseToolStripMenuItem.Text = "Set &Database"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem1.Image = My.Resources.Resources.FormatID
        Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeyDisplayString = "Ctrl+F"
        Me.ToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(240, 38)
        Me.ToolStripMenuItem1.Text = "Set &Format ID"
        '
        'UserManagemntToolStripMenuItem
        '
        Me.UserManagemntToolStripMenuItem.Image = My.Resources.Resources.xp052
        Me.UserManagemntToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UserManagemntToolStripMenuItem.Name = "UserManagemntToolStripMenuItem"
        Me.UserManagemntToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+U"
        Me.UserManagemntToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.UserManagemntToolStripMenuItem.Size = New System.Drawing.Size(240, 38)
        Me.UserManagemntToolStripMenuItem.Text = "User Authentication"
        '
        'SetCommentToolStripMenuItem
        '
        Me.SetCommentToolStripMenuItem.Image = My.Resources.Resources.images__2_
        Me.SetCommentToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SetCommentToolStripMenuItem.Name = "SetCommentToolStripMenuItem"
        Me.SetCommentToolStripMenuItem.Size = New System.Drawing.Size(240, 38)
        Me.SetCommentToolStripMenuItem.Text = "Set Comment"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Help1, Me.Help2})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'Help1
        '
        Me.Help1.ForeColor = System.Drawing.Color.Black
        Me.Help1.Image = My.Resources.Resources.xp043
        Me.Help1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Help1.Name = "Help1"
        Me.Help1.Size = New System.Drawing.Size(161, 38)
        Me.Help1.Text = "Book Setting"
        '
        'Help2
        '
        Me.Help2.ForeColor = System.Drawing.Color.Black
        Me.Help2.Image = My.Resources.Resources.xp043
        Me.Help2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Help2.Name = "Help2"
        Me.Help2.Size = New System.Drawing.Size(161, 38)
        Me.Help2.Text = "Book Tool"
        '
        'WindowsToolStripMenuItem
        '
        Me.WindowsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.ToolStripSeparator1, Me.MinimizeAllFormToolStripMenuItem, Me.MaxToolStripMenuItem, Me.CloseAllFormToolStripMenuItem})
        Me.WindowsToolStripMenuItem.Name = "WindowsToolStripMenuItem"
        Me.WindowsToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.WindowsToolStripMenuItem.Text = "Windows"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.CascadeToolStripMenuItem.Image = My.Resources.Resources.CascadeToolStripMenuItemToolbar_Image
        Me.CascadeToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(191, 38)
        Me.CascadeToolStripMenuItem.Text = "Cascade"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.TileHorizontalToolStripMenuItem.Image = My.Resources.Resources.TileHorizontalToolStripMenuItem_Image
        Me.TileHorizontalToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(191, 38)
        Me.TileHorizontalToolStripMenuItem.Text = "Tile Horizontal"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.TileVerticalToolStripMenuItem.Image = My.Resources.Resources.TileVerticalToolStripMenuItem_Image_
        Me.TileVerticalToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(191, 38)
        Me.TileVerticalToolStripMenuItem.Text = "Tile Vertical"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'MinimizeAllFormToolStripMenuItem
        '
        Me.MinimizeAllFormToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.MinimizeAllFormToolStripMenuItem.Name = "MinimizeAllFormToolStripMenuItem"
        Me.MinimizeAllFormToolStripMenuItem.Size = New System.Drawing.Size(191, 38)
        Me.MinimizeAllFormToolStripMenuItem.Text = "Minimize All Form"
        '
        'MaxToolStripMenuItem
        '
        Me.MaxToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.MaxToolStripMenuItem.Name = "MaxToolStripMenuItem"
        Me.MaxToolStripMenuItem.Size = New System.Drawing.Size(191, 38)
        Me.MaxToolStripMenuItem.Text = "Maximized All Form"
        '
        'CloseAllFormToolStripMenuItem
        '
        Me.CloseAllFormToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.CloseAllFormToolStripMenuItem.Name = "CloseAllFormToolStripMenuItem"
        Me.CloseAllFormToolStripMenuItem.Size = New System.Drawing.Size(191, 38)
        Me.CloseAllFormToolStripMenuItem.Text = "Close All Form"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ExitToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ExitToolStripMenuItem.Image = My.Resources.Resources.xp049
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 620)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(884, 22)
        Me.StatusStrip1.TabIndex = 37
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(184, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1                     "
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Margin = New System.Windows.Forms.Padding(500, 3, 1, 3)
        Me.ToolStripProgressBar1.MarqueeAnimationSpeed = 1
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(200, 16)
        Me.ToolStripProgressBar1.Step = 1
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ToolStripProgressBar1.Visible = False
        '
        'FrmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BackgroundImage = My.Resources.Resources.PillBackGroung
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(884, 642)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Program Paste Bill and Receive Bill"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MasterFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteBillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReceiptBillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Help1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Help2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenCompanyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MinimizeAllFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReportReceiveBillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPASTE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSReceipt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportInvoiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvoiceListByPasteBillingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserManagemntToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReversePasteBillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReverseReceiveBillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetCommentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
