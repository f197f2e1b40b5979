' Loads Crystal Reports .rpt files from the application's base directory, sets their named
' parameters and shows each one in a modal viewer window. Every public method follows the same
' sequence: record the file name in TMPFILE, load it into the shared rpt document, pass rpt to
' r.LoginDatabase, fill a scratch FrmPreviewReport's parameter array and copy each entry onto rpt.
' It then disposes the scratch form and hosts rpt in a new CrystalReportViewer until the user
' closes the window. Because rpt is a single field reused by every method, the viewer always shows
' whichever file the current call loaded last.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports system
Imports System.Drawing.Printing
Imports System.Data.SqlClient
''' <summary>
''' Besides being a form, the class defines the Parameter and ReportCondition structures its own
''' methods use to stage report input, and each method creates a second instance of itself only as a
''' holder for that staging data.
''' </summary>
Public Class FrmPreviewReport
    ''' <summary>
    ''' Each method passes rpt to this object's LoginDatabase right after Load and before any
    ''' parameter is set.
    ''' </summary>
    Dim r As New Cls_report
    ''' <summary>
    ''' One document shared by all methods; each call loads a new file into it, and it outlives the
    ''' viewer window because it is a field, not a Using variable.
    ''' </summary>
    Dim rpt As New ReportDocument
    ''' <summary>
    ''' Within this file only Fomula is ever written, always with an empty string, and only on the
    ''' scratch instance's copy; ReportFile and ConnectionString are not assigned here.
    ''' </summary>
    Public ReportAttribute As ReportCondition
    ''' <summary>
    ''' Filled by the methods with slot 0 left empty and real entries starting at index 1, so the
    ''' array's upper bound equals the number of report parameters.
    ''' </summary>
    Public ReportAttributeParameter() As Parameter

    Sub New()
        InitializeComponent()
    End Sub

#Region "Input Value In Report"
    ''' <summary>
    ''' One name/value pair handed to ReportDocument.SetParameterValue; the name must match a
    ''' parameter defined in the loaded .rpt file, and the value is always passed as a string.
    ''' </summary>
    Public Structure Parameter
        Dim ParameterName As String
        Dim ParameterValue As String
    End Structure

    ''' <summary>
    ''' Because this is a structure held in a field, assigning report.ReportAttribute.Fomula changes
    ''' the field in place rather than a copy.
    ''' </summary>
    Public Structure ReportCondition
        Dim ConnectionString As String
        Dim ReportFile As String
        Dim Fomula As String
    End Structure
#End Region

    Private Sub FrmPreviewReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If TMPFILE = "statement.rpt" Then
        End If
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////Paste Report
    Sub pastereport(ByVal billno As String, ByVal date1 As String)
        ' Shows statement.rpt with BOOK set to billno and DATE set to date1; the wait cursor set
        ' here is restored in Finally whether the preview opens or an exception occurs.
        Me.WindowState = FormWindowState.Maximized
        Me.Cursor = Cursors.WaitCursor
        TMPFILE = "statement.rpt"
        Try
            Dim reportPath As String
            Dim report As New FrmPreviewReport
            Dim p_estimatenumber As String = ""
            Dim reportname As String = TMPFILE

            Me.WindowState = FormWindowState.Maximized
            Me.Cursor = Cursors.WaitCursor
            ' The file is looked up next to the executable, e.g. a base directory of <base>\
            ' yields <base>\statement.rpt, so the .rpt must ship alongside the program.
            reportPath = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, reportname)
            rpt.Load(reportPath)
            r.LoginDatabase(rpt)
            ' Refresh runs before the parameter loop, so it acts on the report as loaded and
            ' passed to LoginDatabase, before the BOOK and DATE values below are applied.
            rpt.Refresh()

            report.ReportAttribute.Fomula = p_estimatenumber

            ' An upper bound of 2 gives three slots, 0 to 2; slot 0 keeps Nothing for both name
            ' and value and is dropped by the filter in the loop.
            report.ReportAttributeParameter = New FrmPreviewReport.Parameter(2) {}
            report.ReportAttributeParameter(1).ParameterName = "BOOK"
            report.ReportAttributeParameter(1).ParameterValue = billno

            report.ReportAttributeParameter(2).ParameterName = "DATE"
            report.ReportAttributeParameter(2).ParameterValue = date1

            If Not report.ReportAttributeParameter Is Nothing Then
                For Each parm As FrmPreviewReport.Parameter In report.ReportAttributeParameter
                    ' VB treats Nothing as equal to String.Empty, so a slot is skipped only when
                    ' both name and value are empty, as in slot 0; a named slot with an empty
                    ' value, such as BOOK when billno is "", is still sent to the report.
                    If Not (parm.ParameterValue = String.Empty AndAlso parm.ParameterName = String.Empty) Then
                        rpt.SetParameterValue(parm.ParameterName, parm.ParameterValue)
                    End If
                Next
            End If
            ' The holder's parameters are on rpt now, so it is released before the preview opens.
            report.Dispose()

            ' The host form and viewer are built fresh on each call and disposed by Using after
            ' ShowDialog returns, so the method blocks until the user closes the preview.
            Using frm As New Form
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Maximized

                Using showrp As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                    ' The viewer's close, group tree, text search and zoom buttons are hidden,
                    ' leaving the form's own title bar as the way to close the preview.
                    showrp.ShowCloseButton = False
                    showrp.ShowGroupTreeButton = False
                    showrp.ShowTextSearchButton = False
                    showrp.ShowZoomButton = False


                    showrp.Dock = DockStyle.Fill
                    frm.Controls.Add(showrp)
                    ' The report source is assigned only after every parameter is already on rpt,
                    ' so the viewer renders the report with those values in place.
                    showrp.ReportSource = rpt
                    frm.ShowDialog()
                End Using
            End Using
        Catch ex As Exception
            ' Every exception from loading, LoginDatabase, parameter setting or the viewer lands
            ' here, and the message always appends the TMPFILE name with the same "not found"
            ' text, whatever the actual cause.
            MessageBox.Show(ex.Message & "  File " & TMPFILE & " not found.", "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    '//////////////////////////////////////////////////////////Paste Report By Date
    Sub ReportPasteBill(ByVal dte1 As String, ByVal dte2 As String, ByVal CusF As String, ByVal CusT As String, ByVal BillF As String, ByVal BillT As String)
        ' Shows Reportmonth_P.rpt filtered by a date range, a customer range and a bill range,
        ' with the six arguments mapped in order to DATEFROM, DATETO, CustomerFrom, CustomerTo,
        ' BillFrom and BillTo.
        Me.WindowState = FormWindowState.Maximized
        Me.Cursor = Cursors.WaitCursor
        Module1.TMPFILE = "Reportmonth_P.rpt"
        Try
            Dim reportPath As String
            Dim report As New FrmPreviewReport
            Dim p_estimatenumber As String = ""
            Dim reportname As String = Module1.TMPFILE

            Me.WindowState = FormWindowState.Maximized
            Me.Cursor = Cursors.WaitCursor
            reportPath = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, reportname)
            ' OpenReportByDefault loads the file the same way as the one-argument Load used in
            ' pastereport; this method does not call Refresh after LoginDatabase.
            rpt.Load(reportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
            r.LoginDatabase(rpt)
            report.ReportAttribute.Fomula = p_estimatenumber

            ' An upper bound of 6 leaves slot 0 empty and slots 1 to 6 for the six named
            ' parameters.
            report.ReportAttributeParameter = New FrmPreviewReport.Parameter(6) {}
            report.ReportAttributeParameter(1).ParameterName = "DATEFROM"
            report.ReportAttributeParameter(1).ParameterValue = dte1

            report.ReportAttributeParameter(2).ParameterName = "DATETO"
            report.ReportAttributeParameter(2).ParameterValue = dte2

            report.ReportAttributeParameter(3).ParameterName = "CustomerFrom"
            report.ReportAttributeParameter(3).ParameterValue = CusF

            report.ReportAttributeParameter(4).ParameterName = "CustomerTo"
            report.ReportAttributeParameter(4).ParameterValue = CusT

            report.ReportAttributeParameter(5).ParameterName = "BillFrom"
            report.ReportAttributeParameter(5).ParameterValue = BillF

            report.ReportAttributeParameter(6).ParameterName = "BillTo"
            report.ReportAttributeParameter(6).ParameterValue = BillT

            If Not report.ReportAttributeParameter Is Nothing Then
                For Each parm As FrmPreviewReport.Parameter In report.ReportAttributeParameter
                    If Not (parm.ParameterValue = String.Empty AndAlso parm.ParameterName = String.Empty) Then
                        ' A name that Reportmonth_P.rpt does not define makes SetParameterValue
                        ' throw, which ends the method in the Catch below before any window opens.
                        rpt.SetParameterValue(parm.ParameterName, parm.ParameterValue)
                    End If
                Next
            End If
            report.Dispose()

            Using frm As New Form
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Maximized

                Using showrp As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                    showrp.ShowCloseButton = False
                    showrp.ShowGroupTreeButton = False
                    showrp.ShowTextSearchButton = False
                    showrp.ShowZoomButton = False

                    showrp.Dock = DockStyle.Fill
                    frm.Controls.Add(showrp)
                    showrp.ReportSource = rpt
                    frm.ShowDialog()
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message & "  File " & TMPFILE & " not found.", "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    '-------------------------------------------------------
    Sub InvoiceList_P(ByVal cusFrom As String, ByVal cusTo As String, ByVal InvFrom As String, ByVal InvTo As String)
        ' Shows InvoiceList_P.rpt; although customers come first in the argument list, the invoice
        ' range fills slots 1 and 2 and the customer range fills slots 3 and 4.
        Me.WindowState = FormWindowState.Maximized
        Me.Cursor = Cursors.WaitCursor
        Module1.TMPFILE = "InvoiceList_P.rpt"
        Try
            Dim reportPath As String
            Dim report As New FrmPreviewReport
            Dim p_estimatenumber As String = ""
            Dim reportname As String = Module1.TMPFILE

            Me.WindowState = FormWindowState.Maximized
            Me.Cursor = Cursors.WaitCursor
            reportPath = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, reportname)
            rpt.Load(reportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
            r.LoginDatabase(rpt)
            report.ReportAttribute.Fomula = p_estimatenumber

            ' Four parameters need an upper bound of 4, since slot 0 is always left empty and
            ' skipped.
            report.ReportAttributeParameter = New FrmPreviewReport.Parameter(4) {}
            report.ReportAttributeParameter(1).ParameterName = "InvoiceFrom"
            report.ReportAttributeParameter(1).ParameterValue = InvFrom

            report.ReportAttributeParameter(2).ParameterName = "InvoiceTo"
            report.ReportAttributeParameter(2).ParameterValue = InvTo

            report.ReportAttributeParameter(3).ParameterName = "CustomerFrom"
            report.ReportAttributeParameter(3).ParameterValue = cusFrom

            report.ReportAttributeParameter(4).ParameterName = "CustomerTo"
            report.ReportAttributeParameter(4).ParameterValue = cusTo

            If Not report.ReportAttributeParameter Is Nothing Then
                For Each parm As FrmPreviewReport.Parameter In report.ReportAttributeParameter
                    If Not (parm.ParameterValue = String.Empty AndAlso parm.ParameterName = String.Empty) Then
                        rpt.SetParameterValue(parm.ParameterName, parm.ParameterValue)
                    End If
                Next
            End If
            report.Dispose()

            Using frm As New Form
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Maximized

                Using showrp As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                    showrp.ShowCloseButton = False
                    showrp.ShowGroupTreeButton = False
                    showrp.ShowTextSearchButton = False
                    showrp.ShowZoomButton = False

                    showrp.Dock = DockStyle.Fill
                    frm.Controls.Add(showrp)
                    showrp.ReportSource = rpt
                    frm.ShowDialog()
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message & "  File " & TMPFILE & " not found.", "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    '//////////////////////////////////////////////////////////////////////
    '/////////////Reciept Report for tax.
    '------------------------------By per day

    Sub ReceiptReport(ByVal book As String, ByVal booktax As String, ByVal date1 As String)
        ' Shows ARReceipt.rpt for one date; book goes to BOOK, date1 to DATE and booktax to BOOK2,
        ' so the slot order differs from the argument order.
        Me.WindowState = FormWindowState.Maximized
        Me.Cursor = Cursors.WaitCursor
        Module1.TMPFILE = "ARReceipt.rpt"
        Try
            Dim reportPath As String
            Dim report As New FrmPreviewReport
            Dim p_estimatenumber As String = ""
            Dim reportname As String = Module1.TMPFILE

            Me.WindowState = FormWindowState.Maximized
            Me.Cursor = Cursors.WaitCursor
            reportPath = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, reportname)
            rpt.Load(reportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
            r.LoginDatabase(rpt)
            ' As in pastereport, Refresh is called before the parameter values are set.
            rpt.Refresh()
            report.ReportAttribute.Fomula = p_estimatenumber

            ' Three parameters fill slots 1 to 3, and slot 0 stays empty.
            report.ReportAttributeParameter = New FrmPreviewReport.Parameter(3) {}
            report.ReportAttributeParameter(1).ParameterName = "BOOK"
            report.ReportAttributeParameter(1).ParameterValue = book

            report.ReportAttributeParameter(2).ParameterName = "DATE"
            report.ReportAttributeParameter(2).ParameterValue = date1

            report.ReportAttributeParameter(3).ParameterName = "BOOK2"
            report.ReportAttributeParameter(3).ParameterValue = booktax

            If Not report.ReportAttributeParameter Is Nothing Then
                For Each parm As FrmPreviewReport.Parameter In report.ReportAttributeParameter
                    If Not (parm.ParameterValue = String.Empty AndAlso parm.ParameterName = String.Empty) Then
                        rpt.SetParameterValue(parm.ParameterName, parm.ParameterValue)
                    End If
                Next
            End If
            report.Dispose()

            Using frm As New Form
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Maximized

                Using showrp As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                    showrp.ShowCloseButton = False
                    showrp.ShowGroupTreeButton = False
                    showrp.ShowTextSearchButton = False
                    showrp.ShowZoomButton = False


                    showrp.Dock = DockStyle.Fill
                    frm.Controls.Add(showrp)
                    showrp.ReportSource = rpt
                    frm.ShowDialog()
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message & "  File " & TMPFILE & " not found.", "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    '-------------------------------------------------By Date
    Sub Reportmonth_R(ByVal dte1, ByVal dte2, ByVal CusF, ByVal CusT, ByVal BillF, ByVal BillT)
        ' The arguments are untyped, so each one is converted to String when assigned to
        ' ParameterValue; a Date argument, for example, reaches the report as its current-culture
        ' text.
        Me.WindowState = FormWindowState.Maximized
        Me.Cursor = Cursors.WaitCursor
        ' Same layout as ReportPasteBill but loads Reportmonth_R.rpt, whose bill range parameters
        ' are named INVFROM and INVTO instead of BillFrom and BillTo.
        Module1.TMPFILE = "Reportmonth_R.rpt"
        Try
            Dim reportPath As String
            Dim report As New FrmPreviewReport
            Dim p_estimatenumber As String = ""
            Dim reportname As String = Module1.TMPFILE

            Me.WindowState = FormWindowState.Maximized
            Me.Cursor = Cursors.WaitCursor
            reportPath = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, reportname)
            rpt.Load(reportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
            r.LoginDatabase(rpt)
            report.ReportAttribute.Fomula = p_estimatenumber

            ' Six parameters use slots 1 to 6, the same layout as ReportPasteBill.
            report.ReportAttributeParameter = New FrmPreviewReport.Parameter(6) {}
            report.ReportAttributeParameter(1).ParameterName = "DATEFROM"
            report.ReportAttributeParameter(1).ParameterValue = dte1

            report.ReportAttributeParameter(2).ParameterName = "DATETO"
            report.ReportAttributeParameter(2).ParameterValue = dte2

            report.ReportAttributeParameter(3).ParameterName = "CustomerFrom"
            report.ReportAttributeParameter(3).ParameterValue = CusF

            report.ReportAttributeParameter(4).ParameterName = "CustomerTo"
            report.ReportAttributeParameter(4).ParameterValue = CusT

            report.ReportAttributeParameter(5).ParameterName = "INVFROM"
            report.ReportAttributeParameter(5).ParameterValue = BillF

            report.ReportAttributeParameter(6).ParameterName = "INVTO"
            report.ReportAttributeParameter(6).ParameterValue = BillT

            If Not report.ReportAttributeParameter Is Nothing Then
                For Each parm As FrmPreviewReport.Parameter In report.ReportAttributeParameter
                    If Not (parm.ParameterValue = String.Empty AndAlso parm.ParameterName = String.Empty) Then
                        rpt.SetParameterValue(parm.ParameterName, parm.ParameterValue)
                    End If
                Next
            End If
            report.Dispose()

            Using frm As New Form
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Maximized

                Using showrp As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                    showrp.ShowCloseButton = False
                    showrp.ShowGroupTreeButton = False
                    showrp.ShowTextSearchButton = False
                    showrp.ShowZoomButton = False

                    showrp.Dock = DockStyle.Fill
                    frm.Controls.Add(showrp)
                    showrp.ReportSource = rpt
                    frm.ShowDialog()
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message & "  File " & TMPFILE & " not found.", "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    '-------------------------------------------------------
    Sub InvoiceList_R(ByVal cusFrom As String, ByVal cusTo As String, ByVal InvFrom As String, ByVal InvTo As String)
        ' Shows InvoiceList_R.rpt with the same four parameter names and slot order as
        ' InvoiceList_P; only the file name differs.
        Me.WindowState = FormWindowState.Maximized
        Me.Cursor = Cursors.WaitCursor
        Module1.TMPFILE = "InvoiceList_R.rpt"
        Try
            Dim reportPath As String
            Dim report As New FrmPreviewReport
            Dim p_estimatenumber As String = ""
            Dim reportname As String = Module1.TMPFILE

            Me.WindowState = FormWindowState.Maximized
            Me.Cursor = Cursors.WaitCursor
            reportPath = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, reportname)
            rpt.Load(reportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
            r.LoginDatabase(rpt)
            report.ReportAttribute.Fomula = p_estimatenumber

            ' The invoice range goes into slots 1 and 2 and the customer range into slots 3 and 4,
            ' with slot 0 left empty.
            report.ReportAttributeParameter = New FrmPreviewReport.Parameter(4) {}
            report.ReportAttributeParameter(1).ParameterName = "InvoiceFrom"
            report.ReportAttributeParameter(1).ParameterValue = InvFrom

            report.ReportAttributeParameter(2).ParameterName = "InvoiceTo"
            report.ReportAttributeParameter(2).ParameterValue = InvTo

            report.ReportAttributeParameter(3).ParameterName = "CustomerFrom"
            report.ReportAttributeParameter(3).ParameterValue = cusFrom

            report.ReportAttributeParameter(4).ParameterName = "CustomerTo"
            report.ReportAttributeParameter(4).ParameterValue = cusTo

            If Not report.ReportAttributeParameter Is Nothing Then
                For Each parm As FrmPreviewReport.Parameter In report.ReportAttributeParameter
                    If Not (parm.ParameterValue = String.Empty AndAlso parm.ParameterName = String.Empty) Then
                        rpt.SetParameterValue(parm.ParameterName, parm.ParameterValue)
                    End If
                Next
            End If
            report.Dispose()

            Using frm As New Form
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.WindowState = FormWindowState.Maximized

                Using showrp As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                    showrp.ShowCloseButton = False
                    showrp.ShowGroupTreeButton = False
                    showrp.ShowTextSearchButton = False
                    showrp.ShowZoomButton = False

                    showrp.Dock = DockStyle.Fill
                    frm.Controls.Add(showrp)
                    showrp.ReportSource = rpt
                    frm.ShowDialog()
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message & "  File " & TMPFILE & " not found.", "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    '----------------------------------------------------------------------


End Class
