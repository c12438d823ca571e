Imports System.Windows
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.DateAndTime
Imports System.IO

Public Class _3DDraw
    'Draw window lives in the Left-Handed Coordinate system
    Const FIT = 1
    Const ZOOMIN = 2
    Const ZOOMOUT = 3
    Const PAN = 4
    Const SEL = 5
    Const DIGITIZE = 6
    Const DYNAMICTEXT = 7
    Const SELENDPTS = 8  'cmd number for selectendpts to catch cmd in keyup event below
    ''' <summary>
    ''' View modes are numbered apart from the command codes above and are stored in curViewMode,
    ''' not activeCmd.
    ''' </summary>
    Const VIEWTOP = 1
    Const VIEW3D = 2
    Const VIEWLEFT = 3
    Const VIEWRIGHT = 4

    '********************** PUBLIC VARIABLES ***************************

    'Public pseudocommand constants
    Public Const WM_USER As Integer = &H400

    'Pseudocommands for sendmessage (all messages go from draw windows to response windows)
    Public Const USER_GOTSELECTION As Integer = WM_USER + 1
    Public Const USER_GOTDIGITIZE As Integer = WM_USER + 2
    Public Const USER_GOTTENTATIVE As Integer = WM_USER + 3
    Public Const USER_NOSELECTION As Integer = WM_USER + 4
    Public Const USER_GOTTEXTPOSITION As Integer = WM_USER + 5
    ''' <summary>
    ''' ACTIVATEDWIN and CLOSEDWIN go to the MDI parent; the other messages go to the response
    ''' window of the current command. The receiver must use the same values: WM_USER + 1 to WM_USER
    ''' + 7.
    ''' </summary>
    Public Const USER_ACTIVATEDWIN As Integer = WM_USER + 6
    Public Const USER_CLOSEDWIN As Integer = WM_USER + 7
    '********************** PRIVATE VARIABLES ***************************
    'Graphic Objects for various modes
    Private displayList As New ArrayList  'Vector list
    ''' <summary>
    ''' Holds copies of elements, so clearing it never touches displayList.
    ''' </summary>
    Private highlightList As New ArrayList 'Highlighted selection Vector list
    ''' <summary>
    ''' Count is the number of valid entries. The arrays may hold stale slots after CWBFreeSelList.
    ''' </summary>
    Private selectList As SelectedElement
    Private gMemGraphics As Graphics
    Private gMemBitmap As Bitmap

    'Data needed to do the perspective transformations
    Private mat3d As Matrix3d
    Private invMat3d As Matrix3d
    Private prevMat3d As Matrix3d
    Private activeCmd As Integer

    'Size of the client area for this child
    Private scrnLeft As Integer
    Private scrnTop As Integer
    Private scrnWidth As Integer
    Private scrnHeight As Integer
    'Real-World bounds 
    Private realMinX As Double
    Private realMinY As Double
    Private realMinZ As Double
    Private realMaxX As Double
    Private realMaxY As Double
    Private realMaxZ As Double
    'Scale variables:  typically used to track scaling from CAD units to screen coords
    Private gScale As Double         'Current scale that data has been displayed at
    Private gPrevScale As Double     'Last scale that data was displayed at (used to reset previous level)
    Private gFitScale As Double      'Current screen scale at fit level (1.0 = 1 unit per pixel)
    Private curViewMode As Integer   'View mode(Top, Front, Right, Etc.)
    Private curRenderMode As Integer 'Rendering mode (0 = Off, 1 = Flat, 2 = Constant, 3 = Elevation, 4 = Transparency)
    Private bSnap As Boolean         'Mode for locating vertices and endpoints
    Private zBuffer() As Integer     'Array used for depth perception
    Private dLtNormX As Double 'X component of normal vector to light direction
    Private dLtNormY As Double 'Y component of normal vector to light direction
    Private dLtNormZ As Double 'Z component of normal vector to light direction

    'Font and point scale variables
    Private gZoomFactor As Double     'Current zoom amount for adjusting data
    Private gMinFontZoomLevel As Double
    Private gMaxFontZoomLevel As Double
    Private gMinPointZoomLevel As Double
    Private gMaxPointZoomLevel As Double
    Private gMinFontSize As Integer   'Min and max pixel size for data elements
    Private gMaxFontSize As Integer
    Private gMinPointSize As Double
    Private gMaxPointSize As Double
    Private gZoomDepPoints As Boolean 'Flag denoting if point symbols grow when zoomed
    Private gZoomDepFonts As Boolean  'Flag denoting if fonts grow when zoomed
    Private gPointMultiplier As Integer 'Multipliers to increase symbol and font size
    Private gTextMultiplier As Integer
    Private gZoomLevel As Double     'Current Zoom level.  Set to 1 during fit
    Private gPrevZoomLevel As Double 'Last zoom level.  Used to reset previous level
    Private gPanIncrement As Double  'Percent of window to pan when using pan button
    Private gElevMultiplier As Double 'Multiplier applied to Elevation coordinates

    'User-changeable drawing parameters
    Private gDrawPen As System.Drawing.Pen
    Private gDrawBrush As System.Drawing.SolidBrush
    Private gResponseWin As Form
    Private bkgClr As System.Drawing.Color
    Private selectMask As Integer
    Private userTypeMask As Integer
    Private selectPicks As Integer
    Private winCaption As String
    Private gRotationText As String
    Private highlightByChainID As Boolean

    'Tentative text for dynamic text cmd
    Private tentativeText As GraphicsText

    ''' <summary>
    ''' The arrays have 11 slots, but CWBSetElevColors uses at most the first 10.
    ''' </summary>
    Private gElevLowVal(10) As Double
    Private gElevHighVal(10) As Double
    Private gElevColor(10) As System.Drawing.Color
    Private gElevRanges As Integer
    Private gXRotation As Integer
    Private gYRotation As Integer
    Private gZRotation As Integer


    '********************* DLL FUNCTIONS ****************************************
    'Multimedia timer functions
    Public Declare Function timeGetTime Lib "winmm.dll" () As Integer
    Public Declare Function timeBeginPeriod Lib "winmm.dll" (ByVal uPeriod As Integer) As Integer
    Public Declare Function timeEndPeriod Lib "winmm.dll" (ByVal uPeriod As Integer) As Integer

    ''' <summary>
    ''' Setting XRotation, YRotation or ZRotation only stores the angle. The matrix changes at the
    ''' next CWBFit, which applies all three, or through the rotation dialog.
    ''' </summary>
    Public Property XRotation() As Integer
        Get
            Return gXRotation
        End Get
        Set(ByVal value As Integer)
            gXRotation = value
        End Set
    End Property

    Public Property YRotation() As Integer
        Get
            Return gYRotation
        End Get
        Set(ByVal value As Integer)
            gYRotation = value
        End Set
    End Property

    Public Property ZRotation() As Integer
        Get
            Return gZRotation
        End Get
        Set(ByVal value As Integer)
            gZRotation = value
        End Set
    End Property
    Public Property RotationText() As String
        Get
            Return gRotationText
        End Get
        Set(ByVal Value As String)
            gRotationText = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the view to identity and starts in FIT mode, so the first resizes refit the data.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        mat3d = New Matrix3d
        invMat3d = New Matrix3d
        prevMat3d = New Matrix3d
        activeCmd = FIT
        bkgClr = System.Drawing.Color.White
        gScale = 1.0
        gPrevScale = 1.0
        gZoomLevel = 1.0
        gPrevZoomLevel = 1.0
        bSnap = False
        highlightByChainID = False
        selectPicks = 0
        gXRotation = 0
        gYRotation = 0
        gZRotation = 0
        gRotationText = ""

        'Normalize the light direction vector
        Dim dLtMag As Double
        ' The light direction (1, 1, -1), normalized. Each component is 1/√3 ≈ 0.577 in size, with
        ' Z negative.
        Dim dLtX As Double = 10000.0
        Dim dLtY As Double = 10000.0
        Dim dLtZ As Double = -10000.0
        dLtMag = Math.Sqrt(dLtX * dLtX + dLtY * dLtY + dLtZ * dLtZ)
        dLtNormX = dLtX / dLtMag
        dLtNormY = dLtY / dLtMag
        dLtNormZ = dLtZ / dLtMag
    End Sub

    ''' <summary>
    ''' Tells the MDI parent which window became active. The single entry carries the window caption
    ''' as its name and an empty chain ID.
    ''' </summary>
    Private Sub _3DDraw_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        'Send window name to response window with chainID = ""
        selectList.Count = 0
        ' ReDim with Count = 0 makes one-slot arrays, which index 0 below fills.
        ReDim selectList.Name(selectList.Count)
        ReDim selectList.ChainID(selectList.Count)
        selectList.X = 0
        selectList.Y = 0
        selectList.Z = 0
        ReDim selectList.X1(selectList.Count)
        ReDim selectList.Y1(selectList.Count)
        ReDim selectList.Z1(selectList.Count)
        ReDim selectList.X2(selectList.Count)
        ReDim selectList.Y2(selectList.Count)
        ReDim selectList.Z2(selectList.Count)

        selectList.Name(selectList.Count) = winCaption
        selectList.ChainID(selectList.Count) = ""
        selectList.X1(selectList.Count) = 0
        selectList.Y1(selectList.Count) = 0
        selectList.Z1(selectList.Count) = 0
        selectList.X2(selectList.Count) = 0
        selectList.Y2(selectList.Count) = 0
        selectList.Z2(selectList.Count) = 0
        selectList.Count = selectList.Count + 1

        ' Goes to ParentForm, not gResponseWin, so this also works before any command has set a
        ' response window.
        SendMessage(Me.ParentForm.Handle, USER_ACTIVATEDWIN, CInt(0), selectList)
    End Sub

    ''' <summary>
    ''' The bitmap and pen must exist before CWBFit, because CWBFit paints.
    ''' </summary>
    Private Sub _3DDraw_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gMemBitmap = New Bitmap(DrawArea.Width, DrawArea.Height)
        gMemGraphics = Graphics.FromImage(gMemBitmap)
        gMemGraphics.SetClip(New Rectangle(0, 0, DrawArea.Width, DrawArea.Height))
        gMemGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        'Allocate array for z-buffering
        ReDim zBuffer(DrawArea.Width * DrawArea.Height)

        'Initialize the pen and brush to draw with
        gDrawPen = New Pen(System.Drawing.Color.Black)
        gDrawBrush = New SolidBrush(System.Drawing.Color.Black)

        ' Setting the index raises the SelectedIndexChanged handlers. Those set curViewMode to
        ' VIEWTOP and turn on KeyPreview. CWBFit relies on a valid view mode; with 0 no fit case
        ' matches and gFitScale stays 0.
        cmbViewMode.SelectedIndex = 0
        cmbRenderMode.SelectedIndex = 0

        'Set the initial caption and fit the data
        winCaption = Me.Text
        ' winCaption is captured first, so later caption changes can be reset to it.
        CWBFit()
    End Sub
    ''' <summary>
    ''' Tells the parent first, then frees the drawing objects and data.
    ''' </summary>
    Private Sub _3DDraw_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        SendMessage(View.Handle, USER_CLOSEDWIN, CInt(0), selectList)

        ' The pen, brush and Graphics are disposed before the bitmap they draw on.
        gDrawPen.Dispose()
        gDrawBrush.Dispose()
        gMemGraphics.Dispose()
        gMemBitmap.Dispose()
        gDrawPen = Nothing
        gDrawBrush = Nothing
        gMemGraphics = Nothing
        gMemBitmap = Nothing

        'Get rid of data to recover memory
        Me.CWBFreeList()

        'This will ensure that the form is dereferenced.
        Dim parentView As View
        ' The window's View is the default instance; Mono may have cleared MdiParent by now.
        parentView = View
        parentView.CloseDrawWin(Me)

    End Sub
    ''' <summary>
    ''' Holding Shift turns snapping on for mouse picks. The flag only changes if the form receives
    ''' keys, which needs KeyPreview.
    ''' </summary>
    Private Sub _3DDraw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'Activate snap mode if the user presses the shift key
        If (e.Shift = True) Then 'snap mode
            bSnap = True
        End If
    End Sub
    Private Sub _3DDraw_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        'Deactivate snap mode if the user releases the shift key
        If (e.Shift = False) Then
            ' The flag is cleared on any key release that finds Shift no longer held.
            bSnap = False
        End If

        'Zoom in and out using the page up and down keys
        If (e.KeyCode = Keys.PageUp Or (e.KeyCode = Keys.F5 And e.Shift = True)) Then
            ' Page Up and Shift+F5 zoom out, and Page Down and F5 zoom in, all about the window
            ' center. The Shift+F5 test must come first, or the F5 branch would take it.
            CWBZoomOut(scrnLeft + scrnWidth / 2, scrnTop + scrnHeight / 2, 0)
        ElseIf (e.KeyCode = Keys.PageDown Or e.KeyCode = Keys.F5) Then
            CWBZoomIn(scrnLeft + scrnWidth / 2, scrnTop + scrnHeight / 2, 0)
        ElseIf (e.KeyCode = Keys.Left) Then
            CWBPanLeft()
        ElseIf (e.KeyCode = Keys.Right) Then
            CWBPanRight()
        ElseIf (e.KeyCode = Keys.Up) Then
            CWBPanUp()
        ElseIf (e.KeyCode = Keys.Down) Then
            CWBPanDown()
        End If
    End Sub

    Private Sub btnFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFit.Click
        CWBFit()
    End Sub
    Private Sub btnPan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPan.Click
        CWBActivatePan()
    End Sub
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        CWBZoomPrev()
    End Sub
    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        CWBActivateZoomIn()
    End Sub
    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        CWBActivateZoomOut()
    End Sub
    ''' <summary>
    ''' While Auto is checked, the chosen render mode stays in curRenderMode, so every later repaint
    ''' renders. Unchecking drops back to unrendered drawing on the next paint.
    ''' </summary>
    Private Sub btnAutoRender_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoRender.Click
        If btnAutoRender.Checked = True Then
            btnRender.Enabled = False
            If cmbRenderMode.Text = "Render Flat" Then
                curRenderMode = 1
            ElseIf cmbRenderMode.Text = "Render Const" Then
                curRenderMode = 2
            ElseIf cmbRenderMode.Text = "Render Elev" Then
                curRenderMode = 3
            ElseIf cmbRenderMode.Text = "Render Trans" Then
                curRenderMode = 4
            Else
                curRenderMode = 0
            End If
            CWBPaint()
        Else
            btnRender.Enabled = True
            ' No repaint here: the rendered image stays until the next redraw.
            curRenderMode = 0
        End If
    End Sub
    ''' <summary>
    ''' Renders one frame only.
    ''' </summary>
    Private Sub btnRender_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRender.Click
        If cmbRenderMode.Text = "Render Flat" Then
            curRenderMode = 1
        ElseIf cmbRenderMode.Text = "Render Const" Then
            curRenderMode = 2
        ElseIf cmbRenderMode.Text = "Render Elev" Then
            curRenderMode = 3
        ElseIf cmbRenderMode.Text = "Render Trans" Then
            curRenderMode = 4
        Else
            curRenderMode = 0
        End If
        CWBPaint()
        ' Reset after the paint, so later zooms, pans and resizes redraw unrendered.
        curRenderMode = 0
    End Sub
    Private Sub btnRotation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRotation.Click
        Dim rotateDlg As frmRotation
        Dim dlgResult As System.Windows.Forms.DialogResult

        rotateDlg = New frmRotation
        rotateDlg.xRotation = gXRotation
        rotateDlg.yRotation = gYRotation
        rotateDlg.zRotation = gZRotation
        rotateDlg.cboView.SelectedText = gRotationText

        dlgResult = rotateDlg.ShowDialog()

        ' The dialog reopens after every OK, so the user can try angles one after another. Only
        ' Cancel or any result other than OK ends the loop.
        While dlgResult = Windows.Forms.DialogResult.OK
            ' Each rotation pivots about the window center. The earlier X, Y, Z rotations are
            ' therefore undone in reverse order (Z, then Y, then X) before the new angles are
            ' applied in the forward order. Swapping either order leaves the view tilted.
            CWBRotateZ(-1 * gZRotation)
            CWBRotateY(-1 * gYRotation)
            CWBRotateX(-1 * gXRotation)

            ' The new angles are absolute: the stored angles are replaced below, not added to.
            CWBRotateX(rotateDlg.xRotation)
            CWBRotateY(rotateDlg.yRotation)
            CWBRotateZ(rotateDlg.zRotation)

            ' Each of the six CWBRotate calls overwrites prevMat3d. After this loop, Zoom Previous
            ' only goes back one rotation step.
            CWBPaint()

            gXRotation = rotateDlg.xRotation
            gYRotation = rotateDlg.yRotation
            gZRotation = rotateDlg.zRotation
            gRotationText = rotateDlg.cboView.Text
            Me.Text = winCaption + " - " + gRotationText

            ' Carries the dialog position over to the next instance so it reopens where the user
            ' left it.
            Dim xDlg, yDlg As Integer
            xDlg = rotateDlg.xDlg
            yDlg = rotateDlg.yDlg
            ' The dialog is rebuilt rather than shown again, so each pass starts from the angles
            ' just applied.
            rotateDlg.Dispose()
            rotateDlg = New frmRotation
            rotateDlg.xRotation = gXRotation
            rotateDlg.yRotation = gYRotation
            rotateDlg.zRotation = gZRotation
            rotateDlg.xDlg = xDlg
            rotateDlg.yDlg = yDlg

            dlgResult = rotateDlg.ShowDialog()
        End While
        rotateDlg.Dispose()

    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If MsgBox("OK to Print", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            objPrinter.Print(Me)
        End If
    End Sub
    ''' <summary>
    ''' Non-3D views hide the rotation and render controls. They also force Render Off, which raises
    ''' the render-mode handler.
    ''' </summary>
    Private Sub cmbViewMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewMode.SelectedIndexChanged
        If cmbViewMode.Text = "3D" Then
            curViewMode = VIEW3D
            btnRotation.Visible = True
            cmbRenderMode.Visible = True
        Else
            If cmbViewMode.Text = "Right" Then
                curViewMode = VIEWRIGHT
            ElseIf cmbViewMode.Text = "Left" Then
                curViewMode = VIEWLEFT
            Else
                curViewMode = VIEWTOP
            End If
            btnRotation.Visible = False
            cmbRenderMode.Visible = False
            cmbRenderMode.SelectedIndex = 0
        End If
        ' Setting KeyPreview is what lets the form see Shift, the page keys and the arrow keys
        ' before child controls do.
        Me.KeyPreview = True
    End Sub
    ''' <summary>
    ''' Switching to Render Off always hides the Render and Auto buttons.
    ''' </summary>
    Private Sub cmbRenderMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRenderMode.SelectedIndexChanged
        Dim bRedraw As Boolean
        If cmbRenderMode.Text <> "Render Off" Then
            btnRender.Enabled = True
            btnRender.Visible = True
            btnAutoRender.Visible = True
        Else
            btnRender.Enabled = False
            btnRender.Visible = False
            btnAutoRender.Visible = False
        End If

        ' bRedraw is cleared for the cases where the image would not change.
        bRedraw = True
        If btnAutoRender.Checked = True And cmbRenderMode.Text <> "Render Off" Then
            If cmbRenderMode.Text = "Render Flat" Then
                curRenderMode = 1
            ElseIf cmbRenderMode.Text = "Render Const" Then
                curRenderMode = 2
            ElseIf cmbRenderMode.Text = "Render Elev" Then
                curRenderMode = 3
            ElseIf cmbRenderMode.Text = "Render Trans" Then
                curRenderMode = 4
            Else
                ' Skips a repaint when rendering was already off.
                If curRenderMode = 0 Then
                    bRedraw = False
                End If
                curRenderMode = 0
            End If
            btnRender.Enabled = False
        Else
            ' Without Auto, choosing a mode only arms the Render button; nothing is drawn until it
            ' is pressed.
            If btnAutoRender.Checked = False And cmbRenderMode.Text <> "Render Off" Then
                bRedraw = False
            End If
            curRenderMode = 0
        End If
        ' Moves focus off the combo box.
        SendKeys.Send("{TAB}")
        If bRedraw Then
            CWBPaint()
        End If
        Me.KeyPreview = True
    End Sub
    ''' <summary>
    ''' Highlights are drawn straight onto the screen on every paint, on top of the buffered image.
    ''' Unhighlighting therefore only needs the list cleared and a repaint, not a redraw of the
    ''' buffer.
    ''' </summary>
    Private Sub DrawArea_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DrawArea.Paint
        Dim dPointSize As Double
        Dim nFontSize As Integer
        Dim theGraphic As GraphicsElement
        Dim bRestricted As Boolean
        Dim FastMapPix As New FastPixel(gMemBitmap)

        ' Guards against a paint before any memory bitmap exists.
        If gMemBitmap Is Nothing Then Exit Sub
        Dim bmpTemp As New Bitmap(1, 1)
        'Paint the buffer to the screen
        e.Graphics.DrawImageUnscaled(gMemBitmap, 0, 0)

        'Paint selected objects (if any)
        If curRenderMode = 1 Or curRenderMode = 2 Or curRenderMode = 3 Then FastMapPix.Lock()
        ' highlightList holds copies made by CWBCopyElement, so the highlight flag set here never
        ' reaches the elements in displayList.
        For Each theGraphic In highlightList
            bRestricted = False
            ' Highlight is set on the element and cleared after it is drawn.
            theGraphic.HighlightElement()
            Select Case theGraphic.GetGEType()
                Case GraphicsElement.grPOINT, GraphicsElement.grSPOTFEATURE
                    'Determine the display size of the point
                    If gZoomDepPoints Then
                        ' Below gMinPointZoomLevel, highlighted points are not drawn. At or above
                        ' the maximum level, the size is capped at GetSize() * gMaxPointZoomLevel.
                        If (gZoomLevel < gMinPointZoomLevel) Then
                            bRestricted = True
                        Else
                            If (gZoomLevel >= gMinPointZoomLevel And gZoomLevel <= gMaxPointZoomLevel) Then
                                dPointSize = theGraphic.GetSize() * gPointMultiplier * gZoomLevel
                            ElseIf (gZoomLevel > gMaxPointZoomLevel) Then
                                dPointSize = theGraphic.GetSize() * gMaxPointZoomLevel
                            End If
                            If (dPointSize > theGraphic.GetSize() * gMaxPointZoomLevel) Then dPointSize = theGraphic.GetSize() * gMaxPointZoomLevel
                        End If
                    Else
                        dPointSize = theGraphic.GetSize()
                    End If

                Case GraphicsElement.grTEXT
                    ' Find out how many pixels high we want the current text to be
                    If (gZoomDepFonts) Then
                        If (gZoomLevel < gMinFontZoomLevel) Then
                            bRestricted = True
                        Else
                            If (gZoomLevel >= gMinFontZoomLevel And gZoomLevel <= gMaxFontZoomLevel) Then
                                ' Example: a size-8 text at zoom 2 is drawn 16 pixels high. At
                                ' zoom 3 it would be 24 and is cut to gMaxFontSize (20 by
                                ' default).
                                nFontSize = theGraphic.GetSize() * gTextMultiplier * gZoomLevel
                            ElseIf (gZoomLevel > gMaxFontZoomLevel) Then
                                nFontSize = theGraphic.GetSize() * gMaxFontZoomLevel
                            End If
                            If nFontSize > theGraphic.GetSize() * gMaxFontZoomLevel Then nFontSize = theGraphic.GetSize() * gMaxFontZoomLevel
                        End If
                        ' gMaxFontSize is the final cap on text height, applied after the
                        ' zoom-level cap.
                        If nFontSize > gMaxFontSize Then nFontSize = gMaxFontSize
                    Else
                        nFontSize = theGraphic.GetSize()
                    End If
                    ' Don't allow fonts to be zero or negative
                    If nFontSize <= 0 Then nFontSize = 1
            End Select
            If Not bRestricted Then
                ' A render mode of 0 is passed, so highlights are always drawn unrendered, in
                ' yellow.
                theGraphic.Draw(e.Graphics, bmpTemp, FastMapPix, gDrawPen, gDrawBrush, _
                                mat3d, dPointSize, nFontSize, curViewMode, _
                                0, scrnLeft, scrnTop, scrnWidth, scrnHeight, zBuffer, _
                                Color.Yellow, CWBGetElevColor(theGraphic.GetGEMidZ), _
                                dLtNormX, dLtNormY, dLtNormZ, gElevMultiplier)
            End If
            theGraphic.UnhighlightElement()
        Next
        ' This must use the same condition as the Lock call above.
        If curRenderMode = 1 Or curRenderMode = 2 Or curRenderMode = 3 Then FastMapPix.Unlock(True)
        bmpTemp.Dispose()
    End Sub
    ''' <summary>
    ''' Rebuilds the memory bitmap and z-buffer at the new size. Only a window still in FIT mode is
    ''' refitted; any other mode keeps the current matrix.
    ''' </summary>
    Private Sub DrawArea_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawArea.SizeChanged
        Dim nWidth As Integer       'Width of the screen (or new screen) clientarea
        Dim nHeight As Integer      'Height of the screen (or new screen) clientarea

        'When the data window is resized, you have two options:
        '1) Re-scale the data so that it stays the same size
        '2) Re-center the data so that it appears in the same place

        scrnLeft = DrawArea.ClientRectangle.Left
        ' The screen extents used by every zoom, pan and rotate come from here, so they are right
        ' only after the first SizeChanged.
        scrnTop = DrawArea.ClientRectangle.Top
        scrnWidth = DrawArea.ClientRectangle.Width
        scrnHeight = DrawArea.ClientRectangle.Height

        'Reallocate the memory object to match sizing
        If gMemGraphics IsNot Nothing Then
            ' The Graphics is disposed before the bitmap it draws on.
            gMemGraphics.Dispose()
            gMemBitmap.Dispose()
        End If
        nWidth = DrawArea.Width
        nHeight = DrawArea.Height
        ' A minimized or zero-height area would make Bitmap throw, so the size is held at 1 pixel
        ' or more.
        If (nWidth < 1) Then nWidth = 1
        If (nHeight < 1) Then nHeight = 1
        gMemBitmap = New Bitmap(nWidth, nHeight)
        gMemGraphics = Graphics.FromImage(gMemBitmap)
        gMemGraphics.SetClip(New Rectangle(0, 0, nWidth, nHeight))
        gMemGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' ReDim(n) makes n + 1 slots. CWBClear indexes y * scrnWidth + x, which stays inside for
        ' all visible pixels.
        ReDim zBuffer(nWidth * nHeight)

        ' activeCmd starts as FIT and stays so until another command or CWBViewLoad changes it.
        ' Until then every resize refits the data.
        If (activeCmd = FIT) Then
            CWBFit()
        End If

        CWBPaint()
    End Sub
    ''' <summary>
    ''' Left-button drags start here. Rubber-band tracking decides between a click and a drag by the
    ''' length of the band: under 15 pixels counts as a click.
    ''' </summary>
    Private Sub DrawArea_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawArea.MouseDown
        Dim dRubberSize As Double
        Dim RectangularBox As RectTracker
        Dim PointA As System.Drawing.Point
        Dim PointB As System.Drawing.Point
        Dim PointC As System.Drawing.Point

        'Respond to a left-mouse down on the draw screen WHILE in pan, zoom in, select,
        '   or select end points mode
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Select and select-end-points only start while no tentative pick is pending
            ' (selectPicks = 0). A pending pick is accepted on the left-button release in MouseUp.
            ' SELENDPTS ignores bands of 15 pixels or less.
            If activeCmd = ZOOMIN Or activeCmd = PAN Or ((activeCmd = SEL Or activeCmd = SELENDPTS) And selectPicks = 0) Then
                RectangularBox = New RectTracker
                PointC = New System.Drawing.Point(e.X, e.Y)
                ' Pan and end-point selection track a line instead of a box.
                If (activeCmd = PAN) Or (activeCmd = SELENDPTS) Then
                    RectangularBox.DrawAsRect = False
                End If

                'Draw the rubberband around the selection
                RectangularBox.TrackRubberBand(DrawArea, PointC, bkgClr, True)
                ' The band rectangle comes back in screen coordinates and is converted to DrawArea
                ' client coordinates here.
                PointC.X = RectangularBox.rect.X
                PointC.Y = RectangularBox.rect.Y
                PointA = DrawArea.PointToClient(PointC)
                PointC.X = RectangularBox.rect.X + RectangularBox.rect.Width
                PointC.Y = RectangularBox.rect.Y + RectangularBox.rect.Height
                PointB = DrawArea.PointToClient(PointC)

                ' Determine the distance of the rubberbanding to decide what to do with it
                dRubberSize = Math.Sqrt((PointB.X - PointA.X) * (PointB.X - PointA.X) + (PointB.Y - PointA.Y) * (PointB.Y - PointA.Y))

                If activeCmd = ZOOMIN Then
                    ' A short band counts as a click at the press position.
                    If dRubberSize < 15 Then
                        CWBZoomIn(e.X, e.Y, 0)
                    Else
                        CWBZoomWin(PointA.X, PointA.Y, 0, PointB.X, PointB.Y, 0)
                    End If
                ElseIf activeCmd = PAN Then
                    If dRubberSize < 15 Then
                        CWBPan(e.X, e.Y, 0)
                    Else
                        ' Panning by a drag moves the data by the drag vector. Example: a drag of
                        ' 100 right and 40 down in a 632 x 408 area calls CWBPan(216, 164), which
                        ' shifts the data by (100, 40).
                        CWBPan((scrnWidth / 2 - (PointB.X - PointA.X)), (scrnHeight / 2 - (PointB.Y - PointA.Y)), 0)
                    End If
                ElseIf activeCmd = SEL Then
                    If dRubberSize < 15 Then
                        CWBSelectByPoint(True, e.X, e.Y, 0)
                    Else
                        CWBSelectByWin(PointA.X, PointA.Y, 0, PointB.X, PointB.Y, 0)
                    End If
                ElseIf activeCmd = SELENDPTS Then
                    'Select end points if mouse moved
                    If dRubberSize > 15 Then
                        'Send end points back
                        CWBSelectEndPoints(PointA.X, PointA.Y, 0, PointB.X, PointB.Y, 0)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only active while placing dynamic text. The text follows the cursor without being written
    ''' into the memory bitmap.
    ''' </summary>
    Private Sub DrawArea_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawArea.MouseMove
        Dim bRestricted As Boolean
        Dim tx, ty, tz As Double
        Dim nTextSize As Integer
        Dim bmpTemp As New Bitmap(1, 1)

        ' Determine the textSize and radius in real coordinates 
        'Arrange text so that lower left hand corner is at mouse location
        ' move the text to the mouse event position
        If (activeCmd = DYNAMICTEXT) Then
            ' Moves the tentative text so its anchor sits at the cursor's real position.
            CWBScreenToReal(e.X, e.Y, tx, ty, tz)
            Call tentativeText.UpdateXYZ(tx, ty, tz)

            ' While the mouse is moving, draw the image in the screen without
            '    storing it in the memory bitmap
            'First redraw the entire memory bitmap
            Dim g As Graphics = DrawArea.CreateGraphics
            ' Repainting the buffered image first erases the text drawn on the previous move.
            g.DrawImageUnscaled(gMemBitmap, 0, 0)

            bRestricted = False
            If (gZoomDepFonts) Then
                If (gZoomLevel < gMinFontZoomLevel) Then
                    bRestricted = True
                Else
                    If (gZoomLevel >= gMinFontZoomLevel And gZoomLevel <= gMaxFontZoomLevel) Then
                        ' Same zoom-dependent sizing as in CWBPaint, but with no lower bound of 1
                        ' on the size.
                        nTextSize = tentativeText.GetSize() * gTextMultiplier * gZoomLevel
                    ElseIf (gZoomLevel > gMaxFontZoomLevel) Then
                        nTextSize = tentativeText.GetSize() * gMaxFontZoomLevel
                    End If
                    If (nTextSize > tentativeText.GetSize() * gMaxFontZoomLevel) Then nTextSize = tentativeText.GetSize() * gMaxFontZoomLevel
                End If
                If (nTextSize > gMaxFontSize) Then nTextSize = gMaxFontSize
            Else
                nTextSize = tentativeText.GetSize()
            End If
            If Not bRestricted Then
                ' The Lock and Unlock conditions must match, so the bitmap is never left locked.
                Dim FastMapPix As New FastPixel(gMemBitmap)
                If curRenderMode = 1 Or curRenderMode = 2 Or curRenderMode = 3 Then FastMapPix.Lock()
                tentativeText.HighlightElement()
                tentativeText.Draw(g, bmpTemp, FastMapPix, gDrawPen, gDrawBrush, mat3d, 0, nTextSize, _
                                   curViewMode, 0, scrnLeft, scrnTop, scrnWidth, scrnHeight, _
                                   zBuffer, Color.LightGray, Color.Black, dLtNormX, dLtNormY, dLtNormZ, gElevMultiplier)
                ' The highlight flag is only set while drawing, so the element's own state is left
                ' unchanged.
                tentativeText.UnhighlightElement()
                If curRenderMode = 1 Or curRenderMode = 2 Or curRenderMode = 3 Then FastMapPix.Unlock(True)
            End If
            g.Dispose()
        End If
        bmpTemp.Dispose()
    End Sub
    ''' <summary>
    ''' Right-button releases cycle or cancel picks. Left-button releases finish digitizing, text
    ''' placement, select accepts and zoom-out. Other buttons are ignored.
    ''' </summary>
    Private Sub DrawArea_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawArea.MouseUp
        Dim dTmpDist, dMinDist, dPtX1real, dPtY1real, dPtZ1real, tmpPtX1real, tmpPtY1real, tmpPtZ1real As Double
        Dim nTmpPtX1scrn, nTmpPtY1scrn, nTmpPtZ1scrn As Integer
        Dim nPtX1scrn, nPtY1scrn, nPtZ1scrn As Integer
        Dim sClosestName, sChainID As String
        Dim aElement As GraphicsElement

        If (e.Button <> Windows.Forms.MouseButtons.Left) Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then
                ' A right click in a select mode steps to the next element under the original pick
                ' point.
                If (activeCmd = SEL) Or (activeCmd = SELENDPTS) Then
                    CWBSelectByPoint(False, 0, 0, 0)
                ElseIf (activeCmd = DYNAMICTEXT) Then
                    ' activeCmd stops being DYNAMICTEXT before the next MouseMove, so the cleared
                    ' tentativeText is not used.
                    tentativeText = Nothing
                    CWBDeactivateDynamicText()
                    DrawArea.Invalidate()
                    SendMessage(gResponseWin.Handle, USER_NOSELECTION, CInt(0), selectList)
                End If
            End If
            Exit Sub
        End If

        ' With Shift held, the nearest element's vertex is used instead of the cursor. If the
        ' display list is empty, the snapped point stays at (0, 0, 0).
        dMinDist = 1000000000.0
        sClosestName = ""
        If (bSnap = True) Then 'snap mode
            ' Check all of the elements. Find the 3D closest one. If the closest one
            '    is a point, you snap to this point.
            For Each aElement In displayList
                ' DistToScreenPt returns the distance and fills in the matching real and screen
                ' point through its ByRef arguments.
                dTmpDist = aElement.DistToScreenPt(e.X, e.Y, sClosestName, tmpPtX1real, tmpPtY1real, tmpPtZ1real, nTmpPtX1scrn, nTmpPtY1scrn, nTmpPtZ1scrn)
                If (dTmpDist < dMinDist) Then
                    dMinDist = dTmpDist
                    dPtX1real = tmpPtX1real
                    dPtY1real = tmpPtY1real
                    dPtZ1real = tmpPtZ1real
                    nPtX1scrn = nTmpPtX1scrn
                    nPtY1scrn = nTmpPtY1scrn
                    nPtZ1scrn = nTmpPtZ1scrn
                    sChainID = sClosestName
                End If
            Next
            ' The snapped point is copied into the same variables the normal branch fills, so the
            ' code below does not care which branch ran.
            nTmpPtX1scrn = nPtX1scrn
            nTmpPtY1scrn = nPtY1scrn
            nTmpPtZ1scrn = nPtZ1scrn
            tmpPtX1real = dPtX1real
            tmpPtY1real = dPtY1real
            tmpPtZ1real = dPtZ1real
        Else 'normal mode
            ' The data is not snapped to the nearest element. The data is where
            '    is was pointed to.
            nTmpPtX1scrn = e.X
            ' Screen depth 0: CWBScreenToReal returns the real point on that plane.
            nTmpPtY1scrn = e.Y
            nTmpPtZ1scrn = 0
            CWBScreenToReal(nTmpPtX1scrn, nTmpPtY1scrn, tmpPtX1real, tmpPtY1real, tmpPtZ1real)
        End If

        Select Case activeCmd
            Case DIGITIZE
                ' Always a single entry: the digitized point is sent in both X/Y/Z and X1/Y1/Z1.
                selectList.Count = 0
                ReDim selectList.Name(selectList.Count)
                ReDim selectList.ChainID(selectList.Count)
                ReDim selectList.X1(selectList.Count)
                ReDim selectList.Y1(selectList.Count)
                ReDim selectList.Z1(selectList.Count)
                ReDim selectList.X2(selectList.Count)
                ReDim selectList.Y2(selectList.Count)
                ReDim selectList.Z2(selectList.Count)
                selectList.Name(selectList.Count) = ""
                selectList.ChainID(selectList.Count) = ""
                selectList.X = tmpPtX1real
                selectList.Y = tmpPtY1real
                selectList.Z = tmpPtZ1real
                selectList.X1(selectList.Count) = tmpPtX1real
                selectList.Y1(selectList.Count) = tmpPtY1real
                selectList.Z1(selectList.Count) = tmpPtZ1real
                selectList.X2(selectList.Count) = 0.0
                selectList.Y2(selectList.Count) = 0.0
                selectList.Z2(selectList.Count) = 0.0
                selectList.Count = selectList.Count + 1

                ' SendMessage waits for the response window to handle the message, so the list is
                ' freed only after it has been read.
                SendMessage(gResponseWin.Handle, USER_GOTDIGITIZE, CInt(0), selectList)
                CWBFreeSelList()

            Case DYNAMICTEXT
                ' Redraw the screen and the final position.
                CWBScreenToReal(e.X, e.Y, tmpPtX1real, tmpPtY1real, tmpPtZ1real)
                ' Ends text placement before the repaint, so the repaint only shows the buffered
                ' image.
                CWBDeactivateDynamicText()

                ' Redraw everything to get rid of temp text.
                CWBPaint()

                ' The final position uses the raw cursor, not the snapped point. The text element
                ' itself is not added to the display list; the response window gets its name,
                ' chain ID and position.
                selectList.Count = 0
                ReDim selectList.Name(selectList.Count)
                ReDim selectList.ChainID(selectList.Count)
                ReDim selectList.X1(selectList.Count)
                ReDim selectList.Y1(selectList.Count)
                ReDim selectList.Z1(selectList.Count)
                ReDim selectList.X2(selectList.Count)
                ReDim selectList.Y2(selectList.Count)
                ReDim selectList.Z2(selectList.Count)
                selectList.Name(selectList.Count) = tentativeText.GetGEName()
                selectList.ChainID(selectList.Count) = tentativeText.GetGEChainID()
                selectList.X = tmpPtX1real
                selectList.Y = tmpPtY1real
                selectList.Z = tmpPtZ1real
                selectList.X1(selectList.Count) = tmpPtX1real
                selectList.Y1(selectList.Count) = tmpPtY1real
                selectList.Z1(selectList.Count) = tmpPtZ1real
                selectList.X2(selectList.Count) = Nothing
                selectList.Y2(selectList.Count) = Nothing
                selectList.Z2(selectList.Count) = Nothing
                selectList.Count = selectList.Count + 1

                SendMessage(gResponseWin.Handle, USER_GOTTEXTPOSITION, CInt(0), selectList)

            ' FIT and PAN do nothing on release.
            Case FIT
            Case PAN
            Case SEL
                ' A pending tentative pick is accepted on this release. Afterwards the caption
                ' goes back to the window name plus any rotation text.
                If (selectPicks = 1) Then
                    CWBUnhighlightAll()
                    SendMessage(gResponseWin.Handle, USER_GOTSELECTION, CInt(0), selectList)
                    CWBFreeSelList()
                    selectPicks = 0
                    DrawArea.Invalidate()
                    Me.Text = winCaption
                    If (gRotationText.Length > 0) Then
                        Me.Text = Me.Text & " - " & gRotationText
                    End If
                End If
            Case SELENDPTS
                ' Unlike SEL, the highlight and caption are left as they are.
                If (selectPicks = 1) Then
                    SendMessage(gResponseWin.Handle, USER_GOTSELECTION, CInt(0), selectList)
                    CWBFreeSelList()
                    selectPicks = 0
                End If

            ' ZOOMIN does nothing on release because MouseDown already zoomed. VB Case blocks do
            ' not fall through, so ZOOMOUT alone runs the next line.
            Case ZOOMIN
            Case ZOOMOUT
                ' Zoom out happens on release, about the snapped point when Shift is held.
                CWBZoomOut(nTmpPtX1scrn, nTmpPtY1scrn, nTmpPtZ1scrn)
        End Select
    End Sub

    'Context Menu Events
    Private Sub FitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FitToolStripMenuItem.Click
        CWBFit()
    End Sub
    Private Sub ZoomInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomInToolStripMenuItem.Click
        CWBActivateZoomIn()
    End Sub
    Private Sub ZoomOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomOutToolStripMenuItem.Click
        CWBActivateZoomOut()
    End Sub
    Private Sub ZoomPreviousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomPreviousToolStripMenuItem.Click
        CWBZoomPrev()
    End Sub
    Private Sub ZoomWindowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomWindowToolStripMenuItem.Click
        CWBActivateZoomIn()
    End Sub
    Private Sub PanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanToolStripMenuItem.Click
        CWBActivatePan()
    End Sub

    '********************************** PUBLIC FUNCTIONS ********************************
    Public Sub CWBActivateDigitize(ByVal responseWin As Form)
        '
        '  Purpose: This sub will activate the Digitize Mode
        '
        '  Inputs:  responseWin - object of the parent Form
        '
        '  Outputs: None
        '
        activeCmd = DIGITIZE
        ' The context menu is removed while digitizing, so a right click does not open zoom
        ' commands.
        gResponseWin = responseWin
        CWBFreeSelList()
        DrawArea.ContextMenuStrip = Nothing
    End Sub
    Public Sub CWBActivateDynamicText(ByVal responseWin As Form, ByVal sName As String, ByVal sText As String, ByVal sFont As String, ByVal nFontSize As Integer, ByVal clr As System.Drawing.Color, Optional ByVal nJust As Long = 0, Optional ByVal dAngle As Double = 0.0, Optional ByVal nUserType As Long = 0, Optional ByVal nLeaderWidth As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose: This function activates the Dynamic Text Mode
        '
        '  Inputs:  responseWin - object of the parent Form
        '           sName - name of text object
        '           sText - string to be added to the view
        '           sFont - name of the font of the text string to be inserted
        '           nFontSize - specified in pixel units.  This value is required
        '           clr - R,G,B value for text
        '           nJust - just value corresponding to one of the numpad keys
        '           dAngle - is the baseline angle (in degrees)
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           nLeaderWidth -  place-holder for future versions of the code.  Has no current meaning.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        '  Outputs: None.
        '
        '
        tentativeText = New GraphicsText(sName, sText, clr, sFont, nFontSize, nJust, dAngle, 0, 0, 0, nUserType, nLeaderWidth, bPickable)
        activeCmd = DYNAMICTEXT
        gResponseWin = responseWin
        DrawArea.ContextMenuStrip = Nothing
    End Sub
    Public Sub CWBActivatePan()
        '
        '  Purpose: This sub will activate the Pan Window Mode
        '
        '  Inputs:  None
        '
        '  Outputs: None
        '
        activeCmd = PAN
        DrawArea.ContextMenuStrip = ContextMenuStrip1
    End Sub
    Public Sub CWBActivateSelect(ByVal nSelectMask As Integer, ByVal nUserTypeMask As Integer, ByVal responseWin As Form, ByVal bHiByChainID As Boolean)
        '
        '  Purpose: This sub will activate the Select by Point or
        '                             Select by Window Mode
        '
        '  Inputs:  nSelectMask - field which defines the types of elements that
        '                         may be selected
        '           nUserTypeMask - field for filtering selected elements
        '           responseWin - object of the parent Formsub
        '           bHiByChainID - if true, all like-named elements will highlight
        '
        '  Outputs: None.
        '
        activeCmd = SEL
        selectMask = nSelectMask
        userTypeMask = nUserTypeMask
        gResponseWin = responseWin
        selectPicks = 0
        highlightByChainID = bHiByChainID
        CWBFreeSelList()
        DrawArea.ContextMenuStrip = Nothing
    End Sub
    Public Sub CWBActivateSelectEndPoints(ByVal responseWin As Form)
        '
        '  Purpose: This sub will activate the Select Over Window for End Point Values
        '        Mode
        '
        '  Inputs:  responsewin - object of the parent form
        ' 
        '  Outputs: None.  Data is sent back directly to the parent Form.
        '
        activeCmd = SELENDPTS
        ' Nothing converts to 0, so both masks accept every type.
        selectMask = Nothing
        userTypeMask = Nothing
        gResponseWin = responseWin
        selectPicks = 0
        highlightByChainID = False
        CWBFreeSelList()
        DrawArea.ContextMenuStrip = Nothing
    End Sub
    Public Sub CWBActivateZoomIn()
        '
        '  Purpose: This sub will activate the Zoom In mode
        '
        '  Inputs:  None
        '
        '  Outputs: None
        '
        activeCmd = ZOOMIN
        DrawArea.ContextMenuStrip = ContextMenuStrip1
    End Sub
    Public Sub CWBActivateZoomOut()
        '
        '  Purpose: This sub will activate the Zoom Out mode
        '
        '  Inputs:  None
        '
        '  Outputs: None
        '
        activeCmd = ZOOMOUT
        DrawArea.ContextMenuStrip = ContextMenuStrip1
    End Sub
    ''' <summary>
    ''' Always uses the XY-plane chording of CWBArcChorded, never the 3D-plane version
    ''' CWBArcChordedAS_ARC.
    ''' </summary>
    Public Sub CWBArc(ByVal dXCenter As Double, ByVal dYCenter As Double, ByVal dZCenter As Double, ByVal dRadius As Double, ByVal nSweepType As Long, ByVal dXStart As Double, ByVal dYStart As Double, ByVal dZStart As Double, ByVal dXEnd As Double, ByVal dYEnd As Double, ByVal dZEnd As Double, ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        CWBArcChorded(dXCenter, dYCenter, dZCenter, dRadius, nSweepType, dXStart, dYStart, dZStart, dXEnd, dYEnd, dZEnd, clr, nStyle, nWidth, sChainID, nUserType, bPickable)
    End Sub
    ''' <summary>
    ''' Works out the sweep and the minor/major flag from two angles in radians. Example: start 0
    ''' and end π/2 give a sweep of π/2 with type 0 when counterclockwise, and 3π/2 with type 1 when
    ''' clockwise. nClockwise is tested as a number, so any nonzero value means clockwise.
    ''' </summary>
    Public Sub CalculateSweep(ByRef dSweepAngle As Double, ByRef nSweepType As Integer, ByVal dstart As Double, ByVal dEnd As Double, ByVal nClockwise As Integer)
        '
        '  Purpose:  Function to calculate arc values
        '
        '  Inputs:  dStart - start angle for arc
        '           dEnd - end angle for arc
        '           nClockwise - True=Clockwise (East to West)
        '                        False=Counterclockwise (West to east)
        '
        '  Outputs:  dSweepAngle - sweep angle for drawing arc in radians
        '            dSweepType - [0=minor arc, 1=major arc]
        '
        Const PI = 3.14159265358979
        Const TWO_PI = 6.28318530717959

        ' A negative difference is lifted by one turn. For example, start 3π/2 and end π/2 give
        ' -π, which becomes +π.
        dSweepAngle = dEnd - dstart
        If dSweepAngle < 0.0 Then
            dSweepAngle += TWO_PI
        End If
        ' A clockwise sweep is the counterclockwise sweep taken the other way round the circle: 2π
        ' minus it.
        If nClockwise Then
            If dSweepAngle > TWO_PI Then
                dSweepAngle -= TWO_PI
            Else
                dSweepAngle = TWO_PI - dSweepAngle
            End If
        End If
        ' Now all angles are between 0 and 2 PI
        ' Determine if sweep type is minor arc (0) or major arc (1)
        nSweepType = 0
        ' A half turn (to 1e-9) counts as a minor arc counter-clockwise and as a major arc
        ' clockwise, as StrokeArc draws a half turn counter-clockwise unless it is major.
        If dSweepAngle > PI + 0.000000001 Or (nClockwise <> 0 And dSweepAngle > PI - 0.000000001) Then
            nSweepType = 1
        End If
    End Sub
    ''' <summary>
    ''' Lays out an arc as chords in the XY plane. dX, dY and dZ must hold at least 2001 entries,
    ''' because up to 2000 chords are written after the start point at index 0. The break angle is 2
    ''' * acos(dBreak), written with the Atan form. It is the angle whose chord bows at most 0.0001
    ''' units from the true arc, since r * (1 - cos(theta / 2)) = 0.0001. For example, r = 100 gives
    ''' dBreak = 0.999999 and a theta of about 0.002828 rad. dRadius must be greater than 0.00005,
    ''' or 1 - dBreak² turns negative under the square root.
    ''' </summary>
    Public Sub StrokeArc(ByRef dX() As Double, ByRef dY() As Double, ByRef dZ() As Double, ByRef chords As Integer, _
                            ByVal dXCenter As Double, ByVal dYCenter As Double, ByVal dZCenter As Double, _
                            ByVal dRadius As Double, ByVal nSweepType As Long, ByVal dXStart As Double, _
                            ByVal dYStart As Double, ByVal dZStart As Double, ByVal dXEnd As Double, _
                            ByVal dYEnd As Double, ByVal dZEnd As Double)
        Dim dBreak As Double
        Dim dStartAngle As Double
        Dim dEndAngle As Double
        Dim dSweepAngle As Double
        Dim dThetaAngle As Double
        Dim dZSlope As Double
        Dim dStartOldX As Double
        Dim dStartOldY As Double
        Dim dEndOldx As Double
        Dim dEndOldy As Double

        'The first point of the arc is the start point
        dX(0) = dXStart
        dY(0) = dYStart
        dZ(0) = dZStart

        'chord error of 0.0001 in cad file
        dBreak = 1.0 - (0.0001 / dRadius)
        'Get the angle of the break using a unit circle centered at the origin
        dThetaAngle = 2.0 * (Math.Atan(-dBreak / (Math.Sqrt(dBreak * dBreak * -1.0 + 1.0))) + 2.0 * Math.Atan(1))

        'Since the first and last point of the arc are specified, there is no need to draw full 2*pi
        'radians.
        dStartOldX = dXStart
        dStartOldY = dYStart
        dEndOldx = dXEnd
        dEndOldy = dYEnd

        ' Atan2 returns angles in (-π, π], so the raw difference between the two angles lies in
        ' (-2π, 2π).
        dStartAngle = (Math.Atan2((dStartOldY - dYCenter), (dStartOldX - dXCenter)))
        dEndAngle = (Math.Atan2((dEndOldy - dYCenter), (dEndOldx - dXCenter)))
        dSweepAngle = dEndAngle - dStartAngle
        ' Folds the difference into [-π, π] so that it describes the minor arc, with the sign
        ' giving the direction. For example, a start at 170° and an end at -170° give -5.934 rad,
        ' which folds to +0.349 rad: 20° counterclockwise, not 340° clockwise.
        If Math.Abs(dSweepAngle) > Math.PI Then
            dSweepAngle -= Math.Sign(dSweepAngle) * (2.0 * Math.PI)
        ElseIf Math.Abs(dSweepAngle) = Math.PI Then
            dSweepAngle = Math.PI
        End If
        ' For a major arc, the minor sweep is replaced by its complement in the opposite
        ' direction. For example, +π/2 becomes -3π/2. When start and end coincide the sweep is 0,
        ' Math.Sign(0) is 0, and the sweep stays 0 even for a major arc.
        If (nSweepType <> 0) Then
            dSweepAngle -= Math.Sign(dSweepAngle) * (2.0 * Math.PI)
        End If
        ' Example: r = 100 and a quarter circle (1.5708 rad) give 1.5708 / 0.002828 ≈ 555 chords.
        ' The 2000 cap is reached at about 5.66 rad (324°) for r = 100. For r = 10000 it is
        ' reached before a quarter circle, so large arcs get coarser than the 0.0001 tolerance.
        chords = System.Math.Abs(CInt(dSweepAngle / dThetaAngle))
        ' The 2000 cap is tied to the Dim dX(2000) arrays in CWBArcChorded. Raising it without
        ' enlarging those arrays writes past their end.
        If (chords > 2000) Then chords = 2000 'large arc screws up display, can't find segment when selecting by point
        ' A zero sweep still yields one chord, so the polyline has a start point and an end point.
        If chords <= 0 Then
            chords = 1
        End If
        ' The step is recomputed from the rounded chord count so the last computed point lands
        ' exactly on the end angle.
        dThetaAngle = dSweepAngle / chords
        ' Z is interpolated linearly from start to end, one equal step per chord. The Z values are
        ' not derived from the angles.
        dZSlope = (dZEnd - dZStart) / chords
        Dim ptr As Integer
        Dim dCos As Double
        Dim dSin As Double
        For ptr = 1 To chords 'compute the points along the arc
            dCos = dRadius * Math.Cos(dStartAngle + dThetaAngle * ptr)
            dSin = dRadius * Math.Sin(dStartAngle + dThetaAngle * ptr)
            dX(ptr) = dCos + dXCenter
            dY(ptr) = dSin + dYCenter
            dZ(ptr) = dZStart + (dZSlope * ptr)
        Next
    End Sub
    Public Sub CWBArcChorded(ByVal dXCenter As Double, ByVal dYCenter As Double, ByVal dZCenter As Double, _
                             ByVal dRadius As Double, ByVal nSweepType As Long, ByVal dXStart As Double, ByVal dYStart As Double, ByVal dZStart As Double, _
                             ByVal dXEnd As Double, ByVal dYEnd As Double, ByVal dZEnd As Double, ByVal clr As System.Drawing.Color, _
                             ByVal nStyle As Long, ByVal nWidth As Long, _
                             Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  This function draws straight lines between the Arc
        '       center control points
        '  Inputs:  dXCenter - X center of the arc.
        '           dYCenter - Y center of the arc.
        '           dZCenter - Z center of the arc.
        '           dRadius - radius of the arc.
        '           nSweepType - 0=minor arc, 1=major arc
        '           dXStart, dYStart, dZStart - start point of the arc
        '           dXEnd, dYEnd, dZEnd - end point of the arc
        '           clr - R,G,B value for arc segment
        '           nStyle - pen style for arc segment
        '           nWidth - width of the arc segment
        '           sChainID - vector identification number
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        '  Outputs: None
        Dim ptr As Integer
        ' A zero or negative radius adds no element at all.
        If dRadius > 0 Then
            ' Holds 2001 points, indices 0 to 2000. This matches the 2000-chord cap in StrokeArc.
            Dim dX(2000) As Double
            Dim dY(2000) As Double
            Dim dZ(2000) As Double

            ' ptr comes back as the chord count. The polyline needs one more point than chords,
            ' which is why ptr + 1 is passed.
            StrokeArc(dX, dY, dZ, ptr, dXCenter, dYCenter, dZCenter, dRadius, nSweepType, dXStart, dYStart, dZStart, dXEnd, dYEnd, dZEnd)

            'Use the polyline command to draw all of the points on the screen
            CWBPolyLine(dX, dY, dZ, ptr + 1, clr, nStyle, nWidth, sChainID, nUserType, bPickable)

        End If

    End Sub
    ''' <summary>
    ''' Unlike StrokeArc, this builds the arc in the true 3D plane through start, center and end.
    ''' The start point must lie dRadius from the center, because R is formed by dividing by dRadius
    ''' rather than by its own length. The end point must not lie on the line through start and
    ''' center; otherwise S and T are zero vectors and MagT is 0.
    ''' </summary>
    Public Sub CWBArcChordedAS_ARC(ByVal dXCenter As Double, ByVal dYCenter As Double, ByVal dZCenter As Double, _
                            ByVal dRadius As Double, ByVal nSweepType As Long, ByVal dXStart As Double, ByVal dYStart As Double, ByVal dZStart As Double, _
                            ByVal dXEnd As Double, ByVal dYEnd As Double, ByVal dZEnd As Double, ByVal clr As System.Drawing.Color, _
                            ByVal nStyle As Long, ByVal nWidth As Long, _
                            Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  This function draws straight lines between the Arc
        '       center control points using real world coordinates
        '  Inputs:  dXCenter - X center of the arc in real coordinates.
        '           dYCenter - Y center of the arc in real coordinates.
        '           dZCenter - Z center of the arc in real coordinates.
        '           dRadius - real radius of the arc.
        '           nSweepType - 0=minor arc, 1=major arc
        '           dXStart, dYStart, dZStart - start point of the arc
        '           dXEnd, dYEnd, dZEnd - end point of the arc
        '           clr - R,G,B value for arc segment
        '           nStyle - pen style for arc segment
        '           nWidth - width of the arc segment
        '           sChainID - vector identification number
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        '  Outputs: None

        ' CAD standard defines typically only two points, the start and end points of the arc.  If the
        '   center and radius are known and the view changes, it is possible to project these points
        '   on the new view plane to create control points for arcs.  This procedure will figure out
        '   the correct number of segments to draw so that we maintain the radius of the arc in
        '   ground coordinates.
        Dim arcVal As Double
        Dim theta As Double
        Dim segAngle As Double
        Dim stepCt As Integer

        Dim RelZ2 As Double, RelY2 As Double, RelX2 As Double
        Dim RelZ4 As Double, RelY4 As Double, RelX4 As Double
        Dim RelZ5 As Double, RelY5 As Double, RelX5 As Double
        Dim X(2000) As Double
        Dim Y(2000) As Double
        Dim Z(2000) As Double
        Dim uR_X As Double, uR_Y As Double, uR_Z As Double
        Dim uT_X As Double, uT_Y As Double, uT_Z As Double
        Dim MagT As Double
        ' A zero or negative radius draws nothing and adds nothing to the display list.
        If dRadius <= 0.0 Then
            Exit Sub
        End If
        ' Let's make a new coordinate system for the plane of the circle.
        ' Base vector R = start pt - center / |R| (first unit vector)
        ' S = R x (end - center)
        ' Normal of plane of R and (end pt - center pt)
        ' T = R x S (second unit vector)
        ' Lies in the plane of the circle, perpendicular to R.

        ' R = base unit vector, positive X axis whose theta equals zero.
        uR_X = (dXStart - dXCenter) / dRadius
        ' R points from the center to the start point. It is a unit vector only when the start
        ' point lies exactly dRadius from the center.
        uR_Y = (dYStart - dYCenter) / dRadius
        uR_Z = (dZStart - dZCenter) / dRadius
        RelX2 = dXEnd - dXCenter 'second point (X in plane of R)
        RelY2 = dYEnd - dYCenter
        RelZ2 = dZEnd - dZCenter
        ' S = R x (end - center) (that is, new Z axis) is a vector perp to base.
        RelX4 = (uR_Y * RelZ2 - uR_Z * RelY2)
        ' S is perpendicular to the plane of the arc. Its length is zero when center, start and
        ' end are collinear, for example on a half circle.
        RelY4 = (uR_Z * RelX2 - uR_X * RelZ2)
        RelZ4 = (uR_X * RelY2 - uR_Y * RelX2)
        ' T = R x S (that is, new Y axis)
        RelX5 = (uR_Y * RelZ4 - uR_Z * RelY4)
        ' By the triple product, T = R x (R x E) = R(R·E) - E for a unit R. So T lies in the arc
        ' plane, is perpendicular to R, and points away from the end point.
        RelY5 = (uR_Z * RelX4 - uR_X * RelZ4)
        RelZ5 = (uR_X * RelY4 - uR_Y * RelX4)
        ' Convert the vector T to a unit vector.
        MagT = System.Math.Sqrt(RelX5 * RelX5 + RelY5 * RelY5 + RelZ5 * RelZ5)
        ' MagT is 0 for collinear start, center and end, and the three divisions below then do not
        ' give a unit vector.
        uT_X = RelX5 / MagT
        uT_Y = RelY5 / MagT
        uT_Z = RelZ5 / MagT

        ' Delineate the arc on screen
        X(0) = dXStart
        Y(0) = dYStart
        Z(0) = dZStart
        ' Since T points away from the end point, the T component of E is never positive. arcVal
        ' therefore falls between -π and 0, and stepping by a negative angle along T moves toward
        ' the end point.
        arcVal = System.Math.Atan2((RelX2 * uT_X + RelY2 * uT_Y + RelZ2 * uT_Z), (RelX2 * uR_X + RelY2 * uR_Y + RelZ2 * uR_Z))
        ' For a major arc a full turn is added. For example, an arcVal of -π/2 becomes +3π/2,
        ' which goes the long way round.
        If (nSweepType <> 0) Then
            arcVal = arcVal - (System.Math.Sign(arcVal) * 2.0 * System.Math.PI)
        End If
        Dim dBreak As Double
        ' Same chord tolerance as StrokeArc: theta = 2 * acos(1 - 0.0001 / r).
        dBreak = 1.0 - (0.0001 / dRadius)
        'Get the angle of the break using a unit circle centered at the origin
        theta = 2.0 * (Math.Atan(-dBreak / (Math.Sqrt((dBreak * dBreak * -1.0) + 1.0))) + (2.0 * Math.Atan(1)))
        ' This uses a quarter as many segments as StrokeArc for the same arc. Example: r = 100 and
        ' a quarter circle give 555 / 4 = 138.75, which is stored as 139 because assigning to an
        ' Integer rounds.
        stepCt = System.Math.Abs(CInt(arcVal / theta)) / 4.0
        If (stepCt > 2000) Then stepCt = 2000 'large arc screws up display, can't find segment when selecting by point
        If stepCt <= 0 Then stepCt = 1
        ' Dividing the sweep evenly makes the last step land exactly on arcVal, which is the end
        ' point.
        segAngle = arcVal / stepCt
        Dim ct As Integer
        Dim RelX3 As Double, RelZ3 As Double
        For ct = 1 To stepCt
            ' Each point is center + r·cos(a)·R + r·sin(a)·T, so every point keeps the radius in
            ' ground coordinates in any view.
            RelX3 = dRadius * System.Math.Cos(segAngle * ct)
            RelZ3 = dRadius * System.Math.Sin(segAngle * ct)
            X(ct) = RelX3 * uR_X + RelZ3 * uT_X + dXCenter
            Y(ct) = RelX3 * uR_Y + RelZ3 * uT_Y + dYCenter
            Z(ct) = RelX3 * uR_Z + RelZ3 * uT_Z + dZCenter
        Next
        'Draw the points with the polyline command
        CWBPolyLine(X, Y, Z, stepCt + 1, clr, nStyle, nWidth, sChainID, nUserType, bPickable)
    End Sub
    Public Sub CWBBreakLine(ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Long, _
                            ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, _
                            ByVal sTypeId As String, ByVal sSurfaceId As String, _
                            Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a BreakLine element to the displaylist.  Any previous element
        '       information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX() - array of X data points
        '           dY() - array of Y data points
        '           dZ() - array of Z data points
        '           nPoints - number of data points in the polyline
        '           clr - R,G,B value for breakline
        '           nStyle - pen style for breakline
        '           nWidth - width of the breakline
        '           sTypeId - vector identification number from the created surface.
        '           sSurfaceId - identifier describing the break line
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        Dim thisBreakLine As GraphicsBreakLine
        thisBreakLine = New GraphicsBreakLine(sTypeId, clr, nStyle, nWidth, nPoints, dX, dY, dZ, sSurfaceId, nUserType, bPickable)

        displayList.Add(thisBreakLine)
    End Sub
    Public Sub CWBCircle(ByVal dXCenter As Double, ByVal dYCenter As Double, ByVal dZCenter As Double, ByVal dRadius As Double, ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a Circle element to the displaylist.  Any previous element
        '       information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dXCenter - X center of the circle.
        '           dYCenter - Y center of the circle.
        '           dZCenter - Z center of the circle.
        '           dRadius - radius of the circle.
        '           clr - R,G,B value for Circle
        '           nStyle - pen style for Circle
        '           nWidth - width of the Circle
        '           sChainID - vector identification number from the created surface.
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        Dim thisCircle As GraphicsCircle
        thisCircle = New GraphicsCircle(clr, nStyle, nWidth, dXCenter, dYCenter, dZCenter, dRadius, sChainID, nUserType, bPickable)

        displayList.Add(thisCircle)
    End Sub
    ''' <summary>
    ''' Each repaint starts from this, so the z-buffer never keeps depths from the previous frame.
    ''' </summary>
    Public Sub CWBClear(Optional ByVal bInvalidate As Boolean = True)
        '
        '  Purpose:  Clears the memory map in this window.  Note that this sub should
        '       always be called before redrawing the image.  Also note that
        '       whenever the drawing window is resized you must set up a new
        '       memory map (Fit or Resize).
        '
        '  Inputs:  bInvalidate forces repaint of screen

        Dim nIdxX As Integer    'Horizontal pixel index
        Dim nIdxY As Integer    'Vertical pixel index

        ' The fill uses the form size. The clip set on gMemGraphics limits it to the bitmap.
        Using bkgBrush As New SolidBrush(bkgClr)
            gMemGraphics.FillRectangle(bkgBrush, New Rectangle(0, 0, Me.Width, Me.Height))
        End Using

        For nIdxX = 0 To scrnWidth - 1
            For nIdxY = 0 To scrnHeight - 1
                ' -1000000 is the empty-pixel depth.
                zBuffer(nIdxY * scrnWidth + nIdxX) = -1000000
            Next nIdxY
        Next nIdxX
        If bInvalidate Then DrawArea.Invalidate()
    End Sub
    Public Sub CWBCloseWin()
        '
        '  Purpose:  Close the window.
        Me.Close()
    End Sub
    Public Sub CWBContour(ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Long, ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, Optional ByVal sName As String = "", Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a contour element to the displaylist.  Any previous element
        '       information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX() - array of X data points
        '           dY() - array of Y data points
        '           dZ() - array of Z data points
        '           nPoints - number of data points in the polyline
        '           clr - R,G,B value for contour
        '           nStyle - pen style for contour
        '           nWidth - width of the contour
        '           sName - user defined name for contour
        '           sChainID - vector identification number from the created surface.
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        Dim thisContour As GraphicsContour
        thisContour = New GraphicsContour(sName, clr, nStyle, nWidth, nPoints, dX, dY, dZ, sChainID, nUserType, bPickable)

        displayList.Add(thisContour)
    End Sub
    ''' <summary>
    ''' Replaces this window's elements with copies of the source elements. Passing this same window
    ''' leaves it empty, because SrcList is the same list CWBFreeList clears.
    ''' </summary>
    Public Sub CWBCopyDisplayList(ByVal src3DDraw As _3DDraw)
        '
        '  Purpose:  Copies the source display list to the destination display list
        '
        '  Inputs:  src3DDraw - window to copy from

        Dim SrcList As ArrayList
        Dim ctr As Integer

        ' This is the source's own list, not a copy.
        SrcList = src3DDraw.CWBGetDisplayList()
        Call CWBFreeList()

        For ctr = 0 To SrcList.Count - 1
            ' Copy each individual graphic object from the source to the destination.
            CWBCopyElement(SrcList(ctr), displayList)
        Next

    End Sub
    ''' <summary>
    ''' Makes a new object of the same kind, so the two lists never share elements. Types not listed
    ''' here are not copied.
    ''' </summary>
    Public Sub CWBCopyElement(ByVal SrcElem As GraphicsElement, ByRef DestList As ArrayList)
        '
        '  Purpose:  Allows us to copy a GraphicsElement from one list to the next.
        '
        '  Inputs:  SrcElem - input element
        '           DestList - output element

        Dim nGEType As Integer
        Dim aCircle As GraphicsCircle
        Dim aLine As GraphicsLine
        Dim aPolygon As GraphicsPolygon
        Dim aPolyLine As GraphicsPolyLine
        Dim aPoint As GraphicsPoint
        Dim aText As GraphicsText
        Dim aBreakLine As GraphicsBreakLine
        Dim aContour As GraphicsContour
        Dim aIsland As GraphicsIsland
        Dim anExternalBoundary As GraphicsExtBoundary
        Dim anInternalBoundary As GraphicsIntBoundary
        Dim aTriangle As GraphicsTriangle
        Dim aRandomSpot As GraphicsRandomSpot

        nGEType = SrcElem.GetGEType
        Select Case nGEType
            Case GraphicsElement.grCIRCLE
                aCircle = New GraphicsCircle
                aCircle.Copy(CType(SrcElem, GraphicsCircle))
                DestList.Add(aCircle)

            Case GraphicsElement.grLINE
                aLine = New GraphicsLine
                aLine.Copy(CType(SrcElem, GraphicsLine))
                DestList.Add(aLine)

            Case GraphicsElement.grPOLYGON
                aPolygon = New GraphicsPolygon
                aPolygon.Copy(CType(SrcElem, GraphicsPolygon))
                DestList.Add(aPolygon)

            Case GraphicsElement.grPOLYLINE
                aPolyLine = New GraphicsPolyLine
                aPolyLine.Copy(CType(SrcElem, GraphicsPolyLine))
                DestList.Add(aPolyLine)

            Case GraphicsElement.grPOINT
                aPoint = New GraphicsPoint
                aPoint.Copy(CType(SrcElem, GraphicsPoint))
                DestList.Add(aPoint)

            Case GraphicsElement.grTEXT
                aText = New GraphicsText
                aText.Copy(CType(SrcElem, GraphicsText))
                DestList.Add(aText)

            Case GraphicsElement.grBREAKLINE
                aBreakLine = New GraphicsBreakLine
                ' Breakline, contour, island and boundary copies take a polyline source. Triangle
                ' copies take a polygon and random-spot copies take a point.
                aBreakLine.Copy(CType(SrcElem, GraphicsPolyLine))
                DestList.Add(aBreakLine)

            Case GraphicsElement.grCONTOUR
                aContour = New GraphicsContour
                aContour.Copy(CType(SrcElem, GraphicsPolyLine))
                DestList.Add(aContour)

            Case GraphicsElement.grISLAND
                aIsland = New GraphicsIsland
                aIsland.Copy(CType(SrcElem, GraphicsPolyLine))
                DestList.Add(aIsland)

            Case GraphicsElement.grEXTBOUNDARY
                anExternalBoundary = New GraphicsExtBoundary
                anExternalBoundary.Copy(CType(SrcElem, GraphicsPolyLine))
                DestList.Add(anExternalBoundary)

            Case GraphicsElement.grINTBOUNDARY
                anInternalBoundary = New GraphicsIntBoundary
                anInternalBoundary.Copy(CType(SrcElem, GraphicsPolyLine))
                DestList.Add(anInternalBoundary)

            Case GraphicsElement.grTRIANGLE
                aTriangle = New GraphicsTriangle
                aTriangle.Copy(CType(SrcElem, GraphicsPolygon))
                DestList.Add(aTriangle)

            Case GraphicsElement.grSPOTFEATURE
                aRandomSpot = New GraphicsRandomSpot
                aRandomSpot.Copy(CType(SrcElem, GraphicsPoint))
                DestList.Add(aRandomSpot)

        End Select
    End Sub
    Public Sub CWBDeactivateDigitize()
        '
        '  Purpose:  This sub will deactivate the active Digitize Mode
        '
        '  Inputs:  None
        '
        '  Outputs:  None
        '
        activeCmd = Nothing
        ' activeCmd = Nothing sets it to 0, which matches no command. Mouse releases then do
        ' nothing until another command is activated.
        CWBFreeSelList()
        DrawArea.ContextMenuStrip = ContextMenuStrip1
    End Sub
    Public Sub CWBDeactivateDynamicText()
        '
        '  Purpose: This sub will deactive any active text tool modes.
        '
        '  Inputs:  None.
        '
        '  Outputs:  None.
        '
        activeCmd = Nothing
        DrawArea.ContextMenuStrip = ContextMenuStrip1
    End Sub
    Public Sub CWBDeactivateSelect()
        '
        '  Purpose:  This sub will deactivate the active Select By Point
        '                            or Select By Window Mode
        '
        '  Inputs:  None
        '
        '  Outputs:  None
        '
        activeCmd = Nothing
        selectPicks = 0
        CWBFreeSelList()
        DrawArea.ContextMenuStrip = ContextMenuStrip1
    End Sub
    Public Sub CWBResetselectPicks()
        '
        '  Purpose:  Resets the selectPicks variable to 0 when control returns
        '       to parent Form
        '
        '  Inputs: None
        '
        '  Outputs:  None
        '
        selectPicks = 0
        ' Returns the caption to the window name plus any rotation text, as after an accepted
        ' pick.
        CWBFreeSelList()
        CWBUnhighlightAll()
        DrawArea.Invalidate()
        Me.Text = winCaption
        If (gRotationText.Length > 0) Then
            Me.Text = Me.Text & " - " & gRotationText
        End If
    End Sub
    Public Sub CWBExtBoundary(ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Long, ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, ByVal sTypeId As String, ByVal sSurfaceId As String, Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds an external boundary, i.e., boundary of  a two-dimensional facet
        '       element to the displaylist.  Any previous element
        '       information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX() - array of X data points
        '           dY() - array of Y data points
        '           dZ() - array of Z data points
        '           nPoints - number of data points in the polyline
        '           clr - R,G,B value for untrim boundary.
        '           nStyle - pen style for untrim boundary.
        '           nWidth - width of the untrim boundary.
        '           sTypeId - vector identification number from the created surface.
        '           sSurfaceId - identifier describing the break line
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        Dim thisBreakLine As GraphicsBreakLine
        thisBreakLine = New GraphicsBreakLine(sTypeId, clr, nStyle, nWidth, nPoints, dX, dY, dZ, sSurfaceId, nUserType, bPickable)

        displayList.Add(thisBreakLine)
    End Sub
    ''' <summary>
    ''' Rebuilds mat3d from scratch: center the data, scale it to the window, rotate it, then move
    ''' it to the window center. The data extents overwrite any bounds set by CWBSetRealWorldBounds,
    ''' unless the display list is empty.
    ''' </summary>
    Public Sub CWBFit()
        '
        '  Purpose:  Fit the data to the screen.  Find the max and min for the data.
        '       Fit to the more restrictive axis.  A 10% border is added
        '       around the data.
        '
        '  Inputs:  None.
        '
        '  Outputs:  None.
        '
        Dim nCount As Integer   'Number of elements in the array
        Dim nIdx As Integer     'Loop counter

        Dim dX, dY, dZ As Double
        Dim dFullRangeX As Double  ' the real world minimum for x
        Dim dFullRangeY As Double  ' the real world minimum for y
        Dim dFullRangeZ As Double
        'Vertices for a cube around the data
        Dim dCube1x1 As Double
        Dim dCube1y1 As Double
        Dim dCube1z1 As Double
        Dim dCube1x2 As Double
        Dim dCube1y2 As Double
        Dim dCube1z2 As Double
        Dim dCube2x1 As Double
        Dim dCube2y1 As Double
        Dim dCube2z1 As Double
        Dim dCube2x2 As Double
        Dim dCube2y2 As Double
        Dim dCube2z2 As Double
        Dim dCube3x1 As Double
        Dim dCube3y1 As Double
        Dim dCube3z1 As Double
        Dim dCube3x2 As Double
        Dim dCube3y2 As Double
        Dim dCube3z2 As Double
        Dim dCube4x1 As Double
        Dim dCube4y1 As Double
        Dim dCube4z1 As Double
        Dim dCube4x2 As Double
        Dim dCube4y2 As Double
        Dim dCube4z2 As Double
        Dim dRangeX As Double


        Dim dRangeY As Double
        Dim dRangeZ As Double

        'Variables used to maintain bounding cube during rotations
        Dim dLeft As Double, dRight As Double, dTop As Double
        Dim dBottom As Double, dFront As Double, dBack As Double

        'Save the current view so it can be restored
        prevMat3d.MatrixCopy(mat3d)
        ' The state is saved before mat3d is reset, so Zoom Previous can return to the view before
        ' the fit.
        gPrevScale = gScale
        gPrevZoomLevel = gZoomLevel
        mat3d.Reset()

        'Setup a real-world bound based on data
        nCount = displayList.Count
        ' Without elements, the ranges come from the stored real-world bounds instead. Those are 0
        ' until CWBSetRealWorldBounds is called.
        If nCount > 0 Then
            Cursor = Cursors.WaitCursor
            'Get the real-world min and max for the data
            realMinX = Integer.MaxValue
            ' These start values assume every coordinate lies within the 32-bit integer range.
            realMaxX = -2147483646.0
            realMinY = Integer.MaxValue
            realMaxY = -2147483646.0
            realMinZ = Integer.MaxValue
            realMaxZ = -2147483646.0

            For nIdx = 0 To (nCount - 1)
                ' The order of the ByRef outputs is min X, max X, min Y, max Y, min Z, max Z.
                displayList.Item(nIdx).GetMinMaxRealCoords(dFullRangeX, dX, dFullRangeY, dY, dFullRangeZ, dZ)
                If dFullRangeX < realMinX Then realMinX = dFullRangeX
                If dX > realMaxX Then realMaxX = dX

                If dFullRangeY < realMinY Then realMinY = dFullRangeY
                If dY > realMaxY Then realMaxY = dY

                If dFullRangeZ < realMinZ Then realMinZ = dFullRangeZ
                If dZ > realMaxZ Then realMaxZ = dZ
            Next

            'Establish real-world coordinate bounds
            mat3d.Translate(-(realMinX + (realMaxX - realMinX) / 2), -(realMinY + (realMaxY - realMinY) / 2), -(realMinZ + (realMaxZ - realMinZ) / 2))

            ' Apply rotations from rotation dialog if Fit command was pressed while in 3D mode.
            mat3d.RotateX((gXRotation / 180) * Math.PI)
            ' The rotations here only serve to measure the rotated bounding box. mat3d is reset
            ' after the extents are taken.
            mat3d.RotateY((gYRotation / 180) * Math.PI)
            mat3d.RotateZ((gZRotation / 180) * Math.PI)

            'Setup a bounding cube
            'Foreground vertices
            dCube1x1 = realMinX
            dCube1y1 = realMinY
            dCube1z1 = realMinZ

            dCube1x2 = realMaxX
            dCube1y2 = realMinY
            dCube1z2 = realMinZ

            dCube2x1 = realMinX
            dCube2y1 = realMaxY
            dCube2z1 = realMinZ

            dCube2x2 = realMaxX
            dCube2y2 = realMaxY
            dCube2z2 = realMinZ
            'Background vertices
            dCube3x1 = realMinX
            dCube3y1 = realMinY
            dCube3z1 = realMaxZ

            dCube3x2 = realMaxX
            dCube3y2 = realMinY
            dCube3z2 = realMaxZ

            dCube4x1 = realMinX
            dCube4y1 = realMaxY
            dCube4z1 = realMaxZ

            dCube4x2 = realMaxX
            dCube4y2 = realMaxY
            dCube4z2 = realMaxZ

            'Apply vertical exaggeration
            mat3d.PointMultiply(dCube1x1, dCube1y1, dCube1z1, gElevMultiplier)
            ' The eight corners of the data box are pushed through the centered, rotated matrix.
            ' Their spread on each axis then gives the on-screen size of the rotated data.
            mat3d.PointMultiply(dCube1x2, dCube1y2, dCube1z2, gElevMultiplier)
            mat3d.PointMultiply(dCube2x1, dCube2y1, dCube2z1, gElevMultiplier)
            mat3d.PointMultiply(dCube2x2, dCube2y2, dCube2z2, gElevMultiplier)
            mat3d.PointMultiply(dCube3x1, dCube3y1, dCube3z1, gElevMultiplier)
            mat3d.PointMultiply(dCube3x2, dCube3y2, dCube3z2, gElevMultiplier)
            mat3d.PointMultiply(dCube4x1, dCube4y1, dCube4z1, gElevMultiplier)
            mat3d.PointMultiply(dCube4x2, dCube4y2, dCube4z2, gElevMultiplier)

            ' Get the extents of the rotated points
            dLeft = Integer.MaxValue
            dRight = -2147483646.0
            dTop = Integer.MaxValue
            dBottom = -2147483646.0
            dFront = Integer.MaxValue
            dBack = -2147483646.0

            If dCube1x1 < dLeft Then dLeft = dCube1x1
            If dCube1x2 < dLeft Then dLeft = dCube1x2
            If dCube2x1 < dLeft Then dLeft = dCube2x1
            If dCube2x2 < dLeft Then dLeft = dCube2x2
            If dCube3x1 < dLeft Then dLeft = dCube3x1
            If dCube3x2 < dLeft Then dLeft = dCube3x2
            If dCube4x1 < dLeft Then dLeft = dCube4x1
            If dCube4x2 < dLeft Then dLeft = dCube4x2
            If dCube1x1 > dRight Then dRight = dCube1x1
            If dCube1x2 > dRight Then dRight = dCube1x2
            If dCube2x1 > dRight Then dRight = dCube2x1
            If dCube2x2 > dRight Then dRight = dCube2x2
            If dCube3x1 > dRight Then dRight = dCube3x1
            If dCube3x2 > dRight Then dRight = dCube3x2
            If dCube4x1 > dRight Then dRight = dCube4x1
            If dCube4x2 > dRight Then dRight = dCube4x2

            If dCube1y1 < dTop Then dTop = dCube1y1
            If dCube1y2 < dTop Then dTop = dCube1y2
            If dCube2y1 < dTop Then dTop = dCube2y1
            If dCube2y2 < dTop Then dTop = dCube2y2
            If dCube3y1 < dTop Then dTop = dCube3y1
            If dCube3y2 < dTop Then dTop = dCube3y2
            If dCube4y1 < dTop Then dTop = dCube4y1
            If dCube4y2 < dTop Then dTop = dCube4y2
            If dCube1y1 > dBottom Then dBottom = dCube1y1
            If dCube1y2 > dBottom Then dBottom = dCube1y2
            If dCube2y1 > dBottom Then dBottom = dCube2y1
            If dCube2y2 > dBottom Then dBottom = dCube2y2
            If dCube3y1 > dBottom Then dBottom = dCube3y1
            If dCube3y2 > dBottom Then dBottom = dCube3y2
            If dCube4y1 > dBottom Then dBottom = dCube4y1
            If dCube4y2 > dBottom Then dBottom = dCube4y2

            If dCube1z1 < dFront Then dFront = dCube1z1
            If dCube1z2 < dFront Then dFront = dCube1z2
            If dCube2z1 < dFront Then dFront = dCube2z1
            If dCube2z2 < dFront Then dFront = dCube2z2
            If dCube3z1 < dFront Then dFront = dCube3z1
            If dCube3z2 < dFront Then dFront = dCube3z2
            If dCube4z1 < dFront Then dFront = dCube4z1
            If dCube4z2 < dFront Then dFront = dCube4z2
            If dCube1z1 > dBack Then dBack = dCube1z1
            If dCube1z2 > dBack Then dBack = dCube1z2
            If dCube2z1 > dBack Then dBack = dCube2z1
            If dCube2z2 > dBack Then dBack = dCube2z2
            If dCube3z1 > dBack Then dBack = dCube3z1
            If dCube3z2 > dBack Then dBack = dCube3z2
            If dCube4z1 > dBack Then dBack = dCube4z1
            If dCube4z2 > dBack Then dBack = dCube4z2


            'Set the real-world range for x and y.  Note that this is for display only!
            dRangeX = dRight - dLeft
            ' dTop and dBottom hold the smallest and largest Y, so both ranges come out
            ' non-negative.
            dRangeY = dBottom - dTop
            dRangeZ = dBack - dFront

            'Reset the real-world transformation matrix to identity
            mat3d.Reset()
            ' The matrix is now identity again. The display transform is built below from the same
            ' center.
            Cursor = Cursors.Default
        Else
            ' Only reached with an empty display list.
            dRangeX = realMaxX - realMinX
            dRangeY = realMaxY - realMinY
            dRangeZ = realMaxZ - realMinZ

        End If

        'Establish scale value for fit
        Dim dFitscaleX As Double
        Dim dFitscaleY As Double
        Dim dFitscaleZ As Double
        ' The top and 3D views fit X to the width and Y to the height. The side views fit Z to the
        ' width and Y to the height.
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                ' Adding 1 keeps a zero range, such as a single point, from dividing by zero. The
                ' factor 1.1 leaves about a 5% margin on each side. Example: a 632 x 408 area with
                ' data 1000 wide and 500 high gives 632 / 1101.1 = 0.574 and 408 / 551.1 = 0.740,
                ' so gFitScale = 0.574.
                dFitscaleX = scrnWidth / ((dRangeX + 1) * 1.1)
                dFitscaleY = scrnHeight / ((dRangeY + 1) * 1.1)
                ' This large value takes the axis that is not shown out of the minimum below.
                dFitscaleZ = 10000000
            Case VIEWLEFT, VIEWRIGHT
                dFitscaleX = 10000000
                dFitscaleY = scrnHeight / ((dRangeY + 1) * 1.1)
                dFitscaleZ = scrnWidth / ((dRangeZ + 1) * 1.1)
        End Select
        ' The smallest per-axis scale wins, so the whole box fits on the most restrictive axis.
        gFitScale = dFitscaleX
        If (dFitscaleY < gFitScale) Then gFitScale = dFitscaleY
        If (dFitscaleZ < gFitScale) Then gFitScale = dFitscaleZ

        'Perform a tranformation on the data to center the data.
        mat3d.Translate(-(realMinX + (realMaxX - realMinX) / 2), -(realMinY + (realMaxY - realMinY) / 2), -(realMinZ + (realMaxZ - realMinZ) / 2) * gElevMultiplier)
        'Scale the data for the fit
        mat3d.Scale(gFitScale)
        ' gZoomLevel is defined as gScale / gFitScale, so a fit is level 1.
        gScale = gFitScale
        gZoomLevel = 1.0
        ' The same rotations as the measuring pass, applied after scaling so the fitted size
        ' matches what was measured.
        mat3d.RotateX((gXRotation / 180) * Math.PI)
        mat3d.RotateY((gYRotation / 180) * Math.PI)
        mat3d.RotateZ((gZRotation / 180) * Math.PI)
        ' Must come last so the centered, scaled and rotated data sits at the middle of the
        ' window.
        mat3d.Translate(scrnWidth / 2, scrnHeight / 2, 0)
        DrawArea.ContextMenuStrip = ContextMenuStrip1

        CWBPaint()
    End Sub

    ''' <summary>
    ''' Clears highlights too, so nothing from the old data stays highlighted.
    ''' </summary>
    Public Sub CWBFreeList()
        '
        '  Purpose:  Frees displayList and highlightList.
        '       You should always call this prior to loading
        '       the same window with another data set.
        '
        '  Inputs:  None.
        '
        '  Outputs: None.
        '
        If displayList.Count > 0 Then displayList.Clear()
        If highlightList.Count > 0 Then highlightList.Clear()
    End Sub
    ''' <summary>
    ''' Only Count and the single-pick location are reset. The arrays keep their contents until the
    ''' next ReDim, so readers must go by Count.
    ''' </summary>
    Public Sub CWBFreeSelList()
        '
        '  Purpose:  Frees selectList.
        '
        '  Inputs:  None
        '
        '  Outputs:  None.
        '
        selectList.Count = 0
        selectList.X = Nothing
        selectList.Y = Nothing
        selectList.Z = Nothing
    End Sub
    Public Function CWBGetDisplayList() As ArrayList
        CWBGetDisplayList = displayList
    End Function
    ''' <summary>
    ''' Ranges are inclusive at both ends and checked in order, so where ranges share a bound, the
    ''' earlier one wins. Example: with 0–10 red and 10–20 blue, an elevation of 10 is red.
    ''' </summary>
    Public Function CWBGetElevColor(ByVal dElevation As Double) As System.Drawing.Color
        Dim ctr As Integer
        For ctr = 0 To gElevRanges - 1
            If (dElevation >= gElevLowVal(ctr) And dElevation <= gElevHighVal(ctr)) Then
                Return gElevColor(ctr)
            End If
        Next
        ' Elevations outside every range, or no ranges at all, give black.
        Return System.Drawing.Color.Black
    End Function
    ''' <summary>
    ''' Adds copies of every matching element to the highlight list, appending to any highlights
    ''' already there.
    ''' </summary>
    Public Sub CWBHighlightAllChain(ByVal sChainID As String)
        '
        '  Purpose: Find every element whose chain id matches the highlight and
        '       add this entry to the highlightList.
        '
        '  Inputs:  sChainID - name of chain in Navigator window
        '
        '  Outputs:  None.
        Dim nCount As Integer
        Dim nCtr As Integer

        nCount = displayList.Count
        For nCtr = 0 To nCount - 1
            If (displayList.Item(nCtr).GetGEChainID() = sChainID) Then CWBCopyElement(displayList.Item(nCtr), highlightList)
        Next

        'Paint the selected points or chains to the screen
        DrawArea.Invalidate()
    End Sub
    ''' <summary>
    ''' Stops at the first element that matches both name and type.
    ''' </summary>
    Public Sub CWBHighlightByName(ByVal sName As String, ByVal nType As Integer, ByVal bGoTo As Boolean)
        '
        '  Purpose:  Highlights a particular set of data when that data is
        '       selected in a CWB3DNavigate window
        '
        '  Inputs:  sName - unique identifier for data item to be highlighted
        '           nType - GE_ type for the selected item
        '           bGoTo - Flag denoting whether to zoom to entity
        '
        '  Outputs:  None.

        Dim nCount As Integer   'Number of elements in the displaylist
        Dim nIdx As Integer     'Loop counter
        Dim sNextName As String
        Dim nX As Integer
        Dim nY As Integer

        'Get displayList count
        nCount = displayList.Count
        For nIdx = 0 To nCount - 1
            'Find all matching names, and add them to the highlightlist
            If ((displayList.Item(nIdx).GetGEName() = sName) And (displayList.Item(nIdx).GetGEType() = nType)) Then
                CWBCopyElement(displayList.Item(nIdx), highlightList)
                'If this is a point, then we also need to add its label text entry to the list
                If ((nType = GraphicsElement.grPOINT) And (nIdx + 1 <= nCount - 1)) Then
                    ' A point's label is the element directly after it with the same name, as
                    ' CWBPoint adds it.
                    sNextName = displayList.Item(nIdx + 1).GetGEName()
                    If ((sNextName <> vbNullString) And (sNextName = sName)) Then CWBCopyElement(displayList.Item(nIdx + 1), highlightList)
                End If

                ' If bGoTo is True go to that item. 
                If (bGoTo) Then
                    displayList.Item(nIdx).GetGEXY(nX, nY)
                    CWBPan(nX, nY, 0)
                Else
                    'Paint the selected points or chains to the screen
                    DrawArea.Invalidate()
                End If
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Until this runs, these fields are 0. That hides text and points, and makes 1 /
    ''' gElevMultiplier in CWBScreenToReal infinite.
    ''' </summary>
    Public Sub CWBInitGraphics()
        '
        '  Purpose:  Initializes the default graphics environment.
        '
        '  Outputs:  Vector parameters reset to the default parameters.
        '
        '  Note:  This sub does not update the scale or display parameters.

        'Initialize control point info
        gZoomFactor = 1.2
        ' 0.2 is 20% of the window per pan step.
        gPanIncrement = 0.2
        gMinFontZoomLevel = 1.5
        gMaxFontZoomLevel = 32
        gMinPointZoomLevel = 0.5
        gMaxPointZoomLevel = 32
        gMinFontSize = 6
        gMaxFontSize = 20
        gMinPointSize = 1
        gMaxPointSize = 20
        gZoomDepPoints = True
        gZoomDepFonts = True
        gPointMultiplier = 1
        gTextMultiplier = 1
        gElevMultiplier = 1
    End Sub
    Public Sub CWBIntBoundary(ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Long, ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, ByVal sTypeId As String, ByVal sSurfaceId As String, Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds an internal boundary, i.e., boundary of a hole in a two-dimensional
        '       facet element  to the displaylist.  Any previous element
        '       information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX() - array of X data points
        '           dY() - array of Y data points
        '           dZ() - array of Z data points
        '           nPoints - number of data points in the polyline
        '           clr - R,G,B value for internal boundary
        '           nStyle - pen style for internal boundary
        '           nWidth - width of the internal boundary
        '           sTypeId - vector identification number from the created surface.
        '           sSurfaceId - identifier describing the break line
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.

        Dim thisBreakLine As GraphicsBreakLine
        thisBreakLine = New GraphicsBreakLine(sTypeId, clr, nStyle, nWidth, nPoints, dX, dY, dZ, sSurfaceId, nUserType, bPickable)

        displayList.Add(thisBreakLine)
    End Sub
    Public Sub CWBIsland(ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Long, ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, ByVal sTypeId As String, ByVal sSurfaceId As String, Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds an Island element to the displaylist. The implementation is
        '       identical to the break line element which is a polyline element.
        '       However, the identification and the user defined attributes are
        '       different. Any previous element
        '       information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX() - array of X data points
        '           dY() - array of Y data points
        '           dZ() - array of Z data points
        '           nPoints - number of data points in the polyline
        '           clr - R,G,B value for the island
        '           nStyle - pen style for the island
        '           nWidth - width of the island
        '           sTypeId - vector identification number from the created surface.
        '           sSurfaceId - identifier describing the island
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.

        Dim thisIsland As GraphicsIsland
        thisIsland = New GraphicsIsland(sTypeId, clr, nStyle, nWidth, nPoints, dX, dY, dZ, sSurfaceId, nUserType, bPickable)

        displayList.Add(thisIsland)
    End Sub
    Public Sub CWBLine(ByVal dX1 As Double, ByVal dY1 As Double, ByVal dZ1 As Double, ByVal dX2 As Double, ByVal dY2 As Double, ByVal dZ2 As Double, ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, Optional ByVal sName As String = "", Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a Line element to the displaylist.  Any previous element
        '       information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX1 - first x data point
        '           dY1 - first y data point
        '           dZ1 - first z data point
        '           dX2 - last x data point
        '           dY2 - last y data point
        '           dZ2 - last z data point
        '           clr - R,G,B value for line
        '           nStyle - pen style for line
        '           nWidth - width of the line
        '           sName - user defined name for line
        '           sChainID - vector identification number from the created surface.
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        Dim thisLine As GraphicsLine
        thisLine = New GraphicsLine(clr, nStyle, nWidth, sName, dX1, dY1, dZ1, dX2, dY2, dZ2, sChainID, nUserType, bPickable)

        displayList.Add(thisLine)
    End Sub
    ''' <summary>
    ''' Redraws the whole memory bitmap and leaves the screen update to the Paint handler through
    ''' Invalidate.
    ''' </summary>
    Public Sub CWBPaint()
        '
        ' Purpose:  This sub will repaint the data in your image buffer
        '      by walking through the displaylists,transforming and rendering
        '      according to the zoom level, the transformation matrix, the element
        '      type and the zoom dependency/size attributes.
        '
        Dim bRestricted As Boolean
        Dim dPointSize As Double
        Dim nFontSize As Integer
        Dim theGraphic As GraphicsElement
        Dim FastMapPix As New FastPixel(gMemBitmap)

        ' The wait cursor stays up until the end of this method; nothing here restores it on an
        ' exception.
        Cursor = Cursors.WaitCursor

        'Clear the screen
        CWBClear(False)

        ' Cycle through all the objects and draw the visible ones
        If curRenderMode = 1 Or curRenderMode = 2 Or curRenderMode = 3 Then FastMapPix.Lock()
        ' Elements drawn later in list order cover earlier ones.
        For Each theGraphic In displayList
            bRestricted = False

            'See if graphic isn't same color as background color
            If (theGraphic.GetGEColor <> bkgClr) Then
                ' Elements colored like the background are skipped entirely, neither drawn nor
                ' z-buffered.
                Select Case theGraphic.GetGEType()
                    Case GraphicsElement.grPOINT, GraphicsElement.grSPOTFEATURE, 512, 1024
                        'Determine the display size of the point
                        If gZoomDepPoints Then
                            ' Below gMinPointZoomLevel (0.5 by default), points are hidden.
                            ' Example: size 2 at zoom 40 with a maximum level of 32 is drawn at
                            ' 64.
                            If (gZoomLevel < gMinPointZoomLevel) Then
                                bRestricted = True
                            Else
                                If (gZoomLevel >= gMinPointZoomLevel And gZoomLevel <= gMaxPointZoomLevel) Then
                                    dPointSize = theGraphic.GetSize() * gPointMultiplier * gZoomLevel
                                ElseIf (gZoomLevel > gMaxPointZoomLevel) Then
                                    dPointSize = theGraphic.GetSize() * gMaxPointZoomLevel
                                End If
                                If (dPointSize > theGraphic.GetSize() * gMaxPointZoomLevel) Then dPointSize = theGraphic.GetSize() * gMaxPointZoomLevel
                            End If
                        Else
                            dPointSize = theGraphic.GetSize()
                        End If
                        'Don't allow points to be zero or negative
                        If dPointSize <= 0 Then dPointSize = 1

                    Case GraphicsElement.grTEXT
                        ' Find out how many pixels high we want the current text to be
                        If (gZoomDepFonts) Then
                            If (gZoomLevel < gMinFontZoomLevel) Then
                                bRestricted = True
                            Else
                                If (gZoomLevel >= gMinFontZoomLevel And gZoomLevel <= gMaxFontZoomLevel) Then
                                    nFontSize = theGraphic.GetSize() * gTextMultiplier * gZoomLevel
                                ElseIf (gZoomLevel > gMaxFontZoomLevel) Then
                                    nFontSize = theGraphic.GetSize() * gMaxFontZoomLevel
                                End If
                                If nFontSize > theGraphic.GetSize() * gMaxFontZoomLevel Then nFontSize = theGraphic.GetSize() * gMaxFontZoomLevel
                            End If
                            ' Below gMinFontZoomLevel (1.5 by default), text is hidden. Example:
                            ' size 8 at zoom 1.2 gives 9.6, stored as 10 after rounding.
                            If nFontSize > gMaxFontSize Then nFontSize = gMaxFontSize
                        Else
                            nFontSize = theGraphic.GetSize()
                        End If
                        ' Don't allow fonts to be zero or negative
                        If nFontSize <= 0 Then nFontSize = 1
                End Select
                If Not bRestricted Then
                    theGraphic.Draw(gMemGraphics, gMemBitmap, FastMapPix, gDrawPen, gDrawBrush, _
                                    mat3d, dPointSize, nFontSize, curViewMode, curRenderMode, _
                                    scrnLeft, scrnTop, scrnWidth, scrnHeight, zBuffer, _
                                    Color.Yellow, CWBGetElevColor(theGraphic.GetGEMidZ), _
                                    dLtNormX, dLtNormY, dLtNormZ, gElevMultiplier)
                End If
            End If
        Next
        ' This must use the same condition as the Lock call above.
        If curRenderMode = 1 Or curRenderMode = 2 Or curRenderMode = 3 Then FastMapPix.Unlock(True)

        'Finally, put the buffer to the screen
        Cursor = Cursors.Default
        DrawArea.Invalidate()
    End Sub
    ''' <summary>
    ''' Moves the given screen point to the window center. The shift is (center - point), so a point
    ''' left of center moves the data right.
    ''' </summary>
    Public Sub CWBPan(ByVal nScreenX As Integer, ByVal nScreenY As Integer, ByVal nScreenZ As Integer)
        '
        '  Purpose:  This procedure moves the given screen point to the center of the window.
        '      Pan will transform your data mat3d as required, then repaint
        '      according to your zoom level.
        '
        '
        ' Inputs:  nScreenX - new screen X coordinate
        '           nScreenY - new screen Y coordinate
        '           nScreenZ - new screen Z coordinate
        '

        ' Save the current cmd mat3d on the previous mat3d so we can restore it if
        '    needed.
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        gPrevZoomLevel = gZoomLevel


        'Translate based on the current viewMode
        Select Case curViewMode
            ' In the side views, screen X maps to the Z axis.
            Case VIEWTOP, VIEW3D
                ' OK We want dX,dY,dZ to be the new center.
                mat3d.Translate((scrnWidth / 2) - nScreenX, (scrnHeight / 2) - nScreenY, 0)
            Case VIEWLEFT
                mat3d.Translate(0, (scrnHeight / 2) - nScreenY, (scrnWidth / 2) - nScreenX)
            Case VIEWRIGHT
                mat3d.Translate(0, (scrnHeight / 2) - nScreenY, (scrnWidth / 2) - nScreenX)
        End Select

        DrawArea.ContextMenuStrip = ContextMenuStrip1
        CWBPaint()
    End Sub
    Public Sub CWBPanDown()
        '
        '  Purpose:  Transform the data based on the pan length
        '
        '  Inputs:  None
        '
        '  Outputs:  None.
        '
        CWBPan(scrnLeft + (scrnWidth / 2), scrnTop + (scrnHeight / 2) + (scrnHeight * gPanIncrement), 0)
    End Sub
    ''' <summary>
    ''' Example: width 632 and gPanIncrement 0.2 give x = 316 - 126.4, which is passed as 190. The
    ''' data shifts right by 126 pixels, showing more to the left.
    ''' </summary>
    Public Sub CWBPanLeft()
        '
        '  Purpose:  Transform the data based on the pan length
        '
        '  Inputs:  None
        '
        '  Outputs:  None.
        '
        CWBPan(scrnLeft + (scrnWidth / 2) - (scrnWidth * gPanIncrement), scrnTop + (scrnHeight / 2), 0)
    End Sub
    Public Sub CWBPanRight()
        '
        '  Purpose:  Transform the data based on the pan length
        '
        '  Inputs:  None
        '
        '  Outputs:  None.
        '
        CWBPan(scrnLeft + (scrnWidth / 2) + (scrnWidth * gPanIncrement), scrnTop + (scrnHeight / 2), 0)
    End Sub
    Public Sub CWBPanUp()
        '
        '  Purpose:  Transform the data based on the pan length
        '
        '  Inputs:  None
        '
        '  Outputs:  None.
        '
        CWBPan(scrnLeft + (scrnWidth / 2), scrnTop + (scrnHeight / 2) - (scrnHeight * gPanIncrement), 0)
    End Sub
    ''' <summary>
    ''' When a label is given, a text element with the same name follows the point in the display
    ''' list. The select and highlight code relies on it sitting directly after the point.
    ''' </summary>
    Public Sub CWBPoint(ByVal dXPt As Double, ByVal dYPt As Double, ByVal dZPt As Double, ByVal nSymbol As Integer, ByVal dSymSize As Double, ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, ByVal sName As String, ByVal sLabel As String, ByVal sFontName As String, ByVal nFontSize As Integer, ByVal FontClr As System.Drawing.Color, Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a point marker to the displaylist.  Any previous element information
        '       will be lost.  If you want to create a persistent structure, you can
        '       calculate the displaylists for each individual view during your create and 'save'
        '       the information in the database.  When moving to the appropriate window, load in
        '       the database info into the appropriate array.
        '
        '  Inputs:  dXPt - X real coordinate of the control point
        '           dYPt - Y real coordinate of the control point
        '           dZPt - Z real coordinate of the control point
        '           nSymbol - point style fromPointStyles enumeration
        '           dSymSize - point size (usually in ground coordinates)
        '           clr - R,G,B value for point
        '           nStyle - pen style for point
        '           nWidth - width of the point
        '           sName - name of the point feature
        '           sLabel - label to be displayed at the control point
        '           sFontName - Font name. If the string has zero length, then the
        '                      default font (Arial) is used.  This is important for
        '                      metafiles (docbridge and view3d) to ensure that the
        '                      fonts displayed in the metafile are the same as the
        '                      the fonts displayed on the screen.
        '           nFontSize - font size of the label in pixels
        '           FontClr  - R,G,B value for label text
        '           sChainID - vector identification number from the created surface.
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        Dim newPoint As GraphicsPoint
        newPoint = New GraphicsPoint(sName, nSymbol, dSymSize, clr, nStyle, nWidth, dXPt, dYPt, dZPt, sChainID, nUserType, bPickable)

        displayList.Add(newPoint)
        ' The label text gets user type 0 and the point's pickable flag.
        If Len(sLabel) > 0 Then
            If Len(sFontName) <= 0 Then
                sFontName = "Arial"
            End If
            'In order to fulfil the Agree document interpretation of:
            '   NAME:
            'The name of the comprehensive feature.
            'LABEL:
            'Optional text string that may be used in place of the COMPREHENSIVE.NAME as
            'a label during the display process.
            'We call CWBText with sName here, because sName is the value of the
            'comprehensive feature and sLabel is the value of the comprehensive.label.

            CWBText(dXPt, dYPt, dZPt, sName, sLabel, sFontName, nFontSize, FontClr, 0, 0, 0, 0, bPickable)
        End If
    End Sub
    Public Sub CWBPolygon(ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Long, _
                          ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, _
                          Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, _
                          Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a polygon to the displaylist.  Any previous element
        '       information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX() - array of X data points
        '           dY() - array of Y data points
        '           dZ() - array of Z data points
        '           nPoints - number of control points in the polygon
        '           clr - R,G,B value for polygon
        '           nStyle - pen style for polygon
        '           nWidth - width of the polygon
        '           sChainID - vector identification number from the created surface.
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        Dim newPolygon As GraphicsPolygon
        newPolygon = New GraphicsPolygon(clr, nStyle, nWidth, nPoints, dX, dY, dZ, sChainID, nUserType, bPickable)

        displayList.Add(newPolygon)
    End Sub
    Public Sub CWBPolyLine(ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Long, _
                           ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, _
                           Optional ByVal sChainID As String = "", Optional ByVal nUserType As Long = 0, _
                           Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a polyline to the displaylist.  Any previous element information will
        '       be lost.  If you want to create a persistent structure, you can calculate the
        '       displaylists for each individual view during your create and 'save' the information
        '       in the database.  When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX() - array of X data points
        '           dY() - array of Y data points
        '           dZ() - array of Z data points
        '           nPoints - number of data points in the polyline
        '           clr - R,G,B value for polyline
        '           nStyle - pen style for polyline
        '           nWidth - width of the polyline
        '           sChainID - vector identification number from the created surface.
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.

        Dim newPolyLine As GraphicsPolyLine
        newPolyLine = New GraphicsPolyLine(clr, nStyle, nWidth, nPoints, dX, dY, dZ, sChainID, nUserType, bPickable)

        displayList.Add(newPolyLine)
    End Sub
    ''' <summary>
    ''' Same layout as CWBPoint: the label text follows under sTypeId, which is the name the
    ''' point-label check compares.
    ''' </summary>
    Public Sub CWBSpotFeature(ByVal dXPt As Double, ByVal dYPt As Double, ByVal dZPt As Double, ByVal nSymbol As Integer, ByVal dSymSize As Double, ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, ByVal sTypeId As String, ByVal sLabel As String, ByVal sFontName As String, ByVal nFontSize As Integer, ByVal FontClr As System.Drawing.Color, ByVal sSurfaceId As String, Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a random spot marker to the displaylist.  Any previous element information
        '       will be lost.  If you want to create a persistent structure, you can
        '       calculate the displaylists for each individual view during your create and 'save'
        '       the information in the database.  When moving to the appropriate window, load in
        '       the database info into the appropriate array.
        '
        '
        '  Inputs:  dXPt - X real coordinate of the control point
        '           dYPt - Y coordinate of the control point
        '           dZPt - Z coordinate of the control point
        '           nSymbol - point style from the enumerated PointStyles
        '           dSymSize - point size (usually in ground coordinates)
        '           clr - R,G,B value for point
        '           nStyle - pen style for point
        '           nWidth - width of the point
        '           sLabel - label to be displayed at the instrument point
        '           sTypeId - vector identification number from the created surface.
        '           sFontName - Font name. If the string has zero length, then the
        '                       default font (Arial) is used.  This is important for
        '                       metafiles (docbridge and view3d) to ensure that the
        '                       fonts displayed in the metafile are the same as the
        '                       the fonts displayed on the screen.
        '           nFontSize - font size of the label in pixels
        '           FontClr - R,G,B value for label text
        '           sSurfaceId - identifier describing the point feature
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.

        Dim newPoint As GraphicsRandomSpot
        newPoint = New GraphicsRandomSpot(sTypeId, nSymbol, dSymSize, clr, nStyle, nWidth, dXPt, dYPt, dZPt, sSurfaceId, nUserType, bPickable)

        displayList.Add(newPoint)
        If Len(sLabel) > 0 Then
            If Len(sFontName) <= 0 Then
                sFontName = "Arial"
            End If
            CWBText(dXPt, dYPt, dZPt, sTypeId, sLabel, sFontName, nFontSize, FontClr, 0, 0, 0, 0, bPickable)
        End If
    End Sub
    ''' <summary>
    ''' The real coordinates are ByVal, so PointMultiply changes local copies only. The outputs are
    ''' rounded to Long on assignment.
    ''' </summary>
    Public Sub CWBRealToScreen(ByVal dRealX As Double, ByVal dRealY As Double, ByVal dRealZ As Double, ByRef nScreenX As Long, ByRef nScreenY As Long, ByRef nScreenZ As Long)
        '
        '  Purpose: Determine the screen X and Y coordinates based on the
        '       matrix tranformation based on the dRealX, dRealY, dRealZ values.
        '       This sub can be used to project from the real world to the screen.
        '       We will use this function as we acquire control points for
        '       boundaries  in 3D.
        '
        '  Inputs:  dRealX - real x coordinate
        '           dRealY - real y coordinate
        '           dRealZ - real z coordinate
        '
        '  Outputs:  nScreenX - x screen coordinate
        '            nScreenY - y screen coordinate
        '            nScreenZ - z screen coordinate


        mat3d.PointMultiply(dRealX, dRealY, dRealZ, gElevMultiplier)
        nScreenX = dRealX
        nScreenY = dRealY
        nScreenZ = dRealZ

    End Sub
    ''' <summary>
    ''' Every rotation moves the window center to the origin, rotates, then moves it back, so the
    ''' data turns about the window center. Degrees are converted to radians.
    ''' </summary>
    Public Sub CWBRotateX(ByVal fDegrees As Double)
        '
        '  Purpose:  Rotates about the X-COS axis from the screen.
        '
        '  Inputs:  fDegrees - degrees object is to be rotated
        '
        '  Outputs:  None.
        '
        ' Save the current cmd mat3d on the previous mat3d so we can restore it if
        '    needed.
        prevMat3d.MatrixCopy(mat3d)
        ' Each call overwrites the previous view, so a sequence of rotations can only be stepped
        ' back by one call.
        gPrevScale = gScale
        gPrevZoomLevel = gZoomLevel

        ' Translates done first so we can do the rotates about the screen center
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate(-scrnWidth / 2, -scrnHeight / 2, 0)
            Case VIEWLEFT
                mat3d.Translate(0, -scrnHeight / 2, -scrnWidth / 2)
            Case VIEWRIGHT
                mat3d.Translate(0, -scrnHeight / 2, -scrnWidth / 2)
        End Select

        'Actually do the rotate
        mat3d.RotateX(fDegrees / 180 * Math.PI)

        ' Translates must be done last in order to rotate about the origin.
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate(scrnWidth / 2, scrnHeight / 2, 0)
            Case VIEWLEFT
                ' Contemplate the Y,Z plane. Z is positive to the front. Z is positive
                '    to the left because Y increases up and X increases to the screen.
                mat3d.Translate(0, scrnHeight / 2, scrnWidth / 2)
            Case VIEWRIGHT
                mat3d.Translate(0, scrnHeight / 2, scrnWidth / 2)
        End Select
    End Sub
    Public Sub CWBRotateY(ByVal fDegrees As Double)
        '
        '  Purpose:  Rotates about the Y-COS axis from the screen.
        '
        '  Inputs:  fDegrees - amount in degrees to rotate the data
        '
        '  Outputs:  None.
        '
        ' Save the current cmd mat3d on the previous mat3d so we can restore it if
        '    needed.
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        gPrevZoomLevel = gZoomLevel

        ' Translates done first so we can do the rotates about the screen center
        ' Contemplate the Y, Z plane. Z is positive to the front. Z is positive
        '    to the left because Y increases up and X increases to the screen.
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate(-scrnWidth / 2, -scrnHeight / 2, 0)
            Case VIEWLEFT
                mat3d.Translate(0, -scrnHeight / 2, -scrnWidth / 2)
            Case VIEWRIGHT
                mat3d.Translate(0, -scrnHeight / 2, -scrnWidth / 2)
        End Select
        ' Note yes the sign of the angle looks reversed but it is not it is just
        '    that a positive Y rotate positive angle means to the right. A negative
        '    rotation will thus rotate to the left.
        mat3d.RotateY(fDegrees / 180 * Math.PI)

        ' Translates must be done last in order to rotate about the origin.
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate(scrnWidth / 2, scrnHeight / 2, 0)
            Case VIEWLEFT
                ' Contemplate the Y,Z plane. Z is positive to the front. Z is positive
                '    to the left because Y increases up and X increases to the screen.
                mat3d.Translate(0, scrnHeight / 2, scrnWidth / 2)
            Case VIEWRIGHT
                mat3d.Translate(0, scrnHeight / 2, scrnWidth / 2)
        End Select
    End Sub
    Public Sub CWBRotateZ(ByVal fDegrees As Double)
        '
        '  Purpose:  Rotates about the Z-COS axis from the screen.
        '
        '  Inputs:  fDegrees - amount in degrees to rotate the data
        '
        '  Outputs:  None.
        '
        ' Save the current cmd mat3d on the previous mat3d so we can restore it if
        '    needed.
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        gPrevZoomLevel = gZoomLevel

        ' Translates done first so we can do the rotates about the screen center
        ' Contemplate the X,Y plane for the screen display.
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate(-scrnWidth / 2, -scrnHeight / 2, 0)
            Case VIEWLEFT
                mat3d.Translate(0, -scrnHeight / 2, -scrnWidth / 2)
            Case VIEWRIGHT
                mat3d.Translate(0, -scrnHeight / 2, -scrnWidth / 2)
        End Select

        'Actually do the rotate
        mat3d.RotateZ(fDegrees / 180 * Math.PI)
        ' Translates must be done last in order to rotate about the origin.
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate(scrnWidth / 2, scrnHeight / 2, 0)
            Case VIEWLEFT
                ' Contemplate the Y,Z plane. Z is positive to the front. Z is positive
                '    to the left because Y increases up and X increases to the screen.
                mat3d.Translate(0, scrnHeight / 2, scrnWidth / 2)
            Case VIEWRIGHT
                mat3d.Translate(0, scrnHeight / 2, scrnWidth / 2)
        End Select
    End Sub
    ''' <summary>
    ''' The screen Z is taken as 0. The result is the real point on the plane that maps to screen
    ''' depth 0, not the point on a drawn surface.
    ''' </summary>
    Public Sub CWBScreenToReal(ByVal nScreenX As Long, ByVal nScreenY As Long, ByRef dRealX As Double, _
                               ByRef dRealY As Double, ByRef dRealZ As Double)
        '
        '  Purpose:  From the (X, Y) screen coordinates, determine the
        '       (X, Y, Z) real coordinate based on the matrix
        '       tranformation based on the given view.  In order to
        '       determine the real-world coordinate, we must find the
        '       intersection between the screen (the image plane) and
        '       the backprojected line.  As long as the image plane is
        '       not parallel to the backprojected ray, there will be an
        '       intersection.
        '
        ' Inputs:  nScreenX - x screen coordinate
        '          nScreenY - y screen coordinate
        '
        ' Output:   dRealX - real x coordinate
        '           dRealY - real y coordinate
        '           dRealZ - real z coordinate

        ' Screen Y increases downward, so reverse the direction of Y before
        ' applying the inverse matrix and again afterwards.
        Select Case curViewMode
            ' In the side views, screen X stands for the Z axis, matching CWBPan and the zoom
            ' routines.
            Case VIEWTOP, VIEW3D
                dRealX = nScreenX
                dRealY = -nScreenY
                dRealZ = 0
            Case VIEWLEFT
                dRealX = 0
                dRealY = -nScreenY
                dRealZ = nScreenX
            Case VIEWRIGHT
                dRealX = 0
                dRealY = -nScreenY
                dRealZ = nScreenX
        End Select

        ' Now we must convert the coordinate to Left-Handed coordinate before we apply
        '    the inverse normal matrix.

        invMat3d.Inverse(mat3d)
        ' gElevMultiplier must be nonzero here. CWBInitGraphics sets it to 1 and
        ' CWBSetViewParameters never stores 0.
        invMat3d.PointMultiply(dRealX, dRealY, dRealZ, 1 / gElevMultiplier)
        ' Flips Y back so callers get Y increasing upward, the same convention
        ' CWBSetRealWorldBounds uses when it negates Y.
        dRealY = -dRealY
    End Sub
    ''' <summary>
    ''' Picks one element at a time at a screen point. A call with bRestart = False steps to the
    ''' next element in display-list order that also hits the same stored point, so overlapping
    ''' features can be cycled with the right button.
    ''' </summary>
    Public Sub CWBSelectByPoint(ByVal bRestart As Boolean, ByVal nScreenX As Integer, ByVal nScreenY As Integer, ByVal nScreenZ As Integer)
        '
        '  Purpose:  Finds all elements within the specified location
        '       range.  This procedure is particularly useful in the Navigate
        '       Window.
        '
        '  Inputs:  bRestart - if True sets up the restart location to nScreenX,
        '                   nScreenY, nScreenZ and finds the first element
        '                   within the selection range.  If this flag is
        '                   False, sets the restart location to the previously
        '                   found record in the selected set and locates the
        '                   next element within the selection range.  If no
        '                   element is found, sends back
        '                   USER_NOSELECT message to the response window and
        '                   exits.
        '           nScreenX, nScreenY, nScreenZ - used for new selection set.
        '
        '  Outputs:  None.
        Dim bSelectObject As Boolean  ' flag based upon the selectmask and user types
        ' These Static locals keep their values between calls on the same window. nSelectStart =
        ' -1 means no pick in progress.
        Static nSelectStart As Integer = -1 ' Last selected start location
        Static nScreenPickX As Integer = -1 ' Last selected point location ( screen )
        Static nScreenPickY As Integer = -1
        Static nScreenPickZ As Integer = -1
        Dim nCount As Integer   ' Number of elements in the array
        Dim nCurX As Integer ' screen X coordinate
        Dim nCurY As Integer ' screen Y coordinate
        Dim nCurZ As Integer ' screen Z coordinate
        Dim nType As Integer    ' Type of this entry
        Dim nTmpUserType As Integer ' temporary user type defined at the creation of GE_ element
        Dim nCtr As Integer   ' Loop counter
        Dim sName As String   ' temporary user defined name for GE_POINT,
        Dim sChainID As String   ' temporary vector identification number from the created surface.
        Dim sNextName As String
        Dim dRealX, dRealY, dRealZ As Double
        Dim dX1, dY1, dZ1, dX2, dY2, dZ2 As Double

        Dim sWinName As String

        'This needs to be done so that the LSET in following
        'will not pad the string with spaces.
        sName = ""
        sChainID = ""

        ' Clear out any lines or other information on the screen.

        CWBUnhighlightAll()
        ' The previous tentative pick is dropped whether or not a new one is found.
        CWBFreeSelList()

        'In theory the code could be salvaged and used without a restart 
        'However I believe the original mode of operation was to use bRestart = True and the static variables to track the state.
        'User cannot go back to a previous state using this method (say going from a line to a circle, back to the line again)
        'Therefore, it was not deemed worth the effort versus the level of functionality that 99% of users would require.

        If bRestart = True Then
            'start again
            nSelectStart = 0
            ' A restart searches from index 0 and remembers the pick point for later stepping.
            nCurX = nScreenX
            nCurY = nScreenY
            nCurZ = nScreenZ
            nScreenPickX = nScreenX
            nScreenPickY = nScreenY
            nScreenPickZ = nScreenZ
        Else
            'We must be doing a sequential pick of containers below an intial pick.
            If (nSelectStart = -1) Then
                'SelectPicks = 0, so update reference status and send out a NOSELECT message
                selectPicks = 0
                ' On return go back to a compatible parent mode
                DrawArea.Invalidate()

                ' A step-to-next before any restart answers USER_NOSELECTION at once.
                SendMessage(gResponseWin.Handle, USER_NOSELECTION, CInt(0), selectList)
                Exit Sub
            Else
                'set up the select range for this pick
                nSelectStart = nSelectStart + 1
                ' The search resumes one past the last hit, at the original pick point rather than
                ' the current mouse position.
                nCurX = nScreenPickX
                nCurY = nScreenPickY
                nCurZ = nScreenPickZ
            End If
        End If


        ' compute_real_location
        Call CWBScreenToReal(nCurX, nCurY, dRealX, dRealY, dRealZ)

        'Set hourglass cursor
        Cursor = Cursors.WaitCursor

        'Get displayList count
        nCount = displayList.Count

        ' Search the range from the starting location to the last element in the display list
        ' looking for the next point of type (selectMask & type) starting at the
        ' screen click location.
        For nCtr = nSelectStart To (nCount - 1)
            ' Only the first hit from nSelectStart onward is taken; the loop exits on it.
            nType = displayList.Item(nCtr).GetGEType()

            'If type is in the selectMask add it to the highlight list
            If (((nType And selectMask) <> 0) Or selectMask = 0) Then
                ' selectMask = 0 accepts every type. Otherwise the element's type must share a bit
                ' with the mask. userTypeMask is tested the same way against the user type.
                nTmpUserType = displayList.Item(nCtr).GetGEUserType()

                If (((nTmpUserType And userTypeMask) <> 0) Or userTypeMask = 0) Then
                    bSelectObject = displayList.Item(nCtr).NearPoint(nCurX, nCurY, nCurZ, _
                                                sName, sChainID, _
                                                dX1, dY1, dZ1, dX2, dY2, dZ2)
                    If (bSelectObject) Then
                        ' CWBHighlightAllChain adds every element carrying the chain ID, including
                        ' the one just hit.
                        If (highlightByChainID = True And sChainID <> "") Then
                            'Highlight all the like-named elements
                            CWBHighlightAllChain(sChainID)
                        Else
                            'Highlight only those elements which satisfy the selection parameters
                            CWBCopyElement(displayList.Item(nCtr), highlightList)
                            'If a point is selected, then we also need to add its label text entry to the list
                            If (nType = GraphicsElement.grPOINT And (nCtr + 1 <= nCount - 1)) Then
                                ' CWBPoint and CWBSpotFeature add a label text right after its
                                ' point, under the same name. Only the element directly after a
                                ' point is checked, so the label must stay adjacent in
                                ' displayList.
                                sNextName = displayList.Item(nCtr + 1).GetGEName()
                                If ((sNextName <> vbNullString) And (sNextName = sName)) Then CWBCopyElement(displayList.Item(nCtr + 1), highlightList)
                            End If
                        End If

                        'set up the selectlist to send to the response window
                        ReDim selectList.Name(selectList.Count)
                        ' Without Preserve the arrays are rebuilt with one slot. Count is 0 after
                        ' CWBFreeSelList, so the list always holds exactly this one hit.
                        ReDim selectList.ChainID(selectList.Count)
                        ReDim selectList.X1(selectList.Count)
                        ReDim selectList.Y1(selectList.Count)
                        ReDim selectList.Z1(selectList.Count)
                        ReDim selectList.X2(selectList.Count)
                        ReDim selectList.Y2(selectList.Count)
                        ReDim selectList.Z2(selectList.Count)
                        selectList.Name(selectList.Count) = sName
                        selectList.ChainID(selectList.Count) = sChainID
                        ' X, Y and Z carry the real location of the pick point. X1 to Z2 carry
                        ' what NearPoint reports for the element.
                        selectList.X = dRealX
                        selectList.Y = dRealY
                        selectList.Z = dRealZ
                        selectList.X1(selectList.Count) = dX1
                        selectList.Y1(selectList.Count) = dY1
                        selectList.Z1(selectList.Count) = dZ1
                        selectList.X2(selectList.Count) = dX2
                        selectList.Y2(selectList.Count) = dY2
                        selectList.Z2(selectList.Count) = dZ2
                        selectList.Count = selectList.Count + 1

                        'name the window with the element name found
                        sWinName = winCaption & " - "
                        If sName <> vbNullString Then sWinName = sWinName & sName & " - "
                        If sChainID <> vbNullString Then sWinName = sWinName & sChainID & " - "
                        sWinName = sWinName & "(" & Format(dX1, "0.###") & ", " & Format(dY1, "0.###") & ", " & _
                                                        Format(dZ1, "0.###") & ")"
                        ' The second coordinate is added to the caption only when all three of
                        ' dX2, dY2 and dZ2 are nonzero.
                        If (dX2 <> 0) And (dY2 <> 0) And (dZ2 <> 0) Then
                            sWinName = sWinName & " - (" & Format(dX2, "0.###") & ", " & _
                                                        Format(dY2, "0.###") & ", " & _
                                                        Format(dZ2, "0.###") & ")"
                        End If
                        Me.Text = sWinName

                        ' Stored so the next step-to-next starts from nCtr + 1.
                        nSelectStart = nCtr ' Next time start here
                        Exit For ' Found one.
                    End If 'end of contained if
                End If
            End If
        Next nCtr

        ' Change cursor back to default
        Cursor = Cursors.Default


        ' Now that we have found a new one or not we can repaint the image to
        '    display the changes to the highlight list.
        DrawArea.Invalidate()


        ' When nothing is hit, bSelectObject stays False, also when the loop never runs because
        ' the list is empty.
        If (bSelectObject) Then ' Found a new candidate so set selected flag
            selectPicks = 1
            SendMessage(gResponseWin.Handle, USER_GOTTENTATIVE, CInt(0), selectList)
        Else    ' We were at end with no candidate.
            selectPicks = 0

            'Restart code (default)
            nSelectStart = -1
            ' Resets the cycle so the next step-to-next reports USER_NOSELECTION until a new
            ' restart.
            nScreenPickX = -1
            nScreenPickY = -1
            nScreenPickZ = -1
            Me.Text = winCaption
            If gRotationText.Length > 0 Then
                Me.Text = Me.Text & " - " & gRotationText
            End If
            SendMessage(gResponseWin.Handle, USER_NOSELECTION, CInt(0), selectList)

        End If

    End Sub
    ''' <summary>
    ''' Unlike CWBSelectByPoint, every qualifying element inside the window is collected, not just
    ''' the first one.
    ''' </summary>
    Public Sub CWBSelectByWin(ByVal nScreenX1 As Long, ByVal nScreenY1 As Long, ByVal nScreenZ1 As Long, ByVal nScreenX2 As Long, ByVal nScreenY2 As Long, ByVal nScreenZ2 As Long)
        '
        '  Purpose:  Finds all elements within the specified index range
        '       of the display list if their libraryHeader.USER_TYPE_HEADER  member matches
        '       the usertypemask. Adds element index to the
        '       selectlist if section mask is nonzero.
        '
        '
        '  Inputs:   nScreenX1 - upper left screen x coordinate
        '            nScreenY1 - upper left screen y coordinate
        '            nScreenZ1 - upper left screen z coordinate
        '            nScreenX2 - lower right screen x coordinate
        '            nScreenY2 - lower right screen y coordinate
        '            nScreenZ2 - lower right screen z coordinate
        '
        '  Outputs: None.

        Dim bSelectObject As Boolean  'flag depending upon the selectmask
        Dim bFoundObject As Boolean   'flag set when any element was selected
        Dim nStartX As Integer   'Actual start x coordinate
        Dim nEndX As Integer     'Actual end x coordinate
        Dim nStartY As Integer   'Actual start y coordinate
        Dim nEndY As Integer     'Actual end y coordinate
        Dim nCount As Integer    'Number of elements in the array
        Dim nIdx As Integer      'Loop counter
        Dim nType As Integer     'Holder variable for element type
        Dim nTmpUserType As Integer 'temporary user type defined at the creation of GE_ element
        Dim sName As String   'temporary user defined name for GE_POINT,
        Dim sChainID As String   'temporary vector identification number from the created surface.
        Dim sNextName As String
        Dim dX1, dY1, dZ1, dX2, dY2, dZ2 As Double

        sName = ""
        sChainID = ""

        ' Drags can go in any direction, so the corners are sorted before InWin gets them.
        If nScreenX1 > nScreenX2 Then
            'This will ensure the points are sorted
            nStartX = nScreenX2
            nEndX = nScreenX1
        Else
            nStartX = nScreenX1
            nEndX = nScreenX2
        End If
        If nScreenY1 > nScreenY2 Then
            'This will ensure the points are sorted
            nStartY = nScreenY2
            nEndY = nScreenY1
        Else
            nStartY = nScreenY1
            nEndY = nScreenY2
        End If

        'Set hourglass cursor
        Cursor = Cursors.WaitCursor

        ' Clear out any lines or other information on the screen.
        CWBUnhighlightAll()
        CWBFreeSelList()

        'Get displayList count
        nCount = displayList.Count
        For nIdx = 0 To nCount - 1
            nType = displayList.Item(nIdx).GetGEType()

            'If type is in the selectMask add it to the highlight list
            If (((nType And selectMask) <> 0) Or selectMask = 0) Then
                nTmpUserType = displayList.Item(nIdx).GetGEUserType()

                If (((nTmpUserType And userTypeMask) <> 0) Or userTypeMask = 0) Then
                    bSelectObject = displayList.Item(nIdx).InWin(nStartX, nStartY, nEndX, nEndY, _
                                                sName, sChainID, dX1, dY1, dZ1, dX2, dY2, dZ2)
                    If (bSelectObject) Then
                        If (highlightByChainID = True And sChainID <> "") Then
                            'Highlight all the like-named elements
                            CWBHighlightAllChain(sChainID)
                        Else
                            'Highlight only those elements which satisfy the selection parameters
                            CWBCopyElement(displayList.Item(nIdx), highlightList)
                            'If a point is selected, then we also need to add its label text entry to the list
                            If (nType = GraphicsElement.grPOINT And (nIdx + 1 <= nCount - 1)) Then
                                sNextName = displayList.Item(nIdx + 1).GetGEName()
                                If ((sNextName <> vbNullString) And (sNextName = sName)) Then CWBCopyElement(displayList.Item(nIdx + 1), highlightList)
                            End If
                        End If
                        'set up the selectlist to send to the response window
                        ReDim Preserve selectList.Name(selectList.Count)
                        ' Preserve grows the arrays by one per hit. Index Count is always the new
                        ' last slot, because CWBFreeSelList reset Count to 0.
                        ReDim Preserve selectList.ChainID(selectList.Count)
                        ReDim Preserve selectList.X1(selectList.Count)
                        ReDim Preserve selectList.Y1(selectList.Count)
                        ReDim Preserve selectList.Z1(selectList.Count)
                        ReDim Preserve selectList.X2(selectList.Count)
                        ReDim Preserve selectList.Y2(selectList.Count)
                        ReDim Preserve selectList.Z2(selectList.Count)
                        selectList.Name(selectList.Count) = sName
                        selectList.ChainID(selectList.Count) = sChainID
                        ' A window pick has no single pick location, so X, Y and Z are cleared.
                        selectList.X = Nothing
                        selectList.Y = Nothing
                        selectList.Z = Nothing
                        selectList.X1(selectList.Count) = dX1
                        selectList.Y1(selectList.Count) = dY1
                        selectList.Z1(selectList.Count) = dZ1
                        selectList.X2(selectList.Count) = dX2
                        selectList.Y2(selectList.Count) = dY2
                        selectList.Z2(selectList.Count) = dZ2
                        selectList.Count = selectList.Count + 1
                        bFoundObject = True
                    End If
                End If
            End If
        Next
        ' Change cursor back to default
        Cursor = Cursors.Default

        ' Now that we have found a new ones or not we can repaint the image to
        '    display the changes to the highlight list.
        DrawArea.Invalidate()

        ' Both outcomes send a message, so the response window always hears back.
        If (bFoundObject) Then ' Found new candidates so set selected flag
            selectPicks = 1
            SendMessage(gResponseWin.Handle, USER_GOTTENTATIVE, CInt(0), selectList)
        Else    ' We were at end with no candidate.
            selectPicks = 0
            SendMessage(gResponseWin.Handle, USER_NOSELECTION, CInt(0), selectList)
        End If
    End Sub
    ''' <summary>
    ''' Returns the two ends of a rubber-band line in real coordinates as one entry: X1 to Z1 for
    ''' the press point and X2 to Z2 for the release point.
    ''' </summary>
    Public Sub CWBSelectEndPoints(ByVal nScreenX1 As Long, ByVal nScreenY1 As Long, ByVal nScreenZ1 As Long, ByVal nScreenX2 As Long, ByVal nScreenY2 As Long, ByVal nScreenZ2 As Long)
        '
        '  Purpose:  Converts the end points of the rubberband line to real
        '       coordinates and sends them back to the response window.
        '
        '
        '  Inputs:   nScreenX1 - upper left screen x coordinate
        '            nScreenY1 - upper left screen y coordinate
        '            nScreenZ1 - upper left screen z coordinate
        '            nScreenX2 - lower right screen x coordinate
        '            nScreenY2 - lower right screen y coordinate
        '            nScreenZ2 - lower right screen z coordinate
        '
        '  Outputs: None.


        Dim dRealX1 As Double   'Start x coordinate
        Dim dRealY1 As Double   'Start y coordinate
        Dim dRealX2 As Double   'End x coordinate
        Dim dRealY2 As Double   'End y coordinate
        Dim dRealZ1 As Double   'Start z coordinate
        Dim dRealZ2 As Double   'End z coordinate

        CWBFreeSelList()

        ' compute_real_location
        CWBScreenToReal(nScreenX1, nScreenY1, dRealX1, dRealY1, dRealZ1)
        CWBScreenToReal(nScreenX2, nScreenY2, dRealX2, dRealY2, dRealZ2)

        ReDim Preserve selectList.Name(selectList.Count)
        ReDim Preserve selectList.ChainID(selectList.Count)
        ReDim Preserve selectList.X1(selectList.Count)
        ReDim Preserve selectList.Y1(selectList.Count)
        ReDim Preserve selectList.Z1(selectList.Count)
        ReDim Preserve selectList.X2(selectList.Count)
        ReDim Preserve selectList.Y2(selectList.Count)
        ReDim Preserve selectList.Z2(selectList.Count)
        selectList.X = Nothing
        selectList.Y = Nothing
        selectList.Z = Nothing
        selectList.X1(selectList.Count) = dRealX1
        selectList.Y1(selectList.Count) = dRealY1
        selectList.Z1(selectList.Count) = dRealZ1
        selectList.X2(selectList.Count) = dRealX2
        selectList.Y2(selectList.Count) = dRealY2
        selectList.Z2(selectList.Count) = dRealZ2
        selectList.Count = selectList.Count + 1

        ' With selectPicks at 1, the SELENDPTS branch of MouseUp sends USER_GOTSELECTION.
        selectPicks = 1
        SendMessage(gResponseWin.Handle, USER_GOTTENTATIVE, CInt(0), selectList)
    End Sub
    Public Sub CWBSetBackground(ByVal cBkgColor As System.Drawing.Color)
        '
        ' Purpose:  Set the background color for the window.

        bkgClr = cBkgColor
    End Sub
    ''' <summary>
    ''' More than 10 ranges are cut to 10. The caller's arrays need at least that many entries.
    ''' </summary>
    Public Sub CWBSetElevColors(ByVal nElevRanges As Integer, ByVal dElevLowVal() As Double, _
                                ByVal dElevHighVal() As Double, ByVal cElevColor() As System.Drawing.Color)
        '
        ' Purpose:  Set the elevation ranges and colors for the window.

        ' Set global variables to match passed in values
        Dim ctr As Integer
        gElevRanges = nElevRanges
        If gElevRanges > 10 Then gElevRanges = 10
        For ctr = 0 To gElevRanges - 1
            gElevLowVal(ctr) = dElevLowVal(ctr)
            gElevHighVal(ctr) = dElevHighVal(ctr)
            gElevColor(ctr) = cElevColor(ctr)
        Next

    End Sub
    ''' <summary>
    ''' Y is negated, and min and max swap to keep min ≤ max. Example: Y from 100 to 500 is stored
    ''' as -500 to -100.
    ''' </summary>
    Public Sub CWBSetRealWorldBounds(ByVal dRealMinX As Double, ByVal dRealMinY As Double, ByVal dRealMinZ As Double, ByVal dRealMaxX As Double, ByVal dRealMaxY As Double, ByVal dRealMaxZ As Double)
        '
        '  Purpose:  Sets up the real-world bounds prior to any
        '       user defined elements added to the displaylist
        '
        '  Inputs:  dRealMinX - minimum real-world X coordinate
        '           dRealMinY - minimum real-world Y coordinate
        '           dRealMinZ - minimum real-world Z coordinate
        '           dRealMaxX - maximum real-world X coordinate
        '           dRealMaxY - maximum real-world Y coordinate
        '           dRealMaxZ - maximum real-world Z coordinate
        '

        realMinX = dRealMinX
        realMinY = -dRealMaxY
        realMinZ = dRealMinZ
        realMaxX = dRealMaxX
        realMaxY = -dRealMinY
        realMaxZ = dRealMaxZ
    End Sub
    ''' <summary>
    ''' A zero argument leaves that setting unchanged, so no setting here can be set to 0. The two
    ''' zoom-dependency flags are the exception: they are always written, so omitting them turns
    ''' zoom dependency off.
    ''' </summary>
    Public Sub CWBSetViewParameters(Optional ByVal dZoomFactor As Double = 0.0, Optional ByVal dPanIncrement As Double = 0.1, Optional ByVal dMinFontZoomLevel As Double = 0.0, Optional ByVal dMaxFontZoomLevel As Double = 0.0, Optional ByVal dMinPointZoomLevel As Double = 0.0, Optional ByVal dMaxPointZoomLevel As Double = 0.0, Optional ByVal nMinFontSize As Integer = 0, Optional ByVal nMaxFontSize As Integer = 0, Optional ByVal dMinPointSize As Double = 0.0, Optional ByVal nMaxPointSize As Integer = 0, Optional ByVal nPointMult As Integer = 0, Optional ByVal nTextMult As Integer = 0, Optional ByVal nZoomDepPoints As Integer = 0, Optional ByVal nZoomDepFonts As Integer = 0, Optional ByVal dElevMult As Double = 0.0)
        '
        ' Purpose:   Sets any number of the following paramters specified in
        '            the registry
        '
        '  Inputs: dZoomFactor -  Default 20% increase in view
        '          dPanIncrement - Default 20% increase in screen view
        '          dMinFontZoomLevel - maximum zoom level for large fonts
        '          dMaxFontZoomLevel - minimum zoom level for small fonts
        '          dMinPointZoomLevel - maximum zoom level for large fonts
        '          dMaxPointZoomLevel - minimum zoom level for small fonts
        '          nMinFontSize - smallest font size
        '          nMaxFontSize - largest font size
        '          dMinPointSize - smallest point size
        '          nMaxPointSize - largest point size
        '          nPointMult - point multiplier when not zoom dependent
        '          nTextMult - text multiplier when not zoom dependent
        '          nZoomDepPoints - flag for zoom dependent symbology
        '          nZoomDepFonts - flag for zoom dependent symbology
        '          dElevMult - multiplier applied to elevations
        '
        '  Outputs:  none


        If dZoomFactor <> 0.0 Then gZoomFactor = 1.0 + dZoomFactor
        ' The pan increment defaults to 0.1 here, even though CWBInitGraphics uses 0.2.
        If dPanIncrement <> 0.0 Then gPanIncrement = dPanIncrement
        If dMinFontZoomLevel <> 0.0 Then gMinFontZoomLevel = dMinFontZoomLevel
        If dMaxFontZoomLevel <> 0.0 Then gMaxFontZoomLevel = dMaxFontZoomLevel
        If dMinPointZoomLevel <> 0.0 Then gMinPointZoomLevel = dMinPointZoomLevel
        If dMaxPointZoomLevel <> 0.0 Then gMaxPointZoomLevel = dMaxPointZoomLevel
        If nMinFontSize <> 0 Then gMinFontSize = nMinFontSize
        If nMaxFontSize <> 0 Then gMaxFontSize = nMaxFontSize
        If dMinPointSize <> 0.0 Then gMinPointSize = dMinPointSize
        If nMaxPointSize <> 0 Then gMaxPointSize = nMaxPointSize
        If nPointMult <> 0 Then gPointMultiplier = nPointMult
        If nTextMult <> 0 Then gTextMultiplier = nTextMult
        If dElevMult <> 0.0 Then gElevMultiplier = dElevMult

        ' Any nonzero value counts as True.
        gZoomDepPoints = nZoomDepPoints
        gZoomDepFonts = nZoomDepFonts
    End Sub
    Public Sub CWBText(ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal sName As String, ByVal sText As String, ByVal sFont As String, ByVal nFontSize As Integer, ByVal clr As System.Drawing.Color, Optional ByVal nJust As Long = 0, Optional ByVal dAngle As Double = 0.0, Optional ByVal nUserType As Long = 0, Optional ByVal nLeaderWidth As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a text element with the text string to the displaylist.  Any
        '       previous element information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX - X data point
        '           dY - Y data point
        '           dZ - Z data point
        '           sName - user defined name for text
        '           sText - string to be added to the view
        '           sFont - name of the font of the text string to be inserted
        '           nFontSize - specified in pixel units.  This value is required
        '           clr - R,G,B value for text
        '           nJust - just value corresponding to one of the numpad keys
        '           dAngle - is the baseline angle (in degrees)
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           nLeaderWidth -  place-holder for future versions of the code.  Has no current meaning.
        '           bPickable - may be set to False if element is drawn but cannot be picked.
        Dim aText As GraphicsText
        aText = New GraphicsText(sName, sText, clr, sFont, nFontSize, nJust, dAngle, dX, dY, dZ, nUserType, nLeaderWidth, bPickable)

        displayList.Add(aText)
    End Sub
    Public Sub CWBTriangle(ByVal dX() As Double, ByVal dY() As Double, ByVal dZ() As Double, ByVal nPoints As Long, _
                           ByVal clr As System.Drawing.Color, ByVal nStyle As Long, ByVal nWidth As Long, _
                           Optional ByVal sName As String = "", Optional ByVal sChainID As String = "", _
                           Optional ByVal nUserType As Long = 0, Optional ByVal bPickable As Boolean = True)
        '
        '  Purpose:  Adds a triangle element to the displaylist.  Any previous element
        '       information will be lost.  If you want to create a persistent
        '       structure, you can calculate the displaylists for each individual
        '       view during your create and 'save' the information in the database.
        '       When moving to the appropriate window, load in the database info
        '       into the appropriate array.
        '
        '  Inputs:  dX() - array of X data points
        '           dY() - array of Y data points
        '           dZ() - array of Z data points
        '           nPoints - number of data points in the triangle
        '           clr - R,G,B value for triangle
        '           nStyle - pen style for triangle
        '           nWidth - width of the triangle
        '           sName - user defined name for triangle
        '           sChainID - vector identification number from the created surface.
        '           nUserType - can have a value between 0 and 32768. This field is used to
        '                       create groups of graphic objects so then can be selected
        '                       together.
        '           bPickable - may be set to False if element is drawn but cannot be picked.

        Dim aTriangle As GraphicsTriangle
        aTriangle = New GraphicsTriangle(sName, clr, nStyle, nWidth, nPoints, dX, dY, dZ, sChainID, nUserType, bPickable)

        displayList.Add(aTriangle)

    End Sub
    ''' <summary>
    ''' The elements themselves are untouched, because highlightList only holds copies.
    ''' </summary>
    Public Sub CWBUnhighlightAll()
        '
        '  Purpose:  Unhighlights everything in the highlight list.  In the code, this
        '       generally involves clearing out the highlightList and repainting
        '       the image to the screen.
        '
        '
        '  Inputs:  None.
        '
        '  Outputs:  None.
        '

        If (highlightList.Count > 0) Then highlightList.Clear()

        ' Repaint the screen to show the unhightlighted image
        DrawArea.Invalidate()
    End Sub
    ''' <summary>
    ''' The matrix layout must match what CWBViewSave produced.
    ''' </summary>
    Public Sub CWBViewLoad(ByVal dScale As Double, ByVal dFitScale As Double, ByVal dZoomLevel As Double, ByVal dMatValues(,) As Double, ByVal dWinX As Integer, ByVal dWinY As Integer, ByVal dWinW As Integer, ByVal dWinH As Integer)
        '
        '  Purpose:  Load a scale, zoomlevel and matrix back that has previously
        '       been saved by the owner form.  The local view mat3d is set to
        '       the supplied values, then the sub repaints the image according
        '       to the scale, zoomlevel, buffer and matrix.
        '
        '  Inputs:  dScale - magnification factor
        '           dFitScale - amount to fit data to screen
        '           dZoomLevel - zoom level
        '           dMatValues - matrix values
        '           dWinX - x coordinate of the upper left corner of the form
        '           dWinY - y coordinate of the upper left corner of the form
        '           dWinW - width of the form
        '           dWinH - height of the form
        '
        '  Outputs:  None.
        '
        activeCmd = 0
        ' Leaving FIT mode matters here: the size changes below can raise SizeChanged, which then
        ' repaints with the loaded matrix instead of refitting.
        gScale = dScale
        gFitScale = dFitScale
        gZoomLevel = dZoomLevel
        mat3d.MatrixSet(dMatValues)
        Me.Left = dWinX
        Me.Top = dWinY
        Me.Width = dWinW
        Me.Height = dWinH

        CWBPaint()
    End Sub
    ''' <summary>
    ''' The counterpart of CWBViewLoad. gPrevScale and the previous matrix are not saved.
    ''' </summary>
    Public Sub CWBViewSave(ByRef dScale As Double, ByRef dFitScale As Double, ByRef dZoomLevel As Double, ByRef dMatValues(,) As Double, ByRef dWinX As Integer, ByRef dWinY As Integer, ByRef dWinW As Integer, ByRef dWinH As Integer)
        '
        '  Purpose:  saves the current scale, zoomlevel, buffer and matrix values.
        '
        '  Outputs:  dScale - saved current gScale value
        '            dFitScale - amount to fit data to screen
        '            dZoomLevel - saved current zoomlevel value
        '            dMatValues - saved current data matrix values
        '            dWinX - x coordinate of the upper left corner of the form
        '            dWinY - y coordinate of the upper left corner of the form
        '            dWinW - width of the form
        '            dWinH - height of the form
        '
        dScale = gScale
        dFitScale = gFitScale
        dZoomLevel = gZoomLevel
        mat3d.MatrixGet(dMatValues)
        dWinX = Me.Left
        dWinY = Me.Top
        dWinW = Me.Width
        dWinH = Me.Height
    End Sub
    ''' <summary>
    ''' The clicked point becomes the window center and the view grows by gZoomFactor. With the
    ''' default factor of 1.2, the levels from a fit go 1.2, 1.44, 1.728 and so on, and the 51st
    ''' step is refused (1.2^51 ≈ 10921).
    ''' </summary>
    Public Sub CWBZoomIn(ByVal nScreenX As Integer, ByVal nScreenY As Integer, ByVal nScreenZ As Integer)
        '
        '  Purpose:  This procedure zooms in on your data set using a single mouse click.
        '      Zoom will transform your data mat3d as required, then repaint
        '      according to your zoom level.
        '
        '
        ' Inputs:  nScreenX - new screen X coordinate
        '           nScreenY - new screen Y coordinate
        '           nScreenZ - new screen Z coordinate
        '
        ' Save the current cmd mat3d on the previous mat3d so we can restore it if
        '    needed.
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        gPrevZoomLevel = gZoomLevel


        ' The level is checked before mat3d is touched, so a refused zoom leaves the view as it
        ' was. prevMat3d already holds the current view at that point, so Zoom Previous then shows
        ' the same view.
        gScale = gScale * gZoomFactor
        gZoomLevel = gScale / gFitScale
        If gZoomLevel > 10000.0# Then
            MsgBox("Maximum zoom level reached")
            gScale = gPrevScale
            gZoomLevel = gPrevZoomLevel
            Exit Sub
        End If

        ' Translates done first so we can do the scale about the origin
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                ' The sequence moves the picked point to the origin, scales about it, then moves
                ' it to the window center.
                mat3d.Translate(0 - nScreenX, 0 - nScreenY, 0 - nScreenZ)
            Case VIEWLEFT
                mat3d.Translate(0, 0 - nScreenY, 0 - nScreenX)
            Case VIEWRIGHT
                mat3d.Translate(0, 0 - nScreenY, 0 - nScreenX)
        End Select

        ' Scale up based on the zoom factor
        mat3d.Scale(gZoomFactor)

        ' Translates done second to move the point to the center of the screen
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                ' Only the top and 3D views carry nScreenZ back. Callers here always pass 0.
                mat3d.Translate((scrnWidth / 2), (scrnHeight / 2), nScreenZ)
            Case VIEWLEFT
                mat3d.Translate(0, (scrnHeight / 2), (scrnWidth / 2))
            Case VIEWRIGHT
                mat3d.Translate(0, (scrnHeight / 2), (scrnWidth / 2))
        End Select

        ' OK redraw repaint the image to show the change.
        CWBPaint()
    End Sub
    ''' <summary>
    ''' With the default factor of 1.2, the 38th step out from a fit is refused (1 / 1.2^38 ≈
    ''' 0.00098 &lt; 0.001).
    ''' </summary>
    Public Sub CWBZoomOut(ByVal nScreenX As Integer, ByVal nScreenY As Integer, ByVal nScreenZ As Integer)
        '
        '  Purpose:  This procedure zooms out on your data set.
        '      Zoom will transform your data mat3d as required, then repaint
        '      according to your zoom level.
        '
        '
        ' Inputs:  nScreenX - new screen X coordinate
        '           nScreenY - new screen Y coordinate
        '           nScreenZ - new screen Z coordinate
        '
        ' Save the current cmd mat3d on the previous mat3d so we can restore it if
        '    needed.
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        gPrevZoomLevel = gZoomLevel


        gScale = gScale * (1.0 / gZoomFactor)
        gZoomLevel = gScale / gFitScale
        ' Same refusal rule as CWBZoomIn: the scale and level are restored and the matrix is left
        ' untouched.
        If gZoomLevel < 0.001# Then
            MsgBox("Minimum zoom level reached")
            gScale = gPrevScale
            gZoomLevel = gPrevZoomLevel
            Exit Sub
        End If

        ' Translates done first so we can do the scale about the origin
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate(0 - nScreenX, 0 - nScreenY, 0 - nScreenZ)
            Case VIEWLEFT
                mat3d.Translate(0, 0 - nScreenY, 0 - nScreenX)
            Case VIEWRIGHT
                mat3d.Translate(0, 0 - nScreenY, 0 - nScreenX)
        End Select

        ' Scale down based on the zoom factor
        mat3d.Scale(1.0 / gZoomFactor)

        ' Translates done second to move the point to the center of the screen
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate((scrnWidth / 2), (scrnHeight / 2), nScreenZ)
            Case VIEWLEFT
                mat3d.Translate(0, (scrnHeight / 2), (scrnWidth / 2))
            Case VIEWRIGHT
                mat3d.Translate(0, (scrnHeight / 2), (scrnWidth / 2))
        End Select

        ' OK redraw repaint the image to show the change.
        CWBPaint()
    End Sub
    ''' <summary>
    ''' Only one step of history is kept. Calling this twice in a row shows the same view both
    ''' times, because prevMat3d is not changed here.
    ''' </summary>
    Public Sub CWBZoomPrev()
        '
        '  Purpose:  This procedure restores the previous view of your data set
        '      and repaints according to the previous zoom level.
        '
        '  Uses:  gPrevScale - the last gScale that the view was at.
        '         gPrevZoomLevel  - the last zoomlevel of the view.
        '         prevMat3d  - the last matrix of the view.

        'restore the previous values
        gScale = gPrevScale
        gZoomLevel = gPrevZoomLevel
        mat3d.MatrixCopy(prevMat3d)

        ' OK redraw repaint the image to show the change.
        CWBPaint()
    End Sub
    Public Sub CWBZoomWin(ByVal nScreenX1 As Long, ByVal nScreenY1 As Long, ByVal nScreenZ1 As Long, ByVal nScreenX2 As Long, ByVal nScreenY2 As Long, ByVal nScreenZ2 As Long)
        '
        '  Purpose:  This procedure zooms in on your data set using a mouse drag event.
        '      Zoom will transform your data mat3d as required, then repaint
        '      according to your zoom level.
        '
        '
        ' Inputs:  nScreenX1 - upper left screen x coordinate
        '          nScreenY1 - upper left screen y coordinate
        '          nScreenZ1 - upper left screen z coordinate
        '          nScreenX2 - lower right screen x coordinate
        '          nScreenY2 - lower right screen y coordinate
        '          nScreenZ2 - lower right screen z coordinate
        '

        ' Save the current cmd mat3d on the previous mat3d so we can restore it if
        '    needed.
        prevMat3d.MatrixCopy(mat3d)
        gPrevScale = gScale
        gPrevZoomLevel = gZoomLevel

        ' Sort the screen coordinates so that they go from smallest to largest
        Dim x1 As Integer
        Dim x2 As Integer
        Dim y1 As Integer
        Dim y2 As Integer
        If nScreenX1 > nScreenX2 Then
            'This will ensure the points are sorted and describe a rectangle
            x1 = nScreenX2
            x2 = nScreenX1
        Else
            x1 = nScreenX1
            x2 = nScreenX2
        End If
        If nScreenY1 > nScreenY2 Then
            'This will ensure the points are sorted and describe a rectangle
            y1 = nScreenY2
            y2 = nScreenY1
        Else
            y1 = nScreenY1
            y2 = nScreenY2
        End If

        'Set the zoom level equal to the selected region
        Dim nScaleX As Double   'x-component of scale factor
        Dim nScaleY As Double   'y-component of scale factor
        Dim nScale As Double    'Overall scale factor for zoom

        ' Integer division with / gives a Double. A box with zero width therefore yields an
        ' infinite nScaleX, and the height decides. MouseDown only zooms by window on drags of 15
        ' pixels or more, so both sides are never zero.
        nScaleX = scrnWidth / (x2 - x1)
        nScaleY = scrnHeight / (y2 - y1)

        ' The smaller factor is used so the whole box stays visible. Example: a 158 x 102 box in a
        ' 632 x 408 area gives 4 and 4, so a scale of 4.
        If (nScaleX < nScaleY) Then
            nScale = nScaleX
        Else
            nScale = nScaleY
        End If

        ' Refused above level 10000, like CWBZoomIn, before the matrix changes.
        gScale = gScale * nScale
        gZoomLevel = gScale / gFitScale
        If gZoomLevel > 10000.0# Then
            MsgBox("Maximum zoom level reached")
            gScale = gPrevScale
            gZoomLevel = gPrevZoomLevel
            Exit Sub
        End If

        ' Translates done first so we can do the scale about the origin
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate(-(x1 + (x2 - x1) / 2), _
                               -(y1 + (y2 - y1) / 2), 0.0)
            Case VIEWLEFT
                mat3d.Translate(0, -(y1 + (y2 - y1) / 2), _
                               -(x1 + (x2 - x1) / 2))
            Case VIEWRIGHT
                mat3d.Translate(0, -(y1 + (y2 - y1) / 2), _
                                -(x1 + (x2 - x1) / 2))
        End Select

        ' Scale up based on the zoom factor
        mat3d.Scale(nScale)

        ' Move the object back to the center of the screen
        Select Case curViewMode
            Case VIEWTOP, VIEW3D
                mat3d.Translate(scrnWidth / 2, scrnHeight / 2, 0.0)
            Case VIEWLEFT
                mat3d.Translate(0, scrnHeight / 2, scrnWidth / 2)
            Case VIEWRIGHT
                mat3d.Translate(0, scrnHeight / 2, scrnWidth / 2)
        End Select

        ' OK redraw repaint the image to show the change.
        CWBPaint()
    End Sub
End Class
