''' <summary>
''' Help window for one manual file: it names the file, its kind and its size. A missing file
''' throws from the constructor, so the caller can fall back to another file.
''' </summary>
Public Class frmHelp

    Public Sub New(ByVal path As String, ByVal kind As String)
        If Not System.IO.File.Exists(path) Then
            Throw New System.IO.FileNotFoundException("ไม่พบไฟล์คู่มือ " & path, path)
        End If
        InitializeComponent()
        Dim fi As New System.IO.FileInfo(path)
        ' The name is taken after the last separator of either kind, so a path with backslashes
        ' shows the same title on every system.
        Me.Text = "Help - " & System.IO.Path.GetFileNameWithoutExtension(path.Substring(path.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1))
        txtFile.Text = path
        lblKind.Text = "ชนิด : " & kind
        lblSize.Text = "ขนาด : " & fi.Length.ToString("#,##0") & " bytes"
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
