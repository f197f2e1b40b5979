' Opens Crystal Reports previews and points report tables at a database. LoginDatabase copies the
' server, database, Userid and password values, which are not declared in this class, onto every
' table of a report and of each subreport. The show methods each pack their arguments into named
' discrete parameters and hand them to a new FrmPreviewReport's viewer before showing it modally.
' showreport with six arguments also reads TMPFILE to pick which bill or invoice parameter names
' to send.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class Cls_report


    ''' <summary>
    ''' These are reused as the loop variables of LoginDatabase, so after a call they hold the last
    ''' table processed and its logon info.
    ''' </summary>
    Dim myLogin As CrystalDecisions.Shared.TableLogOnInfo

    Dim myTable As CrystalDecisions.CrystalReports.Engine.Table

    ''' <summary>
    ''' Writes the four connection values onto the logon info it is given and returns that same
    ''' object.
    ''' </summary>
    Private Function SetReportConnection(ByVal tblLogoninfo As CrystalDecisions.Shared.TableLogOnInfo) As CrystalDecisions.Shared.TableLogOnInfo
        tblLogoninfo.ConnectionInfo.ServerName = server
        tblLogoninfo.ConnectionInfo.DatabaseName = database
        tblLogoninfo.ConnectionInfo.UserID = Userid
        tblLogoninfo.ConnectionInfo.Password = password

        Return tblLogoninfo
    End Function

    Public Sub LoginDatabase(ByVal obj As Object)
        Try
            ' A password of Nothing is replaced with an empty string before it reaches any table's
            ' connection info.
            If password Is Nothing Then
                password = ""
            End If


            ' obj is late bound here, so it only needs a Database.Tables member. Each table's
            ' logon info is edited and then given back to the table through ApplyLogOnInfo.
            For Each myTable In obj.Database.Tables
                myLogin = myTable.LogOnInfo
                myLogin.ConnectionInfo.ServerName = server
                myLogin.ConnectionInfo.DatabaseName = database
                myLogin.ConnectionInfo.UserID = Userid
                myLogin.ConnectionInfo.Password = password
                myTable.ApplyLogOnInfo(myLogin)
            Next
            ' The cast throws when obj is not a ReportDocument. By then the main report's tables
            ' are already updated, and the catch below shows the error.
            Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(obj, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Dim I As Integer
            ' Subreports carry their own tables, so each one gets the same four values. With no
            ' subreports the loop body never runs.
            For I = 0 To rptDoc.Subreports.Count - 1
                For Each myTable In rptDoc.Subreports(I).Database.Tables
                    myLogin = myTable.LogOnInfo
                    myLogin.ConnectionInfo.ServerName = server
                    myLogin.ConnectionInfo.DatabaseName = database
                    myLogin.ConnectionInfo.UserID = Userid
                    myLogin.ConnectionInfo.Password = password
                    myTable.ApplyLogOnInfo(myLogin)

                Next
            Next
        Catch ex As Exception
            ' Failures are shown to the user and not rethrown, so the caller cannot tell whether
            ' every table was updated.
            MessageBox.Show(ex.Message, "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Sends DATE every time and BOOK only for a real book value, so a book of "*** NEW ***" sends
    ''' just DATE. A Nothing book compares equal to "" in Visual Basic, so it is skipped too.
    ''' </summary>
    Public Sub showpaste(ByVal book As String, ByVal date1 As String)
        ' These first instances are replaced before use; each parameter gets fresh objects so the
        ' collection does not hold the same field twice.
        Dim prmFields As New CrystalDecisions.Shared.ParameterFields()
        Dim prmDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim prmField As New CrystalDecisions.Shared.ParameterField

        If book <> "" And book <> "*** NEW ***" Then
            prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
            prmField = New CrystalDecisions.Shared.ParameterField
            prmField.ParameterFieldName = "BOOK"
            prmDiscrete.Value = book
            prmField.CurrentValues.Add(prmDiscrete)
            prmFields.Add(prmField)
        End If

        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "DATE"
        prmDiscrete.Value = date1
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)


        ' A new preview form is made for each call. The parameters are set on its viewer before
        ' ShowDialog, which blocks until the form is closed.
        Dim formshow As New FrmPreviewReport
        formshow.CrystalReportViewer1.ParameterFieldInfo = prmFields
        formshow.ShowDialog()

    End Sub

    ''' <summary>
    ''' Unlike showpaste, BOOK and BOOK2 are always sent. An empty or "*** NEW ***" value becomes an
    ''' empty string, so the report gets a value for both.
    ''' </summary>
    Public Sub showReceipt(ByVal book As String, ByVal book2 As String, ByVal date1 As String)
        Dim prmFields As New CrystalDecisions.Shared.ParameterFields()
        Dim prmDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim prmField As New CrystalDecisions.Shared.ParameterField

        If book <> "" And book <> "*** NEW ***" Then
            prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
            prmField = New CrystalDecisions.Shared.ParameterField
            prmField.ParameterFieldName = "BOOK"
            prmDiscrete.Value = book
            prmField.CurrentValues.Add(prmDiscrete)
            prmFields.Add(prmField)
        Else '*** NEW ***
            prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
            prmField = New CrystalDecisions.Shared.ParameterField
            prmField.ParameterFieldName = "BOOK"
            prmDiscrete.Value = ""
            prmField.CurrentValues.Add(prmDiscrete)
            prmFields.Add(prmField)
        End If

        ' BOOK2 follows the same rule as BOOK but is checked on its own, so one can be empty while
        ' the other holds a book.
        If book2 <> "" And book2 <> "*** NEW ***" Then
            prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
            prmField = New CrystalDecisions.Shared.ParameterField
            prmField.ParameterFieldName = "BOOK2"
            prmDiscrete.Value = book2
            prmField.CurrentValues.Add(prmDiscrete)
            prmFields.Add(prmField)
        Else '*** NEW ***
            prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
            prmField = New CrystalDecisions.Shared.ParameterField
            prmField.ParameterFieldName = "BOOK2"
            prmDiscrete.Value = ""
            prmField.CurrentValues.Add(prmDiscrete)
            prmFields.Add(prmField)
        End If


        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "DATE"
        prmDiscrete.Value = date1
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)


        Dim formshow As New FrmPreviewReport
        formshow.CrystalReportViewer1.ParameterFieldInfo = prmFields
        formshow.ShowDialog()

    End Sub

    'show report
    Public Sub showreport(ByVal datefrom As String, ByVal dateto As String, ByVal CusFrom As String, ByVal CusTo As String, ByVal BillFrom As String, ByVal BillTo As String)
        ' The date and customer ranges are sent on every call; the third pair depends on TMPFILE
        ' below.
        Dim prmFields As New CrystalDecisions.Shared.ParameterFields()
        Dim prmDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim prmField As New CrystalDecisions.Shared.ParameterField


        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "DATEFROM"
        prmDiscrete.Value = datefrom
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)

        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "DATETO"
        prmDiscrete.Value = dateto
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)

        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "CustomerFrom"
        prmDiscrete.Value = CusFrom
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)

        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "CustomerTo"
        prmDiscrete.Value = CusTo
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)

        ' The report file name picks the parameter names for the same two arguments.
        ' "Reportmonth_P.rpt" sends BillFrom and BillTo, "Reportmonth_R.rpt" sends INVFROM and
        ' INVTO, and any other name sends neither, so BillFrom and BillTo are then ignored.
        If TMPFILE = "Reportmonth_P.rpt" Then
            prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
            prmField = New CrystalDecisions.Shared.ParameterField
            prmField.ParameterFieldName = "BillFrom"
            prmDiscrete.Value = BillFrom
            prmField.CurrentValues.Add(prmDiscrete)
            prmFields.Add(prmField)

            prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
            prmField = New CrystalDecisions.Shared.ParameterField
            prmField.ParameterFieldName = "BillTo"
            prmDiscrete.Value = BillTo
            prmField.CurrentValues.Add(prmDiscrete)
            prmFields.Add(prmField)
        ElseIf TMPFILE = "Reportmonth_R.rpt" Then
            prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
            prmField = New CrystalDecisions.Shared.ParameterField
            prmField.ParameterFieldName = "INVFROM"
            prmDiscrete.Value = BillFrom
            prmField.CurrentValues.Add(prmDiscrete)
            prmFields.Add(prmField)

            prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
            prmField = New CrystalDecisions.Shared.ParameterField
            prmField.ParameterFieldName = "INVTO"
            prmDiscrete.Value = BillTo
            prmField.CurrentValues.Add(prmDiscrete)
            prmFields.Add(prmField)
        End If
        ' As in the other methods, the viewer receives the collected parameters before the modal
        ' preview opens.
        Dim formshow As New FrmPreviewReport
        formshow.CrystalReportViewer1.ParameterFieldInfo = prmFields
        formshow.ShowDialog()

    End Sub

    ''' <summary>
    ''' This overload has no date range and no TMPFILE check. It always sends four parameters and
    ''' names the invoice range InvoiceFrom and InvoiceTo, not INVFROM and INVTO.
    ''' </summary>
    Public Sub showreport(ByVal CusFrom As String, ByVal CusTo As String, ByVal InvFrom As String, ByVal InvTo As String)
        Dim prmFields As New CrystalDecisions.Shared.ParameterFields()
        Dim prmDiscrete As New CrystalDecisions.Shared.ParameterDiscreteValue
        Dim prmField As New CrystalDecisions.Shared.ParameterField

        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "CustomerFrom"
        prmDiscrete.Value = CusFrom
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)

        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "CustomerTo"
        prmDiscrete.Value = CusTo
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)

        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "InvoiceFrom"
        prmDiscrete.Value = InvFrom
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)

        prmDiscrete = New CrystalDecisions.Shared.ParameterDiscreteValue
        prmField = New CrystalDecisions.Shared.ParameterField
        prmField.ParameterFieldName = "InvoiceTo"
        prmDiscrete.Value = InvTo
        prmField.CurrentValues.Add(prmDiscrete)
        prmFields.Add(prmField)



        Dim formshow As New FrmPreviewReport
        formshow.CrystalReportViewer1.ParameterFieldInfo = prmFields
        formshow.ShowDialog()

    End Sub


End Class
