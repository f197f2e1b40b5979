Imports System.IO
Imports System.Reflection
Imports ProjectBill

''' <summary>
''' The paste bill jobs: the list of billing notes, a new bill, print and export, opening an existing
''' bill, posting, the cheque date and the reverse.
''' </summary>
Public Class PasteBillTests
    ''' <summary>Paste > Paste Bill: the list of billing notes.</summary>
    Private Function PasteList(main As FrmMain) As FrmBatchPaste
        main.PasteBillToolStripMenuItem.PerformClick()
        Return main.MdiChildren.OfType(Of FrmBatchPaste).Last
    End Function

    ''' <summary>A double-click on a grid's cell, as the grid raises it.</summary>
    Private Sub DoubleClick(g As DataGridView, row As Integer, col As Integer)
        g.CurrentCell = g.Rows(row).Cells(col)
        Raise(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(col, row))
    End Sub

    ''' <summary>On a bill: picks cust through the customer search, lists its October invoices, ticks those named.</summary>
    Private Sub ListAndTick(p As FrmPasteBill, cust As String, ParamArray invoices As String())
        p.datefrom.Value = #10/1/2026# : p.dateto.Value = #10/31/2026#
        Modal(Sub() p.btnfind.PerformClick(),
              Sub(f)
                  Dim s = DirectCast(f, FrmCusSearch)
                  s.TxtSearch.Text = cust
                  s.btnselect.PerformClick()
              End Sub)
        For Each r As DataGridViewRow In p.Ck1.Rows
            If invoices.Contains(CStr(r.Cells(1).Value).Trim) Then r.Cells(7).Value = True
        Next
    End Sub

    ''' <summary>New on the list: a bill of cust's named invoices, saved without printing. Returns its number.</summary>
    Private Function NewBill(list As FrmBatchPaste, cust As String, ParamArray invoices As String()) As String
        Dim bill As String = Nothing
        Modal(Sub() list.BtNew.PerformClick(),
              Sub(f)
                  If TypeOf f Is FrmPasteBill Then
                      Dim p = DirectCast(f, FrmPasteBill)
                      ListAndTick(p, cust, invoices)
                      p.btnsave1.PerformClick()
                      bill = p.txtbillid.Text
                      p.Close()
                  ElseIf MessageOf(f).Contains("ต้องการออกรายงาน") Then
                      Answer(f, "No")
                  End If
              End Sub)
        Return bill
    End Function

    ''' <summary>The list row of a bill, made current as a click does.</summary>
    Private Function Pick(list As FrmBatchPaste, bill As String) As Integer
        Dim i = list.GV_show.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = bill).Index
        list.GV_show.CurrentCell = list.GV_show.Rows(i).Cells(1)
        Return i
    End Function

    ''' <summary>A bill picked in the bill search that find opens.</summary>
    ''' <summary>Open on the list for bill: work runs on the bill's window, which is then closed.</summary>
    Private Sub OpenBill(list As FrmBatchPaste, bill As String, work As Action(Of FrmPasteBill))
        Pick(list, bill)
        Modal(Sub() list.BtOpen.PerformClick(),
              Sub(f)
                  If TypeOf f Is FrmPasteBill Then
                      work(DirectCast(f, FrmPasteBill))
                      f.Close()
                  End If
              End Sub)
    End Sub

    Private Sub SearchBill(find As Button, bill As String)
        Modal(Sub() find.PerformClick(),
              Sub(f)
                  Dim s = DirectCast(f, FrmBillSearch)
                  s.TxtSearch1.Text = bill
                  s.btnselect1.PerformClick()
              End Sub)
    End Sub

    ''' <summary>
    ''' The list shows each bill with customer, date, amount, invoice count and Open/Post; posted
    ''' bills show only with Show Post, and that choice is kept for the company.
    ''' </summary>
    <Fact>
    Public Sub ListShowsTheBillsAndRemembersShowPost()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        Dim one = NewBill(list, "BK0001", "IN000101", "IN000102")
        Dim two = NewBill(list, "BK0002", "IN000201")
        Pick(list, one)
        Modal(Sub() list.btnSave.PerformClick())
        Assert.Equal({two}, list.GV_show.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        list.Ch_post.Checked = True
        Raise(list.Ch_post, "OnValidated", EventArgs.Empty)
        Dim shown = list.GV_show.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList
        Dim today = Date.Today.ToString("dd/MM/yyyy")
        Assert.Equal({"PASTE-00001|BK0001|Siam Trading Co., Ltd.", "PASTE-00002|BK0002|Riverside Foods Co., Ltd."}, shown.Select(Function(s) s.Substring(0, s.IndexOf(vbCr))))
        Assert.EndsWith("|" & today & "|15,700.00|Post|2", shown(0))
        Assert.EndsWith("|" & today & "|3,200.00|Open|1", shown(1))
        list.Close()
        Assert.True(PasteList(main).Ch_post.Checked)
        Assert.Equal("1", Rows("select PASTEPOST from PJBILLFORMAT where ID=" & Module1.ComID, True).Rows(0)(0).ToString)
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Delete on the list removes the chosen bill; when the database refuses the delete, the user
    ''' is told and the bill stays.
    ''' </summary>
    <Fact>
    Public Sub DeleteOnTheListRemovesTheBillOrTellsWhyNot()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        Dim bill = NewBill(list, "BK0001", "IN000101")
        Pick(list, bill)
        Dim seen = WhileBusy(Sub() list.btndel.PerformClick())
        Assert.Equal(2, seen.Count)
        Assert.Contains("locked", seen(1))
        Assert.Equal(1, Rows("select * from TEMP_HEAD_AR").Rows.Count)
        Pick(list, bill)
        Assert.Equal({"เลขที่ใบวางบิล " & bill & "  ต้องการลบข้อมูลนี้ออกหรือไม่"}, Modal(Sub() list.btndel.PerformClick()))
        Assert.Equal(0, Rows("select * from TEMP_HEAD_AR").Rows.Count)
        Assert.Equal(0, Rows("select * from TEMP_DETAIL_AR").Rows.Count)
        Assert.Equal(0, list.GV_show.Rows.Count)
        main.Dispose()
    End Sub

    ''' <summary>
    ''' A new bill: the customer's invoices between two dates (or all), some ticked, an apply amount
    ''' cut (never above the amount due), saved under the next number; the counter moves on; a save
    ''' with nothing ticked is refused.
    ''' </summary>
    <Fact>
    Public Sub NewBillIsSavedUnderTheNextNumber()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        Dim listed As New List(Of String), all As New List(Of String), typed As New List(Of String)
        Dim seen = Modal(Sub() list.BtNew.PerformClick(),
                         Sub(f)
                             If TypeOf f Is FrmPasteBill Then
                                 Dim p = DirectCast(f, FrmPasteBill)
                                 ListAndTick(p, "BK0001")
                                 listed.AddRange(p.Ck1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value).Trim))
                                 p.Ch_showAll.Checked = True
                                 all.AddRange(p.Ck1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value).Trim))
                                 p.Ch_showAll.Checked = False
                                 p.btnsave1.PerformClick()
                                 p.Ck1.Rows(0).Cells(7).Value = True
                                 p.Ck1.Rows(1).Cells(7).Value = True
                                 p.Ck1.CurrentCell = p.Ck1.Rows(0).Cells("ApplyAmount")
                                 p.Ck1.BeginEdit(True)
                                 p.Ck1.EditingControl.Text = "20000"
                                 typed.Add(p.Ck1.EditingControl.Text)
                                 p.Ck1.EditingControl.Text = "8000"
                                 p.Ck1.EndEdit()
                                 p.btnsave1.PerformClick()
                                 p.Close()
                             ElseIf MessageOf(f).Contains("ต้องการออกรายงาน") Then
                                 Answer(f, "No")
                             End If
                         End Sub)
        Assert.Equal({"IN000101", "IN000102"}, listed)
        Assert.Equal({"IN000101", "IN000102", "IN000103", "CN000101"}, all)
        Assert.Equal("10700.00", typed(0))
        Assert.Contains("คุณยังไม่ได้เลือกรายการที่จะทำค่ะ", seen)
        Dim head = Rows("select ARID, DATEOPEN, ADDNAME, TERM from TEMP_HEAD_AR").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray))
        Assert.Equal({"PASTE-00001|" & Date.Today.ToString("yyyyMMdd") & "|BK0001|Net 30 days"}, head)
        Dim lines = Rows("select ARID, INVID, AMOUNT, AMOUNTDUE, PORTION from TEMP_DETAIL_AR order by INVID").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray))
        Assert.Equal({"PASTE-00001|IN000101|8000.00|10700.00|1", "PASTE-00001|IN000102|5000.00|5000.00|0"}, lines)
        Assert.Equal("2700.00", Rows("select AMOUNTDUE from TEMP_DETAIL_AR_PORTION where INVID='IN000101'").Rows(0)(0).ToString)
        Assert.Equal("2", Rows("select PASTE_NEXT from PJBILLFORMAT where ID=" & Module1.ComID, True).Rows(0)(0).ToString)
        Assert.Equal("PASTE-00002", NewBill(list, "BK0002", "IN000201"))
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Print on a new bill saves it and previews statement.rpt for that number and date; with the
    ''' company's export switched on it also writes the ticked invoices to a file under its path.
    ''' </summary>
    <Fact>
    Public Sub PrintSavesPreviewsAndExportsTheTickedInvoices()
        Dim main = OpenMain()
        Dim folder = Path.Combine(Path.GetTempPath(), "pbexport" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        main.SetDatabaseToolStripMenuItem.PerformClick()
        Dim db = main.MdiChildren.OfType(Of FrmDBconfig).Single
        db.chkExport.Checked = True : db.txtExportPath.Text = folder & "/"
        db.btnSave.PerformClick()
        Modal(Sub() main.OpenCompanyToolStripMenuItem.PerformClick(),
              Sub(f)
                  Dim login = DirectCast(f, FrmLogin)
                  login.cbmbo1.SelectedIndex = 1
                  login.login1.PerformClick()
              End Sub)
        Dim list = PasteList(main)
        Dim preview As String = Nothing
        Dim seen = Modal(Sub() list.BtNew.PerformClick(),
                         Sub(f)
                             If TypeOf f Is FrmPasteBill Then
                                 Dim p = DirectCast(f, FrmPasteBill)
                                 ListAndTick(p, "BK0001", "IN000101", "IN000102")
                                 p.btnprint.PerformClick()
                                 p.Close()
                             ElseIf ViewerText(f) IsNot Nothing Then
                                 preview = ViewerText(f)
                                 f.Close()
                             End If
                         End Sub)
        Assert.Contains("statement.rpt", preview)
        Assert.Contains("BOOK = PASTE-00001", preview)
        Assert.Contains("DATE = " & Date.Today.ToString("yyyyMMdd"), preview)
        Assert.Equal(2, Rows("select * from TEMP_DETAIL_AR where ARID='PASTE-00001'").Rows.Count)
        Assert.True(seen.Any(Function(s) s.StartsWith("Export Completed.")))
        Dim sheet = File.ReadAllLines(Directory.GetFiles(folder).Single)
        Assert.Equal(3, sheet.Length)
        Assert.StartsWith("1" & vbTab & "BK0001" & vbTab & "IN000101", sheet(1))
        Assert.StartsWith("2" & vbTab & "BK0001" & vbTab & "IN000102", sheet(2))
        main.Dispose()
    End Sub

    ''' <summary>The company exports to folder (made or not), and the company is opened again.</summary>
    Private Sub ExportTo(main As FrmMain, folder As String)
        main.SetDatabaseToolStripMenuItem.PerformClick()
        Dim db = main.MdiChildren.OfType(Of FrmDBconfig).Single
        db.chkExport.Checked = True : db.txtExportPath.Text = folder & "/"
        db.btnSave.PerformClick()
        Modal(Sub() main.OpenCompanyToolStripMenuItem.PerformClick(),
              Sub(f)
                  Dim login = DirectCast(f, FrmLogin)
                  login.cbmbo1.SelectedIndex = 1
                  login.login1.PerformClick()
              End Sub)
    End Sub

    ''' <summary>Print on a new bill of IN000101, with the export switched on; returns the preview's text.</summary>
    Private Function PrintNew(main As FrmMain, seen As List(Of String)) As String
        Dim preview As String = Nothing
        seen.AddRange(Modal(Sub() PasteList(main).BtNew.PerformClick(),
                            Sub(f)
                                If TypeOf f Is FrmPasteBill Then
                                    Dim p = DirectCast(f, FrmPasteBill)
                                    ListAndTick(p, "BK0001", "IN000101")
                                    p.btnprint.PerformClick()
                                    p.Close()
                                ElseIf ViewerText(f) IsNot Nothing Then
                                    preview = ViewerText(f)
                                    f.Close()
                                End If
                            End Sub))
        Return preview
    End Function

    ''' <summary>
    ''' An export that fails (the company's export folder is missing) is told, its progress window
    ''' closes and the bill is still previewed.
    ''' </summary>
    <Fact>
    Public Sub PrintStillPreviewsWhenTheExportFails()
        Dim main = OpenMain()
        ExportTo(main, Path.Combine(Path.GetTempPath(), "pbexport" & Guid.NewGuid().ToString("N")))
        Dim seen As New List(Of String)
        Dim preview = PrintNew(main, seen)
        Assert.Contains(seen, Function(s) s.EndsWith("Export data"))
        Assert.Contains("BOOK = PASTE-00001", preview)
        Assert.Empty(Application.OpenForms.OfType(Of VerifyData))
        main.Dispose()
    End Sub

    ''' <summary>
    ''' The export's date column shows the invoice date as its dd/mm/yyyy format does: 5 October
    ''' 2026 reads 05/10/2026, not as 10 May.
    ''' </summary>
    <Fact>
    Public Sub ExportWritesTheInvoiceDateAsADate()
        Dim main = OpenMain()
        Dim folder = Path.Combine(Path.GetTempPath(), "pbexport" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ExportTo(main, folder)
        PrintNew(main, New List(Of String))
        Dim row = File.ReadAllLines(Directory.GetFiles(folder).Single)(1).Split(CChar(vbTab))
        Assert.Equal("IN000101", row(2))
        Assert.Equal("05/10/2026", row(4))
        main.Dispose()
    End Sub

    ''' <summary>The invoices a bill's grid shows, with the tick.</summary>
    Private Function Lines(p As FrmPasteBill) As String()
        Return p.Ck1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value).Trim & "|" & r.Cells(7).Value.ToString).ToArray
    End Function

    ''' <summary>
    ''' An existing bill opens from the list (button and double-click), by its number and through
    ''' the bill search; it is changed and saved again, loses an invoice line and is deleted.
    ''' </summary>
    <Fact>
    Public Sub ExistingBillOpensChangesLosesALineAndIsDeleted()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        Dim bill = NewBill(list, "BK0001", "IN000101")
        Dim opened As New List(Of String())
        Dim seen = Modal(Sub()
                             list.BtOpen.PerformClick()
                             DoubleClick(list.GV_show, Pick(list, bill), 1)
                         End Sub,
                         Sub(f)
                             If TypeOf f Is FrmPasteBill Then
                                 Dim p = DirectCast(f, FrmPasteBill)
                                 opened.Add(Lines(p))
                                 If opened.Count = 1 Then
                                     p.datefrom.Value = #10/1/2026# : p.dateto.Value = #10/31/2026#
                                     p.btngo.PerformClick()
                                     opened.Add(Lines(p))
                                     p.Ck1.Rows(1).Cells(7).Value = True
                                     p.btnsave1.PerformClick()
                                     opened.Add(Lines(p))
                                 Else
                                     DoubleClick(p.Ck1, 0, 6)
                                 End If
                                 p.Close()
                             ElseIf MessageOf(f).Contains("ต้องการออกรายงาน") Then
                                 Answer(f, "No")
                             End If
                         End Sub)
        Assert.Equal({"IN000101|True"}, opened(0))
        Assert.Equal({"IN000101|True", "IN000102|False"}, opened(1))
        Assert.Equal({"IN000101|True", "IN000102|True"}, opened(2))
        Assert.Equal({"IN000101|True", "IN000102|True"}, opened(3))
        Assert.Contains("เลขที่ใบวางบิล PASTE-00001  ซ้ำ ต้องการ Update Data หรือไม่", seen)
        Assert.Equal({"IN000102"}, Rows("select INVID from TEMP_DETAIL_AR").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim))
        Dim preview As String = Nothing
        Modal(Sub() list.BtNew.PerformClick(),
              Sub(f)
                  If TypeOf f Is FrmPasteBill Then
                      Dim p = DirectCast(f, FrmPasteBill)
                      p.txtbillid.Text = bill
                      Raise(p.txtbillid, "OnValidated", EventArgs.Empty)
                      opened.Add(Lines(p))
                      p.btnprint.PerformClick()
                      p.BtNew.PerformClick()
                      p.btnf.PerformClick()
                      opened.Add(Lines(p))
                      p.btndel.PerformClick()
                      p.Close()
                  ElseIf TypeOf f Is FrmBillSearch Then
                      Dim s = DirectCast(f, FrmBillSearch)
                      s.TxtSearch1.Text = bill
                      s.btnselect1.PerformClick()
                  ElseIf ViewerText(f) IsNot Nothing Then
                      preview = ViewerText(f)
                      f.Close()
                  End If
              End Sub)
        Assert.Equal({"IN000102|True"}, opened(4))
        Assert.Contains("BOOK = PASTE-00001", preview)
        Assert.Equal({"IN000102|True"}, opened(5))
        Assert.Equal(0, Rows("select * from TEMP_HEAD_AR").Rows.Count)
        Assert.Equal(0, Rows("select * from TEMP_DETAIL_AR").Rows.Count)
        main.Dispose()
    End Sub

    ''' <summary>
    ''' PASTE-00001 takes 8,000 of IN000101 and 3,000 of IN000102 (BK0001); PASTE-00002 then takes
    ''' the rest of IN000101.
    ''' </summary>
    Private Sub PartPaidBills(list As FrmBatchPaste)
        Modal(Sub() list.BtNew.PerformClick(),
              Sub(f)
                  If TypeOf f Is FrmPasteBill Then
                      Dim p = DirectCast(f, FrmPasteBill)
                      ListAndTick(p, "BK0001", "IN000101", "IN000102")
                      For Each a In {"8000", "3000"}
                          p.Ck1.CurrentCell = p.Ck1.Rows(If(a = "8000", 0, 1)).Cells("ApplyAmount")
                          p.Ck1.BeginEdit(True)
                          p.Ck1.EditingControl.Text = a
                          p.Ck1.EndEdit()
                      Next
                      p.btnsave1.PerformClick()
                      p.Close()
                  ElseIf MessageOf(f).Contains("ต้องการออกรายงาน") Then
                      Answer(f, "No")
                  End If
              End Sub)
        Assert.Equal("PASTE-00002", NewBill(list, "BK0001", "IN000101"))
    End Sub

    ''' <summary>
    ''' A bill of two part-paid invoices is deleted (from the opened bill, or with Delete on the
    ''' list) after another bill took the rest of one of them: each invoice's amount goes back to
    ''' its open portion.
    ''' </summary>
    <Theory, InlineData(False), InlineData(True)>
    Public Sub DeletedBillGivesBackEveryPartPaidInvoice(fromList As Boolean)
        Dim main = OpenMain()
        Dim list = PasteList(main)
        PartPaidBills(list)
        If fromList Then
            Pick(list, "PASTE-00001")
            Modal(Sub() list.btndel.PerformClick())
        Else
            OpenBill(list, "PASTE-00001", Sub(p) p.btndel.PerformClick())
        End If
        Assert.Equal({"PASTE-00002"}, Rows("select ARID from TEMP_HEAD_AR").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim))
        Dim portions = Rows("select INVID, AMOUNT, AMOUNTDUE from TEMP_DETAIL_AR_PORTION order by INVID").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray))
        Assert.Equal({"IN000101|8000.00|8000.00", "IN000102|5000.00|5000.00"}, portions)
        main.Dispose()
    End Sub

    ''' <summary>An invoice taken off one bill (a double-click on its Yes) stays on the other bill that holds part of it.</summary>
    <Fact>
    Public Sub LineTakenOffABillStaysOnTheOtherBill()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        PartPaidBills(list)
        OpenBill(list, "PASTE-00002", Sub(p) DoubleClick(p.Ck1, 0, 6))
        Dim lines = Rows("select ARID, INVID from TEMP_DETAIL_AR order by ARID, INVID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim & "|" & CStr(r(1)).Trim)
        Assert.Equal({"PASTE-00001|IN000101", "PASTE-00001|IN000102"}, lines)
        main.Dispose()
    End Sub

    ''' <summary>Whether a grid's check box is drawn ticked: dark pixels in the middle of its box.</summary>
    Private Function DrawnTicked(g As DataGridView, row As Integer, col As Integer) As Boolean
        Using bmp As New Drawing.Bitmap(g.Width, g.Height)
            g.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, g.Width, g.Height))
            Dim r = g.GetCellDisplayRectangle(col, row, False)
            Dim near = Enumerable.Range(-3, 7)
            Return near.Any(Function(dx) near.Any(Function(dy) bmp.GetPixel(r.X + r.Width \ 2 + dx, r.Y + r.Height \ 2 + dy).GetBrightness() < 0.5))
        End Using
    End Function

    ''' <summary>
    ''' A saved bill opened from the list shows each of its lines ticked; a click on a tick unticks
    ''' the line and clears its colour.
    ''' </summary>
    <Fact>
    Public Sub SavedBillOpensWithItsLinesTickedAndAClickUnticksOne()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        Dim ticked As New List(Of Boolean)
        Dim after As Object = Nothing, colour As Drawing.Color
        OpenBill(list, NewBill(list, "BK0001", "IN000101", "IN000102"),
                 Sub(p)
                     ticked.Add(DrawnTicked(p.Ck1, 0, 7)) : ticked.Add(DrawnTicked(p.Ck1, 1, 7))
                     p.Ck1.CurrentCell = p.Ck1.Rows(0).Cells(7)
                     Raise(p.Ck1, "OnCellContentClick", New DataGridViewCellEventArgs(7, 0))
                     ticked.Add(DrawnTicked(p.Ck1, 0, 7))
                     after = p.Ck1.Rows(0).Cells(7).Value
                     colour = p.Ck1.Rows(0).DefaultCellStyle.BackColor
                 End Sub)
        Assert.Equal({True, True, False}, ticked)
        Assert.Equal(False, after)
        Assert.Equal(Drawing.Color.White, colour)
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Post on the list posts the chosen bill and refuses one without invoices; a posted bill
    ''' then opens read-only.
    ''' </summary>
    <Fact>
    Public Sub PostRefusesABillWithoutInvoicesAndLocksAPostedBill()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        Dim full = NewBill(list, "BK0001", "IN000101")
        Dim empty = NewBill(list, "BK0002", "IN000201")
        OpenBill(list, empty, Sub(p) p.Button1.PerformClick())
        Pick(list, empty)
        Assert.Equal({"ไม่มี Invoice ในใบวางบิลนี้"}, Modal(Sub() list.btnSave.PerformClick()))
        Pick(list, full)
        Assert.Equal({"ยืนยันการ Post ใบวางบิลเลขที่ " & full}, Modal(Sub() list.btnSave.PerformClick()))
        Dim posted = Rows("select ARID, isnull(VPOST,0) from TEMP_HEAD_AR order by ARID").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray))
        Assert.Equal({full & "|1", empty & "|0"}, posted)
        list.Ch_post.Checked = True
        Raise(list.Ch_post, "OnValidated", EventArgs.Empty)
        Dim locked As New List(Of Boolean)
        OpenBill(list, full, Sub(p) locked.AddRange({p.btnsave1.Enabled, p.btndel.Enabled, p.Ck1.Columns(7).ReadOnly, p.Ck1.Columns("ApplyAmount").ReadOnly}))
        Assert.Equal({False, False, True, True}, locked)
        main.Dispose()
    End Sub

    ''' <summary>Date Receive Cheque: a posted bill's cheque date and comment are saved and shown when it is found again.</summary>
    <Fact>
    Public Sub ChequeDateAndCommentAreSavedAndShownAgain()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        Dim bill = NewBill(list, "BK0001", "IN000101")
        Pick(list, bill)
        Modal(Sub() list.btnSave.PerformClick())
        main.CheckDateToolStripMenuItem.PerformClick()
        Dim d = main.MdiChildren.OfType(Of FrmDateReceive).Single
        SearchBill(d.btnf, bill)
        d.DTDRC_D.Text = "20" : d.DTDRC_M.Text = "12" : d.DTDRC_Y.Text = "2026" : d.TxComment.Text = "Cheque BBL"
        Assert.Equal({"ต้องการเเก้ไข เลขที่ใบวางบิล " & bill & " หรือไม่"}, Modal(Sub() d.btnsave1.PerformClick()))
        Assert.Equal("20261220|Cheque BBL", String.Join("|", Rows("select DATECHQ, COMMENT from TEMP_HEAD_AR").Rows(0).ItemArray))
        SearchBill(d.btnf, bill)
        Assert.Equal("20/12/2026", d.DTDRC_D.Text & "/" & d.DTDRC_M.Text & "/" & d.DTDRC_Y.Text)
        Assert.Equal("Cheque BBL", d.TxComment.Text)
        main.Dispose()
    End Sub

    ''' <summary>Reverse Paste Bill: a ticked line without receipt is logged, leaves the bill, and the bill is unposted.</summary>
    <Fact>
    Public Sub ReverseTakesALineOffAndUnpostsTheBill()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        Dim bill = NewBill(list, "BK0001", "IN000101", "IN000102")
        Pick(list, bill)
        Modal(Sub() list.btnSave.PerformClick())
        main.ReversePasteBillToolStripMenuItem.PerformClick()
        Dim rv = main.MdiChildren.OfType(Of FrmReversePaste).Single
        SearchBill(rv.btnf, bill)
        Dim shown = rv.Ck1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value).Trim).ToList
        Assert.Equal({"IN000101", "IN000102"}, shown)
        rv.Ck1.Rows(1).Cells(7).Value = True
        Assert.Equal({"ต้องการยกเลิกรายการวางบิลนี้หรือไม่"}, Modal(Sub() rv.btnsave1.PerformClick()))
        Assert.Equal("PASTE-00001|IN000102|BK0001", String.Join("|", Rows("select PASTEID, INVID, CUSID from TEMP_PASTE_REVERSE").Rows.Cast(Of DataRow).Single.ItemArray.Select(Function(v) v.ToString.Trim)))
        Assert.Equal({"IN000101"}, Rows("select INVID from TEMP_DETAIL_AR").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim))
        Assert.Equal("0", Rows("select VPOST from TEMP_HEAD_AR").Rows(0)(0).ToString)
        main.Dispose()
    End Sub

    ''' <summary>Reverse Paste Bill: a ticked line that the database refuses is reported and stays on the bill.</summary>
    <Fact>
    Public Sub ReverseTellsWhenTheDatabaseRefusesALine()
        Dim main = OpenMain()
        Dim list = PasteList(main)
        Dim bill = NewBill(list, "BK0001", "IN000101", "IN000102")
        main.ReversePasteBillToolStripMenuItem.PerformClick()
        Dim rv = main.MdiChildren.OfType(Of FrmReversePaste).Single
        SearchBill(rv.btnf, bill)
        rv.Ck1.Rows(1).Cells(7).Value = True
        Dim seen = WhileBusy(Sub() rv.btnsave1.PerformClick())
        Assert.Equal(2, seen.Count)
        Assert.Contains("locked", seen(1))
        Assert.Equal(0, Rows("select * from TEMP_PASTE_REVERSE").Rows.Count)
        Assert.Equal({"IN000101", "IN000102"}, Rows("select INVID from TEMP_DETAIL_AR order by INVID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim))
        main.Dispose()
    End Sub
End Class
