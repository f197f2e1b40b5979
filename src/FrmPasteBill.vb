' Builds the form's controls in the constructor, releases the designer component container on
' disposal, and declares the form-wide state its other members share, including a frmCombo
' instance whose events the form can handle.
Imports BaseClass
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ADODB
Imports Microsoft.Office.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPasteBill
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are freed only when disposing is true and the container exists; any other
        ' call goes straight to the base form's Dispose.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim c As New Cls_conn
    Dim wr As New Cls_file
    Dim r As New Cls_report
    Dim CanPrint As Boolean = False
    Private nRow As Integer
    Dim Order As String = ""
    Private F As New FILEIO(My.Application.Info.DirectoryPath + "\FMSCONN.ini")
    Dim CN As New ADODB.Connection
    Dim CC As New ADODB.Connection
    Dim C0 As New ADODB.Connection
    Public TmpPASTE As String = ""
    Private SqlCondition As String = ""
    Public WithEvents Frm As New frmCombo

End Class
