' Stand-in for the Windows kernel32 functions the program declares (INI files and the tick count),
' which do not exist under Mono. Same names and signatures, the work done in managed code; the
' returned string ends in a NUL as the Windows call leaves it, since GetIniSetting strips that.

Public Module Kernel32

    ''' <summary>
    ''' Masking to 31 bits makes this wrap to zero after about 24.9 days, where the Windows call
    ''' counts an unsigned 32-bit value that wraps after about 49.7 days.
    ''' </summary>
    Public Function GetTickCount() As Long
        Return Environment.TickCount And Integer.MaxValue
    End Function

    ''' <summary>
    ''' Unlike Windows, a Nothing section or key does not list names, and quotes around a value are
    ''' kept.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                            ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim sValue As String = lpDefault
        Dim lines As List(Of String) = ReadIni(lpFileName)
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName)
        If i >= 0 Then sValue = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
        If sValue.Length > nSize - 1 Then sValue = sValue.Substring(0, nSize - 1)
        lpReturnedString = sValue & Chr(0)
        Return sValue.Length
    End Function

    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String,
                                              ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadIni(lpFileName)
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName)
        If i >= 0 Then
            If lpString Is Nothing Then lines.RemoveAt(i) Else lines(i) = lpKeyName & "=" & lpString
        ElseIf lpString IsNot Nothing Then
            Dim iSection As Integer = lines.FindIndex(Function(l) String.Equals(l.Trim(), "[" & lpApplicationName & "]", StringComparison.OrdinalIgnoreCase))
            If iSection < 0 Then
                lines.Add("[" & lpApplicationName & "]")
                iSection = lines.Count - 1
            End If
            Dim iEnd As Integer = iSection + 1
            While iEnd < lines.Count AndAlso Not lines(iEnd).Trim().StartsWith("[")
                iEnd += 1
            End While
            lines.Insert(iEnd, lpKeyName & "=" & lpString)
        End If
        Dim sFolder As String = Path.GetDirectoryName(lpFileName)
        If sFolder <> "" Then Directory.CreateDirectory(sFolder)
        File.WriteAllLines(lpFileName, lines, Encoding.Default)
        Return 1
    End Function

    Private Function ReadIni(ByVal sFile As String) As List(Of String)
        If File.Exists(sFile) Then Return New List(Of String)(File.ReadAllLines(sFile, Encoding.Default))
        Return New List(Of String)
    End Function

    ' Index of the key's line within its section, or -1.
    Private Function FindKey(ByVal lines As List(Of String), ByVal sSection As String, ByVal sKey As String) As Integer
        Dim bInSection As Boolean = False
        For i As Integer = 0 To lines.Count - 1
            Dim l As String = lines(i).Trim()
            If l.StartsWith("[") Then
                bInSection = String.Equals(l, "[" & sSection & "]", StringComparison.OrdinalIgnoreCase)
            ElseIf bInSection AndAlso l.Contains("=") AndAlso String.Equals(l.Substring(0, l.IndexOf("="c)).Trim(), sKey, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function

End Module
