Option Strict Off
Option Explicit On

''' <summary>
''' Least-squares fits over the points added to it: a polynomial y = f(x) of the given Degree
''' (XYAdd, BestFitYVal) and a circle (ArcAddXY, BestFitCircle). The arc routines work on the
''' circle of the last BestFitCircle and take the order of the added points as the direction of
''' travel, so the first point gives the start of the arc and the last one its end.
''' </summary>
Public Class BestFitObj

    Public Degree As Integer = 1

    Private m_LineX As New List(Of Double)
    Private m_LineY As New List(Of Double)
    ''' <summary>
    ''' Coefficients in powers of (x - m_XMean); Nothing until the next BestFitYVal fits them.
    ''' </summary>
    Private m_Coef() As Double
    Private m_XMean As Double

    Private m_ArcX As New List(Of Double)
    Private m_ArcY As New List(Of Double)
    Private m_Xc, m_Yc, m_Radius As Double
    ''' <summary>
    ''' Direction of the first arc point from the centre, and the signed angle swept from the
    ''' first to the last point (counter-clockwise positive).
    ''' </summary>
    Private m_Start, m_Sweep As Double

    Public Function XYAdd(ByVal x As Double, ByVal y As Double) As Boolean
        m_LineX.Add(x)
        m_LineY.Add(y)
        m_Coef = Nothing
        XYAdd = True
    End Function

    ''' <summary>
    ''' Value of the fitted polynomial at x. The x values are taken relative to their mean, so
    ''' large survey coordinates keep the normal equations well conditioned.
    ''' </summary>
    Public Function BestFitYVal(ByVal x As Double) As Double
        Dim i, j, k As Integer
        Dim dPow As Double
        Dim a(,) As Double

        If m_Coef Is Nothing Then
            ReDim a(Degree, Degree + 1)
            m_XMean = 0
            For i = 0 To m_LineX.Count - 1
                m_XMean = m_XMean + m_LineX(i) / m_LineX.Count
            Next i
            ' Normal equations: row j sums (x^j * x^k) for column k and (x^j * y) in the last column.
            For i = 0 To m_LineX.Count - 1
                For j = 0 To Degree
                    For k = 0 To Degree
                        a(j, k) = a(j, k) + (m_LineX(i) - m_XMean) ^ (j + k)
                    Next k
                    a(j, Degree + 1) = a(j, Degree + 1) + (m_LineX(i) - m_XMean) ^ j * m_LineY(i)
                Next j
            Next i
            m_Coef = SolveLinear(a)
        End If

        dPow = 1
        For i = 0 To Degree
            BestFitYVal = BestFitYVal + m_Coef(i) * dPow
            dPow = dPow * (x - m_XMean)
        Next i
    End Function

    Public Function ArcAddXY(ByVal x As Double, ByVal y As Double) As Boolean
        m_ArcX.Add(x)
        m_ArcY.Add(y)
        ArcAddXY = True
    End Function

    ''' <summary>
    ''' Algebraic circle fit: minimises the sum of (u^2 + v^2 + D u + E v + F)^2 over the points
    ''' taken relative to their centroid, which is exact for points lying on a circle.
    ''' </summary>
    Public Sub BestFitCircle(ByRef xc As Double, ByRef yc As Double, ByRef radius As Double)
        Dim i As Integer
        Dim u, v, w, xm, ym, dStep As Double
        Dim a(2, 3) As Double
        Dim s() As Double

        For i = 0 To m_ArcX.Count - 1
            xm = xm + m_ArcX(i) / m_ArcX.Count
            ym = ym + m_ArcY(i) / m_ArcX.Count
        Next i
        For i = 0 To m_ArcX.Count - 1
            u = m_ArcX(i) - xm
            v = m_ArcY(i) - ym
            w = u * u + v * v
            a(0, 0) = a(0, 0) + u * u : a(0, 1) = a(0, 1) + u * v : a(0, 2) = a(0, 2) + u : a(0, 3) = a(0, 3) - u * w
            a(1, 0) = a(1, 0) + u * v : a(1, 1) = a(1, 1) + v * v : a(1, 2) = a(1, 2) + v : a(1, 3) = a(1, 3) - v * w
            a(2, 0) = a(2, 0) + u : a(2, 1) = a(2, 1) + v : a(2, 2) = a(2, 2) + 1 : a(2, 3) = a(2, 3) - w
        Next i
        s = SolveLinear(a)

        m_Xc = xm - s(0) / 2
        m_Yc = ym - s(1) / 2
        m_Radius = Math.Sqrt(s(0) * s(0) / 4 + s(1) * s(1) / 4 - s(2))

        ' The sweep adds up the turn between neighbouring points, so an arc of more than half a
        ' circle keeps its true extent.
        m_Start = Math.Atan2(m_ArcY(0) - m_Yc, m_ArcX(0) - m_Xc)
        m_Sweep = 0
        For i = 1 To m_ArcX.Count - 1
            dStep = Math.Atan2(m_ArcY(i) - m_Yc, m_ArcX(i) - m_Xc) - Math.Atan2(m_ArcY(i - 1) - m_Yc, m_ArcX(i - 1) - m_Xc)
            m_Sweep = m_Sweep + NormalizeAngle(dStep)
        Next i

        xc = m_Xc
        yc = m_Yc
        radius = m_Radius
    End Sub

    ''' <summary>
    ''' The first and last added points projected onto the fitted circle, and the point of the
    ''' circle halfway along the arc between them.
    ''' </summary>
    Public Sub DetermineArc3Pts(ByRef x1 As Double, ByRef y1 As Double, ByRef xMid As Double, ByRef yMid As Double, ByRef x2 As Double, ByRef y2 As Double)
        x1 = m_Xc + m_Radius * Math.Cos(m_Start)
        y1 = m_Yc + m_Radius * Math.Sin(m_Start)
        xMid = m_Xc + m_Radius * Math.Cos(m_Start + m_Sweep / 2)
        yMid = m_Yc + m_Radius * Math.Sin(m_Start + m_Sweep / 2)
        x2 = m_Xc + m_Radius * Math.Cos(m_Start + m_Sweep)
        y2 = m_Yc + m_Radius * Math.Sin(m_Start + m_Sweep)
    End Sub

    ''' <summary>
    ''' Station of (x, y) along the fitted arc from its start (station 0, four decimals) and its
    ''' offset from the arc (three decimals), positive to the right of the direction of travel as
    ''' ComputeStationOffsetFromXY gives it for a line.
    ''' </summary>
    Public Sub ComputeArcResidual(ByVal x As Double, ByVal y As Double, ByRef sStation As String, ByRef sOffset As String)
        Dim nDir As Integer
        Dim dAngle As Double

        nDir = IIf(m_Sweep < 0, -1, 1)
        ' Measured from the middle of the arc, so points a little before the start get a small
        ' negative station instead of one near a full circle.
        dAngle = Math.Abs(m_Sweep) / 2 + nDir * NormalizeAngle(Math.Atan2(y - m_Yc, x - m_Xc) - (m_Start + m_Sweep / 2))
        sStation = Format(m_Radius * dAngle, "0.0000")
        ' Travelling counter-clockwise the centre is on the left, so outside the circle is right.
        sOffset = Format(nDir * (Math.Sqrt((x - m_Xc) ^ 2 + (y - m_Yc) ^ 2) - m_Radius), "0.000")
    End Sub

    ''' <summary>
    ''' Brings an angle into the range -pi to pi.
    ''' </summary>
    Private Function NormalizeAngle(ByVal dAngle As Double) As Double
        Do While dAngle > Math.PI
            dAngle = dAngle - 2 * Math.PI
        Loop
        Do While dAngle <= -Math.PI
            dAngle = dAngle + 2 * Math.PI
        Loop
        NormalizeAngle = dAngle
    End Function

    ''' <summary>
    ''' Gaussian elimination with partial pivoting on the augmented matrix a (n rows, n + 1
    ''' columns); returns the n unknowns.
    ''' </summary>
    Private Function SolveLinear(ByVal a(,) As Double) As Double()
        Dim n As Integer = a.GetUpperBound(0)
        Dim i, j, k, p As Integer
        Dim dTmp As Double
        Dim s(n) As Double

        For i = 0 To n
            p = i
            For j = i + 1 To n
                If Math.Abs(a(j, i)) > Math.Abs(a(p, i)) Then p = j
            Next j
            For k = i To n + 1
                dTmp = a(i, k) : a(i, k) = a(p, k) : a(p, k) = dTmp
            Next k
            For j = i + 1 To n
                dTmp = a(j, i) / a(i, i)
                For k = i To n + 1
                    a(j, k) = a(j, k) - dTmp * a(i, k)
                Next k
            Next j
        Next i
        For i = n To 0 Step -1
            dTmp = a(i, n + 1)
            For k = i + 1 To n
                dTmp = dTmp - a(i, k) * s(k)
            Next k
            s(i) = dTmp / a(i, i)
        Next i
        SolveLinear = s
    End Function

End Class
