' Stands in for kernel32.dll: the profile calls GetPrivateProfileStringA and
' WritePrivateProfileStringA on real INI files, GetShortPathNameA, and CreateProcessA with
' WaitForSingleObject, GetExitCodeProcess and CloseHandle, which start a program and wait for it.
' Paths come in Windows form (backslashes, any letter case) and are found on this file system.
Imports System.IO
Imports System.Text

Module Kernel32

    Private ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)
    Private ReadOnly Processes As New Dictionary(Of Integer, Process)
    Private LastHandle As Integer

    ''' <summary>
    ''' The file a Windows path names here: backslashes become the host's separator, and a part not
    ''' found as written is matched in its folder without regard to letter case.
    ''' </summary>
    Friend Function HostPath(ByVal winPath As String) As String
        Dim sep As Char = Path.DirectorySeparatorChar
        Dim parts() As String = winPath.Replace("\"c, sep).Split(sep)
        Dim found As String = parts(0)
        For i As Integer = 1 To parts.Length - 1
            Dim folder As String = If(found = "", sep.ToString(), found)
            Dim nextPath As String = found & sep & parts(i)
            If Not File.Exists(nextPath) AndAlso Not Directory.Exists(nextPath) AndAlso Directory.Exists(folder) Then
                Dim match As String = Array.Find(Directory.GetFileSystemEntries(folder), Function(e) String.Equals(Path.GetFileName(e), parts(i), StringComparison.OrdinalIgnoreCase))
                If match IsNot Nothing Then nextPath = found & sep & Path.GetFileName(match)
            End If
            found = nextPath
        Next
        Return found
    End Function

    Private Function ReadIni(ByVal fileName As String) As List(Of String)
        Dim f As String = HostPath(fileName)
        If Not File.Exists(f) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(f, Ansi))
    End Function

    ''' <summary>
    ''' The line of the section's [name] (any letter case), or -1; sectionEnd is the line of the
    ''' next section, or the line count.
    ''' </summary>
    Private Function FindSection(ByVal lines As List(Of String), ByVal section As String, ByRef sectionEnd As Integer) As Integer
        Dim start As Integer = -1
        For i As Integer = 0 To lines.Count - 1
            Dim t As String = lines(i).Trim()
            If t.StartsWith("[") Then
                If start >= 0 Then
                    sectionEnd = i
                    Return start
                End If
                If String.Equals(t.Substring(1).Split("]"c)(0).Trim(), section.Trim(), StringComparison.OrdinalIgnoreCase) Then start = i
            End If
        Next
        sectionEnd = lines.Count
        Return start
    End Function

    Private Function FindKey(ByVal lines As List(Of String), ByVal start As Integer, ByVal sectionEnd As Integer, ByVal key As String) As Integer
        For i As Integer = start + 1 To sectionEnd - 1
            Dim eq As Integer = lines(i).IndexOf("="c)
            If eq >= 0 AndAlso String.Equals(lines(i).Substring(0, eq).Trim(), key.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Fills lpReturnedString from its start with the value (trimmed, matching quotes around it
    ''' taken off) or else the default, at most nSize - 1 characters and a null, and returns the
    ''' number of characters. The buffer is ByRef here, where the Declare's ByVal String was
    ''' written back by the marshaller.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadIni(lpFileName)
        Dim sectionEnd As Integer
        Dim start As Integer = FindSection(lines, lpApplicationName, sectionEnd)
        Dim key As Integer = If(start < 0, -1, FindKey(lines, start, sectionEnd, lpKeyName))
        Dim value As String = If(lpDefault, "").TrimEnd()
        If key >= 0 Then
            value = lines(key).Substring(lines(key).IndexOf("="c) + 1).Trim()
            If value.Length > 1 AndAlso (value(0) = """"c OrElse value(0) = "'"c) AndAlso value(value.Length - 1) = value(0) Then value = value.Substring(1, value.Length - 2)
        End If
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        Mid(lpReturnedString, 1) = value & vbNullChar
        Return value.Length
    End Function

    ''' <summary>
    ''' Sets key=value in the section, making the file and section as needed. A Nothing key
    ''' deletes the whole section, a Nothing value deletes the key.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal AppName As String, ByVal KeyName As String, ByVal keydefault As String, ByVal FileName As String) As Integer
        Dim lines As List(Of String) = ReadIni(FileName)
        Dim sectionEnd As Integer
        Dim start As Integer = FindSection(lines, AppName, sectionEnd)
        If KeyName Is Nothing Then
            If start >= 0 Then lines.RemoveRange(start, sectionEnd - start)
        ElseIf start < 0 Then
            If keydefault IsNot Nothing Then lines.AddRange({"[" & AppName & "]", KeyName & "=" & keydefault})
        Else
            Dim key As Integer = FindKey(lines, start, sectionEnd, KeyName)
            If keydefault Is Nothing Then
                If key >= 0 Then lines.RemoveAt(key)
            ElseIf key >= 0 Then
                lines(key) = KeyName & "=" & keydefault
            Else
                ' A new key goes after the last line of the section that is not blank.
                Do While sectionEnd - 1 > start AndAlso lines(sectionEnd - 1).Trim() = ""
                    sectionEnd -= 1
                Loop
                lines.Insert(sectionEnd, KeyName & "=" & keydefault)
            End If
        End If
        File.WriteAllText(HostPath(FileName), String.Join(vbCrLf, lines) & vbCrLf, Ansi)
        Return 1
    End Function

    ''' <summary>
    ''' There are no 8.3 names here: the short name is the path as it is, or 0 when nothing is
    ''' there.
    ''' </summary>
    Public Function GetShortPathName(ByVal lpszLongPath As String, ByRef lpszShortPath As String, ByVal cchBuffer As Integer) As Integer
        Dim f As String = HostPath(lpszLongPath)
        If Not File.Exists(f) AndAlso Not Directory.Exists(f) Then Return 0
        If lpszLongPath.Length >= cchBuffer Then Return lpszLongPath.Length + 1
        Mid(lpszShortPath, 1) = lpszLongPath & vbNullChar
        Return lpszLongPath.Length
    End Function

    Private Function FindProgram(ByVal name As String) As String
        For Each candidate As String In {name, name & ".exe"}
            If File.Exists(HostPath(candidate)) Then Return HostPath(candidate)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Splits arguments as a Windows program does (quotes group words, backslashes before a quote
    ''' escape it) and quotes each so that Mono, which splits them like a shell, hands on the same.
    ''' </summary>
    Private Function UnixArguments(ByVal winArgs As String) As String
        Dim args As New List(Of String)
        Dim arg As New StringBuilder
        Dim inQuotes, quoted As Boolean
        Dim slashes As Integer
        For Each c As Char In winArgs & " "
            If c = "\"c Then
                slashes += 1
                Continue For
            End If
            If c = """"c Then
                arg.Append("\"c, slashes \ 2)
                If slashes Mod 2 = 1 Then arg.Append(c) Else inQuotes = Not inQuotes
                quoted = True
            Else
                arg.Append("\"c, slashes)
                If (c = " "c OrElse c = vbTab) AndAlso Not inQuotes Then
                    If arg.Length > 0 OrElse quoted Then args.Add(arg.ToString())
                    arg.Clear()
                    quoted = False
                Else
                    arg.Append(c)
                End If
            End If
            slashes = 0
        Next
        Return String.Join(" ", args.ConvertAll(Function(a) """" & a.Replace("\", "\\").Replace("""", "\""") & """"))
    End Function

    ''' <summary>
    ''' Starts the command line's program, from the current directory. As in Windows, an unquoted
    ''' name is tried with one more of its words at a time until a program is found, and .exe may
    ''' be left off. Window title, place and colour are not kept.
    ''' </summary>
    Public Function CreateProcessA(ByVal lpApplicationName As Integer, ByVal lpCommandLine As String, ByVal lpProcessAttributes As Integer, ByVal lpThreadAttributes As Integer, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As Integer, ByVal lpCurrentDirectory As Integer, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer
        Dim cmd As String = lpCommandLine.TrimStart()
        Dim program As String = Nothing
        Dim rest As String = ""
        If cmd.StartsWith("""") Then
            program = FindProgram(cmd.Substring(1, cmd.IndexOf(""""c, 1) - 1))
            rest = cmd.Substring(cmd.IndexOf(""""c, 1) + 1)
        Else
            Dim words() As String = cmd.Split(" "c)
            For n As Integer = 1 To words.Length
                program = FindProgram(String.Join(" ", words, 0, n))
                If program IsNot Nothing Then
                    rest = String.Join(" ", words, n, words.Length - n)
                    Exit For
                End If
            Next
        End If
        If program Is Nothing Then Return 0
        Dim p As Process = Process.Start(New ProcessStartInfo(program, UnixArguments(rest)) With {.UseShellExecute = False})
        LastHandle += 4
        Processes(LastHandle) = p
        lpProcessInformation.hProcess = LastHandle
        lpProcessInformation.dwProcessID = p.Id
        Return 1
    End Function

    ''' <summary>
    ''' Waits for the process of the handle (-1 = INFINITE): 0 when it has ended, &amp;H102 on
    ''' time-out, -1 for an unknown handle.
    ''' </summary>
    Public Function WaitForSingleObject(ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
        Dim p As Process = Nothing
        If Not Processes.TryGetValue(hHandle, p) Then Return -1
        Return If(p.WaitForExit(dwMilliseconds), 0, &H102)
    End Function

    ''' <summary>
    ''' The exit code, or 259 (STILL_ACTIVE) while the process runs.
    ''' </summary>
    Public Function GetExitCodeProcess(ByVal hProcess As Integer, ByRef lpExitCode As Integer) As Integer
        Dim p As Process = Nothing
        If Not Processes.TryGetValue(hProcess, p) Then Return 0
        lpExitCode = If(p.HasExited, p.ExitCode, 259)
        Return 1
    End Function

    Public Function CloseHandle(ByVal hObject As Integer) As Integer
        Dim p As Process = Nothing
        If Not Processes.TryGetValue(hObject, p) Then Return 0
        Processes.Remove(hObject)
        p.Dispose()
        Return 1
    End Function

End Module
