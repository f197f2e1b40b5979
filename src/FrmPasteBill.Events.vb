' Event handlers for a bill form: print, save, delete, search, and marking grid rows. Print and
' save share one path. When the bill box shows "*** NEW ***", a number is built from the
' PJBILLFORMAT row for ComID. That number is checked against TEMP_HEAD_AR, and SaveHistory is
' called with NumberTaken. A bill that has a HEAD_PASTE row cannot be saved over or deleted.
' CanPrint is reset to False before saving, so the report step runs only if SaveHistory sets it
' again, or if a branch here sets it directly. The shared fields billno, date1 and TMPFILE are set
' just before FrmPreviewReport.pastereport is called.
Imports ADODB
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports System.Reflection.Missing
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmPasteBill
    Inherits System.Windows.Forms.Form

#Region "Event "

    ''' <summary>
    ''' Prints the statement for the bill in txtbillid. A BillStatus of 1 goes straight to printing.
    ''' Any other status saves first: it allocates a number when the box shows "*** NEW ***", and
    ''' asks before saving over an existing TEMP_HEAD_AR row. The grid is reloaded only after a
    ''' print.
    ''' </summary>
    Private Sub btnprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprint.Click

        Try

            Dim dt As New DataTable
            Dim NumberTaken As Boolean = False

            ' Cleared on every click, so an earlier run's True cannot carry over into this print
            ' decision.
            CanPrint = False

            If CbmCus.Items.Count < 0 Then
                Exit Sub
            End If

            If txtbillid.Text = "" Then
                SetFocusControls(txtbillid, ToolTipIcon.Warning, "ยังไม่ได้ใส่เลขที่ใบวางบิล", "", "")
                Exit Sub
            End If

            ' Status 1 skips allocation, the existence check and SaveHistory entirely, so nothing
            ' is written to the database.
            If BillStatus = 1 Then
                CanPrint = True
            ElseIf BillStatus <> 1 Then

                If Trim(txtbillid.Text) = "*** NEW ***" Then

                    Dim TmpID As String
                    Dim FormatQuery As String
                    Dim dtFormat As New DataTable
                    TmpID = ""
                    ' Of the selected numbering columns, only the PASTE_ ones are used. The query
                    ' runs on connection C0, while the bill tables are read through CN.
                    FormatQuery = "select PASTE_PREFIX, PASTE_LEN, PASTE_NEXT, RECEIPTID1_PREFIX, RECEIPTID1_LEN, RECEIPTID1_NEXT, RECEIPTID2_PREFIX, RECEIPTID2_LEN, RECEIPTID2_NEXT from PJBILLFORMAT where ID ='" & ComID & "' "
                    dtFormat = New BaseClass.BaseODBCIO(FormatQuery, C0).options.QueryDT()
                    If dtFormat.Rows.Count() = 0 Then
                        ' With no numbering row for ComID, the fixed number "PASTE-00001" is used
                        ' instead.
                        TmpID = "PASTE-00001"
                    Else
                        ' Prefix plus SetFormat(PASTE_NEXT, PASTE_LEN). If either column is null,
                        ' CInt throws and control goes to the Catch below, before anything is
                        ' saved.
                        TmpID = dtFormat.Rows(0).Item("PASTE_PREFIX") & SetFormat(CInt(dtFormat.Rows(0).Item("PASTE_NEXT")), CInt(dtFormat.Rows(0).Item("PASTE_LEN")))
                    End If

                    If TmpID <> "" Then
                        Dim strSQL As String
                        ' A candidate that already exists stops the click with a warning, so an
                        ' existing bill is never reused through the new-number path.
                        strSQL = "select ARID from TEMP_HEAD_AR where ARID ='" & TmpID & "'"
                        dt = New BaseClass.BaseODBCIO(strSQL, CN).options.QueryDT()
                        If dt.Rows.Count > 0 Then
                            CanPrint = False
                            MessageBox.Show("ไม่สามารถทำรายการได้เนื่องจาก," & Environment.NewLine & "เลขที่ใบวางบิล " & dt.Rows(0).Item(0).ToString.Trim & "  ซ้ำ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        Else
                            ' The box takes the new number so the existence check and SaveHistory
                            ' below both use it. NumberTaken is set only on this fresh-allocation
                            ' path.
                            txtbillid.Text = TmpID
                            Me.TmpPASTE = TmpID
                            NumberTaken = True
                        End If
                    End If

                End If
                Dim strSelect As String
                strSelect = " select ARID from TEMP_HEAD_AR  "
                ' Single quotes are doubled before being placed in the SQL literal, so O'B becomes
                ' O''B and the string stays closed.
                strSelect = strSelect & " where ARID = '" & Replace(Trim(txtbillid.Text), "'", "''") & "'"
                dt = New BaseClass.BaseODBCIO(strSelect, CN).options.QueryDT()
                If dt.Rows.Count() = 0 Then
                    CanPrint = False

                    ' No header row yet, so this is a first save. NumberTaken tells SaveHistory
                    ' whether the number was just allocated here.
                    Call SaveHistory(NumberTaken)
                Else

                    ' Answering No leaves without printing and without resetting the bill box.
                    If MessageBox.Show("เลขที่ใบวางบิล " & txtbillid.Text & "  ซ้ำ ต้องการ Update Data หรือไม่", "เตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                        Dim strP As String
                        Dim dtp As New DataTable
                        ' A HEAD_PASTE row for this ARID means a receipt has been issued, and the
                        ' bill may no longer be edited. Here CanPrint becomes True, so the statement
                        ' still prints without saving.
                        strP = "Select ARID from HEAD_PASTE where ARID ='" & Replace(Trim(txtbillid.Text), "'", "''") & "'"
                        dtp = New BaseClass.BaseODBCIO(strP, CN).options.QueryDT()
                        If dtp.Rows.Count > 0 Then
                            MessageBox.Show("เลขที่ใบวางบิล " & txtbillid.Text & " ได้ออกใบเสร็จรับเงินแล้ว ไม่สามารถแก้ไขได้", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            CanPrint = True
                        Else
                            Me.CanPrint = False
                            Call SaveHistory(NumberTaken)
                        End If

                    Else
                        Exit Sub
                    End If
                End If
            End If

            ' The report runs only if CanPrint is True here. It was reset to False before SaveHistory
            ' was called.
            If CanPrint = True Then

                ' The Excel export is offered only when ISEXPORT is set. It runs before the
                ' report, into ExportPatch, and the file name carries a timestamp in
                ' yyyyMMdd-HHmmss form.
                If ISEXPORT = True Then
                    If MsgBox("Print and export? (Yes =Print and Export,No =Print Only)", vbQuestion + vbYesNo, "ReportGenerator") = vbYes Then
                        Call ExportToExcel(ExportPatch & "ใบวางบิล " & Date.Now.ToString("yyyyMMdd-HHmmss") & ".xls")
                    End If
                End If

                ' These shared fields are filled just before the report call. billno and date1 are
                ' also passed to pastereport directly, and date1 is the picker date as yyyyMMdd
                ' text.
                TMPFILE = "statement.rpt"
                billno = txtbillid.Text
                date1 = Format(dte1.Value, "yyyyMMdd")

                Call FrmPreviewReport.pastereport(billno, date1)
                ' The grid is emptied and refilled from the database, so it shows the bill as
                ' stored after printing.
                Ck1.Rows.Clear()

                Call getdata1()

            Else
                MessageBox.Show("คุณยังไม่ได้เลือกรายการที่จะทำค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Nothing was saved, so a number taken for it goes back for the next save.
                If NumberTaken Then txtbillid.Text = "*** NEW ***"
            End If

            ' If the box was checked, this raises CheckedChanged, which sends a Tab keystroke.
            chk2.Checked = False

        Catch ex As Exception
            ' Errors are written to a daily log and shown to the user. Month and
            ' day take two digits each, so month 1 day 12 gives "...0112". In
            ' VB "\\" is two backslash characters, not an escape.
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "BtnPrint " & ex.Source & ":" & ex.Message)
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try

    End Sub

    ''' <summary>
    ''' Tints a row pale yellow (ARGB 255,255,255,130) when its column-7 mark cell is "True" after
    ''' an edit, and white otherwise. Edits in other columns are ignored.
    ''' </summary>
    Private Sub Ck1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Ck1.CellEndEdit
        With Ck1
            If CbmCus.Items.Count < 0 Or .Rows.Count < 0 Then Exit Sub

            If e.ColumnIndex = 7 Then

                If .Rows(e.RowIndex).Cells(7).Value = "True" Then
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                Else
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                End If

            End If
        End With

    End Sub

    Private Sub chk2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged
        ' Moving focus away with Tab lets chk2 validate, so the mark-all or clear-all in
        ' chk2_Validated runs without the user leaving the box.
        SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' When checked, every row whose column 6 reads "No" is marked "True" and tinted; rows with
    ''' other values keep their mark. When unchecked, every row is unmarked and set to white.
    ''' </summary>
    Private Sub chk2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2.Validated
        With Ck1
            Dim i As Integer
            If CbmCus.Items.Count < 0 Or .Rows.Count < 0 Then Exit Sub

            If chk2.Checked = True Then
                For i = 0 To .Rows.Count - 1
                    If .Rows(i).Cells(6).Value = "No" Then
                        .Rows(i).Cells(7).Value = "True"
                        .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                    End If
                Next
            Else
                For i = 0 To .Rows.Count - 1
                    .Rows(i).Cells(7).Value = "False"
                    .Rows(i).DefaultCellStyle.BackColor = Color.White
                Next

            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes a saved bill after confirmation, unless a HEAD_PASTE row shows a receipt already
    ''' exists. An empty box, "*** NEW ***" or an empty grid does nothing.
    ''' </summary>
    Private Sub btndel_Click(sender As Object, e As EventArgs) Handles btndel.Click
        Try

            Dim Str As String

            If txtbillid.Text = "" Or txtbillid.Text = "*** NEW ***" Or Ck1.Rows.Count = 0 Then
                Exit Sub
            Else
                If MessageBox.Show("เลขที่ใบวางบิล " & txtbillid.Text & "  ต้องการลบข้อมูลนี้ออกหรือไม่", "เตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                    Dim strP As String
                    Dim dtp As New DataTable
                    strP = "Select ARID from HEAD_PASTE where ARID ='" & Replace(Trim(txtbillid.Text), "'", "''") & "'"
                    dtp = New BaseClass.BaseODBCIO(strP, CN).options.QueryDT()
                    If dtp.Rows.Count > 0 Then
                        MessageBox.Show("เลขที่ใบวางบิล " & txtbillid.Text & " ได้ออกใบเสร็จรับเงินแล้ว ไม่สามารถแก้ไขได้", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    Else

                        ' For detail rows with PORTION=1, the bill's amounts are handed back to
                        ' TEMP_DETAIL_AR_PORTION before deletion, so the rows being read still
                        ' exist. Invoices that already have a portion row get the amounts added
                        ' back; the others are copied with AMOUNTDUE set to AMOUNT.
                        Str = "if exists(select * from TEMP_DETAIL_AR where ARID = '" & Replace(Trim(txtbillid.Text), "'", "''") & "' and PORTION=1) " & Environment.NewLine
                        Str = Str & " begin " & Environment.NewLine
                        Str = Str & " 	if exists(select * from TEMP_DETAIL_AR_PORTION where INVID  in(select INVID  from TEMP_DETAIL_AR where ARID = '" & Replace(Trim(txtbillid.Text), "'", "''") & "' and PORTION=1)) " & Environment.NewLine
                        Str = Str & " 	begin " & Environment.NewLine
                        Str = Str & " 		Update PR set PR.AMOUNT =PR.AMOUNT + ar.AMOUNT,PR.AMOUNTDUE =PR.AMOUNTDUE + ar.AMOUNT " & Environment.NewLine
                        Str = Str & " 		from TEMP_DETAIL_AR AR inner join TEMP_DETAIL_AR_PORTION PR on ar.INVID =pr.INVID and ar.portion=1 and ar.ARID ='" & Replace(Trim(txtbillid.Text), "'", "''") & "' " & Environment.NewLine
                        Str = Str & " 	end " & Environment.NewLine
                        ' This block is not an Else of the one above, so it also runs when the
                        ' update ran. The NOT IN filter on TEMP_DETAIL_AR_PORTION keeps invoices
                        ' that were just updated from being inserted a second time.
                        Str = Str & " 	begin " & Environment.NewLine
                        Str = Str & " 		insert into TEMP_DETAIL_AR_PORTION(INVID,[TYPE],POID,DATEINV ,DUEDATE ,DESC1 ,AMOUNT ,AMOUNTDUE ,CUSTID ,CUSNAME ) " & Environment.NewLine
                        Str = Str & " 		select INVID ,[TYPE],POID,DATEINV ,DUEDATE,DESC1,AMOUNT,AMOUNT,CUSTID ,CUSNAME " & Environment.NewLine
                        Str = Str & " 		from TEMP_DETAIL_AR " & Environment.NewLine
                        Str = Str & " 		where INVID  in(select INVID  from TEMP_DETAIL_AR where ARID = '" & Replace(Trim(txtbillid.Text), "'", "''") & "' and PORTION=1)and ARID = '" & Replace(Trim(txtbillid.Text), "'", "''") & "' and INVID not in(select INVID from TEMP_DETAIL_AR_PORTION)" & Environment.NewLine
                        Str = Str & " 	end " & Environment.NewLine
                        Str = Str & " end " & Environment.NewLine
                        Str = Str & "delete from TEMP_HEAD_AR where ARID = '" & Replace(Trim(txtbillid.Text), "'", "''") & "';" & Environment.NewLine
                        Str = Str & "delete from TEMP_DETAIL_AR where ARID = '" & Replace(Trim(txtbillid.Text), "'", "''") & "'" & Environment.NewLine
                        ' The portion restore and both deletes go to CN as one text batch, in the
                        ' order they were appended.
                        CN.Execute(Str)

                        ' The form goes back to a blank new bill: "*** NEW ***", no customer, an
                        ' empty grid and today's date.
                        txtbillid.Text = "*** NEW ***"
                        TmpPASTE = ""

                        dte1.Value = Now
                        CbmCus.Items.Clear()
                        CbmCus.Text = ""
                        txCustName.Text = ""
                        Ck1.Rows.Clear()

                        chk2.Checked = False

                    End If

                Else
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & " From3(Del) " & ex.Source & ":" & ex.Message)
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Saves the bill like the print path, but it does not check BillStatus. It opens CN if needed
    ''' and asks before printing. Afterwards it reloads the grid through getdata rather than
    ''' getdata1.
    ''' </summary>
    Private Sub btnsave1_Click(sender As Object, e As EventArgs) Handles btnsave1.Click
        Try

            If Not CN.State = ADODB.ObjectStateEnum.adStateOpen Then
                ' CN is opened with SITDAT only when it is not already open, because every query
                ' below uses it.
                CN.Open(SITDAT)
            End If

            Dim dt As New DataTable
            Dim NumberTaken As Boolean = False

            CanPrint = False

            If CbmCus.Items.Count < 0 Then
                Exit Sub
            End If

            If txtbillid.Text = "" Then
                SetFocusControls(txtbillid, ToolTipIcon.Warning, "ยังไม่ได้ใส่เลขที่ใบวางบิล", "", "")
                Exit Sub
            End If

            If Trim(txtbillid.Text) = "*** NEW ***" Then

                Dim TmpID As String
                Dim FormatQuery As String
                Dim dtFormat As New DataTable
                TmpID = ""
                FormatQuery = "select PASTE_PREFIX, PASTE_LEN, PASTE_NEXT, RECEIPTID1_PREFIX, RECEIPTID1_LEN, RECEIPTID1_NEXT, RECEIPTID2_PREFIX, RECEIPTID2_LEN, RECEIPTID2_NEXT from PJBILLFORMAT where ID ='" & ComID & "' "
                dtFormat = New BaseClass.BaseODBCIO(FormatQuery, C0).options.QueryDT()
                If dtFormat.Rows.Count() = 0 Then
                    TmpID = "PASTE-00001"
                Else
                    TmpID = dtFormat.Rows(0).Item("PASTE_PREFIX") & SetFormat(CInt(dtFormat.Rows(0).Item("PASTE_NEXT")), CInt(dtFormat.Rows(0).Item("PASTE_LEN")))
                End If

                If TmpID <> "" Then
                    Dim strSQL As String
                    strSQL = "select ARID from TEMP_HEAD_AR where ARID ='" & TmpID & "'"
                    dt = New BaseClass.BaseODBCIO(strSQL, CN).options.QueryDT()
                    If dt.Rows.Count > 0 Then
                        CanPrint = False
                        MessageBox.Show("ไม่สามารถทำรายการได้เนื่องจาก," & Environment.NewLine & "เลขที่ใบวางบิล " & dt.Rows(0).Item(0).ToString.Trim & "  ซ้ำ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    Else
                        ' The allocated number goes into the box so the existence check and
                        ' SaveHistory both use it.
                        txtbillid.Text = TmpID
                        Me.TmpPASTE = TmpID
                        NumberTaken = True
                    End If
                End If

            End If
            Dim strSelect As String
            strSelect = " select ARID from TEMP_HEAD_AR  "
            strSelect = strSelect & " where ARID = '" & Replace(Trim(txtbillid.Text), "'", "''") & "'"
            dt = New BaseClass.BaseODBCIO(strSelect, CN).options.QueryDT()
            If dt.Rows.Count() = 0 Then
                CanPrint = False

                Call SaveHistory(NumberTaken)
            Else

                If MessageBox.Show("เลขที่ใบวางบิล " & txtbillid.Text & "  ซ้ำ ต้องการ Update Data หรือไม่", "เตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                    Dim strP As String
                    Dim dtp2 As New DataTable
                    strP = "Select ARID from HEAD_PASTE where ARID ='" & Replace(Trim(txtbillid.Text), "'", "''") & "'"
                    dtp2 = New BaseClass.BaseODBCIO(strP, CN).options.QueryDT()
                    If dtp2.Rows.Count > 0 Then
                        MessageBox.Show("เลขที่ใบวางบิล " & txtbillid.Text & " ได้ออกใบเสร็จรับเงินแล้ว ไม่สามารถแก้ไขได้", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' A bill that has a receipt leaves here, so no report prompt appears and
                        ' the grid is not reloaded.
                        Exit Sub
                    Else
                        Me.CanPrint = False
                        Call SaveHistory(NumberTaken)
                    End If

                Else
                    Exit Sub
                End If
            End If

            ' Save offers the report only when CanPrint is True. Otherwise it warns that nothing was
            ' selected.
            If CanPrint = True Then

                ' Printing after a save is optional. Answering No still reaches the grid reload
                ' below.
                If MessageBox.Show("เลขที่ใบวางบิล " & txtbillid.Text & "  ต้องการออกรายงานหรือไม่", "ผลการทำงาน", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                    TMPFILE = "statement.rpt"
                    billno = txtbillid.Text
                    date1 = Format(dte1.Value, "yyyyMMdd")

                    Call FrmPreviewReport.pastereport(billno, date1)
                End If

            Else
                MessageBox.Show("คุณยังไม่ได้เลือกรายการที่จะทำค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Nothing was saved, so a number taken for it goes back for the next save.
                If NumberTaken Then txtbillid.Text = "*** NEW ***"
            End If

            ' Reached after both a successful save and a save that selected nothing, so the grid
            ' always reflects the database.
            Ck1.Rows.Clear()

            Call getdata()

            chk2.Checked = False

        Catch ex As Exception

            ' Same daily log file as the other handlers, tagged "btnsave1".
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "btnsave1 " & ex.Source & ":" & ex.Message)
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Opens FrmBillSearch and loads the chosen bill. The shared fields are blanked first so the
    ''' dialog can fill them, and they are put back if the dialog returns anything other than Yes.
    ''' </summary>
    Private Sub btnf_Click(sender As Object, e As EventArgs) Handles btnf.Click
        Try
            ' Snapshot of the shared fields the dialog may overwrite, so cancelling leaves the
            ' previous bill's state intact.
            Dim oldBillno As String = billno
            Dim oldCustid As String = custid
            Dim oldCustname As String = custname
            Dim oldStatus As String = BillStatus
            billno = ""
            custid = ""
            custname = ""

            Dim frm As New FrmBillSearch

            ' Only DialogResult.Yes counts as a selection. Any other result restores the snapshot.
            If frm.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                Ck1.Rows.Clear()
                txtbillid.Text = ""
                TmpPASTE = ""
                chk2.Checked = False
                CbmCus.Items.Clear()
                CbmCus.Text = ""
                txCustName.Text = ""

                ' Yes with an empty billno starts a fresh bill with today's date instead of
                ' loading one.
                If billno = "" Then
                    txtbillid.Text = "*** NEW ***"
                    TmpPASTE = ""
                    dte1.Value = Now
                    Exit Sub
                Else
                    txtbillid.Text = billno
                    TmpPASTE = billno
                End If

                Dim Query As String
                ' GROUP BY makes each ADDNAME on the bill's header appear once in the customer
                ' list, whatever number of detail rows the LEFT JOIN yields.
                Query = "  SELECT   TEMP_HEAD_AR.ADDNAME "
                Query = Query & "   FROM TEMP_HEAD_AR LEFT JOIN"
                Query = Query & "   TEMP_DETAIL_AR  ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
                Query = Query & " WHERE TEMP_HEAD_AR.ARID = '" & Replace(Trim(billno), "'", "''") & "'"
                Query = Query & " GROUP BY  TEMP_HEAD_AR.ADDNAME"
                Query = Query & " ORDER BY TEMP_HEAD_AR.ADDNAME"
                Dim dtcust As New DataTable
                Dim m As Integer
                dtcust = New BaseClass.BaseODBCIO(Query, CN).options.QueryDT()
                If dtcust.Rows.Count > 0 Then
                    For m = 0 To dtcust.Rows.Count - 1
                        CbmCus.Items.Add(dtcust.Rows(m).Item("ADDNAME"))
                    Next
                End If

                ' Selects the first name loaded. An empty list makes this throw, which sends
                ' control to the Catch.
                CbmCus.SelectedIndex = 0

                ' The grid is loaded before CheckStatusBill is called.
                Call getdata1()
                Call CheckStatusBill()

            Else
                billno = oldBillno
                custid = oldCustid
                custname = oldCustname
                BillStatus = oldStatus
            End If
        Catch ex As Exception
            ' Errors from the search path are only logged to the daily file; no message box is
            ' shown.
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "btnf_Click " & ex.Source & ":" & ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' There is no Handles clause here. Pressing Enter (character 13) reloads the grid through
    ''' getdata1 using the current form state.
    ''' </summary>
    Private Sub txtbillid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Then
            Call getdata1()
        End If
    End Sub

#End Region

End Class
