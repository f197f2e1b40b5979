' Formats running numbers with leading zeros and loads the posted receivable invoices that can go
' onto a VAT billing document. getdataVat first reads the company's VAT tax-code pattern. It then
' builds one SQL statement from the customer key in txtbill, the document number in txtpaste and
' its Value argument, and runs it on the CN connection. The two text boxes act as shared state and
' must be filled before getdataVat is called. The query flags invoices already stored in
' HEAD_PASTE/DETAIL_PASTE and leaves out those claimed by other documents.
Partial Public Class FrmReceiptBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its trimmed text is the bill or tax number whose stored comments fill the COMMENT to
    ''' COMMENT5 columns.
    ''' </summary>
    Public WithEvents txtpaste As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Its trimmed text is matched against TEMP_HEAD_AR.ADDNAME when ReceiptCustomer is True,
    ''' otherwise against TEMP_HEAD_AR.ARID.
    ''' </summary>
    Public WithEvents txtbill As System.Windows.Forms.TextBox

    'ฟังก์ชั่นเพิ่ม 0 ด้านหน้า ตามGen ถ้า Runningเลข 4 จะได้เท่ากับ 0021
    Public Function RunningFormat(ByVal Value As Integer, ByVal Running As String) As Object
        Dim Temp As String = ""
        ' Running must convert to an integer or CInt throws; a value of 0 or less leaves Temp
        ' empty, and an empty format string prints the number with no padding.
        For i As Integer = 1 To CInt(Running)
            Temp = Temp & "0"
        Next
        ' Zeros in a custom numeric format pad on the left only, so 21 with Running "4" gives
        ' "0021", while 123456 with the same Running stays "123456" rather than being cut.
        RunningFormat = CDec(Value).ToString(Temp)
    End Function
    Public Sub getdataVat(ByVal Value As String)
        Dim AC_MASTER As DataTable
        Dim str As String
        ' Rows(0) needs a PJBILLFORMAT row for ComID; with none, this line throws before any
        ' invoice query runs. The value read here is later used as a LIKE pattern on
        ' AROBL.CODETAX1.
        Dim aServiceVAT As String = CStr(New BaseClass.BaseODBCIO("select * from PJBILLFORMAT where id='" & Replace(CStr(ComID), "'", "''") & "'", C0).options.QueryDT.Rows(0).Item("VATSUS"))

        str = " SELECT  distinct   TEMP_HEAD_AR.ARID, TEMP_DETAIL_AR.CUSTID, TEMP_DETAIL_AR.CUSNAME, TEMP_DETAIL_AR.INVID, TEMP_DETAIL_AR.DATEINV,"
        str &= "   TEMP_DETAIL_AR.DUEDATE , TEMP_DETAIL_AR.AMOUNT,TEMP_DETAIL_AR.DESC1,TEMP_DETAIL_AR.AMOUNTVAT,TEMP_DETAIL_AR.VAT,TEMP_DETAIL_AR.POID,TEMP_HEAD_AR.GROUPNAME,"
        ' YESNO is 'Yes' when the invoice and PO already appear in any pasted document for this
        ' customer; type 1 documents match on the detail CUSTID, others on the header ARID.
        str &= " (CASE WHEN (Select COUNT(INVID) from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID))>0 then 'Yes'else'No' end) as YESNO,"
        ' B gives the bill number of the matching document, or its tax number when the bill number
        ' is empty, and falls back to '' when no such document exists.
        str &= "isnull((SELECT distinct (case when H.BILLID ='' then H.TAXID else H.BILLID end ) as B from HEAD_PASTE H INNER JOIN DETAIL_PASTE D ON (H.ID = d .ID AND (h.BILLID = d .BILLID OR h.TAXID = d .TAXID))  where " & IIf(ReceiptCustomer = True, "D.CUSTID =temp_detail_ar.ARID", "H.ARID =temp_detail_ar.ARID") & " and INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID),'')as B , "

        str &= "isnull((Select distinct INVID from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID)),'') as ReBill"
        ' These five comment columns come only from the document whose bill or tax number equals
        ' txtpaste; each subquery must give at most one distinct value per row, or the statement
        ' fails.
        str &= " ,isnull((Select distinct COMMENT  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & Replace(txtpaste.Text.Trim, "'", "''") & "' or D.TAXID='" & Replace(txtpaste.Text.Trim, "'", "''") & "')),'') as COMMENT"
        str &= " ,isnull((Select distinct COMMENT2  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & Replace(txtpaste.Text.Trim, "'", "''") & "' or D.TAXID='" & Replace(txtpaste.Text.Trim, "'", "''") & "')),'') as COMMENT2"
        str &= " ,isnull((Select distinct COMMENT3  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & Replace(txtpaste.Text.Trim, "'", "''") & "' or D.TAXID='" & Replace(txtpaste.Text.Trim, "'", "''") & "')),'') as COMMENT3"
        str &= " ,isnull((Select distinct COMMENT4  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & Replace(txtpaste.Text.Trim, "'", "''") & "' or D.TAXID='" & Replace(txtpaste.Text.Trim, "'", "''") & "')),'') as COMMENT4"
        str &= " ,isnull((Select distinct COMMENT5  from HEAD_PASTE H inner join  DETAIL_PASTE D ON(H.ID =d.ID and(h.BILLID =d.BILLID OR h.TAXID =d.TAXID )) where D.INVID =TEMP_DETAIL_AR.INVID and POID =TEMP_DETAIL_AR.POID and ((case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end)=TEMP_DETAIL_AR .ARID) and  (D.Billid='" & Replace(txtpaste.Text.Trim, "'", "''") & "' or D.TAXID='" & Replace(txtpaste.Text.Trim, "'", "''") & "')),'') as COMMENT5"
        str &= "   FROM         TEMP_HEAD_AR INNER JOIN" & Environment.NewLine
        str &= "    TEMP_DETAIL_AR ON TEMP_HEAD_AR.ARID = TEMP_DETAIL_AR.ARID" & Environment.NewLine
        str &= "            left join arobl on arobl.IDINVC =TEMP_DETAIL_AR.INVID left join " & Environment.NewLine
        str &= "  DETAIL_PASTE as DP on (DP.INVID =TEMP_DETAIL_AR .INVID ) left outer join " & Environment.NewLine
        str &= "  HEAD_PASTE as HP on (dp.BILLID =hp.BILLID or dp.TAXID =hp.TAXID ) and dp.ID =hp.ID " & Environment.NewLine
        str &= "  left outer join HEAD_PASTE on TEMP_HEAD_AR .ARID = HEAD_PASTE .ARID "
        If ReceiptCustomer = True Then
            str &= "   WHERE (TEMP_HEAD_AR.ADDNAME = '" & Replace(Trim(txtbill.Text), "'", "''") & "')"
        Else
            str &= "   WHERE (TEMP_HEAD_AR.ARID = '" & Replace(Trim(txtbill.Text), "'", "''") & "') "
        End If
        ' Only posted headers (vpost = 1) pass. An invoice is dropped when its ARID:INVID:CUSTID
        ' key matches a key built from pasted documents.
        str &= " and isnull(TEMP_HEAD_AR.vpost,0)=1  AND (( LTRIM(RTRIM(TEMP_DETAIL_AR.ARID))+  ':' + LTRIM(RTRIM(TEMP_DETAIL_AR.INVID))+ ':' + LTRIM(RTRIM(TEMP_DETAIL_AR.CUSTID))) NOT IN " & Environment.NewLine
        str &= "                           (SELECT     (case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end) + ':'+ LTRIM(RTRIM(D.INVID)) + ':' + LTRIM(RTRIM(H.ADDNAME)) AS Expr1 " & Environment.NewLine
        str &= "                             FROM          HEAD_PASTE AS H INNER JOIN " & Environment.NewLine
        str &= "                                                    DETAIL_PASTE AS D ON H.ID = D.ID AND( H.BILLID = D.BILLID OR H.TAXID = D.TAXID )" & Environment.NewLine

        ' With a Value, that document's own lines are left out of the exclusion list, so reopening
        ' document Value still shows its invoices; with an empty Value every pasted invoice is
        ' excluded.
        If Value <> "" Then
            str &= "                            where d.BILLID <>'" & Replace(Value, "'", "''") & "' and d.taxid<>'" & Replace(Value, "'", "''") & "' " & Environment.NewLine
        End If
        str &= "                             GROUP BY (case when H.TTYPE =1 then ltrim(rtrim(D.CUSTID)) else ltrim(rtrim(h.ARID)) end), H.ADDNAME, D.INVID)) " & Environment.NewLine
        str &= "  AND AROBL.CODETAX1 like '" & Replace(aServiceVAT, "'", "''") & "'" & Environment.NewLine

        ' 'Yes' sorts after 'No' in text order, so DESC puts already-pasted invoices first.
        str &= "    ORDER BY YESNO DESC,TEMP_HEAD_AR.ARID, TEMP_DETAIL_AR.DATEINV,TEMP_DETAIL_AR.INVID"
        ' Runs the statement on CN, not on the C0 connection used for the format lookup.
        AC_MASTER = New BaseClass.BaseODBCIO(str, CN).options.QueryDT
    End Sub
End Class
