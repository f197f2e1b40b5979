' Shows progress on a form while a long task runs. A header label holds a status message, and a
' progress bar with a percent label moves forward in steps. Both setters call Application.DoEvents
' so the form can repaint while the caller keeps the UI thread busy.
Imports Microsoft.Office.Interop
Public Class VerifyData

    Private strExcelExtension As String = ".xls"
    ''' <summary>
    ''' Date stamp in year, two-digit month, two-digit day order (month 3 becomes "03"), fixed once
    ''' when the instance is created.
    ''' </summary>
    Private strCurrentDate As String = Now.Year.ToString & Format(Now.Month, "00") & Format(Now.Day, "00")
    Private DayCount As Integer = 0
    Private DuplicateInv As New Collection
    Private OPF As New Collection
    Private APVEN As New Collection
    Private IDVEND As New Collection
    Private AccTID As New Collection
    Private CApplication As New Collection
    Private _CustomTime As New Date
    Private _UseMGE As Boolean
    Private ManulExport As String
    Private cmdMode As Boolean

    Public Event NonVisabled(ByVal Value As Boolean)
    Public Event NonText(ByVal Value As String)

    Public NotLoad As Boolean = True
    Public IsError As Boolean = False
    Public LastABBFULL As Integer = 0

    Public Sub SetTextHeader(ByVal value As String)
        Me.LBDhead.Text = value
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Adds value to the bar and clamps at Maximum. For example, Value 90 plus 15 with Maximum 100
    ''' gives 100 and "100 %".
    ''' </summary>
    Public Sub SetTextPersenHeader(ByVal value As Integer)
        Try
            If Me.PBhead.Value + value < Me.PBhead.Maximum Then
                Me.PBhead.Value = Me.PBhead.Value + value
            ElseIf Me.PBhead.Value + value >= Me.PBhead.Maximum Then
                Me.PBhead.Value = Me.PBhead.Maximum
            End If
            Dim percentDone As Double
            percentDone = Math.Round((Me.PBhead.Value * 100) / Me.PBhead.Maximum, 2)
            ' Format "#" turns zero into an empty string, so "0 %" is written explicitly.
            If percentDone.ToString("#") = "" Then
                Me.LBPhead.Text = "0 %"
            Else
                percentDone = Math.Round((Me.PBhead.Value * 100) / Me.PBhead.Maximum, 2)
                Me.LBPhead.Text = percentDone.ToString("#") & " %"
            End If


            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub VerifyData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

End Class
