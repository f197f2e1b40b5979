' Lets a user pick a customer or bill, lists that customer's pasted bill lines from HEAD_PASTE and
' DETAIL_PASTE in the Datag5 grid, and reverses the lines they tick. The lookup handlers
' (txtReceive_Validated, CbmCus_Validated, btnf_Click, btnfind_Click) each settle the customer key
' in CbmCus, then call getdata1 to refill the grid and CheckStatusBill to unlock saving. The flag
' ReceiptCustomer decides throughout whether that key is matched against h.ARID or h.ADDNAME, and
' which TTYPE rows are listed. btnsave1_Click copies each ticked line to TEMP_RECEIVE_REVERSE,
' sets VPOST to 0 on its header, deletes the detail line and then reloads the grid. Every query
' runs on the CN connection, which is opened on load and closed when the form closes.
Imports ADODB

Public Class FrmReverseReceive
    ''' <summary>
    ''' Supplies FormatDate, which getdata1 uses for the DATEINV and DUEDATE cells. The save step
    ''' later splits that text on "/".
    ''' </summary>
    Dim c As New Cls_conn
    ''' <summary>
    ''' Writes the daily log lines in the Catch blocks of btnf_Click and btnfind_Click.
    ''' </summary>
    Dim wr As New Cls_file
    Dim r As New Cls_report
    Dim bool As Boolean = False
    Dim nRow As Integer
    Dim Order As String = ""
    ''' <summary>
    ''' Reads FMSCONN.ini from the application's own folder.
    ''' </summary>
    Dim F As New BaseClass.FILEIO(My.Application.Info.DirectoryPath & "\FMSCONN.ini")
    ''' <summary>
    ''' Main connection, opened with SITDAT on load. It carries every lookup, the grid query and the
    ''' reversal batch in btnsave1_Click.
    ''' </summary>
    Dim CN As New ADODB.Connection
    ''' <summary>
    ''' Opened with PGCON on load and closed again in FormClosed.
    ''' </summary>
    Dim CC As New ADODB.Connection

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal. For example,
    ''' O'Neil becomes O''Neil. Convert.ToString turns Nothing or DBNull into an empty string, so
    ''' grid cells that were never set become ''.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Moving focus to the grid makes chk2 lose focus, which raises chk2_Validated, so a tick on
    ''' the check-all box is applied at once.
    ''' </summary>
    Private Sub chk2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged
        Datag5.Focus()
    End Sub

    Private Sub chk2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2.Validated
        ' The customer box must hold a key, so the rows belong to a selected customer.
        With Datag5
            If CbmCus.Text.Trim = "" Or .Rows.Count < 0 Then Exit Sub
            ' Checked ticks column 7 on every row and highlights it. Unchecked keeps the tick and
            ' highlight only on rows whose REVERSE cell is "TRUE" and clears all the others.
            If chk2.Checked = True Then ''กดcheck all
                For i = 0 To .Rows.Count - 1
                    ' Commits any pending cell edit before the loop writes the cell, so the grid
                    ' does not overwrite the new value with the edited one.
                    .EndEdit()

                    .Rows(i).Cells(7).Value = True
                    .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                Next

            Else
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

        End With
    End Sub

    Private Sub txtReceive_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReceive.KeyDown
        ' F5 in the bill box opens the same search dialog as the btnf button.
        If e.KeyCode = Keys.F5 Then
            btnf_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtReceive_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReceive.Validated
        ' With both boxes blank there is nothing to look up. Past this check at least one box has
        ' text, so exactly one of the three WHERE branches below is appended.
        If txtReceive.Text.Trim = "" And CbmCus.Text.Trim = "" Then Exit Sub

        Dim SQL As String = ""
        SQL = " SELECT h.ARID ,  h.ADDNAME as CUSTID , D.CUSNAME" & System.Environment.NewLine
        SQL = SQL & " FROM         HEAD_PASTE AS H LEFT OUTER JOIN" & System.Environment.NewLine
        SQL = SQL & "                       DETAIL_PASTE AS D ON (H.BILLID = D.BILLID OR" & System.Environment.NewLine
        SQL = SQL & "                       H.TAXID = D.TAXID) AND H.ID = D.ID" & System.Environment.NewLine
        ' Bill-list mode matches the customer box against h.ARID. Customer mode matches it against
        ' h.ADDNAME. In both modes a bill number is matched against either the detail BILLID or
        ' TAXID.
        If ReceiptCustomer = False Then
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                SQL = SQL & "   WHERE (d.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or d.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )"
            End If
            If CbmCus.Text.Trim <> "" And txtReceive.Text.Trim = "" Then
                SQL = SQL & "   WHERE (h.ARID= '" & SqlText(CbmCus.Text.Trim) & "')"

            End If
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                SQL = SQL & "   WHERE (d.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or d.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )and (h.ARID = '" & SqlText(CbmCus.Text) & "')"

            End If
        Else
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                SQL = SQL & "   WHERE (d.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or d.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )"
            End If
            If CbmCus.Text.Trim <> "" And txtReceive.Text.Trim = "" Then
                SQL = SQL & "   WHERE (h.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"
            End If
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                SQL = SQL & "   WHERE (d.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or d.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )and (h.ADDNAME  = '" & SqlText(CbmCus.Text) & "')"
            End If
        End If

        ' Grouping leaves one row per distinct header key and customer name.
        SQL = SQL & System.Environment.NewLine & " group by h.ARID ,h.ADDNAME , D.CUSNAME"
        Dim dt As DataTable = New BaseClass.BaseODBCIO(SQL, CN).options.QueryDT

        If dt.Rows.Count > 0 Then
            ' Each pass overwrites the boxes, so when several groups match, the last row returned
            ' decides the customer. For example, bill "B001" in bill-list mode with two matching
            ' ARIDs leaves the second ARID in CbmCus.
            For i = 0 To dt.Rows.Count - 1

                If ReceiptCustomer = False Then
                    CbmCus.Text = dt.Rows(i)("ARID").ToString.Trim
                    TxCusName.Text = ""
                Else
                    CbmCus.Text = dt.Rows(i)("CUSTID").ToString.Trim
                    TxCusName.Text = dt.Rows(i)("CUSNAME").ToString.Trim
                End If


            Next
            ' The grid is refilled only when the key resolved. When nothing matched, all three
            ' boxes are cleared instead and the grid keeps its current rows.
            getdata1()
            CheckStatusBill()

        Else
            txtReceive.Text = ""
            CbmCus.Text = ""
            TxCusName.Text = ""
        End If

    End Sub

    Private Sub btnf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnf.Click
        Try
            Dim SQL As String
            Dim frm As New FrmReceiveSearch
            ' The dialog is limited to the current customer through an extra AND clause when
            ' CbmCus already holds a key. The clause uses the same ARID or ADDNAME choice as the
            ' rest of the form.
            frm.receiptmode = "ALL"
            If CbmCus.Text.Trim <> "" Then
                If ReceiptCustomer = False Then
                    frm.Where = " AND (HEAD_PASTE.ARID ='" & SqlText(Trim(CbmCus.Text.Trim)) & "')"
                Else
                    frm.Where = " AND HEAD_PASTE.ADDNAME='" & SqlText(CbmCus.Text.Trim) & "'"
                End If
            End If

            ' Only a Yes result continues. The chosen bill is read from the shared billno value
            ' into txtReceive.
            If frm.ShowDialog = Windows.Forms.DialogResult.Yes Then
                Datag5.Rows.Clear()
                txtReceive.Text = billno
                ' Unticking check-all also raises chk2_CheckedChanged, which moves focus to the
                ' grid.
                chk2.Checked = False
                ' Unlike the Validated lookups, these filters test the header's BILLID and TAXID
                ' rather than the detail's.
                SQL = " SELECT h.ARID ,  h.ADDNAME, D.CUSNAME" & System.Environment.NewLine
                SQL = SQL & " FROM         HEAD_PASTE AS H LEFT OUTER JOIN" & System.Environment.NewLine
                SQL = SQL & "                       DETAIL_PASTE AS D ON (H.BILLID = D.BILLID OR" & System.Environment.NewLine
                SQL = SQL & "                       H.TAXID = D.TAXID) AND H.ID = D.ID" & System.Environment.NewLine
                If ReceiptCustomer = False Then
                    If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                        SQL = SQL & "   WHERE (h.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or h.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )"
                    End If
                    If CbmCus.Text.Trim <> "" And txtReceive.Text.Trim = "" Then
                        SQL = SQL & "   WHERE (h.ARID= '" & SqlText(CbmCus.Text.Trim) & "')"

                    End If
                    If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                        SQL = SQL & "   WHERE (h.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or h.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )and (h.ARID = '" & SqlText(CbmCus.Text) & "')"

                    End If
                Else
                    If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                        SQL = SQL & "   WHERE (h.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or h.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )"
                    End If
                    If CbmCus.Text.Trim <> "" And txtReceive.Text.Trim = "" Then
                        SQL = SQL & "   WHERE (h.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"

                    End If
                    If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                        SQL = SQL & "   WHERE (h.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or h.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )and (h.ADDNAME  = '" & SqlText(CbmCus.Text) & "')"

                    End If
                End If
                SQL = SQL & System.Environment.NewLine & " group by h.ARID , h.ADDNAME, D.CUSNAME"
                Dim dt As DataTable = New BaseClass.BaseODBCIO(SQL, CN).options.QueryDT
                If dt.Rows.Count > 0 Then
                    ' As in the Validated lookups, the last returned row wins when several match.
                    For i = 0 To dt.Rows.Count - 1
                        If ReceiptCustomer = False Then
                            CbmCus.Text = dt.Rows(i)("ARID").ToString.Trim
                            TxCusName.Text = ""
                        Else
                            CbmCus.Text = dt.Rows(i)("ADDNAME").ToString.Trim
                            TxCusName.Text = dt.Rows(i)("CUSNAME").ToString.Trim
                        End If

                    Next
                End If
                ' getdata1 runs after a Yes result even when the key lookup returned no rows. In
                ' that case the grid is filtered by whatever the boxes still hold.
                getdata1()
                CheckStatusBill()
            End If
        Catch ex As Exception
            ' The log file name uses the year, then month and day two digits each.
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", DateTime.Now.ToString & "btnf_Click " & ex.Source & ":" & ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Run after every successful load. It enables the save button and check-all and makes column 7
    ''' editable, so ticks can be set only once data has been loaded.
    ''' </summary>
    Sub CheckStatusBill()
        btnsave1.Enabled = True
        btnsave1.BackColor = Color.FromArgb(255, 255, 192)
        chk2.Enabled = True
        Datag5.Columns(7).ReadOnly = False

    End Sub
    ''' <summary>
    ''' Rebuilds Datag5 from the current box values. The inner SELECT is wrapped as T1 so the outer
    ''' query can order by the computed B column and by ARID.
    ''' </summary>
    Sub getdata1()
        Dim dt As New DataTable
        Dim SQL As String = " Select * from (" & System.Environment.NewLine
        ' BILLID falls back to the detail TAXID when the detail BILLID is an empty string, so
        ' tax-id-only lines still show a bill key.
        SQL = SQL & " SELECT  (CASE WHEN d.BILLID<>'' then d.BILLID else d.TAXID end ) as BILLID ,  h.ARID, h.ADDNAME as CUSTID , d.CUSNAME, d.INVID, d.DATEINV, d.DUEDATE, d.AMOUNT, d.DESC1, d.AMOUNT - ROUND(d.AMOUNTVAT, d.AMOUNTVAT * 7 / 100, 2) " & System.Environment.NewLine
        SQL = SQL & "                       AS AMOUNTVAT, ROUND(d.AMOUNTVAT, d.AMOUNTVAT * 7 / 100, 2) AS VAT, d.POID, h.GROUPNAME, 'FALSE' AS B" & System.Environment.NewLine
        SQL = SQL & " FROM         HEAD_PASTE AS h RIGHT OUTER JOIN" & System.Environment.NewLine
        ' A RIGHT OUTER JOIN keeps every detail line even without a matching header. The
        ' header-side filters below still apply to those lines.
        SQL = SQL & "                       DETAIL_PASTE AS d ON (h.BILLID = d.BILLID or h.TAXID = d.TAXID) AND h.ID = d.ID" & System.Environment.NewLine
        If ReceiptCustomer = True Then 'รหัสลูกค้า
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                SQL = SQL & "   WHERE ( d.BILLID  = '" & SqlText(Trim(txtReceive.Text)) & "' or  d.TAXID = '" & SqlText(Trim(txtReceive.Text)) & "')"
            End If
            If CbmCus.Text.Trim <> "" And txtReceive.Text.Trim = "" Then
                SQL = SQL & "   WHERE (h.ADDNAME  = '" & SqlText(CbmCus.Text.Trim) & "')"

            End If
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                SQL = SQL & "   WHERE ( d.BILLID  = '" & SqlText(Trim(txtReceive.Text)) & "' or  d.TAXID = '" & SqlText(Trim(txtReceive.Text)) & "') and (h.ADDNAME   = '" & SqlText(CbmCus.Text.Trim) & "')"

            End If
        Else
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                SQL = SQL & "   WHERE ( d.BILLID  = '" & SqlText(Trim(txtReceive.Text)) & "' or  d.TAXID = '" & SqlText(Trim(txtReceive.Text)) & "')"
            End If
            If CbmCus.Text.Trim <> "" And txtReceive.Text.Trim = "" Then
                SQL = SQL & "   WHERE (h.ARID = '" & SqlText(CbmCus.Text.Trim) & "')"
            End If
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                SQL = SQL & "   WHERE ( d.BILLID  = '" & SqlText(Trim(txtReceive.Text)) & "' or  d.TAXID = '" & SqlText(Trim(txtReceive.Text)) & "') and (h.ARID = '" & SqlText(CbmCus.Text.Trim) & "')"
            End If
        End If

        ' Restricts rows to the current mode's TTYPE, with NULL counted as 0. Customer mode
        ' selects '1' and bill-list mode selects '0'. The clause starts with "and", so it extends
        ' the WHERE chosen above.
        SQL = SQL & System.Environment.NewLine & " and isnull(h.TTYPE,0)='" & IIf(ReceiptCustomer = True, 1, 0) & "'"

        SQL = SQL & " ) as T1 Order by B ,ARID" & System.Environment.NewLine
        dt = New BaseClass.BaseODBCIO(SQL, CN).options.QueryDT
        With Datag5

            ' Clearing first keeps grid row i aligned with DataTable row i, which every Rows(i)
            ' below depends on.
            .Rows.Clear()

            For i = 0 To dt.Rows.Count - 1

                .Rows.Add()

                ' Each NULL column becomes an empty cell, except AMOUNT, which becomes 0. This
                ' keeps the later string handling from meeting DBNull.
                If Not IsDBNull(dt.Rows(i)("BILLID")) Then
                    .Rows(i).Cells("BILLID").Value = Trim(dt.Rows(i)("BILLID"))
                Else
                    .Rows(i).Cells("BILLID").Value = ""
                End If

                If Not IsDBNull(dt.Rows(i)("ARID")) Then

                    .Rows(i).Cells("ARID").Value = Trim(dt.Rows(i)("ARID"))
                Else

                    .Rows(i).Cells("ARID").Value = ""
                End If


                If Not IsDBNull(dt.Rows(i)("INVID")) Then
                    Datag5.Rows(i).Cells("INVID").Value = dt.Rows(i)("INVID")
                Else
                    .Rows(i).Cells("INVID").Value = ""
                End If

                If Not IsDBNull(dt.Rows(i)("POID")) Then
                    .Rows(i).Cells("POID").Value = Trim(dt.Rows(i)("POID"))
                Else
                    .Rows(i).Cells("POID").Value = ""
                End If

                If Not IsDBNull(dt.Rows(i)("DATEINV")) Then
                    ' Dates are stored as c.FormatDate text. btnsave1_Click depends on that text
                    ' having two slashes.
                    .Rows(i).Cells("DATEINV").Value = c.FormatDate(dt.Rows(i)("DATEINV"))
                Else
                    .Rows(i).Cells("DATEINV").Value = ""
                End If
                If Not IsDBNull(dt.Rows(i)("DUEDATE")) Then
                    .Rows(i).Cells("DUEDATE").Value = c.FormatDate(dt.Rows(i)("DUEDATE"))
                Else
                    .Rows(i).Cells("DUEDATE").Value = ""
                End If


                If Not IsDBNull(dt.Rows(i)("AMOUNT")) Then
                    ' Shown with grouping and two decimals, so 1234.5 appears as "1,234.50". The
                    ' save step converts this text back with CDec.
                    .Rows(i).Cells("AMOUNT").Value = Format(dt.Rows(i)("AMOUNT"), "#,##0.00")
                    .Rows(i).Cells("AMOUNT").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Else
                    .Rows(i).Cells("AMOUNT").Value = 0
                End If

                ' B drives both the REVERSE and PRINT cells and the yellow highlight. The save
                ' loop skips any row whose REVERSE is not "FALSE".
                If dt.Rows(i)("B").ToString.Trim = "TRUE" Then
                    .Rows(i).Cells("REVERSE").Value = True
                    .Rows(i).Cells("PRINT").Value = True
                    .Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                Else
                    .Rows(i).Cells("REVERSE").Value = False
                    .Rows(i).Cells("PRINT").Value = False
                    .Rows(i).DefaultCellStyle.BackColor = Color.White
                End If

            Next

        End With
    End Sub

    Private Sub FrmReverseReceive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection is opened only if not already open. CC is opened unconditionally.
        If CN.State <> ADODB.ObjectStateEnum.adStateOpen Then CN.Open(SITDAT)
        CC.Open(PGCON)
        CheckStatusBill()
        ' The label and the ARID column header switch between the two modes. In customer mode the
        ' ARID column still shows h.ARID, while the filter uses ADDNAME.
        If ReceiptCustomer = False Then
            Label4.Text = "ใบวางบิล"
            Datag5.Columns("ARID").HeaderText = "ใบวางบิล"
        Else
            Label4.Text = "รหัสลูกค้า"
            Datag5.Columns("ARID").HeaderText = "รหัสลูกค้า"
        End If


    End Sub


    Private Sub FrmReverseReceive_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Stretches the name box so its right edge meets Panel2's left edge whenever the form is
        ' resized.
        TxCusName.Width = Panel2.Location.X - TxCusName.Location.X
    End Sub


    Private Sub btnfind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfind.Click
        Try
            ' Bill-list mode picks a bill through FrmBillSearch and puts billno into the customer
            ' box. Customer mode picks a customer through FrmCusSearch and reads the result from
            ' the shared DTSet table.
            If ReceiptCustomer = False Then
                Dim frm As New FrmBillSearch
                frm.ARRECEIPT = True
                If frm.ShowDialog = Windows.Forms.DialogResult.Yes Then

                    CbmCus.Text = ""
                    TxCusName.Text = ""
                    txtReceive.Text = ""

                    Datag5.Rows.Clear()

                    ' An empty billno leaves the grid cleared, but the save controls are still
                    ' enabled below.
                    If billno <> "" Then
                        CbmCus.Text = billno
                        getdata1()

                    End If
                    BillStatus = "0"
                    CheckStatusBill()
                End If
            Else
                ' DTSet and Chk are reset before the dialog opens, so a stale earlier selection is
                ' not reused. If DTSet is still Nothing afterwards, reading Rows throws, and the
                ' Catch writes a log line.
                DTSet = Nothing
                Chk = False
                Dim cus As New FrmCusSearch
                cus.ShowDialog()


                If DTSet.Rows.Count > 0 Then
                    Datag5.Rows.Clear()
                    chk2.Checked = False
                    CbmCus.Text = ""
                    TxCusName.Text = ""
                    txtReceive.Text = ""
                    ' The first DTSet row supplies the customer key in column 0 and the name in
                    ' column 1.
                    CbmCus.Text = DTSet.Rows(0)(0).ToString.Trim
                    TxCusName.Text = DTSet.Rows(0)(1).ToString.Trim
                    getdata1()
                    BillStatus = "0"

                    CheckStatusBill()
                End If
            End If

        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", DateTime.Now.ToString & "BtnFind " & ex.Source & ":" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as txtReceive_Validated, run when the box loses focus.
    ''' </summary>
    Private Sub CbmCus_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbmCus.Validated
        ' Uses the same rules as txtReceive_Validated: an empty pair exits, one WHERE branch is
        ' chosen, and the last grouped row sets the boxes.
        If txtReceive.Text.Trim = "" And CbmCus.Text.Trim = "" Then Exit Sub

        Dim SQL As String = ""
        SQL = " SELECT h.ARID ,  h.ADDNAME as CUSTID , D.CUSNAME" & System.Environment.NewLine
        SQL = SQL & " FROM         HEAD_PASTE AS H LEFT OUTER JOIN" & System.Environment.NewLine
        SQL = SQL & "                       DETAIL_PASTE AS D ON (H.BILLID = D.BILLID OR" & System.Environment.NewLine
        SQL = SQL & "                       H.TAXID = D.TAXID) AND H.ID = D.ID" & System.Environment.NewLine
        If ReceiptCustomer = False Then
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                SQL = SQL & "   WHERE (d.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or d.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )"
            End If
            If CbmCus.Text.Trim <> "" And txtReceive.Text.Trim = "" Then
                SQL = SQL & "   WHERE (h.ARID= '" & SqlText(CbmCus.Text.Trim) & "')"

            End If
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                SQL = SQL & "   WHERE (d.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or d.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )and (h.ARID = '" & SqlText(CbmCus.Text) & "')"

            End If
        Else
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim = "" Then
                SQL = SQL & "   WHERE (d.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or d.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )"
            End If
            If CbmCus.Text.Trim <> "" And txtReceive.Text.Trim = "" Then
                SQL = SQL & "   WHERE (h.ADDNAME = '" & SqlText(CbmCus.Text.Trim) & "')"

            End If
            If txtReceive.Text.Trim <> "" And CbmCus.Text.Trim <> "" Then
                SQL = SQL & "   WHERE (d.BILLID ='" & SqlText(txtReceive.Text.Trim) & "' or d.TAXID ='" & SqlText(txtReceive.Text.Trim) & "' )and (h.ADDNAME  = '" & SqlText(CbmCus.Text) & "')"
            End If
        End If

        SQL = SQL & System.Environment.NewLine & " group by h.ARID ,h.ADDNAME , D.CUSNAME"

        Dim dt As DataTable = New BaseClass.BaseODBCIO(SQL, CN).options.QueryDT

        ' No match clears both boxes and the name, and the grid keeps its previous rows.
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1

                If ReceiptCustomer = False Then
                    CbmCus.Text = dt.Rows(i)("ARID").ToString.Trim
                    TxCusName.Text = ""
                Else
                    CbmCus.Text = dt.Rows(i)("CUSTID").ToString.Trim
                    TxCusName.Text = dt.Rows(i)("CUSNAME").ToString.Trim
                End If


            Next
            getdata1()
            CheckStatusBill()

        Else
            txtReceive.Text = ""
            CbmCus.Text = ""
            TxCusName.Text = ""
        End If

    End Sub


    Private Sub Datag5_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datag5.CellEndEdit
        With Datag5
            If CbmCus.Text.Trim = "" Or .Rows.Count < 0 Then Exit Sub

            ' Re-colours the edited row from column 7, with yellow when the cell compares equal to
            ' "TRUE" and white otherwise.
            If Datag5.Rows(e.RowIndex).Cells(7).Value = "TRUE" Then
                .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
            Else
                .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White

            End If

        End With
    End Sub

    Private Sub Datag5_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datag5.CellContentClick
        With Datag5
            If CbmCus.Text.Trim = "" Or .Rows.Count < 0 Then Exit Sub

            ' Only column 7 is handled. A row already marked REVERSE "TRUE" is forced back to
            ' ticked, so a click cannot untick a reversed line.
            If e.ColumnIndex = 7 Then
                If .Rows(e.RowIndex).Cells("REVERSE").Value = "TRUE" Then
                    .EndEdit()
                    .Rows(e.RowIndex).Cells(7).Value = True
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                End If
            End If


        End With
    End Sub

    Private Sub Datag5_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Datag5.CellContentDoubleClick
        With Datag5
            If CbmCus.Text.Trim = "" Or .Rows.Count < 0 Then Exit Sub

            ' Applies the same rule on double-click, since a fast second click arrives as a
            ' separate event.
            If e.ColumnIndex = 7 Then
                If .Rows(e.RowIndex).Cells("REVERSE").Value = "TRUE" Then
                    .EndEdit()
                    .Rows(e.RowIndex).Cells(7).Value = True
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 130)
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Clears the screen. Unticking chk2 raises chk2_CheckedChanged, which focuses the grid, and
    ''' the save controls stay enabled.
    ''' </summary>
    Private Sub BtNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNew.Click
        TxCusName.Text = ""
        CbmCus.Text = ""
        txtReceive.Text = ""
        Datag5.Rows.Clear()
        chk2.Checked = False

    End Sub

    Private Sub btnsave1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsave1.Click
        Dim SQL As String = ""
        Dim DateInv1 As String
        Dim DateDu1 As String
        Dim Amount1 As Decimal
        ' Nothing runs unless the user answers Yes. After the loop the grid is reloaded so
        ' reversed lines drop out.
        If MessageBox.Show("ต้องการยกเลิกรายการวางบิลนี้หรือไม่", "เตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            For i = 0 To Datag5.Rows.Count - 1
                Try
                    ' A row is processed only when column 7 is ticked and REVERSE is still
                    ' "FALSE", so lines already marked reversed are never sent twice.
                    If Datag5.Rows(i).Cells(7).Value = True And Datag5.Rows(i).Cells("REVERSE").Value = "FALSE" Then
                        ' The date cell holds c.FormatDate text. Its three slash-separated parts
                        ' are joined in reverse order with no separator, so "dd/mm/yyyy" becomes
                        ' "yyyymmdd". A cell without two slashes throws here, which ends this row
                        ' only, with a message; the loop goes on to the next row.
                        DateInv1 = Datag5.Rows(i).Cells("DATEINV").Value.ToString.Split("/")(2) & Datag5.Rows(i).Cells("DATEINV").Value.ToString.Split("/")(1) & Datag5.Rows(i).Cells("DATEINV").Value.ToString.Split("/")(0)
                        ' The due date is rebuilt the same way as the invoice date.
                        DateDu1 = Datag5.Rows(i).Cells("DUEDATE").Value.ToString.Split("/")(2) & Datag5.Rows(i).Cells("DUEDATE").Value.ToString.Split("/")(1) & Datag5.Rows(i).Cells("DUEDATE").Value.ToString.Split("/")(0)
                        ' The values are inserted by column position into TEMP_RECEIVE_REVERSE:
                        ' bill, key, invoice, PO, the two yyyymmdd dates, amount, customer key and
                        ' mode flag.
                        SQL = "INSERT INTO TEMP_RECEIVE_REVERSE VALUES('" & SqlText(Datag5.Rows(i).Cells("BILLID").Value) & "','" & SqlText(Datag5.Rows(i).Cells("ARID").Value) & "','" & SqlText(Datag5.Rows(i).Cells("INVID").Value) & "','" & SqlText(Datag5.Rows(i).Cells("POID").Value) & "','" & SqlText(DateInv1) & "','" & SqlText(DateDu1) & "','"
                        ' Turns the displayed text back into a number, then writes it without
                        ' grouping. For example, "1,234.50" becomes 1234.50, written as "1234.50".
                        ' A NULL amount shows as 0 and is written as "0.00".
                        Amount1 = CDec(Datag5.Rows(i).Cells("AMOUNT").Value)
                        SQL = SQL & Amount1.ToString("###0.00") & "','" & SqlText(CbmCus.Text.Trim) & "','" & IIf(ReceiptCustomer = True, 1, 0) & "');" & System.Environment.NewLine
                        ' Resets VPOST on every header with this bill number. It matches BILLID
                        ' only, while the delete below matches BILLID or TAXID.
                        SQL = SQL & "UPDATE HEAD_PASTE SET VPOST = 0 WHERE BILLID = '" & SqlText(Datag5.Rows(i).Cells("BILLID").Value) & "' " & System.Environment.NewLine
                        If ReceiptCustomer = True Then
                            ' Deletes the detail line found by bill or tax id, invoice and current
                            ' customer key, using ADDNAME in customer mode and ARID otherwise.
                            SQL = SQL & "DELETE DETAIL_PASTE FROM HEAD_PASTE AS H LEFT OUTER JOIN DETAIL_PASTE AS D ON (H.BILLID = D.BILLID OR H.TAXID = D.TAXID) AND H.ID = D.ID  where (d.BILLID ='" & SqlText(Datag5.Rows(i).Cells("BILLID").Value) & "' or d.TAXID ='" & SqlText(Datag5.Rows(i).Cells("BILLID").Value) & "') and INVID ='" & SqlText(Datag5.Rows(i).Cells("INVID").Value) & "' and ADDNAME ='" & SqlText(CbmCus.Text.Trim) & "'"
                        Else
                            SQL = SQL & "DELETE DETAIL_PASTE FROM HEAD_PASTE AS H LEFT OUTER JOIN DETAIL_PASTE AS D ON (H.BILLID = D.BILLID OR H.TAXID = D.TAXID) AND H.ID = D.ID  where (d.BILLID ='" & SqlText(Datag5.Rows(i).Cells("BILLID").Value) & "' or d.TAXID ='" & SqlText(Datag5.Rows(i).Cells("BILLID").Value) & "') and INVID ='" & SqlText(Datag5.Rows(i).Cells("INVID").Value) & "' and ARID ='" & SqlText(CbmCus.Text.Trim) & "'"
                        End If

                        ' The insert, update and delete go to the server as one batch. If the
                        ' batch fails, the Catch below shows the message and the loop moves on to
                        ' the next row.
                        CN.Execute(SQL)


                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
            getdata1()
            CheckStatusBill()
        End If
    End Sub

    Private Sub btnclose1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose1.Click
        Me.Close()
    End Sub

    Private Sub FrmReverseReceive_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes each connection only if it is open, so closing the form after a failed open does
        ' not raise a second error.
        If CN.State = ADODB.ObjectStateEnum.adStateOpen Then CN.Close()
        If CC.State = ADODB.ObjectStateEnum.adStateOpen Then CC.Close()
    End Sub
End Class
