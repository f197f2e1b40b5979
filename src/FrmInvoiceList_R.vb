Public Class FrmInvoiceList_R
    Private r As New Cls_report
    Private Sub close9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close9.Click
        Me.Close()
    End Sub

    Private Sub print9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles print9.Click
        ' Sets the shared TMPFILE report name before the preview call, so the report file is
        ' chosen ahead of the data.
        TMPFILE = "InvoiceList_R.rpt"

        ' A blank upper bound becomes "ZZZZZZZZ" and is written back into the box; a customer
        ' range from "C001" to blank then runs from "C001" to "ZZZZZZZZ", while a blank lower
        ' bound stays empty.
        If Tx_cusTo.Text.Trim = "" Then Tx_cusTo.Text = "ZZZZZZZZ"
        If Tx_InvTo.Text.Trim = "" Then Tx_InvTo.Text = "ZZZZZZZZ"

        FrmPreviewReport.InvoiceList_R(Tx_cusFrom.Text.Trim, Tx_cusTo.Text.Trim, Tx_InvFrom.Text.Trim, Tx_InvTo.Text.Trim)

    End Sub

    Private Sub Bt_cusFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_cusFrom.Click
        Dim F1 As New FrmCusSearch
        If F1.ShowDialog = System.Windows.Forms.DialogResult.Yes Then
            ' Only a Yes result takes the pick, read from the first column of the first row of the
            ' shared DTSet; no rows gives an empty box.
            Tx_cusFrom.Text = If(DTSet.Rows.Count > 0, DTSet.Rows(0)(0), "")
        End If
    End Sub

    Private Sub Bt_cusTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_cusTo.Click
        Dim F1 As New FrmCusSearch
        If F1.ShowDialog = System.Windows.Forms.DialogResult.Yes Then
            Tx_cusTo.Text = If(DTSet.Rows.Count > 0, DTSet.Rows(0)(0), "")
        End If
    End Sub

    Private Sub Bt_InvFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_InvFrom.Click
        ' The invoice search is narrowed to the customer range currently in the boxes, so set
        ' customers first.
        Dim F As New FrmINVSearch("RECEIVE")
        F.CusFrom = Tx_cusFrom.Text.Trim
        F.CusTo = Tx_cusTo.Text.Trim
        F.ShowDialog()

        ' F.Value is copied whatever result the dialog closed with.
        Tx_InvFrom.Text = F.Value
    End Sub

    Private Sub Bt_InvTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_InvTo.Click
        Dim F As New FrmINVSearch("RECEIVE")
        F.CusFrom = Tx_cusFrom.Text.Trim
        F.CusTo = Tx_cusTo.Text.Trim
        F.ShowDialog()

        Tx_InvTo.Text = F.Value
    End Sub

End Class
