Imports ProjectBill

''' <summary>The start: the login window, its settings dialogs, and the main window.</summary>
Public Class StartTests
    ''' <summary>
    ''' First start: no settings file, so the program config dialog appears; the sample company is
    ''' added through Config; choosing it opens the main window on the company's database.
    ''' </summary>
    <Fact>
    Public Sub FirstStartListsTheAddedCompanyAndOpensTheMainWindow()
        NewSample()
        Dim login As New FrmLogin
        Dim status As String = Nothing
        Dim seen = Modal(Sub()
                             login.Show()
                             Assert.True(IO.File.Exists(IniPath))
                             login.BtConfig.PerformClick()
                             Assert.Equal(2, login.cbmbo1.Items.Count)
                             login.cbmbo1.SelectedIndex = 1
                             login.login1.PerformClick()
                         End Sub,
                         Sub(f)
                             If TypeOf f Is FrmProgramConfig Then
                                 Dim p = DirectCast(f, FrmProgramConfig)
                                 p.txtServerName.Text = "localhost" : p.txtDBName.Text = "PJBILL"
                                 p.txtUsername.Text = "sa" : p.txtPassword.Text = "pw"
                                 p.btnSave.PerformClick()
                             ElseIf TypeOf f Is FrmDBconfig Then
                                 Dim d = DirectCast(f, FrmDBconfig)
                                 d.txtComName.Text = "Demo Company" : d.txtServerName.Text = "localhost"
                                 d.txtDBName.Text = "DEMO01" : d.txtUsername.Text = "sa" : d.txtPassword.Text = "pw"
                                 d.btnSave.PerformClick()
                                 d.Close()
                             ElseIf TypeOf f Is FrmMain Then
                                 status = DirectCast(f, FrmMain).ToolStripStatusLabel1.Text
                                 f.Close()
                             End If
                         End Sub)
        Assert.Contains("Company :[Demo Company]", status)
        Assert.Contains("DB Accpac:[DEMO01]", status)
        Assert.Contains("User:[" & Environment.MachineName & "]", status)
    End Sub

    ''' <summary>
    ''' First start while the program database goes down just after its settings are saved: the
    ''' program config dialog comes back, and the login window lists the companies once it is up.
    ''' </summary>
    <Fact>
    Public Sub TheProgramConfigDialogComesBackWhileTheSavedSettingsFail()
        Dim db = IO.Path.Combine(NewSample(), "localhost", "PJBILL.db")
        Dim login As New FrmLogin
        Dim shown = 0
        Modal(Sub() login.Show(),
              Sub(f)
                  If TypeOf f Is FrmProgramConfig Then
                      Dim p = DirectCast(f, FrmProgramConfig)
                      shown += 1
                      If shown = 2 Then IO.File.Move(db & ".down", db)
                      p.txtServerName.Text = "localhost" : p.txtDBName.Text = "PJBILL"
                      p.txtUsername.Text = "sa" : p.txtPassword.Text = "pw"
                      p.btnSave.PerformClick()
                      If shown = 1 Then IO.File.Move(db, db & ".down")
                  End If
              End Sub)
        Assert.Equal(2, shown)
        Assert.True(login.Visible)
        Assert.Equal(1, login.cbmbo1.Items.Count)
        login.Dispose()
    End Sub
End Class
