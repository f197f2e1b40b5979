' Declares a Windows Forms window with labels, a date picker, a custom grid and its columns,
' buttons, radio buttons, text boxes and nested panels. It also holds a reader for an ini file and
' three database connection objects. The constructor runs InitializeComponent before anything
' else, and Dispose releases the designer's component container before handing off to the base
' form.
Imports Microsoft.Office.Interop
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmReceiptBill
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Friend WithEvents lets event handlers in this partial class bind through Handles clauses.
	''' Each field stays Nothing until InitializeComponent assigns it.
	''' </summary>
	Friend WithEvents lbl2 As System.Windows.Forms.Label
	Friend WithEvents lbl3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents dtepaste As System.Windows.Forms.DateTimePicker
	''' <summary>
	''' The grid type comes from BaseClass. The column fields declared below are separate objects,
	''' and their declaration order does not set the order they appear in.
	''' </summary>
	Friend WithEvents datag5 As BaseClass.BaseGridview
	Friend WithEvents btnfind1 As System.Windows.Forms.Button
	Friend WithEvents btnfind2 As System.Windows.Forms.Button
	Friend WithEvents print As System.Windows.Forms.Button
	Friend WithEvents close1 As System.Windows.Forms.Button
	Friend WithEvents btndelete As System.Windows.Forms.Button
	Friend WithEvents chk5 As System.Windows.Forms.CheckBox
	Friend WithEvents btnSave As System.Windows.Forms.Button
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents Panel6 As System.Windows.Forms.Panel
	Friend WithEvents Panel7 As System.Windows.Forms.Panel
	Friend WithEvents Panel5 As System.Windows.Forms.Panel
	Friend WithEvents Panel12 As System.Windows.Forms.Panel
	Friend WithEvents tx_RunTax As System.Windows.Forms.TextBox
	Friend WithEvents tx_RunReceipt As System.Windows.Forms.TextBox
	Friend WithEvents Ra_Tax As System.Windows.Forms.RadioButton
	Friend WithEvents Ra_Receipt As System.Windows.Forms.RadioButton
	Friend WithEvents BtNew As System.Windows.Forms.Button
	Friend WithEvents Panel13 As System.Windows.Forms.Panel
	Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents BaseLineSeparate2 As BaseClass.BaseLineSeparate
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents BTMANY As System.Windows.Forms.Button
    ''' <summary>
    ''' Column8 is the only checkbox column among these. All of the others, CBILLID included, are
    ''' text columns.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CBILLID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Field initializers like these run on every New before the constructor body, so the helper
    ''' objects exist before InitializeComponent is called.
    ''' </summary>
    Private c As New Cls_conn
    Private wr As New Cls_file
    Private r As New Cls_report
    ''' <summary>
    ''' The saved flag starts as False on each new instance of the form.
    ''' </summary>
    Dim saved As Boolean = False
    ''' <summary>
    ''' The ini path is built from the folder the executable runs in plus a fixed file name, and it
    ''' is fixed when the form is created.
    ''' </summary>
    Dim F As New BaseClass.FILEIO(My.Application.Info.DirectoryPath & "\FMSCONN.ini")
    Private CN As New ADODB.Connection  '//#A560119-01 เชื่อมต่อฐานข้อมูล
    Private CC As New ADODB.Connection  '//#A560119-01 เชื่อมต่อฐานข้อมูล
    ''' <summary>
    ''' Creating an ADODB.Connection with New does not open it, so these connections still need a
    ''' connection string and Open before use.
    ''' </summary>
    Private C0 As New ADODB.Connection  '//rt_bill
    Public tmpPaste As String = ""
    ''' <summary>
    ''' In Visual Basic a single As clause types every name in the list, so all five are String and
    ''' start as Nothing.
    ''' </summary>
    Dim com1, com2, com3, com4, com5 As String

    ''' <summary>
    ''' InitializeComponent has to run first, because the control fields are empty until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, as on the finalizer path, the components container is left
        ' alone and only the base cleanup runs.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
