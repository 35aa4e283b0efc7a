' STAND-IN for the KERNEL32 private-profile (INI file) functions that InitialFile declared; Windows
' DLLs can't be had, and under Mono those entry points are missing. The six functions in managed
' code with the semantics InitialFile's callers rely on: section and key names compared without
' case, a missing key gives the default, values trimmed and unquoted, sections kept in order with
' duplicate keys, a write creating the file and section. Files are written as "[Section]" and
' "key=value" lines ending in CR LF.
Imports System.IO
Imports System.Text

Module Kernel32Ini

    Public Function GetPrivateProfileString(lpAppName As String, lpKeyName As String, lpDefault As String, lpReturnedString As StringBuilder, nSize As Integer, lpFileName As String) As Integer
        Dim value As String = FindValue(ReadLines(lpFileName), lpAppName, lpKeyName)
        If value Is Nothing Then value = If(lpDefault, "").TrimEnd()
        value = Unquote(value)
        If value.Length > nSize - 1 Then value = value.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString.Clear().Append(value)
        Return value.Length
    End Function

    Public Function GetPrivateProfileInt(lpAppName As String, lpKeyName As String, nDefault As Integer, lpFileName As String) As Integer
        Dim value As String = FindValue(ReadLines(lpFileName), lpAppName, lpKeyName)
        If value Is Nothing Then Return nDefault
        Dim digits As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(Unquote(value), "^[-+]?\d+")
        Return If(digits.Success, CInt(digits.Value), 0)
    End Function

    ''' <summary>Fills the buffer with the section's lines as "line\0line\0\0".</summary>
    Public Function GetPrivateProfileSection(lpAppName As String, ByRef lpReturnedString As String, nSize As Integer, lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim start As Integer = FindSection(lines, lpAppName)
        Dim entries As New List(Of String)
        If start >= 0 Then
            For i As Integer = start + 1 To SectionEnd(lines, start) - 1
                If lines(i).Trim() <> "" AndAlso Not lines(i).TrimStart().StartsWith(";") Then entries.Add(lines(i).Trim())
            Next
        End If
        Return FillBuffer(entries, lpReturnedString, nSize)
    End Function

    Public Function GetPrivateProfileSectionNames(ByRef lpszReturnBuffer As String, nSize As Integer, lpFileName As String) As Integer
        Dim names As New List(Of String)
        For Each line As String In ReadLines(lpFileName)
            If IsSectionLine(line) Then names.Add(SectionName(line))
        Next
        Return FillBuffer(names, lpszReturnBuffer, nSize)
    End Function

    ''' <summary>Sets one key; a value of Nothing deletes the key.</summary>
    Public Function WritePrivateProfileString(lpAppName As String, lpKeyName As String, lpString As String, lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim start As Integer = FindSection(lines, lpAppName)
        If start < 0 Then
            If lpString Is Nothing Then Return 1
            lines.Add("[" & lpAppName & "]")
            start = lines.Count - 1
        End If
        Dim found As Integer = FindKey(lines, start, lpKeyName)
        If lpString Is Nothing Then
            If found >= 0 Then lines.RemoveAt(found)
        ElseIf found >= 0 Then
            lines(found) = lpKeyName & "=" & lpString
        Else
            lines.Insert(LastEntry(lines, start) + 1, lpKeyName & "=" & lpString)
        End If
        WriteLines(lpFileName, lines)
        Return 1
    End Function

    ''' <summary>Replaces the section's lines with the "key=value\0...\0\0" entries given.</summary>
    Public Function WritePrivateProfileSection(lpAppName As String, lpString As String, lpFileName As String) As Boolean
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim entries As String() = lpString.TrimEnd(ChrW(0)).Split(ChrW(0))
        If entries.Length = 1 AndAlso entries(0) = "" Then entries = {}
        Dim start As Integer = FindSection(lines, lpAppName)
        If start < 0 Then
            lines.Add("[" & lpAppName & "]")
            lines.AddRange(entries)
        Else
            Dim last As Integer = LastEntry(lines, start)
            lines.RemoveRange(start + 1, last - start)
            lines.InsertRange(start + 1, entries)
        End If
        WriteLines(lpFileName, lines)
        Return True
    End Function

    Private Function ReadLines(fileName As String) As List(Of String)
        If Not File.Exists(fileName) Then Return New List(Of String)
        Return File.ReadAllLines(fileName, Encoding.Default).ToList()
    End Function

    Private Sub WriteLines(fileName As String, lines As List(Of String))
        ' Bytes without a preamble: Mono's Encoding.Default (UTF-8) would otherwise start the file
        ' with a byte order mark, which Windows' profile functions do not write.
        File.WriteAllBytes(fileName, Encoding.Default.GetBytes(String.Join(vbCrLf, lines) & vbCrLf))
    End Sub

    Private Function IsSectionLine(line As String) As Boolean
        Dim t As String = line.Trim()
        Return t.StartsWith("[") AndAlso t.Contains("]")
    End Function

    Private Function SectionName(line As String) As String
        Dim t As String = line.Trim()
        Return t.Substring(1, t.IndexOf("]"c) - 1).Trim()
    End Function

    Private Function FindSection(lines As List(Of String), name As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If IsSectionLine(lines(i)) AndAlso String.Equals(SectionName(lines(i)), name, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>Index of the next section header after start, or the line count.</summary>
    Private Function SectionEnd(lines As List(Of String), start As Integer) As Integer
        For i As Integer = start + 1 To lines.Count - 1
            If IsSectionLine(lines(i)) Then Return i
        Next
        Return lines.Count
    End Function

    ''' <summary>Last non-blank line of the section (the header when it is empty).</summary>
    Private Function LastEntry(lines As List(Of String), start As Integer) As Integer
        Dim last As Integer = start
        For i As Integer = start + 1 To SectionEnd(lines, start) - 1
            If lines(i).Trim() <> "" Then last = i
        Next
        Return last
    End Function

    Private Function FindKey(lines As List(Of String), start As Integer, key As String) As Integer
        For i As Integer = start + 1 To SectionEnd(lines, start) - 1
            Dim eq As Integer = lines(i).IndexOf("="c)
            If eq >= 0 AndAlso String.Equals(lines(i).Substring(0, eq).Trim(), key.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Function FindValue(lines As List(Of String), section As String, key As String) As String
        Dim start As Integer = FindSection(lines, section)
        If start < 0 Then Return Nothing
        Dim found As Integer = FindKey(lines, start, key)
        If found < 0 Then Return Nothing
        Return lines(found).Substring(lines(found).IndexOf("="c) + 1).Trim()
    End Function

    Private Function Unquote(value As String) As String
        If value.Length >= 2 AndAlso (value(0) = """"c OrElse value(0) = "'"c) AndAlso value(value.Length - 1) = value(0) Then
            Return value.Substring(1, value.Length - 2)
        End If
        Return value
    End Function

    ''' <summary>Writes "a\0b\0\0" into the buffer, cut to nSize; returns the count without the last \0.</summary>
    Private Function FillBuffer(items As List(Of String), ByRef buffer As String, nSize As Integer) As Integer
        Dim text As String = String.Join(ChrW(0), items) & ChrW(0)
        If items.Count = 0 Then text = ChrW(0)
        If text.Length > nSize - 1 Then text = text.Substring(0, Math.Max(nSize - 2, 0)) & ChrW(0)
        buffer = text.PadRight(nSize, ChrW(0))
        Return text.Length - 1
    End Function

End Module
