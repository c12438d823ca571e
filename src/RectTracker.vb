Option Strict Off
Option Explicit On

''' <summary>
''' Rubber band for the drawing area, tracked the way MFC's CRectTracker does it: TrackRubberBand
''' draws a reversible box (or a line when DrawAsRect is False) from the start point to the mouse
''' and returns only when the left button is released. The band is then in rect, in screen
''' coordinates.
''' </summary>
Public Class RectTracker

    Public DrawAsRect As Boolean = True
    ''' <summary>
    ''' X, Y is the start point and X + Width, Y + Height the release point, so with allowInvert
    ''' the width and height are negative for a band dragged up or left.
    ''' </summary>
    Public rect As Rectangle

    Private m_Start, m_End As Point
    Private m_Bkg As Color
    Private m_Tracking As Boolean

    Public Sub TrackRubberBand(ByVal ctl As Control, ByVal start As Point, ByVal bkg As Color, ByVal allowInvert As Boolean)
        m_Start = ctl.PointToScreen(start)
        m_End = m_Start
        m_Bkg = bkg
        m_Tracking = True
        AddHandler ctl.MouseMove, AddressOf ctl_MouseMove
        AddHandler ctl.MouseUp, AddressOf ctl_MouseUp
        ctl.Capture = True
        DrawBand()

        ' Modal: the messages are pumped here until the left button comes up.
        Do While m_Tracking And (Control.MouseButtons And MouseButtons.Left) <> 0
            Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Loop

        DrawBand()
        ctl.Capture = False
        RemoveHandler ctl.MouseMove, AddressOf ctl_MouseMove
        RemoveHandler ctl.MouseUp, AddressOf ctl_MouseUp

        rect = New Rectangle(m_Start.X, m_Start.Y, m_End.X - m_Start.X, m_End.Y - m_Start.Y)
        If Not allowInvert Then
            rect = Rectangle.FromLTRB(Math.Min(m_Start.X, m_End.X), Math.Min(m_Start.Y, m_End.Y), Math.Max(m_Start.X, m_End.X), Math.Max(m_Start.Y, m_End.Y))
        End If
    End Sub

    Private Sub ctl_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Drawing the band again at the old place erases it, then it is drawn at the new one.
        DrawBand()
        m_End = CType(sender, Control).PointToScreen(e.Location)
        DrawBand()
    End Sub

    Private Sub ctl_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            DrawBand()
            m_End = CType(sender, Control).PointToScreen(e.Location)
            DrawBand()
            m_Tracking = False
        End If
    End Sub

    Private Sub DrawBand()
        If DrawAsRect Then
            ControlPaint.DrawReversibleFrame(Rectangle.FromLTRB(Math.Min(m_Start.X, m_End.X), Math.Min(m_Start.Y, m_End.Y), Math.Max(m_Start.X, m_End.X), Math.Max(m_Start.Y, m_End.Y)), m_Bkg, FrameStyle.Dashed)
        Else
            ControlPaint.DrawReversibleLine(m_Start, m_End, m_Bkg)
        End If
    End Sub

End Class
