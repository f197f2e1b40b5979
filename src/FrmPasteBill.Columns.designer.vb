Partial Class FrmPasteBill
    Inherits System.Windows.Forms.Form

    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Comment1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Comment2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Comment3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Comment4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Comment5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChqIn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ApplyAmount As BaseClass.DataGridViewNumber
End Class
