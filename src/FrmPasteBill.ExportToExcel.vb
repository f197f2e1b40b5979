' Exports the selected rows of the Ck1 grid to a new Excel workbook through Office interop,
' showing progress in a VerifyData dialog. The workbook is created and saved at the requested
' path, then reopened. A header row is written to Sheet1, and each qualifying grid row is written
' below it with numeric and date formatting. The workbook is then saved and Excel is shut down
' with its COM references released. On any runtime error, ErrHand closes Excel and removes the
' partly written file.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine

Imports Excel = Microsoft.Office.Interop.Excel

Imports System.Globalization.DateTimeFormatInfo

Partial Public Class FrmPasteBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form's Ck1 grid and the nRow field, and writes to nRow. Nothing is assigned to the
    ''' return value, so callers get no result from it.
    ''' </summary>
    Private Function ExportToExcel(ByVal ExcelPath As String)
        ' On any runtime error, ErrHand shows a message and then deletes the file at ExcelPath
        ' instead of keeping a partial export.
        On Error GoTo ErrHand
        Dim _row As Integer
        Dim progress As New VerifyData
        progress.Show()
        progress.PBhead.Maximum = 100
        progress.SetTextHeader("Loading...")
        Dim xlApp As Excel.Application = Nothing
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing
        ' Switches the current thread to en-US for the whole export, and the culture is not
        ' restored afterwards, so later code on this thread also runs under en-US.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        'Start Excel and get Application object.
        xlApp = New Excel.ApplicationClass

        ' Late-bound creation is tried only if the early-bound constructor gave back Nothing.
        If xlApp Is Nothing Then xlApp = CreateObject("Excel.Application")
        xlWorkBook = xlApp.Workbooks.Add
        ' Saving right away gives the workbook its path, so the later Save() writes to ExcelPath.
        xlWorkBook.SaveAs(ExcelPath)
        xlWorkBook.Close()

        xlWorkBook = xlApp.Workbooks.Open(ExcelPath)
        ' Expects the new workbook's first sheet to be named "Sheet1". If that name is not found,
        ' the lookup fails and control jumps to ErrHand.
        With xlWorkBook.Sheets("Sheet1")
            .cells(1, 1).value = "ลำดับ"
            .cells(1, 1).columnwidth = 8
            .Cells(1, 1).Font.Size = 8

            .Cells(1, 2).Value = "รหัสลูกค้า"
            .Cells(1, 2).ColumnWidth = 8
            .Cells(1, 2).Font.Size = 8

            .Cells(1, 3).Value = "เลขที่บิล"
            .Cells(1, 3).ColumnWidth = 15
            .Cells(1, 3).Font.Size = 8

            progress.SetTextPersenHeader(10)

            .Cells(1, 4).Value = "เลขที่ใบสั่งซื้อ"
            .Cells(1, 4).ColumnWidth = 14.86
            .Cells(1, 4).Font.Size = 8

            .Cells(1, 5).Value = "วันที่"
            .Cells(1, 5).ColumnWidth = 10
            .Cells(1, 5).Font.Size = 8

            .Cells(1, 6).Value = "TAX Base"
            .Cells(1, 6).ColumnWidth = 10
            .Cells(1, 6).Font.Size = 8

            .Cells(1, 7).Value = "VAT"
            .Cells(1, 7).ColumnWidth = 10
            .Cells(1, 7).Font.Size = 8

            .Cells(1, 8).Value = "จำนวนเงิน"
            .Cells(1, 8).ColumnWidth = 15.57
            .Cells(1, 8).Font.Size = 8

            .Cells(1, 9).Value = "Remark"
            .Cells(1, 9).ColumnWidth = 15.57
            .Cells(1, 9).Font.Size = 8
            progress.SetTextPersenHeader(20)
        End With
        Dim x As Integer
        progress.SetTextPersenHeader(5)
        On Error GoTo ErrHand
        ' Row 1 holds the headers, so data starts at row 2.
        nRow = 2
        For x = 0 To Ck1.Rows.Count - 1
            ' A row is exported only when column 0 is non-empty and the checkbox in column 7 is
            ' True. Other rows are skipped without using a sheet row.
            If Ck1.Item(0, x).Value <> "" And Ck1.Item(7, x).Value = True Then
                With xlWorkBook.Sheets("Sheet1").Cells(nRow, 1)
                    ' The sequence number is the sheet row minus one, so the third exported row,
                    ' at sheet row 4, is numbered 3.
                    .Value = (nRow - 1).ToString
                    .HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
                    .Font.Size = 8
                End With
#Region "RECV"

                With xlWorkBook.Sheets("Sheet1").Cells(nRow, 2)
                    .Value = Ck1.Item(0, x).Value.ToString
                    .Font.Size = 8
                End With

                With xlWorkBook.Sheets("Sheet1").Cells(nRow, 3)
                    .Value = Ck1.Item(1, x).Value.ToString
                    .Font.Size = 8
                    ' Pads a numeric bill number to seven digits, for example 123 is shown as
                    ' 0000123.
                    .NumberFormat = "0000000"
                    .HorizontalAlignment = Excel.XlVAlign.xlVAlignDistributed
                End With

                With xlWorkBook.Sheets("Sheet1").Cells(nRow, 4)
                    .Value = Ck1.Item(2, x).Value.ToString
                    .Font.Size = 8
                    .HorizontalAlignment = Excel.XlVAlign.xlVAlignDistributed
                End With

                With xlWorkBook.Sheets("Sheet1").Cells(nRow, 5)
                    Dim sdat As String = Ck1.Item(3, x).Value.ToString()
                    Dim cult As New System.Globalization.DateTimeFormatInfo
                    cult.ShortDatePattern = "dd/MM/yyyy"

                    ' The grid text must be exactly day/month/four-digit year. Any other text
                    ' throws, and control goes to ErrHand, which discards the whole file.
                    Dim d1 As System.DateTime = System.DateTime.ParseExact(sdat, "dd/MM/yyyy", cult)

                    ' Stores a real DateTime rather than text, so Excel can sort and filter the
                    ' column as dates.
                    .Value = d1
                    .NumberFormat = "dd/mm/yyyy"

                    .Font.Size = 8
                    .HorizontalAlignment = Excel.XlVAlign.xlVAlignCenter
                End With

                With xlWorkBook.Sheets("Sheet1").Cells(nRow, 6)
                    ' Converts the column 10 text to Decimal and rounds it to two places, for
                    ' example "1234.567" becomes 1234.57. With the "#.00" format, 0.5 is shown as
                    ' ".50".
                    .Value = Math.Round(CDec(Ck1.Item(10, x).Value.ToString), 2)
                    .NumberFormat = "#.00"
                    .Font.Size = 8
                End With

                With xlWorkBook.Sheets("Sheet1").Cells(nRow, 7)
                    .Value = Math.Round(CDec(Ck1.Item(9, x).Value.ToString), 2)
                    .NumberFormat = "#.00"
                    .Font.Size = 8
                End With

                With xlWorkBook.Sheets("Sheet1").Cells(nRow, 8)
                    .Value = Math.Round(CDec(Ck1.Item(5, x).Value.ToString), 2)
                    .NumberFormat = "#.00"
                    .Font.Size = 8
                End With

                With xlWorkBook.Sheets("Sheet1").Cells(nRow, 9)
                    ' The comment column is looked up by name rather than index. A missing value
                    ' becomes an empty cell.
                    If Ck1.Item("Comment1", x).Value Is Nothing Then
                        .Value = ""
                    Else
                        .Value = Ck1.Item("Comment1", x).Value
                    End If

                    .NumberFormat = "#.00"
                    .Font.Size = 8
                End With
#End Region

                nRow += 1
            End If
        Next

        progress.SetTextPersenHeader(40)

        ' _row is never set in this method, so it stays 0 and nRow ends at 1.
        nRow = _row + 1
        ' Writes to ExcelPath, the path that SaveAs gave the workbook earlier.
        xlWorkBook.Save()
        xlWorkBook.Close()
        xlApp.Quit()

        ' Releasing the COM references and then collecting twice lets the Excel process end after
        ' Quit. releaseObject ignores an object that is not a COM object.
        releaseObject(xlWorkBook)
        releaseObject(xlApp)

        xlWorkBook = Nothing
        xlApp = Nothing

        GC.GetTotalMemory(False)
        GC.Collect()
        ' All pending finalizers should be ran before checking therefore:
        GC.WaitForPendingFinalizers()
        GC.Collect() ' Collect again to actually free everything.
        GC.GetTotalMemory(True)
        ' These repeat calls run after the variables were set to Nothing. The worksheet variable
        ' was never assigned.
        releaseObject(xlApp)
        releaseObject(xlWorkBook)
        releaseObject(xlWorkSheet)
        KillExcel()
        progress.SetTextPersenHeader(25)
        MsgBox("Export Completed." & vbCrLf & "File : " & ExcelPath, MsgBoxStyle.Information, "ReportGenerator")
        progress.Close()
        Exit Function
ErrHand:
        MsgBox(Err.Description & "Export data", MsgBoxStyle.Critical, "ReportGenerator")
        ' The workbook is saved and closed first, so Excel no longer holds the file when Kill
        ' deletes it.
        If xlWorkBook IsNot Nothing AndAlso System.IO.File.Exists(ExcelPath) Then
            xlWorkBook.Save()
            xlWorkBook.Close()
            Kill(ExcelPath)
        End If
        ' Quits Excel whether or not a workbook was created, so no hidden instance is left after
        ' an early failure.
        If xlApp IsNot Nothing Then xlApp.Quit()
        releaseObject(xlWorkBook)
        releaseObject(xlApp)
        progress.Close()
    End Function

End Class
