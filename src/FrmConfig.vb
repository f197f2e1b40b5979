' Lets a user view and edit the numbering settings for three document types, plus a tax authority
' choice, all stored in the one PJBILLFORMAT row whose ID is ComID. Load reads that row into the
' three-row grid GV_BASE, with length, prefix and next number in columns 1 to 3, and fills
' chVATSUS from TXAUTH on the SITDAT connection. The grid edit events record the old cell value
' when editing starts. They then validate or default the new value and re-pad the next number to
' the row's length with RunningFormat. Save runs four separate update batches that read grid rows
' 0, 1 and 2 by position, so the row order set at load must be kept.
Imports System.IO.File
Imports System
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.Office.Interop
Imports ADODB
Imports BaseClass
Public Class FrmConfig
    ''' <summary>
    ''' Writes the dated error log used by the load and save handlers.
    ''' </summary>
    Private wr As Cls_file = New Cls_file
    ''' <summary>
    ''' Points at FMSCONN.ini in the application's own folder.
    ''' </summary>
    Private F As New FILEIO(My.Application.Info.DirectoryPath + "\FMSCONN.ini")
    ''' <summary>
    ''' Cell value recorded in GV_BASE_CellBeginEdit; GV_BASE_CellValidated puts it back when a new
    ''' entry is rejected. It is a String, so the numeric defaults assigned to it are stored as
    ''' text.
    ''' </summary>
    Private OldValue As String = ""
    ''' <summary>
    ''' Writes the paste-bill prefix, length and next number from grid row 0, taken from columns 2,
    ''' 1 and 3. Because of the if-exists guard, nothing is written and no error is raised when no
    ''' row has this ID; there is no insert. Apostrophes in cell text are doubled so the SQL string
    ''' literals stay intact.
    ''' </summary>
    Public Sub savepaste()
        Dim cnn As ADODB.Connection = New ADODB.Connection
        cnn.Open(PGCON,, )
        Dim strUpdate As String = ""
        strUpdate = " if exists(select * from PJBILLFORMAT where ID ='" & ComID & "') " & Environment.NewLine
        strUpdate &= " begin " & Environment.NewLine
        strUpdate &= " update PJBILLFORMAT set " & Environment.NewLine
        strUpdate &= " PASTE_PREFIX ='" & Trim(GV_BASE.Rows(0).Cells(2).Value).Replace("'", "''") & "', " & Environment.NewLine
        strUpdate &= " PASTE_LEN='" & Trim(GV_BASE.Rows(0).Cells(1).Value).Replace("'", "''") & "', " & Environment.NewLine
        strUpdate &= " PASTE_NEXT='" & Trim(GV_BASE.Rows(0).Cells(3).Value).Replace("'", "''") & "' " & Environment.NewLine

        strUpdate &= " where ID ='" & ComID & "' " & Environment.NewLine
        strUpdate &= " end " & Environment.NewLine
        Try
            cnn.Execute(strUpdate)
        Finally
            cnn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Stores the chVATSUS text under the same exists guard; an empty choice is saved as an empty
    ''' string.
    ''' </summary>
    Public Sub savesus()
        Dim cnn As ADODB.Connection = New ADODB.Connection
        cnn.Open(PGCON,, )
        Dim strUpdate As String = ""
        strUpdate = " if exists(select * from PJBILLFORMAT where ID ='" & ComID & "') " & Environment.NewLine
        strUpdate &= " begin " & Environment.NewLine
        strUpdate &= " update PJBILLFORMAT set " & Environment.NewLine
        strUpdate &= " VATSUS ='" & Trim(Me.chVATSUS.Text).Replace("'", "''") & "' " & Environment.NewLine
        strUpdate &= " where ID ='" & ComID & "' " & Environment.NewLine
        strUpdate &= " end " & Environment.NewLine
        Try
            cnn.Execute(strUpdate)
        Finally
            cnn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as savepaste, but for the receipt numbering in grid row 1.
    ''' </summary>
    Public Sub savereceipt()
        Dim cnn As ADODB.Connection = New ADODB.Connection
        cnn.Open(PGCON,, )
        Dim strUpdate As String = ""
        strUpdate = " if exists(select * from PJBILLFORMAT where ID ='" & ComID & "') " & Environment.NewLine
        strUpdate &= " begin " & Environment.NewLine
        strUpdate &= " update PJBILLFORMAT set " & Environment.NewLine
        strUpdate &= " RECEIPTID1_PREFIX ='" & Trim(GV_BASE.Rows(1).Cells(2).Value).Replace("'", "''") & "', " & Environment.NewLine
        strUpdate &= " RECEIPTID1_LEN='" & Trim(GV_BASE.Rows(1).Cells(1).Value).Replace("'", "''") & "', " & Environment.NewLine
        strUpdate &= " RECEIPTID1_NEXT='" & Trim(GV_BASE.Rows(1).Cells(3).Value).Replace("'", "''") & "' " & Environment.NewLine

        strUpdate &= " where ID ='" & ComID & "' " & Environment.NewLine
        strUpdate &= " end " & Environment.NewLine
        Try
            cnn.Execute(strUpdate)
        Finally
            cnn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern again, for the tax-receipt numbering in grid row 2.
    ''' </summary>
    Public Sub savereceiptVAT()
        Dim cnn As ADODB.Connection = New ADODB.Connection
        cnn.Open(PGCON,, )
        Dim strUpdate As String = ""
        strUpdate = " if exists(select * from PJBILLFORMAT where ID ='" & ComID & "') " & Environment.NewLine
        strUpdate &= " begin " & Environment.NewLine
        strUpdate &= " update PJBILLFORMAT set " & Environment.NewLine
        strUpdate &= " RECEIPTID2_PREFIX ='" & Trim(GV_BASE.Rows(2).Cells(2).Value).Replace("'", "''") & "', " & Environment.NewLine
        strUpdate &= " RECEIPTID2_LEN='" & Trim(GV_BASE.Rows(2).Cells(1).Value).Replace("'", "''") & "', " & Environment.NewLine
        strUpdate &= " RECEIPTID2_NEXT='" & Trim(GV_BASE.Rows(2).Cells(3).Value).Replace("'", "''") & "' " & Environment.NewLine

        strUpdate &= " where ID ='" & ComID & "' " & Environment.NewLine
        strUpdate &= " end " & Environment.NewLine
        Try
            cnn.Execute(strUpdate)
        Finally
            cnn.Close()
        End Try
    End Sub
    Private Sub FrmConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim cnnexecute As New ADODB.Connection

            cnnexecute.Open(PGCON,, )

            Dim strsql As String = "select PASTE_PREFIX, PASTE_LEN, PASTE_NEXT, RECEIPTID1_PREFIX, RECEIPTID1_LEN, RECEIPTID1_NEXT, RECEIPTID2_PREFIX, RECEIPTID2_LEN, RECEIPTID2_NEXT,VATSUS from PJBILLFORMAT " & _
                                   "where ID ='" & ComID & "' "
            Dim dt = New BaseClass.BaseODBCIO(strsql, cnnexecute).options.QueryDT
            ' With no PJBILLFORMAT row for ComID, the form opens without filling the grid or the
            ' tax authority list.
            If dt.Rows.Count = 0 Then
                cnnexecute.Close()
                Return
            End If
            ' Fields are read through ToString, so a NULL column comes out as empty text.
            Dim VATSUS As String = dt.Rows(0)("VATSUS").ToString
            Dim PastePrefix As String = dt.Rows(0)("PASTE_PREFIX").ToString
            Dim PasteLen As String = dt.Rows(0)("PASTE_LEN").ToString
            ' Each next number is passed through SetFormat with its stored length before it is
            ' shown.
            Dim PasteNext As String = SetFormat(dt.Rows(0)("PASTE_NEXT").ToString, PasteLen)

            Dim Rc1Prefix As String = dt.Rows(0)("RECEIPTID1_PREFIX").ToString
            Dim Rc1Len As String = dt.Rows(0)("RECEIPTID1_LEN").ToString
            Dim Rc1Next As String = SetFormat(dt.Rows(0)("RECEIPTID1_NEXT").ToString, Rc1Len)
            Dim Rc2Prefix As String = dt.Rows(0)("RECEIPTID2_PREFIX").ToString
            Dim Rc2Len As String = dt.Rows(0)("RECEIPTID2_LEN").ToString
            Dim Rc2Next As String = SetFormat(dt.Rows(0)("RECEIPTID2_NEXT").ToString, Rc2Len)

            ' The order of rows here fixes the indexes 0, 1 and 2 that the save methods read. The
            ' columns are label, length, prefix and next number, matching the cell indexes used in
            ' those methods.
            GV_BASE.Rows.Clear()
            GV_BASE.Rows.Add(New String() {"Paste BIll", PasteLen, PastePrefix, PasteNext})
            GV_BASE.Rows.Add(New String() {"Receive Bill", Rc1Len, Rc1Prefix, Rc1Next})
            GV_BASE.Rows.Add(New String() {"Receive Tax Bill", Rc2Len, Rc2Prefix, Rc2Next})
            cnnexecute.Execute(strsql)
            cnnexecute.Close()

            cnnexecute = New ADODB.Connection
            ' Tax authorities come from a second database, SITDAT, not from PGCON.
            cnnexecute.Open(SITDAT,, )
            strsql = "SELECT AUTHORITY FROM TXAUTH "
            dt = New BaseClass.BaseODBCIO(strsql, cnnexecute).options.QueryDT

            chVATSUS.Items.Clear()
            ' The blank first entry lets the user clear the authority, and a blank stored VATSUS
            ' selects it.
            chVATSUS.Items.Add("")
            For i = 0 To dt.Rows.Count - 1
                chVATSUS.Items.Add(dt.Rows(i)(0).ToString.Trim)
            Next
            If VATSUS.Trim = "" Then
                chVATSUS.Text = ""
            Else
                chVATSUS.Text = VATSUS
            End If
            cnnexecute.Close()
        Catch ex As Exception
            ' Month and day are appended with two digits each.
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", DateTime.Now.ToString() & "from11 " & ex.Source + ":" + ex.Message)
        End Try
    End Sub
    Private Sub close1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Accepts only digit keys and backspace; any other key is marked handled and so dropped.
    ''' </summary>
    Private Sub txtl1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not (IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back) Then e.Handled = True
    End Sub

    Private Sub txtl2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not (IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Each save opens its own connection and commits on its own. If a later save throws, earlier
    ''' ones stay written; the error is logged and shown.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Saves run in the order paste, receipt, tax receipt, then authority. An exception stops
        ' the remaining saves and skips the grid refresh and the success message.
        Try
            savepaste()
            savereceipt()
            savereceiptVAT()
            savesus()
            GV_BASE.EndEdit()
            GV_BASE.ClearPictureEdit(0, True)
            GV_BASE.Refresh()
            MessageBox.Show("Save Sucess!", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", DateTime.Now.ToString() & "from11(Save) " & ex.Source + ":" + ex.Message)
            MessageBox.Show("Save Fail!" & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Column 0 holds the fixed row label, so only clicks on columns 1 to 3 open the editor at
    ''' once.
    ''' </summary>
    Private Sub GV_BASE_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GV_BASE.CellClick
        If e.ColumnIndex > 0 Then
            GV_BASE.BeginEdit(True)
        End If
    End Sub

    ''' <summary>
    ''' Records the value before editing and fills a default into an empty or invalid cell, so
    ''' validation always has a usable value to fall back on.
    ''' </summary>
    Private Sub GV_BASE_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles GV_BASE.CellBeginEdit
        OldValue = GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

        ' A length that can't be converted to a number, including an empty one, is reset to 5.
        If e.ColumnIndex = 1 Then
            Dim intval As Decimal
            Try
                intval = CDec(OldValue)
            Catch ex As Exception
                GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 5
                OldValue = 5
            End Try
        ElseIf e.ColumnIndex = 2 And OldValue.Trim = "" Then
            If e.RowIndex = 0 Then
                GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "PASTE"
            ElseIf e.RowIndex = 1 Then
                GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "RC-"
            ElseIf e.RowIndex = 2 Then
                GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "RCIV-"
            End If
        ElseIf e.ColumnIndex = 3 Then
            Dim intval As Decimal
            Try
                intval = CDec(OldValue)
            Catch ex As Exception
                ' A next number that is not numeric is replaced by zero padded to the row's
                ' length; for example, length 5 gives "00000".
                OldValue = RunningFormat(0, GV_BASE.Rows(e.RowIndex).Cells(1).Value)
                GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = OldValue
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Checks the committed value by column and restores OldValue on bad input. Whenever the length
    ''' or the next number changes, it re-pads the next number.
    ''' </summary>
    Private Sub GV_BASE_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GV_BASE.CellValidated
        Dim CurValue As String = GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        If e.ColumnIndex = 1 Then
            If CurValue Is Nothing Then
                GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 5
            End If
            Dim intval As Decimal
            Try
                intval = CDec(CurValue)
            Catch ex As Exception
                GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = OldValue
            End Try
            ' Re-pads the next number to the new length; for example, next number 42 with length 6
            ' becomes "000042".
            GV_BASE.Rows(e.RowIndex).Cells(3).Value = RunningFormat(GV_BASE.Rows(e.RowIndex).Cells(3).Value, GV_BASE.Rows(e.RowIndex).Cells(1).Value)
        ElseIf e.ColumnIndex = 2 Then
            ' A prefix can't be cleared, so a blank entry brings back the earlier prefix.
            If Trim(CurValue) = "" Then
                GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = OldValue
            End If
        ElseIf e.ColumnIndex = 3 Then
            Dim intval As Decimal
            Try
                intval = CDec(CurValue)
                ' Compares the digit count with the length cell. With length 5, "123456" is
                ' rejected and the old value is restored, while "42" passes and is padded to
                ' "00042" below.
                If CurValue.Length > GV_BASE.Rows(e.RowIndex).Cells(1).Value Then
                    GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = OldValue
                End If
            Catch ex As Exception
                GV_BASE.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = OldValue
            End Try
            GV_BASE.Rows(e.RowIndex).Cells(3).Value = RunningFormat(GV_BASE.Rows(e.RowIndex).Cells(3).Value, GV_BASE.Rows(e.RowIndex).Cells(1).Value)
        End If
    End Sub
    ''' <summary>
    ''' Builds a format string of Running zeros and formats Value with it, so the result has at
    ''' least that many digits; for example, Value 7 with Running "4" gives "0007". Extra digits are
    ''' not cut off, so 12345 with Running "3" stays "12345". Value is an Integer, so a cell string
    ''' passed in is converted on the call and must hold a whole number.
    ''' </summary>
    Public Function RunningFormat(ByVal Value As Integer, ByVal Running As String) As Object
        Dim StrFormat As String = ""
        For i = 1 To CInt(Running)
            StrFormat = StrFormat & "0"
        Next
        Return CDec(Value).ToString(StrFormat)
    End Function

End Class
