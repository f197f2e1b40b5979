' Manages the receipt-bill form's header: choosing receipt or tax numbering, building the next
' receipt and tax numbers from PJBILLFORMAT, starting a new bill, and loading a customer, an AR
' record or an existing bill when txtbill or txtpaste is validated. The form fields book, booktax,
' billno, custname, BillType, BillStatus and tmpPaste carry the current bill across these
' handlers. A successful lookup clears them, refills datag5 and ends with CheckStatusBill. "***
' NEW ***" in txtbill or txtpaste marks a bill with no saved number. Printsplit selects which
' columns a typed bill number is matched against and whether Group_Header is shown.
Imports System.Data.SqlClient
Partial Public Class FrmReceiptBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The radio state picks which number box is editable. The UPDATE and the ReceiptBillType
    ''' assignment run on every CheckedChanged, whether Ra_Receipt became checked or unchecked, so
    ''' they follow whichever handler fires last.
    ''' </summary>
    Private Sub Ra_Receipt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ra_Receipt.CheckedChanged

        If Ra_Receipt.Checked = True Then
            tx_RunReceipt.Enabled = True
            tx_RunTax.Enabled = False
        Else
            tx_RunReceipt.Enabled = False
            tx_RunTax.Enabled = True
        End If
        ' Stores '1' in PJBILLFORMAT.ReceiptBillType for the company row ComID, matching the
        ' in-memory ReceiptBillType = 1 set next.
        C0.Execute("UPDATE PJBILLFORMAT set ReceiptBillType='1' where ID='" & ComID & "'")
        ReceiptBillType = 1
    End Sub

    ''' <summary>
    ''' Mirror of Ra_Receipt_CheckedChanged. It swaps which box is enabled and stores
    ''' ReceiptBillType 0 both in PJBILLFORMAT and in memory, again on both checking and unchecking.
    ''' </summary>
    Private Sub Ra_Tax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ra_Tax.CheckedChanged

        If Ra_Tax.Checked = True Then
            tx_RunTax.Enabled = True
            tx_RunReceipt.Enabled = False
        Else
            tx_RunTax.Enabled = False
            tx_RunReceipt.Enabled = True
        End If
        C0.Execute("UPDATE PJBILLFORMAT set ReceiptBillType='0' where ID='" & ComID & "'")
        ReceiptBillType = 0

    End Sub

    ''' <summary>
    ''' Reads the receipt-number settings for company ComID without changing them, so calling it
    ''' twice returns the same number until something else advances RECEIPTID1_NEXT.
    ''' </summary>
    Function receiptbill() As String ' ผลลัพท์คือ RC-00001
        Dim cBill_prefix As String = ""
        Dim cBill_Number As String = ""
        Dim strSql = "select PASTE_PREFIX, PASTE_LEN, PASTE_NEXT, RECEIPTID1_PREFIX, RECEIPTID1_LEN, RECEIPTID1_NEXT, RECEIPTID2_PREFIX, RECEIPTID2_LEN, RECEIPTID2_NEXT from PJBILLFORMAT where ID ='" & ComID & "' "
        Dim dt = (New BaseClass.BaseODBCIO(strSql, C0)).options.QueryDT
        ' With no PJBILLFORMAT row for the company, the fixed fallback gives "RC-" & "00001".
        If dt.Rows.Count = 0 Then
            cBill_prefix = "RC-"
            cBill_Number = "00001"
        Else
            ' Only the RECEIPTID1 columns are used. SetFormat is given the next value and the
            ' configured length to build the number part.
            cBill_prefix = dt.Rows(0)("RECEIPTID1_PREFIX")
            cBill_Number = SetFormat(dt.Rows(0)("RECEIPTID1_NEXT"), dt.Rows(0)("RECEIPTID1_LEN"))
        End If
        ' Both parts are trimmed before joining, so padded prefix values such as "RC- " still
        ' produce "RC-00001".
        Return cBill_prefix.Trim & cBill_Number.Trim
    End Function

    ''' <summary>
    ''' Same as receiptbill but built from the RECEIPTID2 columns, and used for the tax-number box
    ''' tx_RunTax.
    ''' </summary>
    Function receiptbillVat() As String ' ผลลัพท์คือ RC-00001
        Dim cBill_prefix As String = ""
        Dim cBill_Number As String = ""
        Dim strSql = "select PASTE_PREFIX, PASTE_LEN, PASTE_NEXT, RECEIPTID1_PREFIX, RECEIPTID1_LEN, RECEIPTID1_NEXT, RECEIPTID2_PREFIX, RECEIPTID2_LEN, RECEIPTID2_NEXT from PJBILLFORMAT where ID ='" & ComID & "' "
        Dim dt = (New BaseClass.BaseODBCIO(strSql, C0)).options.QueryDT
        If dt.Rows.Count = 0 Then
            cBill_prefix = "RC-"
            cBill_Number = "00001"
        Else
            cBill_prefix = dt.Rows(0)("RECEIPTID2_PREFIX")
            cBill_Number = SetFormat(dt.Rows(0)("RECEIPTID2_NEXT"), dt.Rows(0)("RECEIPTID2_LEN"))
        End If
        Return cBill_prefix.Trim & cBill_Number.Trim
    End Function

    ''' <summary>
    ''' Resets the form to an unsaved bill: it clears the bill state and the grid, fills both number
    ''' boxes with the next numbers, and marks txtpaste and txtbill as "*** NEW ***".
    ''' </summary>
    Private Sub BtNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNew.Click
        custname = ""
        book = ""
        booktax = ""
        BillType = ""
        txtbill.Text = ""
        datag5.Rows.Clear()
        txtbill.Text = ""
        tx_RunReceipt.Text = receiptbill()
        tx_RunTax.Text = receiptbillVat()
        txtpaste.Text = "*** NEW ***"
        dtepaste.Value = Now
        txtbill.Text = "*** NEW ***"
        ' Clearing tmpPaste means the next txtbill validation will not take the unchanged-text
        ' early exit.
        tmpPaste = ""
        ' BillStatus "0" is the state that lets datag5_CellDoubleClick delete lines.
        BillStatus = "0"
        CheckStatusBill()
        ' The header group is shown only when receipts and tax documents are not split.
        If Printsplit = False Then
            Group_Header.Visible = True
        Else

            Group_Header.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking column 7 of a line marked "Yes" deletes that invoice line from the current
    ''' bill while BillStatus is 0, then reloads the grid.
    ''' </summary>
    Private Sub datag5_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datag5.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex = 7 Then
            Dim rowIndex, columnIndex As Integer
            rowIndex = e.RowIndex
            columnIndex = e.ColumnIndex

            If datag5.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Yes" And BillStatus = 0 Then
                Dim strSql As String = ""
                ' BillType chooses the key column. A receipt bill matches DETAIL_PASTE.BILLID and
                ' a tax bill matches TAXID, both against txtpaste. INVID comes from grid column 1.
                If BillType = "RECEIPT" Then
                    strSql = "delete from DETAIL_PASTE " & _
                    " where BILLID ='" & SqlText(txtpaste.Text.Trim) & "' and INVID ='" & SqlText(datag5.Rows(e.RowIndex).Cells(1).Value) & "';"
                ElseIf BillType = "TAX" Then
                    strSql = "delete from DETAIL_PASTE " & _
                   " where TAXID ='" & SqlText(txtpaste.Text.Trim) & "' and INVID ='" & SqlText(datag5.Rows(e.RowIndex).Cells(1).Value) & "';"

                End If
                CN.Execute(strSql)
                ' The grid is cleared and refilled through getdata for the same bill number, so it
                ' shows what remains after the delete.
                datag5.Rows.Clear()
                getdata(txtpaste.Text.Trim)
                ' The old position is reselected only if it still exists. For example, after
                ' double-clicking index 4 of five rows, a reload with one row fewer has Count 4,
                ' so nothing is selected.
                If datag5.Rows.Count > rowIndex Then
                    datag5.CurrentCell = datag5.Rows(rowIndex).Cells(columnIndex)
                    datag5.Rows(rowIndex).Selected = True
                End If
            End If
        End If


    End Sub

    Private Sub datag55_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex = 7 Then
            Dim rowIndex, columnIndex As Integer
            rowIndex = e.RowIndex
            columnIndex = e.ColumnIndex

        End If
    End Sub

    Private Sub txtbill_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbill.Validated

        ' tmpPaste holds the last trimmed txtbill value that was handled. Leaving the box without
        ' changing it skips the database lookup.
        If txtbill.Text.Trim <> tmpPaste Then
            tmpPaste = txtbill.Text.Trim
        Else
            Exit Sub
        End If
        Dim sql2 As String = ""
        ' In customer mode the text is matched as an arcus customer id. Otherwise it is matched as
        ' a TEMP_HEAD_AR ARID, and the inner join means only AR headers with at least one
        ' TEMP_DETAIL_AR line are found.
        If ReceiptCustomer = True Then
            sql2 = " select * from arcus where idcust='" & SqlText(Trim(txtbill.Text)) & "'"
        Else
            sql2 = "  SELECT  TEMP_HEAD_AR.arid,TEMP_HEAD_AR.ADDNAME,TEMP_HEAD_AR.ADDDETAIL,VPOST "
            sql2 = sql2 & "   FROM TEMP_HEAD_AR Inner JOIN"
            sql2 = sql2 & "   TEMP_DETAIL_AR  ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
            sql2 = sql2 & " WHERE TEMP_HEAD_AR.ARID = '" & SqlText(Trim(txtbill.Text)) & "'"
            sql2 = sql2 & " GROUP BY TEMP_HEAD_AR.arid,TEMP_HEAD_AR.ADDNAME,TEMP_HEAD_AR.ADDDETAIL,VPOST "
            sql2 = sql2 & " ORDER BY TEMP_HEAD_AR.ADDNAME"
        End If

        Dim dt1 = (New BaseClass.BaseODBCIO(sql2, CN)).options.QueryDT
        ' No match puts back the previous billno, or "*** NEW ***" if there was none, and records
        ' that text in tmpPaste so it is not looked up again.
        If dt1.Rows.Count = 0 Then
            If ReceiptCustomer = True Then
                txtbill.Text = IIf(Trim(billno) = "", "*** NEW ***", billno)
            Else
                txtbill.Text = IIf(Trim(billno) = "", "*** NEW ***", billno)
            End If
            tmpPaste = txtbill.Text
        Else
            ' A match starts a fresh bill for this customer or AR record, so the previous bill's
            ' identifiers are cleared first.
            custname = ""
            book = ""
            booktax = ""
            BillType = ""
            billno = ""

            If ReceiptCustomer = True Then
                datag5.Rows.Clear()
                ' The VAT rows are loaded separately only when Printsplit is set.
                getdata("")
                If Printsplit = True Then
                    getdataVat("")
                End If
                tx_RunReceipt.Text = receiptbill()
                tx_RunTax.Text = receiptbillVat()
                txtpaste.Text = "*** NEW ***"
                dtepaste.Value = Now
                If Not Printsplit Then
                    Group_Header.Visible = True
                Else

                    Group_Header.Visible = False
                End If
                BillStatus = "0"
                CheckStatusBill()

            Else
                datag5.Rows.Clear()
                If Not txtbill.Text = "" Then
                    ' In AR mode billno keeps the typed ARID, while the customer branch leaves
                    ' billno empty.
                    billno = txtbill.Text
                    getdata("")
                    If Printsplit = True Then
                        getdataVat("")
                    End If
                    tx_RunReceipt.Text = receiptbill()
                    tx_RunTax.Text = receiptbillVat()
                End If
                txtpaste.Text = "*** NEW ***"
                dtepaste.Value = Now
                If Not Printsplit Then
                    Group_Header.Visible = True
                Else

                    Group_Header.Visible = False
                End If
                BillStatus = "0"
                CheckStatusBill()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finds an existing bill by the number typed in txtpaste and loads it, or falls back to the
    ''' previous or new state when nothing matches.
    ''' </summary>
    Private Sub txtpaste_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpaste.Validated

        Dim StrSQL As String = ""
        If Not Printsplit Then
            ' Unsplit mode selects the matched number TMP1.BID as both BILLID and TAXID, so book
            ' and booktax end up equal.
            StrSQL = " SELECT     tmp1.BID AS BILLID,tmp1.BID AS TAXID, HEAD_PASTE.ID, HEAD_PASTE.ARID,HEAD_PASTE.GROUPNAME, HEAD_PASTE.ADDNAME, HEAD_PASTE.ADDDETAIL,TMP1.TT, isnull(HEAD_PASTE .VPOST,0)as VPOST  "
        Else
            StrSQL = " SELECT  HEAD_PASTE.BILLID,HEAD_PASTE.TAXID,HEAD_PASTE.ID,HEAD_PASTE.ARID,HEAD_PASTE.GROUPNAME,HEAD_PASTE.ADDNAME as ADDNAME ,DETAIL_PASTE.CUSNAME as ADDDETAIL,isnull(HEAD_PASTE .VPOST,0)as VPOST "
        End If
        StrSQL = StrSQL & "   FROM         HEAD_PASTE LEFT JOIN "
        StrSQL = StrSQL & "   DETAIL_PASTE ON HEAD_PASTE.ID = DETAIL_PASTE.ID "
        If Not Printsplit Then
            ' TMP1 lists every receipt number (TT 'RECEIPT') and every tax number (TT 'TAX'), so a
            ' typed number is found whether it is a BILLID or a TAXID.
            StrSQL = StrSQL & " inner join (select BILLID as BID,'RECEIPT' as TT from HEAD_PASTE UNION all select TAXID as BID,'TAX' as TT from HEAD_PASTE )as TMP1 on tmp1.BID = HEAD_PASTE.BILLID or tmp1.BID =HEAD_PASTE.TAXID "
        Else
            ' In split mode the detail lines must share both the header ID and its BILLID, and
            ' only BILLID is matched.
            StrSQL = StrSQL & " AND HEAD_PASTE.BILLID = DETAIL_PASTE.BILLID "
        End If
        If Not Printsplit Then
            StrSQL = StrSQL & " WHERE  tmp1.BID<>''"
        Else
            StrSQL = StrSQL & " WHERE HEAD_PASTE.BILLID<>''"
        End If
        ' A missing TTYPE counts as 0. ReceiptCustomer True gives "='1'", so customer receipts and
        ' the other kind are kept apart.
        StrSQL = StrSQL & " and isnull(HEAD_PASTE.TTYPE,0)='" & IIf(ReceiptCustomer = True, 1, 0) & "'"
        If Not Printsplit Then
            StrSQL = StrSQL & " and TMP1.BID ='" & SqlText(Trim(txtpaste.Text)) & "'"
        Else
            StrSQL = StrSQL & " and HEAD_PASTE.BILLID ='" & SqlText(Trim(txtpaste.Text)) & "'"
        End If
        StrSQL = StrSQL & " group by HEAD_PASTE.BILLID, HEAD_PASTE.TAXID, HEAD_PASTE.ID, HEAD_PASTE.ARID, HEAD_PASTE.GROUPNAME, HEAD_PASTE.ADDNAME,DETAIL_PASTE.CUSNAME,HEAD_PASTE.VPOST,HEAD_PASTE.ADDDETAIL "
        If Not Printsplit Then
            ' TMP1's columns are added to the GROUP BY because unsplit mode selects them.
            StrSQL = StrSQL & " ,tmp1.BID,TMP1.TT  ORDER BY BILLID "
        Else
            StrSQL = StrSQL & "   ORDER BY HEAD_PASTE.BILLID"
        End If

        Dim dt2 = (New BaseClass.BaseODBCIO(StrSQL, CN)).options.QueryDT
        ' No bill found: txtbill and txtpaste go back to billno and book, or "*** NEW ***". Only
        ' the new case reloads the grid with getdata("").
        If dt2.Rows.Count = 0 Then
            txtbill.Text = IIf(Trim(billno) = "", "*** NEW ***", billno)
            tmpPaste = txtbill.Text
            txtpaste.Text = IIf(Trim(book) = "", "*** NEW ***", book)
            If txtpaste.Text = "*** NEW ***" Then
                getdata("")
            End If
        Else
            custid = ""
            custname = ""
            book = ""
            billno = ""
            booktax = ""
            BillType = ""
            txtbill.Text = ""
            txtpaste.Text = ""
            tmpPaste = txtbill.Text
            datag5.Rows.Clear()
            chk5.Checked = False
            ' Only the first row, in bill-number order, is used.
            book = Trim(dt2.Rows(0)("BILLID").ToString)
            booktax = Trim(dt2.Rows(0)("TAXID").ToString)
            billno = Trim(dt2.Rows(0)("ARID").ToString)
            If ((Not book = "") Or (Not billno = "")) Then
                txtbill.Text = billno
                tmpPaste = txtbill.Text
                txtpaste.Text = IIf(book.Trim = "", "*** NEW ***", book)
                Call GetDataLIST()

                ' Group_Header is hidden for an existing unsplit bill and shown for a new one. A
                ' split bill with a number leaves it unchanged.
                If Not Printsplit And (Not txtpaste.Text = "*** NEW ***") Then
                    Group_Header.Visible = False

                ElseIf txtpaste.Text = "*** NEW ***" Then
                    Group_Header.Visible = True
                End If

            Else

                txtpaste.Text = "*** NEW ***"
                dtepaste.Value = Now
                txtbill.Text = "*** NEW ***"
                tmpPaste = txtbill.Text
                BillStatus = "0"
                Group_Header.Visible = True
            End If

            CheckStatusBill()
        End If

    End Sub

    ''' <summary>
    ''' Variant of txtpaste_Validated keyed on TAXID. Its query filters only on a non-empty TAXID
    ''' and on TTYPE, then takes the first row in TAXID order.
    ''' </summary>
    Private Sub txtpasteVat_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sql2 As String = ""
        sql2 = " SELECT  HEAD_PASTE.BILLID,HEAD_PASTE.TAXID,HEAD_PASTE.ID,HEAD_PASTE.ARID,HEAD_PASTE.GROUPNAME,HEAD_PASTE.ADDNAME as ADDNAME ,DETAIL_PASTE.CUSNAME as ADDDETAIL,isnull(HEAD_PASTE .VPOST,0)as VPOST "
        sql2 = sql2 & "   FROM         HEAD_PASTE LEFT JOIN "
        sql2 = sql2 & "   DETAIL_PASTE ON HEAD_PASTE.ID = DETAIL_PASTE.ID "
        sql2 = sql2 & " AND HEAD_PASTE.TAXID = DETAIL_PASTE.TAXID "
        sql2 = sql2 & " WHERE HEAD_PASTE.TAXID <>''"
        sql2 = sql2 & " and isnull(HEAD_PASTE.TTYPE,0)='" & IIf(ReceiptCustomer = True, 1, 0) & "'"
        sql2 = sql2 & " group by HEAD_PASTE.BILLID, HEAD_PASTE.TAXID, HEAD_PASTE.ID, HEAD_PASTE.ARID, HEAD_PASTE.GROUPNAME, HEAD_PASTE.ADDNAME,DETAIL_PASTE.CUSNAME,HEAD_PASTE.VPOST,HEAD_PASTE.ADDDETAIL "
        sql2 = sql2 & " ORDER BY HEAD_PASTE.TAXID"

        Dim dt2 = (New BaseClass.BaseODBCIO(sql2, CN)).options.QueryDT
        If dt2.Rows.Count = 0 Then
            txtbill.Text = IIf(Trim(billno) = "", "*** NEW ***", billno)
            tmpPaste = txtbill.Text
            txtpaste.Text = IIf(Trim(book) = "", "*** NEW ***", book)
            If txtpaste.Text = "*** NEW ***" Then
                getdata("")
            End If
        Else
            custid = ""
            custname = ""
            book = ""
            billno = ""
            booktax = ""
            BillType = ""
            txtbill.Text = ""
            txtpaste.Text = ""
            tmpPaste = txtbill.Text
            datag5.Rows.Clear()
            chk5.Checked = False
            book = Trim(dt2.Rows(0)("BILLID").ToString)
            booktax = Trim(dt2.Rows(0)("TAXID").ToString)
            billno = Trim(dt2.Rows(0)("ARID").ToString)
            If Not book = "" Or Not (billno = "") Then
                txtbill.Text = billno
                tmpPaste = txtbill.Text
                txtpaste.Text = IIf(book.Trim = "", "*** NEW ***", book)
                GetDataLIST()
                ' Unlike txtpaste_Validated, split mode with a number found hides Group_Header
                ' explicitly.
                If Not Printsplit And Not (txtpaste.Text = "*** NEW ***") Then
                    Group_Header.Visible = False

                ElseIf Not Printsplit And txtpaste.Text = "*** NEW ***" Then
                    Group_Header.Visible = True
                ElseIf Printsplit = True Then
                    Group_Header.Visible = False
                End If
            Else
                txtpaste.Text = "*** NEW ***"
                dtepaste.Value = Now
                txtbill.Text = "*** NEW ***"
                tmpPaste = txtbill.Text
                BillStatus = "0"
                Group_Header.Visible = True
            End If
            CheckStatusBill()
        End If

    End Sub

    Private Sub txtbill_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtbill.KeyDown
        If (e.KeyCode = Keys.F5) Then
            ' F5 opens the matching find handler. Nothing is passed for sender and e, so
            ' btnfind1_Click must not depend on either.
            btnfind1_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtpaste_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtpaste.KeyDown
        If (e.KeyCode = Keys.F5) Then
            ' Same F5 shortcut for txtpaste through btnfind2_Click, which likewise receives
            ' Nothing arguments.
            btnfind2_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub txtpasteVat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyCode = Keys.F5) Then
            btnfind3_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub datag5_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datag5.CellEnter
        ' Entering any cell fills row 0's Column18 from Column17 when Column18 is blank. Under
        ' VB's string comparison, a cell Value of Nothing also equals "".
        If datag5.Rows(0).Cells("Column18").Value = "" Then
            datag5.Rows(0).Cells("Column18").Value = datag5.Rows(0).Cells("Column17").Value
        End If
    End Sub


    Private Sub datag55_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a '...' SQL literal, for example A'B
    ''' becomes A''B. Prefixing "" turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace("" & value, "'", "''")
    End Function

End Class
