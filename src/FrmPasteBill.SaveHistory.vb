' Saves the pasted bill shown in the form to the temporary AR tables, rebuilding its header and
' detail rows on every save. SaveHistory first reverses any partial applications the bill recorded
' earlier in TEMP_DETAIL_AR_PORTION, then deletes the bill's old TEMP_HEAD_AR and TEMP_DETAIL_AR
' rows. Next it looks up the payment term and the customer address and writes one header row. It
' then walks the checked grid rows, writing one detail row for each and keeping the remaining
' balance per invoice and customer in the portion table in step. Every statement is built as text
' with SqlStr quoting and run through CN, while the optional numbering step runs on C0.
Partial Public Class FrmPasteBill
    Inherits System.Windows.Forms.Form

#Region " Method "
    ''' <summary>
    ''' Turns any value into text and doubles each single quote so it can sit inside a quoted SQL
    ''' literal; a value of Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlStr(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' When NumberTaken is True, the PASTE_NEXT counter for ComID is advanced after all rows are
    ''' written. Nothing is written unless at least one grid row is checked and the customer list
    ''' holds at least one entry.
    ''' </summary>
    Public Sub SaveHistory(ByVal NumberTaken As Boolean)
        Dim InvDate As String
        Dim Dt As New DataTable
        Dim SQL, SQL1, ComName, DueDate, ComADD1, ComADD2, ComADD3, ComADD4, ComADD5, TermDesc, ComPhone1, ComPhone2 As String
        Dim I As Integer
        Dim ComState As String
        Dim IDnew, DetailAddress As String
        CanPrint = False
        ' CanPrint becomes True only if some row's cell 7 reads "True"; the loop stops at the
        ' first such row.
        For I = 0 To Ck1.Rows.Count - 1
            If Ck1.Rows(I).Cells(7).Value = "True" Then
                CanPrint = True
                Exit For
            End If
        Next
        ' The connection is opened before the early return below, so it can be left open even when
        ' nothing is saved.
        If CN.State <> ADODB.ObjectStateEnum.adStateOpen Then CN.Open(SITDAT)
        If CanPrint = False Or CbmCus.Items.Count < 1 Then
            Return
        End If
        '***********Update cac ban ghi cu ve table Portion******************
        SQL = "if exists(select * from TEMP_DETAIL_AR where ARID = '" & SqlStr(Trim(txtbillid.Text)) & "' and PORTION=1) " & Environment.NewLine
        ' When this bill recorded partial applications before (PORTION=1), their applied amounts
        ' are added back to the matching portion rows. Invoices not yet in the portion table are
        ' copied there with AMOUNTDUE equal to AMOUNT; that insert is not gated by the inner
        ' exists check. This block must run before the deletes, because it reads the bill's old
        ' detail rows.
        SQL = SQL & " begin " & Environment.NewLine
        SQL = SQL & " 	if exists(select * from TEMP_DETAIL_AR_PORTION where INVID  in(select INVID  from TEMP_DETAIL_AR where ARID = '" & SqlStr(Trim(txtbillid.Text)) & "' and PORTION=1)) " & Environment.NewLine
        SQL = SQL & " 	begin " & Environment.NewLine
        SQL = SQL & " 		Update PR set PR.AMOUNT = PR.AMOUNT + ar.AMOUNT,PR.AMOUNTDUE = PR.AMOUNTDUE + ar.AMOUNT " & Environment.NewLine
        SQL = SQL & " 		from TEMP_DETAIL_AR AR inner join TEMP_DETAIL_AR_PORTION PR on ar.INVID =pr.INVID and ar.portion=1 and ar.ARID ='" & SqlStr(Trim(txtbillid.Text)) & "' " & Environment.NewLine
        SQL = SQL & " 	end " & Environment.NewLine
        SQL = SQL & " 	begin " & Environment.NewLine
        SQL = SQL & " 		insert into TEMP_DETAIL_AR_PORTION(INVID,[TYPE],POID,DATEINV ,DUEDATE ,DESC1 ,AMOUNT ,AMOUNTDUE ,CUSTID ,CUSNAME ) " & Environment.NewLine
        SQL = SQL & " 		select INVID ,[TYPE],POID,DATEINV ,DUEDATE,DESC1,AMOUNT,AMOUNT,CUSTID ,CUSNAME " & Environment.NewLine
        SQL = SQL & " 		from TEMP_DETAIL_AR " & Environment.NewLine
        SQL = SQL & " 		where INVID  in(select INVID  from TEMP_DETAIL_AR where ARID = '" & SqlStr(Trim(txtbillid.Text)) & "' and PORTION=1) and ARID = '" & SqlStr(Trim(txtbillid.Text)) & "' and INVID not in(select INVID from TEMP_DETAIL_AR_PORTION)" & Environment.NewLine
        SQL = SQL & " 	end " & Environment.NewLine
        SQL = SQL & " end " & Environment.NewLine
        ' Removing the old header and detail rows lets the bill be saved again by plain inserts
        ' without creating duplicates.
        SQL = SQL & "delete from TEMP_HEAD_AR where ARID = '" & SqlStr(Trim(txtbillid.Text)) & "';" & Environment.NewLine
        SQL = SQL & "delete from TEMP_DETAIL_AR where ARID = '" & SqlStr(Trim(txtbillid.Text)) & "'" & Environment.NewLine
        CN.Execute(SQL)
        '******************************************************************
        ' tim loai hoa don sua chua
        SQL = ""
        ' Only the first row is used. With the descending order on TEXTDESC, a customer with
        ' several invoices gets the highest term text. An invoice with no matching term yields an
        ' empty TEXTDESC, and a customer with no invoices gives an empty term.
        SQL = "  SELECT     ARRTA.TEXTDESC, AROBL.IDCUST, AROBL.IDINVC"
        SQL = SQL & " FROM         ARRTA RIGHT OUTER JOIN"
        SQL = SQL & "       AROBL ON ARRTA.CODETERM = AROBL.CODETERM"
        SQL = SQL & " WHERE     (AROBL.IDCUST = '" & SqlStr(Trim(CbmCus.Items(0).ToString)) & "')"
        SQL = SQL & " ORDER BY AROBL.IDCUST,ARRTA.TEXTDESC  DESC"
        Dt = New BaseClass.BaseODBCIO(SQL, CN).options.QueryDT
        If Dt.Rows.Count > 0 Then
            TermDesc = IIf(IsDBNull(Dt.Rows(0).Item("TEXTDESC").ToString) = True, "", Trim(Dt.Rows(0).Item("TEXTDESC").ToString))
        Else
            TermDesc = ""
        End If

        ' With several customers in the list and the first one found in ARCUS, the header is
        ' addressed to a derived code made of the first two characters plus EXP, so AB123 gives
        ' ABEXP. In every other case the first customer's own code is used.
        If CbmCus.Items.Count > 1 Then
            SQL = "SELECT CODETERR FROM ARCUS where  (IDCUST = '" & SqlStr(Trim(CbmCus.Items(0).ToString)) & "')"
            Dt = New BaseClass.BaseODBCIO(SQL, CN).options.QueryDT
            If Dt.Rows.Count > 0 Then
                IDnew = Mid(Trim(CbmCus.Items(0).ToString), 1, 2) & "EXP"
            Else
                IDnew = Trim(CbmCus.Items(0).ToString)

            End If
        Else
            IDnew = Trim(CbmCus.Items(0).ToString)
        End If


        ' lay dia chi khach hang IDCUS
        SQL = "SELECT NAMECUST ,TEXTSTRE1,TEXTSTRE2,TEXTSTRE3,TEXTSTRE4,NAMECITY,CODESTTE,TEXTPHON1,TEXTPHON2 FROM ARCUS where  (IDCUST = '" & SqlStr(Trim(IDnew)) & "')"
        ' If the chosen code has no ARCUS row, DetailAddress stays empty.
        Dt = New BaseClass.BaseODBCIO(SQL, CN).options.QueryDT
        DetailAddress = ""
        If Dt.Rows.Count > 0 Then
            ComName = Trim((Dt.Rows(0).Item("NAMECUST").ToString))
            ComADD1 = Trim(Dt.Rows(0).Item("TEXTSTRE1").ToString)
            ComADD2 = Trim(Dt.Rows(0).Item("TEXTSTRE2").ToString)
            ComADD3 = Trim(Dt.Rows(0).Item("TEXTSTRE3").ToString)
            ComADD4 = Trim(Dt.Rows(0).Item("TEXTSTRE4").ToString)
            ComADD5 = Trim(Dt.Rows(0).Item("NAMECITY").ToString)
            ComState = Trim(Dt.Rows(0).Item("CODESTTE").ToString)
            ComPhone1 = Trim(Dt.Rows(0).Item("TEXTPHON1").ToString)
            ComPhone2 = Trim(Dt.Rows(0).Item("TEXTPHON2").ToString)
            If ComName.IndexOf("'") > -1 Then
                ComName = ComName.Replace("'", "-")
            End If
            ' Builds four lines joined by carriage returns: the name, streets 1 and 2, then
            ' streets 3 and 4 with city and state, then both phones. Apostrophes are turned into
            ' hyphens before and after the join.
            DetailAddress = ComName & Chr(13) & ComADD1 & " " & ComADD2 & " " & Chr(13) & ComADD3 & " " & ComADD4 & " " & ComADD5 & " " & ComState & Chr(13) & ComPhone1 & " " & ComPhone2
            If DetailAddress.IndexOf("'") > -1 Then
                DetailAddress = DetailAddress.Replace("'", "-")
            End If
        End If
        SQL = ""

        ' The header takes its group name and its five comments from the first grid row, whether
        ' or not that row is checked, and stores the form date as yyyyMMdd text.
        SQL = " insert into TEMP_HEAD_AR (ARID,DATEOPEN,GROUPNAME,TERM,ADDNAME,ADDDETAIL,COMMENT,COMMENT2,COMMENT3,COMMENT4,COMMENT5)"
        SQL = SQL & "values('" & SqlStr(Trim(txtbillid.Text)) & "','" & Format(dte1.Value, "yyyyMMdd") & "','" & SqlStr(Trim(Ck1.Rows(0).Cells(13).Value)) & "','" & SqlStr(Trim(TermDesc)) & "','" & SqlStr(Trim(IDnew)) & "','" & SqlStr(Trim(DetailAddress)) & "','" & SqlStr(Trim(Ck1.Rows(0).Cells("COMMENT1").Value)) & "','" & SqlStr(Trim(Ck1.Rows(0).Cells("COMMENT2").Value)) & "','" & SqlStr(Trim(Ck1.Rows(0).Cells("COMMENT3").Value)) & "','" & SqlStr(Trim(Ck1.Rows(0).Cells("COMMENT4").Value)) & "','" & SqlStr(Trim(Ck1.Rows(0).Cells("COMMENT5").Value)) & "')"
        CN.Execute(SQL)
        Dim CusName As String
        CusName = ""
        SQL = ""
        ' Each checked row produces one TEMP_DETAIL_AR row; unchecked rows are skipped.
        For I = 0 To Ck1.Rows.Count - 1
            If Ck1.Rows(I).Cells(7).Value = "True" Then
                ' An empty description cell is set to an empty string so the later .Value.ToString
                ' calls do not fail on Nothing.
                If Ck1.Rows(I).Cells(11).Value Is Nothing Then
                    Ck1.Rows(I).Cells(11).Value = ""
                End If
                CanPrint = True
                ' Grid dates are text in dd/mm/yyyy form, and the Mid calls reorder them to
                ' yyyymmdd.
                InvDate = Mid(Ck1.Rows(I).Cells(3).Value, 7, 4) & Mid(Ck1.Rows(I).Cells(3).Value, 4, 2) & Mid(Ck1.Rows(I).Cells(3).Value, 1, 2)
                DueDate = Mid(Ck1.Rows(I).Cells(4).Value, 7, 4) & Mid(Ck1.Rows(I).Cells(4).Value, 4, 2) & Mid(Ck1.Rows(I).Cells(4).Value, 1, 2)
                CusName = CStr(Ck1.Rows(I).Cells(14).Value)
                If CStr(Ck1.Rows(I).Cells(14).Value).IndexOf("'") > -1 Then
                    CusName = CusName.Replace("'", "-")
                End If
                ' A row whose applied amount equals the amount in cell 5 is settled in full. Any
                ' leftover portion row for that invoice and customer is deleted, and the detail
                ' row is written with PORTION 0.
                If CDbl(Ck1.Rows(I).Cells("ApplyAmount").Value) = CDbl(Ck1.Rows(I).Cells(5).Value) Then
                    SQL1 = "select * from   temp_detail_ar_portion where INVID ='" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "' and CUSTID='" & SqlStr(CStr(Ck1.Rows(I).Cells(0).Value)) & "'"
                    If New BaseClass.BaseODBCIO(SQL1, CN).options.QueryDT.Rows.Count > 0 Then
                        SQL1 = "delete  temp_detail_ar_portion where INVID ='" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "' and CUSTID='" & SqlStr(CStr(Ck1.Rows(I).Cells(0).Value)) & "';" & Environment.NewLine
                        Dim vatamount As Decimal = CDbl(Ck1.Rows(I).Cells("ApplyAmount").Value)
                        Dim amount As Decimal = vatamount
                        Dim amountvat As Decimal = 0
                        ' The applied amount is split only when ARIBH shows tax on the invoice:
                        ' 107.00 gives amount 100.00 and amountvat 7.00; otherwise the whole sum
                        ' stays in amount. Rows(0) requires the invoice to exist in ARIBH.
                        If New BaseClass.BaseODBCIO("select AMTTAXTOT  from ARIBH where IDINVC ='" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "'", CN).options.QueryDT.Rows(0).Item(0) > 0 Then
                            amount = vatamount / 107 * 100
                            amountvat = vatamount - amount
                        End If
                        SQL1 = SQL1 & " insert into TEMP_DETAIL_AR (ARID,INVID,POID,DATEINV,DUEDATE,DESC1,VAT,AMOUNTVAT,AMOUNT,AMOUNTDUE,TYPE,CUSTID,CUSNAME,PORTION)"
                        ' AMOUNT receives the applied sum, AMOUNTDUE receives the cell 5 amount,
                        ' and TYPE is 1.
                        SQL1 = SQL1 & " values('" & SqlStr(Trim(txtbillid.Text)) & "','" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "','" & SqlStr(Trim(Ck1.Rows(I).Cells(2).Value)) & "','" & SqlStr(Trim(InvDate)) & "','" & SqlStr(Trim(DueDate)) & "','" & Ck1.Rows(I).Cells(11).Value.ToString.Trim.Replace("'", "''") & "'" & " ," & amountvat.ToString("###0.00") & "," & amount.ToString("###0.00") & "," & CDbl(Ck1.Rows(I).Cells("ApplyAmount").Value) & "," & CDbl(Ck1.Rows(I).Cells(5).Value) & ",1,'" & SqlStr(CStr(Ck1.Rows(I).Cells(0).Value)) & "','" & SqlStr(CusName) & "',0);" & Environment.NewLine
                        CN.Execute(SQL1)
                    Else
                        ' No portion row exists for this invoice and customer, so only the
                        ' full-payment detail row is inserted.
                        Dim vatamount As Decimal = CDbl(Ck1.Rows(I).Cells("ApplyAmount").Value)
                        Dim amount As Decimal = vatamount
                        Dim amountvat As Decimal = 0
                        If New BaseClass.BaseODBCIO("select AMTTAXTOT  from ARIBH where IDINVC ='" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "'", CN).options.QueryDT.Rows(0).Item(0) > 0 Then
                            amount = vatamount / 107 * 100
                            amountvat = vatamount - amount
                        End If
                        SQL1 = " insert into TEMP_DETAIL_AR (ARID,INVID,POID,DATEINV,DUEDATE,DESC1,VAT,AMOUNTVAT,AMOUNT,AMOUNTDUE,TYPE,CUSTID,CUSNAME,PORTION)"
                        SQL1 = SQL1 & "values('" & SqlStr(Trim(txtbillid.Text)) & "','" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "','" & SqlStr(Trim(Ck1.Rows(I).Cells(2).Value)) & "','" & SqlStr(Trim(InvDate)) & "','" & SqlStr(Trim(DueDate)) & "','" & Ck1.Rows(I).Cells(11).Value.ToString.Trim.Replace("'", "''") & "'" & " ," & amountvat.ToString("###0.00") & "," & amount.ToString("###0.00") & "," & CDbl(Ck1.Rows(I).Cells("ApplyAmount").Value) & "," & CDbl(Ck1.Rows(I).Cells(5).Value) & ",1,'" & SqlStr(CStr(Ck1.Rows(I).Cells(0).Value)) & "','" & SqlStr(CusName) & "',0);" & Environment.NewLine
                        CN.Execute(SQL1)

                    End If
                Else
                    ' A partial application keeps the unpaid remainder in the portion table. An
                    ' existing row is reduced by the applied amount; otherwise a new row is
                    ' created holding cell 5 minus the applied amount, so 1000 with 400 applied
                    ' leaves 600 in both AMOUNT and AMOUNTDUE.
                    SQL1 = "select * from temp_detail_ar_portion where INVID ='" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "' and CUSTID='" & SqlStr(CStr(Ck1.Rows(I).Cells(0).Value)) & "'"
                    Dim Dt1 As DataTable = New BaseClass.BaseODBCIO(SQL1, CN).options.QueryDT
                    If Dt1.Rows.Count > 0 Then
                        SQL1 = "update temp_detail_ar_portion SET AMOUNT -='" & CDbl(Ck1.Rows(I).Cells("applyamount").Value) & "',AMOUNTDUE -='" & CDbl(Ck1.Rows(I).Cells("applyamount").Value) & "' where INVID ='" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "' and CUSTID='" & SqlStr(CStr(Ck1.Rows(I).Cells(0).Value)) & "'"
                        CN.Execute(SQL1)
                    Else
                        SQL1 = " insert into temp_detail_ar_portion (INVID,POID,DATEINV,DUEDATE,DESC1,AMOUNT,AMOUNTDUE,TYPE,CUSTID,CUSNAME)"
                        SQL1 = SQL1 & "values('" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "','" & SqlStr(Trim(Ck1.Rows(I).Cells(2).Value)) & "','" & SqlStr(Trim(InvDate)) & "','" & SqlStr(Trim(DueDate)) & "','" & Ck1.Rows(I).Cells(11).Value.ToString.Trim.Replace("'", "''") & "'" & "," & CDbl(Ck1.Rows(I).Cells(5).Value) - CDbl(Ck1.Rows(I).Cells("applyamount").Value) & "," & CDbl(Ck1.Rows(I).Cells(5).Value) - CDbl(Ck1.Rows(I).Cells("applyamount").Value) & ",1,'" & SqlStr(CStr(Ck1.Rows(I).Cells(0).Value)) & "','" & SqlStr(CusName) & "');"
                        CN.Execute(SQL1)
                    End If
                    Dim vatamount As Decimal = CDbl(Ck1.Rows(I).Cells("ApplyAmount").Value)
                    Dim amount As Decimal = vatamount
                    Dim amountvat As Decimal = 0
                    If New BaseClass.BaseODBCIO("select AMTTAXTOT  from ARIBH where IDINVC ='" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "'", CN).options.QueryDT.Rows(0).Item(0) > 0 Then
                        amount = vatamount / 107 * 100
                        amountvat = vatamount - amount
                    End If
                    ' PORTION 1 marks this detail row as partial, which is what the reversal at
                    ' the top of the method looks for on the next save.
                    SQL1 = " insert into TEMP_DETAIL_AR (ARID,INVID,POID,DATEINV,DUEDATE,DESC1,VAT,AMOUNTVAT,AMOUNT,AMOUNTDUE,TYPE,CUSTID,CUSNAME,PORTION)"
                    SQL1 = SQL1 & "values('" & SqlStr(Trim(txtbillid.Text)) & "','" & SqlStr(Ck1.Rows(I).Cells(1).Value) & "','" & SqlStr(Trim(Ck1.Rows(I).Cells(2).Value)) & "','" & SqlStr(Trim(InvDate)) & "','" & SqlStr(Trim(DueDate)) & "','" & Ck1.Rows(I).Cells(11).Value.ToString.Trim.Replace("'", "''") & "'" & " ," & amountvat.ToString("###0.00") & "," & amount.ToString("###0.00") & "," & CDbl(Ck1.Rows(I).Cells("ApplyAmount").Value) & "," & CDbl(Ck1.Rows(I).Cells(5).Value) & ",1,'" & SqlStr(CStr(Ck1.Rows(I).Cells(0).Value)) & "','" & SqlStr(CusName) & "',1);" & Environment.NewLine
                    CN.Execute(SQL1)
                End If
            End If
        Next
        ' The counter update goes through C0 rather than CN and runs only after every row has been
        ' saved.
        If NumberTaken = True Then
            SQL = "Update PJBILLFORMAT SET PASTE_NEXT=PASTE_NEXT+1 where ID='" & SqlStr(ComID) & "'"
            C0.Execute(SQL)
        End If
    End Sub
#End Region
End Class
