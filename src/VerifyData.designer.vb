<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerifyData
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
        Me.LBPhead = New System.Windows.Forms.Label
        Me.LBDhead = New System.Windows.Forms.Label
        Me.PBhead = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'LBPhead
        '
        Me.LBPhead.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LBPhead.Location = New System.Drawing.Point(392, 14)
        Me.LBPhead.Name = "LBPhead"
        Me.LBPhead.Size = New System.Drawing.Size(65, 23)
        Me.LBPhead.TabIndex = 5
        Me.LBPhead.Text = "0 %"
        Me.LBPhead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBDhead
        '
        Me.LBDhead.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LBDhead.Location = New System.Drawing.Point(12, 14)
        Me.LBDhead.Name = "LBDhead"
        Me.LBDhead.Size = New System.Drawing.Size(408, 23)
        Me.LBDhead.TabIndex = 4
        Me.LBDhead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PBhead
        '
        Me.PBhead.Location = New System.Drawing.Point(12, 40)
        Me.PBhead.Name = "PBhead"
        Me.PBhead.Size = New System.Drawing.Size(448, 23)
        Me.PBhead.Step = 0
        Me.PBhead.TabIndex = 3
        '
        'VerifyData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(469, 72)
        Me.Controls.Add(Me.LBPhead)
        Me.Controls.Add(Me.LBDhead)
        Me.Controls.Add(Me.PBhead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(475, 100)
        Me.Name = "VerifyData"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VerifyData"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents LBPhead As System.Windows.Forms.Label
    Public WithEvents LBDhead As System.Windows.Forms.Label
    Public WithEvents PBhead As System.Windows.Forms.ProgressBar

End Class
