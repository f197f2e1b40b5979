' Fills the datag5 grid with the invoices of one billing document or customer, so that a receipt
' can be built from them. It also lets the user choose that source through a search dialog.
' btnfind1_Click runs the search form and sets txtbill and the shared selection values. It then
' calls getdata with an empty value, calls getdataVat when Printsplit is set, fills the running
' numbers from receiptbill and receiptbillVat, and finishes with CheckStatusBill. getdata builds a
' single SQL query from txtbill, txtpaste, ReceiptCustomer and Printsplit, runs it on cn and
' copies each result row into fixed grid columns. datag5_CellEndEdit keeps a row's highlight in
' step with its column 8 check box, using the same two colours as getdata.
Imports ADODB
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BaseClass
Partial Public Class FrmReceiptBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After a search, btnfind1_Click shows this group only when Printsplit is False.
    ''' </summary>
    Public WithEvents Group_Header As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' The value argument is a receipt id being reopened. Any non-empty value lets invoices already
    ''' pasted under that BILLID or TAXID stay listed. An empty value or "*** NEW ***" selects the
    ''' new-document branch of the Printsplit filter. A PJBILLFORMAT row for ComID must exist,
    ''' because Rows(0) is read without a count check.
    ''' </summary>
    Sub getdata(ByVal value As String)
        Dim sql, CODETAX As String


        Dim DT As New DataTable

        ' Only cc is opened here; the main query below runs on cn, which
        ' must already be open.
        If cc.State <> ADODB.ObjectStateEnum.adStateOpen Then cc.Open(PGCON)
        ' CODETAX holds the VATSUS column of the company's bill format row. It is used only as the
        ' LIKE pattern in the Printsplit filter further down.
        CODETAX = New BaseODBCIO("select * from PJBILLFORMAT where id='" & ComID & "'", cc).options.QueryDT.Rows(0)("VATSUS")
        ' YESNO is 'Yes' when at least one pasted detail row matches the invoice, the POID and the
        ' AR key. That key is D.CUSTID when H.TTYPE is 1, and the head's ARID otherwise. B is one
        ' pasted document id, using TAXID when BILLID is empty, and Isnull turns "none found" into
        ' ''.
        sql = " SELECT  distinct   TEMP_HEAD_AR.ARID, TEMP_DETAIL_AR.CUSTID, TEMP_DETAIL_AR.CUSNAME, TEMP_DETAIL_AR.INVID, TEMP_DETAIL_AR.DATEINV, TEMP_DETAIL_AR.DUEDATE, " & Environment.NewLine & _
                         "                       TEMP_DETAIL_AR.AMOUNT, TEMP_DETAIL_AR.DESC1, TEMP_DETAIL_AR.AMOUNTVAT, TEMP_DETAIL_AR.VAT, TEMP_DETAIL_AR.POID, " & Environment.NewLine & _
                         "                       TEMP_HEAD_AR.GROUPNAME,(CASE WHEN (Select COUNT(INVID) from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID))>0 then 'Yes'else'No' end) as YESNO,Isnull((select TOP 1 (case when BILLID ='' then TAXID else BILLID end ) from DETAIL_PASTE  where INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID group by (case when BILLID ='' then TAXID else BILLID end )),'') as B " & Environment.NewLine

        ' Rebill and COMMENT to COMMENT5 repeat the YESNO match, but only count pasted rows whose
        ' BILLID or TAXID equals the text in txtpaste. So they are filled only for invoices
        ' already on the document shown in txtpaste. Single quotes are doubled so the text stays
        ' inside the SQL literal.
        sql &= " ,isnull((Select distinct INVID from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & txtpaste.Text.Trim().Replace("'", "''") & "' or D.TAXID='" & txtpaste.Text.Trim().Replace("'", "''") & "')),'') as Rebill"
        sql &= " ,isnull((Select distinct COMMENT  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & txtpaste.Text.Trim().Replace("'", "''") & "' or D.TAXID='" & txtpaste.Text.Trim().Replace("'", "''") & "')),'') as COMMENT"
        sql &= " ,isnull((Select distinct COMMENT2  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & txtpaste.Text.Trim().Replace("'", "''") & "' or D.TAXID='" & txtpaste.Text.Trim().Replace("'", "''") & "')),'') as COMMENT2"
        sql &= " ,isnull((Select distinct COMMENT3  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & txtpaste.Text.Trim().Replace("'", "''") & "' or D.TAXID='" & txtpaste.Text.Trim().Replace("'", "''") & "')),'') as COMMENT3"
        sql &= " ,isnull((Select distinct COMMENT4  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & txtpaste.Text.Trim().Replace("'", "''") & "' or D.TAXID='" & txtpaste.Text.Trim().Replace("'", "''") & "')),'') as COMMENT4"
        sql &= " ,isnull((Select distinct COMMENT5  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & txtpaste.Text.Trim().Replace("'", "''") & "' or D.TAXID='" & txtpaste.Text.Trim().Replace("'", "''") & "')),'') as COMMENT5"


        ' The left joins to arobl, DETAIL_PASTE and HEAD_PASTE keep invoices that have no match.
        ' Because these joins can return one invoice several times, the select list is marked
        ' distinct.
        sql &= " FROM         TEMP_HEAD_AR INNER JOIN " & Environment.NewLine
        sql &= "                       TEMP_DETAIL_AR ON TEMP_HEAD_AR.ARID = TEMP_DETAIL_AR.ARID " & Environment.NewLine
        sql &= "            left join arobl on arobl.IDINVC =TEMP_DETAIL_AR.INVID left join " & Environment.NewLine
        sql &= "  DETAIL_PASTE as DP on (DP.INVID =TEMP_DETAIL_AR .INVID ) left outer join " & Environment.NewLine
        sql &= "  HEAD_PASTE as HP on (dp.BILLID =hp.BILLID or dp.TAXID =hp.TAXID ) and dp.ID =hp.ID " & Environment.NewLine
        sql &= "  left outer join HEAD_PASTE on TEMP_HEAD_AR .ARID = HEAD_PASTE .ARID  " & Environment.NewLine

        ' In customer mode, txtbill holds the value that btnfind1_Click copied from DTSet, and it
        ' is matched against ADDNAME. In the other mode, txtbill is an ARID.
        If ReceiptCustomer = True Then
            sql &= " WHERE     (TEMP_HEAD_AR.ADDNAME ='" & Trim(txtbill.Text).Replace("'", "''") & "') " & Environment.NewLine
        Else
            sql &= " WHERE     (TEMP_HEAD_AR.ARID='" & Trim(txtbill.Text).Replace("'", "''") & "') " & Environment.NewLine
        End If
        ' The key ARID:INVID:CUSTID is compared with the pasted key "customer-or-AR : INVID :
        ' ADDNAME". For example, invoice IV01 under ARID A1 with CUSTID C9 gives "A1:IV01:C9" and
        ' is dropped when a pasted row yields the same three parts. The two branches differ only
        ' in that customer mode also requires vpost = 1. The "((" opened here is closed by the
        ' "))" after the GROUP BY.
        If ReceiptCustomer = True Then
            sql = sql & " and isnull(TEMP_HEAD_AR.vpost,0)=1  " & " AND ((LTRIM(RTRIM(TEMP_DETAIL_AR.ARID)) + ':' +  LTRIM(RTRIM(TEMP_DETAIL_AR.INVID)) + ':' + LTRIM(RTRIM(TEMP_DETAIL_AR.CUSTID))) NOT IN "
            sql = sql & " (SELECT   (case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end) + ':' + LTRIM(RTRIM(D.INVID)) + ':' + LTRIM(RTRIM(H.ADDNAME)) AS Expr1 " & Environment.NewLine
        Else
            sql = sql & " AND ((LTRIM(RTRIM(TEMP_DETAIL_AR.ARID)) + ':' + LTRIM(RTRIM(TEMP_DETAIL_AR.INVID)) + ':' + LTRIM(RTRIM(TEMP_DETAIL_AR.CUSTID))) NOT IN "
            sql = sql & " (SELECT   (case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end) + ':' +  LTRIM(RTRIM(D.INVID)) + ':' + LTRIM(RTRIM(H.ADDNAME)) AS Expr1 " & Environment.NewLine

        End If
        sql = sql & "                             FROM          HEAD_PASTE AS H INNER JOIN " & Environment.NewLine
        sql = sql & "                                                    DETAIL_PASTE AS D ON H.ID = D.ID AND( H.BILLID = D.BILLID OR H.TAXID = D.TAXID )" & Environment.NewLine

        ' This filter is added for any non-empty value, including "*** NEW ***". It removes that
        ' document's own pasted rows from the NOT IN list, so a reopened document still shows its
        ' invoices.
        If value <> "" Then
            sql = sql & "                            where d.BILLID <>'" & value.Replace("'", "''") & "' and d.taxid<>'" & value.Replace("'", "''") & "' " & Environment.NewLine
        End If
        sql = sql & "                             GROUP BY (case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end), H.ADDNAME, D.INVID)) " & Environment.NewLine

        ' This keeps invoices whose AROBL.CODETAX1 is not like CODETAX. Both CASE arms give the
        ' same CODETAX, so the branches differ only in which INVID column is tested for null. An
        ' invoice with no arobl row has a NULL CODETAX1 and passes only through the OR clause.
        If Printsplit = True Then
            sql = sql & "  AND ((AROBL.CODETAX1 NOT LIKE " & Environment.NewLine
            If value <> "*** NEW ***" And Trim(value) <> "" Then
                sql = sql & "  CASE WHEN isnull(TEMP_DETAIL_AR.INVID,'')='' then '" & CODETAX.Replace("'", "''") & "' " & Environment.NewLine
                ' Inside this branch, value is never blank, so IIf always appends the OR clause.
                ' That clause both keeps rows pasted under this BILLID and closes the group.
                sql = sql & "  else '" & CODETAX.Replace("'", "''") & "' end) " & IIf(value.Trim = "", ")", " or DP.BILLID ='" & value.Replace("'", "''") & "') ") & Environment.NewLine

            Else
                sql = sql & "  CASE WHEN isnull(DP.INVID,'')='' then '" & CODETAX.Replace("'", "''") & "' " & Environment.NewLine
                ' An empty value closes the group with ")" alone. Any other value, "*** NEW ***"
                ' included, closes it with the OR clause on DP.BILLID.
                sql = sql & "  else '" & CODETAX.Replace("'", "''") & "' end) " & IIf(value.Trim = "", ")", " or DP.BILLID ='" & value.Replace("'", "''") & "') ") & Environment.NewLine
            End If
        End If
        ' Sorting YESNO descending places 'Yes' rows (invoices already pasted) ahead of 'No' rows.
        sql = sql & " ORDER BY YESNO DESC,TEMP_HEAD_AR.ARID , TEMP_DETAIL_AR.DATEINV,TEMP_DETAIL_AR.INVID" & Environment.NewLine


        ' The grid is cleared before rows are added, so grid row i always matches result row i.
        ' Cells 9 and 13 are never written here.
        DT = New BaseODBCIO(sql, cn).options.QueryDT
        With datag5
            .Rows.Clear()
            For i As Integer = 0 To DT.Rows.Count - 1
                .Rows.Add()
                ' The header of column 0 is reset on every row to match the mode: ARID in customer
                ' mode, CUSTID otherwise. With an empty result, the header keeps its previous
                ' text.
                If ReceiptCustomer = True Then
                    If IsDBNull(DT.Rows(i)("ARID")) = False Then
                        .Rows(i).Cells(0).Value = Trim(DT.Rows(i)("ARID"))
                    Else
                        .Rows(i).Cells(0).Value = ""
                    End If
                    .Columns(0).HeaderText = "เลขที่วางบิล"
                Else
                    If IsDBNull(DT.Rows(i)("CUSTID")) = False Then
                        .Rows(i).Cells(0).Value = Trim(DT.Rows(i)("CUSTID"))
                    Else
                        .Rows(i).Cells(0).Value = ""
                    End If

                    .Columns(0).HeaderText = "รหัสลูกค้า"
                End If
                If IsDBNull(DT.Rows(i)("INVID")) = False Then
                    .Rows(i).Cells(1).Value = DT.Rows(i)("INVID")
                Else
                    .Rows(i).Cells(1).Value = ""
                End If

                If IsDBNull(DT.Rows(i)("POID")) = False Then
                    .Rows(i).Cells(2).Value = Trim(DT.Rows(i)("POID"))
                Else
                    .Rows(i).Cells(2).Value = ""
                End If
                If IsDBNull(DT.Rows(i)("DATEINV")) = False Then
                    .Rows(i).Cells(3).Value = c.FormatDate(DT.Rows(i)("DATEINV"))
                Else
                    .Rows(i).Cells(3).Value = ""
                End If
                If IsDBNull(DT.Rows(i)("DUEDATE")) = False Then
                    .Rows(i).Cells(4).Value = c.FormatDate(DT.Rows(i)("DUEDATE"))
                Else
                    .Rows(i).Cells(4).Value = ""
                End If
                ' Cells 5 and 6 both receive AMOUNT with thousands separators and two decimals;
                ' for example, 1234.5 becomes "1,234.50". A null amount stores the number 0 rather
                ' than a formatted string, and the right alignment is not applied.
                If IsDBNull(DT.Rows(i)("AMOUNT")) = False Then
                    .Rows(i).Cells(5).Value = Format(DT.Rows(i)("AMOUNT"), "#,##0.00")
                    .Rows(i).Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    .Rows(i).Cells(5).Value = 0
                End If
                If IsDBNull(DT.Rows(i)("AMOUNT")) = False Then
                    .Rows(i).Cells(6).Value = Format(DT.Rows(i)("AMOUNT"), "#,##0.00")
                    .Rows(i).Cells(6).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    .Rows(i).Cells(6).Value = 0
                End If

                ' A 'Yes' row shows its pasted document id in cell 16, is ticked in cell 8 and
                ' gets the pale highlight. The REBILL block below then overrides the tick and the
                ' colour.
                If DT.Rows(i)("YESNO").ToString.Trim = "Yes" Then
                    .Rows(i).Cells(7).Value = "Yes"
                    .Rows(i).Cells(16).Value = DT.Rows(i)("B").ToString.Trim
                    .Rows(i).Cells(8).Value = True
                    .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                Else
                    .Rows(i).Cells(7).Value = "No"
                    .Rows(i).Cells(16).Value = ""
                    .Rows(i).Cells(8).Value = False
                    .Rows(i).DefaultCellStyle.BackColor = Color.White
                End If
                ' VAT and AMOUNTVAT are stored unformatted, unlike AMOUNT, and default to the
                ' number 0.
                If IsDBNull(DT.Rows(i)("AMOUNTVAT")) = False Then
                    .Rows(i).Cells(11).Value = DT.Rows(i)("AMOUNTVAT")
                Else
                    .Rows(i).Cells(11).Value = 0
                End If

                If IsDBNull(DT.Rows(i)("VAT")) = False Then
                    .Rows(i).Cells(10).Value = DT.Rows(i)("VAT")
                Else
                    .Rows(i).Cells(10).Value = 0
                End If

                If IsDBNull(DT.Rows(i)("DESC1")) = False Then
                    .Rows(i).Cells(12).Value = Trim(DT.Rows(i)("DESC1"))
                Else
                    .Rows(i).Cells(12).Value = ""
                End If

                If IsDBNull(DT.Rows(i)("GROUPNAME")) = False Then
                    .Rows(i).Cells(14).Value = Trim(DT.Rows(i)("GROUPNAME"))
                Else
                    .Rows(i).Cells(14).Value = ""
                End If

                If IsDBNull(DT.Rows(i)("CUSNAME")) = False Then
                    .Rows(i).Cells(15).Value = Trim(DT.Rows(i)("CUSNAME"))
                Else
                    .Rows(i).Cells(15).Value = ""
                End If
                ' This block runs after the YESNO block, so REBILL decides the final tick and
                ' colour. A row pasted on some other document ends up unticked and white, even
                ' though cell 7 still reads "Yes".
                If DT.Rows(i)("REBILL").ToString.Trim <> "" Then
                    .Rows(i).Cells(8).Value = True
                    .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                Else
                    .Rows(i).Cells(8).Value = False
                    .Rows(i).DefaultCellStyle.BackColor = Color.White
                End If
                ' Cells 17 to 21 hold the five comment columns, trimmed, with an empty string when
                ' the value is null.
                If IsDBNull(DT.Rows(i)("COMMENT")) = False Then
                    .Rows(i).Cells(17).Value = Trim(DT.Rows(i)("COMMENT"))
                Else
                    .Rows(i).Cells(17).Value = ""
                End If
                If IsDBNull(DT.Rows(i)("COMMENT2")) = False Then
                    .Rows(i).Cells(18).Value = Trim(DT.Rows(i)("COMMENT2"))
                Else
                    .Rows(i).Cells(18).Value = ""
                End If
                If IsDBNull(DT.Rows(i)("COMMENT3")) = False Then
                    .Rows(i).Cells(19).Value = Trim(DT.Rows(i)("COMMENT3"))
                Else
                    .Rows(i).Cells(19).Value = ""
                End If
                If IsDBNull(DT.Rows(i)("COMMENT4")) = False Then
                    .Rows(i).Cells(20).Value = Trim(DT.Rows(i)("COMMENT4"))
                Else
                    .Rows(i).Cells(20).Value = ""
                End If
                If IsDBNull(DT.Rows(i)("COMMENT5")) = False Then
                    .Rows(i).Cells(21).Value = Trim(DT.Rows(i)("COMMENT5"))
                Else
                    .Rows(i).Cells(21).Value = ""
                End If
            Next
        End With
    End Sub
   
    ''' <summary>
    ''' Runs one of two search dialogs depending on ReceiptCustomer, then reloads the grid and
    ''' resets the form to a new document. A cancelled search restores the saved shared values.
    ''' </summary>
    Private Sub btnfind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfind1.Click
        ' The shared selection values are saved so a cancelled search can put them back.
        Dim tmpbook As String = booK
        Dim tmpbooktax As String = booktax
        Dim tmpBill As String = billno
        Dim tmpCustID As String = custid
        Dim tmpCustname As String = custname
        Dim tmpstatus As String = BillStatus
        Dim tmpBillType As String = BillType

        ' custid and BillStatus are left unchanged before the dialog. Only these five values are
        ' blanked.
        custname = ""
        booK = ""
        booktax = ""
        BillType = ""
        billno = ""

        ' In customer mode, the search counts as successful only when FrmCusSearch returns Yes and
        ' DTSet has at least one row. The first cell of its first row becomes txtbill.
        If ReceiptCustomer = True Then
            Dim fs As New FrmCusSearch
            If fs.ShowDialog <> Windows.Forms.DialogResult.Yes Then
                booK = tmpbook
                custid = tmpCustID
                custname = tmpCustname
                BillStatus = tmpstatus
                booktax = tmpbooktax
                billno = tmpBill
                BillType = tmpBillType
                Exit Sub
            Else
                If DTSet.Rows.Count > 0 Then
                    datag5.Rows.Clear()
                    txtbill.Text = DTSet.Rows(0)(0)
                    tmpPaste = txtbill.Text
                    billno = txtbill.Text
                    ' getdata runs before getdataVat and before the running numbers are fetched.
                    ' txtpaste is set to "*** NEW ***" only after these calls.
                    getdata("")
                    If Printsplit = True Then
                        getdataVat("")
                    End If
                    
                    tx_RunReceipt.Text = receiptbill()
                    tx_RunTax.Text = receiptbillVat()
                    txtpaste.Text = "*** NEW ***"
                    dtepaste.Value = Now
                    ' The header group is hidden when the split print mode is on, matching the
                    ' extra getdataVat load above.
                    If Printsplit = False Then
                        Group_Header.Visible = True
                    Else
                        Group_Header.Visible = False
                    End If
                    BillStatus = "0"
                    CheckStatusBill()
                Else
                    ' This restore runs when the dialog returns Yes but DTSet is empty. In that
                    ' case the grid and txtbill are left untouched.
                    booK = tmpbook
                    custid = tmpCustID
                    custname = tmpCustname
                    BillStatus = tmpstatus
                    BillType = tmpBillType
                End If
            End If
        Else
            ' In bill mode, billno is read after FrmBillSearch returns Yes. An empty billno leaves
            ' the grid cleared and txtbill blank, but the form is still reset to a new document
            ' below.
            Dim fs As New FrmBillSearch
            fs.ARRECEIPT = True
            If fs.ShowDialog = Windows.Forms.DialogResult.Yes Then
                txtbill.Text = ""
                tmpPaste = txtbill.Text
                datag5.Rows.Clear()
                If billno <> "" Then
                    txtbill.Text = billno
                    tmpPaste = txtbill.Text
                    getdata("")
                    If Printsplit = True Then
                        getdataVat("")
                    End If
                    tx_RunReceipt.Text = receiptbill()
                    tx_RunTax.Text = receiptbillVat()
                End If
                ' These resets run whether or not billno was found, so the form always ends in the
                ' new-document state after a confirmed search.
                txtpaste.Text = "*** NEW ***"
                dtepaste.Value = Now
                If Printsplit = False Then
                    Group_Header.Visible = True
                Else
                    Group_Header.Visible = False
                End If
                BillStatus = "0"
                CheckStatusBill()
            Else
                booK = tmpbook
                custid = tmpCustID
                custname = tmpCustname
                BillStatus = tmpstatus
                BillType = tmpBillType
            End If
        End If


    End Sub
   
    Private Sub close1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only edits in the check column 8 change a row's colour. They use the same highlight and
    ''' white that getdata applies, so a manual tick looks like a pasted invoice. The empty-grid
    ''' guard returns before any cell is read.
    ''' </summary>
    Private Sub datag5_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datag5.CellEndEdit
        With datag5
            If .Rows.Count = 0 Then Exit Sub
            If e.ColumnIndex = 8 Then
                If .Rows(e.RowIndex).Cells(8).Value = True Then
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                Else
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                End If
            End If
        End With
    End Sub
End Class
