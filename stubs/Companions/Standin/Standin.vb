' Plain stand-in for the SDMS batch programs the program starts from its folder through the RAY_
' routines of modCydedor (SDMSTRAN, EFBP, SO2XY, XY2SO, CHK, CHKA, LCHK, CTL, SDMSCTL, SDMSOUT, SDMSPAC,
' TONEZ, TONEZD, DXFEFBP, FIXIT, PREWASH, MERGE .EXE), for 7Z.EXE (project archive and unarchive) and
' for the SDMS Translator's UnivTran.exe. The same build is copied under each name and looks at its own
' file name. It runs in the job folder the caller changed to, reads the control file the caller wrote
' and writes the file the caller reads next: a copy of its input where a copy serves, else an empty
' file. It reduces, checks and converts nothing. 7Z.EXE does its work for real with System.IO.Compression.
Imports System.IO
Imports System.IO.Compression
Imports System.Text

Module Standin

    Function Main(ByVal args() As String) As Integer
        Select Case Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location).ToUpperInvariant()
            Case "7Z" : SevenZip(args)
            Case "UNIVTRAN" : UnivTran(String.Join(" ", args).Split("|"c))
            Case "LCHK" : WriteEmpty(JobName() & ".chl")
            Case "SDMSOUT" : WriteEmpty(JobName() & ".cal")
            Case "SDMSPAC" : WriteEmpty(JobName() & ".pac")
            Case "DXFEFBP" : WriteEmpty(JobName() & ".dxf")
            Case "XY2SO" : WriteEmpty(JobName() & ".SOE")
            Case "TONEZ", "TONEZD" : WriteEmpty(JobLine("TRANS.JOB", 1))
            Case "SDMSCTL"
                ' The control file to create or update: an existing one is left as it is.
                If Not File.Exists(Local(JobLine("trans.job", 0))) Then WriteEmpty(JobLine("trans.job", 0))
            Case "PREWASH"
                ' The verification listing is the checked file itself.
                If JobLine("TRANS.JOB", 0) <> "" Then File.Copy(Local(JobLine("TRANS.JOB", 0)), "wash.out", True)
            Case "MERGE"
                ' TRANS.JOB lists the input files and, last, the output file: the inputs are joined.
                Dim l As New List(Of String)(From s In File.ReadAllLines(Find("TRANS.JOB")) Where s.Trim() <> "" Select Local(s))
                Dim data As New List(Of Byte)
                For i As Integer = 0 To l.Count - 2
                    data.AddRange(File.ReadAllBytes(l(i)))
                Next
                File.WriteAllBytes(l(l.Count - 1), data.ToArray())
        End Select
        ' SDMSTRAN, EFBP, SO2XY, CHK, CHKA, CTL and FIXIT: their callers go on with the job files
        ' already there and read nothing that these must write.
        Return 0
    End Function

    ''' <summary>7Z.EXE a -tzip "zip" @"list" -scsWIN (one quoted path a line, stored under its file name) and x -tzip -o"dir" "zip".</summary>
    Private Sub SevenZip(ByVal args() As String)
        Dim sZip As String = "", sList As String = "", sOut As String = "."
        For Each a As String In args.Skip(1)
            If a.StartsWith("@") Then
                sList = Local(a.Substring(1))
            ElseIf a.StartsWith("-o") Then
                sOut = Local(a.Substring(2))
            ElseIf Not a.StartsWith("-") Then
                sZip = Local(a)
            End If
        Next
        If args(0) = "a" Then
            Using z As ZipArchive = ZipFile.Open(sZip, If(File.Exists(sZip), ZipArchiveMode.Update, ZipArchiveMode.Create))
                For Each s As String In File.ReadAllLines(sList, Encoding.Default)
                    If Local(s) <> "" Then z.CreateEntryFromFile(Local(s), Path.GetFileName(Local(s)))
                Next
            End Using
        ElseIf args(0) = "x" Then
            Using z As ZipArchive = ZipFile.OpenRead(sZip)
                For Each e As ZipArchiveEntry In z.Entries
                    Dim sFile As String = Path.Combine(sOut, Local(e.FullName))
                    Directory.CreateDirectory(Path.GetDirectoryName(sFile))
                    If e.Name <> "" Then e.ExtractToFile(sFile, True)
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' UnivTran.exe -t|UTIFiles\x.UTI|input|output (import: the output is a copy of the input) or
    ''' -t||tccin.tmp|tccout.tmp (coordinate conversion: header and points come back unconverted).
    ''' -s opens the translator's own window, which has nothing to do here.
    ''' </summary>
    Private Sub UnivTran(ByVal f() As String)
        If f(0).Trim() <> "-t" OrElse f.Length < 4 Then Exit Sub
        Dim sIn As String = InOwnFolder(f(2)), sOut As String = InOwnFolder(f(3))
        If f(1).Trim() <> "" Then
            File.Copy(sIn, sOut, True)
            Exit Sub
        End If
        Dim l() As String = File.ReadAllLines(sIn)
        l(0) = "SDMS Translator stand-in (no conversion)"
        ' After the 12 header lines: ID,N,E,Z,sN,sE,sZ plus empty CA,SF,HG,LT,LG,HE.
        For i As Integer = 12 To l.Length - 1
            l(i) &= ",,,,,,"
        Next
        File.WriteAllLines(sOut, l)
    End Sub

    ''' <summary>Line k of a control file in the job folder, or "".</summary>
    Private Function JobLine(ByVal sFile As String, ByVal k As Integer) As String
        If Not File.Exists(Find(sFile)) Then Return ""
        Dim l() As String = File.ReadAllLines(Find(sFile))
        Return If(k < l.Length, l(k).Trim(), "")
    End Function

    ''' <summary>The job name: first line of TEMP.JOB (else the folder's name), spelt as the job's own files are.</summary>
    Private Function JobName() As String
        Dim s As String = JobLine("TEMP.JOB", 0)
        If s = "" Then s = Path.GetFileName(Directory.GetCurrentDirectory())
        For Each sFile As String In Directory.GetFiles(".")
            If String.Equals(Path.GetFileNameWithoutExtension(sFile), s, StringComparison.OrdinalIgnoreCase) Then Return Path.GetFileNameWithoutExtension(sFile)
        Next
        Return s
    End Function

    Private Sub WriteEmpty(ByVal sFile As String)
        If sFile <> "" Then File.WriteAllText(Local(sFile), "")
    End Sub

    ''' <summary>A file of the job folder whose name differs only in case, or the name itself.</summary>
    Private Function Find(ByVal sName As String) As String
        If File.Exists(sName) Then Return sName
        For Each sFile As String In Directory.GetFiles(".")
            If String.Equals(Path.GetFileName(sFile), sName, StringComparison.OrdinalIgnoreCase) Then Return sFile
        Next
        Return sName
    End Function

    ''' <summary>Backslash paths and quotes as the program writes them, made usable on this system.</summary>
    Private Function Local(ByVal s As String) As String
        s = s.Trim().Trim(""""c)
        Return If(Path.DirectorySeparatorChar = "/"c, s.Replace("\"c, "/"c), s)
    End Function

    ''' <summary>Relative names are the translator's own files (tccin.tmp, UTIFiles\...), in its folder.</summary>
    Private Function InOwnFolder(ByVal s As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Local(s))
    End Function

End Module
