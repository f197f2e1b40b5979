Imports ProjectBill

''' <summary>Receipts: the list, a new receipt, print, open, delete, post and reverse.</summary>
Public Class ReceiptTests
    ''' <summary>Ticks the grid rows whose invoice (cell 1) is one of those given.</summary>
    Private Shared Sub Tick(rb As FrmReceiptBill, ParamArray invoices() As String)
        For Each r As DataGridViewRow In rb.datag5.Rows
            If invoices.Contains(CStr(r.Cells(1).Value).Trim) Then r.Cells(8).Value = True
        Next
    End Sub

    Private Shared Function Invoices(rb As FrmReceiptBill) As String
        Return String.Join(",", rb.datag5.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value).Trim))
    End Function

    ''' <summary>
    ''' A posted paste bill for one customer: Harness.PasteBill, then Post on the paste list.
    ''' </summary>
    Private Shared Function PostedPaste(main As FrmMain, cust As String) As String
        Dim arid = PasteBill(main, cust)
        main.PasteBillToolStripMenuItem.PerformClick()
        Dim bp = main.MdiChildren.OfType(Of FrmBatchPaste).Last()
        For Each r As DataGridViewRow In bp.GV_show.Rows
            If CStr(r.Cells(0).Value) = arid Then bp.GV_show.CurrentCell = r.Cells(1)
        Next
        Modal(Sub() bp.btnSave.PerformClick())
        bp.Close()
        Return arid
    End Function

    ''' <summary>Receive > Receive Bill: the list of receipts.</summary>
    Private Shared Function ReceiptList(main As FrmMain) As FrmBatchReceive
        main.ReceiptBillToolStripMenuItem.PerformClick()
        Return main.MdiChildren.OfType(Of FrmBatchReceive).Last()
    End Function

    ''' <summary>
    ''' New on the list opens the receipt; work runs on it (and answers its message boxes with No
    ''' unless answer closes them), then the receipt is closed. Returns the modal windows' texts.
    ''' </summary>
    Private Shared Function OnReceipt(open As Action, work As Action(Of FrmReceiptBill), Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Return Modal(open,
                     Sub(f)
                         If TypeOf f Is FrmReceiptBill Then
                             work(DirectCast(f, FrmReceiptBill))
                             f.Close()
                         ElseIf answer IsNot Nothing Then
                             answer(f)
                         End If
                     End Sub)
    End Function

    ''' <summary>A saved receipt of the given invoices of a paste bill, typed in by its number.</summary>
    Private Shared Sub NewReceipt(list As FrmBatchReceive, arid As String, ParamArray invoices() As String)
        OnReceipt(Sub() list.BtNew.PerformClick(),
                  Sub(rb)
                      rb.txtbill.Text = arid
                      Raise(rb.txtbill, "OnValidated", EventArgs.Empty)
                      Tick(rb, invoices)
                      rb.btnSave.PerformClick()
                  End Sub,
                  Sub(f) Answer(f, "No"))
    End Sub

    Private Shared Sub Post(list As FrmBatchReceive, receipt As String)
        list.GV_show.CurrentCell = list.GV_show.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = receipt).Cells(1)
        Modal(Sub() list.btnSave.PerformClick())
    End Sub

    ''' <summary>Runs a statement on the company database, as another station does.</summary>
    Private Shared Sub Exec(sql As String)
        Dim cn As New ADODB.Connection
        cn.Open(Module1.SITDAT)
        cn.Execute(sql)
        cn.Close()
    End Sub

    ''' <summary>A receipt of two invoices of arid, posted, then typed into Reverse Receive Bill.</summary>
    Private Shared Function ReverseOfPostedReceipt(main As FrmMain, arid As String) As FrmReverseReceive
        Dim list = ReceiptList(main)
        NewReceipt(list, arid, "IN000101", "IN000102")
        Modal(Sub() Post(list, "RC-00001"))
        main.ReverseReceiveBillToolStripMenuItem.PerformClick()
        Dim rv = main.MdiChildren.OfType(Of FrmReverseReceive).Single()
        rv.txtReceive.Text = "RC-00001"
        Raise(rv.txtReceive, "OnValidated", EventArgs.Empty)
        Return rv
    End Function

    ''' <summary>
    ''' A new receipt: F5 finds the posted paste bill, two invoices are ticked and saved under
    ''' RC-00001 of Set Format ID, Save offers to print, the counter moves on; a second receipt
    ''' of the same bill (its number typed in) offers only the others, and with nothing ticked
    ''' it is refused.
    ''' </summary>
    <Fact>
    Public Sub NewReceiptSavesTheTickedInvoicesUnderTheNextNumber()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim list = ReceiptList(main)
            Dim shown = "", after = ""
            Dim seen = OnReceipt(Sub() list.BtNew.PerformClick(),
                                 Sub(rb)
                                     Raise(rb.txtbill, "OnKeyDown", New KeyEventArgs(Keys.F5))
                                     shown = rb.txtbill.Text & " " & rb.tx_RunReceipt.Text & " " & Invoices(rb)
                                     Tick(rb, "IN000101", "IN000102")
                                     rb.btnSave.PerformClick()
                                     after = rb.txtpaste.Text & " " & rb.tx_RunReceipt.Text
                                 End Sub,
                                 Sub(f)
                                     If TypeOf f Is FrmBillSearch Then
                                         DirectCast(f, FrmBillSearch).btnselect1.PerformClick()
                                     Else
                                         Answer(f, "No")
                                     End If
                                 End Sub)
            Assert.Equal(arid & " RC-00001 IN000101,IN000102,IN000103,CN000101", shown)
            Assert.Equal("RC-00001 RC-00002", after)
            Assert.Contains(seen, Function(s) s.StartsWith("ใบเสร็จรับเงินเลขที่ RC-00001  ต้องการออกรายงาน"))
            Dim head = Rows("select BILLID, ARID, DATEOPEN, VPOST, TTYPE from HEAD_PASTE")
            Assert.Equal({"RC-00001", arid, Format(Now, "yyyyMMdd"), "0", "0"}, head.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) CStr(v).Trim))
            Dim lines = Rows("select BILLID, INVID, AMOUNT from DETAIL_PASTE order by INVID")
            Assert.Equal({"RC-00001 IN000101 10700", "RC-00001 IN000102 5000"}, lines.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & CDbl(r(2))))
            Assert.Equal(2, CInt(Rows("select RECEIPTID1_NEXT from PJBILLFORMAT", True).Rows(0)(0)))

            Dim offered = ""
            seen = OnReceipt(Sub() list.BtNew.PerformClick(),
                             Sub(rb)
                                 rb.txtbill.Text = arid
                                 Raise(rb.txtbill, "OnValidated", EventArgs.Empty)
                                 offered = Invoices(rb)
                                 rb.btnSave.PerformClick()
                             End Sub)
            Assert.Equal("IN000103,CN000101", offered)
            Assert.Contains("คุณยังไม่ได้เลือกรายการที่จะทำค่ะ", seen)
            Assert.Equal(1, Rows("select * from HEAD_PASTE").Rows.Count)
            Assert.Equal(2, CInt(Rows("select RECEIPTID1_NEXT from PJBILLFORMAT", True).Rows(0)(0)))
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>With RECEIPTCUSTOMER on, the receipt is made by customer: the customer's posted bills' invoices.</summary>
    <Fact>
    Public Sub ReceiptByCustomerWhenReceiptCustomerIsOn()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Module1.ReceiptCustomer = True
            Dim list = ReceiptList(main)
            Dim shown = ""
            OnReceipt(Sub() list.BtNew.PerformClick(),
                      Sub(rb)
                          rb.btnfind1.PerformClick()
                          shown = rb.Label2.Text & " " & rb.txtbill.Text & " " & CStr(rb.datag5.Rows(0).Cells(0).Value) & " " & Invoices(rb)
                          Tick(rb, "IN000103")
                          rb.btnSave.PerformClick()
                      End Sub,
                      Sub(f)
                          If TypeOf f Is FrmCusSearch Then
                              Dim s = DirectCast(f, FrmCusSearch)
                              For Each r As DataGridViewRow In s.datag2.Rows
                                  r.Selected = CStr(r.Cells(0).Value).Trim = "BK0001"
                              Next
                              s.btnselect.PerformClick()
                          Else
                              Answer(f, "No")
                          End If
                      End Sub)
            Assert.Equal("รหัสลูกค้า BK0001 " & arid & " IN000101,IN000102,IN000103,CN000101", shown)
            Assert.Equal({"RC-00001", "BK0001", "1"}, Rows("select BILLID, ARID, TTYPE from HEAD_PASTE").Rows(0).ItemArray.Select(Function(v) CStr(v).Trim))
            Assert.Equal({"IN000103", arid}, Rows("select INVID, CUSTID from DETAIL_PASTE").Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) CStr(v).Trim))
        Finally
            Module1.ReceiptCustomer = False
            main.Dispose()
        End Try
    End Sub

    ''' <summary>Print on a receipt not yet saved saves it, then previews ARReceipt.rpt for its number and date.</summary>
    <Fact>
    Public Sub PrintSavesTheReceiptAndPreviewsIt()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim list = ReceiptList(main)
            Dim preview As String = Nothing
            OnReceipt(Sub() list.BtNew.PerformClick(),
                      Sub(rb)
                          rb.txtbill.Text = arid
                          Raise(rb.txtbill, "OnValidated", EventArgs.Empty)
                          Tick(rb, "IN000102")
                          rb.print.PerformClick()
                      End Sub,
                      Sub(f)
                          preview = ViewerText(f)
                          f.Close()
                      End Sub)
            Assert.Equal("RC-00001", CStr(Rows("select BILLID from HEAD_PASTE").Rows(0)(0)).Trim)
            Assert.NotNull(preview)
            Assert.Contains("Report: ARReceipt.rpt", preview)
            Assert.Contains("BOOK = RC-00001" & vbLf, preview)
            Assert.Contains("BOOK2 = " & vbLf, preview)
            Assert.Contains("DATE = " & Format(Now, "yyyyMMdd"), preview)
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The list shows each receipt with its paste bill, date, amount, count and Open; typing a
    ''' number selects its row; Show Post is kept for the company and comes back on reopening.
    ''' </summary>
    <Fact>
    Public Sub ListShowsReceiptsFindsANumberAndRemembersShowPost()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim list = ReceiptList(main)
            NewReceipt(list, arid, "IN000101")
            NewReceipt(list, arid, "IN000102", "IN000103")
            Dim shown = list.GV_show.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", Enumerable.Range(1, 9).Where(Function(i) i <> 3 AndAlso i <> 4).Select(Function(i) CStr(r.Cells(i).Value))))
            Dim today = Format(Now, "dd/MM/yyyy")
            Assert.Equal({"RC-00001|" & arid & "|" & today & "|10,700.00|Open|RECEIPT|1", "RC-00002|" & arid & "|" & today & "|7,500.00|Open|RECEIPT|2"}, shown)
            list.txtpaste.Text = "RC-00002"
            Raise(list.txtpaste, "OnValidated", EventArgs.Empty)
            Assert.Equal(1, list.GV_show.CurrentCell.RowIndex)

            Assert.False(list.Ch_post.Checked)
            list.Ch_post.Checked = True
            Raise(list.Ch_post, "OnValidated", EventArgs.Empty)
            Assert.Equal("1", CStr(Rows("select ReceivePOST from PJBILLFORMAT", True).Rows(0)(0)).Trim)
            list.Close()
            Assert.True(ReceiptList(main).Ch_post.Checked)
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>Post on the list posts the selected receipt: it leaves the list until Show Post, then shows Post and cannot be posted again.</summary>
    <Fact>
    Public Sub PostFromTheListPostsTheReceipt()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim list = ReceiptList(main)
            NewReceipt(list, arid, "IN000101")
            Dim seen = Modal(Sub() Post(list, "RC-00001"))
            Assert.Equal({"ยืนยันการ Post ใบเสร็จรับเงินเลขที่ RC-00001"}, seen)
            Assert.Equal("1", CStr(Rows("select VPOST from HEAD_PASTE where BILLID='RC-00001'").Rows(0)(0)).Trim)
            Assert.Equal(0, list.GV_show.Rows.Count)
            list.Ch_post.Checked = True
            Raise(list.Ch_post, "OnValidated", EventArgs.Empty)
            Assert.Equal("Post", CStr(list.GV_show.Rows(0).Cells(7).Value))
            Assert.False(list.btnSave.Enabled)
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Open on the list shows the receipt with its invoices ticked; double-clicking a line's Yes
    ''' removes it from the receipt; Delete removes the receipt.
    ''' </summary>
    <Fact>
    Public Sub OpenFromTheListRemovesALineAndDeletesTheReceipt()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim list = ReceiptList(main)
            NewReceipt(list, arid, "IN000101", "IN000102")
            Dim shown = "", afterRemove = ""
            Dim seen = OnReceipt(Sub() list.BtOpen.PerformClick(),
                                 Sub(rb)
                                     shown = rb.txtpaste.Text & " " & rb.txtbill.Text & " " & String.Join(",", rb.datag5.Rows.Cast(Of DataGridViewRow).Where(Function(r) CBool(r.Cells(8).Value)).Select(Function(r) CStr(r.Cells(1).Value)))
                                     Dim row = rb.datag5.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "IN000102").Index
                                     Raise(rb.datag5, "OnCellDoubleClick", New DataGridViewCellEventArgs(7, row))
                                     afterRemove = String.Join(",", Rows("select INVID from DETAIL_PASTE").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim))
                                     rb.btndelete.PerformClick()
                                 End Sub)
            Assert.Equal("RC-00001 " & arid & " IN000101,IN000102", shown)
            Assert.Equal("IN000101", afterRemove)
            Assert.Contains(seen, Function(s) s.StartsWith("เลขที่ใบเสร็จรับเงิน RC-00001 ใบนี้ต้องการลบออกหรือไม่"))
            Assert.Equal(0, Rows("select * from HEAD_PASTE").Rows.Count)
            Assert.Equal(0, Rows("select * from DETAIL_PASTE").Rows.Count)
            Assert.Equal(0, list.GV_show.Rows.Count)
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>A posted receipt, found with the receipt search or opened from the list, is read-only (no Save, no Delete, no ticking).</summary>
    <Fact>
    Public Sub ReceiveSearchOpensAPostedReceiptReadOnly()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim list = ReceiptList(main)
            NewReceipt(list, arid, "IN000101")
            Modal(Sub() Post(list, "RC-00001"))
            Dim shown = ""
            OnReceipt(Sub() list.BtNew.PerformClick(),
                      Sub(rb)
                          rb.btnfind2.PerformClick()
                          shown = rb.txtpaste.Text & " " & rb.txtbill.Text & " " & rb.btnSave.Enabled & " " & rb.btndelete.Enabled & " " & rb.datag5.Columns(8).ReadOnly
                      End Sub,
                      Sub(f)
                          Dim s = DirectCast(f, FrmReceiveSearch)
                          s.datag6.Rows(0).Selected = True
                          s.btnselect11.PerformClick()
                      End Sub)
            Assert.Equal("RC-00001 " & arid & " False False True", shown)
            list.Ch_post.Checked = True
            Raise(list.Ch_post, "OnValidated", EventArgs.Empty)
            OnReceipt(Sub() list.BtOpen.PerformClick(),
                      Sub(rb) shown = rb.txtpaste.Text & " " & rb.btnSave.Enabled & " " & rb.btndelete.Enabled & " " & rb.datag5.Columns(8).ReadOnly)
            Assert.Equal("RC-00001 False False True", shown)
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reverse Receive Bill: a posted receipt typed in, one line ticked and saved: the line is
    ''' logged in TEMP_RECEIVE_REVERSE and leaves the receipt, and the receipt is open again.
    ''' </summary>
    <Fact>
    Public Sub ReverseReceiveLogsTheLineAndUnpostsTheReceipt()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim rv = ReverseOfPostedReceipt(main, arid)
            Assert.Equal(arid, rv.CbmCus.Text)
            Assert.Equal(2, rv.Datag5.Rows.Count)
            rv.Datag5.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("INVID").Value) = "IN000102").Cells(7).Value = True
            Dim seen = Modal(Sub() rv.btnsave1.PerformClick())
            Assert.Equal({"ต้องการยกเลิกรายการวางบิลนี้หรือไม่"}, seen)
            Dim logged = Rows("select * from TEMP_RECEIVE_REVERSE").Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) CStr(v).Trim)
            Assert.Equal({"RC-00001", arid, "IN000102", "", "20261020", "20261119", "5000.00", arid, "0"}, logged)
            Assert.Equal("IN000101", CStr(Rows("select INVID from DETAIL_PASTE").Rows.Cast(Of DataRow).Single()(0)).Trim)
            Assert.Equal("0", CStr(Rows("select VPOST from HEAD_PASTE").Rows(0)(0)).Trim)
            Assert.Equal(1, rv.Datag5.Rows.Count)
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A receipt whose head has no paste bill number (an empty PasteBill cell) is posted by its
    ''' receipt number; a delete that the database refuses is reported and the receipt stays.
    ''' </summary>
    <Fact>
    Public Sub ListPostsAReceiptWithoutAPasteBillAndReportsAFailedDelete()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim list = ReceiptList(main)
            NewReceipt(list, arid, "IN000101")
            NewReceipt(list, arid, "IN000102")
            list.GV_show.CurrentCell = list.GV_show.Rows(1).Cells(1)
            Dim seen = WhileBusy(Sub() list.btndelete.PerformClick())
            Assert.Equal(2, seen.Count)
            Assert.Contains("locked", seen(1))
            Assert.Equal(2, Rows("select * from HEAD_PASTE").Rows.Count)

            Exec("update HEAD_PASTE set ARID='' where BILLID='RC-00001'")
            list.BtRefresh.PerformClick()
            seen = Modal(Sub() Post(list, "RC-00001"))
            Assert.Equal({"ยืนยันการ Post ใบเสร็จรับเงินเลขที่ RC-00001"}, seen)
            Assert.Equal({"RC-00001 1", "RC-00002 0"}, Rows("select BILLID, VPOST from HEAD_PASTE order by BILLID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim & " " & CStr(r(1)).Trim))
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A receipt kept under its tax number, opened from the list: cancelling the bill search and
    ''' the receipt search leaves it a tax receipt, so Print saves and previews it by its tax number.
    ''' </summary>
    <Fact>
    Public Sub CancelledReceiptSearchKeepsATaxReceiptByItsTaxNumber()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim list = ReceiptList(main)
            NewReceipt(list, arid, "IN000101")
            Exec("update HEAD_PASTE set TAXID=BILLID, BILLID=''")
            Exec("update DETAIL_PASTE set TAXID=BILLID, BILLID=''")
            list.BtRefresh.PerformClick()
            Assert.Equal("TAX", CStr(list.GV_show.Rows(0).Cells(8).Value))
            Dim preview As String = Nothing
            OnReceipt(Sub() list.BtOpen.PerformClick(),
                      Sub(rb)
                          rb.btnfind1.PerformClick()
                          rb.btnfind2.PerformClick()
                          rb.print.PerformClick()
                      End Sub,
                      Sub(f)
                          If TypeOf f Is FrmBillSearch Then
                              DirectCast(f, FrmBillSearch).btnclose1.PerformClick()
                          ElseIf TypeOf f Is FrmReceiveSearch Then
                              DirectCast(f, FrmReceiveSearch).btnclose11.PerformClick()
                          Else
                              preview = ViewerText(f)
                              f.Close()
                          End If
                      End Sub)
            Assert.NotNull(preview)
            Assert.Contains("BOOK = " & vbLf, preview)
            Assert.Contains("BOOK2 = RC-00001" & vbLf, preview)
            Assert.Equal({"", "RC-00001"}, Rows("select BILLID, TAXID from HEAD_PASTE").Rows(0).ItemArray.Select(Function(v) CStr(v).Trim))
            Assert.Equal({"", "RC-00001"}, Rows("select BILLID, TAXID from DETAIL_PASTE").Rows(0).ItemArray.Select(Function(v) CStr(v).Trim))
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' An invoice that leaves the paste bill (reversed at another station) while the receipt is
    ''' open is not saved; the invoices ticked after it still are.
    ''' </summary>
    <Fact>
    Public Sub SaveKeepsTheLinesAfterOneThatLeftThePasteBill()
        Dim main = OpenMain()
        Try
            Dim arid = PostedPaste(main, "BK0001")
            Dim list = ReceiptList(main)
            OnReceipt(Sub() list.BtNew.PerformClick(),
                      Sub(rb)
                          rb.txtbill.Text = arid
                          Raise(rb.txtbill, "OnValidated", EventArgs.Empty)
                          Tick(rb, "IN000101", "IN000102")
                          Exec("delete from TEMP_DETAIL_AR where INVID='IN000101'")
                          rb.btnSave.PerformClick()
                      End Sub,
                      Sub(f) Answer(f, "No"))
            Assert.Equal({"RC-00001 IN000102"}, Rows("select BILLID, INVID from DETAIL_PASTE").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim & " " & CStr(r(1)).Trim))
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reverse Receive shows and logs a line's purchase order; a line that the database refuses
    ''' is reported and stays on the receipt.
    ''' </summary>
    <Fact>
    Public Sub ReverseReceiveLogsThePurchaseOrderAndReportsARefusedLine()
        Dim main = OpenMain()
        Try
            Dim rv = ReverseOfPostedReceipt(main, PostedPaste(main, "BK0001"))
            Dim line = Function(inv As String) rv.Datag5.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("INVID").Value).Trim = inv)
            Assert.Equal("PO-2026-015", CStr(line("IN000101").Cells("POID").Value))
            line("IN000101").Cells(7).Value = True
            Modal(Sub() rv.btnsave1.PerformClick())
            Assert.Equal({"IN000101", "PO-2026-015"}, Rows("select INVID, POID from TEMP_RECEIVE_REVERSE").Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) CStr(v).Trim))

            line("IN000102").Cells(7).Value = True
            Dim seen = WhileBusy(Sub() rv.btnsave1.PerformClick())
            Assert.Equal(2, seen.Count)
            Assert.Contains("locked", seen(1))
            Assert.Equal(1, Rows("select * from TEMP_RECEIVE_REVERSE").Rows.Count)
            Assert.Equal("IN000102", CStr(Rows("select INVID from DETAIL_PASTE").Rows.Cast(Of DataRow).Single()(0)).Trim)
        Finally
            main.Dispose()
        End Try
    End Sub
End Class
