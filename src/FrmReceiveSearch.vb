' Implements a search dialog that lists receipt or tax-invoice headers from HEAD_PASTE in the grid
' and hands the chosen row back through shared variables. Load opens the form's own ADODB
' connection, fills the two filter combos and runs ShowReceipts. ShowReceipts rebuilds a SQL query
' from the combos, the search box, the public receiptmode and Where fields and the global
' ReceiptCustomer, then fills the grid. Double-clicking a row or pressing select copies its cells
' into book, booktax, billno, BillStatus, custname and, in ALL mode, BillType, then sets
' DialogResult to Yes.
Imports ADODB
Imports BaseClass
Public Class FrmReceiveSearch
    Dim c As New Cls_conn
    Dim wr As New Cls_file
    ''' <summary>
    ''' Mode switch read by every branch: "VAT" keys rows on TAXID, "ALL" lists both ids through a
    ''' union, and any other value keys on BILLID. Load passes it to ShowReceipts, so callers set it
    ''' before showing the form.
    ''' </summary>
    Public receiptmode As String = ""
    Dim CN As New ADODB.Connection
    ''' <summary>
    ''' Appended verbatim right after the search condition, so a non-empty value must begin with a
    ''' connector such as " and ".
    ''' </summary>
    Public Where As String = ""

    Private Sub FrmReceiveSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection stays open for the form's lifetime, and every ShowReceipts call queries
        ' through it.
        CN.Open(SITDAT)
        CboCondField11.Items.Clear()
        CboCondField11.Items.Add("Receive ID")
        CboCondField11.Items.Add("Tax ID")
        CboCondField11.Items.Add("Bill ID")
        CboCondField11.Items.Add("Customer ID")
        CboCondField11.Items.Add("Customer Name")
        CboCondField11.SelectedIndex = 0

        CboCondi11.Items.Clear()
        CboCondi11.Items.Add("Starts With")
        CboCondi11.Items.Add("Contains With")
        CboCondi11.SelectedIndex = 0

        ShowReceipts(receiptmode)
        ' Moves grid column 8, the posted Yes/No flag, into the fourth display position. Cell
        ' indexes used elsewhere are unaffected.
        datag6.Columns(8).DisplayIndex = 3
    End Sub
 
    Private Sub btnclose11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose11.Click
        Me.Close()
    End Sub

    Private Sub FrmReceiveSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes the connection only if it is still open.
        If CN.State = ADODB.ObjectStateEnum.adStateOpen Then CN.Close()
    End Sub
    Sub ShowReceipts(ByVal receiptmode As String)
        Dim rid As Integer = 1
        Dim dt1 As DataTable
        Dim i As Integer
        Dim sql As String
        Dim condition As String = ""
        ' Doubling single quotes keeps the text inside the SQL string literal. For example, O'Neil
        ' with Starts With on field 0 gives HEAD_PASTE.BILLID  Like 'O''Neil%'.
        Dim searchText As String = TxtSearch11.Text.Replace("'", "''")
        Try
            ' Clearing first makes row index i in the fill loop match the row just added.
            datag6.Rows.Clear()
            Cursor.Current = Cursors.WaitCursor
            ' Combo index 0 filters BILLID, 1 TAXID, 2 ARID, 3 ADDNAME and 4 ADDDETAIL. Second
            ' combo index 0 anchors the pattern at the start, and 1 matches anywhere.
            Select Case CboCondField11.SelectedIndex
                Case 0
                    Select Case CboCondi11.SelectedIndex
                        Case 0
                            condition &= "HEAD_PASTE.BILLID  Like '" & searchText & "%'"
                        Case 1
                            condition &= "HEAD_PASTE.BILLID  Like '%" & searchText & "%'"
                    End Select
                Case 1
                    Select Case CboCondi11.SelectedIndex
                        Case 0
                            condition &= "HEAD_PASTE.TAXID  Like '" & searchText & "%'"
                        Case 1
                            condition &= "HEAD_PASTE.TAXID  Like '%" & searchText & "%'"
                    End Select
                Case 2
                    Select Case CboCondi11.SelectedIndex
                        Case 0
                            condition &= "HEAD_PASTE.ARID  Like '" & searchText & "%'"
                        Case 1
                            condition &= "HEAD_PASTE.ARID  Like '%" & searchText & "%'"
                    End Select
                Case 3
                    Select Case CboCondi11.SelectedIndex
                        Case 0
                            condition &= " HEAD_PASTE.ADDNAME  Like '" & searchText & "%'"
                        Case 1
                            condition &= " HEAD_PASTE.ADDNAME  Like '%" & searchText & "%'"
                    End Select
                Case 4
                    Select Case CboCondi11.SelectedIndex
                        Case 0
                            condition &= " HEAD_PASTE .ADDDETAIL  Like '" & searchText & "%'"
                        Case 1
                            condition &= " HEAD_PASTE .ADDDETAIL  Like '%" & searchText & "%'"
                    End Select
            End Select


            If rid = 1 Then
                If receiptmode = "ALL" Then
                    ' In ALL mode both id columns carry the union's BID, and TT labels it RECEIPT
                    ' or TAX.
                    sql = " SELECT     tmp1.BID AS BILLID,tmp1.BID AS TAXID, HEAD_PASTE.ID, HEAD_PASTE.ARID,HEAD_PASTE.GROUPNAME, " _
                        & "HEAD_PASTE.ADDNAME, HEAD_PASTE.ADDDETAIL,TMP1.TT, isnull(HEAD_PASTE .VPOST,0)as VPOST  "
                Else
                    sql = " SELECT  HEAD_PASTE.BILLID,HEAD_PASTE.TAXID,HEAD_PASTE.ID,HEAD_PASTE.ARID,HEAD_PASTE.GROUPNAME," _
                        & "HEAD_PASTE.ADDNAME as ADDNAME ,DETAIL_PASTE.CUSNAME as ADDDETAIL,isnull(HEAD_PASTE .VPOST,0)as VPOST "
                End If

                sql &= "   FROM         HEAD_PASTE LEFT JOIN "
                sql &= "   DETAIL_PASTE ON HEAD_PASTE.ID = DETAIL_PASTE.ID "
                ' The detail join also matches on TAXID in VAT mode and on BILLID in the default
                ' mode.
                If receiptmode = "VAT" Then
                    sql &= " AND HEAD_PASTE.TAXID = DETAIL_PASTE.TAXID "
                Else
                    If receiptmode = "ALL" Then
                        ' The union gives one row per BILLID and one per TAXID. A header with
                        ' BILLID R1 and TAXID T1 therefore yields two grid rows, R1/RECEIPT and
                        ' T1/TAX.
                        sql &= " inner join (select BILLID as BID,'RECEIPT' as TT from HEAD_PASTE UNION all select TAXID as BID,'TAX' as TT from HEAD_PASTE )as TMP1 on tmp1.BID = HEAD_PASTE.BILLID or tmp1.BID =HEAD_PASTE .TAXID "
                    Else
                        sql &= " AND HEAD_PASTE.BILLID = DETAIL_PASTE.BILLID "
                    End If

                End If
                sql &= "   WHERE " & condition
                If Where <> "" Then
                    sql &= Where
                End If
                ' Drops rows whose key for the current mode is an empty string.
                If receiptmode = "VAT" Then
                    sql &= " and HEAD_PASTE.TAXID <>''"
                Else
                    If receiptmode = "ALL" Then
                        sql &= " and tmp1.BID<>''"
                    Else
                        sql &= " and HEAD_PASTE.BILLID<>''"

                    End If

                End If
                ' Keeps headers whose TTYPE, with null read as 0, equals 1 when ReceiptCustomer is
                ' True and 0 otherwise.
                sql &= " and isnull(HEAD_PASTE.TTYPE,0)='" & IIf(ReceiptCustomer = True, 1, 0) & "'"
                ' Grouping on every selected column collapses the repeats that several matching
                ' DETAIL_PASTE rows would give. In ALL mode, BID and TT are added so the two union
                ' rows stay separate.
                sql &= " group by HEAD_PASTE.BILLID, HEAD_PASTE.TAXID, HEAD_PASTE.ID, HEAD_PASTE.ARID, HEAD_PASTE.GROUPNAME, " _
                & "HEAD_PASTE.ADDNAME,DETAIL_PASTE.CUSNAME,HEAD_PASTE.VPOST,HEAD_PASTE.ADDDETAIL "
                If receiptmode = "VAT" Then
                    sql &= " ORDER BY HEAD_PASTE.TAXID"
                Else
                    If receiptmode = "ALL" Then
                        sql &= " ,tmp1.BID,TMP1.TT  ORDER BY BILLID "
                    Else
                        sql &= "   ORDER BY HEAD_PASTE.BILLID"

                    End If


                End If

                ' Runs on the form's open connection, so Load must have opened CN before this
                ' point.
                dt1 = New BaseODBCIO(sql, CN).options.QueryDT
                If dt1.Rows.Count > 0 Then

                    For i = 0 To dt1.Rows.Count - 1

                        With datag6
                            .Rows.Add()
                            ' VAT mode swaps the id columns: the tax id goes to column 0 and the
                            ' bill id to column 6. The selection handlers read them back in the
                            ' same swapped way.
                            If receiptmode = "VAT" Then
                                .Rows(i).Cells(6).Value = Trim(dt1.Rows(i).Item("BILLID").ToString)
                                .Rows(i).Cells(0).Value = Trim(dt1.Rows(i).Item("TAXID").ToString)
                            Else
                                .Rows(i).Cells(0).Value = Trim(dt1.Rows(i).Item("BILLID").ToString)
                                .Rows(i).Cells(6).Value = Trim(dt1.Rows(i).Item("TAXID").ToString)

                            End If

                            .Rows(i).Cells(1).Value = Trim(dt1.Rows(i).Item("ARID").ToString)
                            .Rows(i).Cells(2).Value = Trim(dt1.Rows(i).Item("ADDNAME").ToString)
                            .Rows(i).Cells(3).Value = Trim(dt1.Rows(i).Item("ADDDETAIL").ToString)
                            .Rows(i).Cells(4).Value = Trim(dt1.Rows(i).Item("GROUPNAME").ToString)
                            .Rows(i).Cells(5).Value = Trim(dt1.Rows(i).Item("ID").ToString)
                            ' A VPOST of 1 shows Yes, and anything else, including the null mapped
                            ' to 0, shows No.
                            .Rows(i).Cells(8).Value = IIf(Trim(dt1.Rows(i).Item("VPOST").ToString) = "1", "Yes", "No")

                            If receiptmode = "ALL" Then
                                ' Column 7 is filled only in ALL mode, where the query returns TT.
                                .Rows(i).Cells(7).Value = Trim(CStr(dt1.Rows(i).Item("TT")))
                            End If

                        End With

                    Next
                Else
                    ' With no matches, the grid is left empty.
                    datag6.DataSource = Nothing
                    datag6.Rows.Clear()
                End If


            End If
        Catch ex As Exception
            ' Errors are only written to a daily log in the startup folder. Month and day take two
            ' digits each in the file name.
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", DateTime.Now.ToString & "FROM8 " & ex.Source & ":" & ex.Message)
        End Try
        ' Placed after the Try block, so the cursor is restored even when the query fails.
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnsearch11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsearch11.Click
        ShowReceipts(receiptmode)
    End Sub

    ''' <summary>
    ''' With auto search checked, every keystroke reruns the full query.
    ''' </summary>
    Private Sub TxtSearch11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch11.TextChanged
        If chkAuto11.Checked = True Then
            ShowReceipts(receiptmode)
        End If
    End Sub

    Private Sub datag6_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datag6.CellDoubleClick
        ' An empty grid does nothing. Otherwise the first selected row is read.
        If datag6.Rows.Count = 0 Then

        Else


            With datag6
                ' In every mode, book gets ARID from column 1, booktax gets the tax id and billno
                ' gets the bill id.
                If receiptmode = "VAT" Then
                    book = datag6.SelectedRows(0).Cells(1).Value
                    booktax = datag6.SelectedRows(0).Cells(0).Value
                    billno = datag6.SelectedRows(0).Cells(6).Value
                Else
                    book = datag6.SelectedRows(0).Cells(1).Value
                    booktax = datag6.SelectedRows(0).Cells(6).Value
                    billno = datag6.SelectedRows(0).Cells(0).Value

                End If

                ' Turns the Yes/No text back into 1 or 0.
                BillStatus = IIf(datag6.SelectedRows(0).Cells(8).Value.ToString.Trim = "Yes", 1, 0)
                ' Column 4 holds GROUPNAME, as filled by ShowReceipts.
                custname = datag6.SelectedRows(0).Cells(4).Value
                If receiptmode = "ALL" Then
                    BillType = datag6.SelectedRows(0).Cells(7).Value
                End If
            End With
            ' Setting DialogResult on a form shown with ShowDialog closes it and returns Yes to
            ' the caller.
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
    End Sub

    ''' <summary>
    ''' Performs the same hand-back as the double-click handler.
    ''' </summary>
    Private Sub btnselect11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselect11.Click
        If datag6.Rows.Count = 0 Then

        Else


            With datag6
                If receiptmode = "VAT" Then
                    book = datag6.SelectedRows(0).Cells(1).Value
                    booktax = datag6.SelectedRows(0).Cells(0).Value
                    billno = datag6.SelectedRows(0).Cells(6).Value
                Else
                    book = datag6.SelectedRows(0).Cells(1).Value
                    booktax = datag6.SelectedRows(0).Cells(6).Value
                    billno = datag6.SelectedRows(0).Cells(0).Value

                End If

                BillStatus = IIf(datag6.SelectedRows(0).Cells(8).Value.ToString.Trim = "Yes", 1, 0)
                custname = datag6.SelectedRows(0).Cells(4).Value
                If receiptmode = "ALL" Then
                    BillType = datag6.SelectedRows(0).Cells(7).Value
                End If
            End With
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
    End Sub
End Class
