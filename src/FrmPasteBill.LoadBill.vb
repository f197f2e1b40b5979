' Loads accounts-receivable billing batches into the paste-bill form's grid Ck1, and lets the user
' pick which batch to work on. There are two entry points. The find button runs a modal customer
' search, fills CbmCus from the DTSet table and calls getdata. CloneCombotxtbillid opens a
' frmCombo popup of existing bills, and picking a bill raises SelectGrid, which resets the form
' and calls getdata1 to rebuild the grid from TEMP_HEAD_AR, TEMP_DETAIL_AR and
' TEMP_DETAIL_AR_PORTION. The handlers share form-level state: billno, custname, TmpPASTE, DTSet
' and the popup reference Frm. Each of them clears Ck1 or the related fields before the grid is
' refilled.
Imports System
Imports System.Data.Odbc
Imports ADODB
Imports BaseClass.Base
Imports BaseClass.Option
Imports System.Globalization
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Partial Public Class FrmPasteBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid for the bill held in billno, in two queries. The first only checks that
    ''' the bill header exists; it returns one row per distinct ADDNAME. Grid rows are written by
    ''' index i starting at zero, so Ck1 must already be empty when this runs. Frm_SelectGrid clears
    ''' it before calling.
    ''' </summary>
    Public Sub getdata1()
        Dim dt As New DataTable
        Dim sql As String
        Dim i As Integer

        sql = " SELECT  TEMP_HEAD_AR.ADDNAME "
        sql += "   FROM TEMP_HEAD_AR LEFT JOIN"
        sql += "        TEMP_DETAIL_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
        ' Doubling single quotes keeps the bill number inside the SQL literal. For example, a bill
        ' number AB'1 becomes 'AB''1'.
        sql += "   WHERE (TEMP_HEAD_AR.ARID = '" & Replace(Trim(billno), "'", "''") & "')"
        sql += "   GROUP BY TEMP_HEAD_AR.ADDNAME"
        sql += "  ORDER BY TEMP_HEAD_AR.ADDNAME"

        dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT()
        If dt.Rows.Count = 0 Then
            MessageBox.Show("ไม่พบข้อมูลดังกล่าว", "เตือน", MessageBoxButtons.OK)
            Exit Sub
        Else
            ' The second query returns one grid row per joined detail/portion row, ordered by
            ' invoice date and then invoice id.
            sql = " SELECT  TEMP_HEAD_AR.ARID, TEMP_HEAD_AR.DATEOPEN, TEMP_DETAIL_AR.CUSTID, TEMP_DETAIL_AR.CUSNAME, TEMP_DETAIL_AR.INVID, "
            sql += "   TEMP_DETAIL_AR.DATEINV, TEMP_DETAIL_AR.DUEDATE, TEMP_DETAIL_AR.VAT, TEMP_DETAIL_AR.AMOUNTVAT, TEMP_DETAIL_AR.AMOUNT, "
            ' AMOUNTDUE is chosen per row. If a portion row matches, it is the portion AMOUNT plus
            ' the detail AMOUNT, so 300 and 200 give 500. If there is no portion row and PORTION
            ' is 1, it is just the detail AMOUNT. Otherwise it is the stored AMOUNTDUE.
            sql += "   (CASE WHEN PR.INVID is NOT NULL then isnull(pr.AMOUNT,0)+ isnull(TEMP_DETAIL_AR.AMOUNT,0) when TEMP_DETAIL_AR.PORTION =1 and pr.INVID is null then isnull(TEMP_DETAIL_AR.AMOUNT,0)+isnull(pr.AMOUNT,0) else TEMP_DETAIL_AR.AMOUNTDUE END)AMOUNTDUE,TEMP_DETAIL_AR.DESC1,TEMP_DETAIL_AR.POID,TEMP_HEAD_AR.GROUPNAME,TEMP_HEAD_AR.Comment,TEMP_HEAD_AR.DATECHQ   "
            sql += ",TEMP_HEAD_AR.Comment2,TEMP_HEAD_AR.Comment3,TEMP_HEAD_AR.Comment4,TEMP_HEAD_AR.Comment5 "
            sql += "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
            sql += "        TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
            sql += "        LEFT OUTER JOIN TEMP_DETAIL_AR_PORTION AS PR ON PR.INVID = TEMP_DETAIL_AR.INVID AND PR.CUSTID = TEMP_DETAIL_AR.CUSTID "
            sql += "   WHERE (TEMP_HEAD_AR.ARID = '" & Replace(Trim(billno), "'", "''") & "')"
            sql += "ORDER BY TEMP_DETAIL_AR.DATEINV,TEMP_DETAIL_AR.INVID"
            dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT()
            Dim gv As BaseClass.BaseGridview = Ck1
            i = 0
            If dt.Rows.Count = 0 Then
                Exit Sub
            Else
                ' DATEOPEN is stored as eight-digit year-month-day text. ParseExact is given that
                ' exact pattern, together with ci, which carries the same short date pattern.
                Dim dbf As DateTimeFormatInfo = New DateTimeFormatInfo
                dbf.ShortDatePattern = "yyyyMMdd"

                ci.DateTimeFormat = dbf

                Try
                    ' If the text does not parse, the empty Catch leaves dte1 showing whatever
                    ' date it had before.
                    dte1.Value = DateTime.ParseExact(dt.Rows(0).Item("DATEOPEN").ToString.Trim, "yyyyMMdd", ci)
                Catch ex As Exception
                End Try
                ' Null values become an empty string in the text and date cells and 0 in the
                ' numeric cells. GROUPNAME is also set to 0 when it is null.
                For i = 0 To dt.Rows.Count - 1
                    gv.Rows.Add()
                    If Not IsDBNull(dt.Rows(i).Item("CUSTID")) Then
                        gv.Rows(i).Cells(0).Value = Trim(dt.Rows(i).Item("CUSTID").ToString.Trim)
                    Else
                        gv.Rows(i).Cells(0).Value = ""
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("INVID")) Then
                        gv.Rows(i).Cells(1).Value = dt.Rows(i).Item("INVID").ToString()
                    Else
                        gv.Rows(i).Cells(1).Value = ""
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("POID")) Then
                        gv.Rows(i).Cells(2).Value = Trim(dt.Rows(i).Item("POID").ToString.Trim)
                    Else
                        gv.Rows(i).Cells(2).Value = ""
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("DATEINV")) Then
                        gv.Rows(i).Cells(3).Value = c.FormatDate(dt.Rows(i).Item("DATEINV"))
                    Else
                        gv.Rows(i).Cells(3).Value = ""
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("DUEDATE")) Then
                        gv.Rows(i).Cells(4).Value = c.FormatDate(dt.Rows(i).Item("DUEDATE"))
                    Else
                        gv.Rows(i).Cells(4).Value = ""
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("AMOUNTDUE")) Then
                        ' Amounts are shown with thousands separators and two decimals, so 1234.5
                        ' displays as 1,234.50.
                        gv.Rows(i).Cells(5).Value = Format(dt.Rows(i).Item("AMOUNTDUE"), "#,##0.00")
                        gv.Rows(i).Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        gv.Rows(i).Cells(5).Value = 0
                    End If
                    'ApplyAmount
                    If Not IsDBNull(dt.Rows(i).Item("AMOUNT")) Then
                        gv.Rows(i).Cells("applyAmount").Value = Format(dt.Rows(i).Item("AMOUNT"), "#,##0.00")
                        gv.Rows(i).Cells("applyAmount").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    Else
                        gv.Rows(i).Cells("applyAmount").Value = 0
                    End If
                    ' Every row loaded from a saved bill gets Yes and True in cells 6 and 7, and
                    ' the same fixed background colour.
                    gv.Rows(i).Cells(6).Value = "Yes"
                    gv.Rows(i).Cells(7).Value = "True"
                    gv.Rows(i).DefaultCellStyle.BackColor = (Color.FromArgb(255, 255, 255, 130))
                    If Not IsDBNull(dt.Rows(i).Item("AMOUNTVAT")) Then
                        ' VAT and AMOUNTVAT are copied as trimmed text, not reformatted like the
                        ' amount columns.
                        gv.Rows(i).Cells(10).Value = dt.Rows(i).Item("AMOUNTVAT").ToString().Trim
                    Else
                        gv.Rows(i).Cells(10).Value = 0
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("VAT")) Then
                        gv.Rows(i).Cells(9).Value = dt.Rows(i).Item("VAT").ToString().Trim
                    Else
                        gv.Rows(i).Cells(9).Value = 0
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("GROUPNAME")) Then
                        gv.Rows(i).Cells(13).Value = dt.Rows(i).Item("GROUPNAME").ToString().Trim
                    Else
                        gv.Rows(i).Cells(13).Value = 0
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("CUSNAME")) Then
                        gv.Rows(i).Cells(14).Value = dt.Rows(i).Item("CUSNAME").ToString().Trim
                    Else
                        gv.Rows(i).Cells(14).Value = ""
                    End If

                    'ChqINDate
                    If Not IsDBNull(dt.Rows(i).Item("DATECHQ")) Then
                        gv.Rows(i).Cells("ChqIn").Value = c.FormatDate(dt.Rows(i).Item("DATECHQ"))
                    Else
                        gv.Rows(i).Cells("ChqIn").Value = ""
                    End If
                    'Comment
                    If Not IsDBNull(dt.Rows(i).Item("Comment")) Then
                        gv.Rows(i).Cells("Comment1").Value = dt.Rows(i).Item("Comment").ToString().Trim
                    Else
                        gv.Rows(i).Cells("Comment1").Value = ""
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("Comment2")) Then
                        gv.Rows(i).Cells("Comment2").Value = dt.Rows(i).Item("Comment2").ToString().Trim
                    Else
                        gv.Rows(i).Cells("Comment2").Value = ""
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("Comment3")) Then
                        gv.Rows(i).Cells("Comment3").Value = dt.Rows(i).Item("Comment3").ToString().Trim
                    Else
                        gv.Rows(i).Cells("Comment3").Value = ""
                    End If

                    If Not IsDBNull(dt.Rows(i).Item("Comment4")) Then
                        gv.Rows(i).Cells("Comment4").Value = dt.Rows(i).Item("Comment4").ToString().Trim
                    Else
                        gv.Rows(i).Cells("Comment4").Value = ""
                    End If
                    If Not IsDBNull(dt.Rows(i).Item("Comment5")) Then
                        gv.Rows(i).Cells("Comment5").Value = dt.Rows(i).Item("Comment5").ToString().Trim
                    Else
                        gv.Rows(i).Cells("Comment5").Value = ""
                    End If
                Next
                ' Only the local alias is released; Ck1 keeps all the rows just added.
                gv = Nothing
            End If
            ' Columns are resized after every row is filled, so the widths fit the longest value.
            Ck1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        End If

    End Sub
    ''' <summary>
    ''' Opens the customer search modally and loads the chosen customers as a new bill. The previous
    ''' custname is saved first, so a search that returns nothing can put it back.
    ''' </summary>
    Private Sub btnfind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnfind.Click

        Try
            Dim stCust As String = custname
            custname = ""
            DTSet = Nothing
            Chk = False

            ' Chk mirrors the ChkG checkbox before the search dialog opens.
            If ChkG.Checked = True Then
                Chk = True
            End If
            Dim frm As New FrmCusSearch
            frm.ShowDialog()
            ' DTSet is read only after ShowDialog returns, so it must be set during the dialog. If
            ' it is still Nothing, the exception goes to the Catch below and custname stays empty.
            If DTSet.Rows.Count > 0 Then
                Ck1.Rows.Clear()
                chk2.Checked = False
                CbmCus.Items.Clear()
                CbmCus.Text = ""
                txCustName.Text = ""
                ' These lines put the form into the new-bill state before customers are loaded.
                txtbillid.Text = "*** NEW ***"
                TmpPASTE = ""
                dte1.Value = Now
                For i As Integer = 0 To DTSet.Rows.Count - 1
                    CbmCus.Items.Add(DTSet.Rows(i).Item(0).ToString.Trim)
                Next
                ' Index 0 always exists here, because this branch runs only when DTSet has at
                ' least one row.
                CbmCus.SelectedIndex = 0
                Call getdata()
                ' BillStatus is set after getdata and before CheckStatusBill reads the form state.
                BillStatus = "0"
                Call CheckStatusBill()
            Else
                custname = stCust
                Exit Sub
            End If
        Catch ex As Exception
            ' The log file name is the year followed by the month and day, two digits each, so
            ' month 3, day 5 ends in 0305.txt.
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "BtnFind " & ex.Source & ":" & ex.Message)
        End Try
    End Sub

    Private Sub btnclose1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose1.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Appends one entry to CbmCus with no check for duplicates.
    ''' </summary>
    Public Sub GetID(ByVal Str As String)
        CbmCus.Items.Add(Str)

    End Sub
    Private Sub FrmPasteBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each connection is opened only when it is not already open, so loading the form again
        ' does not reopen a live connection.
        If CC.State <> ADODB.ObjectStateEnum.adStateOpen Then CC.Open(SITDAT, , , -1)
        If C0.State <> ADODB.ObjectStateEnum.adStateOpen Then C0.Open(PGCON, , , -1)
        If CN.State <> ADODB.ObjectStateEnum.adStateOpen Then CN.Open(SITDAT)
        Dim Head1, Head2, Head3, Head4, Head5 As String
        Dim Dt As DataTable

        Dim sql = "Select * from CONFIG_COMMENT"
        ' The comment header texts come from the first CONFIG_COMMENT row only.
        Dt = New BaseClass.BaseODBCIO(sql, CC).options.QueryDT()
        ' With no CONFIG_COMMENT row the comment headers keep their designer text; the export
        ' widening and CheckStatusBill still run.
        If Dt.Rows.Count > 0 Then
            Head1 = Dt.Rows(0).Item("COM1").ToString
            Head2 = Dt.Rows(0).Item("COM2").ToString
            Head3 = Dt.Rows(0).Item("COM3").ToString
            Head4 = Dt.Rows(0).Item("COM4").ToString
            Head5 = Dt.Rows(0).Item("COM5").ToString
            With Ck1
                ' Setting DisplayIndex moves a column and shifts the others, so later assignments
                ' push earlier ones along. ChqIn and then Column8 are both placed at 7 after
                ' Comment1, which pushes the columns already placed there one place right each
                ' time. Reordering these lines changes the final layout.
                .Columns("Comment1").DisplayIndex = 7
                .Columns("Comment1").HeaderText = Head1.Trim
                .Columns("Comment2").DisplayIndex = 8
                .Columns("Comment2").HeaderText = Head2.Trim
                .Columns("Comment3").DisplayIndex = 9
                .Columns("Comment3").HeaderText = Head3.Trim
                .Columns("Comment4").DisplayIndex = 10
                .Columns("Comment4").HeaderText = Head4.Trim
                .Columns("Comment5").DisplayIndex = 11
                .Columns("Comment5").HeaderText = Head5.Trim
                .Columns("ChqIn").DisplayIndex = 7
                .Columns("Column8").DisplayIndex = 7
                .Columns("ApplyAmount").DisplayIndex = 5

            End With
        End If

        Dim api As Cls_api = New Cls_api(Application.StartupPath + "\\" + "FMSCONN.ini")
        ' In export mode the panel and print button grow by 50 pixels to fit the longer caption,
        ' and only the close button moves right by the same 50.
        If ISEXPORT Then
            Panel5.Width = Panel5.Width + 50
            btnsave1.Location = New Point(btnsave1.Location.X, btnsave1.Location.Y)
            btndel.Location = New Point(btndel.Location.X, btndel.Location.Y)
            btnprint.Location = New Point(btnprint.Location.X, btnprint.Location.Y)
            btnclose1.Location = New Point(btnclose1.Location.X + 50, btnclose1.Location.Y)
            btnprint.Width = btnprint.Width + 50
            ' A doubled ampersand shows a literal & in the button caption instead of marking an
            ' access key.
            btnprint.Text = btnprint.Text + " && Export"
        End If
        Call CheckStatusBill()
    End Sub

    ''' <summary>
    ''' Builds a new popup each time it is called and positions it over txtbillid. Show is
    ''' non-modal, so this method returns at once, and the user's choice arrives later through
    ''' Frm_SelectGrid.
    ''' </summary>
    Public Sub CloneCombotxtbillid()

        Dim sql As String = ""

        Frm = New frmCombo

        ' Grouping yields one line per bill, customer and group combination, so a bill with two
        ' customers appears twice.
        sql = "  SELECT  TEMP_HEAD_AR.ARID, TEMP_DETAIL_AR.CUSNAME, TEMP_DETAIL_AR.CUSTID, TEMP_HEAD_AR.GROUPNAME "
        sql += "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
        sql += "   TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
        sql += " GROUP BY TEMP_HEAD_AR.ARID, TEMP_DETAIL_AR.CUSNAME, TEMP_DETAIL_AR.CUSTID, TEMP_HEAD_AR.GROUPNAME"
        sql += " ORDER BY TEMP_HEAD_AR.ARID"
        Dim DT = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT()
        Frm.gridView.DataSource = DT

        Frm.Value = txtbillid.Text
        Frm.Txtbox.Text = txtbillid.Text
        Frm.FocusValue()
        Frm.Txtbox.Size = txtbillid.Size
        ' txtbillid's location is relative to the form, so it is converted to screen coordinates
        ' for the separate popup window.
        Frm.Location = Me.PointToScreen(txtbillid.Location)
        Frm.Size = New Drawing.Size(txtbillid.Width + 100, 200)

        Frm.Txtbox.Focus()
        Frm.Show()

    End Sub

    ''' <summary>
    ''' The popup closes as soon as it loses focus, and the reference is cleared so the next
    ''' CloneCombotxtbillid call creates a fresh one.
    ''' </summary>
    Private Sub Frm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Frm.Deactivate
        Frm.Close()
        Frm = Nothing
    End Sub

    ''' <summary>
    ''' Clears all bill and customer state before reading the selection, so a blank choice leaves
    ''' the form as a new bill.
    ''' </summary>
    Private Sub Frm_SelectGrid(ByVal Value As String, ByVal Value2 As String) Handles Frm.SelectGrid
        Try
            Dim dt As DataTable
            Dim sql As String
            Dim i As Integer
            Ck1.Rows.Clear()
            billno = ""
            custid = ""
            custname = ""
            txtbillid.Text = ""
            TmpPASTE = ""
            chk2.Checked = False
            CbmCus.Items.Clear()
            CbmCus.Text = ""
            txCustName.Text = ""
            billno = Value.Trim
            ' The popup is closed here because a selection ends its use; the Deactivate handler
            ' does the same when focus leaves without a choice.
            Frm.Close()
            Frm = Nothing
            If billno = "" Then
                txtbillid.Text = "*** NEW ***"
                dte1.Value = Now
                TmpPASTE = ""
                Exit Sub
            End If
            ' TmpPASTE mirrors the loaded bill number, and is emptied whenever the form is reset
            ' to a new bill.
            txtbillid.Text = billno
            TmpPASTE = billno
            sql = "  SELECT   TEMP_DETAIL_AR.CUSTID "
            sql += "   FROM TEMP_DETAIL_AR LEFT OUTER JOIN"
            sql += "   TEMP_HEAD_AR ON TEMP_DETAIL_AR.ARID = TEMP_HEAD_AR.ARID"
            sql += " WHERE TEMP_HEAD_AR.ARID = '" & Replace(Trim(billno), "'", "''") & "'"
            sql += " GROUP BY  TEMP_DETAIL_AR.CUSTID"
            sql += " ORDER BY TEMP_DETAIL_AR.CUSTID"

            dt = New BaseClass.BaseODBCIO(sql, CN).options.QueryDT()
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    CbmCus.Items.Add(dt.Rows(i).Item("CUSTID"))
                Next
            End If
            ' With no customer ids for the bill, setting index 0 throws. The Catch then logs the
            ' error and getdata1 does not run.
            CbmCus.SelectedIndex = 0

            Call getdata1()

        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "btnf_Click " & ex.Source & ":" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Empties the grid first, so with no customers in CbmCus the grid is left blank instead of
    ''' keeping old rows.
    ''' </summary>
    Private Sub btngo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btngo.Click
        Try
            Ck1.Rows.Clear()
            If CbmCus.Items.Count > 0 Then
                Call getdata()
            End If
        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "BtnGo " & ex.Source & ":" & ex.Message)
        End Try


    End Sub

End Class
