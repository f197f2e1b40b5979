''' <summary>
''' Builds a receipt report over a date range plus optional customer and bill ranges taken from the
''' form's boxes, then hands them to the preview form. Lookup buttons open search dialogs that fill
''' those boxes. The bill searches use whatever customers and dates are entered at that moment, so
''' those should be set first.
''' </summary>
Public Class FrmReportR
    Dim r As New Cls_report
    Private Sub close9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close9.Click
        Me.Close()
    End Sub

    Private Sub print9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles print9.Click
        Dim Bill1 As String, Bill2 As String, Date1 As String, Date2 As String, Cus1 As String, Cus2 As String
        ' The yyyyMMdd format makes text order match date order.
        Date1 = Trim(Format(dtefrom.Value, "yyyyMMdd"))
        Date2 = Trim(Format(dteto.Value, "yyyyMMdd"))

        Cus1 = txtCusF.Text.Trim
        Cus2 = txtCusT.Text.Trim

        Bill1 = txtBillF.Text.Trim
        Bill2 = txtBillT.Text.Trim

        ' A blank upper bound becomes "ZZZZZZZZ" so the range has no upper limit; a blank lower
        ' bound stays empty.
        If Cus2 = "" Then Cus2 = "ZZZZZZZZ"

        If Bill2 = "" Then Bill2 = "ZZZZZZZZ"

        TMPFILE = "Reportmonth_R.rpt"
        FrmPreviewReport.Reportmonth_R(Date1, Date2, Cus1, Cus2, Bill1, Bill2)
    End Sub

    Private Sub btnBillF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBillF.Click
        Dim Search As New FrmINVSearch("Receipt")
        Search.CusFrom = txtCusF.Text.Trim
        Search.CusTo = txtCusT.Text.Trim

        Search.Date1 = dtefrom.Value
        Search.Date2 = dteto.Value
        Search.ShowDialog()
        ' Whatever the dialog's Value holds replaces the box text, even if it is empty.
        txtBillF.Text = Search.Value
    End Sub

    Private Sub btnBillT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBillT.Click
        Dim Search As New FrmINVSearch("Receipt")
        Search.CusFrom = txtCusF.Text.Trim
        Search.CusTo = txtCusT.Text.Trim

        Search.Date1 = dtefrom.Value
        Search.Date2 = dteto.Value
        Search.ShowDialog()
        txtBillT.Text = Search.Value
    End Sub

    Private Sub btnCusF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCusF.Click
        Dim Search As New FrmCusSearch
        If Search.ShowDialog = Windows.Forms.DialogResult.Yes Then
            ' Only a Yes result changes the box: it takes the first cell of the shared DTSet, or
            ' empty if DTSet has no rows.
            txtCusF.Text = If(DTSet.Rows.Count > 0, DTSet.Rows(0)(0), "")
        End If
    End Sub

    Private Sub btnCusT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCusT.Click
        Dim Search As New FrmCusSearch
        If Search.ShowDialog = Windows.Forms.DialogResult.Yes Then
            txtCusT.Text = If(DTSet.Rows.Count > 0, DTSet.Rows(0)(0), "")
        End If
    End Sub
End Class
