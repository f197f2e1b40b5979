' Test helpers: the sample server in a temporary folder, and answers to the program's modal windows.
Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Harness
    ''' <summary>The program's settings file, beside its assembly.</summary>
    Public ReadOnly Property IniPath As String
        Get
            Return Path.Combine(ProjectBill.My.MyProject.Application.Info.DirectoryPath, "FMSCONN.ini")
        End Get
    End Property

    ''' <summary>
    ''' Makes the sample server in a new temporary folder, points the SQL Server stand-in at it and
    ''' removes the program's settings and company connection, as on a first start.
    ''' </summary>
    Public Function NewSample() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "pbtest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("PROJECTBILL_SQLSERVERS", folder)
        Sample.MakeSample.Make(folder)
        File.Delete(IniPath)
        ProjectBill.Module1.SITDAT = ""
        Return folder
    End Function

    ''' <summary>
    ''' The way the program reaches its main window when a company is opened from it: the settings
    ''' saved through the program config dialog, the sample company added through Set Database, the
    ''' login window (owned, as Master File > Open Company shows it) and then FrmMain.
    ''' </summary>
    Public Function OpenMain() As ProjectBill.FrmMain
        NewSample()
        Dim cfg As New ProjectBill.FrmProgramConfig
        cfg.Show()
        cfg.txtServerName.Text = "localhost" : cfg.txtDBName.Text = "PJBILL"
        cfg.txtUsername.Text = "sa" : cfg.txtPassword.Text = "pw"
        cfg.btnSave.PerformClick()
        cfg.Close()
        Dim frm As New ProjectBill.FrmLogin With {.Owner = New Form}
        frm.Show()
        Dim db As New ProjectBill.FrmDBconfig
        db.Show()
        db.txtComName.Text = "Demo Company" : db.txtServerName.Text = "localhost"
        db.txtDBName.Text = "DEMO01" : db.txtUsername.Text = "sa" : db.txtPassword.Text = "pw"
        db.btnSave.PerformClick()
        db.Close()
        frm.ShowComName()
        frm.cbmbo1.SelectedIndex = 1
        frm.login1.PerformClick()
        frm.Dispose()
        Dim main As New ProjectBill.FrmMain
        main.Show()
        Return main
    End Function

    ''' <summary>The text of a message box, or the title of any other window.</summary>
    Public Function MessageOf(f As Form) As String
        Dim fi = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If fi Is Nothing Then Return f.Text
        Return CStr(fi.GetValue(f))
    End Function

    ''' <summary>
    ''' Runs act. Each modal window that opens meanwhile is handed to answer, which must close it;
    ''' a message box is closed with Yes when answer leaves it open. Returns the windows' texts.
    ''' </summary>
    Public Function Modal(act As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim done As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal AndAlso f.Visible AndAlso Not done.Contains(f) Then
                                       done.Add(f)
                                       seen.Add(MessageOf(f))
                                       ' Answered after the tick returns: the timer does not tick again while
                                       ' a tick runs, and an answer may open another modal window.
                                       Dim form = f
                                       f.BeginInvoke(New MethodInvoker(Sub()
                                                                           If answer IsNot Nothing Then answer(form)
                                                                           If form.Visible AndAlso form.DialogResult = DialogResult.None AndAlso form.GetType().Name = "MessageBoxForm" Then form.DialogResult = DialogResult.Yes
                                                                       End Sub))
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Rows of a query on the company database, or with program on the program database.</summary>
    Public Function Rows(sql As String, Optional program As Boolean = False) As DataTable
        Dim cn As New ADODB.Connection
        cn.Open(If(program, ProjectBill.Module1.PGCON, ProjectBill.Module1.SITDAT))
        Try
            Return New BaseClass.BaseODBCIO(sql, cn).options.QueryDT
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>Runs act (as Modal does) while another station holds an unfinished write on the company database.</summary>
    Public Function WhileBusy(act As Action) As List(Of String)
        Dim cn As New ADODB.Connection
        cn.Open(ProjectBill.Module1.SITDAT)
        cn.BeginTrans()
        cn.Execute("update HEAD_PASTE set VPOST=VPOST")
        Try
            Return Modal(act)
        Finally
            cn.RollbackTrans()
            cn.Close()
        End Try
    End Function

    ''' <summary>Clicks the button of a message box that reads text.</summary>
    Public Sub Answer(f As Form, text As String)
        f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>Raises a control's event as the user's keys, mouse or focus would (OnValidated, OnCellDoubleClick, …).</summary>
    Public Sub Raise(c As Control, name As String, e As EventArgs)
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' A paste bill of every invoice of cust in October and November 2026, made as a user makes it:
    ''' Paste > Paste Bill, New, the customer from the search, Save (not printed). Returns its number.
    ''' </summary>
    Public Function PasteBill(main As ProjectBill.FrmMain, cust As String) As String
        main.PasteBillToolStripMenuItem.PerformClick()
        Dim list = main.MdiChildren.OfType(Of ProjectBill.FrmBatchPaste).Last()
        Modal(Sub() list.BtNew.PerformClick(),
              Sub(f)
                  If TypeOf f Is ProjectBill.FrmPasteBill Then
                      Dim p = DirectCast(f, ProjectBill.FrmPasteBill)
                      p.datefrom.Value = #10/1/2026# : p.dateto.Value = #11/30/2026#
                      p.btnfind.PerformClick()
                      For Each r As DataGridViewRow In p.Ck1.Rows
                          r.Cells(7).Value = "True"
                      Next
                      p.btnsave1.PerformClick()
                      p.Close()
                  ElseIf TypeOf f Is ProjectBill.FrmCusSearch Then
                      Dim s = DirectCast(f, ProjectBill.FrmCusSearch)
                      For Each r As DataGridViewRow In s.datag2.Rows
                          r.Selected = CStr(r.Cells(0).Value).Trim = cust
                      Next
                      s.btnselect.PerformClick()
                  ElseIf MessageOf(f).Contains("ต้องการออกรายงาน") Then
                      Answer(f, "No")
                  End If
              End Sub)
        list.Close()
        Return CStr(Rows("select ARID from TEMP_HEAD_AR order by ARID desc").Rows(0)(0)).Trim
    End Function

    ''' <summary>The text a report preview shows, found in the window's viewer.</summary>
    Public Function ViewerText(f As Form) As String
        For Each c As Control In f.Controls
            If TypeOf c Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then Return c.Text
        Next
        Return Nothing
    End Function
End Module
