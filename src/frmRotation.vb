' Shows a dialog that lets the user pick X, Y and Z view angles while previewing them on a
' coloured box model drawn in a picture box. The constructor fills a table of standard views and a
' fixed light direction. Load builds an off-screen bitmap, a Z-buffer, a pen and a brush, fills
' the display list with polygons, then applies the caller's angles. Every angle or view change
' takes the same path: DrawAreaFit resets the viewing matrix to fit the model, DrawAreaRotateX, Y
' and Z apply the three angles in that order, and DrawAreaPaint clears the bitmap and Z-buffer and
' has each display-list element draw itself. The Paint handler only copies the finished bitmap to
' the screen. Callers set xRotation, yRotation, zRotation and optionally xDlg and yDlg before
' showing the form, and read them back after OK.
Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging

Public Class frmRotation
    ' Result Data
    Public xRotation As Integer
    Public yRotation As Integer
    Public zRotation As Integer
    ''' <summary>
    ''' Saved dialog position. An xDlg of -999 means none is set, so Load leaves the form where it
    ''' opens. OK stores the current Left and Top so the next showing can reopen at the same place.
    ''' </summary>
    Public xDlg As Integer
    Public yDlg As Integer
    ' Main Display List
    Private displayList As ArrayList = New ArrayList
    ' Memory DC
    Private gMemGraphics As Graphics
    ''' <summary>
    ''' Image that DrawAreaPaint renders into. The Paint handler copies it to the picture box in one
    ''' call, so drawing happens off screen.
    ''' </summary>
    Private gMemBitmap As Bitmap
    ' Viewing matrices
    Private mat3d, invMat3d, prevMat3d As Matrix3d
    Private scrnLeft, scrnTop, scrnWidth, scrnHeight As Integer
    ' Variables to hold picture dimensions (in corresponding image coordinate system)
    Private realMinX, realMinY, realMinZ As Double
    ''' <summary>
    ''' Model extent used by DrawAreaFit to choose scale and centre. It is set in Load before the
    ''' spinners are assigned.
    ''' </summary>
    Private realMaxX, realMaxY, realMaxZ As Double
    ' Global zoom variables
    Private gScale, gPrevScale, gFitScale As Double
    ' Global Z-buffer for HLSF drawing
    Private zBuffer() As Integer
    Private bInitialized As Boolean
    ''' <summary>
    ''' Table of standard views. Entry k holds the X, Y and Z angles shown as combo item k + 1,
    ''' while combo item 0 stands for a custom angle set. Only the first nViews slots are filled.
    ''' </summary>
    Private nViewX(10) As Integer ' was Long
    Private nViewY(10) As Integer ' was Long
    Private nViewZ(10) As Integer ' was Long
    Private nViews As Integer
    ' Light-source normal
    Private dLtNormX, dLtNormY, dLtNormZ As Double
    ' Pen & Brush used in drawing
    Private gDrawPen As System.Drawing.Pen
    Private gDrawBrush As System.Drawing.SolidBrush
    '
    Private bkgClr As Color
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        '
        xRotation = 0
        yRotation = 0
        zRotation = 0
        xDlg = -999
        yDlg = -999
        ' Create "Standard" view matrices
        Dim dMag, dNormX, dNormY, dNormZ As Double
        ' Eight standard views, using indices 0 to 7 of the eleven-slot arrays.
        nViews = 8
        nViewX(0) = 0 : nViewY(0) = 0 : nViewZ(0) = 0
        nViewX(1) = 90 : nViewY(1) = 0 : nViewZ(1) = 0
        nViewX(2) = 90 : nViewY(2) = 90 : nViewZ(2) = 0
        nViewX(3) = 90 : nViewY(3) = -90 : nViewZ(3) = 0
        nViewX(4) = 90 : nViewY(4) = 180 : nViewZ(4) = 0
        nViewX(5) = 180 : nViewY(5) = 0 : nViewZ(5) = 0
        nViewX(6) = 45 : nViewY(6) = 35 : nViewZ(6) = -30
        nViewX(7) = 45 : nViewY(7) = -35 : nViewZ(7) = 30
        ' Light-source normal
        dNormX = 10000 : dNormY = 10000 : dNormZ = -10000
        dMag = System.Math.Sqrt(dNormX * dNormX + dNormY * dNormY + dNormZ * dNormZ)
        dLtNormX = dNormX / dMag
        dLtNormY = dNormY / dMag
        dLtNormZ = dNormZ / dMag
        ' Flag to remember if graphics have been initialized yet
        bInitialized = False
    End Sub
    Private Sub frmRotation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Moves the form only when a caller supplied a saved position.
        If (xDlg <> -999) Then
            Me.Left = xDlg
            Me.Top = yDlg
        End If
        ' The matrices, bitmap, Z-buffer, pen, brush and model extent must all exist before the
        ' spinner values are set below. Each assignment that changes a value raises ValueChanged,
        ' which fits, rotates and paints straight away.
        mat3d = New Matrix3d()
        invMat3d = New Matrix3d()
        prevMat3d = New Matrix3d()
        bkgClr = Color.White
        gScale = 1.0
        gPrevScale = 1.0
        ' All three spinners step by the same configured amount.
        xRot.Increment = CType(theProcessorSettings.ViewRotationStep, Int32)
        yRot.Increment = CType(theProcessorSettings.ViewRotationStep, Int32)
        zRot.Increment = CType(theProcessorSettings.ViewRotationStep, Int32)
        With pbDrawArea.ClientRectangle
            scrnLeft = .Left
            scrnTop = .Top
            scrnWidth = .Width
            scrnHeight = .Height
        End With
        ' Bitmap and Z-buffer are sized from the picture box at load time. ReDim with upper bound
        ' width * height gives one spare entry, so every index y * width + x is in range.
        gMemBitmap = New Bitmap(pbDrawArea.Width, pbDrawArea.Height)
        gMemGraphics = Graphics.FromImage(CType(gMemBitmap, Image))
        gMemGraphics.SetClip(New Rectangle(0, 0, pbDrawArea.Width, pbDrawArea.Height))
        gMemGraphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        ReDim zBuffer(pbDrawArea.Width * pbDrawArea.Height)
        '
        gDrawPen = New Pen(Color.Black)
        gDrawBrush = New SolidBrush(Color.Black)
        '
        bInitialized = True
        '
        CreateTheImage()
        '
        ' Set things up
        realMinX = -101
        realMaxX = 101
        realMinY = -101
        realMaxY = 101
        realMinZ = -99
        realMaxZ = -301
        '
        xRot.Value = CType(xRotation, Decimal)
        yRot.Value = CType(yRotation, Decimal)
        zRot.Value = CType(zRotation, Decimal)
        Dim i As Integer
        ' Looks for a standard view whose three angles all match the caller's. If the loop ends
        ' without Exit For, i equals nViews and the combo shows custom item 0. Example: angles 90,
        ' 90, 0 match entry 2, so combo item 3 is selected.
        For i = 0 To nViews - 1
            If (nViewX(i) = xRotation And nViewY(i) = yRotation And nViewZ(i) = zRotation) Then Exit For
        Next i
        If i < nViews Then
            cboView.SelectedIndex = i + 1
        Else
            cboView.SelectedIndex = 0
        End If
        ' Explicit final draw, so the preview is correct even when none of the assignments above
        ' changed a value and no event fired.
        DrawAreaFit()
        DrawAreaRotateX(CType(xRot.Value, Double))
        DrawAreaRotateY(CType(yRot.Value, Double))
        DrawAreaRotateZ(CType(zRot.Value, Double))
        DrawAreaPaint()
    End Sub
    Private Sub frmRotation_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the GDI+ objects and clears the flag so that DrawAreaPaint returns before
        ' drawing.
        gDrawPen.Dispose()
        gDrawBrush.Dispose()
        gMemGraphics.Dispose()
        gMemBitmap.Dispose()
        gDrawPen = Nothing
        gDrawBrush = Nothing
        gMemGraphics = Nothing
        gMemBitmap = Nothing
        If (displayList.Count > 0) Then displayList.Clear()
        bInitialized = False
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Converting Decimal to Int32 rounds any fraction to the nearest whole number.
        xRotation = CType(xRot.Value, Int32)
        yRotation = CType(yRot.Value, Int32)
        zRotation = CType(zRot.Value, Int32)
        xDlg = Me.Left
        yDlg = Me.Top
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
    Private Sub pbDrawArea_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbDrawArea.Paint
        ' Paint can arrive before Load creates the bitmap or after FormClosed releases it. In both
        ' cases nothing is drawn.
        If gMemBitmap Is Nothing Then Exit Sub
        e.Graphics.DrawImageUnscaled(gMemBitmap, 0, 0)
    End Sub

    Private Sub xRot_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles xRot.ValueChanged
        ' Any manual angle change marks the view as custom. DrawAreaFit resets the matrix first,
        ' so the three angles are absolute rather than added to the previous view.
        cboView.SelectedIndex = 0
        DrawAreaFit()
        DrawAreaRotateX(CType(xRot.Value, Double))
        DrawAreaRotateY(CType(yRot.Value, Double))
        DrawAreaRotateZ(CType(zRot.Value, Double))
        DrawAreaPaint()
    End Sub

    Private Sub yRot_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles yRot.ValueChanged
        ' Same sequence as the X handler, so the angles are reapplied in X, Y, Z order whichever
        ' spinner changed.
        cboView.SelectedIndex = 0
        DrawAreaFit()
        DrawAreaRotateX(CType(xRot.Value, Double))
        DrawAreaRotateY(CType(yRot.Value, Double))
        DrawAreaRotateZ(CType(zRot.Value, Double))
        DrawAreaPaint()
    End Sub

    Private Sub zRot_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zRot.ValueChanged
        ' Same sequence as the X handler, for the same reason.
        cboView.SelectedIndex = 0
        DrawAreaFit()
        DrawAreaRotateX(CType(xRot.Value, Double))
        DrawAreaRotateY(CType(yRot.Value, Double))
        DrawAreaRotateZ(CType(zRot.Value, Double))
        DrawAreaPaint()
    End Sub

    Private Sub cboView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboView.SelectedIndexChanged
        Dim i As Integer
        i = cboView.SelectedIndex
        ' An Integer used as a condition is true when nonzero. Selecting item 0 (custom) therefore
        ' changes no angle. Example: item 6 loads entry 5, angles 180, 0, 0.
        If i Then
            xRot.Value = CType(nViewX(i - 1), Decimal)
            yRot.Value = CType(nViewY(i - 1), Decimal)
            zRot.Value = CType(nViewZ(i - 1), Decimal)
            DrawAreaFit()
            DrawAreaRotateX(CType(xRot.Value, Double))
            DrawAreaRotateY(CType(yRot.Value, Double))
            DrawAreaRotateZ(CType(zRot.Value, Double))
            DrawAreaPaint()
        End If
        ' Assigning the spinners above raises their ValueChanged handlers. Those set the combo to
        ' 0 and re-enter this handler with index 0, so this line restores the item the user
        ' picked.
        cboView.SelectedIndex = i
    End Sub

    ''' <summary>
    ''' Wraps the points in a GraphicsPolygon and appends it to the display list. Nothing is drawn
    ''' until DrawAreaPaint runs. CType converts the Long count, style and width to Integer and
    ''' raises OverflowException outside the Integer range.
    ''' </summary>
    Public Sub AddPolygon(ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Long, ByVal clr As Color, ByVal nStyle As Long, ByVal nWidth As Long, Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        Dim GP As New GraphicsPolygon(clr, CType(nStyle, Integer), CType(nWidth, Integer), CType(nPoints, Integer), dX, dY, dZ, sChainID, CType(nUserType, Integer), bPickable)
        displayList.Add(GP)
    End Sub

    ''' <summary>
    ''' Pass False when more drawing follows before the screen should update, as DrawAreaPaint does.
    ''' It invalidates once at the end.
    ''' </summary>
    Public Sub DrawAreaClear(Optional ByVal bInvalidate As Boolean = True)
        Dim i, j As Integer
        Using bkgBrush As New SolidBrush(bkgClr)
            gMemGraphics.FillRectangle(bkgBrush, New Rectangle(0, 0, pbDrawArea.Width, pbDrawArea.Height))
        End Using
        For i = 0 To pbDrawArea.Width - 1
            For j = 0 To pbDrawArea.Height - 1
                ' Each entry is reset to -1000000, so depths from the previous frame are not kept.
                zBuffer(j * pbDrawArea.Width + i) = -1000000
            Next j
        Next i
        If bInvalidate Then pbDrawArea.Invalidate()
    End Sub
    ''' <summary>
    ''' Resets mat3d and builds a transform that fits the model into the draw area, with a 1.7
    ''' margin factor on the extent. Example: an extent of -101 to 101 gives (202 + 1) * 1.7 = 345.1
    ''' units per axis. A 400 x 300 area then gives 1.159 across and 0.869 down; the smaller wins,
    ''' so the fit scale is 0.869. The 1.0e7 cap only comes into play when the extent is tiny.
    ''' </summary>
    Public Sub DrawAreaFit()
        Dim winHt, winWide, scaleTemp, imgHt, imgWide As Double
        Dim drawAreaHt As Double = scrnHeight
        Dim drawAreaWide As Double = scrnWidth
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        mat3d.Reset()
        imgWide = (realMaxX - realMinX + 1.0) * 1.7
        imgHt = (realMaxY - realMinY + 1.0) * 1.7
        winWide = drawAreaWide / imgWide
        winHt = drawAreaHt / imgHt
        scaleTemp = 10000000.0
        gFitScale = winWide
        If winHt < gFitScale Then gFitScale = winHt
        If scaleTemp < gFitScale Then gFitScale = scaleTemp
        ' Moves the model's X and Y midpoint to the origin before scaling. For the extent set in
        ' Load the midpoint is 0, so nothing moves. The final translate then puts the origin at
        ' the draw-area centre, e.g. (200, 150).
        mat3d.Translate(-(realMinX + (realMaxX - realMinX) / 2.0), _
                        -(realMinY + (realMaxY - realMinY) / 2.0), 0.0)
        mat3d.Scale(gFitScale)
        gScale = gFitScale
        mat3d.Translate(drawAreaWide / 2.0, drawAreaHt / 2.0, 0.0)
    End Sub
    Public Sub DrawAreaPaint()
        ' The clear runs before the bitmap is locked for direct pixel access. The unlock comes
        ' before Invalidate, so the Paint handler copies a finished image.
        Dim imgPix As FastPixel = New FastPixel(gMemBitmap)
        If Not bInitialized Then Exit Sub
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Ambient and specular values are passed unchanged to every element.
        Dim ambient As Double = 5 'global brightness 0-100
        Dim specular As Integer = 10
        DrawAreaClear(False)
        imgPix.Lock()
        ' Elements draw in the order they were added. Each one receives the same matrix, Z-buffer
        ' and light direction.
        For Each GE As GraphicsElement In displayList
            GE.Draw(gMemGraphics, gMemBitmap, imgPix, gDrawPen, gDrawBrush, mat3d, ambient, specular, 2, 2, scrnLeft, scrnTop, scrnWidth, scrnHeight, zBuffer, Color.Yellow, Color.Black, dLtNormX, dLtNormY, dLtNormZ, 1.0)
        Next GE
        imgPix.Unlock(True)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        pbDrawArea.Invalidate()
    End Sub
    ''' <summary>
    ''' Wraps the rotation in translations by minus and plus half the draw area, so the model turns
    ''' about the area's centre, where DrawAreaFit placed its midpoint. The X angle is offset by -90
    ''' degrees before conversion: 90 gives 0 radians and 0 gives -π/2.
    ''' </summary>
    Public Sub DrawAreaRotateX(ByVal fDegrees As Double)
        'rotate x degrees
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        mat3d.Translate(-scrnWidth / 2.0, -scrnHeight / 2.0, 0.0)
        mat3d.RotateX(((fDegrees - 90.0) / 180.0) * Math.PI)
        mat3d.Translate(scrnWidth / 2.0, scrnHeight / 2.0, 0.0)
    End Sub
    ''' <summary>
    ''' The Y angle converts directly, for example 45 degrees to π/4 ≈ 0.785 radians. It pivots
    ''' about the draw-area centre like the X rotation.
    ''' </summary>
    Public Sub DrawAreaRotateY(ByVal fDegrees As Double)
        'rotate y degrees
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        mat3d.Translate(-scrnWidth / 2.0, -scrnHeight / 2.0, 0.0)
        mat3d.RotateY((fDegrees / 180.0) * Math.PI)
        mat3d.Translate(scrnWidth / 2.0, scrnHeight / 2.0, 0.0)
    End Sub
    ''' <summary>
    ''' Same pivot and direct degree conversion as the Y rotation, applied last in every redraw
    ''' sequence.
    ''' </summary>
    Public Sub DrawAreaRotateZ(ByVal fDegrees As Double)
        'rotate z degrees
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        mat3d.Translate(-scrnWidth / 2.0, -scrnHeight / 2.0, 0.0)
        mat3d.RotateZ((fDegrees / 180.0) * Math.PI)
        mat3d.Translate(scrnWidth / 2.0, scrnHeight / 2.0, 0.0)
    End Sub
    ''' <summary>
    ''' Builds the model: six coloured 200-unit square faces of a box centred on the origin, plus
    ''' black rectangles placed one unit outside the face they lie on, at ±101. Each outline lists
    ''' five points, with the last repeating the first to close it. The six-slot arrays are refilled
    ''' for every polygon, and nPoints is 5 on every call.
    ''' </summary>
    Public Sub CreateTheImage()
        Dim dX(5), dY(5), dZ(5) As Double
        ' Base of TSF
        dX(0) = -100 : dY(0) = 100 : dZ(0) = 100
        dX(1) = 100 : dY(1) = 100 : dZ(1) = 100
        dX(2) = 100 : dY(2) = -100 : dZ(2) = 100
        dX(3) = -100 : dY(3) = -100 : dZ(3) = 100
        dX(4) = -100 : dY(4) = 100 : dZ(4) = 100
        AddPolygon(dX, dY, dZ, 5, Color.Red, 0, 2, "", 0, True)
        ' Left front corner post
        dX(0) = -10 : dY(0) = 10 : dZ(0) = 101
        dX(1) = 10 : dY(1) = 10 : dZ(1) = 101
        dX(2) = 10 : dY(2) = 6 : dZ(2) = 101
        dX(3) = -10 : dY(3) = 6 : dZ(3) = 101
        dX(4) = -10 : dY(4) = 10 : dZ(4) = 101
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = -10 : dY(0) = 2 : dZ(0) = 101
        dX(1) = 7 : dY(1) = 2 : dZ(1) = 101
        dX(2) = 7 : dY(2) = -2 : dZ(2) = 101
        dX(3) = -10 : dY(3) = -2 : dZ(3) = 101
        dX(4) = -10 : dY(4) = 2 : dZ(4) = 101
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = -10 : dY(0) = 10 : dZ(0) = 101
        dX(1) = -6 : dY(1) = 10 : dZ(1) = 101
        dX(2) = -6 : dY(2) = -10 : dZ(2) = 101
        dX(3) = -10 : dY(3) = -10 : dZ(3) = 101
        dX(4) = -10 : dY(4) = 10 : dZ(4) = 101
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        ' Rear of TSF
        dX(0) = -100 : dY(0) = 100 : dZ(0) = -100
        dX(1) = -100 : dY(1) = -100 : dZ(1) = -100
        dX(2) = 100 : dY(2) = -100 : dZ(2) = -100
        dX(3) = 100 : dY(3) = 100 : dZ(3) = -100
        dX(4) = -100 : dY(4) = 100 : dZ(4) = -100
        AddPolygon(dX, dY, dZ, 5, Color.Blue, 0, 2, "", 0, True)
        ' Right rear corner post
        dX(0) = -8 : dY(0) = 10 : dZ(0) = -101
        dX(1) = 10 : dY(1) = 10 : dZ(1) = -101
        dX(2) = 10 : dY(2) = 6 : dZ(2) = -101
        dX(3) = -8 : dY(3) = 6 : dZ(3) = -101
        dX(4) = -8 : dY(4) = 10 : dZ(4) = -101
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = -8 : dY(0) = 2 : dZ(0) = -101
        dX(1) = 10 : dY(1) = 2 : dZ(1) = -101
        dX(2) = 10 : dY(2) = -2 : dZ(2) = -101
        dX(3) = -8 : dY(3) = -2 : dZ(3) = -101
        dX(4) = -8 : dY(4) = 2 : dZ(4) = -101
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = -8 : dY(0) = -10 : dZ(0) = -101
        dX(1) = 10 : dY(1) = -10 : dZ(1) = -101
        dX(2) = 10 : dY(2) = -6 : dZ(2) = -101
        dX(3) = -8 : dY(3) = -6 : dZ(3) = -101
        dX(4) = -8 : dY(4) = -10 : dZ(4) = -101
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = 10 : dY(0) = 10 : dZ(0) = -101
        dX(1) = 6 : dY(1) = 10 : dZ(1) = -101
        dX(2) = 6 : dY(2) = -10 : dZ(2) = -101
        dX(3) = 10 : dY(3) = -10 : dZ(3) = -101
        dX(4) = 10 : dY(4) = 10 : dZ(4) = -101
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        ' Left Rear corner post
        dX(0) = -10 : dY(0) = 7 : dZ(0) = -101
        dX(1) = -6 : dY(1) = 7 : dZ(1) = -101
        dX(2) = -6 : dY(2) = 1 : dZ(2) = -101
        dX(3) = -10 : dY(3) = 1 : dZ(3) = -101
        dX(4) = -10 : dY(4) = 7 : dZ(4) = -101
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = -10 : dY(0) = -7 : dZ(0) = -101
        dX(1) = -6 : dY(1) = -7 : dZ(1) = -101
        dX(2) = -6 : dY(2) = -1 : dZ(2) = -101
        dX(3) = -10 : dY(3) = -1 : dZ(3) = -101
        dX(4) = -10 : dY(4) = -7 : dZ(4) = -101
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        ' Top of TSF
        dX(0) = -100 : dY(0) = 100 : dZ(0) = -100
        dX(1) = 100 : dY(1) = 100 : dZ(1) = -100
        dX(2) = 100 : dY(2) = 100 : dZ(2) = 100
        dX(3) = -100 : dY(3) = 100 : dZ(3) = 100
        dX(4) = -100 : dY(4) = 100 : dZ(4) = -100
        AddPolygon(dX, dY, dZ, 5, Color.Green, 0, 2, "", 0, True)
        ' Front yellow strip
        dX(0) = -10 : dY(0) = 101 : dZ(0) = -10
        dX(1) = 10 : dY(1) = 101 : dZ(1) = -10
        dX(2) = 10 : dY(2) = 101 : dZ(2) = -6
        dX(3) = -10 : dY(3) = 101 : dZ(3) = -6
        dX(4) = -10 : dY(4) = 101 : dZ(4) = -10
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        ' Center yellow strip
        dX(0) = -2 : dY(0) = 101 : dZ(0) = -10
        dX(1) = 2 : dY(1) = 101 : dZ(1) = -10
        dX(2) = 2 : dY(2) = 101 : dZ(2) = 10
        dX(3) = -2 : dY(3) = 101 : dZ(3) = 10
        dX(4) = -2 : dY(4) = 101 : dZ(4) = -10
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        ' Left side of TSF
        dX(0) = -100 : dY(0) = -100 : dZ(0) = -100
        dX(1) = -100 : dY(1) = -100 : dZ(1) = 100
        dX(2) = 100 : dY(2) = -100 : dZ(2) = 100
        dX(3) = 100 : dY(3) = -100 : dZ(3) = -100
        dX(4) = -100 : dY(4) = -100 : dZ(4) = -100
        AddPolygon(dX, dY, dZ, 5, Color.Cyan, 0, 2, "", 0, True)
        ' Right side of TSF
        dX(0) = 100 : dY(0) = 100 : dZ(0) = 100
        dX(1) = 100 : dY(1) = 100 : dZ(1) = -100
        dX(2) = 100 : dY(2) = -100 : dZ(2) = -100
        dX(3) = 100 : dY(3) = -100 : dZ(3) = 100
        dX(4) = 100 : dY(4) = 100 : dZ(4) = 100
        AddPolygon(dX, dY, dZ, 5, Color.Yellow, 0, 2, "", 0, True)
        ' Right front corner post
        dX(0) = 101 : dY(0) = 10 : dZ(0) = 10
        dX(1) = 101 : dY(1) = 10 : dZ(1) = -8
        dX(2) = 101 : dY(2) = 6 : dZ(2) = -8
        dX(3) = 101 : dY(3) = 6 : dZ(3) = 10
        dX(4) = 101 : dY(4) = 10 : dZ(4) = 10
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = 101 : dY(0) = 2 : dZ(0) = 10
        dX(1) = 101 : dY(1) = 2 : dZ(1) = -8
        dX(2) = 101 : dY(2) = -2 : dZ(2) = -8
        dX(3) = 101 : dY(3) = -2 : dZ(3) = 10
        dX(4) = 101 : dY(4) = 2 : dZ(4) = 10
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = 101 : dY(0) = 10 : dZ(0) = 10
        dX(1) = 101 : dY(1) = 10 : dZ(1) = 6
        dX(2) = 101 : dY(2) = -10 : dZ(2) = 6
        dX(3) = 101 : dY(3) = -10 : dZ(3) = 10
        dX(4) = 101 : dY(4) = 10 : dZ(4) = 10
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        ' Right rear corner post
        dX(0) = 101 : dY(0) = 7 : dZ(0) = -6
        dX(1) = 101 : dY(1) = 7 : dZ(1) = -10
        dX(2) = 101 : dY(2) = 1 : dZ(2) = -10
        dX(3) = 101 : dY(3) = 1 : dZ(3) = -6
        dX(4) = 101 : dY(4) = 7 : dZ(4) = -6
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = 101 : dY(0) = -1 : dZ(0) = 2
        dX(1) = 101 : dY(1) = -1 : dZ(1) = -2
        dX(2) = 101 : dY(2) = -10 : dZ(2) = -10
        dX(3) = 101 : dY(3) = -10 : dZ(3) = -6
        dX(4) = 101 : dY(4) = -1 : dZ(4) = 2
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        ' Back side of TSF
        dX(0) = -100 : dY(0) = 100 : dZ(0) = -100
        dX(1) = -100 : dY(1) = 100 : dZ(1) = 100
        dX(2) = -100 : dY(2) = -100 : dZ(2) = 100
        dX(3) = -100 : dY(3) = -100 : dZ(3) = -100
        dX(4) = -100 : dY(4) = 100 : dZ(4) = -100
        AddPolygon(dX, dY, dZ, 5, Color.Purple, 0, 2, "", 0, True)
        ' Left Rear corner post
        dX(0) = -101 : dY(0) = -6 : dZ(0) = -10
        dX(1) = -101 : dY(1) = -6 : dZ(1) = 10
        dX(2) = -101 : dY(2) = -10 : dZ(2) = 10
        dX(3) = -101 : dY(3) = -10 : dZ(3) = -10
        dX(4) = -101 : dY(4) = -6 : dZ(4) = -10
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
        dX(0) = -101 : dY(0) = 10 : dZ(0) = -10
        dX(1) = -101 : dY(1) = 10 : dZ(1) = -6
        dX(2) = -101 : dY(2) = -10 : dZ(2) = -6
        dX(3) = -101 : dY(3) = -10 : dZ(3) = -10
        dX(4) = -101 : dY(4) = 10 : dZ(4) = -10
        AddPolygon(dX, dY, dZ, 5, Color.Black, 0, 2, "", 0, True)
    End Sub
End Class
