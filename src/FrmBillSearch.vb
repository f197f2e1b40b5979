' Lets the user find a bill by bill ID, customer ID or customer name, and hands the chosen row
' back to the caller. Load fills both condition combos, opens the ADODB connection kept for the
' form's life, and runs a first search. The search button, or typing while auto-search is checked,
' reruns ShowCust1, which builds one SQL statement from the combos, the text box and the public
' Where and ARRECEIPT settings, then fills datag3 row by row. Double-click or Select copies the
' chosen row into shared variables and sets DialogResult to Yes. Callers must set ARRECEIPT and
' Where before the form loads, because Load already runs a query.
Imports ADODB
Public Class FrmBillSearch
    Dim c As New Cls_conn
    Dim wr As New Cls_file
    ''' <summary>
    ''' When True, the query keeps only posted bills and the posted column is hidden.
    ''' </summary>
    Public ARRECEIPT As Boolean = False
    Dim CN As New ADODB.Connection
    ''' <summary>
    ''' Appended verbatim right after the field condition, so it must begin with its own connector
    ''' such as " and ..." for the WHERE clause to stay valid.
    ''' </summary>
    Public Where As String = ""

    Private Sub btnclose1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose1.Click
        Me.Close()
    End Sub

    Private Sub FrmBillSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CboCondField1.Items.Clear()
        CboCondField1.Items.Add("Bill ID")
        CboCondField1.Items.Add("Customer ID")
        CboCondField1.Items.Add("Customer Name")
        CboCondField1.SelectedIndex = 0
        CboCondi1.Items.Clear()
        CboCondi1.Items.Add("Starts With")
        CboCondi1.Items.Add("Contains With")
        CboCondi1.SelectedIndex = 0
        ' Opened once here and reused by every search until FormClosed.
        CN.Open(SITDAT, "", "", -1)
        ' The text box is empty at this point, so Starts With on Bill ID yields ARID Like '%',
        ' which lists every bill.
        ShowCust1()

        TxtSearch1.Focus()
        ' Moves the posted-status column to third place on screen while it keeps cell index 4,
        ' which the select handlers read.
        datag3.Columns(4).DisplayIndex = 2
        If ARRECEIPT = True Then
            datag3.Columns(4).Visible = False
        End If
    End Sub

    Public Sub ShowCust1()
        Try
            Dim i As Integer
            Dim cate As String = ""
            datag3.Rows.Clear()
            Cursor.Current = Cursors.WaitCursor
            ' Doubling single quotes keeps text such as O'Neil inside the SQL literal as O''Neil.
            Dim searchText As String = Replace(TxtSearch1.Text, "'", "''")

            ' The two combo indexes pick the field and the pattern; for example, Bill ID, Starts
            ' With and "A1" give TEMP_HEAD_AR.ARID Like 'A1%', and Contains With gives '%A1%'.
            Select Case CboCondField1.SelectedIndex
                Case 0
                    Select Case CboCondi1.SelectedIndex
                        Case 0
                            cate = cate & "TEMP_HEAD_AR.ARID " & " Like '" & searchText & "%'"
                        Case 1
                            cate = cate & "TEMP_HEAD_AR.ARID " & " Like '%" & searchText & "%'"
                    End Select
                Case 1
                    Select Case CboCondi1.SelectedIndex
                        Case 0
                            ' Customer ID is matched against detail rows, so a bill is listed when
                            ' any one of its detail lines matches.
                            cate = cate & " TEMP_DETAIL_AR.CUSTID " & " Like '" & searchText & "%'"
                        Case 1
                            cate = cate & " TEMP_DETAIL_AR.CUSTID " & " Like '%" & searchText & "%'"
                    End Select
                Case 2
                    Select Case CboCondi1.SelectedIndex
                        Case 0
                            cate = cate & " TEMP_HEAD_AR.ADDDETAIL " & " Like '" & searchText & "%'"
                        Case 1
                            cate = cate & " TEMP_HEAD_AR.ADDDETAIL " & " Like '%" & searchText & "%'"
                    End Select
            End Select

            Dim Sql As String = "  SELECT  TEMP_HEAD_AR.ARID, TEMP_HEAD_AR.ADDNAME , TEMP_HEAD_AR.ADDDETAIL, TEMP_HEAD_AR.GROUPNAME, ISNULL(TEMP_HEAD_AR.vpost, 0) AS vpost "
            Sql &= "   FROM TEMP_HEAD_AR INNER JOIN "
            Sql &= "   TEMP_DETAIL_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
            Sql &= " WHERE " & cate
            If Where <> "" Then
                Sql &= Where
            End If
            If ARRECEIPT = True Then
                Sql &= " and TEMP_HEAD_AR.VPOST=1"
            End If
            ' The join returns one row per detail line; grouping on the header columns collapses
            ' these to one row per bill.
            Sql &= " GROUP BY TEMP_HEAD_AR.ARID, TEMP_HEAD_AR.ADDDETAIL, TEMP_HEAD_AR.ADDNAME, TEMP_HEAD_AR.GROUPNAME,TEMP_HEAD_AR.vpost "
            Sql &= " ORDER BY TEMP_HEAD_AR.ARID"

            Dim T As DataTable = New BaseClass.BaseODBCIO(Sql, CN).options.QueryDT
            If T.Rows.Count > 0 Then

                i = 0
                With datag3
                    For i = 0 To T.Rows.Count - 1
                        .Rows.Add()
                        .Rows(i).Cells(0).Value = Trim(CStr(T.Rows(i).Item("ARID")))
                        .Rows(i).Cells(1).Value = Trim(CStr(T.Rows(i).Item("ADDNAME")))
                        .Rows(i).Cells(2).Value = Trim(CStr(T.Rows(i).Item("ADDDETAIL")))
                        .Rows(i).Cells(3).Value = Trim(CStr(T.Rows(i).Item("GROUPNAME")))
                        ' vpost is coalesced to 0 in the query, so 1 shows as Yes and anything
                        ' else as No.
                        .Rows(i).Cells(4).Value = IIf(Trim(CStr(T.Rows(i).Item("VPOST"))) = "1", "Yes", "No")
                    Next
                End With
            Else
                datag3.DataSource = Nothing
                datag3.Rows.Clear()

            End If
        Catch ex As Exception
            ' Errors are appended to a daily file in the startup folder, named log followed by the
            ' year, the two-digit month and the two-digit day.
            wr.writefile(Application.StartupPath & "\\", "log" & DateTime.Today.Year & DateTime.Today.Month.ToString("00") & DateTime.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "FROM7 " & ex.Source & ":" & ex.Message)
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This sits outside the Try, so the cursor resets after a failure too.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub FrmBillSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The connection opened on load is closed with the form.
        If CN.State = ADODB.ObjectStateEnum.adStateOpen Then CN.Close()
    End Sub

    Private Sub btnsearch1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsearch1.Click

        ShowCust1()
    End Sub

    Private Sub TxtSearch1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch1.TextChanged
        ' In auto mode, every keystroke requeries the database.
        If chkAuto1.Checked Then
            ShowCust1()
        End If

    End Sub

    Private Sub datag3_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles datag3.CellDoubleClick

        If datag3.Rows.Count = 0 Then Exit Sub
        With datag3
            ' Stores the bill ID and the second and third grid columns, and maps Yes/No back to
            ' "1"/"0". Setting DialogResult closes the form when it is shown modally, so the
            ' caller can then read these values.
            billno = CStr(.SelectedRows(0).Cells(0).Value)
            custid = CStr(.SelectedRows(0).Cells(1).Value)
            custname = CStr(.SelectedRows(0).Cells(2).Value)
            BillStatus = CStr(IIf(.SelectedRows(0).Cells(4).Value = "Yes", "1", "0"))
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End With
    End Sub

    Private Sub btnselect1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselect1.Click
        If datag3.Rows.Count = 0 Then Exit Sub
        With datag3
            ' Same transfer as the double-click handler.
            billno = CStr(.SelectedRows(0).Cells(0).Value)
            custid = CStr(.SelectedRows(0).Cells(1).Value)
            custname = CStr(.SelectedRows(0).Cells(2).Value)
            BillStatus = CStr(IIf(.SelectedRows(0).Cells(4).Value = "Yes", "1", "0"))
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End With

    End Sub
End Class
