' Stand-in for the two ini-file functions of the Windows KERNEL32.DLL that AlroLin declares
' (WritePrivateProfileStringA, GetPrivateProfileStringA). There is no KERNEL32 under Mono, so
' these read and write the ini file in managed code, in the system ANSI code page of a Japanese
' Windows (Shift_JIS), with sections and keys compared without case, as the API does.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

Public Module Kernel32
    Private ReadOnly m_enc As Encoding = Encoding.GetEncoding(932)

    Private Function readLines(ByVal lpFileName As String) As List(Of String)
        If File.Exists(lpFileName) Then Return New List(Of String)(File.ReadAllLines(lpFileName, m_enc))
        Return New List(Of String)
    End Function

    ' Index of the "[section]" line, or -1.
    Private Function findSection(ByVal lines As List(Of String), ByVal lpAppName As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            Dim s As String = lines(i).Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") AndAlso
               String.Compare(s.Substring(1, s.Length - 2).Trim(), lpAppName, True) = 0 Then Return i
        Next
        Return -1
    End Function

    ' Index of the "key=value" line inside the section starting at nSection, or -1; nEnd is the
    ' line after the section's last line.
    Private Function findKey(ByVal lines As List(Of String), ByVal nSection As Integer, ByVal lpKeyName As String, ByRef nEnd As Integer) As Integer
        nEnd = nSection + 1
        Do While nEnd < lines.Count AndAlso Not lines(nEnd).Trim().StartsWith("[")
            Dim n As Integer = lines(nEnd).IndexOf("="c)
            If n > 0 AndAlso String.Compare(lines(nEnd).Substring(0, n).Trim(), lpKeyName, True) = 0 Then Return nEnd
            nEnd += 1
        Loop
        Return -1
    End Function

    ''' <summary>
    ''' Sets key=value in the section, adding the section or key when missing. Nothing as the key
    ''' removes the whole section; Nothing as the value removes the key. Returns 1, or 0 on failure.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Try
            Dim lines As List(Of String) = readLines(lpFileName)
            Dim nSection As Integer = findSection(lines, lpAppName)
            Dim nEnd As Integer
            If lpKeyName Is Nothing Then
                If nSection >= 0 Then findKey(lines, nSection, "", nEnd) : lines.RemoveRange(nSection, nEnd - nSection)
            Else
                If nSection < 0 Then
                    If lpString Is Nothing Then Return 1
                    lines.Add("[" & lpAppName & "]")
                    nSection = lines.Count - 1
                End If
                Dim nKey As Integer = findKey(lines, nSection, lpKeyName, nEnd)
                If lpString Is Nothing Then
                    If nKey >= 0 Then lines.RemoveAt(nKey)
                ElseIf nKey >= 0 Then
                    lines(nKey) = lpKeyName & "=" & lpString
                Else
                    lines.Insert(nEnd, lpKeyName & "=" & lpString)
                End If
            End If
            File.WriteAllLines(lpFileName, lines.ToArray(), m_enc)
            Return 1
        Catch ex As IOException
            Return 0
        Catch ex As UnauthorizedAccessException
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Copies the key's value (or lpDefault when the file, section or key is missing) into
    ''' lpReturnedString followed by a null, cut to nSize - 1 characters, and returns its length.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim strValue As String = If(lpDefault, "")
        Dim lines As List(Of String) = readLines(lpFileName)
        Dim nSection As Integer = findSection(lines, lpAppName)
        If nSection >= 0 Then
            Dim nEnd As Integer
            Dim nKey As Integer = findKey(lines, nSection, lpKeyName, nEnd)
            If nKey >= 0 Then strValue = lines(nKey).Substring(lines(nKey).IndexOf("="c) + 1).Trim()
        End If
        If strValue.Length > nSize - 1 Then strValue = strValue.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString = (strValue & ControlChars.NullChar).PadRight(Math.Max(nSize, strValue.Length + 1))
        Return strValue.Length
    End Function
End Module
