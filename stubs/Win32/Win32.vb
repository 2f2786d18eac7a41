' Stand-in for the Windows DLL functions Form1 calls (winmm.dll timeGetTime, the kernel32.dll
' INI-file functions and shell32.dll ShellExecute), which do not exist on this machine. Managed code
' with their Win32 behaviour: real INI files on disk, a millisecond clock and xdg-open.
Imports System.IO
Imports System.Text

''' <summary>
''' timeGetTime: milliseconds since the system started, wrapping at 2^32.
''' </summary>
Public NotInheritable Class WinMM
    Public Shared Function timeGetTime() As Long
        Return CLng(Environment.TickCount) And &HFFFFFFFFL
    End Function
End Class

''' <summary>
''' GetPrivateProfileString, WritePrivateProfileString and GetPrivateProfileInt on INI files:
''' [section] lines, key=value lines, names compared without regard to case.
''' </summary>
Public NotInheritable Class Kernel32

    Public Shared Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim value As String = ReadValue(lpAppName, lpKeyName, lpFileName)
        If value Is Nothing Then value = If(lpDefault, "").TrimEnd()
        ' The buffer holds nSize characters including the terminating null.
        If value.Length > nSize - 1 Then value = value.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString.Length = 0
        lpReturnedString.Append(value)
        Return value.Length
    End Function

    Public Shared Function GetPrivateProfileInt(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
        Dim value As String = ReadValue(lpAppName, lpKeyName, lpFileName)
        If value Is Nothing Then Return nDefault
        ' Like the Win32 call, only the leading digits (with an optional sign) count.
        Dim digits As String = System.Text.RegularExpressions.Regex.Match(value, "^[-+]?\d+").Value
        Dim result As Integer
        Integer.TryParse(digits, result)
        Return result
    End Function

    Public Shared Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim path As String = LocalPath(lpFileName)
        Dim lines As New List(Of String)
        If File.Exists(path) Then lines.AddRange(File.ReadAllLines(path))
        Dim entry As String = lpKeyName & "=" & lpString
        Dim section As Integer = FindSection(lines, lpAppName)
        If section < 0 Then
            lines.Add("[" & lpAppName & "]")
            lines.Add(entry)
        Else
            Dim i As Integer = section + 1
            Do While i < lines.Count AndAlso Not lines(i).TrimStart().StartsWith("[")
                If KeyOf(lines(i)) = lpKeyName.ToUpperInvariant() Then
                    lines(i) = entry
                    File.WriteAllLines(path, lines)
                    Return 1
                End If
                i += 1
            Loop
            lines.Insert(i, entry)
        End If
        File.WriteAllLines(path, lines)
        Return 1
    End Function

    ''' <summary>
    ''' The value of the key in the section, trimmed, or Nothing when the file, section or key
    ''' is missing.
    ''' </summary>
    Private Shared Function ReadValue(ByVal section As String, ByVal key As String, ByVal fileName As String) As String
        Dim path As String = LocalPath(fileName)
        If Not File.Exists(path) Then Return Nothing
        Dim lines As New List(Of String)(File.ReadAllLines(path))
        Dim i As Integer = FindSection(lines, section)
        If i < 0 Then Return Nothing
        For i = i + 1 To lines.Count - 1
            If lines(i).TrimStart().StartsWith("[") Then Exit For
            If KeyOf(lines(i)) = key.ToUpperInvariant() Then Return lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
        Next
        Return Nothing
    End Function

    Private Shared Function FindSection(ByVal lines As List(Of String), ByVal section As String) As Integer
        Return lines.FindIndex(Function(l) l.Trim().ToUpperInvariant() = "[" & section.ToUpperInvariant() & "]")
    End Function

    Private Shared Function KeyOf(ByVal line As String) As String
        Dim eq As Integer = line.IndexOf("="c)
        If eq < 0 Then Return Nothing
        Return line.Substring(0, eq).Trim().ToUpperInvariant()
    End Function

    ''' <summary>
    ''' Windows paths use backslashes; here they name the same folders.
    ''' </summary>
    Private Shared Function LocalPath(ByVal fileName As String) As String
        Return fileName.Replace("\"c, Path.DirectorySeparatorChar)
    End Function
End Class

''' <summary>
''' ShellExecute with the "open" verb, which Process.Start(url or folder) calls on Windows: hands
''' the URL or folder to xdg-open on PATH. Mono 6.8's own Process.Start never starts xdg-open
''' for a URL or folder, so Form1's links call this instead.
''' </summary>
Public NotInheritable Class Shell32
    Public Shared Sub ShellExecute(ByVal lpFile As String)
        Dim info As New ProcessStartInfo("xdg-open", """" & lpFile & """") With {.UseShellExecute = False}
        Process.Start(info).Dispose()
    End Sub
End Class
