' Lists temporary billing notes from TEMP_HEAD_AR in a grid, with each note's invoice total and
' invoice count taken from TEMP_DETAIL_AR, and lets the user post, delete, open or create notes.
' Load opens two ADODB connections: cn for the note tables and CC for the PJBILLFORMAT setting
' that remembers whether posted notes are listed. GetData rebuilds the grid and sets the button
' states, and almost every action ends by calling it. The shared variables billno and BillStatus
' carry the selected note between this form, the search dialog and FrmPasteBill, and GetData
' reselects the row whose ID matches billno.
Imports ADODB
Public Class FrmBatchPaste
    Dim c As New Cls_conn
    Dim F As New BaseClass.FILEIO(My.Application.Info.DirectoryPath & "\FMSCONN.ini")
    ''' <summary>
    ''' Connection for the TEMP_HEAD_AR, TEMP_DETAIL_AR, TEMP_DETAIL_AR_PORTION and HEAD_PASTE
    ''' queries. It is opened with SITDAT in Load, so no handler can query before the form has
    ''' loaded.
    ''' </summary>
    Dim cn As New ADODB.Connection
    ''' <summary>
    ''' Connection used only for reading and writing the PastePOST flag in PJBILLFORMAT. It is
    ''' opened with PGCON in Load.
    ''' </summary>
    Dim CC As New ADODB.Connection
#Region "ToolBar"
    ''' <summary>
    ''' The search dialog leaves its choice in the shared billno. GetData then finds the row by
    ''' billno, so an empty result reloads the list with no row picked.
    ''' </summary>
    Private Sub btnfind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfind2.Click
        Dim search As New FrmBillSearch
        search.ShowDialog()
        If billno <> "" Then
            txtbillid.Text = billno
        Else
            txtbillid.Text = ""
        End If
        GetData(billno)
    End Sub


    ''' <summary>
    ''' Cell 6 holds the formatted invoice count, and a note with no detail rows shows "0". Posting
    ''' sets vpost=1 on the header only, and the grid is then reloaded.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(6).Value = "0" Then
            MessageBox.Show("ไม่มี Invoice ในใบวางบิลนี้", "ไม่สามารถ Post ได้", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If MessageBox.Show("ยืนยันการ Post ใบวางบิลเลขที่ " & Me.GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value, "Comfirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim SQL As String = "Update TEMP_HEAD_AR set vpost=1 where  ARID ='" & SqlEscape(CStr(Me.GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value)) & "' "
            cn.Execute(SQL)
            ' The scroll position and row index are saved before the reload because GetData clears
            ' and refills the grid.
            Dim indexRow As Integer = GV_show.FirstDisplayedScrollingRowIndex
            Dim IndexCell As Integer = GV_show.CurrentCell.RowIndex
            ' CheckBill resets billno from the ID box. If the box is empty or the ID is unknown,
            ' billno is cleared and the reload selects nothing.
            If CheckBill(Me.txtbillid.Text.Trim) Then
                GetData(billno)
            Else
                GetData("")
            End If
            ' Scrolling and selection are restored only while posted notes are listed. With the
            ' filter on, the note just posted drops out of the list, and the saved index may point
            ' past the end.
            If GV_show.Rows.Count >= indexRow And Ch_post.Checked Then
                GV_show.FirstDisplayedScrollingRowIndex = indexRow
                GV_show.CurrentCell = GV_show.Rows(IndexCell).Cells(1)
            End If
            ' The Post/Open status of the now-selected row decides whether posting and deleting
            ' stay available.
            If GV_show.RowCount > 0 Then
                If GV_show.SelectedRows(0).Cells(5).Value = "Post" Then
                    btnSave.Enabled = False
                    btnSave.BackColor = Color.LightGray
                    btndel.Enabled = False
                    btndel.BackColor = Color.LightGray
                Else
                    btnSave.Enabled = True
                    btnSave.BackColor = Color.FromArgb(255, 255, 192)
                    btndel.Enabled = True
                    btndel.BackColor = Color.FromArgb(255, 255, 192)
                End If
            End If
        End If
    End Sub

    Private Sub close1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close1.Click
        Me.Close()
    End Sub

    Private Sub BtRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtRefresh.Click
        GetData(billno)
    End Sub

#End Region
    ''' <summary>
    ''' Both connections must be open before the first query. The PastePOST row for the company
    ''' ComID must exist because Rows(0) is read directly, and "1" means posted notes are shown.
    ''' </summary>
    Private Sub FrmBatchPaste_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cn.Open(SITDAT)
        CC.Open(PGCON)
        Dim DT As DataTable
        DT = New BaseClass.BaseODBCIO("select PastePOST from PJBILLFORMAT where ID='" & SqlEscape(CStr(ComID)) & "'", CC).options.QueryDT
        If DT.Rows(0).Item(0).ToString = "1" Then
            Ch_post.Checked = True
        Else
            Ch_post.Checked = False
        End If

        GetData("")

    End Sub
    ''' <summary>
    ''' The query left-joins the details, so a note without invoices still appears, with Amount 0
    ''' and NoID 0. The row to select comes from the shared billno.
    ''' </summary>
    Public Sub GetData(ByVal paste As String)
        Dim SQL As String = ""
        Dim DT As DataTable
        SQL = " Select H.ARID,ADDNAME ,ADDDETAIL ,DATEOPEN,isnull(SUM(d.amount),0)as Amount ,isnull(vpost,0)as vpost ,COUNT(invid)as NoID  " & Environment.NewLine
        SQL += " from TEMP_HEAD_AR as H left join TEMP_DETAIL_AR as D on (H.ARID =D.ARID ) " & Environment.NewLine
        ' While the box is unchecked, only notes whose vpost is 0 or null are listed.
        If Ch_post.Checked = False Then
            SQL += " where  isnull(vpost,0)=0"
        End If
        SQL += " group by  H.ARID,ADDNAME ,ADDDETAIL ,DATEOPEN ,vpost " & Environment.NewLine
        SQL += " ORDER BY H.ARID " & Environment.NewLine
        DT = New BaseClass.BaseODBCIO(SQL, cn).options.QueryDT
        GV_show.Rows.Clear()
        If DT.Rows.Count > 0 Then
            For I As Integer = 0 To DT.Rows.Count - 1
                GV_show.Rows.Add()

                GV_show.Rows(I).Cells(0).Value = DT.Rows(I)(0).ToString.Trim
                GV_show.Rows(I).Cells(1).Value = DT.Rows(I)(1).ToString.Trim
                GV_show.Rows(I).Cells(2).Value = DT.Rows(I)(2).ToString.Trim
                ' DATEOPEN is expected as an eight-character yyyyMMdd string. Characters 7–8, then
                ' 5–6, then 1–4 give dd/MM/yyyy. A shorter value makes Substring throw.
                GV_show.Rows(I).Cells(3).Value = DT.Rows(I)(3).ToString.Trim.Substring(6, 2) & "/" & DT.Rows(I)(3).ToString.Trim.Substring(4, 2) & "/" & DT.Rows(I)(3).ToString.Trim.Substring(0, 4)
                ' The sum is shown with thousands separators and two decimals, so 1234.5 becomes
                ' "1,234.50".
                GV_show.Rows(I).Cells(4).Value = CDec(DT.Rows(I)(4).ToString.Trim).ToString("#,##0.00")
                ' The "Post" text set here is what the button-state checks in other handlers
                ' compare against.
                GV_show.Rows(I).Cells(5).Value = IIf(DT.Rows(I)(5).ToString.Trim = "1", "Post", "Open")
                GV_show.Rows(I).Cells(6).Value = CDec(DT.Rows(I)(6).ToString.Trim).ToString("#,##0")
            Next
            ' The loop scrolls to the row whose ID equals billno, makes it current and stops at
            ' the first match.
            For i = 0 To GV_show.RowCount - 1
                If billno <> "" Then
                    If GV_show.Rows(i).Cells(0).Value = billno Then
                        GV_show.FirstDisplayedScrollingRowIndex = i
                        GV_show.CurrentCell = GV_show.Rows(i).Cells(1)
                        GV_show.Rows(i).Cells(1).Selected = True
                        Exit For
                    End If
                End If
            Next
        End If
        ' With rows present, the first selected row's status decides save and delete, and Open is
        ' always allowed. An empty grid disables all three buttons.
        If GV_show.RowCount > 0 Then
            If GV_show.SelectedRows(0).Cells(5).Value = "Post" Then
                btnSave.Enabled = False
                btnSave.BackColor = Color.LightGray
                btndel.Enabled = False
                btndel.BackColor = Color.LightGray
            Else
                btnSave.Enabled = True
                btnSave.BackColor = Color.FromArgb(255, 255, 192)
                btndel.Enabled = True
                btndel.BackColor = Color.FromArgb(255, 255, 192)
            End If
            BtOpen.Enabled = True
            BtOpen.BackColor = Color.FromArgb(255, 255, 192)
        Else
            btnSave.Enabled = False
            btnSave.BackColor = Color.LightGray
            btndel.Enabled = False
            btndel.BackColor = Color.LightGray
            BtOpen.Enabled = False
            BtOpen.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub GV_show_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GV_show.CellMouseClick
        ' A click on a header row or header column gives index -1 and leaves the buttons
        ' unchanged.
        If e.RowIndex = -1 Or e.ColumnIndex = -1 Then
            Exit Sub
        End If
        If GV_show.Rows(e.RowIndex).Cells(5).Value = "Post" Then
            btnSave.Enabled = False
            btnSave.BackColor = Color.LightGray
            btndel.Enabled = False
            btndel.BackColor = Color.LightGray
        Else
            btnSave.Enabled = True
            btnSave.BackColor = Color.FromArgb(255, 255, 192)
            btndel.Enabled = True
            btndel.BackColor = Color.FromArgb(255, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' The shared note state is cleared so FrmPasteBill starts a new note. After it closes, the
    ''' list reloads and selects whatever billno the dialog left behind.
    ''' </summary>
    Private Sub BtNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNew.Click
        Dim newbill As New FrmPasteBill
        billno = ""
        BillStatus = "0"
        billno = ""
        booktax = ""
        newbill.ShowDialog()
        GetData(billno)
    End Sub

    ''' <summary>
    ''' The edit form is prefilled with the current row's ID. For an existing note, its ADDNAME
    ''' values are loaded into CbmCus, the first is selected and getdata1 is called before the
    ''' dialog opens.
    ''' </summary>
    Private Sub BtOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtOpen.Click
        Dim PEdit As New FrmPasteBill
        PEdit.txtbillid.Text = GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value
        If PEdit.txtbillid.Text <> "" Then
            Dim sql As String = ""
            Dim DT As New DataTable
            billno = PEdit.txtbillid.Text
            sql = "  SELECT   TEMP_HEAD_AR.ADDNAME "
            sql += "   FROM TEMP_HEAD_AR LEFT OUTER JOIN "
            sql += "   TEMP_DETAIL_AR  ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID "
            sql += " WHERE TEMP_HEAD_AR.ARID = '" & SqlEscape(Trim(PEdit.txtbillid.Text.Trim)) & "'"
            sql += " GROUP BY  TEMP_HEAD_AR.ADDNAME "
            sql += " ORDER BY TEMP_HEAD_AR.ADDNAME "
            DT = New BaseClass.BaseODBCIO(sql, cn).options.QueryDT
            If DT.Rows.Count > 0 Then
                For i As Integer = 0 To DT.Rows.Count - 1
                    PEdit.CbmCus.Items.Add(DT.Rows(i)("ADDNAME"))
                Next
            End If
            ' SelectedIndex 0 requires the query to have returned at least one ADDNAME, which
            ' holds when the header row still exists.
            PEdit.CbmCus.SelectedIndex = 0
            PEdit.getdata1()
        Else
            PEdit.txtbillid.Text = "*** NEW ***"
            BillStatus = "0"
        End If
        ' BillStatus is finally set from the grid's Post/Open text, which overrides the value set
        ' in the new-note branch: "1" for posted and "0" otherwise.
        If GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(5).Value = "Post" Then
            BillStatus = "1"
        Else
            BillStatus = "0"
        End If
        PEdit.ShowDialog()
        GetData(billno)
    End Sub

    Private Sub GV_show_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GV_show.CellDoubleClick
        ' Double-clicking the column header row is ignored. Any other cell opens the current note,
        ' just like the Open button.
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        BtOpen_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' When focus leaves the box, a known ID reloads the list with that note selected. An unknown
    ''' ID clears the box.
    ''' </summary>
    Private Sub txtbillid_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbillid.Validated
        If CheckBill(Me.txtbillid.Text.Trim) Then
            GetData(billno)
        Else
            txtbillid.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' On success, billno and BillStatus are taken from the header row and the box is rewritten
    ''' with the trimmed ID. An empty Value returns False even if a header has an empty ARID, and on
    ''' failure both shared values are cleared.
    ''' </summary>
    Function CheckBill(ByVal Value As String) As Boolean
        Dim sql As String = ""
        Dim DT As New DataTable
        sql += " select H.ARID,vpost,ADDNAME "
        sql += " from TEMP_HEAD_AR as H "
        sql += " where H.ARID ='" & SqlEscape(Value) & "' "
        DT = New BaseClass.BaseODBCIO(sql, cn).options.QueryDT
        If DT.Rows.Count > 0 And Value <> "" Then
            billno = DT.Rows(0)(0).ToString.Trim
            BillStatus = DT.Rows(0)(1).ToString.Trim
            txtbillid.Text = IIf(billno.Trim = "", "", billno)
            Return True
        Else
            billno = ""
            BillStatus = ""
            Return False
        End If

    End Function

    ''' <summary>
    ''' Each apostrophe is doubled so the value stays inside a quoted SQL literal: A'B becomes A''B.
    ''' </summary>
    Private Function SqlEscape(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub btndel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndel.Click
        Try
            Dim DT As New DataTable
            If MessageBox.Show("เลขที่ใบวางบิล " & Me.GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value & "  ต้องการลบข้อมูลนี้ออกหรือไม่", "เตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                ' A note whose ARID is in HEAD_PASTE already has a receipt, so it cannot be
                ' deleted.
                Dim sql As String = "Select ARID from HEAD_PASTE where ARID ='" & SqlEscape(Trim(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value)) & "'"
                DT = New BaseClass.BaseODBCIO(sql, cn).options.QueryDT
                If DT.Rows.Count > 0 Then
                    MessageBox.Show("เลขที่ใบวางบิล " & Me.GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value & " ได้ออกใบเสร็จรับเงินแล้ว ไม่สามารถแก้ไขได้", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' Partial invoices (PORTION=1) get their billed amount back before the note is
                ' deleted. Where a portion row exists, the amount is added to both AMOUNT and
                ' AMOUNTDUE, so a portion holding 600 after 400 was billed returns to 1000. Each
                ' invoice without a portion row gets one recreated with AMOUNTDUE equal to AMOUNT.
                ' This step reads TEMP_DETAIL_AR, so it must stay ahead of the deletes in the same
                ' batch.
                sql = "if exists(select * from TEMP_DETAIL_AR where ARID = '" & SqlEscape(Trim(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value)) & "' and PORTION=1) " & Environment.NewLine
                sql += " begin " & Environment.NewLine
                sql += " 	if exists(select * from TEMP_DETAIL_AR_PORTION where INVID  in(select INVID  from TEMP_DETAIL_AR where ARID = '" & SqlEscape(Trim(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value)) & "' and PORTION=1)) " & Environment.NewLine
                sql += " 	begin " & Environment.NewLine
                sql += " 		Update PR set PR.AMOUNT = PR.AMOUNT + ar.AMOUNT,PR.AMOUNTDUE = PR.AMOUNTDUE + ar.AMOUNT " & Environment.NewLine
                sql += " 		from TEMP_DETAIL_AR AR inner join TEMP_DETAIL_AR_PORTION PR on ar.INVID =pr.INVID and ar.portion=1 and ar.ARID ='" & SqlEscape(Trim(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value)) & "' " & Environment.NewLine
                sql += " 	end " & Environment.NewLine
                sql += " 	begin " & Environment.NewLine
                sql += " 		insert into TEMP_DETAIL_AR_PORTION(INVID,[TYPE],POID,DATEINV ,DUEDATE ,DESC1 ,AMOUNT ,AMOUNTDUE ,CUSTID ,CUSNAME ) " & Environment.NewLine
                sql += " 		select INVID ,[TYPE],POID,DATEINV ,DUEDATE,DESC1,AMOUNT,AMOUNT,CUSTID ,CUSNAME " & Environment.NewLine
                sql += " 		from TEMP_DETAIL_AR " & Environment.NewLine
                sql += " 		where INVID  in(select INVID  from TEMP_DETAIL_AR where ARID = '" & SqlEscape(Trim(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value)) & "' and PORTION=1) and ARID = '" & SqlEscape(Trim(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value)) & "' and INVID not in (select INVID from TEMP_DETAIL_AR_PORTION)" & Environment.NewLine
                sql += " 	end " & Environment.NewLine
                sql += " end " & Environment.NewLine

                ' Header and detail deletes go in the same Execute, after the portion-restoring
                ' step that still needs the detail rows.
                sql += "delete from TEMP_HEAD_AR where ARID = '" & SqlEscape(Trim(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value)) & "';" & Environment.NewLine
                sql += "delete from TEMP_DETAIL_AR where ARID = '" & SqlEscape(Trim(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value)) & "'" & Environment.NewLine
                cn.Execute(sql)
                ' Reload after the delete; the deleted note no longer matches any row, so nothing
                ' stays selected for it.
                GetData(billno)
            End If
        Catch ex As Exception
            ' Any failure in the queries or the grid access is shown as a message, and the list is
            ' left as it was.
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Ch_post_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ch_post.CheckedChanged
        ' Sending TAB moves focus off the checkbox so its Validated handler runs right away,
        ' reloading the list and saving the choice.
        SendKeys.Send("{TAB}")
    End Sub

    Private Sub Ch_post_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ch_post.Validated
        ' The grid is reloaded with the new filter first. The choice is then written to
        ' PJBILLFORMAT for ComID so the next Load restores it.
        GetData(billno)
        If Ch_post.Checked = True Then
            CC.Execute("UPDATE PJBILLFORMAT SET PastePOST='1' where ID='" & SqlEscape(CStr(ComID)) & "'")
        Else
            CC.Execute("UPDATE PJBILLFORMAT SET PastePOST='0' where ID='" & SqlEscape(CStr(ComID)) & "'")
        End If
    End Sub

    Private Sub txtbillid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtbillid.KeyDown
        ' F5 in the ID box opens the same search dialog as the find button.
        If e.KeyCode = Keys.F5 Then
            btnfind2_Click(Nothing, Nothing)
        End If
    End Sub
End Class
