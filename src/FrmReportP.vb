''' <summary>
''' Collects a date range plus optional customer and bill ranges, then hands them to the preview
''' form to print a report. Lookup buttons open search dialogs that fill the range text boxes. The
''' bill search is narrowed by the customer and date values already entered, so filling those first
''' gives a filtered list.
''' </summary>
Public Class FrmReportP
    Dim r As New Cls_report

    Private Sub close9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close9.Click
        Me.Close()
    End Sub

    Private Sub print9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles print9.Click
        ' Dates become eight-digit year, month, day text.
        Dim Strdf As String = Trim(Format(dtefrom.Value, "yyyyMMdd"))
        Dim Strdt As String = Trim(Format(dteto.Value, "yyyyMMdd"))
        Dim CusF, CusT As String, BillF, BillT As String
        CusF = txtCusF.Text.Trim
        CusT = txtCusT.Text.Trim
        BillF = txtBillF.Text.Trim
        BillT = txtBillT.Text.Trim

        ' An empty upper bound becomes eight Z characters, while an empty lower bound is passed
        ' unchanged.
        If CusT = "" Then CusT = "ZZZZZZZZ"
        If BillT = "" Then BillT = "ZZZZZZZZ"

        ' The report file name goes through this shared variable rather than as an argument, so it
        ' is set before the call.
        TMPFILE = "Reportmonth_P.rpt"
        FrmPreviewReport.ReportPasteBill(Strdf, Strdt, CusF, CusT, BillF, BillT)
    End Sub

    Private Sub btnBillF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBillF.Click
        Dim Fm As New FrmINVSearch("Bill")

        Fm.CusFrom = txtCusF.Text.Trim
        Fm.CusTo = txtCusT.Text.Trim
        ' These dates are converted with CStr, in the current culture's format, not the yyyyMMdd
        ' form used for printing.
        Fm.Date1 = CStr(dtefrom.Value)
        Fm.Date2 = CStr(dteto.Value)
        Fm.ShowDialog()
        ' The box takes Fm.Value however the dialog was closed.
        txtBillF.Text = Fm.Value
    End Sub

    Private Sub btnBillT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBillT.Click
        Dim Fm As New FrmINVSearch("Bill")

        Fm.CusFrom = txtCusF.Text.Trim
        Fm.CusTo = txtCusT.Text.Trim
        Fm.Date1 = CStr(dtefrom.Value)
        Fm.Date2 = CStr(dteto.Value)
        Fm.ShowDialog()
        txtBillT.Text = Fm.Value
    End Sub

    Private Sub btnCusF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCusF.Click
        Dim Fm As New FrmCusSearch

        If Fm.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            ' Reads the first column of the first row of the shared DTSet only when the dialog
            ' returns Yes. If DTSet has no rows, the box is cleared.
            txtCusF.Text = CStr(If(DTSet.Rows.Count > 0, DTSet.Rows(0).Item(0), ""))
        End If
    End Sub

    Private Sub btnCusT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCusT.Click
        Dim Fm As New FrmCusSearch

        If Fm.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            txtCusT.Text = CStr(If(DTSet.Rows.Count > 0, DTSet.Rows(0).Item(0), ""))
        End If
    End Sub

End Class
