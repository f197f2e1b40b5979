' Collects customer and invoice ranges, typed or picked through search dialogs, and passes the
' trimmed bounds to the invoice list report preview. Customer pickers read the shared DTSet table,
' while invoice pickers get the current customer range and read the search form's Value.
Imports System.Data.SqlClient
Imports BaseClass
Public Class FrmInvoiceList_P
    Dim r As New Cls_report

    Private Sub close9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close9.Click
        Me.Close()
    End Sub

    Private Sub print9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles print9.Click
        ' Sets the shared TMPFILE report name before the preview is opened.
        TMPFILE = "InvoiceList_P.rpt"
        ' A blank upper bound is written back into its box as ZZZZZZZZ, so the preview never
        ' receives an empty upper bound.
        If Tx_cusTo.Text.Trim = "" Then Tx_cusTo.Text = "ZZZZZZZZ"
        If Tx_InvTo.Text.Trim = "" Then Tx_InvTo.Text = "ZZZZZZZZ"
        FrmPreviewReport.InvoiceList_P(Tx_cusFrom.Text.Trim, Tx_cusTo.Text.Trim, Tx_InvFrom.Text.Trim, Tx_InvTo.Text.Trim)
    End Sub

    Private Sub Bt_cusFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_cusFrom.Click
        Dim f As New FrmCusSearch
        If f.ShowDialog = Windows.Forms.DialogResult.Yes Then
            ' DTSet is read only when the dialog returns Yes; the first column of its first row
            ' becomes the code, and an empty table clears the box.
            Tx_cusFrom.Text = If(DTSet.Rows.Count > 0, DTSet.Rows(0)(0), "")
        End If
    End Sub

    Private Sub Bt_cusTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_cusTo.Click
        Dim f As New FrmCusSearch
        If f.ShowDialog = Windows.Forms.DialogResult.Yes Then
            Tx_cusTo.Text = If(DTSet.Rows.Count > 0, DTSet.Rows(0)(0), "")
        End If
    End Sub

    Private Sub Bt_InvFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_InvFrom.Click
        Dim f As New FrmINVSearch("PASTE")
        f.CusFrom = Tx_cusFrom.Text.Trim
        f.CusTo = Tx_cusTo.Text.Trim
        f.ShowDialog()
        ' The box takes f.Value however the dialog was closed.
        Tx_InvFrom.Text = f.Value
    End Sub

    Private Sub Bt_InvTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_InvTo.Click
        ' Mirrors the lower invoice picker but fills the upper bound box.
        Dim f As New FrmINVSearch("PASTE")
        f.CusFrom = Tx_cusFrom.Text.Trim
        f.CusTo = Tx_cusTo.Text.Trim
        f.ShowDialog()
        Tx_InvTo.Text = f.Value
    End Sub
End Class
