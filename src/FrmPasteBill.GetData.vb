' Loads open receivables invoices for each customer listed in CbmCus into the Ck1 grid, so they
' can be chosen for a bill. getdata builds one SQL query per customer from the date pickers, the
' show-all checkbox and the bill id box. It runs each query through BaseClass.BaseODBCIO on CN and
' copies every returned row into the grid by fixed column position. The bill id text "*** NEW ***"
' switches the query between new-bill and existing-bill rules and also decides how portion rows
' are marked. RunningFormat is a separate helper that zero-pads an integer to a requested width.
Partial Public Class FrmPasteBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a custom numeric format of Running zeros and applies it, so Value 42 with Running "5"
    ''' gives format "00000" and result "00042". A Running of "0" or less leaves the format empty,
    ''' giving plain "42". A non-numeric Running makes CType throw.
    ''' </summary>
    Function RunningFormat(ByVal Value As Integer, ByVal Running As String)
        Dim RunningResult As String = ""
        For i As Integer = 1 To CType(Running, Integer)
            RunningResult = RunningResult & "0"
        Next
        Return Value.ToString(RunningResult)
    End Function
    ''' <summary>
    ''' Appends rows to Ck1 without clearing it. LRow starts at 0 and is used as the index of each
    ''' newly added row, so the grid must be empty when this runs or the values land in older rows.
    ''' </summary>
    Sub getdata()
        Dim LRow As Integer
        Dim snap As New DataTable
        Dim i As Integer
        Dim j As Integer
        ' Both dates become eight-digit year-month-day strings, so that later CLng turns them into
        ' numbers that can be compared with the numeric DATEINVC column.
        Dim datefrom1 As String = Format(datefrom.Value, "yyyyMMdd")
        Dim dateto1 As String = Format(dateto.Value, "yyyyMMdd")
        Dim sqlnew As String
        LRow = 0

        ' One query runs per customer in the combo box. LRow is not reset inside this loop, so
        ' rows from all customers stack in a single grid.
        For j = 0 To Me.CbmCus.Items.Count - 1
            sqlnew = " SELECT   DISTINCT  AROBL.AMTDUETC , AROBL.AMTTAXHC, AROBL.DATEDUE, AROBL.AMTTXBLHC, AROBL.IDCUST, ARCUS.NAMECUST, ARCUS.TEXTSTRE1, AROBL.IDINVC, " & Environment.NewLine
            sqlnew = sqlnew & "       AROBL.IDCUSTPO, AROBL.DATEINVC, " & Environment.NewLine
            ' The CASE picks the amount still due, and the first matching WHEN wins. For an
            ' existing bill with a portion row whose AMOUNT is null and an AR.AMOUNT of 150, the
            ' first branch gives 0+150 = 150. A new bill skips straight to the ARID, no-link and
            ' portion-due branches.
            sqlnew = sqlnew & "       (CASE  " & Environment.NewLine
            If txtbillid.Text.Trim() <> "*** NEW ***" Then
                sqlnew = sqlnew & "               WHEN pr.INVID IS NOT NULL THEN isnull(pr.AMOUNT,0)+isnull(AR.AMOUNT,0) " & Environment.NewLine
                sqlnew = sqlnew & "               WHEN ar.PORTION =1 then ar.AMOUNT " & Environment.NewLine
            End If
            ' Single quotes in the bill id are doubled so the value stays inside its SQL string
            ' literal.
            sqlnew = sqlnew & "               WHEN  ar.ARID='" & txtbillid.Text.Trim.Replace("'", "''") & "' THEN ar.AMOUNTDUE " & Environment.NewLine
            sqlnew = sqlnew & "               WHEN ar.ARID IS null and pr.INVID IS null then AROBL.AMTDUETC " & Environment.NewLine
            sqlnew = sqlnew & "               WHEN PR.AMOUNTDUE IS NOT NULL then  PR.AMOUNTDUE  END) AS AMTDUEHC" & Environment.NewLine
            ' YESNO is 'Yes' when at least one TEMP_DETAIL_AR row matches both the invoice number
            ' and the customer PO of this invoice.
            sqlnew = sqlnew & ", ARCUS.CODETERR,AROBL.AMTBASE1HC,(CASE when (Select count(INVID) from TEMP_DETAIL_AR  where INVID =AROBL.IDINVC and POID =AROBL.IDCUSTPO)>0 then 'Yes' else 'No' end) as YESNO" & Environment.NewLine
            ' applyAmount follows the same order as AMTDUEHC but takes the applied AMOUNT fields
            ' instead of the AMOUNTDUE fields.
            sqlnew = sqlnew & "       ,(CASE   WHEN  ar.ARID='" & txtbillid.Text.Trim.Replace("'", "''") & "' THEN ar.AMOUNT" & Environment.NewLine
            sqlnew = sqlnew & "               WHEN ar.ARID IS null and pr.INVID IS null then AROBL.AMTDUETC " & Environment.NewLine
            sqlnew = sqlnew & "               WHEN PR.AMOUNT IS NOT NULL then  PR.AMOUNT END)AS 'applyAmount'" & Environment.NewLine
            sqlnew = sqlnew & "       ,(CASE WHEN AR.PORTION=1 THEN 'Yes' ELSE 'No' END)AS 'PORTION' " & Environment.NewLine
            ' DISTINCT collapses identical rows, such as repeats the joins to ARIBH and ARIBD can
            ' produce. The later equality test on ARCUS.IDCUST drops outer-join rows that have no
            ' customer.
            sqlnew = sqlnew & " FROM  AROBL INNER JOIN" & Environment.NewLine
            sqlnew = sqlnew & "       ARCUS ON AROBL.IDCUST = ARCUS.IDCUST RIGHT OUTER JOIN" & Environment.NewLine
            sqlnew = sqlnew & "       ARIBH ON AROBL.IDINVC = ARIBH.IDINVC AND AROBL.CNTBTCH = ARIBH.CNTBTCH AND AROBL.IDCUST = ARIBH.IDCUST AND " & Environment.NewLine
            sqlnew = sqlnew & "       AROBL.CNTITEM = ARIBH.CNTITEM RIGHT OUTER JOIN" & Environment.NewLine
            sqlnew = sqlnew & "       ARIBD ON ARIBH.CNTBTCH = ARIBD.CNTBTCH AND ARIBH.CNTITEM = ARIBD.CNTITEM left JOIN " & Environment.NewLine
            ' For an existing bill, the ARID condition sits in the ON clause. Invoices not on this
            ' bill therefore still appear, with null AR columns, instead of being filtered out.
            sqlnew = sqlnew & "       TEMP_DETAIL_AR  AS AR ON AR.INVID = AROBL.IDINVC AND AR.CUSTID = AROBL.IDCUST " & IIf(txtbillid.Text.Trim() = "*** NEW ***", "", " and ar.ARID ='" & txtbillid.Text.Trim.Replace("'", "''") & "'") & " LEFT OUTER JOIN " & Environment.NewLine
            sqlnew = sqlnew & "       TEMP_DETAIL_AR_PORTION PR on(PR.INVID=AROBL.idinvc and PR.CUSTID=AROBL.IDCUST  ) " & Environment.NewLine
            ' Only transaction types 1, 2 and 3 with a nonzero due amount are listed.
            sqlnew = sqlnew & " WHERE  (AROBL.TRXTYPETXT = 1 OR AROBL.TRXTYPETXT = 2 OR" & Environment.NewLine
            sqlnew = sqlnew & " AROBL.TRXTYPETXT = 3) AND (ARCUS.IDCUST = '" & Trim(CbmCus.Items.Item(j).ToString).Replace("'", "''") & "') " & Environment.NewLine
            sqlnew = sqlnew & " and (AROBL.AMTDUETC <> 0) " & Environment.NewLine
            If Ch_showAll.Checked = False Then
                ' BETWEEN is inclusive, so invoices dated on either picked day are included. With
                ' Ch_showAll checked, no date limit applies.
                sqlnew = sqlnew & " and(AROBL.DATEINVC between " & CLng(datefrom1) & " and " & CLng(dateto1) & ")" & Environment.NewLine
            End If
            ' For a new bill, customer:invoice keys already in TEMP_DETAIL_AR are hidden unless
            ' that invoice appears in the T1 set. Both sides are trimmed and joined with ':' so
            ' customer and invoice are compared as one string.
            If txtbillid.Text.Trim() = "*** NEW ***" Then
                sqlnew = sqlnew & " and LTRIM(rtrim(arobl.idcust))+':'+ LTRIM(rtrim(AROBL.IDINVC)) " & Environment.NewLine
                sqlnew = sqlnew & " not in ( " & Environment.NewLine
                sqlnew = sqlnew & " select LTRIM(rtrim(CUSTID)) +':'+LTRIM(rtrim(INVID)) from TEMP_DETAIL_AR where invid not in" & Environment.NewLine
                sqlnew = sqlnew & " (select DISTINCT IDINVC  from (" & Environment.NewLine
                ' The first half of T1 collects invoices that have portion rows under the current
                ' bill id.
                sqlnew = sqlnew & " SELECT  AROBL.IDINVC, AROBL.AMTDUETC, SUM(AR.AMOUNT) AS AMTAPPLY, SUM(ISNULL(PR.AMOUNT, 0)) AS AMTOUT" & Environment.NewLine
                sqlnew = sqlnew & "                        FROM          AROBL INNER JOIN" & Environment.NewLine
                sqlnew = sqlnew & "                                               TEMP_DETAIL_AR AS AR ON AROBL.IDINVC = AR.INVID AND AROBL.IDCUST = AR.CUSTID LEFT OUTER JOIN" & Environment.NewLine
                sqlnew = sqlnew & "                                               TEMP_DETAIL_AR_PORTION AS PR ON AR.INVID = PR.INVID AND PR.CUSTID = AR.CUSTID" & Environment.NewLine
                sqlnew = sqlnew & "                        WHERE      (AR.PORTION = 1)and ar.ARID ='" & txtbillid.Text.Trim.Replace("'", "''") & "' " & Environment.NewLine
                sqlnew = sqlnew & "                        GROUP BY AROBL.IDINVC, AROBL.AMTDUETC" & Environment.NewLine
                sqlnew = sqlnew & " UNION all                       " & Environment.NewLine
                ' The second half of T1 collects invoices with portion rows whose applied total
                ' differs from AMTDUETC, meaning part is still unpaid. Such invoices stay visible
                ' even though TEMP_DETAIL_AR already holds them.
                sqlnew = sqlnew & " SELECT  AROBL.IDINVC, AROBL.AMTDUETC, SUM(AR.AMOUNT) AS AMTAPPLY, SUM(ISNULL(PR.AMOUNT, 0)) AS AMTOUT" & Environment.NewLine
                sqlnew = sqlnew & "                        FROM          AROBL INNER JOIN" & Environment.NewLine
                sqlnew = sqlnew & "                                               TEMP_DETAIL_AR AS AR ON AROBL.IDINVC = AR.INVID AND AROBL.IDCUST = AR.CUSTID LEFT OUTER JOIN" & Environment.NewLine
                sqlnew = sqlnew & "                                               TEMP_DETAIL_AR_PORTION AS PR ON AR.INVID = PR.INVID AND PR.CUSTID = AR.CUSTID" & Environment.NewLine
                sqlnew = sqlnew & "                        WHERE      (AR.PORTION = 1)" & Environment.NewLine
                sqlnew = sqlnew & "                        GROUP BY AROBL.IDINVC, AROBL.AMTDUETC" & Environment.NewLine
                sqlnew = sqlnew & " Having AROBL.AMTDUETC<> SUM(AR.AMOUNT)) AS T1)" & Environment.NewLine
                ' Rows whose computed due amount comes out null are dropped. This repeats the
                ' AMTDUEHC CASE without its existing-bill branches.
                sqlnew = sqlnew & " ) and (CASE WHEN ar.ARID = '" & txtbillid.Text.Trim.Replace("'", "''") & "' THEN ar.AMOUNTDUE WHEN ar.ARID IS NULL AND PR.INVID IS NULL THEN AROBL.AMTDUETC WHEN PR.AMOUNTDUE IS NOT NULL THEN PR.AMOUNTDUE END) is not null " & Environment.NewLine
            Else
                ' The existing-bill branch uses the same exclusion but limits the hidden keys to
                ' rows of other bills, so invoices already on this bill remain listed.
                sqlnew = sqlnew & " and LTRIM(rtrim(arobl.idcust))+':'+ LTRIM(rtrim(AROBL.IDINVC)) " & Environment.NewLine
                sqlnew = sqlnew & " not in ( " & Environment.NewLine
                sqlnew = sqlnew & " select LTRIM(rtrim(CUSTID)) +':'+LTRIM(rtrim(INVID)) from TEMP_DETAIL_AR where invid not in" & Environment.NewLine
                sqlnew = sqlnew & " (select DISTINCT IDINVC  from (" & Environment.NewLine
                sqlnew = sqlnew & " SELECT  AROBL.IDINVC, AROBL.AMTDUETC, SUM(AR.AMOUNT) AS AMTAPPLY, SUM(ISNULL(PR.AMOUNT, 0)) AS AMTOUT" & Environment.NewLine
                sqlnew = sqlnew & "                        FROM          AROBL INNER JOIN" & Environment.NewLine
                sqlnew = sqlnew & "                                               TEMP_DETAIL_AR AS AR ON AROBL.IDINVC = AR.INVID AND AROBL.IDCUST = AR.CUSTID LEFT OUTER JOIN" & Environment.NewLine
                sqlnew = sqlnew & "                                               TEMP_DETAIL_AR_PORTION AS PR ON AR.INVID = PR.INVID AND PR.CUSTID = AR.CUSTID" & Environment.NewLine
                sqlnew = sqlnew & "                        WHERE      (AR.PORTION = 1)and ar.ARID ='" & txtbillid.Text.Trim.Replace("'", "''") & "' " & Environment.NewLine
                sqlnew = sqlnew & "                        GROUP BY AROBL.IDINVC, AROBL.AMTDUETC" & Environment.NewLine
                sqlnew = sqlnew & " UNION all                       " & Environment.NewLine
                sqlnew = sqlnew & " SELECT  AROBL.IDINVC, AROBL.AMTDUETC, SUM(AR.AMOUNT) AS AMTAPPLY, SUM(ISNULL(PR.AMOUNT, 0)) AS AMTOUT" & Environment.NewLine
                sqlnew = sqlnew & "                        FROM          AROBL INNER JOIN" & Environment.NewLine
                sqlnew = sqlnew & "                                               TEMP_DETAIL_AR AS AR ON AROBL.IDINVC = AR.INVID AND AROBL.IDCUST = AR.CUSTID LEFT OUTER JOIN" & Environment.NewLine
                sqlnew = sqlnew & "                                               TEMP_DETAIL_AR_PORTION AS PR ON AR.INVID = PR.INVID AND PR.CUSTID = AR.CUSTID" & Environment.NewLine
                sqlnew = sqlnew & "                        WHERE      (AR.PORTION = 1)" & Environment.NewLine
                sqlnew = sqlnew & "                        GROUP BY AROBL.IDINVC, AROBL.AMTDUETC" & Environment.NewLine
                sqlnew = sqlnew & " Having AROBL.AMTDUETC<> SUM(AR.AMOUNT)) AS T1)" & Environment.NewLine
                sqlnew = sqlnew & " and arid<>'" & txtbillid.Text.Trim.Replace("'", "''") & "' " & Environment.NewLine
                sqlnew = sqlnew & " )" & Environment.NewLine
            End If
            ' YESNO DESC puts 'Yes' rows, the invoices already linked, ahead of 'No' rows. Within
            ' each group, rows are ordered by invoice date and number.
            sqlnew = sqlnew & " ORDER BY YESNO DESC,AROBL.DATEINVC, AROBL.IDINVC"

            ' Each call replaces snap with the result table for the current customer.
            snap = New BaseClass.BaseODBCIO(sqlnew, CN).options.QueryDT
            With Ck1
                For i = 0 To snap.Rows.Count - 1
                    Dim PO As String
                    Dim index As Integer
                    Dim strBefore As String
                    Dim strAfter As String

                    ' Grid cells are addressed by position (0 to 14), except applyAmount, which is
                    ' addressed by column name. Reordering grid columns changes where each value
                    ' lands.
                    .Rows.Add()
                    If Not IsDBNull(snap.Rows(i).Item("IDCUST")) Then
                        .Rows(LRow).Cells(0).Value = Trim(snap.Rows(i).Item("IDCUST"))

                    Else
                        .Rows(LRow).Cells(0).Value = ""
                    End If
                    If Not IsDBNull(snap.Rows(i).Item("IDINVC")) Then
                        .Rows(LRow).Cells(1).Value = snap.Rows(i).Item("IDINVC")
                    Else
                        .Rows(LRow).Cells(1).Value = ""
                    End If
                    ' Only the first apostrophe in the PO is turned into a dash: "AB'12'3" has
                    ' index 2, giving "AB" plus Right(PO, 7-2-1) = "12'3", so "AB-12'3".
                    If Not IsDBNull(snap.Rows(i).Item("IDCUSTPO")) Then
                        PO = Trim(snap.Rows(i).Item("IDCUSTPO"))
                        index = PO.IndexOf("'")
                        If index <> -1 Then
                            strBefore = PO.Substring(0, index)
                            strAfter = Microsoft.VisualBasic.Right(PO, PO.Length - index - 1)
                            .Rows(LRow).Cells(2).Value = strBefore & "-" & strAfter

                        Else
                            .Rows(LRow).Cells(2).Value = Trim(snap.Rows(i).Item("IDCUSTPO"))
                        End If
                    Else
                        .Rows(LRow).Cells(2).Value = ""
                    End If
                    If Not IsDBNull(snap.Rows(i).Item("DATEINVC")) Then
                        .Rows(LRow).Cells(3).Value = c.FormatDate(snap.Rows(i).Item("DATEINVC"))
                    Else
                        .Rows(LRow).Cells(3).Value = ""
                    End If
                    If Not IsDBNull(snap.Rows(i).Item("DATEDUE")) Then
                        .Rows(LRow).Cells(4).Value = c.FormatDate(snap.Rows(i).Item("DATEDUE"))
                    Else
                        .Rows(LRow).Cells(4).Value = ""
                    End If
                    ' Amounts are stored as formatted text, for example 1234.5 becomes "1,234.50",
                    ' while a null stores the integer 0. A cell may therefore hold either type.
                    If Not IsDBNull(snap.Rows(i).Item("applyAmount")) Then
                        .Rows(LRow).Cells("applyAmount").Value = Format(snap.Rows(i).Item("applyAmount"), "#,##0.00")
                        .Rows(LRow).Cells("applyAmount").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        .Rows(LRow).Cells("applyAmount").Value = 0
                    End If
                    ' Cell 5 shows the raw AMTDUETC when YESNO equals "NO", and otherwise the
                    ' computed AMTDUEHC.
                    If snap.Rows(i).Item("YESNO") = "NO" Then
                        If Not IsDBNull(snap.Rows(i).Item("AMTDUETC")) Then
                            .Rows(LRow).Cells(5).Value = Format(snap.Rows(i).Item("AMTDUETC"), "#,##0.00")
                            .Rows(LRow).Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        Else
                            .Rows(LRow).Cells(5).Value = 0
                        End If
                    Else
                        If Not IsDBNull(snap.Rows(i).Item("AMTDUEHC")) Then
                            .Rows(LRow).Cells(5).Value = Format(snap.Rows(i).Item("AMTDUEHC"), "#,##0.00")
                            .Rows(LRow).Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        Else
                            .Rows(LRow).Cells(5).Value = 0
                        End If
                    End If
                    ' Linked invoices get "Yes", a checked box in cell 7 and a light yellow
                    ' background. All others get "No", unchecked and white.
                    If snap.Rows(i).Item("YESNO").ToString.Trim = "Yes" Then
                        .Rows(LRow).Cells(6).Value = "Yes"
                        .Rows(LRow).Cells(7).Value = True
                        .Rows(LRow).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                    Else
                        .Rows(LRow).Cells(6).Value = "No"
                        .Rows(LRow).Cells(7).Value = False
                        .Rows(LRow).DefaultCellStyle.BackColor = Color.White
                    End If
                    ' For a new bill, portion invoices are forced to unchecked "No" but keep the
                    ' yellow tint, overriding the YESNO result above.
                    If snap.Rows(i).Item("PORTION").ToString.Trim = "Yes" And txtbillid.Text.Trim = "*** NEW ***" Then
                        .Rows(LRow).Cells(6).Value = "No"
                        .Rows(LRow).Cells(7).Value = False
                        .Rows(LRow).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                    ElseIf snap.Rows(i).Item("PORTION").ToString.Trim = "No" And snap.Rows(i).Item("YESNO").ToString.Trim = "Yes" Then

                    End If
                    ' Cell 8 always starts at 0 for every loaded row. Cell 9 takes the tax amount
                    ' and cell 10 the base amount, with 0 for nulls.
                    .Rows(LRow).Cells(8).Value = 0
                    If Not IsDBNull(snap.Rows(i).Item("AMTBASE1HC")) Then
                        .Rows(LRow).Cells(10).Value = snap.Rows(i).Item("AMTBASE1HC")
                    Else
                        .Rows(LRow).Cells(10).Value = 0
                    End If
                    If Not IsDBNull(snap.Rows(i).Item("AMTTAXHC")) Then
                        .Rows(LRow).Cells(9).Value = snap.Rows(i).Item("AMTTAXHC")
                    Else
                        .Rows(LRow).Cells(9).Value = 0
                    End If
                    If Not IsDBNull(snap.Rows(i).Item("CODETERR")) Then
                        .Rows(LRow).Cells(13).Value = snap.Rows(i).Item("CODETERR")
                    Else
                        .Rows(LRow).Cells(13).Value = ""
                    End If
                    If Not IsDBNull(snap.Rows(i).Item("NAMECUST")) Then
                        .Rows(LRow).Cells(14).Value = snap.Rows(i).Item("NAMECUST")
                    Else
                        .Rows(LRow).Cells(14).Value = ""
                    End If

                    ' Moves LRow to the index the next appended row will get.
                    LRow = LRow + 1
                Next
            End With
        Next
        With Ck1
            ' Column widths are fitted once to the content of all loaded rows after every customer
            ' has been processed.
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End With
    End Sub

End Class
