''' <summary>
''' A connection-settings dialog that checks typed SQL Server details by opening and closing an
''' ADODB connection, colouring the four text boxes red on failure and white on success. The Test
''' button only reports the result, while Save also writes the encrypted values to the CONNECTION
''' section of FMSCONN.ini in the application folder. DialogResult Yes or No tells the caller
''' whether settings were saved. ComSetting is rebuilt on every test.
''' </summary>
Public Class FrmProgramConfig
    ''' <summary>
    ''' Holds the four box values joined by semicolons from the latest TestConnection call.
    ''' </summary>
    Dim ComSetting As String = ""
    Private F As New BaseClass.FILEIO(My.Application.Info.DirectoryPath & "\FMSCONN.ini")

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' TestConnection only opens and closes a connection. The settings file is written here, and only after
        ' that test succeeds.
        If Not TestConnection(txtServerName, txtDBName, txtUsername, txtPassword) Then
            SetFocusControls(Me.btnSave, ToolTipIcon.Error, "Setup configuration Incomplete." & System.Environment.NewLine & "Please try again", "", "")
        Else
            ' Each value is trimmed before encryption, while the test connects with the untrimmed
            ' text.
            F.WritePrivateProfileString("CONNECTION", "SERVER", BaseClass.Encription.AES_Encrypt(txtServerName.Text.Trim(), "ABCDEFG"))
            F.WritePrivateProfileString("CONNECTION", "DBNAME", BaseClass.Encription.AES_Encrypt(txtDBName.Text.Trim(), "ABCDEFG"))
            F.WritePrivateProfileString("CONNECTION", "USERID", BaseClass.Encription.AES_Encrypt(txtUsername.Text.Trim(), "ABCDEFG"))
            F.WritePrivateProfileString("CONNECTION", "PASSWORD", BaseClass.Encription.AES_Encrypt(txtPassword.Text.Trim(), "ABCDEFG"))

            ' Setting DialogResult closes a form shown with ShowDialog and hands Yes back to the
            ' caller.
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' No signals that nothing was saved.
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub BtnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTest.Click
        If Not TestConnection(txtServerName, txtDBName, txtUsername, txtPassword) Then
            SetFocusControls(Me.btnSave, ToolTipIcon.Error, "Setup configuration Incomplete." & System.Environment.NewLine & "Please try again", "", "")
        Else
            SetFocusControls(Me.btnSave, ToolTipIcon.Info, "Setup configuration complete." & System.Environment.NewLine & "Connection Sucess", "", "")
        End If
    End Sub
    Private Function TestConnection(ByRef txtServerName As System.Windows.Forms.TextBox, ByRef txtDBName As System.Windows.Forms.TextBox, ByRef txtUsername As System.Windows.Forms.TextBox, ByRef txtPassword As System.Windows.Forms.TextBox) As Boolean
        Try
            Dim strConn As String = ""
            Dim cn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            Dim fields As Object
            Dim i As Integer
            ' For example, "srv;db;sa;pw;" splits into five items; index 4 is the empty piece
            ' after the trailing semicolon and matches no Case.
            ComSetting = txtServerName.Text & ";" & txtDBName.Text & ";" & txtUsername.Text & ";" & txtPassword.Text & ";"
            fields = Split(ComSetting, ";")
            strConn = ""
            ' Indexes 0 to 3 map to server, database, uid and pwd in the order they were joined.
            For i = LBound(fields) To UBound(fields)
                Select Case i
                    Case 0
                        strConn = "Provider=SQLOLEDB.1;server=" & fields(i)
                    Case 1
                        strConn = strConn + ";database=" & fields(i)
                    Case 2
                        strConn = strConn + ";uid=" & fields(i)
                    Case 3
                        strConn = strConn + ";pwd=" & fields(i)
                End Select
            Next
            Try
                ' A three-second timeout keeps the dialog from hanging long on an unreachable
                ' server.
                cn.Open((strConn + ";Connect Timeout=3;"))
                cn.Close()
            Catch ex As Exception
                ' Red marks all four boxes, since the failed open does not say which value is
                ' wrong.
                txtServerName.BackColor = Color.Red
                txtDBName.BackColor = Color.Red
                txtUsername.BackColor = Color.Red
                txtPassword.BackColor = Color.Red
                Return False
            End Try
            ' Reached only after a successful open and close, clearing any red left by an earlier
            ' failure.
            txtServerName.BackColor = Color.White
            txtDBName.BackColor = Color.White
            txtUsername.BackColor = Color.White
            txtPassword.BackColor = Color.White
        Catch ex As Exception
            ' This outer handler covers failures while building the string; the inner one handles
            ' failures to connect.
            SetFocusControls(Me.txtServerName, ToolTipIcon.Warning, "Setup configuration Incomplete." & System.Environment.NewLine & "Please try again", "", "")
            Return False
        End Try
        Return True
    End Function

End Class
