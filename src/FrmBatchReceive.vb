' Lists the receipt and tax documents stored in HEAD_PASTE with their DETAIL_PASTE totals, and
' lets the user post, delete, search for, create and open them. GetData is the one path that
' rebuilds the grid from the database and then sets which action buttons are enabled. The
' data-changing and dialog handlers call it again afterwards, passing the values book, billno and
' booktax so a chosen row can be reselected. Those values, with BillStatus, custname and BillType,
' are not declared in this class; CheckBill and the dialogs this form opens read and write them.
' Load must run first, because it opens both connections and reads the saved show-posted setting
' that GetData's filter depends on.
Imports ADODB
Imports BaseClass

Public Class FrmBatchReceive
    Dim c As New Cls_conn
    Dim F As New FILEIO(My.Application.Info.DirectoryPath & "\FMSCONN.ini")
    ''' <summary>
    ''' Opened from SITDAT on load and closed on FormClosed; every HEAD_PASTE and DETAIL_PASTE query
    ''' and update in this form goes through it.
    ''' </summary>
    Dim CN As New Connection
    ''' <summary>
    ''' Opened from PGCON; used here only to read and write the ReceivePOST flag in PJBILLFORMAT for
    ''' ComID.
    ''' </summary>
    Dim CC As New Connection


    Private Sub btnfind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfind2.Click


        Dim rc As New FrmReceiveSearch
        rc.receiptmode = "ALL"
        rc.ShowDialog()

        ' The search dialog reports its choice through the values book and billno, so the grid is
        ' reloaded only when both were filled in.
        If book <> "" And billno <> "" Then

            txtpaste.Text = IIf(billno.Trim = "", "*** NEW ***", billno)
            GetData(book, IIf(billno.Trim = "", booktax, billno))
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Column 9 holds the invoice count formatted by GetData, so a header with no detail rows
        ' reads exactly "0" and cannot be posted.
        If GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(9).Value = "0" Then
            MessageBox.Show("ไม่มี Invoice ในใบเสร็จรับเงินนี้", "ไม่สามารถ Post ได้", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("ยืนยันการ Post ใบเสร็จรับเงินเลขที่ " & GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(1).Value, "Comfirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim str As String = ""
            Dim args As New System.Collections.Generic.List(Of String)

            ' The ? placeholders are positional, so each args entry must be added in the same
            ' order as its placeholder. Every condition starts with "and", so 1=1 keeps the where
            ' valid when the PasteBill cell is empty.
            str = "Update HEAD_PASTE set vpost=1 where 1=1"

            ' Column 2 is ARID, column 1 is the document number, and column 8 tells whether that
            ' number is a BILLID ("RECEIPT") or a TAXID, which picks the column to match.
            If GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(2).Value <> "" Then
                str = str & " and HEAD_PASTE.ARID =? "
                args.Add(CStr(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(2).Value))
            End If
            If GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(8).Value = "RECEIPT" Then
                If GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(1).Value <> "" Then
                    str = str & "  and HEAD_PASTE.BILLID=? "
                    args.Add(CStr(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(1).Value))
                End If
            Else
                If GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(1).Value <> "" Then
                    str = str & "  and HEAD_PASTE.TAXID=? "
                    args.Add(CStr(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(1).Value))
                End If

            End If


            ' ExecuteWithParams gets the values as parameters in placeholder order, so document
            ' numbers are never pasted into the SQL text.
            ExecuteWithParams(CN, str, args.ToArray())
            ' Scroll position and current row are taken before the reload, because GetData clears
            ' and refills the grid.
            Dim firstShownRow As Integer = GV_show.FirstDisplayedScrollingRowIndex
            Dim currentRow As Integer = GV_show.CurrentCell.RowIndex

            ' CheckBill refreshes the values from the number in the search box; if that number no
            ' longer matches, the grid reloads with nothing preselected.
            If CheckBill(txtpaste.Text.Trim) = True Then
                GetData(book, IIf(billno.Trim = "", booktax, billno))
            Else
                GetData("", "")
            End If
            ' The old position is restored only when posted rows are shown, because only then does
            ' the just-posted row stay in the grid at its old index.
            If GV_show.Rows.Count >= firstShownRow And Ch_post.Checked = True Then
                GV_show.FirstDisplayedScrollingRowIndex = firstShownRow
                GV_show.CurrentCell = GV_show.Rows(currentRow).Cells(1)


            End If
            ' The button state follows the selected row after the restore, using the same
            ' Post/Open rule as GetData.
            If GV_show.RowCount = 0 Then
            ElseIf GV_show.SelectedRows(0).Cells(7).Value = "Post" Then
                btnSave.Enabled = False
                btnSave.BackColor = Color.LightGray
                btndelete.Enabled = False
                btndelete.BackColor = Color.LightGray

            Else
                btnSave.Enabled = True
                btnSave.BackColor = Color.FromArgb(255, 255, 192)
                btndelete.Enabled = True
                btndelete.BackColor = Color.FromArgb(255, 255, 192)

            End If
        End If
    End Sub

    Private Sub close1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close1.Click
        Me.Close()
    End Sub

    Private Sub FrmBatchReceive_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Only connections that are actually open get closed, which avoids an error if Load failed
        ' before opening them.
        If CN.State = ADODB.ObjectStateEnum.adStateOpen Then CN.Close()
        If CC.State = ADODB.ObjectStateEnum.adStateOpen Then CC.Close()
    End Sub




    Private Sub BtRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtRefresh.Click

        GetData(book, IIf(billno.Trim = "", booktax, billno))
    End Sub

    Private Sub FrmBatchReceive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CN.Open(SITDAT)
        CC.Open(PGCON)
        ' Rows(0) assumes PJBILLFORMAT has a row for ComID; a stored "1" means posted documents
        ' are listed as well.
        If New BaseODBCIO(" select ReceivePOST from PJBILLFORMAT where ID='" & ComID & "'", CC).options.QueryDT.Rows(0)(0) = "1" Then
            Ch_post.Checked = True
        Else
            Ch_post.Checked = False
        End If
        ' The first load passes empty numbers, so no row is selected on purpose.
        GetData("", "")

    End Sub
    Sub GetData(ByVal BillID As String, ByVal TaxID As String)
        Dim str As String = ""
        Dim tmp As System.Data.DataTable
        ' TMP1 stacks every BILLID as RECEIPT and every TAXID as TAX, so a header carrying both
        ' numbers gives two grid rows, one per number, with TT showing which. Amount sums and
        ' countINV counts the joined detail rows.
        str = " SELECT     HEAD_PASTE.id,TMP1.BID as BILLID,HEAD_PASTE.ARID ,HEAD_PASTE.ADDNAME ,HEAD_PASTE.ADDDETAIL ,HEAD_PASTE.DATEOPEN , isnull(sum(DETAIL_PASTE.AMOUNT ),0)as Amount,(case when isnull(HEAD_PASTE.vpost,'0')='0' then 'Open' else 'Post' end)as VStatus ,TMP1.TT,COUNT(DETAIL_PASTE.INVID) as countINV ,HEAD_PASTE.TTYPE " & Environment.NewLine
        str &= " FROM         HEAD_PASTE left JOIN " & Environment.NewLine
        str &= "                       DETAIL_PASTE ON HEAD_PASTE.ID = DETAIL_PASTE.ID INNER JOIN " & Environment.NewLine
        str &= "                           (SELECT     BILLID AS BID, 'RECEIPT' AS TT " & Environment.NewLine
        str &= "                             FROM          HEAD_PASTE " & Environment.NewLine
        str &= "                             UNION ALL " & Environment.NewLine
        str &= "                             SELECT     TAXID AS BID, 'TAX' AS TT " & Environment.NewLine
        str &= "                             FROM         HEAD_PASTE) AS TMP1 ON TMP1.BID = HEAD_PASTE.BILLID OR TMP1.BID = HEAD_PASTE.TAXID " & Environment.NewLine
        ' Empty numbers are dropped, so a header with only a TAXID shows just its TAX row.
        str &= " WHERE     (TMP1.BID <> '') " & Environment.NewLine
        ' With the checkbox cleared, only headers whose vpost is null or 0 are listed.
        If Ch_post.Checked = False Then
            str = str & " and  isnull(HEAD_PASTE.vpost,'0')=0 "

        End If
        str &= " GROUP BY HEAD_PASTE.id,TMP1.BID ,HEAD_PASTE.ARID ,HEAD_PASTE.ADDNAME ,HEAD_PASTE.ADDDETAIL ,HEAD_PASTE.DATEOPEN ,HEAD_PASTE.vpost  ,TMP1.TT,HEAD_PASTE.TTYPE " & Environment.NewLine
        str &= " ORDER BY HEAD_PASTE.id,TMP1.BID " & Environment.NewLine

        tmp = New BaseODBCIO(str, CN).options.QueryDT

        ' The grid is rebuilt from scratch on every call, so row indices held by a caller are
        ' valid only if the same rows come back in the same order.
        GV_show.Rows.Clear()
        If tmp.Rows.Count > 0 Then

            For i As Integer = 0 To tmp.Rows.Count - 1

                GV_show.Rows.Add()
                GV_show.Rows(i).Cells(0).Value = tmp.Rows(i)(0).ToString.Trim
                GV_show.Rows(i).Cells(1).Value = tmp.Rows(i)(1).ToString.Trim
                GV_show.Rows(i).Cells(2).Value = tmp.Rows(i)(2).ToString.Trim
                GV_show.Rows(i).Cells(3).Value = tmp.Rows(i)(3).ToString.Trim
                GV_show.Rows(i).Cells(4).Value = tmp.Rows(i)(4).ToString.Trim
                ' DATEOPEN is read as a yyyyMMdd string: characters 7-8, 5-6 and 1-4 become
                ' dd/MM/yyyy. A value shorter than 8 characters throws here.
                GV_show.Rows(i).Cells(5).Value = tmp.Rows(i)(5).ToString.Trim.Substring(6, 2) & "/" & tmp.Rows(i)(5).ToString.Trim.Substring(4, 2) & "/" & tmp.Rows(i)(5).ToString.Trim.Substring(0, 4)
                ' For example, a raw amount of 1234.5 is shown as "1,234.50".
                GV_show.Rows(i).Cells(6).Value = CDec(tmp.Rows(i)(6).ToString.Trim).ToString("#,##0.00")
                GV_show.Rows(i).Cells(7).Value = tmp.Rows(i)(7).ToString.Trim
                GV_show.Rows(i).Cells(8).Value = tmp.Rows(i)(8).ToString.Trim
                ' The count gets a thousands separator, so zero invoices becomes "0", the value
                ' btnSave tests for.
                GV_show.Rows(i).Cells(9).Value = CDec(tmp.Rows(i)(9).ToString.Trim).ToString("#,##0")
                GV_show.Rows(i).Cells(10).Value = tmp.Rows(i)(10).ToString.Trim

            Next

            For i As Integer = 0 To GV_show.RowCount() - 1
                ' A row is preselected only when both numbers are given. The first argument is
                ' matched against column 2 and the second against column 1, and the first hit
                ' wins.
                If BillID <> "" And TaxID <> "" Then
                    If GV_show.Rows(i).Cells(2).Value = BillID And GV_show.Rows(i).Cells(1).Value = TaxID Then
                        GV_show.FirstDisplayedScrollingRowIndex = i
                        GV_show.CurrentCell = GV_show.Rows(i).Cells(1)
                        GV_show.Rows(i).Cells(1).Selected = True
                        Exit For
                    End If
                End If

            Next

        End If
        ' Post and Delete are enabled only for an Open row; Open needs just a non-empty grid.
        If GV_show.RowCount > 0 Then
            If GV_show.SelectedRows(0).Cells(7).Value = "Post" Then
                btnSave.Enabled = False
                btnSave.BackColor = Color.LightGray
                btndelete.Enabled = False
                btndelete.BackColor = Color.LightGray

            Else
                btnSave.Enabled = True
                btnSave.BackColor = Color.FromArgb(255, 255, 192)
                btndelete.Enabled = True
                btndelete.BackColor = Color.FromArgb(255, 255, 192)
            End If

            BtOpen.Enabled = True
            BtOpen.BackColor = Color.FromArgb(255, 255, 192)
        Else
            btnSave.Enabled = False
            btnSave.BackColor = Color.LightGray
            btndelete.Enabled = False
            btndelete.BackColor = Color.LightGray
            BtOpen.Enabled = False
            BtOpen.BackColor = Color.LightGray
        End If
    End Sub


    Private Sub GV_show_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GV_show.CellMouseClick
        ' A click on a header (index -1) leaves the buttons as they are.
        If e.RowIndex = -1 Or e.ColumnIndex = -1 Then

        Else
            If GV_show.Rows(e.RowIndex).Cells(7).Value = "Post" Then
                btnSave.Enabled = False
                btnSave.BackColor = Color.LightGray
                btndelete.Enabled = False
                btndelete.BackColor = Color.LightGray

            Else
                btnSave.Enabled = True
                btnSave.BackColor = Color.FromArgb(255, 255, 192)
                btndelete.Enabled = True
                btndelete.BackColor = Color.FromArgb(255, 255, 192)

            End If

        End If
    End Sub


    Private Sub BtNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNew.Click

        Dim rc As New FrmReceiptBill
        ' The values are cleared so the receipt dialog starts as a new document; whatever it
        ' leaves in them decides which row GetData selects afterwards.
        billno = ""
        BillStatus = "0"
        book = ""
        booktax = ""
        rc.ShowDialog()
        GetData(book, IIf(billno.Trim = "", booktax, billno))


    End Sub

    Private Sub BtOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtOpen.Click
        Dim rc As New FrmReceiptBill

        ' The dialog is filled from the current row: txtbill gets ARID (column 2) and txtpaste the
        ' document number (column 1).
        rc.txtbill.Text = GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(2).Value
        Dim str As String = "select BILLID,TAXID from head_paste where [ID]='" & Replace(CStr(GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(0).Value), "'", "''") & "'"
        Dim tmp As DataTable = New BaseODBCIO(str, CN).options.QueryDT
        rc.txtpaste.Text = GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(1).Value
        custname = GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(4).Value
        BillType = GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(8).Value
        ' Empty fields are shown as "*** NEW ***", and that marker is what book and billno then
        ' carry.
        rc.txtbill.Text = IIf(rc.txtbill.Text = "", "*** NEW ***", rc.txtbill.Text)
        rc.txtpaste.Text = IIf(rc.txtpaste.Text = "", "*** NEW ***", rc.txtpaste.Text)
        rc.tmpPaste = rc.txtbill.Text.Trim
        billno = rc.txtbill.Text
        book = rc.txtpaste.Text


        rc.GetDataLIST()
        ' The header group is hidden when Printsplit is off and an ARID exists. It is shown when
        ' this form's own search box holds the new-document marker.
        If Printsplit = False And rc.txtbill.Text <> "*** NEW ***" Then
            rc.Group_Header.Visible = False

        Else
            If txtpaste.Text = "*** NEW ***" Then
                rc.Group_Header.Visible = True
            End If
        End If

        ' The dialog gets BillStatus "1" for a posted row and "0" otherwise.
        If GV_show.Rows(GV_show.CurrentCell.RowIndex).Cells(7).Value = "Post" Then
            BillStatus = "1"
        Else
            BillStatus = "0"
        End If


        rc.ShowDialog()
        ' The reload uses the values as the dialog left them, so edits there can change which row
        ' is reselected.
        GetData(book, IIf(billno.Trim = "", booktax, billno))
    End Sub


    Private Sub GV_show_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GV_show.CellDoubleClick
        If e.RowIndex = -1 Then

        Else
            ' A double-click on a data row works like the Open button on the current row.
            BtOpen_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtpaste_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpaste.Validated
        ' On a match the grid reloads, selecting the row whose ARID and document number CheckBill
        ' found; an unknown number clears the box.
        If CheckBill(txtpaste.Text.Trim) = True Then
            GetData(billno, IIf(book.Trim = "", booktax, book))
        Else
            txtpaste.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Looks a number up as either a detail BILLID or TAXID and, on a match, fills the shared
    ''' values from the first row found; on no match, or on an empty value, it clears them all.
    ''' </summary>
    Function CheckBill(ByVal Value As String) As Boolean
        Dim str As String = ""
        Dim tmp As New DataTable
        Dim safeValue As String = Replace(Value, "'", "''")
        str &= " select d.BILLID,h.ARID,d.TAXID ,isnull(h.VPOST,0)as VPOST ,h.GROUPNAME, "
        ' The detail union keeps rows with a non-empty BILLID and rows with a non-empty TAXID,
        ' joined back to the header that carries the same number.
        str &= "  (case when D.BILLID <>'' then'RECEIPT'else 'TAX'end)as 'BillStatus' from HEAD_PASTE as H inner join ( "
        str &= " select *  from DETAIL_PASTE where BILLID<>'' "
        str &= " UNION ALL "
        str &= " select * from DETAIL_PASTE where TAXID<>'' "
        str &= " )as D on h.ID=d.ID and( h.BILLID =d.BILLID or h.TAXID =d.TAXID ) "
        str &= " where d.BILLID ='" & safeValue & "' OR d.TAXID='" & safeValue & "'"
        str &= " group by d.BILLID,h.ARID,d.TAXID ,h.VPOST ,h.GROUPNAME "

        tmp = New BaseODBCIO(str, CN).options.QueryDT
        ' The query still runs for an empty value, but an empty value is always treated as not
        ' found.
        If tmp.Rows.Count > 0 And Value <> "" Then
            book = tmp.Rows(0)("BILLID").ToString.Trim
            booktax = tmp.Rows(0)("TAXID").ToString.Trim
            billno = tmp.Rows(0)("ARID").ToString.Trim
            BillStatus = tmp.Rows(0)(3).ToString.Trim
            custname = tmp.Rows(0)(4).ToString.Trim
            BillType = tmp.Rows(0)(5).ToString.Trim

            ' The box shows the BILLID, or the TAXID when the match has no BILLID.
            txtpaste.Text = IIf(book.Trim = "", booktax.Trim, book.Trim)
            Return True
        Else
            book = ""
            booktax = ""
            billno = ""
            BillStatus = ""
            custname = ""
            BillType = ""
            Return False
        End If
    End Function

    Private Sub btndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btndelete.Click
        Try
            If MessageBox.Show("เลขที่ใบเสร็จรับเงิน " & Trim(GV_show.Rows(GV_show.CurrentRow.Index).Cells(1).Value) & " ใบนี้ต้องการลบออกหรือไม่", "เตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                Dim str As String = ""
                Dim docNo As String = Trim(CStr(GV_show.Rows(GV_show.CurrentRow.Index).Cells(1).Value))
                ' Details are deleted before headers. Each statement removes only records that
                ' have this number and an empty other number, so a header holding both a BILLID
                ' and a TAXID is not deleted here.
                str = "delete from DETAIL_PASTE  "
                str &= " where (BILLID = ? and TAXID='')"

                str &= " or (TAXID = ? and BILLID='')"

                ExecuteWithParams(CN, str, docNo, docNo)

                str = "delete from HEAD_PASTE  "
                str &= " where (BILLID = ? and TAXID='') or (TAXID = ? and BILLID='')"

                ExecuteWithParams(CN, str, docNo, docNo)

                ' Afterwards, any header whose BILLID or TAXID no longer appears in DETAIL_PASTE
                ' has that number blanked, so GetData stops listing it.
                str = "update HEAD_PASTE set BILLID ='' where ID in( select id from HEAD_PASTE where BILLID not in (select BILLID from DETAIL_PASTE ));" & Environment.NewLine
                str &= "update HEAD_PASTE set TAXID ='' where ID in( select id from HEAD_PASTE where TAXID not in (select TAXID from DETAIL_PASTE ));" & Environment.NewLine
                CN.Execute(str)
                GetData(book, IIf(billno.Trim = "", booktax, billno))
            End If
        Catch ex As Exception
            ' Any database error is shown to the user and the grid is left as it was.
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub Ch_post_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ch_post.CheckedChanged

        ' Moving focus away makes Ch_post_Validated run, which does the reload and saves the
        ' setting.
        SendKeys.Send("{TAB}")

    End Sub

    Private Sub Ch_post_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ch_post.Validated
        ' billno is trimmed below, so a Nothing value is replaced first.
        If billno Is Nothing Then
            billno = ""
        End If
        ' The reload picks up the new posted filter before the setting is stored.
        GetData(book, IIf(billno.Trim = "", booktax, billno))
        ' The checkbox state is saved per ComID, so the next Load restores it.
        If Ch_post.Checked = True Then

            CC.Execute("UPDATE PJBILLFORMAT SET ReceivePOST='1' where ID='" & ComID & "'")
        Else
            CC.Execute("UPDATE PJBILLFORMAT SET ReceivePOST='0' where ID='" & ComID & "'")
        End If

    End Sub

    Private Sub txtpaste_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtpaste.KeyDown
        ' F5 in the search box opens the same search dialog as btnfind2.
        If e.KeyCode = Keys.F5 Then
            btnfind2_Click(Nothing, Nothing)
        End If
    End Sub

End Class
