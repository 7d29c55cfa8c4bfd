' Stand-in for KERNEL32.DLL's GetPrivateProfileString, GetPrivateProfileInt and
' WritePrivateProfileString, which Mono does not have. A managed replacement for INI files
' in Shift-JIS (code page 932): defaults for a missing file, section or key; values cut to
' nSize-1 characters; a write creates the file, section and key.
Imports System.IO
Imports System.Text

Module ProfileApi

    Private ReadOnly SJis As Encoding = Encoding.GetEncoding(932)

    Private Function ReadLines(ByVal lpFileName As String) As List(Of String)
        If String.IsNullOrEmpty(lpFileName) OrElse Not File.Exists(lpFileName) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(lpFileName, SJis))
    End Function

    ' Returns the index of the section header, or -1.
    Private Function FindSection(ByVal lines As List(Of String), ByVal lpAppName As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            If t.StartsWith("[") AndAlso t.EndsWith("]") AndAlso
               String.Equals(t.Substring(1, t.Length - 2).Trim(), lpAppName, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ' Returns the index of the key's line inside the section, or -1; sectionEnd is the line after it.
    Private Function FindKey(ByVal lines As List(Of String), ByVal iSection As Integer, ByVal lpKeyName As String, ByRef sectionEnd As Integer) As Integer
        Dim found As Integer = -1
        sectionEnd = lines.Count
        For i As Integer = iSection + 1 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            If t.StartsWith("[") Then sectionEnd = i : Exit For
            Dim p As Integer = t.IndexOf("="c)
            If found < 0 AndAlso p > 0 AndAlso String.Equals(t.Substring(0, p).Trim(), lpKeyName, StringComparison.OrdinalIgnoreCase) Then found = i
        Next
        Return found
    End Function

    Private Function ReadValue(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpFileName As String) As String
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim iSection As Integer = FindSection(lines, lpAppName)
        If iSection < 0 Then Return Nothing
        Dim sectionEnd As Integer
        Dim iKey As Integer = FindKey(lines, iSection, lpKeyName, sectionEnd)
        If iKey < 0 Then Return Nothing
        Dim t As String = lines(iKey)
        Dim v As String = t.Substring(t.IndexOf("="c) + 1).Trim()
        If v.Length >= 2 AndAlso v.StartsWith("""") AndAlso v.EndsWith("""") Then v = v.Substring(1, v.Length - 2)
        Return v
    End Function

    ''' <summary>
    ''' A null section or key name gives only the default here, unlike Windows, which then returns
    ''' the list of section or key names.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                            ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim v As String = ReadValue(lpAppName, lpKeyName, lpFileName)
        If v Is Nothing Then v = If(lpDefault, "")
        If v.Length > nSize - 1 Then v = v.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString.Length = 0
        lpReturnedString.Append(v)
        Return v.Length
    End Function

    Public Function GetPrivateProfileInt(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Dim v As String = ReadValue(lpAppName, lpKeyName, lpFileName)
        If v Is Nothing Then Return nDefault
        Dim m As RegularExpressions.Match = RegularExpressions.Regex.Match(v, "^[-+]?\d+")
        If Not m.Success Then Return 0
        Dim n As Long
        If Not Long.TryParse(m.Value, n) Then Return 0
        Return CInt(Math.Max(Math.Min(n, Integer.MaxValue), Integer.MinValue))
    End Function

    ''' <summary>
    ''' A null lpString writes "key=" and a null key name inserts a line starting with "=", whereas
    ''' Windows deletes the key or the whole section; a file name without a path is taken from the
    ''' current directory, not the Windows directory.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadLines(lpFileName)
        Dim iSection As Integer = FindSection(lines, lpAppName)
        If iSection < 0 Then
            lines.Add("[" & lpAppName & "]")
            iSection = lines.Count - 1
        End If
        Dim sectionEnd As Integer
        Dim iKey As Integer = FindKey(lines, iSection, lpKeyName, sectionEnd)
        Dim line As String = lpKeyName & "=" & If(lpString, "")
        If iKey >= 0 Then
            lines(iKey) = line
        Else
            lines.Insert(sectionEnd, line)
        End If
        File.WriteAllLines(lpFileName, lines.ToArray(), SJis)
        Return 1
    End Function

End Module
