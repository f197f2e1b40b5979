' Lets a user load a bill (by ARID) or a customer's bills from TEMP_HEAD_AR and TEMP_DETAIL_AR,
' tick invoice rows in the Ck1 grid, and reverse them. The bill box, the customer box, the bill
' search and the customer search each clear the grid and settle the two boxes. Each then calls
' getdata1 to refill Ck1 and CheckStatusBill to unlock editing. The two boxes together pick one of
' three WHERE filters that every query here repeats. Grid column 6 (already pasted, Yes/No) and
' the REVERSE column (already reversed, TRUE/FALSE) decide which ticks in column 7 the handlers
' allow. Saving sends one SQL batch on CN per newly ticked row, then reloads the grid.
Imports System.Math
Imports BaseClass

Public Class FrmReversePaste

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' c supplies FormatDate, which turns database dates into the text shown in columns 3, 4 and
    ''' ChqIn; btnsave1_Click later splits columns 3 and 4 back apart.
    ''' </summary>
    Dim c As New Cls_conn
    ''' <summary>
    ''' wr writes the dated log lines that each Catch in this form appends.
    ''' </summary>
    Dim wr As New Cls_file
    Dim r As New Cls_report
    Dim bool As Boolean = False
    Dim nRow As Integer
    Dim Order As String = ""
    Dim F As New FILEIO(My.Application.Info.DirectoryPath & "\FMSCONN.ini")
    ''' <summary>
    ''' CN carries every query and every save batch in this form; Load opens it only when it is not
    ''' already open.
    ''' </summary>
    Dim CN As ADODB.Connection = New ADODB.Connection
    ''' <summary>
    ''' CC is opened with PGCON each time the form loads, with no check of its state first.
    ''' </summary>
    Dim CC As ADODB.Connection = New ADODB.Connection

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; a Nothing value gives an empty string through Convert.ToString.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Moving focus into the grid makes chk2 lose focus, which raises chk2_Validated, so the tick
    ''' rules there run right after each change of the box.
    ''' </summary>
    Private Sub chk2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged
        Ck1.Focus()
    End Sub

    Private Sub chk2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2.Validated
        With Ck1
            ' Nothing happens while the customer box is blank.
            If CbmCus.Text.Trim = "" Or .Rows.Count < 0 Then
            Else
                ' Checked: ticks and highlights every row not yet pasted (column 6 "No") and every
                ' row already reversed; a "Yes" row that is not reversed keeps whatever tick it
                ' had.
                If chk2.Checked = True Then
                    Dim i As Integer = 0
                    For i = 0 To .Rows.Count - 1
                        If .Rows(i).Cells(6).Value = "No" Then
                            .Rows(i).Cells(7).Value = True
                            .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                        ElseIf .Rows(i).Cells("REVERSE").Value = "TRUE" Then
                            ' EndEdit commits any cell still in edit before column 7 is written,
                            ' so the new tick is the value the grid keeps.
                            .EndEdit()
                            .Rows(i).Cells(7).Value = True
                            .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                        End If
                    Next
                Else
                    ' Unchecked: only already-reversed rows stay ticked and highlighted; every
                    ' other row is unticked and set back to white.
                    Dim i As Integer = 0
                    For i = 0 To .Rows.Count - 1
                        If .Rows(i).Cells("REVERSE").Value = "TRUE" Then
                            .EndEdit()
                            .Rows(i).Cells(7).Value = True
                            .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                        Else
                            .Rows(i).Cells(7).Value = False
                            .Rows(i).DefaultCellStyle.BackColor = Color.White
                        End If
                    Next
                End If
            End If
        End With
    End Sub

    Private Sub txtbillid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtbillid.KeyDown
        ' F5 in the bill box opens the bill search, the same as the search button.
        If e.KeyCode = Keys.F5 Then
            btnf_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtbillid_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbillid.Validated
        ' Runs when the bill box loses focus; with both boxes blank there is nothing to look up,
        ' so the query below always gets a WHERE clause.
        If txtbillid.Text.Trim = "" And CbmCus.Text.Trim = "" Then
            Exit Sub
        End If

        Dim Qu1 As String = ""
        Dim dt1 As New DataTable()
        Qu1 = "  SELECT  TEMP_HEAD_AR.arid,TEMP_HEAD_AR.ADDNAME,TEMP_HEAD_AR.ADDDETAIL,VPOST,TEMP_DETAIL_AR.CUSNAME "
        Qu1 &= "   FROM TEMP_HEAD_AR LEFT JOIN"
        Qu1 &= "   TEMP_DETAIL_AR  ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID "
        ' Exactly one of these three filters applies: bill only, customer only, or bill and
        ' customer together.
        If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
            Qu1 &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')"
        End If
        If CbmCus.Text.Trim <> "" And txtbillid.Text.Trim = "" Then
            Qu1 &= "   WHERE (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
        End If
        If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
            Qu1 &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')and (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
        End If
        Qu1 &= " GROUP BY TEMP_HEAD_AR.arid,TEMP_HEAD_AR.ADDNAME,TEMP_HEAD_AR.ADDDETAIL,VPOST,TEMP_DETAIL_AR.CUSNAME  "
        Qu1 &= " ORDER BY TEMP_HEAD_AR.ADDNAME"
        dt1 = New BaseODBCIO(Qu1, CN).options.QueryDT
        ' On a match, the first row's ADDNAME and CUSNAME fill the customer boxes, so getdata1
        ' then filters by bill and customer together.
        If dt1.Rows.Count > 0 Then
            Try
                With Ck1
                    ' Clearing is needed because getdata1 adds rows and writes them as Rows(U)
                    ' with U counting from 0; old rows left in place would be overwritten while
                    ' the new ones stayed blank.
                    .Rows.Clear()
                    chk2.Checked = False
                    CbmCus.Text = dt1.Rows(0)("ADDNAME").ToString.Trim
                    TxCusName.Text = dt1.Rows(0)("CUSNAME").ToString.Trim
                End With
                getdata1()
                Call CheckStatusBill()
            Catch ex As Exception
                ' The log file name joins year, two-digit month and two-digit day, so each date
                ' has its own file.
                wr.writefile(System.Windows.Forms.Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "btnf_Click " & ex.Source & ":" & ex.Message)
            End Try
        Else
            ' No match leaves the customer box as typed and empties only the bill box.
            txtbillid.Text = ""
        End If
    End Sub

    Private Sub btnf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnf.Click
        Try
            Dim search As New FrmBillSearch
            ' The customer box text is matched against TEMP_DETAIL_AR.CUSTID here, while the other
            ' queries match it against TEMP_HEAD_AR.ADDNAME.
            If CbmCus.Text.Trim <> "" Then search.Where = " AND TEMP_DETAIL_AR.CUSTID='" & SqlText(CbmCus.Text.Trim) & "'"
            ' Any dialog result other than Yes leaves the form unchanged.
            If (search.ShowDialog() = Windows.Forms.DialogResult.Yes) Then
                Ck1.Rows.Clear()
                txtbillid.Text = billno
                chk2.Checked = False
                Dim Qu1 As String = ""
                Dim dt1 As New DataTable()
                Qu1 = "  SELECT   TEMP_HEAD_AR.ADDNAME,TEMP_DETAIL_AR.CUSNAME "
                Qu1 &= "   FROM TEMP_HEAD_AR LEFT JOIN"
                Qu1 &= "   TEMP_DETAIL_AR  ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID "
                If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                    Qu1 &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')"
                End If
                If CbmCus.Text.Trim <> "" And txtbillid.Text.Trim = "" Then
                    Qu1 &= "   WHERE (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
                End If
                If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                    Qu1 &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')and (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
                End If
                Qu1 &= " GROUP BY  TEMP_HEAD_AR.ADDNAME,TEMP_DETAIL_AR.CUSNAME "
                Qu1 &= " ORDER BY TEMP_HEAD_AR.ADDNAME"
                dt1 = New BaseODBCIO(Qu1, CN).options.QueryDT
                If dt1.Rows.Count > 0 Then
                    Dim i As Integer = 0
                    ' The loop leaves the last row's names in the boxes, so when several ADDNAME
                    ' and CUSNAME pairs match, the last one in ADDNAME order wins.
                    For i = 0 To dt1.Rows.Count - 1
                        CbmCus.Text = dt1.Rows(i)("ADDNAME").ToString.Trim
                        TxCusName.Text = dt1.Rows(i)("CUSNAME").ToString.Trim
                    Next
                End If
                ' getdata1 runs even when the head query found nothing, and then shows its own
                ' not-found warning.
                getdata1()
                Call CheckStatusBill()
            End If
        Catch ex As Exception
            wr.writefile(System.Windows.Forms.Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "btnf_Click " & ex.Source & ":" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the form after a load: enables saving and chk2, makes tick column 7 editable and
    ''' keeps ApplyAmount read-only. It reads nothing from the bill, so every load ends in the same
    ''' editable state.
    ''' </summary>
    Sub CheckStatusBill()
        btnsave1.Enabled = True
        btnsave1.BackColor = Color.FromArgb(255, 255, 192)
        chk2.Enabled = True
        Ck1.Columns(7).ReadOnly = False
        Ck1.Columns("ApplyAmount").ReadOnly = True

    End Sub

    ''' <summary>
    ''' Refills Ck1 for the current bill and customer filter. A grouped head query first checks that
    ''' anything matches and warns if not. The main query then reads each invoice line with two
    ''' flags worked out in SQL: YesNo, whether DETAIL_PASTE holds the invoice, and B, whether
    ''' TEMP_PASTE_REVERSE already holds the same bill, invoice and customer. Callers must clear the
    ''' grid first.
    ''' </summary>
    Sub getdata1()
        Dim U As Integer = 0
        Dim dt As New DataTable()
        Dim Qr As String = " SELECT  TEMP_HEAD_AR.ADDNAME "
        Qr &= "   FROM TEMP_HEAD_AR LEFT JOIN"
        Qr &= "        TEMP_DETAIL_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
        ' With both boxes blank no WHERE is added, so the query covers every head row; btnf_Click
        ' can reach that case when the search returns an empty bill number.
        If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
            Qr &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')"
        End If
        If CbmCus.Text.Trim <> "" And txtbillid.Text.Trim = "" Then
            Qr &= "   WHERE (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
        End If
        If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
            Qr &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')and (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
        End If
        Qr &= "   GROUP BY TEMP_HEAD_AR.ADDNAME"
        Qr &= "  ORDER BY TEMP_HEAD_AR.ADDNAME"
        dt = New BaseODBCIO(Qr, CN).options.QueryDT
        ' Shows a warning and loads nothing when the filter matches no head row.
        If dt.Rows.Count = 0 Then
            MessageBox.Show("ไม่พบข้อมูลดังกล่าว", "เตือน", MessageBoxButtons.OK)
        Else
            ' The inner SELECT is wrapped so the outer ORDER BY can sort on the computed columns B
            ' and YesNo.
            Dim Q As String = "select * from(" & Environment.NewLine
            Q &= " SELECT  TEMP_HEAD_AR.ARID, TEMP_HEAD_AR.DATEOPEN, TEMP_DETAIL_AR.CUSTID, TEMP_DETAIL_AR.CUSNAME, TEMP_DETAIL_AR.INVID, "
            Q &= "   TEMP_DETAIL_AR.DATEINV, TEMP_DETAIL_AR.DUEDATE, TEMP_DETAIL_AR.VAT, TEMP_DETAIL_AR.AMOUNTVAT, TEMP_DETAIL_AR.AMOUNT, "
            Q &= "   TEMP_DETAIL_AR.AMOUNTDUE,TEMP_DETAIL_AR.DESC1,TEMP_DETAIL_AR.POID,TEMP_HEAD_AR.GROUPNAME,TEMP_HEAD_AR.Comment,TEMP_HEAD_AR.DATECHQ  "
            ' BillID is the first DETAIL_PASTE row's BILLID for the invoice, or its TAXID when
            ' BILLID is blank, or an empty string when there is no such row.
            Q &= ",(CASE WHEN (select COUNT(*) from DETAIL_PASTE   where INVID = TEMP_DETAIL_AR.INVID)>0 then 'Yes' else 'No' end) as YesNo,isnull((select TOP 1 (case when ISNULL(BILLID,'')='' then isnull(TAXID,'') else ISNULL(BILLID,'') end)  from DETAIL_PASTE   where INVID = TEMP_DETAIL_AR.INVID),'') as BillID"
            Q &= ",(CASE WHEN (select COUNT(*) from TEMP_PASTE_REVERSE where PASTEID =TEMP_HEAD_AR.ARID and INVID =TEMP_DETAIL_AR.INVID and CUSID =TEMP_DETAIL_AR.CUSTID)>0 then 'TRUE'else'FALSE' end) as B"
            Q &= "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
            Q &= "        TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
            If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                Q &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')"
            End If
            If CbmCus.Text.Trim <> "" And txtbillid.Text.Trim = "" Then
                Q &= "   WHERE (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
            End If
            If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                Q &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')and (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
            End If
            ' Sorting B then YesNo descending puts already-reversed rows first ("TRUE" sorts after
            ' "FALSE"), then pasted rows before unpasted ones, each group ordered by ARID.
            Q &= " ) as T1 ORDER BY B DESC, YesNo DESC,ARID"

            dt = New BaseODBCIO(Q, CN).options.QueryDT
            With Ck1
                ' U tracks the grid row being filled; it moves in step with i only because the
                ' grid starts empty.
                U = 0
                If dt.Rows.Count = 0 Then
                    Exit Sub
                Else
                    Dim i As Integer = 0
                    For i = 0 To dt.Rows.Count - 1
                        .Rows.Add()
                        If Not IsDBNull(dt.Rows(i).Item("ARID")) Then
                            .Rows(U).Cells(0).Value = Trim(dt.Rows(i)("ARID").ToString.Trim)
                        Else
                            .Rows(U).Cells(0).Value = ""
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("INVID")) Then
                            .Rows(U).Cells(1).Value = dt.Rows(i)("INVID").ToString
                        Else
                            .Rows(U).Cells(1).Value = ""
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("POID")) Then
                            .Rows(U).Cells(2).Value = Trim(dt.Rows(i)("POID").ToString.Trim)
                        Else
                            .Rows(U).Cells(2).Value = ""
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("DATEINV")) Then
                            .Rows(U).Cells(3).Value = c.FormatDate(dt.Rows(i)("DATEINV"))
                        Else
                            .Rows(U).Cells(3).Value = ""
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("DUEDATE")) Then
                            .Rows(U).Cells(4).Value = c.FormatDate(dt.Rows(i)("DUEDATE"))
                        Else
                            .Rows(U).Cells(4).Value = ""
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("AMOUNTDUE")) Then
                            ' Amounts are stored as formatted text, e.g. 1234.5 shows as 1,234.50;
                            ' btnsave1_Click converts this text back to Decimal.
                            .Rows(U).Cells(5).Value = Format(dt.Rows(i)("AMOUNTDUE"), "#,##0.00")
                            .Rows(U).Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        Else
                            .Rows(U).Cells(5).Value = 0
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("AMOUNT")) Then
                            .Rows(U).Cells("ApplyAmount").Value = Format(dt.Rows(i)("AMOUNT"), "#,##0.00")
                            .Rows(U).Cells("ApplyAmount").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        Else
                            .Rows(U).Cells("ApplyAmount").Value = 0
                        End If
                        .Rows(U).Cells(6).Value = dt.Rows(i)("YesNo")
                        ' Only unpasted rows take their tick from B, so a "No" row already
                        ' reversed starts ticked; pasted rows leave column 7 unset.
                        If dt.Rows(i)("YesNo") = "No" Then
                            .Rows(U).Cells(7).Value = dt.Rows(i)("B")
                        End If
                        ' REVERSE keeps the B text ("TRUE" or "FALSE"), which the click handlers,
                        ' chk2 and the save compare as a string.
                        .Rows(U).Cells("REVERSE").Value = dt.Rows(i)("B")
                        ' Late binding converts the "TRUE" or "FALSE" text to Boolean here, so
                        ' only rows whose tick reads true get the highlight.
                        If .Rows(U).Cells(7).Value = True Then
                            .Rows(U).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("AMOUNTVAT")) Then
                            .Rows(U).Cells(10).Value = dt.Rows(i)("AMOUNTVAT").ToString.Trim
                        Else
                            .Rows(U).Cells(10).Value = 0
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("VAT")) Then
                            .Rows(U).Cells(9).Value = dt.Rows(i)("VAT").ToString.Trim
                        Else
                            .Rows(U).Cells(9).Value = 0
                        End If

                        If Not IsDBNull(dt.Rows(i).Item("GROUPNAME")) Then
                            .Rows(U).Cells(13).Value = dt.Rows(i)("GROUPNAME").ToString.Trim
                        Else
                            .Rows(U).Cells(13).Value = 0
                        End If

                        If Not IsDBNull(dt.Rows(i).Item("CUSNAME")) Then
                            .Rows(U).Cells(14).Value = dt.Rows(i)("CUSNAME").ToString.Trim
                        Else
                            .Rows(U).Cells(14).Value = ""
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("DATECHQ")) Then
                            .Rows(U).Cells("ChqIn").Value = c.FormatDate(CStr(dt.Rows(i)("DATECHQ")))
                        Else
                            .Rows(U).Cells("ChqIn").Value = ""
                        End If
                        If Not IsDBNull(dt.Rows(i).Item("Comment")) Then
                            .Rows(U).Cells("Comment").Value = dt.Rows(i)("Comment").ToString.Trim
                        Else
                            .Rows(U).Cells("Comment").Value = ""
                        End If
                        U += 1
                    Next
                End If
            End With
            Ck1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End If
    End Sub

    Private Sub FrmReversePaste_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens CN only when it is not open, opens CC, arranges the columns and unlocks editing.
        If CN.State <> ADODB.ObjectStateEnum.adStateOpen Then
            CN.Open(SITDAT)
        End If
        CC.Open(PGCON)
        With Ck1
            ' Each assignment to DisplayIndex 7 pushes the column placed there before one step
            ' right, so from position 7 on the three end as Column8, ChqIn, Comment.
            .Columns("Comment").DisplayIndex = 7
            .Columns("ChqIn").DisplayIndex = 7
            .Columns("Column8").DisplayIndex = 7
        End With
        Dim ca As New Cls_api(Application.StartupPath & "\\FMSCONN.ini")
        CheckStatusBill()
        ' ApplyAmount moves to display position 5 and is made read-only again.
        Ck1.Columns("ApplyAmount").DisplayIndex = 5
        Ck1.Columns("ApplyAmount").ReadOnly = True
    End Sub

    Private Sub FrmReversePaste_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Stretches the customer name box so its right edge meets Panel2's left edge at every form
        ' size.
        TxCusName.Width = Panel2.Location.X - TxCusName.Location.X
    End Sub

    Private Sub btnfind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfind.Click
        Try
            ' FrmCusSearch hands its result back in the shared DTSet; setting it to Nothing first
            ' means an earlier search result is never reused.
            DTSet = Nothing
            Chk = False
            Dim cusSearch As New FrmCusSearch
            cusSearch.ShowDialog()
            ' If the search leaves DTSet as Nothing, this access throws and the Catch only logs
            ' it.
            If DTSet.Rows.Count > 0 Then
                Dim i As Int32
                With Ck1
                    .Rows.Clear()
                    chk2.Checked = False
                    CbmCus.Text = ""
                    TxCusName.Text = ""
                    ' The bill box is emptied so getdata1 filters by customer only.
                    txtbillid.Text = ""
                    ' i is never assigned, so it is 0 and the first result row fills the customer
                    ' box from its first column and the name box from its second.
                    CbmCus.Text = DTSet.Rows(i)(0).ToString.Trim
                    TxCusName.Text = DTSet.Rows(i)(1).ToString.Trim
                    getdata1()
                    BillStatus = "0"
                    CheckStatusBill()
                End With
            End If
        Catch ex As Exception
            wr.writefile(System.Windows.Forms.Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "BtnFind " & ex.Source & ":" & ex.Message)
        End Try
    End Sub

    Private Sub CbmCus_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbmCus.Validated
        ' Same lookup as txtbillid_Validated, run when the customer box loses focus; here a miss
        ' clears both boxes and the name.
        If txtbillid.Text.Trim = "" And CbmCus.Text.Trim = "" Then
            Exit Sub
        End If

        Dim Qu1 As String = ""
        Dim dt1 As New DataTable()
        Qu1 = "  SELECT  TEMP_HEAD_AR.arid,TEMP_HEAD_AR.ADDNAME,TEMP_HEAD_AR.ADDDETAIL,VPOST,TEMP_DETAIL_AR.CUSNAME "
        Qu1 &= "   FROM TEMP_HEAD_AR LEFT JOIN"
        Qu1 &= "   TEMP_DETAIL_AR  ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID  "
        If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
            Qu1 &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')"
        End If
        If CbmCus.Text.Trim <> "" And txtbillid.Text.Trim = "" Then
            Qu1 &= "   WHERE (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
        End If
        If txtbillid.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
            Qu1 &= "   WHERE (TEMP_HEAD_AR.ARID = '" & SqlText(txtbillid.Text.Trim) & "')and (TEMP_HEAD_AR.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
        End If
        Qu1 &= " GROUP BY TEMP_HEAD_AR.arid,TEMP_HEAD_AR.ADDNAME,TEMP_HEAD_AR.ADDDETAIL,VPOST,TEMP_DETAIL_AR.CUSNAME "
        Qu1 &= " ORDER BY TEMP_HEAD_AR.ADDNAME"
        dt1 = New BaseODBCIO(Qu1, CN).options.QueryDT
        If dt1.Rows.Count > 0 Then
            Try
                With Ck1
                    .Rows.Clear()
                    chk2.Checked = False
                    ' The box is overwritten with the stored ADDNAME, trimmed, so later filters
                    ' use the exact stored value.
                    CbmCus.Text = dt1.Rows(0)("ADDNAME").ToString.Trim
                    TxCusName.Text = dt1.Rows(0)("CUSNAME").ToString.Trim

                End With
                getdata1()
                Call CheckStatusBill()
            Catch ex As Exception
                wr.writefile(System.Windows.Forms.Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "btnf_Click " & ex.Source & ":" & ex.Message)
            End Try
        Else
            CbmCus.Text = ""
            TxCusName.Text = ""
            txtbillid.Text = ""
        End If
    End Sub

    Private Sub Ck1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Ck1.CellEndEdit
        With Ck1
            ' Recolours the edited row from its tick value when editing ends; a blank customer box
            ' skips it.
            If CbmCus.Text.Trim = "" Or .Rows.Count < 0 Then
            Else
                If .Rows(e.RowIndex).Cells(7).Value = "TRUE" Then
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                Else
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                End If
            End If
        End With
    End Sub

    Private Sub Ck1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Ck1.CellContentClick
        With Ck1
            If CbmCus.Text.Trim = "" Or .Rows.Count < 0 Then
            Else
                ' A click in tick column 7 forces pasted ("Yes") rows unticked and
                ' already-reversed rows ticked, so only unpasted, unreversed rows can really
                ' change. EndEdit commits the click's toggle before the forced value is written
                ' over it.
                If e.ColumnIndex = 7 Then
                    If .Rows(e.RowIndex).Cells(6).Value = "Yes" Then
                        .EndEdit()
                        .Rows(e.RowIndex).Cells(7).Value = False
                        .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                    ElseIf .Rows(e.RowIndex).Cells("REVERSE").Value = "TRUE" Then
                        .EndEdit()
                        .Rows(e.RowIndex).Cells(7).Value = True
                        .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub Ck1_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Ck1.CellContentDoubleClick
        With Ck1
            If CbmCus.Text.Trim = "" Or .Rows.Count < 0 Then
            Else
                ' Applies the same tick rules to a double click in column 7.
                If e.ColumnIndex = 7 Then
                    If .Rows(e.RowIndex).Cells(6).Value = "Yes" Then
                        .EndEdit()
                        .Rows(e.RowIndex).Cells(7).Value = False
                        .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                    ElseIf .Rows(e.RowIndex).Cells("REVERSE").Value = "TRUE" Then
                        .EndEdit()
                        .Rows(e.RowIndex).Cells(7).Value = True
                        .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub BtNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNew.Click
        ' Resets the form to blank boxes, an empty grid and chk2 unchecked; saving and chk2 stay
        ' enabled.
        TxCusName.Text = ""
        CbmCus.Text = ""
        txtbillid.Text = ""
        Ck1.Rows.Clear()
        chk2.Checked = False
    End Sub

    Private Sub btnsave1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsave1.Click
        Dim strsql As String = ""
        ' After a Yes to the confirmation prompt, reverses every ticked row that is not already
        ' reversed, one batch per row, then reloads the grid with the same filter.
        If MessageBox.Show("ต้องการยกเลิกรายการวางบิลนี้หรือไม่", "เตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            Dim I As Integer = 0
            For I = 0 To Ck1.Rows.Count - 1
                Try
                    ' Already-reversed rows keep their forced tick but fail the REVERSE test, so
                    ' they are never inserted a second time.
                    If Ck1.Rows(I).Cells(7).Value = True And Ck1.Rows(I).Cells("REVERSE").Value = "FALSE" Then
                        ' Cells(3) holds the invoice date as day/month/year text from
                        ' c.FormatDate. The three slash parts are joined in reverse, so
                        ' "05/03/2020" becomes "20200305". A blank date has no third part, so the
                        ' index throws and the Catch reports the row and skips it.
                        Dim InvDate As String = Ck1.Rows(I).Cells(3).Value.ToString.Split("/")(2) & Ck1.Rows(I).Cells(3).Value.ToString.Split("/")(1) & Ck1.Rows(I).Cells(3).Value.ToString.Split("/")(0)
                        Dim DueDate As String = Ck1.Rows(I).Cells(4).Value.ToString.Split("/")(2) & Ck1.Rows(I).Cells(4).Value.ToString.Split("/")(1) & Ck1.Rows(I).Cells(4).Value.ToString.Split("/")(0)
                        ' VALUES has no column list, so the seven values follow the table's column
                        ' order: bill, invoice, PO, invoice and due dates as year-month-day
                        ' digits, amount due and the customer box text. This row is what the B
                        ' flag in getdata1 looks up.
                        strsql = "INSERT INTO TEMP_PASTE_REVERSE VALUES('"
                        ' Amount text such as "1,234.50" is read back as Decimal 1234.50 and
                        ' written as 1234.50, without group separators.
                        strsql &= SqlText(Ck1.Rows(I).Cells(0).Value) & "','" & SqlText(Ck1.Rows(I).Cells(1).Value) & "','" & SqlText(Ck1.Rows(I).Cells(2).Value) & "','" & SqlText(InvDate) & "','" & SqlText(DueDate) & "','" & CType(Ck1.Rows(I).Cells(5).Value, Decimal).ToString("###0.00") & "','" & SqlText(CbmCus.Text.Trim) & "');" & Environment.NewLine
                        ' Only a detail row with PORTION=1 moves money into
                        ' TEMP_DETAIL_AR_PORTION; other rows go straight to the head update and
                        ' the delete.
                        strsql &= "if exists(select * from TEMP_DETAIL_AR where ARID ='" & SqlText(Ck1.Rows(I).Cells(0).Value) & "' and INVID ='" & SqlText(Ck1.Rows(I).Cells(1).Value) & "' and CUSTID ='" & SqlText(CbmCus.Text.Trim) & "' and PORTION=1) " & Environment.NewLine
                        strsql &= " begin " & Environment.NewLine
                        strsql &= " 	if exists(select * from TEMP_DETAIL_AR_PORTION where INVID  in((select INVID  from TEMP_DETAIL_AR where ARID ='" & SqlText(Ck1.Rows(I).Cells(0).Value) & "' and INVID ='" & SqlText(Ck1.Rows(I).Cells(1).Value) & "' and CUSTID ='" & SqlText(CbmCus.Text.Trim) & "' and PORTION=1))) " & Environment.NewLine
                        strsql &= " 	begin " & Environment.NewLine
                        ' When the invoice already has a portion row, the detail AMOUNT is added
                        ' to both its AMOUNT and AMOUNTDUE, e.g. 500 on a portion of 1,000 and 400
                        ' due gives 1,500 and 900.
                        strsql &= " 		Update PR set PR.AMOUNT = PR.AMOUNT + ar.AMOUNT,PR.AMOUNTDUE = PR.AMOUNTDUE + ar.AMOUNT " & Environment.NewLine
                        strsql &= " 		from TEMP_DETAIL_AR AR inner join TEMP_DETAIL_AR_PORTION PR on ar.INVID =pr.INVID and ar.portion=1 and ar.ARID ='" & SqlText(Ck1.Rows(I).Cells(0).Value) & "' and ar.INVID ='" & SqlText(Ck1.Rows(I).Cells(1).Value) & "' and ar.CUSTID ='" & SqlText(CbmCus.Text.Trim) & "' " & Environment.NewLine
                        strsql &= " 	end " & Environment.NewLine
                        strsql &= " 	else begin " & Environment.NewLine
                        ' Otherwise a new portion row copies the detail line, using its AMOUNT for
                        ' both AMOUNT and AMOUNTDUE.
                        strsql &= " 		insert into TEMP_DETAIL_AR_PORTION(INVID,[TYPE],POID,DATEINV ,DUEDATE ,DESC1 ,AMOUNT ,AMOUNTDUE ,CUSTID ,CUSNAME ) " & Environment.NewLine
                        strsql &= " 		select INVID ,[TYPE],POID,DATEINV ,DUEDATE,DESC1,AMOUNT,AMOUNT,CUSTID ,CUSNAME " & Environment.NewLine
                        strsql &= " 		from TEMP_DETAIL_AR " & Environment.NewLine
                        strsql &= " 		where INVID  in((select INVID  from TEMP_DETAIL_AR where ARID ='" & SqlText(Ck1.Rows(I).Cells(0).Value) & "' and INVID ='" & SqlText(Ck1.Rows(I).Cells(1).Value) & "' and CUSTID ='" & SqlText(CbmCus.Text.Trim) & "' and PORTION=1)) and ARID ='" & SqlText(Ck1.Rows(I).Cells(0).Value) & "' and INVID ='" & SqlText(Ck1.Rows(I).Cells(1).Value) & "' and CUSTID ='" & SqlText(CbmCus.Text.Trim) & "'" & Environment.NewLine
                        strsql &= " 	end " & Environment.NewLine
                        strsql &= " end " & Environment.NewLine
                        ' VPOST goes back to 0 for the whole bill head, even when other invoices
                        ' stay on it.
                        strsql &= " UPDATE TEMP_HEAD_AR SET VPOST = 0 WHERE ARID  = '" & SqlText(Ck1.Rows(I).Cells(0).Value) & "'" & Environment.NewLine
                        ' The delete comes last so the portion step above can still read the
                        ' detail row.
                        strsql &= "delete from TEMP_DETAIL_AR where ARID ='" & SqlText(Ck1.Rows(I).Cells(0).Value) & "' and INVID ='" & SqlText(Ck1.Rows(I).Cells(1).Value) & "' and CUSTID ='" & SqlText(CbmCus.Text.Trim) & "'"

                        ' Each ticked row is sent as its own batch. A failed row is logged and
                        ' shown, and the loop goes on to the next row.
                        CN.Execute(strsql)
                    End If
                Catch ex As Exception
                    wr.writefile(System.Windows.Forms.Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "btnsave1_Click " & ex.Source & ":" & ex.Message)
                    MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Next
            ' Reloading with the unchanged boxes drops the deleted invoices from the grid.
            Ck1.Rows.Clear()
            getdata1()
            CheckStatusBill()
        End If
    End Sub

    Private Sub btnclose1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose1.Click
        Me.Close()
    End Sub
End Class
