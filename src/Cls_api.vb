''' <summary>
''' Reads values from an ini file such as FMSCONN.ini. Callers join the folder and the file name
''' with a doubled backslash, which Windows takes as one separator, so the path is passed on as it
''' is.
''' </summary>
Public Class Cls_api
    Private F As BaseClass.FILEIO

    Public Sub New(ByVal path As String)
        F = New BaseClass.FILEIO(path)
    End Sub

    ''' <summary>
    ''' Returns the value of key in [section], or def when the file, the section or the key is
    ''' missing.
    ''' </summary>
    Public Function GetString(ByVal section As String, ByVal key As String, ByVal def As String) As String
        Return F.GetPrivateProfileString(section, key, def)
    End Function
End Class
