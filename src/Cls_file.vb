Imports System.IO

Public Class Cls_file
    ''' <summary>
    ''' Appends to the file or creates it, and returns False on any exception after writing it to
    ''' the console.
    ''' </summary>
    Public Function writefile(ByVal path As String, ByVal filename As String, ByVal message As String) As Boolean
        Dim sw As System.IO.StreamWriter
        Try
            ' path and filename are joined directly, so path needs a trailing separator.
            If System.IO.File.Exists(path + filename) Then

                sw = System.IO.File.AppendText(path + filename)
                sw.WriteLine(message)

                sw.Close()

                sw.Dispose()
            Else

                sw = System.IO.File.CreateText(path + filename)
                sw.WriteLine(message)
                sw.Dispose()
            End If
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.Data.ToString + ": " + ex.Source + ": " + ex.Message)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' With "C:\out\" and "bill.txt" taken, the tries run bill_1.txt, bill_2.txt and so on, and the
    ''' first free name is returned.
    ''' </summary>
    Public Function ChangeDuplicateName(ByVal path As String, ByVal filename As String) As String
        Dim val As Integer = 1
        ChangeDuplicateName = path & filename
        Do While File.Exists(ChangeDuplicateName)
            If val = 1 Then
                ' The first try puts "_1" before every dot in the file name; the folder path stays
                ' as it is.
                ChangeDuplicateName = path & filename.Replace(".", "_" & val & ".")
            Else
                ' Each later try swaps the previous number before the dot in the file name for the
                ' next one, for example "_1." becomes "_2.".
                ChangeDuplicateName = path & Mid(ChangeDuplicateName, Len(path) + 1).Replace(val - 1 & ".", val & ".")
            End If
            val += 1
        Loop
    End Function
End Class
