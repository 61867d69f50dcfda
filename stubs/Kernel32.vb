' Stand-in for the kernel32 profile calls GetPrivateProfileString and WritePrivateProfileString,
' which need Windows: a plain INI text file of [section] lines and key=value lines.
Public Module Kernel32

    ''' <summary>
    ''' Puts the key's value, or lpDefault when the file, section or key is missing, into
    ''' lpReturnedString with Chr(0) after it, as the API does, and returns its length.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim value As String = lpDefault
        Dim section As String = Nothing
        If IO.File.Exists(lpFileName) Then
            For Each line As String In IO.File.ReadAllLines(lpFileName)
                If line.StartsWith("[") Then
                    section = line.Trim().Trim("["c, "]"c)
                ElseIf IsKey(line, section, lpApplicationName, lpKeyName) Then
                    value = line.Substring(line.IndexOf("="c) + 1)
                End If
            Next
        End If
        value = Left(value, nSize - 1)
        lpReturnedString = value & Chr(0)
        Return Len(value)
    End Function

    ''' <summary>
    ''' Sets the key in its section, adding the section or the key when missing, and returns 1.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim lines As New List(Of String)
        If IO.File.Exists(lpFileName) Then lines.AddRange(IO.File.ReadAllLines(lpFileName))
        Dim section As String = Nothing
        Dim sectionEnd As Integer = -1
        For i As Integer = 0 To lines.Count - 1
            If lines(i).StartsWith("[") Then
                section = lines(i).Trim().Trim("["c, "]"c)
            ElseIf IsKey(lines(i), section, lpApplicationName, lpKeyName) Then
                lines(i) = lpKeyName & "=" & lpString
                IO.File.WriteAllLines(lpFileName, lines)
                Return 1
            End If
            If String.Equals(section, lpApplicationName, StringComparison.OrdinalIgnoreCase) Then sectionEnd = i + 1
        Next
        If sectionEnd < 0 Then
            lines.Add("[" & lpApplicationName & "]")
            sectionEnd = lines.Count
        End If
        lines.Insert(sectionEnd, lpKeyName & "=" & lpString)
        IO.File.WriteAllLines(lpFileName, lines)
        Return 1
    End Function

    Private Function IsKey(ByVal line As String, ByVal section As String, ByVal wantedSection As String, ByVal key As String) As Boolean
        Return String.Equals(section, wantedSection, StringComparison.OrdinalIgnoreCase) AndAlso line.Contains("=") AndAlso
            String.Equals(line.Substring(0, line.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase)
    End Function
End Module
