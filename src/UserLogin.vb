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
        ' Rows are picked from the tables here, so the SQL carries no value.
        Dim found() As DataRow = New BaseODBCIO("select ID, COMNAME from PJBILLFORMAT", cn).options.QueryDT.Select("ID = " & LoginComID)
        cn.Close()
        If found.Length > 0 Then lblCompany.Text = "บริษัท : " & found(0)("COMNAME").ToString.Trim
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cn As New ADODB.Connection
        cn.Open(ConStr)
        Dim dt() As DataRow = New BaseODBCIO("select COMID, USERNAME, PASSWORD, FULLNAME from PJBILLUSER", cn).options.QueryDT.Select("COMID = " & LoginComID)
        cn.Close()
        ' User names are matched without regard to case, as SQL Server compares them; passwords
        ' exactly.
        For i As Integer = 0 To dt.Length - 1
            If String.Equals(dt(i)("USERNAME").ToString.Trim, txtUser.Text.Trim, StringComparison.OrdinalIgnoreCase) AndAlso _
                Encription.AES_Decrypt(dt(i)("PASSWORD").ToString, "ABCDEFG") = txtPassword.Text Then
                UserLoginname = dt(i)("USERNAME").ToString.Trim
                UserName = dt(i)("FULLNAME").ToString.Trim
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
