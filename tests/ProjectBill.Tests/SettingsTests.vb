Imports System.IO
Imports System.Drawing
Imports ProjectBill

''' <summary>
''' The Setting, Master File, Help and Windows menus of the main window: companies, users, numbering,
''' comments, help, child windows, background and exit.
''' </summary>
Public Class SettingsTests
    ''' <summary>The main window's child window of type T.</summary>
    Private Function Child(Of T As Form)(main As FrmMain) As T
        Return main.MdiChildren.OfType(Of T)().Last()
    End Function

    ''' <summary>A second company database on the sample server, made as the sample's own one is.</summary>
    Private Sub MakeSecondCompany()
        Dim other = Path.Combine(Path.GetTempPath(), "pbtest" & Guid.NewGuid().ToString("N"))
        Sample.MakeSample.Make(other)
        File.Copy(Path.Combine(other, "localhost", "DEMO01.db"),
                  Path.Combine(Environment.GetEnvironmentVariable("PROJECTBILL_SQLSERVERS"), "localhost", "DEMO02.db"))
    End Sub

    ''' <summary>Fills Set Database's boxes for a new company.</summary>
    Private Sub EnterCompany(db As FrmDBconfig, name As String, database As String)
        db.btnNew.PerformClick()
        db.txtComName.Text = name : db.txtServerName.Text = "localhost"
        db.txtDBName.Text = database : db.txtUsername.Text = "sa" : db.txtPassword.Text = "pw"
    End Sub

    ''' <summary>
    ''' Set Database refuses a database that cannot be opened, in its test and on save, and saves a
    ''' second company encrypted; the login window of Open Company lists both; choosing the second
    ''' closes the child windows and reloads the main window on its database, where the program's
    ''' tables are made with all their columns.
    ''' </summary>
    <Fact>
    Public Sub SetDatabaseAddsACompanyThatOpenCompanySwitchesTo()
        Dim main = OpenMain()
        MakeSecondCompany()
        Dim saved = New BaseClass.FILEIO(IniPath).GetPrivateProfileString("CONNECTION", "DBNAME", "")
        Assert.DoesNotContain("PJBILL", File.ReadAllText(IniPath))
        Assert.Equal("PJBILL", BaseClass.Encription.AES_Decrypt(saved, "ABCDEFG"))

        main.SetDatabaseToolStripMenuItem.PerformClick()
        Dim db = Child(Of FrmDBconfig)(main)
        EnterCompany(db, "Missing Company", "NODB")
        Dim seen = Modal(Sub()
                             db.BtnTest.PerformClick()
                             db.btnSave.PerformClick()
                         End Sub)
        Assert.Equal(2, seen.Count)
        Assert.StartsWith("ไม่สามารถติดต่อกับฐานข้อมูลได้" & vbCrLf, seen(0))
        Assert.StartsWith("ไม่สามารถติดต่อกับฐานข้อมูลได้ ไม่สามารถบันทึกได้", seen(1))
        Assert.Equal(Color.Red, db.txtDBName.BackColor)

        EnterCompany(db, "Second Company", "DEMO02")
        Assert.Empty(Modal(Sub() db.btnSave.PerformClick()))
        Dim companies = Rows("select COMNAME, SERVER, DBNAME, PASTE_PREFIX, LOGIN from PJBILLFORMAT order by ID", True)
        Assert.Equal({"Demo Company", "Second Company"}, companies.Rows.Cast(Of DataRow).Select(Function(r) r("COMNAME").ToString))
        Assert.Equal("DEMO02", BaseClass.Encription.AES_Decrypt(companies.Rows(1)("DBNAME"), "ABCDEFG"))
        Assert.Equal("localhost", BaseClass.Encription.AES_Decrypt(companies.Rows(1)("SERVER"), "ABCDEFG"))
        Assert.Equal("PASTE-", companies.Rows(1)("PASTE_PREFIX"))
        main.ToolStripMenuItem1.PerformClick()
        Assert.Equal(2, main.MdiChildren.Length)

        Dim listed As String() = Nothing
        Modal(Sub() main.OpenCompanyToolStripMenuItem.PerformClick(),
              Sub(f)
                  Dim login = DirectCast(f, FrmLogin)
                  listed = login.cbmbo1.Items.Cast(Of String).ToArray()
                  login.cbmbo1.SelectedIndex = 2
                  login.login1.PerformClick()
              End Sub)
        Assert.Equal({"Demo Company", "Second Company"}, listed.Skip(1))
        Assert.Empty(main.MdiChildren)
        Assert.Contains("Company :[Second Company]", main.ToolStripStatusLabel1.Text)
        Assert.Contains("SQL Server:[localhost]", main.ToolStripStatusLabel1.Text)
        Assert.Contains("DB Accpac:[DEMO02]", main.ToolStripStatusLabel1.Text)
        Assert.Contains("DEMO02", Module1.SITDAT)

        Dim cols = Rows("select TABLE_NAME, COLUMN_NAME from INFORMATION_SCHEMA.COLUMNS").Rows.Cast(Of DataRow)
        Dim expected As New Dictionary(Of String, String) From {
            {"TEMP_HEAD_AR", "ARID DATEOPEN ADDNAME ADDDETAIL TERM COMMENT GROUPNAME DATECHQ VPOST COMMENT2 COMMENT3 COMMENT4 COMMENT5"},
            {"TEMP_DETAIL_AR", "ARID INVID TYPE POID DATEINV DUEDATE DESC1 VAT AMOUNTVAT AMOUNT AMOUNTDUE CUSTID CUSNAME PORTION"},
            {"HEAD_PASTE", "BILLID ARID DATEOPEN GROUPNAME ADDNAME ADDDETAIL TERM COMMENT DATECHQ TAXID ID VPOST TTYPE COMMENT2 COMMENT3 COMMENT4 COMMENT5"},
            {"DETAIL_PASTE", "BILLID INVID TYPE POID DATEINV DUEDATE DESC1 VAT AMOUNTVAT AMOUNT AMOUNT1 AMOUNTDUE CUSTID CUSNAME TAXID ID"},
            {"TEMP_PASTE_REVERSE", "PASTEID INVID POID DATEINV DUEDATE AMOUNT CUSID"},
            {"TEMP_RECEIVE_REVERSE", "RECEIVEID PASTEID INVID POID DATEINV DUEDATE AMOUNT CUSID TTYPE"},
            {"CONFIG_COMMENT", "COM1 COM2 COM3 COM4 COM5"},
            {"TEMP_DETAIL_AR_PORTION", "INVID TYPE POID DATEINV DUEDATE DESC1 AMOUNT AMOUNTDUE CUSTID CUSNAME"}}
        For Each t In expected
            Dim have = cols.Where(Function(r) String.Equals(r("TABLE_NAME").ToString, t.Key, StringComparison.OrdinalIgnoreCase)).
                Select(Function(r) r("COLUMN_NAME").ToString.ToUpper).OrderBy(Function(s) s)
            Assert.Equal(t.Value.Split(" "c).OrderBy(Function(s) s), have)
        Next
        main.Dispose()
    End Sub

    ''' <summary>
    ''' A user made in User Authentication with the LOGIN switch on must log in through UserLogin
    ''' when the company is opened: a wrong password is refused, the right one opens the main window
    ''' with that user in its status bar.
    ''' </summary>
    <Fact>
    Public Sub UserAuthenticationUsersMustLogInWithTheirPassword()
        Dim main = OpenMain()
        main.UserManagemntToolStripMenuItem.PerformClick()
        Dim users = Child(Of FrmConfigUser)(main)
        users.chkLogin.Checked = True
        users.txtUser.Text = "somchai" : users.txtFullName.Text = "Somchai J."
        users.txtPassword.Text = "s3cret" : users.txtConfirm.Text = "s3cret"
        users.btnAdd.PerformClick()
        Assert.Equal("somchai", users.GV_USER.Rows(0).Cells(1).Value)
        Dim stored = Rows("select PJBILLUSER.PASSWORD, LOGIN from PJBILLUSER, PJBILLFORMAT where PJBILLUSER.COMID = PJBILLFORMAT.ID", True)
        Assert.Equal("1", stored.Rows(0)("LOGIN").ToString)
        Assert.NotEqual("s3cret", stored.Rows(0)("PASSWORD").ToString)

        Dim refused = False, shownLogin As UserLogin = Nothing
        Dim seen = Modal(Sub() main.OpenCompanyToolStripMenuItem.PerformClick(),
                         Sub(f)
                             If TypeOf f Is FrmLogin Then
                                 DirectCast(f, FrmLogin).cbmbo1.SelectedIndex = 1
                                 DirectCast(f, FrmLogin).login1.PerformClick()
                             ElseIf TypeOf f Is UserLogin Then
                                 Dim u = DirectCast(f, UserLogin)
                                 shownLogin = u
                                 u.txtUser.Text = "SOMCHAI" : u.txtPassword.Text = "wrong"
                                 u.btnOK.PerformClick()
                                 refused = u.Visible AndAlso u.DialogResult = DialogResult.None
                                 u.txtPassword.Text = "s3cret"
                                 u.btnOK.PerformClick()
                             End If
                         End Sub)
        ' Disposed here: Mono's finalizer fails on a shown dialog left to it.
        shownLogin.Dispose()
        Assert.True(refused)
        Assert.Contains("ชื่อผู้ใช้หรือรหัสผ่านไม่ถูกต้อง", seen)
        Assert.Contains("User:[somchai]", main.ToolStripStatusLabel1.Text)
        Assert.Equal("Somchai J.", Module1.UserName)
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Set Format ID shows and saves the prefixes, lengths and next numbers; Set Comment saves the
    ''' five comments, and changes them in place after Update. The next new paste bill takes its
    ''' number from the format and its comment column headers from the comments; the next new
    ''' receipt shows its numbers from the format.
    ''' </summary>
    <Fact>
    Public Sub SetFormatIdAndSetCommentShapeTheNextPasteBillAndReceipt()
        Dim main = OpenMain()
        main.ToolStripMenuItem1.PerformClick()
        Dim fmt = Child(Of FrmConfig)(main)
        Dim shown = Function() fmt.GV_BASE.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToArray()
        Assert.Equal({"Paste BIll|5|PASTE-|00001", "Receive Bill|5|RC-|00001", "Receive Tax Bill|5|TAX-|00001"}, shown())
        fmt.GV_BASE.Rows(0).Cells(1).Value = "4" : fmt.GV_BASE.Rows(0).Cells(2).Value = "PB" : fmt.GV_BASE.Rows(0).Cells(3).Value = "0007"
        fmt.GV_BASE.Rows(1).Cells(1).Value = "3" : fmt.GV_BASE.Rows(1).Cells(2).Value = "RCX" : fmt.GV_BASE.Rows(1).Cells(3).Value = "012"
        Assert.Equal({"Save Sucess!"}, Modal(Sub() fmt.btnSave.PerformClick()))
        fmt.Close()
        main.ToolStripMenuItem1.PerformClick()
        fmt = Child(Of FrmConfig)(main)
        Assert.Equal({"Paste BIll|4|PB|0007", "Receive Bill|3|RCX|012", "Receive Tax Bill|5|TAX-|00001"}, shown())

        main.SetCommentToolStripMenuItem.PerformClick()
        Dim com = Child(Of FrmConfig_Comment)(main)
        Dim boxes = {com.txtCom1, com.txtCom2, com.txtCom3, com.txtCom4, com.txtCom5}
        For i = 0 To 4 : boxes(i).Text = "Note " & "ABCDE"(i) : Next
        Assert.Equal({"บันทึกข้อมูลเรียบร้อยแล้ว"}, Modal(Sub() com.btnSave.PerformClick()))
        com.Close()
        main.SetCommentToolStripMenuItem.PerformClick()
        com = Child(Of FrmConfig_Comment)(main)
        Assert.Equal("Note E", com.txtCom5.Text)
        Assert.False(com.txtCom5.Enabled)
        com.btnUpdate.PerformClick()
        com.txtCom5.Text = "Note Z"
        Assert.Equal({"แก้ไขข้อมูลเรียบร้อยแล้ว"}, Modal(Sub() com.btnSave.PerformClick()))
        Dim saved = Rows("select COM1, COM5 from CONFIG_COMMENT")
        Assert.Equal(1, saved.Rows.Count)
        Assert.Equal("Note Z", saved.Rows(0)("COM5").ToString.Trim)

        main.PasteBillToolStripMenuItem.PerformClick()
        Dim headers As String() = Nothing, billId As String = Nothing
        Modal(Sub() Child(Of FrmBatchPaste)(main).BtNew.PerformClick(),
              Sub(f)
                  If TypeOf f Is FrmPasteBill Then
                      Dim p = DirectCast(f, FrmPasteBill)
                      headers = Enumerable.Range(1, 5).Select(Function(i) p.Ck1.Columns("Comment" & i).HeaderText).ToArray()
                      p.btnfind.PerformClick()
                      p.Ch_showAll.Checked = True
                      p.Button1.PerformClick()
                      p.btnsave1.PerformClick()
                      billId = p.txtbillid.Text
                      p.Close()
                  ElseIf TypeOf f Is FrmCusSearch Then
                      Dim s = DirectCast(f, FrmCusSearch)
                      s.datag2.Rows(0).Selected = True
                      s.btnselect.PerformClick()
                  ElseIf ViewerText(f) IsNot Nothing Then
                      f.Close()
                  End If
              End Sub)
        Assert.Equal({"Note A", "Note B", "Note C", "Note D", "Note Z"}, headers)
        Assert.Equal("PB0007", billId)
        Assert.Equal(1, Rows("select ARID from TEMP_HEAD_AR where ARID = 'PB0007'").Rows.Count)
        Assert.Equal("8", Rows("select PASTE_NEXT from PJBILLFORMAT", True).Rows(0)(0).ToString)

        main.ReceiptBillToolStripMenuItem.PerformClick()
        Dim numbers As String() = Nothing
        Modal(Sub() Child(Of FrmBatchReceive)(main).BtNew.PerformClick(),
              Sub(f)
                  Dim r = DirectCast(f, FrmReceiptBill)
                  numbers = {r.tx_RunReceipt.Text, r.tx_RunTax.Text}
                  r.Close()
              End Sub)
        Assert.Equal({"RCX012", "TAX-00001"}, numbers)
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Set Format ID, edited as a user types into its grid: a Next Number that is not a number gives
    ''' back the old one, which is what Save stores; a new Length re-pads the Next Number.
    ''' </summary>
    <Fact>
    Public Sub SetFormatIdRefusesANonNumberAndRepadsOnANewLength()
        Dim main = OpenMain()
        main.ToolStripMenuItem1.PerformClick()
        Dim fmt = Child(Of FrmConfig)(main)
        Dim type = Sub(col As Integer, text As String)
                       fmt.GV_BASE.CurrentCell = fmt.GV_BASE.Rows(0).Cells(col)
                       Raise(fmt.GV_BASE, "OnCellClick", New DataGridViewCellEventArgs(col, 0))
                       fmt.GV_BASE.EditingControl.Text = text
                       fmt.GV_BASE.CurrentCell = fmt.GV_BASE.Rows(0).Cells(2)
                   End Sub
        type(3, "abc")
        Assert.Equal("00001", fmt.GV_BASE.Rows(0).Cells(3).Value)
        Assert.Equal({"Save Sucess!"}, Modal(Sub() fmt.btnSave.PerformClick()))
        Assert.Equal(1, CInt(Rows("select PASTE_NEXT from PJBILLFORMAT", True).Rows(0)(0)))
        type(1, "4")
        Assert.Equal("0001", fmt.GV_BASE.Rows(0).Cells(3).Value)
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Set Format ID gives back the prefix of a cell the user cleared (Windows Forms then leaves
    ''' Nothing in it), and tells the user when a save fails because the program database is down.
    ''' </summary>
    <Fact>
    Public Sub SetFormatIdGivesBackAClearedPrefixAndShowsAFailedSave()
        Dim main = OpenMain()
        main.ToolStripMenuItem1.PerformClick()
        Dim fmt = Child(Of FrmConfig)(main)
        Raise(fmt.GV_BASE, "OnCellBeginEdit", New DataGridViewCellCancelEventArgs(2, 0))
        fmt.GV_BASE.Rows(0).Cells(2).Value = Nothing
        Raise(fmt.GV_BASE, "OnCellValidated", New DataGridViewCellEventArgs(2, 0))
        Assert.Equal("PASTE-", fmt.GV_BASE.Rows(0).Cells(2).Value)

        Dim db = Path.Combine(Environment.GetEnvironmentVariable("PROJECTBILL_SQLSERVERS"), "localhost", "PJBILL.db")
        File.Move(db, db & ".down")
        Dim seen = Modal(Sub() fmt.btnSave.PerformClick())
        File.Move(db & ".down", db)
        Assert.Single(seen)
        Assert.StartsWith("Save Fail!", seen(0))
        main.Dispose()
    End Sub

    ''' <summary>
    ''' Help opens the manual named by its menu item from HELP beside the program; the Windows menu
    ''' lays out, minimises, maximises and closes the child windows; an image dropped on the main
    ''' window becomes its background, and again at the next start, and one taller than the screen
    ''' is shrunk to fit; Exit asks before closing.
    ''' </summary>
    <Fact>
    Public Sub HelpWindowsBackgroundAndExitFromTheMainWindow()
        Dim main = OpenMain()
        ' The program finds its files in Application.StartupPath, which under the test runner is the
        ' runner's folder: the help files are put there as an installation has them beside the exe.
        Dim startup = Application.StartupPath
        Dim help = Path.Combine(startup, "HELP")
        Dim helpMade = Not Directory.Exists(help)
        Dim image = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
        Try
            If helpMade Then
                Directory.CreateDirectory(help)
                For Each f In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HELP"))
                    File.Copy(f, Path.Combine(help, Path.GetFileName(f)))
                Next
            End If
            For Each item In {main.Help1, main.Help2}
                item.PerformClick()
                Dim shown = Application.OpenForms.OfType(Of frmHelp)().Last()
                Assert.Equal("Help - " & item.Text, shown.Text)
                Assert.EndsWith("HELP\" & item.Text & ".pdf", shown.txtFile.Text)
                shown.Close()
            Next

            main.SetDatabaseToolStripMenuItem.PerformClick()
            main.ToolStripMenuItem1.PerformClick()
            main.SetCommentToolStripMenuItem.PerformClick()
            main.TileVerticalToolStripMenuItem.PerformClick()
            Assert.Equal(3, main.MdiChildren.Select(Function(c) c.Left).Distinct().Count())
            Assert.Single(main.MdiChildren.Select(Function(c) c.Top).Distinct())
            main.TileHorizontalToolStripMenuItem.PerformClick()
            Assert.Equal(3, main.MdiChildren.Select(Function(c) c.Top).Distinct().Count())
            main.CascadeToolStripMenuItem.PerformClick()
            Assert.Equal(3, main.MdiChildren.Select(Function(c) c.Location).Distinct().Count())
            main.MinimizeAllFormToolStripMenuItem.PerformClick()
            Assert.All(main.MdiChildren, Sub(c) Assert.Equal(FormWindowState.Minimized, c.WindowState))
            main.MaxToolStripMenuItem.PerformClick()
            ' An MDI window shows one maximised child at a time: the others are no longer minimised.
            Assert.Equal(FormWindowState.Maximized, main.MdiChildren.Last().WindowState)
            Assert.DoesNotContain(FormWindowState.Minimized, main.MdiChildren.Select(Function(c) c.WindowState))
            main.CloseAllFormToolStripMenuItem.PerformClick()
            Assert.Empty(main.MdiChildren)

            Dim saveImage = Sub(width As Integer, height As Integer)
                                Using bmp As New Bitmap(width, height)
                                    Using g = Graphics.FromImage(bmp) : g.Clear(Color.FromArgb(255, 0, 128, 255)) : End Using
                                    bmp.Save(image, Imaging.ImageFormat.Png)
                                End Using
                            End Sub
            saveImage(40, 30)
            Dim onDrag = Function(name As String, file As String)
                             Dim drag As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {file}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
                             GetType(Form).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {drag})
                             Return drag.Effect
                         End Function
            Assert.Equal(DragDropEffects.None, onDrag("OnDragEnter", IniPath))
            Assert.Equal(DragDropEffects.Copy, onDrag("OnDragEnter", image))
            onDrag("OnDragDrop", image)
            Assert.Equal(Color.FromArgb(255, 0, 128, 255), DirectCast(main.BackgroundImage, Bitmap).GetPixel(20, 15))
            Dim nextStart As New FrmMain
            nextStart.Show()
            Assert.Equal(Color.FromArgb(255, 0, 128, 255), DirectCast(nextStart.BackgroundImage, Bitmap).GetPixel(20, 15))
            nextStart.Dispose()
            ' An image taller than the screen, and narrower than its excess height, is shrunk to the
            ' screen's height.
            Dim high = Screen.PrimaryScreen.WorkingArea.Height
            saveImage(20, high + 100)
            onDrag("OnDragDrop", image)
            Assert.Equal(high, main.BackgroundImage.Height)
            Assert.Equal(Color.FromArgb(255, 0, 128, 255), DirectCast(main.BackgroundImage, Bitmap).GetPixel(5, high \ 2))

            Dim seen = Modal(Sub() main.ExitToolStripMenuItem.PerformClick(),
                             Sub(f)
                                 f.DialogResult = DialogResult.No
                                 f.Visible = False
                             End Sub)
            Assert.Equal({"Do you really want to exit?"}, seen)
            Assert.True(main.Visible)
            Modal(Sub() main.ExitToolStripMenuItem1.PerformClick())
            Assert.True(main.IsDisposed)
        Finally
            main.Dispose()
            If helpMade Then Directory.Delete(help, True)
            For Each f In Directory.GetFiles(startup, "tmpBackgroundImage.*")
                File.Delete(f)
            Next
            File.Delete(image)
        End Try
    End Sub
End Class
