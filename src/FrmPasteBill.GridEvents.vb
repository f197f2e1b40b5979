' Handles the events of a bill-pasting form: the invoice grid Ck1, the customer combo, the
' bill-number box and the header-sort clicks. Rows are deleted from temp_detail_ar through the
' shared CN connection, and the grid is reloaded through getdata, getdata1 or btngo_Click. Loading
' a bill fills billno, custid, custname and BillStatus. CheckStatusBill then locks or unlocks the
' editing controls from BillStatus. TmpPASTE remembers the last bill number handled, and Order
' carries the sort clause that header clicks build.
Partial Public Class FrmPasteBill
    Inherits System.Windows.Forms.Form

    Private Sub KillExcel()
        Try
            ' Every process named EXCEL is killed, not just ones this form opened. The Try wraps
            ' the whole loop, so the first failure silently ends it.
            For Each excel As Process In System.Diagnostics.Process.GetProcessesByName("EXCEL")
                excel.Kill()
            Next
        Catch ex As Exception
            'do nothing
        End Try
        Return
    End Sub
    Private Sub releaseObject(ByVal obj As Object)
        Try
            ' Because obj is passed ByVal, assigning Nothing clears only this parameter.
            ' GC.Collect in Finally runs whether or not the release succeeded.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    Private Sub Ck1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Ck1.CellDoubleClick
        Dim i, j As Integer
        Dim sql As String
        ' Header clicks (row -1) and any column other than 6 are ignored.
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex <> 6 Then
            Exit Sub
        End If
        i = e.RowIndex
        j = e.ColumnIndex
        ' Only a "Yes" in column 6 on an open bill (BillStatus 0) deletes the row.
        If Ck1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Yes" And BillStatus = 0 Then
            ' Column 1 supplies invid and column 0 supplies custid. Doubling single quotes keeps
            ' apostrophes inside the SQL literals.
            sql = "delete temp_detail_ar where invid='" & Replace(Convert.ToString(Ck1.Rows(e.RowIndex).Cells(1).Value), "'", "''") & "' and custid='" & Replace(Convert.ToString(Ck1.Rows(e.RowIndex).Cells(0).Value), "'", "''") & "' and arid='" & Replace(Trim(txtbillid.Text), "'", "''") & "';"
            CN.Execute(sql)
            Ck1.EndEdit()
            ' The grid is rebuilt by getdata, so i and j are captured first. The same position is
            ' reselected only if it still exists: for example, row 4 comes back only when at least
            ' 5 rows reload.
            Ck1.Rows.Clear()
            getdata()
            If Ck1.Rows.Count > i Then
                Ck1.CurrentCell = Ck1.Rows(i).Cells(j)
                Ck1.Rows(i).Selected = True
            End If
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sql As String
        With Ck1
            If CbmCus.Items.Count < 0 Or .Rows.Count < 0 Then Exit Sub
            For i = 0 To .Rows.Count - 1
                ' The grid is not reloaded here. Each deleted row is flipped to "No" in place, and
                ' every row gets column 7 set to "True" and a blue background.
                If .Rows(i).Cells(6).Value = "Yes" And BillStatus = 0 Then
                    sql = "delete temp_detail_ar where invid='" & Replace(Convert.ToString(Ck1.Rows(i).Cells(1).Value), "'", "''") & "' and custid='" & Replace(Convert.ToString(Ck1.Rows(i).Cells(0).Value), "'", "''") & "' and arid='" & Replace(Trim(txtbillid.Text), "'", "''") & "';"
                    CN.Execute(sql)
                    .Rows(i).Cells(6).Value = "No"
                End If
                .Rows(i).Cells(7).Value = "True"
                .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 185, 209, 234)
            Next
        End With
    End Sub
    Private Sub CbmCus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbmCus.SelectedIndexChanged
        Dim dt As DataTable
        ' CN is reopened with SITDAT when it is not open, so the lookup works after the connection
        ' drops.
        If CN.State <> ADODB.ObjectStateEnum.adStateOpen Then
            CN.Open(SITDAT)
        End If
        ' The typed or selected id is looked up in ARCUS. Only NAMECUST is used, and an unknown id
        ' clears the name box.
        dt = New BaseClass.BaseODBCIO("SELECT IDCUST, NAMECUST,CODETERR FROM ARCUS where IDCUST='" & Replace(CbmCus.Text, "'", "''") & "'", CN).options.QueryDT
        If dt.Rows.Count > 0 Then
            txCustName.Text = dt.Rows(0).Item("NAMECUST").ToString.Trim
        Else
            txCustName.Text = ""
        End If
    End Sub

    Private Sub Ck1_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Ck1.ColumnHeaderMouseClick

        ' Columns 3, 4 and 5 sort by invoice date, due date and amount due. A second click on the
        ' same column gives DESC, and a third returns to ascending because the DESC string no
        ' longer matches. Moving to another column starts ascending: from " Order by AROBL.DATEDUE
        ' DESC ", a click on column 3 gives " Order by AROBL.DATEINVC ".
        If e.ColumnIndex = 3 Or e.ColumnIndex = 4 Or e.ColumnIndex = 5 Then
            If e.ColumnIndex = 3 Then
                If Order = " Order by AROBL.DATEINVC " Then
                    Order = " Order by AROBL.DATEINVC DESC "
                Else
                    Order = " Order by AROBL.DATEINVC "
                End If
            End If
            If e.ColumnIndex = 4 Then
                If Order = " Order by AROBL.DATEDUE " Then
                    Order = " Order by AROBL.DATEDUE DESC "
                Else
                    Order = " Order by AROBL.DATEDUE "
                End If
            End If
            If e.ColumnIndex = 5 Then
                If Order = " Order by AROBL.AMTDUETC " Then
                    Order = " Order by AROBL.AMTDUETC DESC "
                Else
                    Order = " Order by AROBL.AMTDUETC "
                End If
            End If
            ' btngo_Click reruns the query with the new Order.
            btngo_Click(Nothing, Nothing)
        Else
            ' Any other header clears Order without reloading, so the visible rows keep their
            ' order until the next query.
            Order = ""

        End If
        Exit Sub

    End Sub
    Private Sub BtNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNew.Click
        Ck1.Rows.Clear()
        billno = ""
        custid = ""
        custname = ""
        txtbillid.Text = ""
        ' Clearing TmpPASTE makes a later validation of any bill number run in full.
        TmpPASTE = ""
        chk2.Checked = False
        CbmCus.Items.Clear()
        CbmCus.Text = ""
        txCustName.Text = ""
        billno = ""
        txtbillid.Text = "*** NEW ***"
        dte1.Value = Now
        ' The string "0" converts implicitly to the numeric status, so CheckStatusBill unlocks
        ' editing for the new bill.
        BillStatus = "0"
        CheckStatusBill()
    End Sub
    Public Sub CheckStatusBill()
        ' Only status 1 locks the form; every other value leaves saving, deleting and the editable
        ' columns enabled. Column 7 and ApplyAmount always switch read-only together.
        If BillStatus = 1 Then
            btnsave1.Enabled = False
            btnsave1.BackColor = Color.LightGray
            btndel.Enabled = False
            btndel.BackColor = Color.LightGray
            chk2.Enabled = False
            Ck1.Columns(7).ReadOnly = True
            Ck1.Columns("ApplyAmount").ReadOnly = True
            Button1.Enabled = False
        Else
            btnsave1.Enabled = True
            btnsave1.BackColor = Color.FromArgb(255, 255, 192)
            btndel.Enabled = True
            btndel.BackColor = Color.FromArgb(255, 255, 192)
            chk2.Enabled = True
            Ck1.Columns(7).ReadOnly = False
            Ck1.Columns("ApplyAmount").ReadOnly = False
            Button1.Enabled = True
        End If

    End Sub
    Private Sub Ch_showAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch_showAll.CheckedChanged
        Try
            Ck1.Rows.Clear()
            ' getdata runs only when the combo holds customers, so toggling before a bill is
            ' loaded just empties the grid.
            If CbmCus.Items.Count > 0 Then getdata()
        Catch ex As Exception
            ' Errors go to a daily log named log plus year, two-digit month and two-digit day, in
            ' the startup folder.
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString() & "BtnGo " & ex.Source & ":" & ex.Message)
        End Try
    End Sub
    Private Sub Ch_showAll_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ch_showAll.Validated
    End Sub
    Private Sub txtbillid_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbillid.Validated
        Dim dt1 As DataTable
        Dim sql As String
        ' Leaving the box with the bill that was last handled does nothing, so focus changes do
        ' not reload the grid.
        If txtbillid.Text = TmpPASTE Then Exit Sub
        TmpPASTE = txtbillid.Text.Trim
        sql = ""

        sql = "  SELECT  TEMP_HEAD_AR.arid,TEMP_HEAD_AR.ADDNAME,TEMP_HEAD_AR.ADDDETAIL,VPOST "
        sql = sql & "   FROM TEMP_HEAD_AR LEFT JOIN"
        sql = sql & "   TEMP_DETAIL_AR  ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
        sql = sql & " WHERE TEMP_HEAD_AR.ARID = '" & Replace(Trim(txtbillid.Text), "'", "''") & "'"
        sql = sql & " GROUP BY TEMP_HEAD_AR.arid,TEMP_HEAD_AR.ADDNAME,TEMP_HEAD_AR.ADDDETAIL,VPOST "
        sql = sql & " ORDER BY TEMP_HEAD_AR.ADDNAME"
        dt1 = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
        ' For an unknown bill number the box reverts to the current billno, or to "*** NEW ***"
        ' when none is loaded. Nothing else is reset.
        If dt1.Rows.Count = 0 Then
            txtbillid.Text = IIf(Trim(billno) = "", "*** NEW ***", billno)
            TmpPASTE = txtbillid.Text
            Exit Sub
        End If

        Try
            ' All form state is cleared before the found bill loads, so customers and rows from
            ' the previous bill do not mix in.
            billno = ""
            custid = ""
            custname = ""
            Ck1.Rows.Clear()
            txtbillid.Text = ""
            TmpPASTE = ""
            chk2.Checked = False
            CbmCus.Items.Clear()
            CbmCus.Text = ""
            txCustName.Text = ""

            billno = Trim(dt1.Rows(0).Item("arid").ToString)
            custid = Trim(dt1.Rows(0).Item("ADDNAME").ToString)
            custname = Trim(dt1.Rows(0).Item("ADDDETAIL").ToString)
            ' VPOST becomes BillStatus ("0" when NULL). CheckStatusBill treats 1 as posted and read-only.
            BillStatus = Val(dt1.Rows(0).Item("VPOST").ToString)

            ' A matching header whose arid trims to nothing is treated as a new bill.
            If billno = "" Then
                txtbillid.Text = "*** NEW ***"
                TmpPASTE = ""
                dte1.Value = Now
                Exit Sub
            End If
            txtbillid.Text = billno
            TmpPASTE = billno

            ' Each distinct ADDNAME on the bill becomes a combo item.
            sql = "  SELECT   TEMP_HEAD_AR.ADDNAME "
            sql = sql & "   FROM TEMP_HEAD_AR LEFT JOIN"
            sql = sql & "   TEMP_DETAIL_AR  ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
            sql = sql & " WHERE TEMP_HEAD_AR.ARID = '" & Replace(Trim(billno), "'", "''") & "'"
            sql = sql & " GROUP BY  TEMP_HEAD_AR.ADDNAME"
            sql = sql & " ORDER BY TEMP_HEAD_AR.ADDNAME"
            dt1 = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
            If dt1.Rows.Count > 0 Then
                For i As Integer = 0 To dt1.Rows.Count - 1
                    CbmCus.Items.Add(dt1.Rows(i).Item("ADDNAME"))
                Next
            End If

            ' Selecting index 0 raises CbmCus_SelectedIndexChanged, which fills the customer name.
            ' getdata1 then loads the rows, and CheckStatusBill applies the posted lock.
            CbmCus.SelectedIndex = 0
            getdata1()
            CheckStatusBill()


        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString() & "btnf_Click " & ex.Source & ":" & ex.Message)
        End Try
    End Sub

    Private Sub txtbillid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtbillid.KeyDown
        If e.KeyCode = Keys.F5 Then
            ' F5 runs btnf_Click with no sender or event arguments.
            btnf_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Holds the last FinderEditingControl the grid showed. CellValidating skips its check until
    ''' one has appeared.
    ''' </summary>
    Public WithEvents ApplyAmountEditor As BaseClass.FinderEditingControl
    Private Sub Ck1_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles Ck1.EditingControlShowing
        ' Editor types are matched by full type name. Max is taken from column 5 of the current
        ' row, and the cell value is copied in only when it does not exceed Maximum.
        If e.Control.GetType().FullName = GetType(BaseClass.FinderEditingControl).ToString Then
            ApplyAmountEditor = e.Control
            ApplyAmountEditor.Max = Ck1.Rows(Ck1.CurrentRow.Index).Cells(5).Value
            If Ck1.CurrentCell.Value <= ApplyAmountEditor.Maximum Then
                ApplyAmountEditor.Value = Ck1.CurrentCell.Value
            End If
        End If
    End Sub


    Private Sub Ck1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Ck1.CellClick
        ' Clicking an ApplyAmount cell opens the editor with its text selected, unless the current
        ' row's column 5 amount is negative.
        If Ck1.Columns(e.ColumnIndex).Name = "ApplyAmount" And e.RowIndex > -1 Then
            If Ck1.CurrentRow.Cells(5).Value < 0 Then
                Exit Sub
            End If
            Ck1.BeginEdit(True)
        End If
    End Sub

    Private Sub Ck1_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles Ck1.CellValidating
        If Ck1.Columns(e.ColumnIndex).Name = "ApplyAmount" And ApplyAmountEditor IsNot Nothing Then
            ' ApplyAmountEditor is the last editor shown and stays Nothing until one appears. Cancelling
            ' keeps focus in the cell until the amount is within Max.
            If e.FormattedValue > ApplyAmountEditor.Max Then
                ' Cancelling keeps the user in the cell until the amount is no greater than the
                ' editor's Max.
                e.Cancel = True
                SetFocusControls(ApplyAmountEditor, ToolTipIcon.Warning, "Apply Amount < Amount Due." & Environment.NewLine & "Please try again", "", "")
            End If
        End If
    End Sub

    Private Sub Ck1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Ck1.CellEnter
        ' Only row 0 is checked. A blank Comment2 is filled from Comment1 whenever any cell is
        ' entered.
        If Ck1.Rows.Item(0).Cells("Comment2").Value = "" Then
            Ck1.Rows.Item(0).Cells("Comment2").Value = Ck1.Rows.Item(0).Cells("Comment1").Value
        End If
    End Sub

    Private Sub Ck1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Ck1.CellContentClick
        ' The same default is applied on content clicks, so Comment2 is filled even when no
        ' cell-enter event fired.
        If Ck1.Rows.Item(0).Cells("Comment2").Value = "" Then
            Ck1.Rows.Item(0).Cells("Comment2").Value = Ck1.Rows.Item(0).Cells("Comment1").Value
        End If
    End Sub


End Class
