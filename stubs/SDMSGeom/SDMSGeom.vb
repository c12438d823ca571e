Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Globalization

''' <summary>
''' Stands in for SDMSGeom.dll, the native COGO geometry library the program called through
''' Declare/DllImport: the same 19 entry points with the same argument order. It reads the geometry
''' file the program writes just before a call ([Chain1:k] sections for operand 1, [Chain2:k] for
''' operand 2, from WriteGeoFile, WriteChainSegmentGeoFile, WriteHAGeoFile) or a compiled alignment
''' (*.cka), and answers in its arguments, in the message buffer (cut to the length passed) and in
''' the files its callers read next (X,Y,Z,flag lines, X,Y,Z lines, a report). Azimuths are radians
''' counter-clockwise from East, offsets are positive to the right, -99999 is no elevation. The
''' length arguments are not relied on; each string is used whole.
''' </summary>
Module SDMSGeom

    Private Const TOL As Double = 0.001

    ''' <summary>
    ''' One element of a chain or alignment: a line from point 1 to point 2, or an arc of radius R
    ''' about (Xc, Yc) that starts at angle A1 and turns Sw radians (counter-clockwise above 0).
    ''' </summary>
    Private Class GeoElem
        Public IsArc As Boolean
        Public X1, Y1, Z1, X2, Y2, Z2, Xc, Yc, R, A1, Sw As Double

        Public Function Length() As Double
            Dim d, a As Double
            If IsArc Then Return R * Math.Abs(Sw)
            ComputeBearingAndDistance(1, X1, Y1, X2, Y2, d, a)
            Return d
        End Function

        ''' <summary>Azimuth of travel at distance s from the start.</summary>
        Public Function Dir(ByVal s As Double) As Double
            Dim d, a As Double
            If IsArc Then Return A1 + Math.Sign(Sw) * (s / R + DPI2C)
            ComputeBearingAndDistance(1, X1, Y1, X2, Y2, d, a)
            Return a
        End Function

        ''' <summary>The point at distance s from the start, moved off to the right of travel.</summary>
        Public Sub PointAt(ByVal s As Double, ByVal off As Double, ByRef x As Double, ByRef y As Double)
            Dim a As Double = Dir(s)
            If IsArc Then
                ComputeBearingAndDistance(2, Xc, Yc, x, y, R, a - Math.Sign(Sw) * DPI2C)
            Else
                ComputeBearingAndDistance(2, X1, Y1, x, y, s, a)
            End If
            ComputeBearingAndDistance(2, x, y, x, y, off, a - DPI2C)
        End Sub

        ''' <summary>Distance s along the element to the foot of (x, y), and the offset there.</summary>
        Public Sub Project(ByVal x As Double, ByVal y As Double, ByRef s As Double, ByRef off As Double)
            Dim d, a As Double
            If IsArc Then
                ComputeBearingAndDistance(1, Xc, Yc, x, y, d, a)
                s = ((Math.Sign(Sw) * (a - A1)) Mod D2PIC + D2PIC) Mod D2PIC
                ' Outside the sweep, an angle nearer the start than the end counts as before it.
                If s > DPIC + Math.Abs(Sw) / 2 Then s -= D2PIC
                s *= R
                off = Math.Sign(Sw) * (d - R)
            Else
                ComputeBearingAndDistance(1, X1, Y1, x, y, d, a)
                s = d * Math.Cos(a - Dir(0))
                off = -d * Math.Sin(a - Dir(0))
            End If
        End Sub

        ''' <summary>Elevation at distance s, straight between the ends; -99999 if an end has none.</summary>
        Public Function ZAt(ByVal s As Double) As Double
            If Z1 = NULL_ELEVATION Or Z2 = NULL_ELEVATION Then Return NULL_ELEVATION
            Return Z1 + (Z2 - Z1) * Math.Min(1, Math.Max(0, s / Math.Max(Length(), TOL)))
        End Function

        ''' <summary>The parallel element at offset d; Nothing when an arc would lose its radius.</summary>
        Public Function Offset(ByVal d As Double) As GeoElem
            Dim o As GeoElem = CType(MemberwiseClone(), GeoElem)
            PointAt(0, d, o.X1, o.Y1)
            PointAt(Length(), d, o.X2, o.Y2)
            o.R = R + Math.Sign(Sw) * d
            If IsArc And o.R <= 0 Then Return Nothing
            Return o
        End Function
    End Class

    Private Function NewElem(ByVal bArc As Boolean, ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double, ByVal xc As Double, ByVal yc As Double, ByVal bCW As Boolean) As GeoElem
        Dim e As New GeoElem With {.IsArc = bArc, .X1 = x1, .Y1 = y1, .Z1 = z1, .X2 = x2, .Y2 = y2, .Z2 = z2, .Xc = xc, .Yc = yc}
        Dim d, a2 As Double
        If bArc Then
            ComputeBearingAndDistance(1, xc, yc, x1, y1, e.R, e.A1)
            ComputeBearingAndDistance(4, xc, yc, x2, y2, d, a2)
            dgpcsw_vb(e.A1, a2, If(bCW, 1, 0), e.Sw)
        End If
        Return e
    End Function

    ''' <summary>
    ''' The elements of operand n, the [Chain&lt;n&gt;:k] sections of a geometry file, in file order. An
    ''' arc is taken from its centre, its end points and the sign of SWANG.
    ''' </summary>
    Private Function ReadGeo(ByVal sFile As String, ByVal n As Integer) As List(Of GeoElem)
        Dim els As New List(Of GeoElem), v As Dictionary(Of String, Double) = Nothing
        If Not File.Exists(Trim(sFile)) Then Return els
        Dim sLines As New List(Of String)(File.ReadAllLines(Trim(sFile)))
        sLines.Add("[")
        For Each sLine As String In sLines
            sLine = Trim(sLine)
            If sLine.StartsWith("[") Then
                If v IsNot Nothing Then els.Add(NewElem(v("TYPE") = 2, v("XELE1"), v("YELE1"), v("ZELE1"), v("XELE2"), v("YELE2"), v("ZELE2"), v("XELE"), v("YELE"), v("SWANG") < 0))
                v = If(UCase(sLine).StartsWith("[CHAIN" & n & ":"), New Dictionary(Of String, Double), Nothing)
            ElseIf v IsNot Nothing And InStr(sLine, "=") > 0 Then
                v(UCase(Trim(Split(sLine, "=")(0)))) = Val(Split(sLine, "=")(1))
            End If
        Next
        Return els
    End Function

    ''' <summary>
    ''' The Tangent and Curve records of a compiled alignment in file order (a Curve radius of 0 or
    ''' more turns clockwise), closed to the last PI the way WriteHAGeoFile does. The first PI/POT
    ''' station text gives the begin station and the station format.
    ''' </summary>
    Private Function ReadCka(ByVal sFile As String, ByRef dSta0 As Double, ByRef sPlus As String, ByRef sDec As String) As List(Of GeoElem)
        Dim els As New List(Of GeoElem), f() As String, bSta As Boolean, xPI, yPI As Double, nDot, nPlus As Integer
        dSta0 = 0
        sPlus = "+" & StrDup(nPlusStationing, "0")
        sDec = "." & StrDup(nNumOfDec, "0")
        If Not File.Exists(Trim(sFile)) Then Return els
        For Each sLine As String In File.ReadAllLines(Trim(sFile))
            f = Split(sLine, ",")
            For i As Integer = 0 To UBound(f)
                f(i) = Trim(f(i))
            Next
            If f(0) <> "Align" Or UBound(f) < 3 Then Continue For
            If f(1) = "PI" Then xPI = Val(f(2)) : yPI = Val(f(3))
            If (f(1) = "PI" Or f(1) = "POT") And UBound(f) >= 4 And Not bSta Then
                bSta = True
                dSta0 = Val(Replace(f(4), "+", ""))
                nPlus = InStr(f(4), "+")
                nDot = InStr(f(4), ".")
                If nDot = 0 Then nDot = Len(f(4)) + 1
                sPlus = If(nPlus > 0, "+" & StrDup(Math.Max(nDot - nPlus - 1, 0), "0"), "")
                sDec = "." & StrDup(Math.Max(Len(f(4)) - nDot, 0), "0")
            ElseIf f(1) = "Tangent" And UBound(f) >= 5 Then
                els.Add(NewElem(False, Val(f(2)), Val(f(3)), NULL_ELEVATION, Val(f(4)), Val(f(5)), NULL_ELEVATION, 0, 0, False))
            ElseIf f(1) = "Curve" And UBound(f) >= 8 Then
                els.Add(NewElem(True, Val(f(2)), Val(f(3)), NULL_ELEVATION, Val(f(4)), Val(f(5)), NULL_ELEVATION, Val(f(6)), Val(f(7)), Val(f(8)) >= 0))
            End If
        Next
        If els.Count > 0 AndAlso (Math.Abs(els(els.Count - 1).X2 - xPI) > 0.05 Or Math.Abs(els(els.Count - 1).Y2 - yPI) > 0.05) Then
            els.Add(NewElem(False, els(els.Count - 1).X2, els(els.Count - 1).Y2, NULL_ELEVATION, xPI, yPI, NULL_ELEVATION, 0, 0, False))
        End If
        Return els
    End Function

    ''' <summary>
    ''' Finds the element k nearest (x, y) whose foot lies on it, the distance s along it and the
    ''' offset there. Between two elements the corner is taken when the point lies off both; off
    ''' the chain's ends it fails, unless bExtend lets the end elements run on.
    ''' </summary>
    Private Function Locate(ByVal els As List(Of GeoElem), ByVal x As Double, ByVal y As Double, ByVal bExtend As Boolean, ByRef k As Integer, ByRef s As Double, ByRef off As Double) As Boolean
        Dim dBest As Double = Double.MaxValue, si, oi, sc, sj, oj, px, py, d As Double, j As Integer
        For i As Integer = 0 To els.Count - 1
            els(i).Project(x, y, si, oi)
            sc = Math.Min(Math.Max(si, 0), els(i).Length())
            If Math.Abs(si - sc) > TOL Then
                j = If(si < 0, i - 1, i + 1)
                If j < 0 Or j >= els.Count Then
                    If Not bExtend Then Continue For
                    sc = si
                Else
                    els(j).Project(x, y, sj, oj)
                    If (j < i And sj < els(j).Length() - TOL) Or (j > i And sj > TOL) Then Continue For
                End If
            End If
            els(i).PointAt(sc, 0, px, py)
            d = Math.Sqrt((x - px) ^ 2 + (y - py) ^ 2)
            If d < dBest - TOL / 10 Then dBest = d : k = i : s = sc : off = If(oi < 0, -d, d)
        Next
        Return dBest < Double.MaxValue
    End Function

    ''' <summary>True when (x, y) lies along element i; a line at either end of the chain may run on.</summary>
    Private Function Along(ByVal els As List(Of GeoElem), ByVal i As Integer, ByVal x As Double, ByVal y As Double, ByRef s As Double) As Boolean
        Dim off As Double
        els(i).Project(x, y, s, off)
        Return (s >= -TOL Or (i = 0 And Not els(i).IsArc)) And (s <= els(i).Length() + TOL Or (i = els.Count - 1 And Not els(i).IsArc))
    End Function

    Private Function LenTo(ByVal els As List(Of GeoElem), ByVal k As Integer) As Double
        LenTo = 0
        For i As Integer = 0 To k - 1
            LenTo += els(i).Length()
        Next
    End Function

    ''' <summary>
    ''' A distance s along an alignment of length dLen, from a station as its callers show it, to
    ''' the decimals of sDec: one within that rounding (and TOL) past an end is that end.
    ''' </summary>
    Private Function AtShownEnd(ByVal s As Double, ByVal dLen As Double, ByVal sDec As String) As Double
        Dim dRound As Double = 0.5 / 10 ^ (Len(sDec) - 1) + TOL
        Return If(s < 0 And s > -dRound, 0, If(s > dLen And s < dLen + dRound, dLen, s))
    End Function

    ''' <summary>The point at distance s along the whole chain, offset to the right, and its elevation.</summary>
    Private Sub ChainPoint(ByVal els As List(Of GeoElem), ByVal s As Double, ByVal off As Double, ByRef x As Double, ByRef y As Double, ByRef z As Double)
        For k As Integer = 0 To els.Count - 1
            If s <= els(k).Length() Or k = els.Count - 1 Then
                els(k).PointAt(s, off, x, y)
                z = els(k).ZAt(s)
                Exit Sub
            End If
            s -= els(k).Length()
        Next
    End Sub

    ''' <summary>
    ''' Where two lines or circles meet: a line runs through (x, y) at azimuth v, a circle is centred
    ''' on (x, y) with radius v. Gives no point, one (touching) or two.
    ''' </summary>
    Private Function Meet(ByVal bLine1 As Boolean, ByVal x1 As Double, ByVal y1 As Double, ByVal v1 As Double, ByVal bLine2 As Boolean, ByVal x2 As Double, ByVal y2 As Double, ByVal v2 As Double) As List(Of Double())
        Dim pts As New List(Of Double()), fx, fy, h2, d, az As Double, k As Integer
        If bLine2 And Not bLine1 Then Return Meet(bLine2, x2, y2, v2, bLine1, x1, y1, v1)
        If bLine1 And bLine2 Then
            IntersectLines(x1, y1, v1, x2, y2, v2, fx, fy, k)
            If k = 1 Then pts.Add({fx, fy})
            Return pts
        ElseIf bLine1 Then
            ' (fx, fy) is the foot of the centre on the line.
            d = Math.Cos(v1) * (x2 - x1) + Math.Sin(v1) * (y2 - y1)
            ComputeBearingAndDistance(2, x1, y1, fx, fy, d, v1)
            h2 = v2 * v2 - (fx - x2) ^ 2 - (fy - y2) ^ 2
            az = v1
        Else
            ' (fx, fy) is where the line of centres crosses the common chord.
            ComputeBearingAndDistance(1, x1, y1, x2, y2, d, az)
            If d = 0 Then Return pts
            h2 = (d * d + v1 * v1 - v2 * v2) / (2 * d)
            ComputeBearingAndDistance(2, x1, y1, fx, fy, h2, az)
            h2 = v1 * v1 - h2 * h2
            az += DPI2C
        End If
        If h2 < -TOL * TOL Then Return pts
        h2 = Math.Sqrt(Math.Max(h2, 0))
        pts.Add({fx + h2 * Math.Cos(az), fy + h2 * Math.Sin(az)})
        If h2 > TOL / 10 Then pts.Add({fx - h2 * Math.Cos(az), fy - h2 * Math.Sin(az)})
        Return pts
    End Function

    ''' <summary>Where the whole line or circle of two elements meet.</summary>
    Private Function Meet(ByVal a As GeoElem, ByVal b As GeoElem) As List(Of Double())
        Return Meet(Not a.IsArc, If(a.IsArc, a.Xc, a.X1), If(a.IsArc, a.Yc, a.Y1), If(a.IsArc, a.R, a.Dir(0)), Not b.IsArc, If(b.IsArc, b.Xc, b.X1), If(b.IsArc, b.Yc, b.Y1), If(b.IsArc, b.R, b.Dir(0)))
    End Function

    Private Function Dist(ByVal p() As Double, ByVal x As Double, ByVal y As Double) As Double
        Return Math.Sqrt((p(0) - x) ^ 2 + (p(1) - y) ^ 2)
    End Function

    Private Function Near(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Boolean
        Return Math.Abs(x1 - x2) < TOL And Math.Abs(y1 - y2) < TOL
    End Function

    Private Function F(ByVal d As Double, Optional ByVal sFmt As String = "0.##########") As String
        Return d.ToString(sFmt, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Puts a reply into the caller's message buffer, cut to the buffer length, and gives -1.</summary>
    Private Function Reply(ByRef sRetMsg As String, ByVal nLen As Integer, ByVal sText As String) As Integer
        sRetMsg = If(nLen > 0, Left(sText, nLen), sText)
        Return -1
    End Function

    ''' <summary>Reads a bearing (N12^30'45.50"E) or a north azimuth into an azimuth from East.</summary>
    Private Function Bearing(ByVal sText As String, ByRef dAz As Double) As Boolean
        Dim nOpt As Integer = 1, sNS As String = "", sEW As String = "", dBrng(2) As Double
        If Trim(sText) = "" Then Return False
        ConvertAzimuth(nOpt, dAz, sText, sNS, dBrng, sEW)
        Return True
    End Function

    ''' <summary>Radians of an angle written d^m's" (or with a degree sign), letters around it ignored.</summary>
    Private Function Dms(ByVal sText As String) As Double
        Dim p() As String = UCase(Trim(sText)).Trim("D"c, "L"c, "R"c, "F"c, "B"c).Split("^"c, ChrW(176), "'"c, """"c)
        Return (Val(p(0)) + If(p.Length > 1, Val(p(1)) / 60, 0) + If(p.Length > 2, Val(p(2)) / 3600, 0)) * DPIC / 180
    End Function

    ''' <summary>
    ''' The direction an angle text gives against a reference line running at azimuth dFwd:
    ''' D..L/D..R deflects left/right from forward; L..F, L..B, R..F, R..B skew the left/right normal
    ''' toward forward/back; a bare angle is turned clockwise from the back direction (angle right).
    ''' </summary>
    Private Function Turn(ByVal dFwd As Double, ByVal sText As String) As Double
        Dim a As Double = Dms(sText)
        sText = UCase(Trim(sText))
        Dim nSide As Integer = If(sText.StartsWith("L") Or sText.EndsWith("L"), 1, -1)
        If sText.StartsWith("D") Then Return dFwd + nSide * a
        If sText.StartsWith("L") Or sText.StartsWith("R") Then Return dFwd + nSide * (DPI2C + If(sText.EndsWith("F"), -a, a))
        Return dFwd + DPIC - a
    End Function

    ''' <summary>Bearing (nOpt 2) or plain angle (nOpt 7) text of an angle, as ConvertAzimuth gives it.</summary>
    Private Function AngText(ByVal nOpt As Integer, ByVal dAng As Double) As String
        Dim s As String = "", sNS As String = "", sEW As String = "", dBrng(2) As Double
        ConvertAzimuth(nOpt, dAng, s, sNS, dBrng, sEW)
        Return s
    End Function

    ''' <summary>The first arc (or line) of operand n, offset by d; Nothing when there is none.</summary>
    Private Function FirstOf(ByVal sFile As String, ByVal n As Integer, ByVal bArc As Boolean, ByVal d As Double) As GeoElem
        For Each e As GeoElem In ReadGeo(sFile, n)
            If e.IsArc = bArc Then Return e.Offset(d)
        Next
        Return Nothing
    End Function

    ''' <summary>The part of el from sa to sb, offset oa at sa and ob at sb (an arc through its three points).</summary>
    Private Function Piece(ByVal el As GeoElem, ByVal sa As Double, ByVal sb As Double, ByVal oa As Double, ByVal ob As Double) As GeoElem
        Dim x1, y1, xm, ym, x2, y2, r, t1, t2, xc, yc As Double, nCW As Integer
        el.PointAt(sa, oa, x1, y1)
        el.PointAt((sa + sb) / 2, (oa + ob) / 2, xm, ym)
        el.PointAt(sb, ob, x2, y2)
        If el.IsArc AndAlso ComputeCenter(x1, y1, xm, ym, x2, y2, r, t1, t2, xc, yc, nCW) Then
            Return NewElem(True, x1, y1, el.ZAt(sa), x2, y2, el.ZAt(sb), xc, yc, nCW = 1)
        End If
        Return NewElem(False, x1, y1, el.ZAt(sa), x2, y2, el.ZAt(sb), 0, 0, False)
    End Function

    ''' <summary>
    ''' Writes pieces (each built on the source element of the same index) as X,Y,Z,flag lines: P at
    ''' ends and corners, C mid-arc. Pieces whose sources meet are cut back or run on to a common
    ''' corner, the last to the first too on a closed chain; a Gap line parts the others.
    ''' </summary>
    Private Sub WritePieces(ByVal sFile As String, ByVal src As List(Of GeoElem), ByVal pcs As List(Of GeoElem))
        Dim n As Integer = pcs.Count, sOut As New List(Of String), x, y As Double, a, b As GeoElem, p() As Double
        Dim bClosed As Boolean = n > 1 AndAlso Near(src(n - 1).X2, src(n - 1).Y2, src(0).X1, src(0).Y1)
        For i As Integer = 0 To If(bClosed, n - 1, n - 2)
            a = pcs(i)
            b = pcs((i + 1) Mod n)
            p = Nothing
            If Near(src(i).X2, src(i).Y2, src((i + 1) Mod n).X1, src((i + 1) Mod n).Y1) And Not Near(a.X2, a.Y2, b.X1, b.Y1) Then
                For Each q As Double() In Meet(a, b)
                    If p Is Nothing OrElse Dist(q, src(i).X2, src(i).Y2) < Dist(p, src(i).X2, src(i).Y2) Then p = q
                Next
            End If
            If p IsNot Nothing Then
                pcs(i) = NewElem(a.IsArc, a.X1, a.Y1, a.Z1, p(0), p(1), a.Z2, a.Xc, a.Yc, a.Sw < 0)
                pcs((i + 1) Mod n) = NewElem(b.IsArc, p(0), p(1), b.Z1, b.X2, b.Y2, b.Z2, b.Xc, b.Yc, b.Sw < 0)
            End If
        Next
        For i As Integer = 0 To n - 1
            a = pcs(i)
            If i = 0 OrElse Not Near(pcs(i - 1).X2, pcs(i - 1).Y2, a.X1, a.Y1) Then
                If i > 0 AndAlso Not Near(src(i - 1).X2, src(i - 1).Y2, src(i).X1, src(i).Y1) Then sOut.Add("0,0,0,Gap")
                sOut.Add(F(a.X1) & "," & F(a.Y1) & "," & F(a.Z1) & ",P")
            End If
            If a.IsArc Then
                a.PointAt(a.Length() / 2, 0, x, y)
                sOut.Add(F(x) & "," & F(y) & "," & F(a.ZAt(a.Length() / 2)) & ",C")
            End If
            sOut.Add(F(a.X2) & "," & F(a.Y2) & "," & F(a.Z2) & ",P")
        Next
        File.WriteAllLines(Trim(sFile), sOut)
    End Sub

    ''' <summary>Station (text in sRetMsg, number in dStation) and offset of a point on a .cka alignment; 0 on success.</summary>
    Public Function FindStationAtXY(ByRef dX As Double, ByRef dY As Double, ByRef iLenHA As Integer, ByRef szAliFileName As String, ByRef dStation As Double, ByRef dOffset As Double, ByRef iLenMsg As Integer, ByRef sRetMsg As String) As Integer
        Dim dSta0, s As Double, sPlus As String = "", sDec As String = "", k As Integer
        Dim els As List(Of GeoElem) = ReadCka(szAliFileName, dSta0, sPlus, sDec)
        If els.Count = 0 Then Return Reply(sRetMsg, iLenMsg, "Alignment file not found or empty")
        If Not Locate(els, dX, dY, False, k, s, dOffset) Then Return Reply(sRetMsg, iLenMsg, "Point is beyond the alignment limits")
        dStation = dSta0 + LenTo(els, k) + s
        Dim sSta As String = F(dStation, "0.0000")
        FormatStation(sSta, sPlus, sDec)
        Reply(sRetMsg, iLenMsg, sSta)
        Return 0
    End Function

    ''' <summary>The point at a station and offset of the .cka alignment.</summary>
    Public Function ptatStationOffset(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef nID As Short, ByRef dSta As Double, ByRef dOff As Double, ByRef lLenFil As Short, ByRef szFilename As String, ByRef lLenAliFil As Short, ByRef szAliFilename As String, ByRef lLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim dSta0 As Double, sPlus As String = "", sDec As String = ""
        Dim els As List(Of GeoElem) = ReadCka(szAliFilename, dSta0, sPlus, sDec)
        Dim dLen As Double = LenTo(els, els.Count), s As Double = AtShownEnd(dSta - dSta0, dLen, sDec)
        If els.Count = 0 Or s < -TOL Or s > dLen + TOL Then Return Reply(sRetMsg, lLenMsg, "Station is outside the alignment limits")
        ChainPoint(els, s, dOff, dX, dY, dZ)
        Return 0
    End Function

    ''' <summary>
    ''' Writes to szOutFilename the line at an offset (tapering from dBegOff to dEndOff) along the
    ''' .cka alignment between two stations (-1: its start or end).
    ''' </summary>
    Public Function ChainFromAlignment(ByRef dBegSta As Double, ByRef dEndSta As Double, ByRef dBegOff As Double, ByRef dEndOff As Double, ByRef nID As Short, ByRef lLenAliFil As Short, ByRef szAliFilename As String, ByRef lLenOutFil As Short, ByRef szOutFilename As String, ByRef lLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim dSta0, s0 As Double, sPlus As String = "", sDec As String = "", src As New List(Of GeoElem), pcs As New List(Of GeoElem)
        Dim els As List(Of GeoElem) = ReadCka(szAliFilename, dSta0, sPlus, sDec)
        Dim dLen As Double = LenTo(els, els.Count)
        Dim b As Double = AtShownEnd(If(dBegSta < 0, 0, dBegSta - dSta0), dLen, sDec), e As Double = AtShownEnd(If(dEndSta < 0, dLen, dEndSta - dSta0), dLen, sDec)
        If els.Count = 0 Or b < -TOL Or e > dLen + TOL Or e - b < TOL Then Return Reply(sRetMsg, lLenMsg, "Station is outside the alignment limits")
        Dim o1 As Double = dBegOff, dTaper As Double = (dEndOff - dBegOff) / (e - b)
        For Each el As GeoElem In els
            Dim sa As Double = Math.Max(b - s0, 0), sb As Double = Math.Min(e - s0, el.Length())
            If sb > sa + TOL Then
                src.Add(Piece(el, sa, sb, 0, 0))
                pcs.Add(Piece(el, sa, sb, o1 + dTaper * (s0 + sa - b), o1 + dTaper * (s0 + sb - b)))
            End If
            s0 += el.Length()
        Next
        WritePieces(szOutFilename, src, pcs)
        Return 0
    End Function

    ''' <summary>Writes to szOutFileName the chain of szInFileName at an offset (right +).</summary>
    Public Function ChainParallel(ByRef dOffset As Double, ByRef iRefPt As Short, ByRef iNewPt As Short, ByRef iLenInFil As Short, ByRef szInFileName As String, ByRef iLenOutFil As Short, ByRef szOutFileName As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim els As List(Of GeoElem) = ReadGeo(szInFileName, 1), pcs As New List(Of GeoElem)
        If els.Count = 0 Then Return Reply(sRetMsg, iLenMsg, "No chain elements found")
        For Each e As GeoElem In els
            pcs.Add(e.Offset(dOffset))
            If pcs(pcs.Count - 1) Is Nothing Then Return Reply(sRetMsg, iLenMsg, "The offset is larger than an arc radius")
        Next
        WritePieces(szOutFileName, els, pcs)
        Return 0
    End Function

    ''' <summary>The foot of (dX1, dY1) on chain 1, moved dOff1 off it, with the chain's elevation there.</summary>
    Public Function ptatproject(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef iType1 As Integer, ByRef iElemNum1 As Integer, ByRef dOff1 As Double, ByRef iPntNum As Integer, ByRef iLenFil As Short, ByRef szFileName As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim els As List(Of GeoElem) = ReadGeo(szFileName, 1), k As Integer, s, off As Double
        If Not Locate(els, dX1, dY1, False, k, s, off) Then Return Reply(sRetMsg, iLenMsg, "The point does not project onto the chain")
        els(k).PointAt(s, dOff1, dX, dY)
        dZ = els(k).ZAt(s)
        Return 0
    End Function

    ''' <summary>The point dDist along chain 1 (backwards if negative) from the foot of (dX1, dY1), dOff1 off it.</summary>
    Public Function ptalongchain(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dDist As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dOff1 As Double, ByRef iElemNum As Integer, ByRef iPntNum As Integer, ByRef iType As Integer, ByRef iLenFil As Short, ByRef sFileName As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim els As List(Of GeoElem) = ReadGeo(sFileName, 1), k As Integer, s, off As Double
        If Not Locate(els, dX1, dY1, False, k, s, off) Then Return Reply(sRetMsg, iLenMsg, "The point does not project onto the chain")
        s += LenTo(els, k) + dDist
        If s < -TOL Or s > LenTo(els, els.Count) + TOL Then Return Reply(sRetMsg, iLenMsg, "The distance runs off the chain")
        ChainPoint(els, s, dOff1, dX, dY, dZ)
        Return 0
    End Function

    ''' <summary>
    ''' The crossing of chain 1 and chain 2, each moved off by its offset, nearest (dX1, dY1). dZ and
    ''' dZ1 get the elevations of chain 1 and chain 2 there (0 for none).
    ''' </summary>
    Public Function ptatintersect(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef iType1 As Integer, ByRef iElemNum1 As Integer, ByRef dOff1 As Double, ByRef iType2 As Integer, ByRef iElemNum2 As Integer, ByRef dOff2 As Double, ByRef iPntNum As Integer, ByVal nShow As Integer, ByRef lLenFea As Short, ByRef szFeature As String, ByRef lLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim c1 As List(Of GeoElem) = ReadGeo(szFeature, 1), c2 As List(Of GeoElem) = ReadGeo(szFeature, 2)
        Dim dBest As Double = Double.MaxValue, s1, s2, z1, z2 As Double
        For i As Integer = 0 To c1.Count - 1
            For j As Integer = 0 To c2.Count - 1
                Dim o1 As GeoElem = c1(i).Offset(dOff1), o2 As GeoElem = c2(j).Offset(dOff2)
                If o1 Is Nothing Or o2 Is Nothing Then Continue For
                For Each p As Double() In Meet(o1, o2)
                    If Along(c1, i, p(0), p(1), s1) And Along(c2, j, p(0), p(1), s2) And Dist(p, dX1, dY1) < dBest Then
                        dBest = Dist(p, dX1, dY1)
                        dX = p(0) : dY = p(1) : z1 = c1(i).ZAt(s1) : z2 = c2(j).ZAt(s2)
                    End If
                Next
            Next
        Next
        If dBest = Double.MaxValue Then Return Reply(sRetMsg, lLenMsg, "The chains do not intersect")
        dZ = If(z1 = NULL_ELEVATION, 0, z1)
        dZ1 = If(z2 = NULL_ELEVATION, 0, z2)
        Return 0
    End Function

    ''' <summary>The point dDist along a bearing from (dX1, dY1), dOff1 to its right, at dZ1.</summary>
    Public Function ptbeardist(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dOff1 As Double, ByRef dVAngle As Double, ByRef dDist As Double, ByRef iPntNum As Integer, ByRef iFlag As Integer, ByRef iLenAng As Integer, ByRef szAngle As String, ByRef iLenFea As Integer, ByRef szFeature As String, ByRef iLenMsg As Integer, ByRef sRetMsg As String) As Integer
        Dim dAz As Double
        If Not Bearing(szAngle, dAz) Then Return Reply(sRetMsg, iLenMsg, "The direction is missing")
        ComputeBearingAndDistance(2, dX1, dY1, dX, dY, dDist, dAz)
        ComputeBearingAndDistance(2, dX, dY, dX, dY, dOff1, dAz - DPI2C)
        dZ = dZ1
        Return 0
    End Function

    ''' <summary>The point dDist from the occupied point (dX2, dY2) at an angle against the back sight (dX1, dY1), dOff1 to its right.</summary>
    Public Function ptdistangle(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dDist As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double, ByRef dOff1 As Double, ByRef dVAngle As Double, ByRef iPntNum As Integer, ByRef iLenAng As Integer, ByRef szAngle As String, ByRef iLenFea As Integer, ByRef szFeature As String, ByRef iLenMsg As Integer, ByRef sRetMsg As String) As Integer
        Dim d, dFwd As Double
        ComputeBearingAndDistance(1, dX1, dY1, dX2, dY2, d, dFwd)
        If d = 0 Or Trim(szAngle) = "" Then Return Reply(sRetMsg, iLenMsg, "A back sight and an angle are needed")
        Dim dAz As Double = Turn(dFwd, szAngle)
        ComputeBearingAndDistance(2, dX2, dY2, dX, dY, dDist, dAz)
        ComputeBearingAndDistance(2, dX, dY, dX, dY, dOff1, dAz - DPI2C)
        dZ = dZ2
        Return 0
    End Function

    ''' <summary>
    ''' Intersects, for each reference point, the line at its direction or (no direction) the circle
    ''' of its distance; gives the number of points, the first in (dXa, dYa), the second in (dXb, dYb).
    ''' </summary>
    Public Function ptint2ptangdis(ByRef dXa As Double, ByRef dYa As Double, ByRef dZa As Double, ByRef dXb As Double, ByRef dYb As Double, ByRef dZb As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dDist1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dDist2 As Double, ByRef iLenAng1 As Integer, ByRef iLenAng2 As Integer, ByRef iPntNum As Integer, ByRef iLenFea As Integer, ByRef iLenMsg As Integer, ByRef sAngle1 As String, ByRef sAngle2 As String, ByRef sFeature As String, ByRef sRetMsg As String) As Integer
        Dim a1, a2 As Double
        Dim b1 As Boolean = Bearing(sAngle1, a1), b2 As Boolean = Bearing(sAngle2, a2)
        Dim pts As List(Of Double()) = Meet(b1, dX1, dY1, If(b1, a1, dDist1), b2, dX2, dY2, If(b2, a2, dDist2))
        If pts.Count = 0 Then Return Reply(sRetMsg, iLenMsg, "No intersection found")
        dXa = pts(0)(0) : dYa = pts(0)(1)
        dXb = pts(pts.Count - 1)(0) : dYb = pts(pts.Count - 1)(1)
        Return pts.Count
    End Function

    ''' <summary>
    ''' The line through the pass point at a bearing (iCommand 1) or at an angle to chain 1 (2, 3):
    ''' each end dDist behind/ahead (iOpt 999) or the foot of the point given there (iOpt 0).
    ''' </summary>
    Public Function LineThruPnt(ByRef dXpnt As Double, ByRef dYpnt As Double, ByRef dZpnt As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double, ByRef dDist1 As Double, ByRef dDist2 As Double, ByRef iOpt1 As Short, ByRef iOpt2 As Short, ByRef iLenAng As Short, ByRef szAngle As String, ByRef iCommand As Short, ByRef iChnID As Short, ByRef iChnElm As Short, ByRef iLenFil As Short, ByRef szFileName As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim dAz, s, off, d1, d2 As Double, k As Integer, els As List(Of GeoElem)
        If iCommand = 1 Then
            If Not Bearing(szAngle, dAz) Then Return Reply(sRetMsg, iLenMsg, "The direction is missing")
        Else
            els = ReadGeo(szFileName, 1)
            If Not Locate(els, dXpnt, dYpnt, True, k, s, off) Then Return Reply(sRetMsg, iLenMsg, "No chain segment to refer to")
            dAz = Turn(els(k).Dir(s), szAngle)
        End If
        d1 = If(iOpt1 = 0, -(dX1 - dXpnt) * Math.Cos(dAz) - (dY1 - dYpnt) * Math.Sin(dAz), dDist1)
        d2 = If(iOpt2 = 0, (dX2 - dXpnt) * Math.Cos(dAz) + (dY2 - dYpnt) * Math.Sin(dAz), dDist2)
        ComputeBearingAndDistance(2, dXpnt, dYpnt, dX1, dY1, d1, dAz + DPIC)
        ComputeBearingAndDistance(2, dXpnt, dYpnt, dX2, dY2, d2, dAz)
        If iOpt1 <> 0 Then dZ1 = dZpnt
        If iOpt2 <> 0 Then dZ2 = dZpnt
        Return 0
    End Function

    ''' <summary>
    ''' The arc of dRadius tangent to line 1 and line 2 (each moved off by its offset) in the angle
    ''' between them that holds (dX3, dY3), starting nearest it: its mid point in (dX, dY), its ends
    ''' in (dX1, dY1) on line 1 and (dX2, dY2) on line 2.
    ''' </summary>
    Public Function ArcBetween2Chns(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double, ByRef dX3 As Double, ByRef dY3 As Double, ByRef dRadius As Double, ByRef iChn1 As Short, ByRef iChn2 As Short, ByRef dOff1 As Double, ByRef dOff2 As Double, ByRef iLenFil As Short, ByRef strInFile As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim l1 As GeoElem = FirstOf(strInFile, 1, False, dOff1), l2 As GeoElem = FirstOf(strInFile, 2, False, dOff2)
        Dim dR As Double = Math.Abs(dRadius), dBest As Double = Double.MaxValue, s1, s2, o, o1, o2, tx, ty, d, a As Double
        If l1 Is Nothing Or l2 Is Nothing Or dR = 0 Then Return Reply(sRetMsg, iLenMsg, "Two linear segments and a radius needed")
        l1.Project(dX3, dY3, s1, o1)
        l2.Project(dX3, dY3, s2, o2)
        For Each n1 As Integer In {-1, 1}
            For Each n2 As Integer In {-1, 1}
                ' Only the fillet in the angle between the lines that holds the starting point.
                If n1 * o1 < 0 Or n2 * o2 < 0 Then Continue For
                For Each c As Double() In Meet(l1.Offset(n1 * dR), l2.Offset(n2 * dR))
                    l1.Project(c(0), c(1), s1, o)
                    l1.PointAt(s1, 0, tx, ty)
                    If Math.Sqrt((tx - dX3) ^ 2 + (ty - dY3) ^ 2) < dBest Then
                        dBest = Math.Sqrt((tx - dX3) ^ 2 + (ty - dY3) ^ 2)
                        dX1 = tx : dY1 = ty : dZ1 = l1.ZAt(s1)
                        l2.Project(c(0), c(1), s2, o)
                        l2.PointAt(s2, 0, dX2, dY2)
                        dZ2 = l2.ZAt(s2)
                        ComputeBearingAndDistance(1, c(0), c(1), (dX1 + dX2) / 2, (dY1 + dY2) / 2, d, a)
                        ComputeBearingAndDistance(2, c(0), c(1), dX, dY, dR, a)
                    End If
                Next
            Next
        Next
        If dBest = Double.MaxValue Then Return Reply(sRetMsg, iLenMsg, "The lines do not meet")
        Return 0
    End Function

    ''' <summary>
    ''' Mid point of the (shorter) arc of radius |dRadius| from (dX1, dY1) to (dX2, dY2), clockwise
    ''' for a positive radius.
    ''' </summary>
    Public Function ArcByRad2Pts(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double, ByRef dRadius As Double, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim c, dAz As Double, dR As Double = Math.Abs(dRadius)
        ComputeBearingAndDistance(1, dX1, dY1, dX2, dY2, c, dAz)
        If c = 0 Or c > 2 * dR + TOL Then Return Reply(sRetMsg, iLenMsg, "The radius is too small for the chord")
        ComputeBearingAndDistance(2, dX1, dY1, dX, dY, c / 2, dAz)
        ComputeBearingAndDistance(2, dX, dY, dX, dY, dR - Math.Sqrt(Math.Max(dR * dR - c * c / 4, 0)), dAz + Math.Sign(dRadius) * DPI2C)
        Return 0
    End Function

    ''' <summary>
    ''' The arc of radius |dRadius| tangent to line 1 at the foot of (dX1, dY1), heading along the
    ''' line toward (dX2, dY2) and turning to its side, for a length dArcLen (iALAng 0) or an angle
    ''' strAngle (1); negative runs the other way. Out: mid point (dX, dY), start (dX1, dY1), end (dX2, dY2).
    ''' </summary>
    Public Function ArcTan2LineAtPt(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef dX2 As Double, ByRef dY2 As Double, ByRef dZ2 As Double, ByRef dRadius As Double, ByRef dArcLen As Double, ByRef iChn1 As Short, ByRef iALAng As Short, ByRef iLenAng As Short, ByRef strAngle As String, ByRef iLenFil As Short, ByRef strInFile As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim els As List(Of GeoElem) = ReadGeo(strInFile, 1), k, nTurn As Integer, s, off, q, qa, xc, yc As Double
        Dim dR As Double = Math.Abs(dRadius)
        If dR = 0 OrElse Not Locate(els, dX1, dY1, True, k, s, off) Then Return Reply(sRetMsg, iLenMsg, "A linear segment and a radius are needed")
        els(k).PointAt(s, 0, dX1, dY1)
        Dim dAz As Double = els(k).Dir(s), dSw As Double = If(iALAng = 1, Dms(strAngle), dArcLen / dR)
        ComputeBearingAndDistance(1, dX1, dY1, dX2, dY2, q, qa)
        If Math.Cos(qa - dAz) < 0 Xor dSw < 0 Then dAz += DPIC
        nTurn = If(Math.Sin(qa - dAz) >= 0, 1, -1)
        dSw = Math.Abs(dSw)
        ComputeBearingAndDistance(2, dX1, dY1, xc, yc, dR, dAz + nTurn * DPI2C)
        ComputeBearingAndDistance(2, xc, yc, dX, dY, dR, dAz - nTurn * DPI2C + nTurn * dSw / 2)
        ComputeBearingAndDistance(2, xc, yc, dX2, dY2, dR, dAz - nTurn * DPI2C + nTurn * dSw)
        Return 0
    End Function

    ''' <summary>
    ''' The point where a line from (dX1, dY1) touches arc 1 (moved off by dOff1): nShow 1 the
    ''' left-hand touch seen from the centre, 2 the right-hand one, 0 the one nearer the arc's middle.
    ''' </summary>
    Public Function ptchnTangentOffArc(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef iType1 As Short, ByRef iID1 As Short, ByRef dOff1 As Double, ByRef iType2 As Short, ByRef iID2 As Short, ByRef dOff2 As Double, ByRef iPntNum As Short, ByVal nShow As Short, ByRef iLenFil As Short, ByRef szFilename As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim arc As GeoElem = FirstOf(szFilename, 1, True, dOff1), d, a, xm, ym, s, off As Double, t(1)() As Double
        If arc Is Nothing Then Return Reply(sRetMsg, iLenMsg, "No arc, or the offset exceeds its radius")
        ComputeBearingAndDistance(1, arc.Xc, arc.Yc, dX1, dY1, d, a)
        If d < arc.R - TOL Then Return Reply(sRetMsg, iLenMsg, "The point is inside the arc")
        arc.PointAt(arc.Length() / 2, 0, xm, ym)
        For i As Integer = 0 To 1
            t(i) = {arc.Xc + arc.R * Math.Cos(a + (1 - 2 * i) * Math.Acos(Math.Min(1, arc.R / d))), arc.Yc + arc.R * Math.Sin(a + (1 - 2 * i) * Math.Acos(Math.Min(1, arc.R / d)))}
        Next
        Dim p() As Double = t(If(nShow = 2 Or (nShow = 0 And Dist(t(1), xm, ym) < Dist(t(0), xm, ym)), 1, 0))
        dX = p(0) : dY = p(1)
        arc.Project(dX, dY, s, off)
        dZ = arc.ZAt(s)
        Return 0
    End Function

    ''' <summary>
    ''' Puts (dX1, dY1) onto arc 1 and gives the point on the tangent there: dOff1 along it (nDist
    ''' 999) or the foot of the point given in (dX, dY) (nDist 0).
    ''' </summary>
    Public Function ptchnTangentOnArc(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef iType1 As Short, ByRef iID1 As Short, ByRef dOff1 As Double, ByRef iType2 As Short, ByRef iID2 As Short, ByRef dOff2 As Double, ByRef iPntNum As Short, ByVal nDist As Short, ByRef iLenFil As Short, ByRef szFilename As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim arc As GeoElem = FirstOf(szFilename, 1, True, 0), s, off As Double
        If arc Is Nothing Then Return Reply(sRetMsg, iLenMsg, "No arc segment found")
        arc.Project(dX1, dY1, s, off)
        arc.PointAt(s, 0, dX1, dY1)
        Dim dAz As Double = arc.Dir(s), d As Double = dOff1
        If nDist = 0 Then d = (dX - dX1) * Math.Cos(dAz) + (dY - dY1) * Math.Sin(dAz)
        ComputeBearingAndDistance(2, dX1, dY1, dX, dY, d, dAz)
        dZ = arc.ZAt(s)
        Return 0
    End Function

    ''' <summary>
    ''' Touch points of a line tangent to arc 1 and arc 2 (each moved off by its offset): nShow 1/2
    ''' the outer tangents left/right of the line of centres, 3/4 the crossing ones, 0 the one
    ''' nearest both arcs. Arc 1's point in (dX, dY), arc 2's in (dX1, dY1).
    ''' </summary>
    Public Function ptchnTangent2Arc(ByRef dX As Double, ByRef dY As Double, ByRef dZ As Double, ByRef dX1 As Double, ByRef dY1 As Double, ByRef dZ1 As Double, ByRef iType1 As Short, ByRef iID1 As Short, ByRef dOff1 As Double, ByRef iType2 As Short, ByRef iID2 As Short, ByRef dOff2 As Double, ByRef iPntNum As Short, ByVal nShow As Short, ByRef iLenFil As Short, ByRef szFilename As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim c1 As GeoElem = FirstOf(szFilename, 1, True, dOff1), c2 As GeoElem = FirstOf(szFilename, 2, True, dOff2)
        Dim d, w, c, a, xm1, ym1, xm2, ym2, s, off As Double, dBest As Double = Double.MaxValue
        If c1 Is Nothing Or c2 Is Nothing Then Return Reply(sRetMsg, iLenMsg, "Two arcs needed, within their radii")
        ComputeBearingAndDistance(1, c1.Xc, c1.Yc, c2.Xc, c2.Yc, d, w)
        c1.PointAt(c1.Length() / 2, 0, xm1, ym1)
        c2.PointAt(c2.Length() / 2, 0, xm2, ym2)
        For nOpt As Integer = 1 To 4
            ' The common normal leans from the line of centres by the angle whose cosine is c.
            c = (c1.R + If(nOpt > 2, c2.R, -c2.R)) / Math.Max(d, TOL)
            If Math.Abs(c) > 1 Or (nShow <> 0 And nShow <> nOpt) Then Continue For
            a = w + If(nOpt Mod 2 = 1, 1, -1) * Math.Acos(c)
            Dim t1() As Double = {c1.Xc + c1.R * Math.Cos(a), c1.Yc + c1.R * Math.Sin(a)}
            Dim t2() As Double = {c2.Xc + If(nOpt > 2, -c2.R, c2.R) * Math.Cos(a), c2.Yc + If(nOpt > 2, -c2.R, c2.R) * Math.Sin(a)}
            If Dist(t1, xm1, ym1) + Dist(t2, xm2, ym2) < dBest Then
                dBest = Dist(t1, xm1, ym1) + Dist(t2, xm2, ym2)
                dX = t1(0) : dY = t1(1) : dX1 = t2(0) : dY1 = t2(1)
            End If
        Next
        If dBest = Double.MaxValue Then Return Reply(sRetMsg, iLenMsg, "No such tangent to these arcs")
        c1.Project(dX, dY, s, off)
        dZ = c1.ZAt(s)
        c2.Project(dX1, dY1, s, off)
        dZ1 = c2.ZAt(s)
        Return 0
    End Function

    ''' <summary>
    ''' Writes to szOutFileName the nSegs + 1 points (X,Y,Z) that part chain 1 into equal lengths
    ''' between the feet of the begin and end points ((0, 0): the chain's own ends).
    ''' </summary>
    Public Function ptDivideChain(ByRef dXb As Double, ByRef dYb As Double, ByRef dZb As Double, ByRef dXe As Double, ByRef dYe As Double, ByRef dZe As Double, ByRef iType1 As Short, ByRef iID1 As Short, ByVal nSegs As Short, ByRef iLenInFil As Short, ByRef szInFileName As String, ByRef iLenOutFil As Short, ByRef szOutFileName As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim els As List(Of GeoElem) = ReadGeo(szInFileName, 1), k As Integer, s, off, x, y, z As Double, sOut As New List(Of String)
        Dim sb As Double = 0, se As Double = LenTo(els, els.Count)
        If els.Count = 0 Or nSegs < 1 Then Return Reply(sRetMsg, iLenMsg, "No chain to divide")
        If dXb <> 0 Or dYb <> 0 Then
            If Not Locate(els, dXb, dYb, False, k, s, off) Then Return Reply(sRetMsg, iLenMsg, "The begin point is off the chain")
            sb = LenTo(els, k) + s
        End If
        If dXe <> 0 Or dYe <> 0 Then
            If Not Locate(els, dXe, dYe, False, k, s, off) Then Return Reply(sRetMsg, iLenMsg, "The end point is off the chain")
            se = LenTo(els, k) + s
        End If
        For i As Integer = 0 To nSegs
            ChainPoint(els, sb + (se - sb) * i / nSegs, 0, x, y, z)
            sOut.Add(F(x) & "," & F(y) & "," & F(z))
        Next
        File.WriteAllLines(Trim(szOutFileName), sOut)
        Return 0
    End Function

    ''' <summary>
    ''' Area of chain 1 closed on itself (arcs included), put in the message as "AREA= a SQFT b ACRES"
    ''' (units 1, 2) or "AREA= a SQM b HECTARES" (3, 4); a course report goes to szOutFileName unless blank.
    ''' </summary>
    Public Function ChainRpt_ShapeArea(ByRef iID1 As Short, ByRef iOpt As Short, ByRef iFlag As Short, ByRef iUnit As Short, ByRef iLenChNam As Short, ByRef szChainName As String, ByRef iLenInFil As Short, ByRef szInFileName As String, ByRef iLenOutFil As Short, ByRef szOutFileName As String, ByRef iLenMsg As Short, ByRef sRetMsg As String) As Integer
        Dim els As List(Of GeoElem) = ReadGeo(szInFileName, 1), dArea, d, dAz As Double, e, nx As GeoElem
        If els.Count = 0 Then Return Reply(sRetMsg, iLenMsg, "No chain elements found")
        Dim ox As Double = els(0).X1, oy As Double = els(0).Y1
        Dim rpt As New List(Of String) From {"COORDINATE GEOMETRY REPORT - CHAIN " & Trim(szChainName), ""}
        For i As Integer = 0 To els.Count - 1
            e = els(i)
            nx = els((i + 1) Mod els.Count)
            ' Twice the signed area: the chord, an arc's bulge past it, the step to the next element.
            dArea += (e.X1 - ox) * (e.Y2 - oy) - (e.X2 - ox) * (e.Y1 - oy) + e.R * e.R * (e.Sw - Math.Sin(e.Sw))
            dArea += (e.X2 - ox) * (nx.Y1 - oy) - (nx.X1 - ox) * (e.Y2 - oy)
            ComputeBearingAndDistance(1, e.X1, e.Y1, e.X2, e.Y2, d, dAz)
            rpt.Add("FROM N " & F(e.Y1, "0.000") & "  E " & F(e.X1, "0.000") & "  TO N " & F(e.Y2, "0.000") & "  E " & F(e.X2, "0.000"))
            If e.IsArc Then
                rpt.Add("  CURVE  R= " & F(e.R, "0.000") & "  DELTA= " & AngText(7, Math.Abs(e.Sw)) & "  L= " & F(e.Length(), "0.000") & "  CHORD " & AngText(2, dAz) & "  " & F(d, "0.000"))
            Else
                rpt.Add("  LINE   " & AngText(2, dAz) & "  " & F(d, "0.000"))
            End If
        Next
        dArea = Math.Abs(dArea) / 2
        ComputeBearingAndDistance(1, els(els.Count - 1).X2, els(els.Count - 1).Y2, ox, oy, d, dAz)
        rpt.Add("")
        rpt.Add("CLOSURE  " & AngText(2, dAz) & "  " & F(d, "0.000"))
        Dim sArea As String = If(iUnit <= 2, "AREA= " & F(dArea, "0.000") & " SQFT " & F(dArea / 43560, "0.0000") & " ACRES", "AREA= " & F(dArea, "0.000") & " SQM " & F(dArea / 10000, "0.0000") & " HECTARES")
        rpt.Add(sArea)
        If Trim(szOutFileName) <> "" Then File.WriteAllLines(Trim(szOutFileName), rpt)
        Reply(sRetMsg, iLenMsg, sArea)
        Return 0
    End Function

End Module
