' Edits the five comment values kept in the CONFIG_COMMENT table, using the ADO connection CC.
' Load reads the first row into five text boxes and locks them. btnUpdate unlocks the boxes.
' btnSave writes the trimmed text back as an update or an insert, chosen by sStatus, which starts
' empty and becomes "Update" once a row is known to exist. Each handler writes its errors to a
' daily log file in the application folder.
Imports BaseClass

Public Class FrmConfig_Comment

    Dim strsql As String
    Dim c As New Cls_conn
    Dim wr As New Cls_file
    Dim r As New Cls_report
    Dim CN As New ADODB.Connection
    ''' <summary>
    ''' CC is the only connection the handlers use. Load and Save each open it from SITDAT only when
    ''' it is not already open.
    ''' </summary>
    Dim CC As New ADODB.Connection

    ' add ADO connect 
    Dim sStatus As String = ""


    Private Sub FrmConfig_Comment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The connection is opened before the Try, so an error from Open is not caught or logged
        ' by this handler.
        If CC.State <> ADODB.ObjectStateEnum.adStateOpen Then CC.Open(SITDAT)

        Try

            Dim strsql As String = "select COM1,COM2,COM3,COM4,COM5 from CONFIG_COMMENT "
            ' Only row 0 of the returned DataTable is read, so any further rows are ignored.
            Dim dt As DataTable = (New BaseClass.BaseODBCIO(strsql, CC)).options.QueryDT

            ' An empty table leaves the boxes enabled and sStatus empty, so the next Save takes
            ' the insert branch.
            If dt.Rows.Count = 0 Then Exit Sub


            Dim sCom1, sCom2, sCom3, sCom4, sCom5 As String


            ' ToString turns a DBNull column into an empty string, so the Trim calls below do not
            ' fail on null columns.
            sCom1 = dt.Rows(0)("COM1").ToString()
            sCom2 = dt.Rows(0)("COM2").ToString()
            sCom3 = dt.Rows(0)("COM3").ToString()
            sCom4 = dt.Rows(0)("COM4").ToString()
            sCom5 = dt.Rows(0)("COM5").ToString()

            txtCom1.Text = sCom1.Trim()
            txtCom2.Text = sCom2.Trim()
            txtCom3.Text = sCom3.Trim()
            txtCom4.Text = sCom4.Trim()
            txtCom5.Text = sCom5.Trim()

            ' Boxes stay read-only until btnUpdate unlocks them. The row exists, so Save updates it.
            txtCom1.Enabled = False
            txtCom2.Enabled = False
            txtCom3.Enabled = False
            txtCom4.Enabled = False
            txtCom5.Enabled = False
            sStatus = "Update"


        Catch ex As Exception
            ' One log file per day, named from year, month and day, month and day two digits each.
            wr.writefile(Application.StartupPath & "\\", "log" & DateTime.Today.Year & DateTime.Today.Month.ToString("00") & DateTime.Today.Day.ToString("00") & ".txt", DateTime.Now.ToString & " " & "Load_Config_Comment " & ex.Source & ":" & ex.Message)
        End Try

        ' This is reached both on success and after a logged exception, because the Catch does not
        ' rethrow.
        CC.Close()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ' Save, or a Load that finds the table empty, leaves CC open; it is closed with the form.
    Private Sub FrmConfig_Comment_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If CC.State = ADODB.ObjectStateEnum.adStateOpen Then CC.Close()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal: it's becomes
    ''' it''s. Nothing becomes an empty string, so an empty box is saved as ''.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try


            Dim strsql As String

            Dim sCom1, sCom2, sCom3, sCom4, sCom5 As String


            ' Values are trimmed before saving, the same as Load trims them for display.
            sCom1 = txtCom1.Text.Trim()
            sCom2 = txtCom2.Text.Trim()
            sCom3 = txtCom3.Text.Trim()
            sCom4 = txtCom4.Text.Trim()
            sCom5 = txtCom5.Text.Trim()


            ' The connection is reopened here because a successful Load closes CC after reading.
            If CC.State <> ADODB.ObjectStateEnum.adStateOpen Then CC.Open(SITDAT)


            ' sStatus is set by btnUpdate, by Load when it finds the row and by the first insert,
            ' and never cleared, so once the row exists every later Save updates.
            If sStatus = "Update" Then
                ' The statement has no row filter, so every row in the table receives the same
                ' five values.
                strsql = " update CONFIG_COMMENT set COM1= '" & SqlText(sCom1) & "',COM2= '" & SqlText(sCom2) & "',COM3= '" & SqlText(sCom3) & "',COM4= '" & SqlText(sCom4) & "',COM5= '" & SqlText(sCom5) & "'"
                CC.Execute(strsql)

                ' If Execute throws, these lines are skipped and the boxes stay editable for
                ' another try.
                txtCom1.Enabled = False
                txtCom2.Enabled = False
                txtCom3.Enabled = False
                txtCom4.Enabled = False
                txtCom5.Enabled = False

                MessageBox.Show("แก้ไขข้อมูลเรียบร้อยแล้ว", "ประมวลผล...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Reached only while the table has no row, so the first Save adds it.
                strsql = ("insert into CONFIG_COMMENT (COM1,COM2,COM3,COM4,COM5) values " & _
                           "('" & SqlText(sCom1) & "'," & _
                           "'" & SqlText(sCom2) & "'," & _
                           "'" & SqlText(sCom3) & "'," & _
                           "'" & SqlText(sCom4) & "'," & _
                           "'" & SqlText(sCom5) & "')")
                CC.Execute(strsql)
                ' sStatus is set only after Execute succeeds, so a failed insert leaves it empty
                ' and the next Save tries the insert again.
                sStatus = "Update"

                txtCom1.Enabled = False
                txtCom2.Enabled = False
                txtCom3.Enabled = False
                txtCom4.Enabled = False
                txtCom5.Enabled = False

                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", "ประมวลผล...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            ' Save logs the error and also shows it in a message box; Load and btnUpdate only log.
            wr.writefile(Application.StartupPath & "\\", "log" & DateTime.Today.Year & DateTime.Today.Month.ToString("00") & DateTime.Today.Day.ToString("00") & ".txt", DateTime.Now.ToString & " " & "Save_Config_Comment " & ex.Source & ":" & ex.Message)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try

            ' From now on Save takes the update branch, whatever Load found.
            sStatus = "Update"

            txtCom1.Enabled = True
            txtCom2.Enabled = True
            txtCom3.Enabled = True
            txtCom4.Enabled = True
            txtCom5.Enabled = True


        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & DateTime.Today.Year & DateTime.Today.Month.ToString("00") & DateTime.Today.Day.ToString("00") & ".txt", DateTime.Now.ToString & " " & "Update_Config_Comment " & ex.Source & ":" & ex.Message)
        End Try
    End Sub
End Class
