Imports BaseClass

''' <summary>
''' Users of the open company (ComID) in PJBILLUSER of the program database, and the company's
''' LOGIN switch in PJBILLFORMAT. Passwords are stored encrypted with the key "ABCDEFG".
''' </summary>
Public Class FrmConfigUser
    ''' <summary>
    ''' Set while FrmConfigUser_Load writes the stored LOGIN value into chkLogin, so
    ''' chkLogin_CheckedChanged exits instead of writing that same value straight back to
    ''' PJBILLFORMAT.
    ''' </summary>
    Dim Loading As Boolean = False

    ''' <summary>
    ''' Creates PJBILLUSER when it is missing, so this runs on every open without error. UserLogin
    ''' calls it too.
    ''' </summary>
    Public Shared Sub LoadScriptUser(ByVal conStr As String)
        Dim sql As String = ""
        sql = " if not exists(select * from sys.tables where name='PJBILLUSER') " & Environment.NewLine
        sql = sql & " begin " & Environment.NewLine
        sql = sql & " CREATE TABLE [dbo].[PJBILLUSER]( " & Environment.NewLine
        ' The identity ID is the key that btnChange_Click and btnDelete_Click use, reading it from
        ' hidden grid column 0, so renaming or reordering users never changes which row is hit.
        sql = sql & "    [ID] [int] IDENTITY(1,1) NOT NULL," & Environment.NewLine
        sql = sql & " 	[COMID] [int] NULL, " & Environment.NewLine
        sql = sql & " 	[USERNAME] [nvarchar](100) NULL, " & Environment.NewLine
        sql = sql & " 	[PASSWORD] [varchar](200) NULL, " & Environment.NewLine
        sql = sql & " 	[FULLNAME] [nvarchar](300) NULL, " & Environment.NewLine
        sql = sql & "  CONSTRAINT [PK_PJBILLUSER] PRIMARY KEY CLUSTERED  " & Environment.NewLine
        sql = sql & " ( " & Environment.NewLine
        sql = sql & " 	[ID] ASC " & Environment.NewLine
        sql = sql & " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & Environment.NewLine
        sql = sql & " ) ON [PRIMARY] " & Environment.NewLine
        sql = sql & " end " & Environment.NewLine
        Dim cn As New ADODB.Connection
        cn.Open(conStr)
        cn.Execute(sql)
        cn.Close()
    End Sub

    Private Sub FrmConfigUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadScriptUser(PGCON)
        lblCompany.Text = "บริษัท : " & cscom
        Dim cn As New ADODB.Connection
        cn.Open(PGCON)
        ' Rows are picked from the tables here, so the SQL carries no value.
        Dim found() As DataRow = New BaseODBCIO("select ID, isnull(LOGIN,0) as LOGIN from PJBILLFORMAT", cn).options.QueryDT.Select("ID = " & ComID)
        cn.Close()
        Loading = True
        ' Only the text "1" checks the box; a company with no PJBILLFORMAT row, or a NULL LOGIN
        ' (turned into 0 by isnull), leaves it unchecked.
        chkLogin.Checked = (found.Length > 0 AndAlso found(0)("LOGIN").ToString = "1")
        Loading = False
        LoadUsers("")
    End Sub

    ''' <summary>
    ''' Lists the company's users and selects the one named SelectUser, or the first.
    ''' </summary>
    Private Sub LoadUsers(ByVal SelectUser As String)
        Dim cn As New ADODB.Connection
        cn.Open(PGCON)
        ' All users are fetched, and only the rows whose COMID equals ComID are kept in memory, so
        ' each company sees just its own users.
        Dim dt() As DataRow = New BaseODBCIO("select ID, COMID, USERNAME, FULLNAME from PJBILLUSER order by USERNAME", cn).options.QueryDT.Select("COMID = " & ComID)
        cn.Close()
        GV_USER.Rows.Clear()
        For i As Integer = 0 To dt.Length - 1
            GV_USER.Rows.Add(New String() {dt(i)("ID").ToString, dt(i)("USERNAME").ToString.Trim, dt(i)("FULLNAME").ToString.Trim})
            ' Setting CurrentCell raises GV_USER_SelectionChanged, which copies the name and full
            ' name into the boxes. Column 1 is used because column 0 holds the ID. The match
            ' ignores case, so "ADMIN" selects "admin".
            If String.Equals(dt(i)("USERNAME").ToString.Trim, SelectUser, StringComparison.OrdinalIgnoreCase) Then GV_USER.CurrentCell = GV_USER.Rows(i).Cells(1)
        Next
        ' With an empty grid SelectionChanged has no row to copy from, so the boxes are emptied
        ' here instead.
        If GV_USER.Rows.Count = 0 Then
            txtUser.Text = ""
            txtFullName.Text = ""
        End If
        ' Stored passwords are encrypted and never shown, so every reload clears both password
        ' boxes rather than leaving the last typed value.
        txtPassword.Text = ""
        txtConfirm.Text = ""
    End Sub

    Private Sub GV_USER_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GV_USER.SelectionChanged
        ' Rows.Clear in LoadUsers can raise this event with no current row.
        If GV_USER.CurrentRow Is Nothing Then Exit Sub
        txtUser.Text = GV_USER.CurrentRow.Cells(1).Value
        txtFullName.Text = GV_USER.CurrentRow.Cells(2).Value
    End Sub

    Private Sub chkLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogin.CheckedChanged
        If Loading Then Exit Sub
        Dim cn As New ADODB.Connection
        cn.Open(PGCON)
        ' LOGIN is written as the text "1" or "0" for the row whose ID is ComID, the same form
        ' that FrmConfigUser_Load tests for.
        ExecuteWithParams(cn, "update PJBILLFORMAT set LOGIN=? where ID=?", IIf(chkLogin.Checked, "1", "0"), ComID.ToString)
        cn.Close()
    End Sub

    ''' <summary>
    ''' The password must not be empty and must match its confirmation.
    ''' </summary>
    Private Function CheckPassword() As Boolean
        ' The empty test comes first, so two empty boxes report a missing password rather than a
        ' mismatch. Neither box is trimmed, so spaces count in both.
        If txtPassword.Text = "" Then
            SetFocusControls(txtPassword, ToolTipIcon.Warning, "กรุณาใส่รหัสผ่าน", "", "")
            Return False
        End If
        If txtPassword.Text <> txtConfirm.Text Then
            SetFocusControls(txtConfirm, ToolTipIcon.Warning, "รหัสผ่านไม่ตรงกัน", "", "")
            Return False
        End If
        Return True
    End Function

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim user As String = txtUser.Text.Trim
        If user = "" Then
            SetFocusControls(txtUser, ToolTipIcon.Warning, "กรุณาใส่ชื่อผู้ใช้", "", "")
            Exit Sub
        End If
        ' Duplicates are checked only against the grid, that is, this company's users, ignoring
        ' case. Another company may hold the same name.
        For Each r As DataGridViewRow In GV_USER.Rows
            If String.Equals(r.Cells(1).Value.ToString, user, StringComparison.OrdinalIgnoreCase) Then
                MessageBox.Show("ชื่อผู้ใช้ " & user & " มีอยู่แล้ว", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Next
        If Not CheckPassword() Then Exit Sub
        Dim cn As New ADODB.Connection
        cn.Open(PGCON)
        ' The values follow the order of the ? marks. Only the password is encrypted, and the full
        ' name is trimmed.
        ExecuteWithParams(cn, "insert into PJBILLUSER (COMID, USERNAME, PASSWORD, FULLNAME) values (?,?,?,?)", _
            ComID.ToString, user, Encription.AES_Encrypt(txtPassword.Text, "ABCDEFG"), txtFullName.Text.Trim)
        cn.Close()
        ' Passing the new name reselects the added user after the reload.
        LoadUsers(user)
        SetFocusControls(btnAdd, ToolTipIcon.Info, "บันทึกข้อมูลเรียบร้อยแล้ว", "", "")
    End Sub

    ''' <summary>
    ''' Sets a new password and full name for the selected user.
    ''' </summary>
    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        If GV_USER.CurrentRow Is Nothing Then Exit Sub
        If Not CheckPassword() Then Exit Sub
        ' The name is read before LoadUsers clears the grid, so the same user is selected again
        ' afterwards. Edits typed into txtUser are not saved; only the password and full name
        ' change.
        Dim user As String = GV_USER.CurrentRow.Cells(1).Value
        Dim cn As New ADODB.Connection
        cn.Open(PGCON)
        ' The row is matched on its ID from column 0, not on the user name.
        ExecuteWithParams(cn, "update PJBILLUSER set PASSWORD=?, FULLNAME=? where ID=?", _
            Encription.AES_Encrypt(txtPassword.Text, "ABCDEFG"), txtFullName.Text.Trim, GV_USER.CurrentRow.Cells(0).Value.ToString)
        cn.Close()
        LoadUsers(user)
        SetFocusControls(btnChange, ToolTipIcon.Info, "แก้ไขข้อมูลเรียบร้อยแล้ว", "", "")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If GV_USER.CurrentRow Is Nothing Then Exit Sub
        If MessageBox.Show("ต้องการลบผู้ใช้ " & GV_USER.CurrentRow.Cells(1).Value & " หรือไม่", "เตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Dim cn As New ADODB.Connection
        cn.Open(PGCON)
        ExecuteWithParams(cn, "delete from PJBILLUSER where ID=?", GV_USER.CurrentRow.Cells(0).Value.ToString)
        cn.Close()
        ' After a delete no name is given, so the first remaining user, if any, is selected.
        LoadUsers("")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
