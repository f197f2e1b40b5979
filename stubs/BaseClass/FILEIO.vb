' Replacement for the maker's library BaseClass, written from its callers: FILEIO reads and writes
' one INI file by the Windows profile rules.
Imports System.IO

''' <summary>
''' An INI file: sections and keys are found without regard to case, names and values are trimmed,
''' lines that start with ; are comments. A missing file, section or key gives the default; a write
''' creates the file, the section or the key as needed.
''' </summary>
Public Class FILEIO
    Private ReadOnly FilePath As String

    ''' <summary>
    ''' Callers join paths with "\"; elsewhere than Windows it becomes the local separator, so the
    ''' file is found without MONO_IOMAP. Nothing is opened here, so the constructor never fails.
    ''' </summary>
    Public Sub New(ByVal path As String)
        FilePath = If(path, "")
        If IO.Path.DirectorySeparatorChar <> "\"c Then FilePath = FilePath.Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Sub

    Public Function GetPrivateProfileString(ByVal section As String, ByVal key As String, ByVal [default] As String) As String
        Dim lines As List(Of String) = ReadLines()
        Dim i As Integer = FindKey(lines, section, key)
        If i < 0 Then Return If([default], "").Trim()
        Dim value As String = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
        ' As Windows does, one pair of surrounding quotes is removed.
        If value.Length >= 2 AndAlso (value(0) = """"c OrElse value(0) = "'"c) AndAlso value(value.Length - 1) = value(0) Then
            value = value.Substring(1, value.Length - 2)
        End If
        Return value
    End Function

    Public Sub WritePrivateProfileString(ByVal section As String, ByVal key As String, ByVal value As String)
        Dim lines As List(Of String) = ReadLines()
        Dim entry As String = key.Trim() & "=" & If(value, "")
        Dim i As Integer = FindKey(lines, section, key)
        If i >= 0 Then
            ' The key keeps the spelling it has in the file.
            lines(i) = lines(i).Substring(0, lines(i).IndexOf("="c)).Trim() & "=" & If(value, "")
        Else
            Dim s As Integer = FindSection(lines, section)
            If s < 0 Then
                lines.Add("[" & section.Trim() & "]")
                lines.Add(entry)
            Else
                ' The new key goes after the last non-blank line of its section.
                Dim last As Integer = s
                For j As Integer = s + 1 To lines.Count - 1
                    If SectionName(lines(j)) IsNot Nothing Then Exit For
                    If lines(j).Trim() <> "" Then last = j
                Next
                lines.Insert(last + 1, entry)
            End If
        End If
        File.WriteAllLines(FilePath, lines)
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not File.Exists(FilePath) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(FilePath))
    End Function

    ''' <summary>The name of a [section] line, or Nothing for any other line.</summary>
    Private Shared Function SectionName(ByVal line As String) As String
        Dim t As String = line.Trim()
        If Not t.StartsWith("[") OrElse t.IndexOf("]"c) < 0 Then Return Nothing
        Return t.Substring(1, t.IndexOf("]"c) - 1).Trim()
    End Function

    Private Shared Function FindSection(ByVal lines As List(Of String), ByVal section As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If String.Equals(SectionName(lines(i)), section.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Shared Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String) As Integer
        Dim s As Integer = FindSection(lines, section)
        If s < 0 Then Return -1
        For i As Integer = s + 1 To lines.Count - 1
            If SectionName(lines(i)) IsNot Nothing Then Exit For
            Dim t As String = lines(i).Trim()
            If t.StartsWith(";") OrElse t.IndexOf("="c) < 0 Then Continue For
            If String.Equals(t.Substring(0, t.IndexOf("="c)).Trim(), key.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function
End Class
