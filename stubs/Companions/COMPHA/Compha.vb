' Stand-in for COMPHA.EXE, the SDMS horizontal alignment compiler that CWBUtil.CompileAlignmentFiles
' starts from the program's folder with the path of HAIMP.JOB. Each job line names a PI-defined .ALI
' file; it is compiled into <name>.cka (the records ReadHA, DrawHA, WriteHAGeoFile, FindHAStationRange
' and the geometry library read) and the text report <name>.HAR beside it. COMBRPTS.HAR beside
' HAIMP.JOB holds the reports of the whole run (File > Compile Alignments, All). A broken .ALI gets its
' error text in HAIMP.ERR, the error in its .HAR and no .cka. Tangents and circular curves (simple and
' compound) are computed; spiral lengths and station equations are listed in the report, not applied.
Imports System.IO
Imports System.Globalization

Public Module AlignmentCompiler

    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ''' <summary>One PI record (AC:OS) of an .ALI file.</summary>
    Public Class AliPI
        Public Name As String = ""
        Public X As Double = Double.NaN
        Public Y As Double = Double.NaN
        Public Radius As Double
        Public Radius2 As Double
        Public Length1 As Double
        Public Length2 As Double
        Public Station As String = ""
    End Class

    ''' <summary>A tangent or circular arc of the compiled alignment; Radius is signed as in the .cka (+ = clockwise).</summary>
    Public Class HAElement
        Public IsCurve As Boolean
        Public X1, Y1, X2, Y2, CX, CY, Radius, A1, A2 As Double
        Public Station1, Length As Double
        Public PINumber As Integer
    End Class

    Public Class HAGeometry
        Public Name As String = ""
        Public Units As String = ""
        Public PIs As New List(Of AliPI)
        Public PIStations As New List(Of Double)
        Public Deltas As New List(Of Double)
        Public Elements As New List(Of HAElement)
        Public Notes As New List(Of String)
        Public BeginStation, EndStation As Double
    End Class

    ''' <summary>Runs like COMPHA.EXE: the argument is the path of HAIMP.JOB (the current folder's when absent).</summary>
    Public Function Main(ByVal args() As String) As Integer
        Dim sJob As String = FixPath(String.Join(" ", args))
        If sJob = "" Then sJob = "HAIMP.JOB"
        sJob = FindFile(Path.GetFullPath(sJob))
        Dim sErr As String = Path.Combine(Path.GetDirectoryName(sJob), "HAIMP.ERR")
        If File.Exists(sErr) Then File.Delete(sErr)
        Dim errs As New List(Of String), combined As New List(Of String)
        If Not File.Exists(sJob) Then
            errs.Add("Job file " & sJob & " not found.")
        Else
            For Each sLine As String In File.ReadAllLines(sJob)
                If sLine.Trim() = "" Then Continue For
                Dim sMsg As String = CompileJobLine(sLine, combined)
                If sMsg <> "" Then errs.Add(sMsg)
            Next
            File.WriteAllLines(Path.Combine(Path.GetDirectoryName(sJob), "COMBRPTS.HAR"), combined)
        End If
        If errs.Count = 0 Then Return 0
        File.WriteAllLines(sErr, errs)
        Return 1
    End Function

    ''' <summary>
    ''' Compiles one job line: &lt;path&gt;&lt;name&gt;.ALI, units, NE|XY, decimals, plus digits, major and minor
    ''' tic length, major and minor tic spacing. Returns "" or the error text; the report goes to rpt too.
    ''' </summary>
    Public Function CompileJobLine(ByVal sLine As String, ByVal rpt As List(Of String)) As String
        Dim f() As String = sLine.Split(","c)
        Dim sAli As String = FixPath(f(0))
        If Path.GetExtension(sAli) = "" Then sAli &= ".ALI"
        sAli = FindFile(sAli)
        Dim sName As String = Path.GetFileNameWithoutExtension(sAli)
        Dim sBase As String = Path.Combine(Path.GetDirectoryName(sAli), sName)
        Dim nDec As Integer = CInt(Field(f, 3, 2)), nPlus As Integer = CInt(Field(f, 4, 2))
        Dim lines As New List(Of String) From {"HORIZONTAL ALIGNMENT REPORT - " & sName, "Alignment file: " & sAli}
        Dim sMsg As String = ""
        If File.Exists(sBase & ".cka") Then File.Delete(sBase & ".cka")
        Try
            Dim g As HAGeometry = ReadAli(sAli)
            g.Name = sName
            If f.Length > 1 AndAlso f(1).Trim() <> "" Then g.Units = f(1).Trim()
            ComputeGeometry(g)
            File.WriteAllLines(sBase & ".cka", CkaRecords(g, nPlus, nDec, Field(f, 5, 0), Field(f, 6, 0), Field(f, 7, 0), Field(f, 8, 0)))
            lines.AddRange(Report(g, nPlus, nDec, f.Length > 2 AndAlso f(2).Trim().ToUpperInvariant() = "XY"))
        Catch ex As Exception
            sMsg = sName & ": " & ex.Message
            lines.Add("")
            lines.Add("*** ERROR: " & ex.Message)
        End Try
        File.WriteAllLines(sBase & ".HAR", lines)
        rpt.AddRange(lines)
        rpt.Add("")
        Return sMsg
    End Function

    ''' <summary>Reads the TAG:value records of a PI-defined .ALI file (A.2.4); throws InvalidDataException on a broken one.</summary>
    Public Function ReadAli(ByVal sFile As String) As HAGeometry
        Dim g As New HAGeometry
        Dim p As AliPI = Nothing
        Dim n As Integer = 0
        For Each sRec As String In File.ReadAllLines(sFile)
            n += 1
            sRec = sRec.Trim()
            ' Lines that are not TAG:value records (comments carried over from LandXML) are skipped.
            If sRec.Length < 3 OrElse sRec(2) <> ":"c Then Continue For
            Dim sTag As String = sRec.Substring(0, 2).ToUpperInvariant(), v As String = sRec.Substring(3).Trim()
            If sTag = "AC" Then
                p = Nothing
                If v.ToUpperInvariant() = "OS" OrElse v.ToUpperInvariant() = "SS" Then
                    p = New AliPI
                    g.PIs.Add(p)
                ElseIf v.ToUpperInvariant() = "EQ" Then
                    g.Notes.Add("Station equation at line " & n & " is not applied.")
                End If
            ElseIf sTag = "UL" Then
                g.Units = v
            ElseIf sTag = "TY" And v.ToUpperInvariant() <> "PI" Then
                Throw New InvalidDataException("Line " & n & ": alignment type '" & v & "' is not PI defined (TY:PI).")
            ElseIf p IsNot Nothing Then
                Select Case sTag
                    Case "PN" : p.Name = v
                    Case "ST" : p.Station = v : ParseStation(v, n)
                    Case "XC" : p.X = Num(v, n)
                    Case "YC" : p.Y = Num(v, n)
                    Case "RA", "R1" : p.Radius = Math.Abs(Num(v, n))
                    Case "R2" : p.Radius2 = Math.Abs(Num(v, n))
                    Case "L1" : p.Length1 = Num(v, n)
                    Case "L2" : p.Length2 = Num(v, n)
                    Case "S1", "S2", "S3"
                        If Num(v, n) <> 0 Then g.Notes.Add("Spiral " & sTag & " = " & v & " at PI " & g.PIs.Count & " is not applied; the curve is computed as circular.")
                End Select
            End If
        Next
        For i As Integer = 0 To g.PIs.Count - 1
            If Double.IsNaN(g.PIs(i).X) Or Double.IsNaN(g.PIs(i).Y) Then Throw New InvalidDataException("PI " & (i + 1) & " has no XC:/YC: coordinates.")
        Next
        If g.PIs.Count < 2 Then Throw New InvalidDataException("An alignment needs at least two PIs; the file has " & g.PIs.Count & ".")
        If g.PIs(0).Station <> "" Then g.BeginStation = ParseStation(g.PIs(0).Station, 0)
        Return g
    End Function

    ''' <summary>
    ''' Fits the curves at the PIs and lays out tangents and arcs with their stations. PI stations are
    ''' PC station + back tangent (the end PIs: begin and end station).
    ''' </summary>
    Public Sub ComputeGeometry(ByVal g As HAGeometry)
        Dim n As Integer = g.PIs.Count
        Dim az(n - 2), dist(n - 2), tIn(n - 1), tOut(n - 1) As Double
        Dim arcs(n - 1) As List(Of Double())
        For i As Integer = 0 To n - 2
            Dim dx As Double = g.PIs(i + 1).X - g.PIs(i).X, dy As Double = g.PIs(i + 1).Y - g.PIs(i).Y
            dist(i) = Math.Sqrt(dx * dx + dy * dy)
            If dist(i) < 0.0001 Then Throw New InvalidDataException("PI " & (i + 1) & " and PI " & (i + 2) & " are at the same position.")
            az(i) = Math.Atan2(dy, dx)
        Next
        g.Deltas.Clear()
        g.Deltas.Add(0)
        For i As Integer = 1 To n - 2
            Dim d As Double = Math.IEEERemainder(az(i) - az(i - 1), 2 * Math.PI), dAbs As Double = Math.Abs(d)
            g.Deltas.Add(d)
            If Math.PI - dAbs < 0.000001 Then Throw New InvalidDataException("The alignment turns back on itself at PI " & (i + 1) & ".")
            Dim p As AliPI = g.PIs(i)
            If p.Radius = 0 OrElse dAbs < 0.000000001 Then Continue For
            arcs(i) = New List(Of Double())
            If p.Radius2 > 0 Then
                Dim s1 As Double
                If p.Length1 > 0 Then
                    s1 = p.Length1 / p.Radius
                ElseIf p.Length2 > 0 Then
                    s1 = dAbs - p.Length2 / p.Radius2
                Else
                    Throw New InvalidDataException("The compound curve at PI " & (i + 1) & " needs L1 or L2.")
                End If
                If s1 <= 0 Or s1 >= dAbs Then Throw New InvalidDataException("The compound curve lengths at PI " & (i + 1) & " do not fit its deflection of " & Dms(dAbs) & ".")
                arcs(i).Add({p.Radius, s1})
                arcs(i).Add({p.Radius2, dAbs - s1})
            Else
                arcs(i).Add({p.Radius, dAbs})
            End If
            ' Walk the arcs with the back tangent along +x turning left; the PI is where the
            ' forward tangent at the end meets the x axis.
            Dim x As Double = 0, y As Double = 0, h As Double = 0
            For Each a As Double() In arcs(i)
                x += a(0) * (Math.Sin(h + a(1)) - Math.Sin(h))
                y += a(0) * (Math.Cos(h) - Math.Cos(h + a(1)))
                h += a(1)
            Next
            tOut(i) = y / Math.Sin(dAbs)
            tIn(i) = x - y / Math.Tan(dAbs)
        Next
        g.Deltas.Add(0)
        For i As Integer = 0 To n - 2
            If tOut(i) + tIn(i + 1) > dist(i) + 0.0001 Then Throw New InvalidDataException(String.Format(Inv, "The curves between PI {0} and PI {1} do not fit: their tangents ({2:0.0000} + {3:0.0000}) are longer than the {4:0.0000} between the PIs.", i + 1, i + 2, tOut(i), tIn(i + 1), dist(i)))
        Next

        Dim sta As Double = g.BeginStation, cx As Double = g.PIs(0).X, cy As Double = g.PIs(0).Y
        g.PIStations.Clear()
        g.PIStations.Add(sta)
        g.Elements.Clear()
        For i As Integer = 0 To n - 2
            Dim ex As Double = g.PIs(i + 1).X - tIn(i + 1) * Math.Cos(az(i)), ey As Double = g.PIs(i + 1).Y - tIn(i + 1) * Math.Sin(az(i))
            Dim l As Double = dist(i) - tOut(i) - tIn(i + 1)
            If l > 0.00005 Then
                g.Elements.Add(New HAElement With {.X1 = cx, .Y1 = cy, .X2 = ex, .Y2 = ey, .Station1 = sta, .Length = l})
                sta += l
            End If
            cx = ex
            cy = ey
            g.PIStations.Add(sta + tIn(i + 1))
            If arcs(i + 1) Is Nothing Then Continue For
            Dim side As Integer = Math.Sign(g.Deltas(i + 1)), h As Double = az(i)
            For Each a As Double() In arcs(i + 1)
                Dim e As New HAElement With {.IsCurve = True, .X1 = cx, .Y1 = cy, .Radius = -side * a(0), .Station1 = sta, .Length = a(0) * a(1), .PINumber = i + 2}
                e.CX = cx - side * a(0) * Math.Sin(h)
                e.CY = cy + side * a(0) * Math.Cos(h)
                Dim a1 As Double = Math.Atan2(cy - e.CY, cx - e.CX), a2 As Double = a1 + side * a(1)
                e.A1 = NormAngle(a1)
                e.A2 = NormAngle(a2)
                cx = e.CX + a(0) * Math.Cos(a2)
                cy = e.CY + a(0) * Math.Sin(a2)
                e.X2 = cx
                e.Y2 = cy
                g.Elements.Add(e)
                sta += e.Length
                h += side * a(1)
            Next
        Next
        g.EndStation = sta
    End Sub

    ''' <summary>Point and heading (math radians) of the alignment at a station.</summary>
    Public Function PointAt(ByVal g As HAGeometry, ByVal dSta As Double, ByRef x As Double, ByRef y As Double) As Double
        For Each e As HAElement In g.Elements
            If dSta > e.Station1 + e.Length + 0.000001 And e IsNot g.Elements(g.Elements.Count - 1) Then Continue For
            Dim t As Double = dSta - e.Station1
            If Not e.IsCurve Then
                Dim h As Double = Math.Atan2(e.Y2 - e.Y1, e.X2 - e.X1)
                x = e.X1 + t * Math.Cos(h)
                y = e.Y1 + t * Math.Sin(h)
                Return h
            End If
            Dim sense As Integer = If(e.Radius < 0, 1, -1), r As Double = Math.Abs(e.Radius), a As Double = e.A1 + sense * t / r
            x = e.CX + r * Math.Cos(a)
            y = e.CY + r * Math.Sin(a)
            Return a + sense * Math.PI / 2
        Next
        Return 0
    End Function

    ''' <summary>The .cka records: name, PIs with station text, tangents and curves, then annotation.</summary>
    Public Function CkaRecords(ByVal g As HAGeometry, ByVal nPlus As Integer, ByVal nDec As Integer, ByVal dMajorLen As Double, ByVal dMinorLen As Double, ByVal dMajorSp As Double, ByVal dMinorSp As Double) As List(Of String)
        Dim r As New List(Of String) From {"Alignment: " & g.Name}
        For i As Integer = 0 To g.PIs.Count - 1
            r.Add("Align,PI," & F4(g.PIs(i).X) & "," & F4(g.PIs(i).Y) & "," & FormatStation(g.PIStations(i), nPlus, nDec))
        Next
        For Each e As HAElement In g.Elements
            If e.IsCurve Then
                r.Add(String.Join(",", "Align,Curve", F4(e.X1), F4(e.Y1), F4(e.X2), F4(e.Y2), F4(e.CX), F4(e.CY), F4(e.Radius), e.A1.ToString("0.000000000", Inv), e.A2.ToString("0.000000000", Inv)))
            Else
                r.Add(String.Join(",", "Align,Tangent", F4(e.X1), F4(e.Y1), F4(e.X2), F4(e.Y2)))
            End If
        Next
        ' PC, PCC and PT marks with their stations
        For j As Integer = 0 To g.Elements.Count - 1
            Dim e As HAElement = g.Elements(j)
            If Not e.IsCurve Then Continue For
            If j = 0 OrElse g.Elements(j - 1).PINumber <> e.PINumber Then Label(r, g, e.Station1, "PC", nPlus, nDec)
            Label(r, g, e.Station1 + e.Length, If(j < g.Elements.Count - 1 AndAlso g.Elements(j + 1).PINumber = e.PINumber, "PCC", "PT"), nPlus, nDec)
        Next
        ' Tics across the alignment every minor spacing, long ones with the station at every major spacing
        Dim dStep As Double = If(dMinorSp > 0, dMinorSp, dMajorSp)
        If dStep > 0 Then
            For k As Long = CLng(Math.Ceiling(g.BeginStation / dStep - 0.000001)) To CLng(Math.Floor(g.EndStation / dStep + 0.000001))
                Dim s As Double = k * dStep, x, y As Double
                Dim bMajor As Boolean = dMajorSp > 0 AndAlso Math.Abs(s / dMajorSp - Math.Round(s / dMajorSp)) < 0.000001
                Dim half As Double = If(bMajor, dMajorLen, dMinorLen) / 2, h As Double = PointAt(g, s, x, y)
                Dim nx As Double = Math.Sin(h) * half, ny As Double = -Math.Cos(h) * half
                r.Add(String.Join(",", "Annot,Line", F4(x - nx), F4(y - ny), F4(x + nx), F4(y + ny)))
                If bMajor Then r.Add(String.Join(",", "Annot,Text", F4(x + nx), F4(y + ny), TextAngle(h), FormatStation(s, nPlus, nDec)))
            Next
        End If
        Return r
    End Function

    Private Sub Label(ByVal r As List(Of String), ByVal g As HAGeometry, ByVal s As Double, ByVal sWhat As String, ByVal nPlus As Integer, ByVal nDec As Integer)
        Dim x, y As Double, h As Double = PointAt(g, s, x, y)
        r.Add("Annot,Symbol," & F4(x) & "," & F4(y))
        r.Add(String.Join(",", "Annot,TextwLine", F4(x), F4(y), TextAngle(h), sWhat & " " & FormatStation(s, nPlus, nDec)))
    End Sub

    ''' <summary>Angle and alignment code for text reading out to the right of the heading, kept upright (0 = starts at the point, 9 = ends there).</summary>
    Private Function TextAngle(ByVal h As Double) As String
        Dim a As Double = Math.IEEERemainder(h - Math.PI / 2, 2 * Math.PI)
        If Math.Abs(a) <= Math.PI / 2 Then Return a.ToString("0.000000", Inv) & ",0"
        Return Math.IEEERemainder(a + Math.PI, 2 * Math.PI).ToString("0.000000", Inv) & ",9"
    End Function

    ''' <summary>The text report (.HAR).</summary>
    Public Function Report(ByVal g As HAGeometry, ByVal nPlus As Integer, ByVal nDec As Integer, ByVal bXY As Boolean) As List(Of String)
        Dim sU As String = If(g.Units.ToUpperInvariant() = "M", "Meters", If(g.Units = "", "", "Feet"))
        Dim r As New List(Of String)
        r.Add("Units: " & sU & "    Coordinates: " & If(bXY, "X/Y", "North/East"))
        r.Add("Begin station " & FormatStation(g.BeginStation, nPlus, nDec) & "    End station " & FormatStation(g.EndStation, nPlus, nDec) & "    Length " & F4(g.EndStation - g.BeginStation))
        r.Add("")
        r.Add(String.Format("{0,-4}{1,-14}{2,-30}{3,-20}{4}", "PI", "Station", If(bXY, "X / Y", "North / East"), "Deflection", "Radius"))
        For i As Integer = 0 To g.PIs.Count - 1
            Dim p As AliPI = g.PIs(i), d As Double = g.Deltas(i)
            r.Add(String.Format("{0,-4}{1,-14}{2,-30}{3,-20}{4}", i + 1, FormatStation(g.PIStations(i), nPlus, nDec), Coord(p.X, p.Y, bXY),
                If(d = 0, "", Dms(Math.Abs(d)) & If(d > 0, " Lt", " Rt")), If(p.Radius > 0, F4(p.Radius) & If(p.Radius2 > 0, " / " & F4(p.Radius2), ""), "")))
        Next
        r.Add("")
        For Each e As HAElement In g.Elements
            Dim s As String = FormatStation(e.Station1, nPlus, nDec) & " to " & FormatStation(e.Station1 + e.Length, nPlus, nDec) & "  length " & F4(e.Length)
            If e.IsCurve Then
                Dim dSweep As Double = e.Length / Math.Abs(e.Radius)
                r.Add("Curve at PI " & e.PINumber & ": " & s)
                r.Add("    PC " & Coord(e.X1, e.Y1, bXY) & "   PT " & Coord(e.X2, e.Y2, bXY) & "   Center " & Coord(e.CX, e.CY, bXY))
                r.Add("    Radius " & F4(Math.Abs(e.Radius)) & If(e.Radius < 0, " Lt", " Rt") & "   Delta " & Dms(dSweep) & "   Tangent " & F4(Math.Abs(e.Radius) * Math.Tan(dSweep / 2)) & "   Chord " & F4(2 * Math.Abs(e.Radius) * Math.Sin(dSweep / 2)))
            Else
                r.Add("Tangent: " & s & "   " & Bearing(Math.Atan2(e.Y2 - e.Y1, e.X2 - e.X1)))
                r.Add("    from " & Coord(e.X1, e.Y1, bXY) & "   to " & Coord(e.X2, e.Y2, bXY))
            End If
        Next
        If g.Notes.Count > 0 Then
            r.Add("")
            r.AddRange(g.Notes)
        End If
        Return r
    End Function

    ''' <summary>Station text as the program's FormatStation gives it: 1234.567 with 2 plus digits and 2 decimals is 12+34.57.</summary>
    Public Function FormatStation(ByVal dSta As Double, ByVal nPlus As Integer, ByVal nDec As Integer) As String
        Dim t As String = Math.Abs(dSta).ToString("F" & nDec, Inv)
        Dim nDot As Integer = If(t.IndexOf("."c) < 0, t.Length, t.IndexOf("."c))
        Dim sInt As String = t.Substring(0, nDot).PadLeft(nPlus + 1, "0"c)
        t = sInt.Substring(0, sInt.Length - nPlus) & "+" & sInt.Substring(sInt.Length - nPlus) & t.Substring(nDot)
        Return If(Math.Round(dSta, nDec) < 0, "-" & t, t)
    End Function

    ''' <summary>Station text to number: plus signs are dropped, any minus makes it negative, a ",code" suffix is ignored.</summary>
    Public Function ParseStation(ByVal s As String, ByVal nLine As Integer) As Double
        s = s.Split(","c)(0).Trim()
        Dim d As Double = Num(s.Replace("+", "").Replace("-", ""), nLine)
        Return If(s.Contains("-"), -d, d)
    End Function

    Private Function Num(ByVal s As String, ByVal nLine As Integer) As Double
        Dim d As Double
        If Not Double.TryParse(s, NumberStyles.Float, Inv, d) Then Throw New InvalidDataException("Line " & nLine & ": '" & s & "' is not a number.")
        Return d
    End Function

    Private Function Field(ByVal f() As String, ByVal i As Integer, ByVal dDefault As Double) As Double
        Dim d As Double
        If i < f.Length AndAlso Double.TryParse(f(i).Trim(), NumberStyles.Float, Inv, d) Then Return d
        Return dDefault
    End Function

    Private Function NormAngle(ByVal a As Double) As Double
        a = a Mod (2 * Math.PI)
        Return If(a < 0, a + 2 * Math.PI, a)
    End Function

    Private Function F4(ByVal d As Double) As String
        Return d.ToString("0.0000", Inv)
    End Function

    Private Function Coord(ByVal x As Double, ByVal y As Double, ByVal bXY As Boolean) As String
        Return If(bXY, "X " & F4(x) & " Y " & F4(y), "N " & F4(y) & " E " & F4(x))
    End Function

    ''' <summary>Angle in radians as d^mm'ss.ss".</summary>
    Private Function Dms(ByVal a As Double) As String
        Dim cs As Long = CLng(Math.Round(a * 180 / Math.PI * 360000))
        Return String.Format(Inv, "{0}^{1:00}'{2:00.00}""", cs \ 360000, (cs \ 6000) Mod 60, (cs Mod 6000) / 100)
    End Function

    ''' <summary>Quadrant bearing of a math-radian heading, e.g. N45^00'00.00"E.</summary>
    Private Function Bearing(ByVal h As Double) As String
        Dim az As Double = NormAngle(Math.PI / 2 - h), q As Integer = CInt(Math.Floor(az / (Math.PI / 2))) Mod 4
        Dim a As Double = {az, Math.PI - az, az - Math.PI, 2 * Math.PI - az}(q)
        Return {"N", "S", "S", "N"}(q) & Dms(a) & {"E", "E", "W", "W"}(q)
    End Function

    ''' <summary>Backslash paths and quotes as the program writes them, made usable on this system.</summary>
    Friend Function FixPath(ByVal s As String) As String
        s = s.Trim().Trim(""""c)
        Return If(Path.DirectorySeparatorChar = "/"c, s.Replace("\"c, "/"c), s)
    End Function

    ''' <summary>The file itself, or one in the same folder whose name differs only in case.</summary>
    Friend Function FindFile(ByVal p As String) As String
        Dim d As String = Path.GetDirectoryName(p)
        If File.Exists(p) OrElse Not Directory.Exists(If(d = "", ".", d)) Then Return p
        For Each sFile As String In Directory.GetFiles(If(d = "", ".", d))
            If String.Equals(Path.GetFileName(sFile), Path.GetFileName(p), StringComparison.OrdinalIgnoreCase) Then Return sFile
        Next
        Return p
    End Function

End Module
