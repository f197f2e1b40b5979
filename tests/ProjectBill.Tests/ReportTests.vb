Imports ProjectBill

''' <summary>The Report menu's four screens and their previews.</summary>
Public Class ReportTests
    ''' <summary>Opens a Report menu item and returns the screen it shows inside the main window.</summary>
    Private Function OpenScreen(Of T As Form)(main As FrmMain, item As ToolStripMenuItem) As T
        item.PerformClick()
        Return main.MdiChildren.OfType(Of T)().Single()
    End Function

    ''' <summary>Clicks a print button; returns the preview's text and the other windows' texts.</summary>
    Private Function Print(button As Button, ByRef preview As String) As List(Of String)
        Dim text As String = Nothing
        Dim seen = Modal(Sub() button.PerformClick(),
                         Sub(f)
                             If ViewerText(f) IsNot Nothing Then text = ViewerText(f) : f.Close()
                         End Sub)
        preview = text
        Return seen
    End Function

    ''' <summary>Asserts that the preview's text has each of the lines, whole.</summary>
    Private Sub AssertShows(text As String, ParamArray lines() As String)
        Dim shown = text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        For Each line In lines
            Assert.Contains(line, shown)
        Next
    End Sub

    ''' <summary>Picks the row whose first cell is value in the search window and selects it.</summary>
    Private Sub Pick(f As Form, value As String)
        Dim s = DirectCast(f, FrmINVSearch)
        s.datag2.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = value).Selected = True
        s.btnselect.PerformClick()
    End Sub

    ''' <summary>
    ''' The screen shows only the dates (its customer and bill boxes are hidden): the preview gets
    ''' the dates as yyyyMMdd and the open customer and bill ranges.
    ''' </summary>
    <Fact>
    Public Sub ReportPasteBillPreviewsTheChosenDatesAndOpenRanges()
        Dim main = OpenMain()
        Dim scr = OpenScreen(Of FrmReportP)(main, main.ReportToolStripMenuItem)
        scr.dtefrom.Value = #11/1/2026# : scr.dteto.Value = #11/30/2026#
        Dim text As String = Nothing
        Print(scr.print9, text)
        AssertShows(text, "Report: Reportmonth_P.rpt", "DATEFROM = 20261101", "DATETO = 20261130", "CustomerFrom = ", "CustomerTo = ZZZZZZZZ",
                    "BillFrom = ", "BillTo = ZZZZZZZZ", "Server: localhost, Database: DEMO01")
        main.Dispose()
    End Sub

    <Fact>
    Public Sub InvoiceListByPasteBillingSearchesItsInvoicesAndPreviewsTheRanges()
        Dim main = OpenMain()
        PasteBill(main, "BK0002")
        Dim scr = OpenScreen(Of FrmInvoiceList_P)(main, main.ReportInvoiceToolStripMenuItem)
        scr.Tx_cusFrom.Text = "BK0002"
        Modal(Sub() scr.Bt_InvFrom.PerformClick(), Sub(f) Pick(f, "IN000202"))
        Assert.Equal("IN000202", scr.Tx_InvFrom.Text)
        Dim text As String = Nothing
        Print(scr.print9, text)
        Assert.Equal("ZZZZZZZZ", scr.Tx_InvTo.Text)
        AssertShows(text, "Report: InvoiceList_P.rpt", "InvoiceFrom = IN000202", "InvoiceTo = ZZZZZZZZ", "CustomerFrom = BK0002", "CustomerTo = ZZZZZZZZ",
                    "Server: localhost, Database: DEMO01")
        main.Dispose()
    End Sub

    <Fact>
    Public Sub ReportReceiveBillPreviewsTheChosenDatesAndOpenRanges()
        Dim main = OpenMain()
        Dim scr = OpenScreen(Of FrmReportR)(main, main.ReportReceiveBillToolStripMenuItem)
        scr.dtefrom.Value = #10/1/2026# : scr.dteto.Value = #10/31/2026#
        Dim text As String = Nothing
        Print(scr.print9, text)
        AssertShows(text, "Report: Reportmonth_R.rpt", "DATEFROM = 20261001", "DATETO = 20261031", "CustomerFrom = ", "CustomerTo = ZZZZZZZZ",
                    "INVFROM = ", "INVTO = ZZZZZZZZ", "Server: localhost, Database: DEMO01")
        main.Dispose()
    End Sub

    <Fact>
    Public Sub InvoiceListByReceiveBillingPreviewsTheRanges()
        Dim main = OpenMain()
        Dim scr = OpenScreen(Of FrmInvoiceList_R)(main, main.InvoiceListByPasteBillingToolStripMenuItem)
        scr.Tx_cusFrom.Text = "BK0001" : scr.Tx_cusTo.Text = "CM0001"
        scr.Tx_InvFrom.Text = "IN000101" : scr.Tx_InvTo.Text = "IN000302"
        Dim text As String = Nothing
        Print(scr.print9, text)
        AssertShows(text, "Report: InvoiceList_R.rpt", "InvoiceFrom = IN000101", "InvoiceTo = IN000302", "CustomerFrom = BK0001", "CustomerTo = CM0001",
                    "Server: localhost, Database: DEMO01")
        main.Dispose()
    End Sub

    ''' <summary>A missing layout gives the program's message naming it; once it is back, the same screen prints.</summary>
    <Fact>
    Public Sub AMissingLayoutIsNamedAndTheScreenStillPrints()
        Dim main = OpenMain()
        Dim scr = OpenScreen(Of FrmReportR)(main, main.ReportReceiveBillToolStripMenuItem)
        Dim layout = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reportmonth_R.rpt")
        Dim text As String = Nothing
        IO.File.Move(layout, layout & ".away")
        Dim seen As List(Of String)
        Try
            seen = Print(scr.print9, text)
        Finally
            IO.File.Move(layout & ".away", layout)
        End Try
        Assert.Null(text)
        Assert.Contains(seen, Function(m) m.Contains("File Reportmonth_R.rpt not found."))
        Print(scr.print9, text)
        AssertShows(text, "Report: Reportmonth_R.rpt")
        main.Dispose()
    End Sub
End Class
