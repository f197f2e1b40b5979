' Handles the receipt screen's commands: picking a bill through FrmReceiveSearch, loading its
' header date and detail rows into datag5, ticking rows in column 8, saving, deleting and printing
' through FrmPreviewReport.ReceiptReport. The text "*** NEW ***" in txtpaste marks a bill with no
' number yet. BillStatus 1 marks a saved bill, which CheckStatusBill locks against editing. Save
' and print both run SaveReceipt and go on only when it leaves the shared saved flag True. The
' form-level fields book, booktax, billno, BillType and the customer fields carry the search
' result into these methods and into the report parameters.
Imports ADODB
Imports BaseClass
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Globalization

Partial Public Class FrmReceiptBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the bill in txtpaste once it counts as saved, then reloads its rows, re-ticks rows by
    ''' column 7 and refreshes the running receipt and tax numbers shown.
    ''' </summary>
    Private Sub print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles print.Click

        Try

            ' An empty number stops here with a tooltip on txtbill; "*** NEW ***" is not empty, so
            ' it passes on to SaveReceipt, which gives it a number.
            If txtpaste.Text = "" Then

                SetFocusControls(txtbill, ToolTipIcon.Warning, "ยังไม่ได้ใส่เลขที่ใบเสร็จรับเงินค่ะ", "", "")
                Exit Sub
            End If

            ' A bill with status 1 is already saved and is printed as it stands; any other status
            ' is saved first, and printing depends on that save setting saved to True.
            If BillStatus = 1 Then
                saved = True
            ElseIf Not BillStatus = 1 Then
                SaveReceipt()

            End If

            If saved = True Then

                ' Outside split mode the header group is hidden once the bill is saved.
                If Printsplit = False And saved = True Then
                    Group_Header.Visible = False
                End If

                If Printsplit = False Then

                    ' The number goes to book for a receipt or to booktax for a tax bill, and the
                    ' other is blanked. BillType from the search decides first, and the radio
                    ' buttons decide only when it is neither value. Example: BillType "TAX" and
                    ' txtpaste "T001" give book "" and booktax "T001".
                    If BillType = "RECEIPT" Then
                        TMPFILE = "ARReceipt.rpt"
                        book = txtpaste.Text
                        booktax = ""
                    ElseIf BillType = "TAX" Then
                        TMPFILE = "ARReceipt.rpt"
                        booktax = txtpaste.Text
                        book = ""
                    Else
                        If Ra_Receipt.Checked = True Then
                            TMPFILE = "ARReceipt.rpt"
                            book = txtpaste.Text
                            booktax = ""
                        ElseIf Ra_Tax.Checked = True Then
                            TMPFILE = "ARReceipt.rpt"
                            booktax = txtpaste.Text
                            book = ""
                        End If
                    End If
                    ' The report takes the bill date as an eight-digit year, month, day string.
                    date1 = Format(dtepaste.Value, "yyyyMMdd")
                    FrmPreviewReport.ReceiptReport(book, booktax, date1)
                ElseIf txtpaste.Text <> "" And txtpaste.Text.Trim <> "*** NEW ***" Then
                    TMPFILE = "ARReceipt.rpt"
                    book = txtpaste.Text
                    booktax = ""
                    date1 = Format(dtepaste.Value, "yyyyMMdd")
                    FrmPreviewReport.ReceiptReport(book, booktax, date1)
                End If
                ' Reloads the bill so the grid shows the rows now stored against its number.
                Call getdata(txtpaste.Text.Trim)

                For i As Integer = 0 To datag5.RowCount - 1  '-- เลือกทั้งหมด 

                    ' Rows whose column 7 reads "Yes" get their column 8 tick; every other row is
                    ' unticked.
                    If datag5.Rows(i).Cells(7).Value = "Yes" Then
                        datag5.Rows(i).Cells(8).Value = True
                    Else
                        datag5.Rows(i).Cells(8).Value = False
                    End If

                Next
                ' These are the numbers SaveReceipt would give the next new receipt or tax bill.
                tx_RunReceipt.Text = receiptbill()
                tx_RunTax.Text = receiptbillVat()
            End If

            ' Clearing chk5 raises chk5_CheckedChanged, which sends a Tab key.
            chk5.Checked = False
        Catch ex As Exception
            ' Month and day take two digits each, so month 3, day 5 gives a file name ending
            ' "0305.txt".
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "Print(6) " & ex.Source & ":" & ex.Message)
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Finds the header whose receipt or tax number equals txtpaste, sets dtepaste from its
    ''' DATEOPEN, then loads the bill details through getdata.
    ''' </summary>
    Sub GetDataLIST()

        If Not CN.State = ADODB.ObjectStateEnum.adStateOpen Then CN.Open(SITDAT)

        ' The one text box is matched against both BILLID and TAXID; doubled quotes keep a quote
        ' typed in the box inside the SQL literal.
        Dim SQL As String = "select * from HEAD_PASTE where BILLID ='" & txtpaste.Text.Trim.Replace("'", "''") & "' or TAXID ='" & txtpaste.Text.Trim.Replace("'", "''") & "'"
        Dim dt As DataTable = New BaseODBCIO(SQL, CN).options.QueryDT
        ' ci gets a yyyyMMdd short date pattern, while ParseExact below also names that format
        ' directly.
        Dim dateFormat As New System.Globalization.DateTimeFormatInfo
        dateFormat.ShortDatePattern = "yyyyMMdd"
        ci.DateTimeFormat = dateFormat
        ' With no matching header Rows(0) throws, and the empty Catch leaves dtepaste unchanged; a
        ' malformed DATEOPEN is handled the same way.
        Try
            dtepaste.Value = Date.ParseExact(dt.Rows(0)("DATEOPEN").ToString.Trim, "yyyyMMdd", ci)
        Catch ex As Exception
        End Try
        getdata(txtpaste.Text.Trim) 'ดึงข้อมูล รายละเอียด ลูกค้า
    End Sub

    ''' <summary>
    ''' Opens the bill search and loads its choice. The search writes into the shared fields, so
    ''' their values are copied first and restored unless the dialog returns Yes.
    ''' </summary>
    Private Sub btnfind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfind2.Click

        Dim book2 As String = book
        Dim billno2 As String = billno
        Dim booktax2 As String = booktax
        Dim BillStatus2 As String = BillStatus
        Dim custname2 As String = custname
        Dim custid2 As String = custid
        Dim BillType2 As String = BillType

        ' Blanked so that any values present after the dialog come from the search alone.
        custid = ""
        custname = ""

        book = ""
        billno = ""
        BillType = ""
        booktax = ""
        Dim FRm As New FrmReceiveSearch

        ' The search gets mode "ALL" outside split mode and an empty mode in split mode.
        If Not Printsplit Then
            FRm.receiptmode = "ALL"
        Else
            FRm.receiptmode = ""
        End If

        If FRm.ShowDialog = Windows.Forms.DialogResult.Yes Then
            txtbill.Text = ""
            tmpPaste = txtbill.Text
            txtpaste.Text = ""
            datag5.Rows.Clear()
            chk5.Checked = False
            ' A book or bill number from the search loads that bill; a book with no bill number
            ' becomes a new bill under that book, shown as "*** NEW ***".
            If Not book = "" Or Not billno = "" Then
                txtbill.Text = book
                tmpPaste = txtbill.Text
                txtpaste.Text = IIf(billno.Trim = "", "*** NEW ***", billno)
                GetDataLIST()
                If Printsplit = False And txtpaste.Text <> "*** NEW ***" Then
                    Group_Header.Visible = False
                ElseIf txtpaste.Text = "*** NEW ***" Then
                    Group_Header.Visible = True
                End If

            Else
                ' Nothing chosen: the screen resets to a new bill dated now with status "0".
                txtpaste.Text = "*** NEW ***"
                dtepaste.Value = Now
                txtbill.Text = "*** NEW ***"
                tmpPaste = txtbill.Text
                BillStatus = "0"
                Group_Header.Visible = True
            End If
            ' Runs in both branches so the buttons match the status just loaded or reset.
            CheckStatusBill()

        Else
            book = book2
            billno = billno2
            booktax = booktax2
            BillStatus = BillStatus2
            custname = custname2
            custid = custid2
            BillType = BillType2
        End If
        FRm.Dispose()

    End Sub
    ''' <summary>
    ''' A bill with status 1 disables save, delete and select-all and makes tick column 8 read-only;
    ''' any other status enables them again.
    ''' </summary>
    Public Sub CheckStatusBill()


        If BillStatus = 1 Then
            btnSave.Enabled = False
            btnSave.BackColor = Color.LightGray
            btndelete.Enabled = False
            btndelete.BackColor = Color.LightGray
            chk5.Enabled = False
            datag5.Columns(8).ReadOnly = True
        Else
            btnSave.Enabled = True
            btnSave.BackColor = Color.FromArgb(255, 255, 192)
            btndelete.Enabled = True
            btndelete.BackColor = Color.FromArgb(255, 255, 192)
            chk5.Enabled = True
            datag5.Columns(8).ReadOnly = False

        End If
    End Sub

    ''' <summary>
    ''' Deletes the shown bill after a confirmation and then reloads from txtpaste.
    ''' </summary>
    Private Sub btndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndelete.Click
        Try

            ' Only a numbered bill with rows in the grid can be deleted; otherwise control goes
            ' straight to GetDataLIST.
            If txtpaste.Text <> "" And txtpaste.Text <> "*** NEW ***" And datag5.Rows.Count <> 0 Then

                If MessageBox.Show("เลขที่ใบเสร็จรับเงิน " & txtpaste.Text & " ใบนี้ต้องการลบออกหรือไม่", "เตือน", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then


                    ' Detail rows are removed first, matched on either number, so the header
                    ' updates below no longer see them.
                    Dim SQL As String = " delete from DETAIL_PASTE  "

                    SQL = SQL & " where (BILLID = '" & Trim(txtpaste.Text).Replace("'", "''") & "')"
                    SQL = SQL & " or (TAXID = '" & Trim(txtpaste.Text).Replace("'", "''") & "')"

                    CN.Execute(SQL)

                    SQL = " delete from HEAD_PASTE  "
                    ' A header is deleted only when the deleted number was its only number, e.g.
                    ' BILLID R1 with TAXID '' goes when R1 is deleted. A header that also holds
                    ' the other kind of number is kept, and the two updates blank any BILLID or
                    ' TAXID that no detail row still carries.
                    SQL = SQL & " where (BILLID = '" & Trim(txtpaste.Text).Replace("'", "''") & "' and TAXID='')" & " or (TAXID ='" & Trim(txtpaste.Text).Replace("'", "''") & "' and BILLID='');" & System.Environment.NewLine

                    SQL = SQL & " update HEAD_PASTE set BILLID ='' where ID in( select id from HEAD_PASTE where BILLID not in (select BILLID from DETAIL_PASTE ));" & System.Environment.NewLine
                    SQL = SQL & " update HEAD_PASTE set TAXID ='' where ID in( select id from HEAD_PASTE where TAXID not in (select TAXID from DETAIL_PASTE ));" & System.Environment.NewLine
                    ' The delete and both updates are sent together as one batch separated by
                    ' semicolons.
                    CN.Execute(SQL)
                    txtpaste.Text = "*** NEW ***"
                    datag5.Rows.Clear()
                    chk5.Checked = False
                End If
            End If
            ' Runs even when nothing was deleted; after a delete it looks up "*** NEW ***", finds
            ' no header and leaves the date as it was.
            GetDataLIST()

        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "del(6) " & ex.Source & ":" & ex.Message)
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sending Tab moves focus off chk5, so its Validated handler applies the new state to the
    ''' grid.
    ''' </summary>
    Private Sub chk5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk5.CheckedChanged
        SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' Applies chk5 to the rows: ticked selects rows and shades them yellow, unticked clears every
    ''' tick and colour.
    ''' </summary>
    Private Sub chk5_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk5.Validated

        With datag5

            If .Rows.Count = 0 Then
                Exit Sub
            End If

            If chk5.Checked = True Then
                For i As Integer = 0 To .Rows.Count - 1  '-- เลือกทั้งหมด 

                    ' A row is skipped when column 7 reads "Yes" and it does not belong to the
                    ' shown bill, either because the bill is new or because column 16 holds
                    ' another number. Rows of the current bill and rows not marked "Yes" are
                    ' ticked.
                    If (.Rows(i).Cells(7).Value = "Yes" And (txtpaste.Text = "*** NEW ***" Or .Rows(i).Cells(16).Value.ToString.Trim <> txtpaste.Text.Trim)) Then

                    Else
                        ' EndEdit on each side of the assignment commits any pending cell edit
                        ' around the change made in code.
                        .EndEdit()
                        .Rows(i).Cells(8).Value = True
                        .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(&HFF, &HFF, &HFF, &H82)
                        .EndEdit()
                    End If

                Next
            Else
                For i As Integer = 0 To .Rows.Count - 1  '-- ยกเลิกทั้งหมด 

                    .Rows(i).Cells(8).Value = False
                    .Rows(i).DefaultCellStyle.BackColor = Color.White

                Next
            End If

        End With

    End Sub
    ''' <summary>
    ''' Checks that rows are ticked and gives a new bill its next receipt or tax number once that
    ''' number is found unused. It then calls SaveHistory1, telling it which kind of number was
    ''' newly taken.
    ''' </summary>
    Sub SaveReceipt()
        Dim dt As New Global.System.Data.DataTable

        Dim chk As Boolean = False
        Dim SQL As String
        Dim newReceiptNo As Boolean = False
        Dim newTaxNo As Boolean = False
        With datag5
            ' chk records whether any row is ticked in column 8; the loop stops at the first tick.
            For i As Integer = 0 To .Rows.Count - 1
                If .Rows(i).Cells(8).Value = True Then
                    chk = True
                    Exit For
                End If
            Next
        End With
        ' Outside split mode a grid with rows but no tick is refused; an empty grid, or split
        ' mode, goes on.
        If Printsplit = False Then
            If datag5.RowCount > 0 And chk = False Then
                saved = False
                MessageBox.Show("คุณยังไม่ได้เลือกรายการที่จะทำค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else

        End If

        If txtpaste.Text = "*** NEW ***" Then

            ' The candidate is looked up in both BILLID and TAXID, so a new receipt number cannot
            ' match any stored receipt or tax number. The radio buttons choose which kind of
            ' number is taken.
            If Not receiptbill() = "" And chk = True And Ra_Receipt.Checked = True Then
                SQL = "select BILLID as BID from HEAD_PASTE where (BILLID='" & receiptbill() & "') or (TAXID='" & receiptbill() & "')"
                dt = New BaseODBCIO(SQL, CN).options.QueryDT
                If dt.Rows.Count > 0 Then
                    saved = False
                    MessageBox.Show("ไม่สามารถทำรายการได้เนื่องจาก," & Environment.NewLine & _
                                    "เลขที่ใบเสร็จรับเงิน " & dt.Rows(0)(0).ToString.Trim & "  ซ้ำ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    ' txtpaste takes the number only after the duplicate check passes.
                    txtpaste.Text = receiptbill()
                    newReceiptNo = True
                End If
            End If

            ' Same check for a tax number, which is used when Ra_Tax is the checked option.
            If Not receiptbillVat() = "" And chk = True And Ra_Tax.Checked = True Then
                SQL = "select TAXID as BID from HEAD_PASTE where (BILLID='" & receiptbillVat() & "') or (TAXID='" & receiptbillVat() & "')"
                dt = New BaseODBCIO(SQL, CN).options.QueryDT
                If dt.Rows.Count > 0 Then
                    saved = False
                    MessageBox.Show("ไม่สามารถทำรายการได้เนื่องจาก," & Environment.NewLine & _
                                    "เลขที่ใบเสร็จรับเงิน " & dt.Rows(0)(0).ToString.Trim & "  ซ้ำ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                Else
                    txtpaste.Text = receiptbillVat()
                    newTaxNo = True
                End If
            End If

        End If

        ' With no row ticked, txtpaste is set back to "*** NEW ***", even when it held an existing
        ' bill's number.
        If chk = False Then
            txtpaste.Text = "*** NEW ***"
        End If

        ' saved is reset to False here, and every early exit above also leaves it False, so callers
        ' print only if it ends True after SaveHistory1.
        saved = False

        ' The flags tell whether a receipt or a tax number was taken above.
        SaveHistory1(newReceiptNo, newTaxNo)

    End Sub

    ''' <summary>
    ''' Saves as a receipt and offers to print. It then reloads the bill and the running numbers
    ''' whether or not the save went through.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try

            ' Forcing receipt mode means a new bill saved here takes a receipt number, and when
            ' BillType is blank it is also printed as a receipt.
            Ra_Receipt.Checked = True

            If txtpaste.Text.Trim = "" Then
                SetFocusControls(txtbill, ToolTipIcon.Warning, "ยังไม่ได้ใส่เลขที่ใบเสร็จรับเงินค่ะ", "", "")
                Exit Sub
            End If

            SaveReceipt()

            If saved = True Then

                If Printsplit = False And saved = True Then
                    Group_Header.Visible = False
                End If

                ' In split mode the question leaves out the bill number.
                If MessageBox.Show(IIf(Printsplit, "", "ใบเสร็จรับเงินเลขที่ " & txtpaste.Text & "  ") & "ต้องการออกรายงาน ใบเสร็จหรือไม่", "ผลการทำงาน", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                    If Printsplit = False Then

                        If BillType = "RECEIPT" Then
                            TMPFILE = "ARReceipt.rpt"
                            book = txtpaste.Text
                            booktax = ""
                        ElseIf BillType = "TAX" Then
                            TMPFILE = "ARReceipt.rpt"
                            booktax = txtpaste.Text
                            book = ""
                        Else
                            If Ra_Receipt.Checked = True Then
                                TMPFILE = "ARReceipt.rpt"
                                book = txtpaste.Text
                                booktax = ""
                            ElseIf Ra_Tax.Checked = True Then
                                TMPFILE = "ARReceipt.rpt"
                                booktax = txtpaste.Text
                                book = ""
                            End If

                        End If
                        date1 = Format(dtepaste.Value, "yyyyMMdd")
                        FrmPreviewReport.ReceiptReport(book, booktax, date1)
                    ElseIf txtpaste.Text <> "" And txtpaste.Text.Trim <> "*** NEW ***" Then
                        TMPFILE = "ARReceipt.rpt"
                        book = txtpaste.Text
                        booktax = ""
                        date1 = Format(dtepaste.Value, "yyyyMMdd")
                        FrmPreviewReport.ReceiptReport(book, booktax, date1)
                    End If

                End If
            End If

            GetDataLIST()
            tx_RunReceipt.Text = receiptbill()
            tx_RunTax.Text = receiptbillVat()
            chk5.Checked = False
        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "Save(6) " & ex.Source & ":" & ex.Message)
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the three connections, loads the five comment headers and fits the layout to the
    ''' Printsplit, ReceiptCustomer and PrintMany settings.
    ''' </summary>
    Private Sub FrmReceiptBill_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not CN.State = ADODB.ObjectStateEnum.adStateOpen Then CN.Open(SITDAT)
        If Not CC.State = ADODB.ObjectStateEnum.adStateOpen Then CC.Open(PGCON)
        If Not C0.State = ADODB.ObjectStateEnum.adStateOpen Then C0.Open(PGCON)
        Dim SQL As String = "Select * from CONFIG_COMMENT"
        Dim dt As DataTable = New BaseODBCIO(SQL, CN).options.QueryDT
        ' With no CONFIG_COMMENT row only the comment headers are skipped.
        If dt.Rows.Count > 0 Then
            ' COM1 to COM5 become the headers of grid columns 17 to 21.
            com1 = dt.Rows(0)("COM1").ToString
            com2 = dt.Rows(0)("COM2").ToString
            com3 = dt.Rows(0)("COM3").ToString
            com4 = dt.Rows(0)("COM4").ToString
            com5 = dt.Rows(0)("COM5").ToString

            With datag5
                .Columns(17).HeaderText = com1.Trim
                .Columns(18).HeaderText = com2.Trim
                .Columns(19).HeaderText = com3.Trim
                .Columns(20).HeaderText = com4.Trim
                .Columns(21).HeaderText = com5.Trim
            End With
        End If

        ' Outside split mode the second splitter panel is collapsed and the running numbers are
        ' shown; in split mode the header group is hidden and Panel7 shrinks to 37 pixels.
        If Printsplit = False Then
            lbl2.Text = "เลขที่ใบเสร็จ"
            SplitContainer1.Panel2Collapsed = True

            tx_RunReceipt.Text = receiptbill()
            tx_RunTax.Text = receiptbillVat()
        Else
            Group_Header.Visible = False
            Panel7.Height = 37
        End If
        ' Load always starts in receipt mode with the buttons set for the current BillStatus.
        Ra_Receipt.Checked = True
        CheckStatusBill()

        If ReceiptCustomer Then
            Label2.Text = "รหัสลูกค้า"
        Else
            Label2.Text = "เลขที่วางบิล"
        End If

        ' With PrintMany off, BTMANY is hidden and each button moves into the next one's place,
        ' with print taking BTMANY's old spot, so no gap is left.
        If PrintMany = False Then
            BTMANY.Visible = False
            BtNew.Location = btnSave.Location
            btnSave.Location = btndelete.Location
            btndelete.Location = print.Location
            print.Location = BTMANY.Location
            print.Text = "Print"
        End If

    End Sub

    ''' <summary>
    ''' Closes each of the three connections that is still open.
    ''' </summary>
    Private Sub FrmReceiptBill_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If CN.State = ADODB.ObjectStateEnum.adStateOpen Then CN.Close()
        If CC.State = ADODB.ObjectStateEnum.adStateOpen Then CC.Close()
        If C0.State = ADODB.ObjectStateEnum.adStateOpen Then C0.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking animates the splitter. From above 37 it steps down by 10, e.g. 137, 127 and
    ''' so on to 37, stopping at the larger of 37 and Panel1MinSize, then sets exactly 37. Otherwise
    ''' it steps up by 10 for 3001 steps and then asks for 99999. DoEvents repaints between steps.
    ''' </summary>
    Private Sub SplitContainer1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer1.MouseDoubleClick

        If SplitContainer1.SplitterDistance > 37 Then
            For i = 0 To 99999
                If SplitContainer1.SplitterDistance > Math.Max(37, SplitContainer1.Panel1MinSize) Then
                    SplitContainer1.SplitterDistance -= 10
                Else
                    Exit For
                End If
                Application.DoEvents()
            Next
            SplitContainer1.SplitterDistance = 37
        Else
            For i = 0 To 3000
                SplitContainer1.SplitterDistance += 10
                Application.DoEvents()
            Next
            SplitContainer1.SplitterDistance = 99999
        End If

    End Sub

    ''' <summary>
    ''' Resets the screen and opens the search in "VAT" mode. Unlike btnfind2 it keeps no copy of
    ''' the old fields and applies whatever the search leaves, whatever the dialog result.
    ''' </summary>
    Private Sub btnfind3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        custid = ""
        custname = ""
        book = ""
        BillType = ""
        billno = ""
        booktax = ""
        txtbill.Text = ""
        tmpPaste = txtbill.Text
        txtpaste.Text = ""
        datag5.Rows.Clear()
        chk5.Checked = False

        Dim FRm As New FrmReceiveSearch
        FRm.receiptmode = "VAT"
        FRm.ShowDialog()


        If Not book = "" Or Not billno = "" Then
            txtbill.Text = book
            tmpPaste = txtbill.Text
            txtpaste.Text = IIf(billno.Trim = "", "*** NEW ***", billno)
            GetDataLIST()
        Else
            ' Nothing chosen leaves a new bill dated now with status "0".
            txtpaste.Text = "*** NEW ***"
            dtepaste.Value = Now
            BillStatus = "0"
        End If
        CheckStatusBill()

    End Sub

    ''' <summary>
    ''' Sends Tab in the same way as chk5_CheckedChanged.
    ''' </summary>
    Private Sub chk55_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendKeys.Send("{TAB}")

    End Sub


    Private Sub chk55_Validated(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub datag55_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    End Sub


End Class
