' Shows a lookup list of bills, receipts or invoice lines read through an ADODB connection and
' hands the key of the chosen row back to the caller. The constructor fixes the mode. Load sets
' the column headers and filter choices for that mode, opens CN and runs the first search. Later
' searches come from the search button or, when chkAuto is checked, from each change to the search
' text. showcust builds one SQL string from the two filter combos, the search text and the public
' CusFrom, CusTo, Date1 and Date2 fields, so the caller sets these before the form loads for them
' to shape the first search.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports ADODB

Public Class FrmINVSearch
    Dim c As New Cls_conn
    ''' <summary>
    ''' Used only to write the error log in showcust.
    ''' </summary>
    Dim wr As New Cls_file
    ''' <summary>
    ''' Optional lower and upper bounds on the customer column. An empty string leaves that side of
    ''' the range open, and two empty strings add no customer filter.
    ''' </summary>
    Public CusFrom As String = ""
    Public CusTo As String = ""
    ''' <summary>
    ''' Start and end of the date range. They are converted to DateTime and applied only in the Bill
    ''' and Receipt modes, where a value that will not convert sends the search into the log instead
    ''' of the grid.
    ''' </summary>
    Public Date1 As String = ""
    Public Date2 As String = ""
    ''' <summary>
    ''' Holds the first cell of the chosen row after btnselect or a double-click, and stays empty if
    ''' the form closes without a choice.
    ''' </summary>
    Public Value As String = "" 'ส่งค่าระหว่างฟอร์ม 
    ''' <summary>
    ''' Set once by the constructor. "Bill", "Receipt", "PASTE" and "RECEIVE" each get their own
    ''' query, and any other value falls through to the query on DETAIL_PASTE.
    ''' </summary>
    Dim ModuleType As String = ""
    ''' <summary>
    ''' Opened in Load and reused by every showcust call; the shown code never closes it.
    ''' </summary>
    Private CN As New ADODB.Connection
    Private Sub FrmINVSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Items are cleared first so the combo lists only the choices for this mode. In every mode
        ' index 0 is the key column and index 1 the customer column, and showcust relies on that
        ' order.
        CboCondField.Items.Clear()
        ' Only Bill and Receipt rename the first two grid headers; the other modes keep the
        ' headers the grid already has.
        If ModuleType = "Bill" Then
            Me.datag2.Columns(0).HeaderText = "Bill ID"
            Me.datag2.Columns(1).HeaderText = "Bill Date"
            CboCondField.Items.Add("Bill ID")
            CboCondField.Items.Add("Customer ID")
            CboCondField.Text = "Bill ID"
            CboCondi.Items.Clear()
            CboCondi.Items.Add("Starts With")
            CboCondi.Items.Add("Contains With")
            CboCondi.Text = "Starts With"
        ElseIf ModuleType = "Receipt" Then
            Me.datag2.Columns(0).HeaderText = "Receipt ID"
            Me.datag2.Columns(1).HeaderText = "Receipt Date"
            CboCondField.Items.Add("Receipt ID")
            CboCondField.Items.Add("Customer ID")
            CboCondField.Text = "Receipt ID"
            CboCondi.Items.Clear()
            CboCondi.Items.Add("Starts With")
            CboCondi.Items.Add("Contains With")
            CboCondi.Text = "Starts With"
        Else
            CboCondField.Items.Add("Invoice ID")
            CboCondField.Items.Add("Customer ID")
            CboCondField.Text = "Invoice ID"
            CboCondi.Items.Clear()
            CboCondi.Items.Add("Starts With")
            CboCondi.Items.Add("Contains With")
            CboCondi.Text = "Starts With"
        End If
        ' The connection must be open before showcust runs. showcust also runs only after both
        ' combos have a selection, so that Condition comes out non-empty.
        CN.Open(SITDAT, "", "", -1)
        showcust()
        TxtSearch.Focus()
    End Sub
    Sub showcust()
        Try
            Dim sqlstr As String = ""
            Dim tb As New DataTable
            Cursor.Current = Cursors.WaitCursor
            Dim Condition As String = ""
            ' Rows are cleared before the query runs so that grid row i lines up with table row i
            ' in the fill loop below.
            datag2.Rows.Clear()
            ' Single quotes are doubled because these values are pasted into SQL literals; for
            ' example, O'Neil becomes O''Neil.
            Dim SearchText As String = Replace(TxtSearch.Text, "'", "''")
            Dim FromText As String = Replace(CusFrom, "'", "''")
            Dim ToText As String = Replace(CusTo, "'", "''")

            ' Each mode takes its filter column from CboCondField and its match style from
            ' CboCondi. Index 0 adds a trailing % for starts-with, and index 1 wraps the text in %
            ' for contains. With the search text AB, starts-with gives Like 'AB%' and contains
            ' gives Like '%AB%'.
            If ModuleType = "Bill" Then
                Select Case CboCondField.SelectedIndex
                    Case 0
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                Condition = Condition & " TEMP_HEAD_AR.ARID  Like " & "'" & SearchText & "%'"
                            Case 1
                                Condition = Condition & " TEMP_HEAD_AR.ARID Like " & "'%" & SearchText & "%'"
                        End Select
                    Case 1
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                Condition = Condition & " ADDNAME  Like " & "'" & SearchText & "%'"
                            Case 1
                                Condition = Condition & " ADDNAME  Like " & "'%" & SearchText & "%'"
                        End Select
                End Select


                ' Date1 and Date2 go through the implicit string-to-DateTime conversion, which
                ' follows the current culture. They then become eight-digit yyyyMMdd text, the
                ' same form the fill loop expects when it reads DATEOPEN.
                Dim D1 As DateTime = Date1
                Dim sDate1 As String = Format(D1, "yyyyMMdd")
                Dim D2 As DateTime = Date2
                Dim sDate2 As String = Format(D2, "yyyyMMdd")

                ' The WHERE relies on Condition being non-empty, because every clause added after it
                ' starts with " and". Load preselects both combos so that it is filled.
                sqlstr = "select  TEMP_HEAD_AR.ARID,DATEOPEN ,ADDNAME ,ADDDETAIL,isnull(SUM(AMOUNT),0)as AMOUNT  From TEMP_HEAD_AR left join TEMP_DETAIL_AR on TEMP_HEAD_AR.ARID = TEMP_DETAIL_AR.ARID  where " & Condition

                ' The customer range has three cases. Both bounds give an inclusive BETWEEN, a
                ' single bound gives >= or <=, and no bounds add nothing.
                If CusFrom <> "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and ADDNAME between '" & FromText & "' and '" & ToText & "'"
                ElseIf CusFrom <> "" And CusTo = "" Then
                    sqlstr = sqlstr & " and ADDNAME >='" & FromText & "'"
                ElseIf CusFrom = "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and ADDNAME <='" & ToText & "'"
                End If
                ' Grouping by the head columns sums AMOUNT over all detail lines of a bill.
                ' Because of the left join and isnull, a bill with no detail lines still appears,
                ' with an AMOUNT of 0.
                sqlstr = sqlstr & " and DATEOPEN between '" & sDate1 & "' and '" & sDate2 & "' "
                sqlstr = sqlstr & "group By TEMP_HEAD_AR.ARID,DATEOPEN ,ADDNAME ,ADDDETAIL"
                sqlstr = sqlstr & " Order by ARID,DATEOPEN"

            ElseIf ModuleType = "Receipt" Then

                Select Case CboCondField.SelectedIndex
                    Case 0
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                ' A receipt matches when either TAXID or BILLID matches, the same
                                ' pair the select shows in the key column.
                                Condition = Condition & "( HEAD_PASTE.TAXID  Like " & "'" & SearchText & "%'" & " OR HEAD_PASTE.BILLID   Like " & "'" & SearchText & "%')"
                            Case 1
                                Condition = Condition & " (HEAD_PASTE.TAXID Like " & "'%" & SearchText & "%'" & " OR HEAD_PASTE.BILLID   Like " & "'%" & SearchText & "%')"
                        End Select
                    Case 1
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                Condition = Condition & " ADDNAME  Like " & "'" & SearchText & "%'"
                            Case 1
                                Condition = Condition & " ADDNAME  Like " & "'%" & SearchText & "%'"
                        End Select
                End Select

                Dim D1 As DateTime = Date1
                Dim sDate1 As String = Format(D1, "yyyyMMdd")
                Dim D2 As DateTime = Date2
                Dim sDate2 As String = Format(D2, "yyyyMMdd")

                ' The key column shows TAXID, or BILLID when TAXID is an empty string. The join
                ' needs both TAXID and BILLID to match, so detail lines of one receipt are not
                ' summed into another.
                sqlstr = "select  case when HEAD_PASTE.TAXID = '' then HEAD_PASTE.BILLID else HEAD_PASTE.TAXID end  as TAXID,DATEOPEN ,ADDNAME ,ADDDETAIL,isnull(SUM(AMOUNT),0)as AMOUNT  From  HEAD_PASTE Left join DETAIL_PASTE on HEAD_PASTE.TAXID = DETAIL_PASTE.TAXID and HEAD_PASTE.BILLID = DETAIL_PASTE.BILLID where" & Condition

                If CusFrom <> "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and ADDNAME between '" & FromText & "' and '" & ToText & "'"
                ElseIf CusFrom <> "" And CusTo = "" Then
                    sqlstr = sqlstr & " and ADDNAME >='" & FromText & "'"
                ElseIf CusFrom = "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and ADDNAME <='" & ToText & "'"
                End If

                sqlstr = sqlstr & " and DATEOPEN between '" & sDate1 & "' and '" & sDate2 & "' "
                ' BILLID is grouped along with TAXID, so two receipts that share a TAXID stay as
                ' separate rows even though their key column shows the same text.
                sqlstr = sqlstr & "Group By HEAD_PASTE.TAXID,HEAD_PASTE.BILLID,DATEOPEN ,ADDNAME ,ADDDETAIL"
                sqlstr = sqlstr & " Order by TAXID,DATEOPEN"
            ElseIf ModuleType = "PASTE" Then
                ' PASTE lists invoice lines from TEMP_DETAIL_AR and, unlike Bill and Receipt,
                ' applies no date range.
                Select Case CboCondField.SelectedIndex
                    Case 0
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                Condition = Condition & " INVID  Like " & "'" & SearchText & "%'"
                            Case 1
                                Condition = Condition & " INVID  Like " & "'%" & SearchText & "%'"
                        End Select
                    Case 1
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                Condition = Condition & " CUSTID  Like " & "'" & SearchText & "%'"
                            Case 1
                                Condition = Condition & " CUSTID  Like " & "'%" & SearchText & "%'"
                        End Select
                End Select
                sqlstr = "select TEMP_DETAIL_AR.INVID,TEMP_DETAIL_AR.DATEINV ,TEMP_DETAIL_AR.CUSTID ,ADDDETAIL ,isnull(SUM(AMOUNT),0)as AMOUNT From TEMP_HEAD_AR left join  TEMP_DETAIL_AR on TEMP_HEAD_AR .ARID = TEMP_DETAIL_AR .ARID where " & Condition
                If CusFrom <> "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and CUSTID between '" & FromText & "' and '" & ToText & "'"
                ElseIf CusFrom <> "" And CusTo = "" Then
                    sqlstr = sqlstr & " and CUSTID >='" & FromText & "'"
                ElseIf CusFrom = "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and CUSTID <='" & ToText & "'"
                End If
                sqlstr = sqlstr & "Group By TEMP_DETAIL_AR.INVID,TEMP_DETAIL_AR.DATEINV ,TEMP_DETAIL_AR.CUSTID ,ADDDETAIL"
                sqlstr = sqlstr & " Order by INVID,CUSTID"
            ElseIf ModuleType = "RECEIVE" Then
                ' RECEIVE searches invoice ids or HEAD_PASTE.ADDNAME. Its customer range keeps a
                ' row when either CUSTID or HEAD_PASTE.ARID falls within the bounds.
                Select Case CboCondField.SelectedIndex
                    Case 0
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                Condition = Condition & " INVID  Like " & "'" & SearchText & "%'"
                            Case 1
                                Condition = Condition & " INVID  Like " & "'%" & SearchText & "%'"
                        End Select
                    Case 1
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                Condition = Condition & " HEAD_PASTE.ADDNAME   Like " & "'" & SearchText & "%'"
                            Case 1
                                Condition = Condition & " HEAD_PASTE.ADDNAME   Like " & "'%" & SearchText & "%'"
                        End Select
                End Select
                sqlstr = "select   INVID,DATEINV ,HEAD_PASTE.ADDNAME  ,ADDDETAIL,isnull(SUM(AMOUNT),0)as AMOUNT  From HEAD_PASTE left join  DETAIL_PASTE on HEAD_PASTE .BILLID = DETAIL_PASTE .BILLID and HEAD_PASTE.TAXID = DETAIL_PASTE .TAXID    where " & Condition
                If CusFrom <> "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and (CUSTID between '" & FromText & "' and '" & ToText & "'"
                    sqlstr = sqlstr & "or HEAD_PASTE .ARID between '" & FromText & "' and '" & ToText & "')"
                ElseIf CusFrom <> "" And CusTo = "" Then
                    sqlstr = sqlstr & " and (CUSTID >='" & FromText & "'"
                    sqlstr = sqlstr & "or HEAD_PASTE .ARID >='" & FromText & "' )"
                ElseIf CusFrom = "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and ( CUSTID <='" & ToText & "'"
                    sqlstr = sqlstr & "or HEAD_PASTE .ARID <='" & ToText & "')"
                End If
                ' DETAIL_PASTE.CUSTID is grouped although it is not selected, so an invoice with
                ' several customer ids gives several rows.
                sqlstr = sqlstr & "Group By  INVID,DATEINV ,HEAD_PASTE.ADDNAME ,DETAIL_PASTE.CUSTID ,ADDDETAIL"
                sqlstr = sqlstr & " Order by INVID,CUSTID"
            Else

                ' The remaining mode reads DETAIL_PASTE without grouping or a date range. Each
                ' line shows its own AMOUNT and CUSNAME.
                Select Case CboCondField.SelectedIndex

                    Case 0
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                Condition = Condition & " INVID  Like " & "'" & SearchText & "%'"
                            Case 1
                                Condition = Condition & " INVID  Like " & "'%" & SearchText & "%'"
                        End Select
                    Case 1
                        Select Case CboCondi.SelectedIndex
                            Case 0
                                Condition = Condition & " CUSTID  Like " & "'" & SearchText & "%'"
                            Case 1
                                Condition = Condition & " CUSTID  Like " & "'%" & SearchText & "%'"
                        End Select
                End Select


                If ModuleType = "PASTE" Then
                    sqlstr = "select TEMP_DETAIL_AR.INVID,TEMP_DETAIL_AR.DATEINV ,TEMP_DETAIL_AR.CUSTID ,ADDDETAIL  From TEMP_HEAD_AR left join  TEMP_DETAIL_AR on TEMP_HEAD_AR .ARID = TEMP_DETAIL_AR .ARID where " & Condition
                Else
                    sqlstr = "select  INVID,DATEINV ,CUSTID ,CUSNAME ,isnull(AMOUNT,0)as AMOUNT  From DETAIL_PASTE  where " & Condition
                End If


                If CusFrom <> "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and CUSTID between '" & FromText & "' and '" & ToText & "'"
                ElseIf CusFrom <> "" And CusTo = "" Then
                    sqlstr = sqlstr & " and CUSTID >='" & FromText & "'"
                ElseIf CusFrom = "" And CusTo <> "" Then
                    sqlstr = sqlstr & " and CUSTID <='" & ToText & "'"
                End If
                sqlstr = sqlstr & " Order by INVID,CUSTID"
            End If

            ' The result table's column names must match the names the fill loop reads for the
            ' current mode, or the lookup throws and the search ends in the log.
            Dim da As BaseClass.BaseODBCIO
            da = New BaseClass.BaseODBCIO(sqlstr, CN)
            tb = da.options.QueryDT
            If tb.Rows.Count > 0 Then
                Dim i As Integer = 0
                With datag2
                    For i = 0 To tb.Rows.Count - 1
                        .Rows.Add()
                        ' Each branch converts the stored yyyyMMdd date in three steps. TryDate2
                        ' rewrites it in the current short date pattern, CDate reads it back under
                        ' the same culture, and Format shows it as dd/MM/yyyy. Day 5 of month 3,
                        ' stored as the year followed by 0305, is shown as 05/03/ followed by the
                        ' year.
                        If ModuleType = "Bill" Then
                            Dim OldFormat As String = Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
                            Dim strdate As String = TryDate2(Trim(tb.Rows(i)("DATEOPEN")), "yyyyMMdd", OldFormat)
                            Dim dved As Date = FormatDateTime(CDate(strdate), DateFormat.GeneralDate)
                            .Rows(i).Cells(0).Value = Trim(tb.Rows(i)("ARID"))
                            .Rows(i).Cells(1).Value = Format(dved, "dd/MM/yyyy")
                            .Rows(i).Cells(2).Value = Trim(tb.Rows(i)("ADDNAME"))
                            .Rows(i).Cells(3).Value = Trim(tb.Rows(i)("ADDDETAIL"))
                            ' AMOUNT is trimmed, read as a Decimal and shown with thousands
                            ' separators and two decimals, so 1234.5 appears as 1,234.50. An
                            ' exception anywhere in this loop stops it and leaves the rows already
                            ' added.
                            .Rows(i).Cells(4).Value = CDec(tb.Rows(i)("AMOUNT").ToString.Trim).ToString("#,##0.00")
                        ElseIf ModuleType = "Receipt" Then
                            Dim OldFormat As String = Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
                            Dim strdate As String = TryDate2(Trim(tb.Rows(i)("DATEOPEN")), "yyyyMMdd", OldFormat)
                            Dim dved As Date = FormatDateTime(CDate(strdate), DateFormat.GeneralDate)
                            ' TAXID here is the alias from the select, which already holds BILLID
                            ' when the tax id was empty.
                            .Rows(i).Cells(0).Value = Trim(tb.Rows(i)("TAXID"))
                            .Rows(i).Cells(1).Value = Format(dved, "dd/MM/yyyy")
                            .Rows(i).Cells(2).Value = Trim(tb.Rows(i)("ADDNAME"))
                            .Rows(i).Cells(3).Value = Trim(tb.Rows(i)("ADDDETAIL"))
                            .Rows(i).Cells(4).Value = CDec(tb.Rows(i)("AMOUNT").ToString.Trim).ToString("#,##0.00")
                        ElseIf ModuleType = "PASTE" Then
                            Dim OldFormat As String = Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
                            Dim strdate As String = TryDate2(Trim(tb.Rows(i)("DATEINV")), "yyyyMMdd", OldFormat)
                            Dim dved As Date = FormatDateTime(CDate(strdate), DateFormat.GeneralDate)
                            .Rows(i).Cells(0).Value = Trim(tb.Rows(i)("INVID"))
                            .Rows(i).Cells(1).Value = Format(dved, "dd/MM/yyyy")
                            .Rows(i).Cells(2).Value = Trim(tb.Rows(i)("CUSTID"))
                            .Rows(i).Cells(3).Value = Trim(tb.Rows(i)("ADDDETAIL"))
                            .Rows(i).Cells(4).Value = CDec(tb.Rows(i)("AMOUNT").ToString.Trim).ToString("#,##0.00")
                        ElseIf ModuleType = "RECEIVE" Then
                            Dim OldFormat As String = Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
                            Dim strdate As String = TryDate2(Trim(tb.Rows(i)("DATEINV")), "yyyyMMdd", OldFormat)
                            Dim dved As Date = FormatDateTime(CDate(strdate), DateFormat.GeneralDate)
                            .Rows(i).Cells(0).Value = Trim(tb.Rows(i)("INVID"))
                            .Rows(i).Cells(1).Value = Format(dved, "dd/MM/yyyy")
                            .Rows(i).Cells(2).Value = Trim(tb.Rows(i)("ADDNAME"))
                            .Rows(i).Cells(3).Value = Trim(tb.Rows(i)("ADDDETAIL"))
                            .Rows(i).Cells(4).Value = CDec(tb.Rows(i)("AMOUNT").ToString.Trim).ToString("#,##0.00")
                        Else
                            Dim OldFormat As String = Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
                            Dim strdate As String = TryDate2(Trim(tb.Rows(i)("DATEINV")), "yyyyMMdd", OldFormat)
                            Dim dved As Date = FormatDateTime(CDate(strdate), DateFormat.GeneralDate)
                            .Rows(i).Cells(0).Value = Trim(tb.Rows(i)("INVID"))
                            .Rows(i).Cells(1).Value = Format(dved, "dd/MM/yyyy")
                            .Rows(i).Cells(2).Value = Trim(tb.Rows(i)("CUSTID"))
                            ' In this mode column 3 shows CUSNAME, where every other mode shows
                            ' ADDDETAIL.
                            .Rows(i).Cells(3).Value = Trim(tb.Rows(i)("CUSNAME"))
                            .Rows(i).Cells(4).Value = CDec(tb.Rows(i)("AMOUNT").ToString.Trim).ToString("#,##0.00")

                        End If
                    Next
                End With
            Else
                ' With no rows the grid is emptied again; the Rows.Clear at the start has already
                ' removed the unbound rows.
                datag2.DataSource = Nothing
                datag2.Rows.Clear()
            End If
        Catch ex As Exception
            ' The log file is named by today's year, month and day, two digits each for month and
            ' day. For example, month 3 day 5 gives "log" plus the year plus "0305.txt".
            wr.writefile(Application.StartupPath & "\\", "log" & System.DateTime.Today.Year & System.DateTime.Today.Month.ToString("00") & System.DateTime.Today.Day.ToString("00") & ".txt", Now.ToString & "FROM4 " & ex.Source & ":" & ex.Message)
        End Try
        ' The cursor is reset after the Try block, so it returns to normal both after a successful
        ' search and after a logged failure.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Converts a date string from Format1 to Format2 text and returns "0" when it cannot read the
    ''' value. The first attempt parses the trimmed value exactly with Format1. If that throws, it
    ''' splits the value on slashes and builds a pattern whose letter counts follow the part
    ''' lengths, so parts of lengths 1, 2 and 4 give d/MM/yyyy. A second failure also gives "0",
    ''' which the callers pass on to CDate unchanged.
    ''' </summary>
    Function TryDate2(ByVal Value As String, ByVal Format1 As String, ByVal Format2 As String) As String
        TryDate2 = ""
        Dim TmpDate As String = "0"
        Try
            Dim Provider As New System.Globalization.DateTimeFormatInfo()
            Provider.ShortDatePattern = Format1
            TmpDate = Date.ParseExact(Value.Trim, Format1, Provider).ToString(Format2)
        Catch ex As Exception
            TmpDate = "0"
            Dim FormatDate As String = ""
            Try
                Dim dateParts As String() = Value.Split("/"c)
                If dateParts.Length > 0 Then
                    For i As Integer = 0 To dateParts(0).Length - 1
                        FormatDate += "d"
                    Next
                End If
                If dateParts.Length > 1 Then
                    FormatDate += "/"
                    For i As Integer = 0 To dateParts(1).Length - 1
                        FormatDate += "M"
                    Next
                End If
                If dateParts.Length > 2 Then
                    FormatDate += "/"
                    For i As Integer = 0 To dateParts(2).Length - 1
                        FormatDate += "y"
                    Next
                End If
                Dim Provider As New System.Globalization.DateTimeFormatInfo()
                Provider.ShortDatePattern = Format1
                TmpDate = Date.ParseExact(Value.Trim, FormatDate, Provider).ToString(Format2)
            Catch ex2 As Exception
                TmpDate = "0"
            End Try
        End Try
        TryDate2 = TmpDate
    End Function


    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns the first cell of the first selected row. Setting DialogResult to Yes closes a form
    ''' opened with ShowDialog, and the caller then reads Value.
    ''' </summary>
    Private Sub btnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselect.Click
        ' With no selected row nothing is returned and the form stays open.
        If Me.datag2.SelectedRows.Count = 0 Then Exit Sub
        Value = Me.datag2.SelectedRows(0).Cells(0).Value
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub
    ''' <summary>
    ''' With chkAuto checked, every keystroke reruns the whole query; otherwise the search waits for
    ''' btnsearch.
    ''' </summary>
    Private Sub TxtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch.TextChanged
        If chkAuto.Checked Then
            showcust()
        End If
    End Sub
    Private Sub btnsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsearch.Click
        showcust()
    End Sub
    ''' <summary>
    ''' Clicks on header cells report index -1 and are ignored. The value comes from the first
    ''' selected row, as in btnselect, not from e.RowIndex.
    ''' </summary>
    Private Sub datag2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datag2.CellDoubleClick
        If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
        Value = Me.datag2.SelectedRows(0).Cells(0).Value
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    ''' <summary>
    ''' The mode must be passed here, because Load and showcust both read ModuleType and no other
    ''' shown code sets it.
    ''' </summary>
    Public Sub New(ByVal _ModuleType As String)
        InitializeComponent()
        ModuleType = _ModuleType
    End Sub
End Class
