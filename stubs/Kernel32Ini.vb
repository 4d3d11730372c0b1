' Stand-in for KERNEL32's GetPrivateProfileString and WritePrivateProfileString, which Mono does
' not have. Same names and parameters, so getIniFileString / putIniFileString call it unchanged.
' The INI file is read and written as Shift_JIS; sections and keys match without regard to case.
Imports System.IO
Imports System.Text

''' <summary>
''' Each call loads the whole INI file and FindKey finds the key's line or its section's end; a
''' write saves the whole file again.
''' </summary>
Module Kernel32Ini

    Private ReadOnly IniEncoding As Encoding = Encoding.GetEncoding("Shift_JIS")

    Private Function IniPath(ByVal lpFileName As String) As String
        Return lpFileName.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ' Index of the key's line in the section, or -1; sectionEnd is the line after the section.
    Private Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, ByRef sectionEnd As Integer) As Integer
        Dim inSection As Boolean = False
        sectionEnd = -1
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                If inSection Then Return -1
                inSection = String.Equals(t.Substring(1, t.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then sectionEnd = i + 1
            ElseIf inSection Then
                If t <> "" Then sectionEnd = i + 1
                Dim eq As Integer = t.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(t.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function

    Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim value As String = lpDefault
        Dim path As String = IniPath(lpFileName)
        If File.Exists(path) Then
            Dim lines As New List(Of String)(File.ReadAllLines(path, IniEncoding))
            Dim sectionEnd As Integer
            Dim i As Integer = FindKey(lines, lpAppName, lpKeyName, sectionEnd)
            If i >= 0 Then value = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
        End If
        If value.Length > nSize - 1 Then value = value.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString.Length = 0
        lpReturnedString.Append(value)
        Return value.Length
    End Function

    Public Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Try
            Dim path As String = IniPath(lpFileName)
            Dim lines As New List(Of String)
            If File.Exists(path) Then lines.AddRange(File.ReadAllLines(path, IniEncoding))
            Dim sectionEnd As Integer
            Dim i As Integer = FindKey(lines, lpAppName, lpKeyName, sectionEnd)
            ' A null lpString here writes the key with an empty value, unlike KERNEL32, where a
            ' null lpString deletes the key.
            Dim entry As String = lpKeyName & "=" & lpString
            If i >= 0 Then
                lines(i) = entry
            ElseIf sectionEnd >= 0 Then
                lines.Insert(sectionEnd, entry)
            Else
                lines.Add("[" & lpAppName & "]")
                lines.Add(entry)
            End If
            File.WriteAllText(path, String.Join(vbCrLf, lines) & vbCrLf, IniEncoding)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Module
