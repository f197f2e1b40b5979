' Helpers for forms: setcombo refills a ComboBox from a DataTable's first column, CreateNewFolder
' makes a folder through the COM FileSystemObject and reports whether it did, and three functions
' turn yyyymmdd text or numbers into dd/MM/yyyy strings or a Date.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data.OleDb
Public Class Cls_conn


    'เมนูกล่องข้อความ
    Sub setcombo(ByRef combo As ComboBox, ByVal dt1 As DataTable, ByVal first As String)

        combo.Items.Clear()
        ' An empty first adds no leading item; otherwise it is listed first and shown as the
        ' current text.
        If first <> "" Then
            combo.Items.Add(first)
            combo.Text = first
        End If

        If dt1.Rows.Count <> 0 Then

            Dim txtcode As String
            For k As Integer = 0 To dt1.Rows.Count - 1
                txtcode = dt1.Rows(k).Item(0)
                combo.Items.Add(txtcode)
            Next
        End If
    End Sub

    Function CreateNewFolder(ByVal Path, ByVal NewFolderName)
        Dim fso, ThePath
        fso = CreateObject("Scripting.FileSystemObject")
        ' Path is joined without a separator, so it must end with one: "C:\data\" and "Out" give
        ' "C:\data\Out".
        ThePath = Path & NewFolderName

        If Not fso.FolderExists(ThePath) Then
            fso.CreateFolder(ThePath)
            CreateNewFolder = True
        Else
            CreateNewFolder = False
        End If
        fso = Nothing
    End Function

    ''' <summary>
    ''' D must be a whole eight-digit yyyymmdd; its year, month and day make the date that Format
    ''' writes as day/month/year, so 20240315 gives "15/03/2024".
    ''' </summary>
    Public Function ConvertToDate(ByVal D As Double) As String
        Return Format(DateSerial(Left(D, 4), Mid(D, 5, 2), Right(D, 2)), "dd/MM/yyyy")
    End Function
    Function FormatDate(ByVal datex As String) As String
        Dim yearText As String, dayText As String, monthText As String

        dayText = Trim(datex)
        yearText = Left(dayText, 4)
        monthText = Mid(dayText, 5, 2)
        dayText = Right(dayText, 2)

        Return (dayText & "/" & monthText & "/" & yearText)

    End Function
    Function FormatDateToDate(ByVal datex As String) As Date
        Dim yearText As String, dayText As String, monthText As String

        dayText = Trim(datex)
        yearText = Left(dayText, 4)
        monthText = Mid(dayText, 5, 2)
        dayText = Right(dayText, 2)

        dayText = (dayText & "/" & monthText & "/" & yearText)
        ' CDate reads the built day/month/year text by the current culture, so "20240315" becomes
        ' 15 March 2024 only where day-first dates apply.
        Return CDate(dayText)
    End Function
End Class
