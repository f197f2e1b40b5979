' Lets the user search customer records in ARCUS by ID, name or territory code, with starts-with
' or contains matching, and hands the chosen customers back to the form that opened it. Load fills
' the two condition lists, opens one ADODB connection on SITDAT and runs a first search. showcust
' rebuilds the grid from a LIKE query whenever the search button is pressed, or on each text
' change when auto search is ticked. When Chk is on, a tick column is shown and several rows may
' be picked, but all must share one territory; otherwise the selected row is taken. The select
' button, a cell double-click and a double-click off the cells all run the same selection code,
' which fills DTSet with ID and name pairs and sets custname.
Imports ADODB
Imports BaseClass.BaseGridview
Imports System.Windows.Forms.ToolTip
Imports BaseClass

Public Class FrmCusSearch
    Private c As New Cls_conn
    ''' <summary>
    ''' Used only to append error lines to the daily log file in showcust.
    ''' </summary>
    Private wr As New Cls_file
    ''' <summary>
    ''' Opened once on load, passed to every query in showcust and closed when the form closes, so
    ''' searches must not run before load or after close.
    ''' </summary>
    Dim CN As New ADODB.Connection
    Private Sub FrmCusSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DTSet starts empty, so a caller that reads it after the form is closed without a choice
        ' gets no rows.
        DTSet = New DataTable
        CboCondField.Items.Clear()
        CboCondField.Items.Add("Customer ID")
        CboCondField.Items.Add("Customer Name")
        CboCondField.Items.Add("CodeTerr")
        ' Setting Text to an item's exact text selects that item, so showcust first runs with
        ' index 0 in both lists: customer ID, starts with.
        CboCondField.Text = "Customer ID"
        CboCondi.Items.Clear()
        CboCondi.Items.Add("Starts With")
        CboCondi.Items.Add("Contains With")
        CboCondi.Text = "Starts With"
        ' Column 3 is the tick column; it is hidden when only one customer may be chosen.
        If Chk = False Then
            datag2.Columns(3).Visible = False
        End If

        ' The connection must be open before showcust, because the query runs on CN.
        CN.Open(SITDAT)


        showcust()
        TxtSearch.Focus()
    End Sub
    Sub showcust()
        Try
            Dim dt As New DataTable
            Dim dw As String
            Dim sqls As String
            Dim strsearch As String
            Dim i As Integer
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            dw = ""
            ' Doubling quotes keeps a typed apostrophe inside the SQL literal: O'Neil becomes
            ' O''Neil.
            strsearch = TxtSearch.Text.Replace("'", "''")
            ' Clearing first makes each search replace the grid rather than append, and lets the
            ' loop below address the new rows by index from 0.
            datag2.Rows.Clear()

            ' Field indexes 0, 1 and 2 follow the order the items were added on load: IDCUST,
            ' NAMECUST, CODETERR. Condition 0 appends % only at the end, for a prefix match, and 1
            ' puts % on both sides. For example, AB with Starts With on customer ID gives IDCUST
            ' Like 'AB%'.
            Select Case CboCondField.SelectedIndex
                Case 0

                    Select Case CboCondi.SelectedIndex
                        Case 0
                            dw = dw & " IDCUST  Like '" + strsearch + "%'"
                        Case 1
                            dw = dw & " IDCUST  Like '%" + strsearch + "%'"
                    End Select
                Case 1
                    Select Case CboCondi.SelectedIndex
                        Case 0
                            dw = dw & " NAMECUST  Like '" + strsearch + "%'"
                        Case 1
                            dw = dw & " NAMECUST  Like '%" + strsearch + "%'"
                    End Select
                Case 2
                    Select Case CboCondi.SelectedIndex
                        Case 0
                            dw = dw & " CODETERR  Like '" + strsearch + "%'"
                        Case 1
                            dw = dw & " CODETERR  Like '%" + strsearch + "%'"
                    End Select

            End Select
            ' With an empty search box and Starts With the clause is Like '%', which matches every
            ' customer with a non-null value, so the first search on load lists them all.
            sqls = "SELECT IDCUST, NAMECUST,CODETERR FROM ARCUS where " & dw
            dt = New BaseODBCIO(sqls, CN).options.QueryDT
            If dt.Rows.Count > 0 Then
                With datag2
                    ' The grid was emptied above, so after each Rows.Add the new row is at index
                    ' i. Trim removes the spaces around the stored values before they are shown.
                    For i = 0 To dt.Rows.Count - 1
                        .Rows.Add()
                        .Rows(i).Cells(0).Value = Trim(dt.Rows(i)("IDCUST"))
                        .Rows(i).Cells(1).Value = Trim(dt.Rows(i)("NAMECUST"))
                        .Rows(i).Cells(2).Value = Trim(dt.Rows(i)("CODETERR"))
                    Next
                End With
            Else
                ' With no matches the grid is left empty, and the selection handlers then exit at
                ' once.
                datag2.DataSource = Nothing
                datag2.Rows.Clear()
            End If
        Catch ex As Exception
            ' Errors are written to a daily log in the startup folder and shown to the user, and
            ' the grid keeps any rows added before the failure.
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString() & "FROM4 " & ex.Source & ":" & ex.Message)
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The cursor is reset after the Try block so the wait cursor also ends when the query
        ' fails.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    Private Sub FrmCusSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The connection opened on load is closed with the form.
        If CN.State = ADODB.ObjectStateEnum.adStateOpen Then CN.Close()
    End Sub
    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' With Chk on, only ticked rows are taken, in grid order. The first one sets the territory,
    ''' and any later ticked row with a different territory sets chks to False and stops the loop.
    ''' For example, ticked rows in territories A, A and B copy the first two, then fail on the
    ''' third. With Chk off, the first selected row is copied.
    ''' </summary>
    Private Sub btnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselect.Click
        Dim chks As Boolean = False
        Dim i, j As Integer
        Dim strcodeterr As String = ""

        ' Exit when the grid is empty, since there is nothing to read.
        If (datag2.Rows.Count = 0) Then
            Exit Sub
        End If
     
            DTSet = New DataTable
            j = 0
            With datag2
                ' The columns get no names, so values are stored and read by position: 0 is the
                ' customer ID and 1 is the name.
                DTSet.Columns.Add()
                If Chk = True Then
                    DTSet.Columns.Add()
                    For i = 0 To .Rows.Count - 1
                        ' The tick cell is compared with the string True, the same text that chk2
                        ' writes into it.
                        If .Rows(i).Cells(3).Value = "True" Then
                            If j = 0 Then
                                strcodeterr = .Rows(i).Cells(2).Value
                            Else
                                If strcodeterr <> .Rows(i).Cells(2).Value Then
                                    chks = False
                                    Exit For
                                End If
                            End If
                            chks = True
                            DTSet.Rows.Add()
                            DTSet.Rows(j)(0) = .Rows(i).Cells(0).Value
                            DTSet.Rows(j)(1) = .Rows(i).Cells(1).Value
                            j = j + 1
                        End If
                    Next
                Else
                    ' Single-select mode always succeeds, and it relies on the grid having a
                    ' selected row.
                    chks = True
                    DTSet.Columns.Add()
                    DTSet.Rows.Add()
                    DTSet.Rows(j)(0) = .SelectedRows(0).Cells(0).Value
                    DTSet.Rows(j)(1) = .SelectedRows(0).Cells(1).Value
                End If

            End With

            ' chks is True only if at least one ticked row was read and no later one differed in
            ' territory, or when single-select mode is used.
            If chks = True Then
                With datag2
                    ' custname takes the territory of the checked rows, or with Chk off of the
                    ' selected row, and DialogResult Yes tells the caller to read DTSet.
                    custname = If(Chk = True, strcodeterr, .SelectedRows(0).Cells(2).Value)
                    DialogResult = DialogResult.Yes
                    Me.Close()
                End With

            Else
                ' A non-empty territory means a ticked row was found, so the failure came from
                ' mixed territories; an empty one means nothing was ticked. A different warning is
                ' shown for each case.
                If strcodeterr <> "" Then
                    MessageBox.Show("คุณเลือกรายการที่อยู่คนละกลุ่มค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("คุณยังไม่ได้เลือกรหัสลูกค้าทีค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        
    End Sub
    ''' <summary>
    ''' With auto search ticked, the query runs again on every keystroke.
    ''' </summary>
    Private Sub TxtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch.TextChanged
        If chkAuto.Checked = True Then
            showcust()
        End If
    End Sub
    Private Sub btnsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsearch.Click

        showcust()
    End Sub
    Private Sub datag2_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datag2.CellContentDoubleClick

    End Sub
    ''' <summary>
    ''' This runs the same selection code as the select button, so a double-click on a cell confirms
    ''' the choice directly.
    ''' </summary>
    Private Sub datag2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datag2.CellDoubleClick
        Dim chks As Boolean = False
        Dim i, j As Integer
        Dim strcodeterr As String = ""

        If (datag2.Rows.Count = 0) Then
            Exit Sub
        End If

        DTSet = New DataTable
        j = 0
        With datag2
            DTSet.Columns.Add()
            If Chk = True Then
                DTSet.Columns.Add()
                For i = 0 To .Rows.Count - 1
                    If .Rows(i).Cells(3).Value = "True" Then
                        If j = 0 Then
                            strcodeterr = .Rows(i).Cells(2).Value
                        Else
                            If strcodeterr <> .Rows(i).Cells(2).Value Then
                                chks = False
                                Exit For
                            End If
                        End If
                        chks = True
                        DTSet.Rows.Add()
                        DTSet.Rows(j)(0) = .Rows(i).Cells(0).Value
                        DTSet.Rows(j)(1) = .Rows(i).Cells(1).Value
                        j = j + 1
                    End If
                Next
            Else
                chks = True
                DTSet.Columns.Add()
                DTSet.Rows.Add()
                DTSet.Rows(j)(0) = .SelectedRows(0).Cells(0).Value
                DTSet.Rows(j)(1) = .SelectedRows(0).Cells(1).Value
            End If

        End With

        If chks = True Then
            With datag2
                custname = If(Chk = True, strcodeterr, .SelectedRows(0).Cells(2).Value)
                DialogResult = DialogResult.Yes
                Me.Close()
            End With

        Else
            If strcodeterr <> "" Then
                MessageBox.Show("คุณเลือกรายการที่อยู่คนละกลุ่มค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("คุณยังไม่ได้เลือกรหัสลูกค้าทีค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recolours a row when an edit of its tick cell ends: light yellow when the cell holds True,
    ''' white otherwise, matching the colours chk2 uses.
    ''' </summary>
    Private Sub datag2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datag2.CellEndEdit
        With datag2
            If .Rows.Count < 1 Then Exit Sub
            If e.ColumnIndex = 3 Then '   ให้ตรงกับ  column  ที่เป็นตัวที่สั่งให้สีเปลี่ยน
                If .Rows(e.RowIndex).Cells(3).Value = "True" Then '  ตรงนี้ก็เปลี่ยนได้ตามแต่ว่าข้อความของ checkbox  เมื่อติ๊กถูกจะเป็นอะไร
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightYellow '   ส่วนนี้ก็ใส่สีเอา
                Else
                    .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Ticks or unticks every row at once and colours it, writing the same True and False strings
    ''' that the selection code and CellEndEdit compare.
    ''' </summary>
    Private Sub chk2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2.CheckedChanged
        With datag2
            If .Rows.Count < 1 Then Exit Sub
            If chk2.Checked = True Then
                For i As Integer = 0 To .Rows.Count - 1
                    .Rows(i).Cells(3).Value = "True"
                    .Rows(i).DefaultCellStyle.BackColor = Color.LightYellow
                Next
            Else
                For i As Integer = 0 To .Rows.Count - 1
                    .Rows(i).Cells(3).Value = "False"
                    .Rows(i).DefaultCellStyle.BackColor = Color.White
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Handles double-clicks on the grid outside cells, such as on a row header, with the same
    ''' selection code. With Chk off it takes whatever row is currently selected.
    ''' </summary>
    Private Sub datag2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles datag2.DoubleClick
        Dim chks As Boolean = False
        Dim i, j As Integer
        Dim strcodeterr As String = ""

        If (datag2.Rows.Count = 0) Then
            Exit Sub
        End If
        ' A double-click on a cell is handled by datag2_CellDoubleClick, so it is not run twice.
        If datag2.HitTest(datag2.PointToClient(MousePosition).X, datag2.PointToClient(MousePosition).Y).Type = DataGridViewHitTestType.Cell Then Exit Sub
     
            DTSet = New DataTable
            j = 0
            With datag2
                DTSet.Columns.Add()
                If Chk = True Then
                    DTSet.Columns.Add()
                    For i = 0 To .Rows.Count - 1
                        If .Rows(i).Cells(3).Value = "True" Then
                            If j = 0 Then
                                strcodeterr = .Rows(i).Cells(2).Value
                            Else
                                If strcodeterr <> .Rows(i).Cells(2).Value Then
                                    chks = False
                                    Exit For
                                End If
                            End If
                            chks = True
                            DTSet.Rows.Add()
                            DTSet.Rows(j)(0) = .Rows(i).Cells(0).Value
                            DTSet.Rows(j)(1) = .Rows(i).Cells(1).Value
                            j = j + 1
                        End If
                    Next
                Else
                    chks = True
                    DTSet.Columns.Add()
                    DTSet.Rows.Add()
                    DTSet.Rows(j)(0) = .SelectedRows(0).Cells(0).Value
                    DTSet.Rows(j)(1) = .SelectedRows(0).Cells(1).Value
                End If

            End With

            If chks = True Then
                With datag2
                    custname = If(Chk = True, strcodeterr, .SelectedRows(0).Cells(2).Value)
                    DialogResult = DialogResult.Yes
                    Me.Close()
                End With

            Else
                If strcodeterr <> "" Then
                    MessageBox.Show("คุณเลือกรายการที่อยู่คนละกลุ่มค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("คุณยังไม่ได้เลือกรหัสลูกค้าทีค่ะ", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
      
    End Sub

End Class
