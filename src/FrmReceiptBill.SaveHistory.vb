' Saves the ticked invoice rows of the datag5 grid as one bill: a HEAD_PASTE header, plus one
' DETAIL_PASTE row for each ticked invoice that is matched. Both share an ID one past the current
' highest HEAD_PASTE ID. Any earlier header and detail rows carrying the same bill or tax number
' from txtpaste are deleted first, so a resave replaces them. BillType chooses whether that number
' goes into BILLID or TAXID, and the Ra_Receipt and Ra_Tax radio buttons decide only when BillType
' is neither value. The PJBILLFORMAT counters chosen by the two flags are raised on C0, and the
' form's saved flag is set, only after every ticked row is written.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Data.Odbc
Imports BaseClass
Partial Public Class FrmReceiptBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ValueRV and ValueIC each raise one of the two next-number counters after a full save, and
    ''' both may be True. When no row is ticked the method returns without writing anything and
    ''' leaves saved unchanged.
    ''' </summary>
    Sub SaveHistory1(ByVal ValueRV As Boolean, ByVal ValueIC As Boolean)
        Dim s As String
        Dim i As Integer
        Dim ticked As Boolean
        ticked = False
        Dim invDate As String
        Dim addDetail As String
        Dim addName As String
        Dim groupName As String
        Dim dueDate As String
        Dim ORG As String
        ' The header's TERM column gets AUDTORG from the first CSCOM row. An empty CSCOM table
        ' makes Rows(0) throw here, outside the Try block.
        ORG = New BaseODBCIO("select AUDTORG  from CSCOM", CN).options.QueryDT.Rows(0).Item(0)
        Dim DTSS As DataTable
        ' Cell 8 is the tick column, and one ticked row is enough to go on.
        For i = 0 To datag5.Rows.Count - 1
            If datag5.Rows(i).Cells(8).Value = True Then
                ticked = True : Exit For
            End If
        Next
        If ticked = False Then Exit Sub
        ' isnull turns the NULL max of an empty table into 0, so the first bill gets ID 1; with a
        ' highest ID of 41, this bill gets 42. The ID is read before the delete below, so a
        ' resaved bill takes a fresh ID rather than its old one.
        s = "SELECT isnull(max(ID),0)as ID FROM HEAD_PASTE"
        DTSS = New BaseODBCIO(s, CN).options.QueryDT
        If DTSS.Rows.Count > 0 Then ReceiptIndex = CInt(DTSS.Rows(0).Item(0).ToString) + 1

        ' Clears any earlier save of this number, whether it was stored as a bill (BILLID) or as a
        ' tax number (TAXID), header here and details next, so the inserts below replace rather
        ' than duplicate it.
        s = "delete from HEAD_PASTE  "
        s &= " where (BILLID = '" & txtpaste.Text.Trim.Replace("'", "''") & "' OR TAXID = '" & txtpaste.Text.Trim.Replace("'", "''") & "')"
        CN.Execute(s)

        s = "delete from DETAIL_PASTE  "
        s &= " where (BILLID = '" & txtpaste.Text.Trim.Replace("'", "''") & "' OR TAXID = '" & txtpaste.Text.Trim.Replace("'", "''") & "')"
        CN.Execute(s)
        Dim DT1 As DataTable
        'CUSTOMER
        If ReceiptCustomer = True Then
            s = " Select ADDNAME,ADDDETAIL,GROUPNAME from TEMP_HEAD_AR where ADDNAME = '" & Trim(txtbill.Text).Replace("'", "''") & "'"

        Else
            s = " Select ADDNAME,ADDDETAIL,GROUPNAME from TEMP_HEAD_AR where ARID = '" & Trim(txtbill.Text).Replace("'", "''") & "'"

        End If
        DT1 = New BaseODBCIO(s, CN).options.QueryDT
        ' Without a match the header is still written, with an empty name, address and group.
        addName = ""
        addDetail = ""
        groupName = ""
        If DT1.Rows.Count > 0 Then
            addName = Trim(DT1.Rows(0).Item("ADDNAME"))
            addDetail = Trim(DT1.Rows(0).Item("ADDDETAIL"))
            groupName = Trim(DT1.Rows(0).Item("GroupName"))
        End If
        s = ""
        ' TTYPE records 1 for ReceiptCustomer and 0 otherwise, and VPOST starts at '0'. COMMENT to
        ' COMMENT5 come from cells 17 to 21 of the first grid row, whether or not that row is
        ' ticked.
        s = " insert into HEAD_PASTE (BILLID,ARID,DATEOPEN,GROUPNAME,ADDNAME,ADDDETAIL,TAXID,ID,TTYPE,TERM,VPOST,COMMENT,COMMENT2,COMMENT3,COMMENT4,COMMENT5)"
        ' BillType is checked before the radio buttons. A receipt puts the txtpaste number, with
        ' its "*** NEW ***" marker removed, into BILLID and leaves TAXID empty; a tax bill does
        ' the reverse.
        If BillType = "RECEIPT" Then
            s &= "values('" & Trim(txtpaste.Text.Replace("*** NEW ***", "")).Replace("'", "''") & "','" & Trim(txtbill.Text).Replace("'", "''") & "','"
            s &= Format(dtepaste.Value, "yyyyMMdd") & "','" & groupName.Replace("'", "''") & "','" & addName.Replace("'", "''") & "','" & addDetail.Replace("'", "''") & "','','" & ReceiptIndex & "','" & IIf(ReceiptCustomer, "1", "0") & "','" & ORG.Replace("'", "''") & "','0','" & Trim(datag5.Rows(0).Cells(17).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(18).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(19).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(20).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(21).Value).Replace("'", "''") & "')"
        ElseIf BillType = "TAX" Then
            s &= "values('','" & Trim(txtbill.Text).Replace("'", "''") & "','"
            s &= Format(dtepaste.Value, "yyyyMMdd") & "','" & groupName.Replace("'", "''") & "','" & addName.Replace("'", "''") & "','" & addDetail.Replace("'", "''") & "','" & txtpaste.Text.Replace("*** NEW ***", "").Replace("'", "''") & "','" & ReceiptIndex & "','" & IIf(ReceiptCustomer, "1", "0") & "','" & ORG.Replace("'", "''") & "','0','" & Trim(datag5.Rows(0).Cells(17).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(18).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(19).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(20).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(21).Value).Replace("'", "''") & "')"
        ElseIf Ra_Receipt.Checked Then

            s &= "values('" & Trim(txtpaste.Text.Replace("*** NEW ***", "")).Replace("'", "''") & "','" & Trim(txtbill.Text).Replace("'", "''") & "','"
            s &= Format(dtepaste.Value, "yyyyMMdd") & "','" & groupName.Replace("'", "''") & "','" & addName.Replace("'", "''") & "','" & addDetail.Replace("'", "''") & "','','" & ReceiptIndex & "','" & IIf(ReceiptCustomer, "1", "0") & "','" & ORG.Replace("'", "''") & "','0','" & Trim(datag5.Rows(0).Cells(17).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(18).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(19).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(20).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(21).Value).Replace("'", "''") & "')"
        ElseIf Ra_Tax.Checked Then
            s &= "values('','" & Trim(txtbill.Text).Replace("'", "''") & "','"
            s &= Format(dtepaste.Value, "yyyyMMdd") & "','" & groupName.Replace("'", "''") & "','" & addName.Replace("'", "''") & "','" & addDetail.Replace("'", "''") & "','" & txtpaste.Text.Replace("*** NEW ***", "").Replace("'", "''") & "','" & ReceiptIndex & "','" & IIf(ReceiptCustomer, "1", "0") & "','" & ORG.Replace("'", "''") & "','0','" & Trim(datag5.Rows(0).Cells(17).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(18).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(19).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(20).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(0).Cells(21).Value).Replace("'", "''") & "')"
        End If
        ' The header is written before any detail row and each statement runs on its own, so an
        ' early exit from the loop below leaves this header in place.
        CN.Execute(s)
        Dim DT As DataTable
        Try
            s = ""
            For i = 0 To datag5.Rows.Count - 1

                If datag5.Rows(i).Cells(8).Value = True Then
                    ticked = True
                    ' Cell 5 is the amount. The first ticked row whose amount is not numeric stops
                    ' the whole save with a warning; by then the header and any earlier detail
                    ' rows are already written, and neither counter nor saved changes.
                    If IsNumeric(datag5.Rows(i).Cells(5).Value) Then
                        s = ""
                        If ReceiptCustomer = True Then
                            ' The TEMP_DETAIL_AR lookup serves only as an existence check on the
                            ' customer and invoice pair, and none of its returned columns are
                            ' read. With ReceiptCustomer the AR ID comes from each row's cell 0;
                            ' otherwise it comes from txtbill.
                            s = "select VAT,AMOUNTVAT,AMOUNTDUE from TEMP_DETAIL_AR where ARID ='" & Trim(datag5.Rows(i).Cells(0).Value).Replace("'", "''") & "'"
                        Else
                            s = "select VAT,AMOUNTVAT,AMOUNTDUE from TEMP_DETAIL_AR where ARID ='" & Trim(txtbill.Text).Replace("'", "''") & "'"
                        End If
                        s &= " and INVID ='" & Replace(CStr(datag5.Rows(i).Cells(1).Value), "'", "''") & "'"
                        DT = New BaseODBCIO(s, CN).options.QueryDT
                        ' A row with no TEMP_DETAIL_AR match is skipped; later ticked rows are
                        ' still saved.
                        If DT.Rows.Count = 0 Then Continue For
                        ' Cells 3 and 4 are read as dd/MM/yyyy text. Characters 7-10, 4-5 and 1-2
                        ' are rearranged into yyyyMMdd, the same form the header date is written
                        ' in.
                        invDate = Mid(datag5.Rows(i).Cells(3).Value, 7, 4) & Mid(datag5.Rows(i).Cells(3).Value, 4, 2) & Mid(datag5.Rows(i).Cells(3).Value, 1, 2)
                        dueDate = Mid(datag5.Rows(i).Cells(4).Value, 7, 4) & Mid(datag5.Rows(i).Cells(4).Value, 4, 2) & Mid(datag5.Rows(i).Cells(4).Value, 1, 2)
                        ' AMOUNT and AMOUNTDUE both take the cell 5 amount, and AMOUNT1 takes cell
                        ' 6. VAT and AMOUNTVAT take cells 10 and 11, and ID takes ReceiptIndex,
                        ' which ties each detail row to its header.
                        s = " insert into DETAIL_PASTE(BILLID,INVID,POID,DATEINV,DUEDATE,DESC1,VAT,AMOUNTVAT,AMOUNT,AMOUNTDUE,AMOUNT1,TYPE,CUSTID,CUSNAME,TAXID,ID)"
                        ' Printsplit is checked before BillType and writes the number to BILLID,
                        ' as a receipt does.
                        If Printsplit Then

                            s &= "values('" & Trim(txtpaste.Text.Replace("*** NEW ***", "")).Replace("'", "''") & "','" & Trim(datag5.Rows(i).Cells(1).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(i).Cells(2).Value).Replace("'", "''") & "','" & Trim(invDate).Replace("'", "''") & "','" & Trim(dueDate).Replace("'", "''") & "','" & datag5.Rows(i).Cells(12).Value.ToString.Replace("'", "''") & "'"
                            s &= " ," & CDbl(datag5.Rows(i).Cells(10).Value) & "," & CDbl(datag5.Rows(i).Cells(11).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(6).Value) & ",1,'" & Replace(CStr(datag5.Rows(i).Cells(0).Value), "'", "''") & "','" & Replace(CStr(datag5.Rows(i).Cells(15).Value), "'", "''") & "','','" & ReceiptIndex & "')"

                        ElseIf BillType = "RECEIPT" Then

                            s &= "values('" & Trim(txtpaste.Text.Replace("*** NEW ***", "")).Replace("'", "''") & "','" & Trim(datag5.Rows(i).Cells(1).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(i).Cells(2).Value).Replace("'", "''") & "','" & Trim(invDate).Replace("'", "''") & "','" & Trim(dueDate).Replace("'", "''") & "','" & datag5.Rows(i).Cells(12).Value.ToString.Replace("'", "''") & "'"
                            s &= " ," & CDbl(datag5.Rows(i).Cells(10).Value) & "," & CDbl(datag5.Rows(i).Cells(11).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(6).Value) & ",1,'" & Replace(CStr(datag5.Rows(i).Cells(0).Value), "'", "''") & "','" & Replace(CStr(datag5.Rows(i).Cells(15).Value), "'", "''") & "','','" & ReceiptIndex & "')"
                        ElseIf BillType = "TAX" Then

                            ' Tax rows carry the number in TAXID and an empty BILLID, matching the
                            ' tax header.
                            s &= "values('','" & Trim(datag5.Rows(i).Cells(1).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(i).Cells(2).Value).Replace("'", "''") & "','" & Trim(invDate).Replace("'", "''") & "','" & Trim(dueDate).Replace("'", "''") & "','" & datag5.Rows(i).Cells(12).Value.ToString.Replace("'", "''") & "'"
                            s &= " ," & CDbl(datag5.Rows(i).Cells(10).Value) & "," & CDbl(datag5.Rows(i).Cells(11).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(6).Value) & ",1,'" & Replace(CStr(datag5.Rows(i).Cells(0).Value), "'", "''") & "','" & Replace(CStr(datag5.Rows(i).Cells(15).Value), "'", "''") & "','" & Trim(txtpaste.Text.Replace("*** NEW ***", "")).Replace("'", "''") & "','" & ReceiptIndex & "')"
                        ElseIf Ra_Receipt.Checked Then
                            s &= "values('" & Trim(txtpaste.Text.Replace("*** NEW ***", "")).Replace("'", "''") & "','" & Trim(datag5.Rows(i).Cells(1).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(i).Cells(2).Value).Replace("'", "''") & "','" & Trim(invDate).Replace("'", "''") & "','" & Trim(dueDate).Replace("'", "''") & "','" & datag5.Rows(i).Cells(12).Value.ToString.Replace("'", "''") & "'"
                            s &= " ," & CDbl(datag5.Rows(i).Cells(10).Value) & "," & CDbl(datag5.Rows(i).Cells(11).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(6).Value) & ",1,'" & Replace(CStr(datag5.Rows(i).Cells(0).Value), "'", "''") & "','" & Replace(CStr(datag5.Rows(i).Cells(15).Value), "'", "''") & "','','" & ReceiptIndex & "')"
                        ElseIf Ra_Tax.Checked Then
                            s &= "values('','" & Trim(datag5.Rows(i).Cells(1).Value).Replace("'", "''") & "','" & Trim(datag5.Rows(i).Cells(2).Value).Replace("'", "''") & "','" & Trim(invDate).Replace("'", "''") & "','" & Trim(dueDate).Replace("'", "''") & "','" & datag5.Rows(i).Cells(12).Value.ToString.Replace("'", "''") & "'"
                            s &= " ," & CDbl(datag5.Rows(i).Cells(10).Value) & "," & CDbl(datag5.Rows(i).Cells(11).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(5).Value) & "," & CDbl(datag5.Rows(i).Cells(6).Value) & ",1,'" & Replace(CStr(datag5.Rows(i).Cells(0).Value), "'", "''") & "','" & Replace(CStr(datag5.Rows(i).Cells(15).Value), "'", "''") & "','" & Trim(txtpaste.Text.Replace("*** NEW ***", "")).Replace("'", "''") & "','" & ReceiptIndex & "')"

                        End If
                        CN.Execute(s)
                    Else
                        MessageBox.Show("กรุณาป้อนเฉพาะตัวเลขด้วยค่ะ", "คำเตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
            Next

        Catch ex As Exception
            ' Leaves as the amount check above does: the counters are not raised, and the user
            ' is told.
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        s = ""
        ' The counters are raised only after the loop has finished, and on C0 rather than CN. Each
        ' flag raises its own counter by one for the company Module1.ComID.
        If ValueRV = True Then
            s = "Update PJBILLFORMAT SET RECEIPTID1_NEXT=RECEIPTID1_NEXT+1 where ID='" & Module1.ComID & "'"
            C0.Execute(s)
        End If
        If ValueIC = True Then
            s = "Update PJBILLFORMAT SET RECEIPTID2_NEXT=RECEIPTID2_NEXT+1 where ID='" & Module1.ComID & "'"
            C0.Execute(s)
        End If
        ' ticked is always True by this point, since the method returns early otherwise, so saved
        ' becomes True only when the whole save completes.
        saved = ticked
    End Sub

End Class
