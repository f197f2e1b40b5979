' The form finds a billing record kept in TEMP_HEAD_AR and TEMP_DETAIL_AR and shows its open date,
' customers, cheque date and comment. It saves a cheque date and comment back to the head row, and
' for a bill id not yet stored it writes head and detail rows and opens a report preview.
' btnf_Click or txtbillid_Validated choose the bill into the variable book, and getdata1 and the
' buttons then query by it. The cheque date lives both in the dtCheque picker and in three
' digit-only day, month and year boxes, and the picker events and the box LostFocus handler copy
' it each way. All database work goes through CN, which Load must open first.
Imports System.Data.Odbc
Imports Microsoft.Office.Interop
Public Class FrmDateReceive
    ''' <summary>
    ''' Its FormatDate turns the invoice and due dates read in Refreshnew into grid text.
    ''' </summary>
    Dim c As New Cls_conn
    ''' <summary>
    ''' Writes the dated log lines in every Catch block that logs.
    ''' </summary>
    Dim wr As New Cls_file
    Dim r As New Cls_report
    ''' <summary>
    ''' Set by SaveHistory and by btnprint_Click. btnprint_Click reads it to choose between the
    ''' report preview and the warning box.
    ''' </summary>
    Dim saved As Boolean = False
    ''' <summary>
    ''' Every query passes this connection to BaseODBCIO, and every delete, insert and update runs
    ''' through its Execute.
    ''' </summary>
    Dim CN As New ADODB.Connection
    Private Sub FrmDateReceive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' SITDAT is the connection string. Every later handler needs CN open, so this must run
        ' before any button is used.
        CN.Open(SITDAT)
        ' Starting the picker at the current time can also fill the three boxes through
        ' ValueChanged. (Value: Mono's picker reads Text only in its own dd/MM/yyyy format.)
        dtCheque.Value = Now
    End Sub

    Private Sub btnf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnf.Click
        Dim dt As DataTable
        Try
            book = ""
            custid = ""
            custname = ""
            txtbillid.Text = ""
            CbmCus.Items.Clear()
            CbmCus.Text = ""
            Dim fm As New FrmBillSearch
            ' The search dialog runs modally, and its chosen bill is read from billno once
            ' ShowDialog returns.
            fm.ARRECEIPT = True
            fm.ShowDialog()
            book = billno
            ' An empty billno means no bill was picked. The form then returns to the new-bill
            ' state with an empty customer list.
            If book = "" Then
                txtbillid.Text = "*** NEW ***"
                Exit Sub
            End If
            txtbillid.Text = book
            ' The join starts from detail rows, so a bill with a head row and no detail rows lists
            ' no customer. GROUP BY lists each customer once, in id order.
            Dim sql As String = "  SELECT   TEMP_DETAIL_AR.CUSTID "
            sql = sql + "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
            sql = sql + "   TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
            sql = sql + " WHERE TEMP_HEAD_AR.ARID = '" & SqlText(Trim(book)) & "'"
            sql = sql + " GROUP BY  TEMP_DETAIL_AR.CUSTID"
            sql = sql + " ORDER BY TEMP_DETAIL_AR.CUSTID"
            dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
            If dt.Rows.Count > 0 Then
                For I As Integer = 0 To dt.Rows.Count - 1
                    CbmCus.Items.Add(dt.Rows(I)("CUSTID").trim)
                Next
            End If
            ' This raises SelectedIndexChanged, which fills the customer name. With an empty list
            ' it throws, and the Catch below logs it, so getdata1 does not run.
            CbmCus.SelectedIndex = 0
            ' The picker starts at today before getdata1, which then shows the stored cheque date.
            dtCheque.Value = Now
            getdata1()
        Catch ex As Exception
            ' The log file name is year, month and day, with two digits each for month and day:
            ' month 1 day 12 ends in "0112" and month 11 day 2 in "1102".
            wr.writefile(Application.StartupPath + "\\", "log" + (Date.Today.Year).ToString + (Date.Today.Month).ToString("00") + (Date.Today.Day).ToString("00") + ".txt", _
          (Date.Now.ToString) + "btnf_Click " + ex.Source + ":" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This reads the bill held in book. It first checks that the bill has detail rows, then shows
    ''' the open date, cheque date and comment from the first joined row.
    ''' </summary>
    Sub getdata1()
        Dim sql As String = ""
        Dim dt As New DataTable
        ' This is the same existence check used by btnprint_Click, SaveHistory, Refreshnew and
        ' btnsave1_Click. It finds no row for a head with no detail lines.
        sql = " SELECT  TEMP_HEAD_AR.ARID "
        sql = sql + "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
        sql = sql + "        TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
        sql = sql + "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(Trim(book)) & "')"
        sql = sql + "   GROUP BY TEMP_HEAD_AR.ARID"
        sql = sql + "  ORDER BY TEMP_HEAD_AR.ARID"
        dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
        If dt.Rows.Count = 0 Then
            MessageBox.Show("ไม่พบข้อมูลดังกล่าว", "เตือน", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' The query returns one row per detail line. Only row 0 is read, and the head columns
        ' repeat on every row.
        sql = " SELECT  TEMP_HEAD_AR.ARID, TEMP_HEAD_AR.DATEOPEN, TEMP_DETAIL_AR.CUSTID, TEMP_DETAIL_AR.CUSNAME, TEMP_DETAIL_AR.INVID, "
        sql = sql + "   TEMP_DETAIL_AR.DATEINV, TEMP_DETAIL_AR.DUEDATE, TEMP_DETAIL_AR.VAT, TEMP_DETAIL_AR.AMOUNTVAT, TEMP_DETAIL_AR.AMOUNT, "
        sql = sql + "   TEMP_DETAIL_AR.AMOUNTDUE,TEMP_DETAIL_AR.DESC1,TEMP_DETAIL_AR.POID,TEMP_HEAD_AR.GROUPNAME ,TEMP_HEAD_AR.DATECHQ,TEMP_HEAD_AR.COMMENT,TEMP_HEAD_AR.Comment  "
        sql = sql + "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
        sql = sql + "        TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
        sql = sql + "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(Trim(book)) & "')"
        dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim df As New Globalization.DateTimeFormatInfo
        df.ShortDatePattern = "yyyyMMdd"
        ' The pattern is set on ci, but ParseExact below still uses its explicit "yyyyMMdd"
        ' format. The stored text must be exactly eight digits, year first.
        ci.DateTimeFormat = df
        Try
            ' A blank or malformed DATEOPEN is ignored, and dte1 keeps its earlier value.
            dte1.Value = Date.ParseExact(dt.Rows(0)("DATEOPEN").ToString.Trim, "yyyyMMdd", ci)
        Catch ex As Exception

        End Try
        ' A DBNull DATECHQ gives "" through ToString, so a bill with no cheque date clears the
        ' three boxes.
        If Not dt.Rows(0)("DATECHQ").ToString = "" Then
            Try
                ' If parsing fails, the picker keeps today's value from btnf_Click, and the boxes
                ' below then show today.
                dtCheque.Value = Date.ParseExact(dt.Rows(0)("DATECHQ").ToString.Trim, "yyyyMMdd", ci)
            Catch ex As Exception

            End Try
            DTDRC_D.Text = dtCheque.Value.ToString("dd")
            DTDRC_M.Text = dtCheque.Value.ToString("MM")
            DTDRC_Y.Text = dtCheque.Value.ToString("yyyy")
           
        Else
            DTDRC_D.Text = ""
            DTDRC_M.Text = ""
            DTDRC_Y.Text = ""
        End If
        ' A NULL comment becomes "" through ToString.
        TxComment.Text = dt.Rows(0)("COMMENT").ToString.Trim
    End Sub

    Private Sub CbmCus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbmCus.SelectedIndexChanged
        ' The customer id is the combo text. An empty combo does no lookup and keeps the old name.
        If Not CbmCus.Text = "" Then
            Dim SQL As String = "", dt As New DataTable
            SQL = " select * from arcus"
            SQL = SQL + " where IDCUST='" & SqlText(CbmCus.Text.Trim) & "' "
            dt = New BaseClass.BaseODBCIO(SQL, CN).options.QueryDT
            ' An id no longer in arcus shows no name.
            CbmCusName.Text = If(dt.Rows.Count > 0, dt.Rows(0)("NAMECUST").ToString.Trim, "")
        End If
        
    End Sub

    Private Sub CbmCus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CbmCus.KeyPress
        ' Marking every keypress handled blocks typing, so a customer can only be chosen from the
        ' list.
        e.Handled = True
    End Sub

    Private Sub btnclose1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose1.Click
        Me.Close()
    End Sub

    Private Sub btnprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprint.Click
        Try
            Dim sql As String = "", dt As New DataTable

            sql = " SELECT  TEMP_HEAD_AR.ARID "
            sql = sql + "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
            sql = sql + "        TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
            sql = sql + "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(Trim(book)) & "')"
            sql = sql + "   GROUP BY TEMP_HEAD_AR.ARID"
            sql = sql + "  ORDER BY TEMP_HEAD_AR.ARID"
            dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
            If CbmCus.Items.Count < 0 Then
                Exit Sub
            End If
            ' The checks run in order: empty id stops here, and "*** NEW ***" builds the next id
            ' below.
            If txtbillid.Text = "" Then
                SetFocusControls(txtbillid, ToolTipIcon.Warning, "ยังไม่ได้ใส่เลขที่ใบวางบิล", "", "")
                Exit Sub
            End If
            If Trim(txtbillid.Text) = "*** NEW ***" Then
                Dim api As Cls_api = New Cls_api(Application.StartupPath + "\\FMSCONN.ini")
                ' Prefix and digit count come from the FORMATPASTEID section of FMSCONN.ini.
                ' "(none)" is returned when a key is absent.
                Dim prefix As String = api.GetString("FORMATPASTEID", "PREFIX", "(none)")
                Dim digits As String = api.GetString("FORMATPASTEID", "LEN", "(none)")
                Dim zeroMask As String = ""
                Dim idnum As Long = 0
                If digits <> "" Or digits <> "(none)" Then
                    ' zeroMask holds one "0" per digit. With LEN 5, Format(42, "00000") gives
                    ' "00042".
                    For i As Integer = 0 To CInt(digits) - 1
                        zeroMask = zeroMask + "0"
                    Next
                    ' The next number is the highest id with this prefix plus one. With prefix
                    ' "BL" and maximum "BL00041", Mid from position 3 gives "00041", so idnum is
                    ' 42 and the id becomes "BL00042".
                    sql = "select MAX(ARID) as ARID from TEMP_HEAD_AR where ARID LIKE '" & SqlText(Trim(prefix)) & "%'"
                    dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
                    ' MAX over no rows still returns one row, holding NULL. So the first id for a
                    ' prefix gets number 1.
                    If IsDBNull(dt.Rows(0)(0)) Then
                        idnum = 1
                    Else
                        If dt.Rows.Count > 0 Then
                            idnum = Mid(CStr(dt.Rows(0)("ARID")), (Len(Trim(prefix)) + 1))
                            idnum += 1
                        End If
                    End If
                    txtbillid.Text = Trim(prefix) + Format(idnum, zeroMask)

                End If
            End If
            sql = " select ARID from TEMP_HEAD_AR  "
            sql = sql + " where ARID = '" + SqlText(Trim(txtbillid.Text)) & "'"
            dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
            ' Only an id not yet stored is written. An existing id goes straight to the preview.
            If dt.Rows.Count = 0 Then
                ' SaveHistory sets saved itself. It stays False when SaveHistory returns early, so
                ' the warning shows instead of the preview.
                saved = False
                SaveHistory()
            Else
                saved = True
            End If
            If saved Then
                ' The report file and the values in book and date1 must be set before pastereport.
                ' date1 is dte1 as yyyyMMdd.
                TMPFILE = "statement.rpt"
                book = txtbillid.Text
                date1 = Format(dte1.Value, "yyyyMMdd")
                FrmPreviewReport.pastereport(book, date1)
                ' After the preview, the invoice rows are rebuilt and the form returns to the
                ' new-bill state.
                Refreshnew()
                txtbillid.Text = "*** NEW ***"
            Else
                MessageBox.Show("คุณยังไม่ได้เลือกรายการที่จะทำค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
           
        Catch ex As Exception
            wr.writefile(Application.StartupPath + "\\", "log" + (Date.Today.Year).ToString + (Date.Today.Month).ToString("00") + (Date.Today.Day).ToString("00") + ".txt", _
           (Date.Now.ToString) + "BtnPrint " + ex.Source + ":" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This replaces the head and detail rows for the id in txtbillid. It runs only when the row
    ''' loop finds a ticked row and sets saved, and its result reaches btnprint_Click through saved.
    ''' </summary>
    Sub SaveHistory()
        Dim sql As String = ""
        Dim dt As New DataTable
        Dim term As String = ""
        ' Clearing saved first means any early return tells btnprint_Click that nothing was
        ' written.
        saved = False
        Dim dt2 As New DataTable
        Dim i As Integer
        Dim s1, s2, s3, s4, s5, s7, s8, s10, s11 As String
        sql = " SELECT  TEMP_HEAD_AR.ARID "
        sql = sql + "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
        sql = sql + "        TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
        sql = sql + "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(Trim(book)) & "')"
        sql = sql + "   GROUP BY TEMP_HEAD_AR.ARID"
        sql = sql + "  ORDER BY TEMP_HEAD_AR.ARID"
        dt2 = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
        For i = 0 To dt2.Rows.Count - 1
            If dt2.Rows(i)(7).Value = "True" Then
                saved = True
                Exit For
            End If
        Next
        ' Nothing is deleted or inserted unless the loop above set saved.
        If Not saved Or CbmCus.Items.Count < 0 Then
            Exit Sub
        End If
        ' Existing head and detail rows for the id are deleted before the inserts, so saving again
        ' replaces them instead of duplicating them.
        sql = "delete from TEMP_HEAD_AR where ARID = '" + SqlText(Trim(txtbillid.Text)) + "'"
        CN.Execute(sql)

        sql = "delete from TEMP_DETAIL_AR where ARID = '" + SqlText(Trim(txtbillid.Text)) + "'"
        CN.Execute(sql)

        sql = ""
        ' The payment-term text comes from the first customer's open items. RIGHT OUTER JOIN keeps
        ' items with no matching term, so a NULL TEXTDESC gives an empty term.
        sql = "  SELECT     ARRTA.TEXTDESC, AROBL.IDCUST, AROBL.IDINVC"
        sql = sql + " FROM         ARRTA RIGHT OUTER JOIN"
        sql = sql + "       AROBL ON ARRTA.CODETERM = AROBL.CODETERM"
        sql = sql + " WHERE     (AROBL.IDCUST = '" & SqlText(Trim(CbmCus.Items(0).ToString)) & "')"
        sql = sql & " ORDER BY AROBL.IDCUST,ARRTA.TEXTDESC  DESC"
        dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
        If dt.Rows.Count > 0 Then
            term = If(IsDBNull(dt.Rows(0)("TEXTDESC")), "", Trim(dt.Rows(0)("TEXTDESC")))
        Else
            term = ""
        End If
      
        ' With more than one customer, and the first customer found in ARCUS, the address account
        ' is the first customer's first two characters plus "EXP". So "AB123" becomes "ABEXP".
        ' Otherwise the first customer is used as is.
        If CbmCus.Items.Count > 1 Then
            sql = "SELECT CODETERR FROM ARCUS where  (IDCUST = '" & SqlText(Trim(CbmCus.Items(0).ToString)) & "')"
            dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
            If dt.Rows.Count > 0 Then
                s1 = Mid(Trim(CbmCus.Items(0).ToString), 1, 2) + "EXP"
            Else
                s1 = Trim(CbmCus.Items(0).ToString)
            End If
        Else
            s1 = Trim(CbmCus.Items(0).ToString)
        End If
        Dim s6 As String = ""
        ' Address fields come from the account chosen above. If it is not in ARCUS, s9 stays
        ' empty.
        sql = "SELECT NAMECUST ,TEXTSTRE1,TEXTSTRE2,TEXTSTRE3,TEXTSTRE4,NAMECITY,CODESTTE,TEXTPHON1,TEXTPHON2 FROM ARCUS where  (IDCUST = '" & SqlText(Trim(s1)) & "')"
        dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
        Dim s9 As String = ""
        If dt.Rows.Count > 0 Then
            s2 = Trim(dt.Rows(0)("NAMECUST"))
            s4 = Trim(dt.Rows(0)("TEXTSTRE1"))
            s5 = Trim(dt.Rows(0)("TEXTSTRE2"))
            s7 = Trim(dt.Rows(0)("TEXTSTRE3"))
            s8 = Trim(dt.Rows(0)("TEXTSTRE4"))
            s3 = Trim(dt.Rows(0)("NAMECITY"))
            s10 = Trim(dt.Rows(0)("CODESTTE"))
            s6 = Trim(dt.Rows(0)("TEXTPHON1"))
            s11 = Trim(dt.Rows(0)("TEXTPHON2"))
            ' The address block is split into lines by carriage returns: name; streets 1 and 2;
            ' streets 3 and 4 with city and state code; then the two phone numbers.
            s9 = s2 + Chr(13) + s4 + " " + s5 + " " & Chr(13) + s7 + " " + s8
            s9 = s9 & s3 + " " + s10 & Chr(13)
            s9 = s9 + s6 + " " + s11
        End If
        sql = ""
        ' The new head row takes its open date from dte1 as yyyyMMdd and starts with an empty
        ' COMMENT, so btnsave1_Click can fill it later.
        sql = " insert into TEMP_HEAD_AR (ARID,DATEOPEN,GROUPNAME,TERM,ADDNAME,ADDDETAIL,COMMENT)"
        sql = sql + "values('" & SqlText(Trim(txtbillid.Text)) & "','" & Format(dte1.Value, "yyyyMMdd") & _
                "','" & SqlText(Trim(dt.Rows(0)(13).Value)) & "','" & SqlText(Trim(term)) & "','" & SqlText(Trim(s1)) & "','" & SqlText(Trim(s9)) & "','" + "')"
        CN.Execute(sql)
        sql = ""
        For i = 0 To dt2.Rows.Count - 1
            If dt2.Rows(i)(7).Value = "True" Then
                saved = True
                ' The grid dates are dd/MM/yyyy text. Characters 7-10, 4-5 and 1-2 are joined to
                ' give the yyyyMMdd form stored in TEMP_DETAIL_AR.
                s2 = Mid(CStr(dt2.Rows(i)(3).Value), 7, 4) + Mid(CStr(dt2.Rows(i)(3).Value), 4, 2) + Mid(CStr(dt2.Rows(i)(3).Value), 1, 2)

                s3 = Mid(CStr(dt2.Rows(i)(4).Value), 7, 4) + Mid(CStr(dt2.Rows(i)(4).Value), 4, 2) + Mid(CStr(dt2.Rows(i)(4).Value), 1, 2)
                sql = " insert into TEMP_DETAIL_AR (ARID,INVID,POID,DATEINV,DUEDATE,DESC1,VAT,AMOUNTVAT,AMOUNT,AMOUNTDUE,TYPE,CUSTID,CUSNAME)"
                sql = sql + "values('" & SqlText(Trim(txtbillid.Text)) & "','" & SqlText(Trim(CStr(dt2.Rows(i)(1).Value))) & "','" & SqlText(Trim(CStr(dt2.Rows(i)(2).Value))) & "','" & _
                       SqlText(Trim(s2)) & "','" & SqlText(Trim(s3)) & "','" & SqlText(CStr(dt2.Rows(i)(11).Value)) + "'"

                ' VAT comes from column 9 and AMOUNTVAT from column 10. Column 5 fills both AMOUNT
                ' and AMOUNTDUE, and TYPE is always 1.
                sql = sql + " ," & CDbl(dt2.Rows(i)(9).Value) & "," & CDbl(dt2.Rows(i)(10).Value) & "," & CDbl(dt2.Rows(i)(5).Value) & "," & CDbl(dt2.Rows(i)(5).Value) & _
                        ",1,'" & SqlText(CStr(dt2.Rows(i)(0).Value)) & "','" & SqlText(CStr(dt2.Rows(i)(14).Value)) & "')"
                CN.Execute(sql)
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each listed customer, this gathers open invoices and writes them as rows. The column
    ''' positions are the ones SaveHistory reads back.
    ''' </summary>
    Sub Refreshnew()
        Dim dt As New DataTable
        Dim dt1 As New DataTable
        Dim sql As String = ""
        Dim idx As Integer = 0
        Try
            If CbmCus.Items.Count < 0 Then Exit Sub
            ' idx is not reset inside the customer loop. So every customer's invoices follow on in
            ' one run of rows.
            idx = 0
            For N As Integer = 0 To CbmCus.Items.Count - 1
                ' Only transaction types 1 to 3 with a nonzero AMTDUETC are taken. The batch
                ' detail join can repeat an invoice, and GROUP BY keeps one row per invoice.
                sql = " SELECT     AROBL.AMTTAXHC, AROBL.DATEDUE, AROBL.AMTTXBLHC, AROBL.IDCUST, ARCUS.NAMECUST, ARCUS.TEXTSTRE1, AROBL.IDINVC, "
                sql = sql + " AROBL.IDCUSTPO, AROBL.DATEINVC, AROBL.AMTDUEHC, ARCUS.CODETERR,AROBL.AMTBASE1HC"
                sql = sql + " FROM         AROBL INNER JOIN"
                sql = sql + "                   ARCUS ON AROBL.IDCUST = ARCUS.IDCUST RIGHT OUTER JOIN"
                sql = sql + " ARIBH ON AROBL.IDINVC = ARIBH.IDINVC AND AROBL.CNTBTCH = ARIBH.CNTBTCH AND AROBL.IDCUST = ARIBH.IDCUST AND "
                sql = sql + " AROBL.CNTITEM = ARIBH.CNTITEM RIGHT OUTER JOIN"
                sql = sql + " ARIBD ON ARIBH.CNTBTCH = ARIBD.CNTBTCH AND ARIBH.CNTITEM = ARIBD.CNTITEM"
                sql = sql + " WHERE     (AROBL.TRXTYPETXT = 1 OR"
                sql = sql + "                    AROBL.TRXTYPETXT = 2 OR"
                sql = sql + " AROBL.TRXTYPETXT = 3) AND (ARCUS.IDCUST = '" & SqlText(Trim(CbmCus.Items(N).ToString)) & "') and (AROBL.AMTDUETC <> 0)"
                sql = sql + " GROUP BY AROBL.AMTTAXHC, AROBL.DATEDUE, AROBL.AMTTXBLHC, AROBL.IDCUST, ARCUS.NAMECUST, ARCUS.TEXTSTRE1, AROBL.IDINVC, "
                sql = sql + "     AROBL.IDCUSTPO, AROBL.DATEINVC, AROBL.AMTDUETC, ARCUS.CODETERR,AROBL.AMTBASE1HC"
                sql = sql + " ORDER BY AROBL.DATEINVC, AROBL.IDINVC"
                dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
                Dim dt2 As New DataTable
                sql = " SELECT  TEMP_HEAD_AR.ARID "
                sql = sql + "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
                sql = sql + "        TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
                sql = sql + "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(Trim(book)) & "')"
                sql = sql + "   GROUP BY TEMP_HEAD_AR.ARID"
                sql = sql + "  ORDER BY TEMP_HEAD_AR.ARID"
                dt2 = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
                With dt2
                    For i As Integer = 0 To dt.Rows.Count - 1
                        dt2.Rows.Add()
                        If Not IsDBNull(dt.Rows(i)("IDCUST")) Then
                            dt2.Rows.Item(idx)(0).Value = Trim(dt.Rows(i)("IDCUST"))
                        Else
                            dt2.Rows.Item(idx)(0).Value = ""
                        End If

                        If Not IsDBNull(dt.Rows(i)("IDINVC")) Then
                            dt2.Rows.Item(idx)(1).Value = (dt.Rows(i)("IDINVC"))
                        Else
                            dt2.Rows.Item(idx)(1).Value = ""
                        End If
                        If Not IsDBNull(dt.Rows(i)("IDCUSTPO")) Then
                            dt2.Rows.Item(idx)(2).Value = Trim(dt.Rows(i)("IDCUSTPO"))
                        Else
                            dt2.Rows.Item(idx)(2).Value = ""
                        End If

                        If Not IsDBNull(dt.Rows(i)("DATEINVC")) Then
                            dt2.Rows.Item(idx)(3).Value = c.FormatDate(dt.Rows(i)("DATEINVC"))
                        Else
                            dt2.Rows.Item(idx)(3).Value = ""
                        End If

                        If Not IsDBNull(dt.Rows(i)("DATEDUE")) Then
                            dt2.Rows.Item(idx)(4).Value = c.FormatDate(dt.Rows(i)("DATEDUE"))
                        Else
                            dt2.Rows.Item(idx)(4).Value = ""
                        End If

                        If Not IsDBNull(dt.Rows(i)("AMTDUEHC")) Then
                            ' The amount due is stored as display text, so 1234.5 becomes
                            ' "1,234.50". SaveHistory turns it back into a number with CDbl.
                            dt2.Rows.Item(idx)(5).Value = Format(dt.Rows(i)("AMTDUEHC"), "#,##0.00")
                            dt2.Rows(idx)(5).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        Else
                            dt2.Rows.Item(idx)(5).Value = 0
                        End If
                        sql = ""
                        ' The flag shows whether this invoice and PO pair already appears in any
                        ' billing detail row, under any ARID.
                        sql = " Select INVID from TEMP_DETAIL_AR "
                        sql = sql + " where INVID ='" & SqlText(dt.Rows(i)("IDINVC").ToString) & "'"
                        sql = sql + " and POID ='" & SqlText(Trim(dt.Rows(i)("IDCUSTPO"))) & "'"
                        dt1 = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
                        If dt1.Rows.Count > 0 Then
                            dt2.Rows.Item(idx)(6).Value = "Yes"
                        Else
                            dt2.Rows.Item(idx)(6).Value = "No"
                        End If
                        ' Column 8 always starts at zero. Columns 9 and 10 hold the tax and
                        ' taxable base that SaveHistory stores as VAT and AMOUNTVAT.
                        dt2.Rows.Item(idx)(8).Value = 0
                        If Not IsDBNull(dt.Rows(i)("AMTBASE1HC")) Then
                            dt2.Rows.Item(idx)(10).Value = dt.Rows(i)("AMTBASE1HC")
                        Else
                            dt2.Rows.Item(idx)(10).Value = 0
                        End If
                        If Not IsDBNull(dt.Rows(i)("AMTTAXHC")) Then
                            dt2.Rows.Item(idx)(9).Value = dt.Rows(i)("AMTTAXHC")
                        Else
                            dt2.Rows.Item(idx)(9).Value = 0
                        End If

                        If Not IsDBNull(dt.Rows(i)("CODETERR")) Then
                            dt2.Rows.Item(idx)(13).Value = dt.Rows(i)("CODETERR")
                        Else
                            dt2.Rows.Item(idx)(13).Value = ""
                        End If
                        If Not IsDBNull(dt.Rows(i)("NAMECUST")) Then
                            dt2.Rows.Item(idx)(14).Value = dt.Rows(i)("NAMECUST")
                        Else
                            dt2.Rows.Item(idx)(14).Value = ""
                        End If

                        idx = idx + 1
                    Next
                End With
            Next
        Catch ex As Exception
            wr.writefile(Application.StartupPath + "\\", "log" + (Date.Today.Year).ToString + (Date.Today.Month).ToString("00") + (Date.Today.Day).ToString("00") + ".txt", _
          (Date.Now.ToString) + "Refreshnew " + ex.Source + ":" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This stores the cheque date and comment on an existing bill's head row. It asks for
    ''' confirmation first, then clears the form for the next bill.
    ''' </summary>
    Private Sub btnsave1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsave1.Click
        Try
            Dim sql As String = "", dt As New DataTable, dt2 As New DataTable
            sql = " SELECT  TEMP_HEAD_AR.ARID "
            sql = sql + "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
            sql = sql + "        TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
            sql = sql + "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(Trim(book)) & "')"
            sql = sql + "   GROUP BY TEMP_HEAD_AR.ARID"
            sql = sql + "  ORDER BY TEMP_HEAD_AR.ARID"
            dt2 = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT

            ' A new bill cannot get a cheque date here; it must first be saved through
            ' btnprint_Click.
            If txtbillid.Text.Trim = "*** NEW ***" Then
                SetFocusControls(txtbillid, ToolTipIcon.Warning, "ไม่มีเลขใบวางบิลไม่สามารถออก Cheque ได้", "", "")
                Exit Sub
            End If
            ' This refuses when no customers are listed, when the bill in book has no detail rows,
            ' or when no customer is shown.
            If CbmCus.Items.Count = 0 Or dt2.Rows.Count = 0 Or CbmCus.Text.Trim = "" Then
                SetFocusControls(CbmCus, ToolTipIcon.Warning, "ไม่มีรหัสลูกค้าไม่สามารถออก Cheque ได้", "", "")
                Exit Sub
            End If
            If txtbillid.Text = "" Then
                SetFocusControls(txtbillid, ToolTipIcon.Warning, "ยังไม่ได้ใส่เลขที่ใบวางบิล", "", "")
                Exit Sub
            End If
            If Trim(txtbillid.Text) = "*** NEW ***" Then
                Dim api As Cls_api = New Cls_api(Application.StartupPath + "\\FMSCONN.ini")
                Dim prefix As String = api.GetString("FORMATPASTEID", "PREFIX", "(none)")
                Dim digits As String = api.GetString("FORMATPASTEID", "LEN", "(none)")
                Dim zeroMask As String = ""
                Dim idnum As Long = 0
                If digits <> "" Or digits <> "(none)" Then
                     
                    For i As Integer = 0 To CInt(digits) - 1
                        zeroMask = zeroMask + "0"
                    Next

                    Dim width As Integer = digits + Len(prefix)
                    sql = "select MAX(ARID) as ARID from TEMP_HEAD_AR where ARID LIKE '" & SqlText(Trim(prefix)) & "%'"
                    sql = sql + " and len(ARID) =" & width
                    dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
                    If IsDBNull(dt.Rows(0)(0)) Then
                        idnum = 1
                    Else
                        If dt.Rows.Count <> 0 Then
                            idnum = Mid(CStr(dt.Rows(0)("ARID")), (Len(Trim(prefix)) + 1))
                            idnum += 1
                        End If
                    End If
                    txtbillid.Text = Trim(prefix) + Format(idnum, zeroMask)

                End If
            End If
            Dim FORMARDT As Date
            FORMARDT = Nothing
            Try
                Dim df As New Globalization.DateTimeFormatInfo
                df.ShortDatePattern = "yyyyMMdd"
                ' The boxes join as year, month and day. If day "7" and month "3" are not padded,
                ' the text is only six digits long and parsing fails. Empty boxes fail the same
                ' way, and the warning then points at the day box.
                FORMARDT = Date.ParseExact((DTDRC_Y.Text & DTDRC_M.Text & DTDRC_D.Text).Trim, "yyyyMMdd", df)
            Catch ex As Exception
                SetFocusControls(DTDRC_D, ToolTipIcon.Warning, "วันที่ไม่ถูกต้อง", "", "")
                Exit Sub
            End Try
            sql = " select ARID from TEMP_HEAD_AR  "
            sql = sql + " where ARID = '" & SqlText(Trim(txtbillid.Text)) & "'"
            dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
            ' Only a bill already in TEMP_HEAD_AR is updated. For any other id the click does
            ' nothing more.
            If dt.Rows.Count > 0 Then

                Dim _result As DialogResult = MessageBox.Show("ต้องการเเก้ไข เลขที่ใบวางบิล " + txtbillid.Text + " หรือไม่", "เตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If _result = DialogResult.Yes Then
                    ' DATECHQ is written as yyyyMMdd, the same form getdata1 parses when the bill
                    ' is opened again.
                    sql = " update TEMP_HEAD_AR set DATECHQ= '" & _
                        Format(FORMARDT, "yyyyMMdd") & "' ,Comment='" + SqlText(TxComment.Text.Trim) + "'where ARID ='" & SqlText(Trim(txtbillid.Text)) + "'"

                    CN.Execute(sql)
                    ' After the update, every field returns to its new-bill state so a stale
                    ' customer or date is not carried over.
                    txtbillid.Text = "*** NEW ***"
                    dte1.Value = Now.Date
                    CbmCus.Items.Clear()
                    CbmCus.Text = ""
                    DTDRC_D.Text = ""
                    DTDRC_M.Text = ""
                    DTDRC_Y.Text = ""
                    TxComment.Text = ""
                    CbmCusName.Text = ""
                End If
            End If
        Catch ex As Exception
            wr.writefile(Application.StartupPath + "\\", "log" + (Date.Today.Year).ToString + (Date.Today.Month).ToString("00") + (Date.Today.Day).ToString("00") + ".txt", _
          (Date.Now.ToString) + "btnsave1 " + ex.Source + ":" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This runs only once all three boxes are filled. A valid date is rewritten in two-digit day
    ''' and month form and copied to the picker.
    ''' </summary>
    Private Sub DTDRC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTDRC_Y.LostFocus, DTDRC_M.LostFocus, DTDRC_D.LostFocus
        If DTDRC_D.Text <> "" And DTDRC_M.Text <> "" And DTDRC_Y.Text <> "" Then
            Try
                Dim df As New Globalization.DateTimeFormatInfo
                df.ShortDatePattern = "dd/MM/yyyy"
                Dim dt = Date.ParseExact(DTDRC_D.Text & "/" & DTDRC_M.Text & "/" & DTDRC_Y.Text, "dd/MM/yyyy", df)
                DTDRC_D.Text = dt.ToString("dd")
                DTDRC_M.Text = dt.ToString("MM")
                DTDRC_Y.Text = dt.ToString("yyyy")
                dtCheque.Value = dt
            Catch ex As Exception
                DTDRC_D.Text = ""
                DTDRC_M.Text = ""
                DTDRC_Y.Text = ""
                dtCheque.Value = Now.Date
            End Try
        End If
    End Sub

    Private Sub DTDRC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DTDRC_Y.KeyPress, DTDRC_M.KeyPress, DTDRC_D.KeyPress
        Dim allowed As String = "0123456789"
        ' Backspace is let through so digits can be deleted.
        If Asc(e.KeyChar) = Keys.Back Then Exit Sub
        ' Any other character that is not a digit is marked handled and never reaches the box.
        If InStr(allowed, e.KeyChar.ToString()) = 0 Then e.Handled = True
    End Sub

    Private Sub txtbillid_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbillid.Validated

        ' An id that does not match a posted bill, including "*** NEW ***" itself, resets the form
        ' to the new-bill state.
        If Not CheckBill(txtbillid.Text.Trim) Then
            txtbillid.Text = "*** NEW ***"
            CbmCus.Text = ""
            CbmCus.Items.Clear()
            TxComment.Text = ""
            CbmCusName.Text = ""
            DTDRC_D.Text = ""
            DTDRC_M.Text = ""
            DTDRC_Y.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' This returns True only for a non-empty id with a TEMP_HEAD_AR row where VPOST is 1. As a
    ''' side effect it sets book to the found id, or to "" when there is no match.
    ''' </summary>
    Function CheckBill(ByVal Value As String) As Boolean
        Dim sql As String = ""
        Dim dts As New DataTable
        sql = ""
        sql = sql + " select H.ARID,vpost,ADDNAME "
        sql = sql + " from TEMP_HEAD_AR as H "
        sql = sql + " where H.ARID ='" & SqlText(Value) & "' and VPOST=1"
        dts = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT
        If dts.Rows.Count > 0 And Not Value = "" Then
            book = dts.Rows(0)(0).ToString.Trim
            txtbillid.Text = IIf(book.Trim = "", "", book)
            Return True
        Else
            book = ""
           
            Return False
        End If

    End Function
    Private Sub dtCheque_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtCheque.MouseDown
        ' A click on the picker copies its current value to the boxes, even when the value does
        ' not change.
        DTDRC_D.Text = dtCheque.Value.ToString("dd")
        DTDRC_M.Text = dtCheque.Value.ToString("MM")
        DTDRC_Y.Text = dtCheque.Value.ToString("yyyy")
    End Sub

    Private Sub dtCheque_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtCheque.ValueChanged
        ' Each change of the picker, including those made in code, rewrites all three boxes in
        ' two-digit day and month form.
        DTDRC_D.Text = dtCheque.Value.ToString("dd")
        DTDRC_M.Text = dtCheque.Value.ToString("MM")
        DTDRC_Y.Text = dtCheque.Value.ToString("yyyy")
    End Sub

    ''' <summary>
    ''' This doubles each single quote so the value stays inside its SQL quotes; "AB'C" becomes
    ''' "AB''C". Numbers and dates the form formats itself are concatenated without it.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
End Class
