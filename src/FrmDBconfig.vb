Imports BaseClass

''' <summary>
''' The company list in PJBILLFORMAT of the program database (PGCON). Adds a company or edits the
''' selected one: its name, the encrypted SERVER, DBNAME, USERID and PASSWORD of its database, and
''' its export, print, receipt and login settings. A database that cannot be opened is not saved.
''' </summary>
Public Class FrmDBconfig
    ''' <summary>
    ''' Set to "New" by a caller that waits for the result: the form opens on the row whose ID is
    ''' Index, and a successful save closes it with DialogResult.Yes.
    ''' </summary>
    Public CMD As String = ""
    Public Index As Integer = 0

    ' ID of the row being edited; 0 while a new company is being entered.
    Dim EditID As Integer = 0
    Dim Loading As Boolean = False

    Private Sub FrmDBconfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboReceiptType.SelectedIndex = 1
        LoadGrid(Index)
        If GV_COM.CurrentRow Is Nothing Then ClearFields()
    End Sub

    ''' <summary>
    ''' Fills the grid with every company, server and database shown decrypted, and selects the
    ''' row whose ID is SelectID (the first row when none matches).
    ''' </summary>
    Private Sub LoadGrid(ByVal SelectID As Integer)
        Dim cn As New ADODB.Connection
        cn.Open(PGCON)
        Dim dt As DataTable = New BaseODBCIO("select ID, COMNAME, SERVER, DBNAME from PJBILLFORMAT order by ID", cn).options.QueryDT
        cn.Close()
        Loading = True
        GV_COM.Rows.Clear()
        For i As Integer = 0 To dt.Rows.Count - 1
            GV_COM.Rows.Add(New String() {dt.Rows(i)("ID").ToString, dt.Rows(i)("COMNAME").ToString.Trim, _
                Encription.AES_Decrypt(dt.Rows(i)("SERVER").ToString, "ABCDEFG"), Encription.AES_Decrypt(dt.Rows(i)("DBNAME").ToString, "ABCDEFG")})
        Next
        If GV_COM.Rows.Count = 0 Then
            Loading = False
            Exit Sub
        End If
        Dim r As Integer = 0
        For i As Integer = 0 To GV_COM.Rows.Count - 1
            If GV_COM.Rows(i).Cells(0).Value = SelectID.ToString Then r = i
        Next
        GV_COM.CurrentCell = GV_COM.Rows(r).Cells(1)
        Loading = False
        LoadRow(CInt(GV_COM.Rows(r).Cells(0).Value))
    End Sub

    ''' <summary>
    ''' Shows one company's settings for editing. A NULL switch shows as off.
    ''' </summary>
    Private Sub LoadRow(ByVal ID As Integer)
        Dim cn As New ADODB.Connection
        cn.Open(PGCON)
        ' The row is picked from the table here, so the SQL carries no value.
        Dim found() As DataRow = New BaseODBCIO("select * from PJBILLFORMAT", cn).options.QueryDT.Select("ID = " & ID)
        cn.Close()
        If found.Length = 0 Then Exit Sub
        EditID = ID
        With found(0)
            txtComName.Text = .Item("COMNAME").ToString.Trim
            txtServerName.Text = Encription.AES_Decrypt(.Item("SERVER").ToString, "ABCDEFG")
            txtDBName.Text = Encription.AES_Decrypt(.Item("DBNAME").ToString, "ABCDEFG")
            txtUsername.Text = Encription.AES_Decrypt(.Item("USERID").ToString, "ABCDEFG")
            txtPassword.Text = Encription.AES_Decrypt(.Item("PASSWORD").ToString, "ABCDEFG")
            chkExport.Checked = (.Item("ISEXPORT").ToString = "1")
            txtExportPath.Text = .Item("EXPORTPATCH").ToString.Trim
            chkPrintType.Checked = (.Item("PRINTTYPE").ToString = "1")
            chkReceiptCustomer.Checked = (.Item("RECEIPTCUSTOMER").ToString = "1")
            cboReceiptType.SelectedIndex = IIf(.Item("RECEIPTBILLTYPE").ToString = "0", 0, 1)
            chkPrintMany.Checked = (.Item("PRINTMANY").ToString = "1")
            chkLogin.Checked = (.Item("LOGIN").ToString = "1")
        End With
    End Sub

    Private Sub ClearFields()
        EditID = 0
        For Each t As TextBox In New TextBox() {txtComName, txtServerName, txtDBName, txtUsername, txtPassword, txtExportPath}
            t.Text = ""
            t.BackColor = Color.White
        Next
        For Each c As CheckBox In New CheckBox() {chkExport, chkPrintType, chkReceiptCustomer, chkPrintMany, chkLogin}
            c.Checked = False
        Next
        cboReceiptType.SelectedIndex = 1
        txtComName.Focus()
    End Sub

    Private Sub GV_COM_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GV_COM.SelectionChanged
        If Loading Or GV_COM.CurrentRow Is Nothing Then Exit Sub
        LoadRow(CInt(GV_COM.CurrentRow.Cells(0).Value))
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        GV_COM.ClearSelection()
        ClearFields()
    End Sub

    ''' <summary>
    ''' Opens the company database with the values in the boxes and closes it again. The boxes turn
    ''' red when it cannot be opened.
    ''' </summary>
    Private Function TestConnection() As Boolean
        Dim strConn As String = "Provider=SQLOLEDB.1;Password=" & txtPassword.Text.Trim & ";Persist Security Info=True;User ID= " & txtUsername.Text.Trim & _
            ";Initial Catalog=" & txtDBName.Text.Trim & ";Data Source=" & txtServerName.Text.Trim & ";Connection Timeout=5;"
        Dim ok As Boolean = True
        Try
            Dim cn As New ADODB.Connection
            cn.Open(strConn)
            cn.Close()
        Catch ex As Exception
            ok = False
        End Try
        For Each t As TextBox In New TextBox() {txtServerName, txtDBName, txtUsername, txtPassword}
            t.BackColor = IIf(ok, Color.White, Color.Red)
        Next
        Return ok
    End Function

    Private Sub BtnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTest.Click
        If TestConnection() Then
            SetFocusControls(Me.BtnTest, ToolTipIcon.Info, "Connection Sucess", "", "")
        Else
            MessageBox.Show("ไม่สามารถติดต่อกับฐานข้อมูลได้" & vbCrLf & "กรุณาตรวจสอบ Server, Database, User Name และ Password", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtComName.Text.Trim = "" Then
            SetFocusControls(txtComName, ToolTipIcon.Warning, "กรุณาใส่ชื่อบริษัท", "", "")
            Exit Sub
        End If
        If Not TestConnection() Then
            MessageBox.Show("ไม่สามารถติดต่อกับฐานข้อมูลได้ ไม่สามารถบันทึกได้" & vbCrLf & "กรุณาตรวจสอบ Server, Database, User Name และ Password", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The values in the order of the ? marks in both statements; the row ID follows for UPDATE.
        Dim args As New List(Of String)
        args.Add(txtComName.Text.Trim)
        args.Add(Encription.AES_Encrypt(txtServerName.Text.Trim, "ABCDEFG"))
        args.Add(Encription.AES_Encrypt(txtUsername.Text.Trim, "ABCDEFG"))
        args.Add(Encription.AES_Encrypt(txtPassword.Text.Trim, "ABCDEFG"))
        args.Add(Encription.AES_Encrypt(txtDBName.Text.Trim, "ABCDEFG"))
        args.Add(IIf(chkExport.Checked, "1", "0"))
        args.Add(txtExportPath.Text.Trim)
        args.Add(IIf(chkPrintType.Checked, "1", "0"))
        args.Add(IIf(chkReceiptCustomer.Checked, "1", "0"))
        args.Add(cboReceiptType.SelectedIndex.ToString)
        args.Add(IIf(chkPrintMany.Checked, "1", "0"))
        args.Add(IIf(chkLogin.Checked, "1", "0"))

        Dim sql As String
        Dim cn As New ADODB.Connection
        cn.Open(PGCON)
        If EditID = 0 Then
            ' A new company starts with its own numbering and the list switches off, so the forms
            ' that read them without a NULL check find values. Set Format ID changes them later.
            sql = "insert into PJBILLFORMAT (COMNAME, SERVER, USERID, PASSWORD, DBNAME, ISEXPORT, EXPORTPATCH, PRINTTYPE, RECEIPTCUSTOMER, RECEIPTBILLTYPE, PRINTMANY, LOGIN," & _
                " PASTE_PREFIX, PASTE_LEN, PASTE_NEXT, RECEIPTID1_PREFIX, RECEIPTID1_LEN, RECEIPTID1_NEXT, RECEIPTID2_PREFIX, RECEIPTID2_LEN, RECEIPTID2_NEXT, PASTEPOST, RECEIVEPOST, VATSUS)" & _
                " values (?,?,?,?,?,?,?,?,?,?,?,?, 'PASTE-',5,1, 'RC-',5,1, 'TAX-',5,1, 0,0,'')"
            ExecuteWithParams(cn, sql, args.ToArray())
            EditID = CInt(New BaseODBCIO("select max(ID) as ID from PJBILLFORMAT", cn).options.QueryDT.Rows(0)("ID"))
        Else
            sql = "update PJBILLFORMAT set COMNAME=?, SERVER=?, USERID=?, PASSWORD=?, DBNAME=?, ISEXPORT=?, EXPORTPATCH=?, PRINTTYPE=?, RECEIPTCUSTOMER=?, RECEIPTBILLTYPE=?, PRINTMANY=?, LOGIN=? where ID=?"
            args.Add(EditID.ToString)
            ExecuteWithParams(cn, sql, args.ToArray())
        End If
        cn.Close()

        LoadGrid(EditID)
        If CMD = "New" Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        Else
            SetFocusControls(Me.btnSave, ToolTipIcon.Info, "บันทึกข้อมูลเรียบร้อยแล้ว", "", "")
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
