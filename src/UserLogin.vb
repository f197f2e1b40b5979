Imports BaseClass

''' <summary>
''' Login of a user of one company against PJBILLUSER in the program database. A right user name
''' and password set UserLoginname and UserName and return Yes; a wrong one is refused and the
''' dialog stays open; Cancel returns Cancel.
''' </summary>
Public Class UserLogin
    Dim ConStr As String
    Dim LoginComID As Integer

    Public Sub New(ByVal connectionString As String, ByVal companyId As Integer)
        InitializeComponent()
        ConStr = connectionString
        LoginComID = companyId
    End Sub

    Private Sub UserLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FrmConfigUser.LoadScriptUser(ConStr)
        Dim cn As New ADODB.Connection
        cn.Open(ConStr)
        Dim dt As DataTable = New BaseODBCIO("select COMNAME from PJBILLFORMAT where ID='" & LoginComID & "'", cn).options.QueryDT
        cn.Close()
        If dt.Rows.Count > 0 Then lblCompany.Text = "บริษัท : " & dt.Rows(0)("COMNAME").ToString.Trim
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cn As New ADODB.Connection
        cn.Open(ConStr)
        Dim dt As DataTable = New BaseODBCIO("select USERNAME, PASSWORD, FULLNAME from PJBILLUSER where COMID='" & LoginComID & "'", cn).options.QueryDT
        cn.Close()
        ' User names are matched without regard to case, as SQL Server compares them; passwords
        ' exactly.
        For i As Integer = 0 To dt.Rows.Count - 1
            If String.Equals(dt.Rows(i)("USERNAME").ToString.Trim, txtUser.Text.Trim, StringComparison.OrdinalIgnoreCase) AndAlso _
                Encription.AES_Decrypt(dt.Rows(i)("PASSWORD").ToString, "ABCDEFG") = txtPassword.Text Then
                UserLoginname = dt.Rows(i)("USERNAME").ToString.Trim
                UserName = dt.Rows(i)("FULLNAME").ToString.Trim
                If UserName = "" Then UserName = UserLoginname
                Me.DialogResult = Windows.Forms.DialogResult.Yes
                Exit Sub
            End If
        Next
        MessageBox.Show("ชื่อผู้ใช้หรือรหัสผ่านไม่ถูกต้อง", "เตือน", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        txtPassword.Text = ""
        txtPassword.Focus()
    End Sub
End Class
