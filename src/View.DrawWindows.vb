' Handles the main form's toolbar and window-management commands for up to five numbered 3D
' drawing windows held in Me.Item(1..5). tbrTool_ButtonClick reads the clicked toolbar item's Name
' and mostly forwards to the matching menu handler, so toolbar and menu take the same path.
' OpenDrawWin, CloseDrawWin, SaveDrawWin and LoadDrawWin keep the window slots, the NumDrawWin
' count, the view1..view4 button checks and the mnuWindowView menu checks in step. Each window's
' scale, zoom, matrix, rectangle and rotation live in theViewStatus(i), so a view closed through
' its menu can be reopened where it left off. The Activate/Deactivate helpers send one selection
' or digitizing mode to every open window.
Option Strict Off
Option Explicit On

Partial Public Class View
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler for every toolbar item: the Select Case on the item's Name picks the action, and
    ''' a name with no matching Case does nothing. Most branches first test gsJob against
    ''' vbNullString, which in VB is true for both Nothing and "", and show a message instead of
    ''' acting when no project is open. Menu handlers are called with their own menu item as sender,
    ''' so they see the same sender as a real menu click.
    ''' </summary>
    Private Sub tbrTool_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ProjMan.Click, _tbrTool_Button2.Click, EFBP.Click, _tbrTool_Button4.Click, SelectPtCh.Click, SelectPtChWin.Click, GotoPt.Click, _tbrTool_Button8.Click, Zoom.Click, ZoomWin.Click, ZoomIn.Click, ZoomOut.Click, ZoomExt.Click, ZoomPrev.Click, _tbrTool_Button15.Click, view1.Click, view2.Click, view3.Click, view4.Click, cls.Click, _tbrTool_Button20.Click, Control.Click, Lsa.Click, All.Click, Pointids.Click, obs.Click, _tbrTool_Button26.Click, SelDisplay.Click, SelErase.Click, _tbrTool_Button29.Click, SelDispHA.Click, SelErsHA.Click, _tbrTool_Button32.Click, CogoPoints.Click, CogoChains.Click, CogoCalcs.Click, EditUndo.Click, _tbrTool_Button37.Click, CurrentSettings.Click, CogoEdits.Click, EraseAll.Click, ErasePointids.Click, EraseObs.Click
        Dim i As Integer
        Dim intAnswer As Short

        Select Case CType(eventSender, System.Windows.Forms.ToolStripItem).Name
            Case "SelectPtCh"
                ' The button's Checked state after the click decides the branch: unchecked ends
                ' selection in all windows and redraws, checked starts it.
                If CType(Me.tbrTool.Items.Item("SelectPtCh"), System.Windows.Forms.ToolStripButton).Checked = False Then
                    Call ClearStatusBar()
                    Call DeactivateSelect()
                    Call ReDraw()
                Else
                    Windows.Forms.Cursor.Current = Cursors.Default
                    frmID.Text = "Select Point or Chain"
                    ' Exit Sub here leaves before the toolbar refresh at the end of this Case.
                    If gsJob = vbNullString Then
                        MsgBox("You must first Open a project", MsgBoxStyle.Information)
                        Exit Sub
                    Else
                        Call SetLastCommand("SelectPtCh")
                        Call ClearStatusBar()
                        Me.StatusBar1.Items.Item(0).Text = "Select Point"
                        ' Starts point/chain selection in every open drawing window, with this
                        ' form as the window that receives the picks; the masks are passed through
                        ' unchanged.
                        Call ActivateSelect(49, 1, Me, False)
                    End If
                End If
                Me.tbrTool.Refresh()
            Case "SelectPtChWin"
                ' Same toggle as SelectPtCh, but the cross cursor marks that an area is picked
                ' rather than a single point.
                If CType(Me.tbrTool.Items.Item("SelectPtChWin"), System.Windows.Forms.ToolStripButton).Checked = False Then
                    Call ClearStatusBar()
                    Call DeactivateSelect()
                    Call ReDraw()
                Else
                    Windows.Forms.Cursor.Current = Cursors.Cross
                    frmID.Text = "Select Point or Chain Window"
                    Call ClearStatusBar()
                    Me.StatusBar1.Items.Item(0).Text = "Select an area"
                    Call SetLastCommand("SelectPtChWin")
                    Call ActivateSelect(49, 1, Me, False)
                End If
                Me.tbrTool.Refresh()
            Case "Zoom"
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' tracebox is reset whenever pan mode is entered.
                tracebox = 0
                Call ClearStatusBar()
                Me.StatusBar1.Items.Item(0).Text = "Zoom / Pan"
                Call SetLastCommand("Zoom")
                ' Puts each existing window into pan mode; empty slots are skipped, so this works
                ' with any number of windows open.
                For i = 1 To MaxDrawWin
                    If Not Me.Item(i) Is Nothing Then
                        Me.Item(i).CWBActivatePan()
                    End If
                Next i
                ' Clears the other zoom buttons so that only the plain Zoom/Pan mode shows as
                ' active.
                CType(Me.tbrTool.Items.Item("ZoomWin"), System.Windows.Forms.ToolStripButton).Checked = False
                CType(Me.tbrTool.Items.Item("ZoomOut"), System.Windows.Forms.ToolStripButton).Checked = False
                CType(Me.tbrTool.Items.Item("ZoomIn"), System.Windows.Forms.ToolStripButton).Checked = False
                Me.tbrTool.Refresh()
            Case "ZoomWin"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuToolsZoomWin_Click(mnuToolsZoomWin, New System.EventArgs())
                End If
            Case "ZoomExt"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuZoomExtents_Click(mnuZoomExtents, New System.EventArgs())
                End If
            Case "ZoomIn"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuToolsZoomIn_Click(mnuToolsZoomIn, New System.EventArgs())
                End If
            Case "ZoomOut"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuToolsZoomOut_Click(mnuToolsZoomOut, New System.EventArgs())
                    ' Only ZoomOut refreshes the toolbar after forwarding, so its button check is
                    ' repainted at once.
                    Me.tbrTool.Refresh()
                End If
            Case "ZoomPrev"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuToolsZoomPrevious_Click(mnuToolsZoomPrevious, New System.EventArgs())
                End If
            Case "GotoPt"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Call mnuGoto_Click(mnuGoto, New System.EventArgs())
                End If
            Case "All"
                ' The display and erase options below run without the project check, so their menu
                ' handlers must cope with no open project.
                Call mnuOptionsDisplayAllPoints_Click(mnuOptionsXYZ, New System.EventArgs())
            Case "EraseAll"
                Call mnuOptionsEraseAllPoints_Click(mnuOptionsEraseXYZ, New System.EventArgs())
            Case "Pointids"
                Call mnuOptionsDisplayPointNames_Click(mnuOptionsID, New System.EventArgs())
            Case "ErasePointids"
                Call mnuOptionsErasePointNames_Click(mnuOptionsErasePointNames, New System.EventArgs())
            Case "obs"
                Call mnuOptionsDisplayChains_Click(mnuOptionsLinesOBS, New System.EventArgs())
            Case "EraseObs"
                Call mnuOptionsEraseChains_Click(mnuOptionsEraseChains, New System.EventArgs())
            Case "Control"
                Call mnuOptionsControl_Click(mnuOptionsControl, New System.EventArgs())
            Case "Lsa"
                Call mnuOptionsRedundant_Click(mnuOptionsRedundant, New System.EventArgs())
            Case "EFBP"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuCommandEFBP_Click(mnuCommandEFBP, New System.EventArgs())
                End If
            Case "ProjMan"
                If gsJob = vbNullString Then
                    Call mnuProjectManager_Click(mnuProjectManager, New System.EventArgs())
                Else
                    ' With a project open, the user must agree before it is closed; answering No
                    ' leaves the current project as it is.
                    intAnswer = MsgBox("Close current project/segment and launch the Project Manager?", MsgBoxStyle.YesNo)
                    If intAnswer = MsgBoxResult.Yes Then
                        ' The current project is closed before the Project Manager opens, so the
                        ' manager never starts while a project is still loaded.
                        Call mnuProjectClose_Click(mnuProjectClose, New System.EventArgs())
                        Call mnuProjectManager_Click(mnuProjectManager, New System.EventArgs())
                    End If
                End If
            Case "view1"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                    ' With no project open, the toggle the click just made is undone so the button
                    ' does not show a window that does not exist.
                    CType(Me.tbrTool.Items.Item("view1"), System.Windows.Forms.ToolStripButton).Checked = False
                Else
                    ' Copies the button's new state to the menu item, because mnuWindowView1_Click
                    ' decides from the menu's Checked flag whether to open or close.
                    If CType(Me.tbrTool.Items.Item("view1"), System.Windows.Forms.ToolStripButton).Checked = True Then
                        mnuWindowView1.Checked = True
                    Else
                        mnuWindowView1.Checked = False
                    End If
                    Call mnuWindowView1_Click(mnuWindowView1, New System.EventArgs())
                End If
            Case "view2"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                    CType(Me.tbrTool.Items.Item("view2"), System.Windows.Forms.ToolStripButton).Checked = False
                Else
                    ' Same sync as view1: the menu check drives mnuWindowView2_Click.
                    If CType(Me.tbrTool.Items.Item("view2"), System.Windows.Forms.ToolStripButton).Checked = True Then
                        mnuWindowView2.Checked = True
                    Else
                        mnuWindowView2.Checked = False
                    End If
                    Call mnuWindowView2_Click(mnuWindowView2, New System.EventArgs())
                End If
            Case "view3"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                    CType(Me.tbrTool.Items.Item("view3"), System.Windows.Forms.ToolStripButton).Checked = False
                Else
                    ' Same sync as view1: the menu check drives mnuWindowView3_Click.
                    If CType(Me.tbrTool.Items.Item("view3"), System.Windows.Forms.ToolStripButton).Checked = True Then
                        mnuWindowView3.Checked = True
                    Else
                        mnuWindowView3.Checked = False
                    End If
                    Call mnuWindowView3_Click(mnuWindowView3, New System.EventArgs())
                End If
            Case "view4"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                    CType(Me.tbrTool.Items.Item("view4"), System.Windows.Forms.ToolStripButton).Checked = False
                Else
                    ' Same sync as view1: the menu check drives mnuWindowView4_Click.
                    If CType(Me.tbrTool.Items.Item("view4"), System.Windows.Forms.ToolStripButton).Checked = True Then
                        mnuWindowView4.Checked = True
                    Else
                        mnuWindowView4.Checked = False
                    End If
                    Call mnuWindowView4_Click(mnuWindowView4, New System.EventArgs())
                End If
            Case "cls"
                Call mnuViewClear_Click(mnuViewClear, New System.EventArgs())
            Case "SelDisplay"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuOptionsSelectiveDisplay_Click(mnuOptionsSelectiveDisplay, New System.EventArgs())
                End If
            Case "SelErase"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuOptionsSelectiveErase_Click(mnuOptionsSelectiveErase, New System.EventArgs())
                    Me.tbrTool.Refresh()
                End If
            Case "CogoPoints"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuEditSDMSPoints_Click(mnuEditSDMSPoints, New System.EventArgs())
                End If
            Case "CogoChains"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuEditSDMSChains_Click(mnuEditSDMSChains, New System.EventArgs())
                End If
            Case "CogoCalcs"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuEditSDMSCalculations_Click(mnuEditSDMSCalculations, New System.EventArgs())
                End If
            Case "CogoEdits"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuEditSDMSEdits_Click(mnuEditSDMSEdits, New System.EventArgs())
                End If
            Case "EditUndo"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuEditUndo_Click(mnuEditUndo, New System.EventArgs())
                End If
            Case "SelDispHA"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuOptionsDisplayHA_Click(mnuOptionsDisplayHA, New System.EventArgs())
                End If
            Case "SelErsHA"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                Else
                    Call mnuOptionsEraseHA_Click(mnuOptionsEraseHA, New System.EventArgs())
                End If
            Case "CurrentSettings"
                If gsJob = vbNullString Then
                    MsgBox("You must first Open a project", MsgBoxStyle.Information)
                ElseIf frmCurSetting.Visible = False Then
                    ' It is raised to the top level before it is shown as an owned window of this
                    ' form.
                    Call WindowOnTop(frmCurSetting, WOT_Level.WOT_Top)
                    frmCurSetting.Show(Me)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Arranges the open drawing windows, which are MDI children of this form, in a cascade.
    ''' </summary>
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
    End Sub

    ''' <summary>
    ''' Tiles the MDI child windows one above another.
    ''' </summary>
    Private Sub TileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileToolStripMenuItem.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
    End Sub

    ''' <summary>
    ''' Tiles the MDI child windows side by side; OpenDrawWin uses this layout when asked for a
    ''' default layout.
    ''' </summary>
    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
    End Sub


    ''' <summary>
    ''' Restores slot i's saved view from theViewStatus(i) into the open window, the reverse of
    ''' SaveDrawWin. The window in Me.Item(i) must exist; the mnuWindowView handlers check this
    ''' before calling.
    ''' </summary>
    Public Sub LoadDrawWin(ByVal i As Integer)
        Dim Win As _3DDraw
        Win = Me.Item(i)
        ' Hands the saved scale, fit scale, zoom level, view matrix and window rectangle to the
        ' window in a single call.
        Win.CWBViewLoad(theViewStatus(i).dScale, theViewStatus(i).dFitScale, theViewStatus(i).dZoomLevel, theViewStatus(i).dMatValues, theViewStatus(i).dWinX, theViewStatus(i).dWinY, theViewStatus(i).dWinW, theViewStatus(i).dWinH)
        Win.XRotation = theViewStatus(i).XRotation
        Win.YRotation = theViewStatus(i).YRotation
        Win.ZRotation = theViewStatus(i).ZRotation
        ' The rotation angles and their caption text are set one by one after the view itself is
        ' loaded.
        Win.RotationText = theViewStatus(i).RotationText
    End Sub

    ''' <summary>
    ''' Creates drawing window i if its slot is empty, fills it with the view settings and content,
    ''' and marks its toolbar button and menu item as open. If the window already exists, only the
    ''' checks are set. bSetDefaultLayout tiles all windows vertically after the new one is shown.
    ''' </summary>
    Public Sub OpenDrawWin(ByVal i As Integer, Optional ByVal bSetDefaultLayout As Boolean = False)
        Dim J As Integer, ifirst As Integer
        Dim tbtn As String
        tbtn = ("view" & CStr(i))
        ' ifirst becomes the lowest slot already holding a window before the new one is made, or
        ' stays 0 when none is open. For example, with windows 2 and 3 open and window 1 being
        ' opened, ifirst is 2.
        ifirst = 0
        For J = 1 To MaxDrawWin
            If Not Me.Item(J) Is Nothing Then
                ifirst = J
                Exit For
            End If
        Next

        ' No window is created once NumDrawWin reaches 5; the user is told the maximum is open
        ' instead.
        If NumDrawWin < 5 Then
            If Me.Item(i) Is Nothing Then
                ' The count rises only when the slot was empty, so reopening an open view does not
                ' inflate NumDrawWin.
                NumDrawWin = NumDrawWin + 1
                DrawWinNum = i
                Me.Item(i) = New _3DDraw
                Me.Item(i).Text = ("View " & CStr(DrawWinNum))
                Me.Item(i).MdiParent = Me
                ' Graphics are set up before ViewWinParameters so that the zoom, font, bounds,
                ' background and elevation colours have a window to apply to.
                Me.Item(i).CWBInitGraphics()
                Me.Item(i).cmbViewMode.Visible = False
                Call ViewWinParameters(Me.Item(i))
                Me.Item(i).Show()
                If bSetDefaultLayout Then
                    Call LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
                End If
                ' A slot never saved, or one whose rotation text was never set, starts with zero
                ' rotation and an empty caption suffix in both the stored status and the window.
                If theViewStatus(i).bSaved = False Or theViewStatus(i).RotationText Is Nothing Then
                    theViewStatus(i).XRotation = 0
                    theViewStatus(i).YRotation = 0
                    theViewStatus(i).ZRotation = 0
                    theViewStatus(i).RotationText = ""
                    Me.Item(i).XRotation = theViewStatus(i).XRotation
                    Me.Item(i).YRotation = theViewStatus(i).YRotation
                    Me.Item(i).ZRotation = theViewStatus(i).ZRotation
                    Me.Item(i).RotationText = theViewStatus(i).RotationText
                    Me.Item(i).Text = Me.Item(i).Text
                End If
                ' When gDisplayViewMode is 1, only the new window is redrawn on its own.
                If gDisplayViewMode = 1 Then
                    Call ReDraw(i)
                Else
                    ' With no other window open there is nothing to copy from, so a full redraw is
                    ' done.
                    If ifirst = 0 Then
                        Call ReDraw()
                    Else
                        ' Otherwise the new window copies the display list of the first open
                        ' window and paints it, instead of building the drawing again.
                        Me.Item(i).CWBCopyDisplayList((Me.Item(ifirst)))
                        Me.Item(i).CWBPaint()
                    End If
                End If

            End If
            ' Reached whether the window was just made or was already open, so the button and menu
            ' always show view i as open.
            CType(Me.tbrTool.Items.Item(tbtn), System.Windows.Forms.ToolStripButton).Checked = True
            If i = 1 Then mnuWindowView1.Checked = True
            If i = 2 Then mnuWindowView2.Checked = True
            If i = 3 Then mnuWindowView3.Checked = True
            If i = 4 Then mnuWindowView4.Checked = True

        Else
            MsgBox("Maximum number of windows open")
        End If

    End Sub

    ''' <summary>
    ''' Removes a closing window from its slot and clears its toolbar and menu checks. The slot is
    ''' found by comparing captions with win.Text, so this relies on each open window having a
    ''' different caption. NumDrawWin is lowered before the search.
    ''' </summary>
    Public Sub CloseDrawWin(ByVal win As _3DDraw)
        NumDrawWin = NumDrawWin - 1
        Dim i As Integer
        ' The first slot whose caption matches is cleared, and the loop then stops.
        For i = 1 To 5
            Dim tbtn As String
            If Me.Item(i) Is Nothing Then
            ElseIf Me.Item(i).Text = win.Text Then
                Me.Item(i) = Nothing
                tbtn = "view" & CStr(i)
                CType(Me.tbrTool.Items.Item(tbtn), System.Windows.Forms.ToolStripButton).Checked = False
                If i = 1 Then mnuWindowView1.Checked = False
                If i = 2 Then mnuWindowView2.Checked = False
                If i = 3 Then mnuWindowView3.Checked = False
                If i = 4 Then mnuWindowView4.Checked = False
                Exit For
            End If
        Next i

    End Sub
    ''' <summary>
    ''' Stores window i's current view into theViewStatus(i) so that LoadDrawWin can restore it
    ''' later. The window in Me.Item(i) must exist.
    ''' </summary>
    Public Sub SaveDrawWin(ByVal i As Integer)
        Dim Win As _3DDraw
        Win = Me.Item(i)
        ' CWBViewSave receives the slot's scale, fit scale, zoom, matrix and window-rectangle
        ' fields.
        Win.CWBViewSave(theViewStatus(i).dScale, theViewStatus(i).dFitScale, theViewStatus(i).dZoomLevel, theViewStatus(i).dMatValues, theViewStatus(i).dWinX, theViewStatus(i).dWinY, theViewStatus(i).dWinW, theViewStatus(i).dWinH)
        theViewStatus(i).XRotation = Win.XRotation
        theViewStatus(i).YRotation = Win.YRotation
        theViewStatus(i).ZRotation = Win.ZRotation
        theViewStatus(i).RotationText = Win.RotationText
        ' bSaved tells OpenDrawWin to keep the stored rotation and tells the mnuWindowView
        ' handlers to restore this view when it is opened again.
        theViewStatus(i).bSaved = True
    End Sub
    ''' <summary>
    ''' Ends digitizing in each open window; empty slots are skipped.
    ''' </summary>
    Public Sub DeactivateDigitize()
        Dim i As Integer
        For i = 1 To 5
            If Not Me.Item(i) Is Nothing Then
                Me.Item(i).CWBDeactivateDigitize()
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Starts digitizing in each open window, with responseWin as the form that receives the
    ''' results.
    ''' </summary>
    Public Sub ActivateDigitize(ByVal responseWin As Form)
        Dim i As Integer
        For i = 1 To 5
            If Not Me.Item(i) Is Nothing Then
                Me.Item(i).CWBActivateDigitize(responseWin)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Ends selection mode in each open window; the toolbar select buttons call this when they are
    ''' unchecked.
    ''' </summary>
    Public Sub DeactivateSelect()
        Dim i As Integer
        For i = 1 To 5
            If Not Me.Item(i) Is Nothing Then
                Me.Item(i).CWBDeactivateSelect()
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Removes highlighting in every open window.
    ''' </summary>
    Public Sub UnhighlightAll()
        Dim i As Integer
        For i = 1 To 5
            If Not Me.Item(i) Is Nothing Then
                Me.Item(i).CWBUnhighlightAll()
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Sends the same selection masks, response form and chain-highlight flag to every open window,
    ''' so a pick can be made in any view.
    ''' </summary>
    Public Sub ActivateSelect(ByVal nSelectMask As Integer, ByVal nUserTypeMask As Integer, ByVal responseWin As Form, ByVal bHiByChainID As Boolean)
        Dim i As Integer
        For i = 1 To 5
            If Not Me.Item(i) Is Nothing Then
                Me.Item(i).CWBActivateSelect(nSelectMask, nUserTypeMask, responseWin, bHiByChainID)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Calls the parameterless ReDraw once for each slot that holds a window, and not at all when
    ''' no window is open.
    ''' </summary>
    Public Sub RedrawAllWin()
        Dim i As Integer
        For i = 1 To 5
            If Not Me.Item(i) Is Nothing Then
                Call ReDraw()
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Copies the processor and current settings, the world bounds, the background colour and the
    ''' elevation colour bands into one drawing window. OpenDrawWin calls it for each new window.
    ''' </summary>
    Public Sub ViewWinParameters(ByVal win As _3DDraw)
        Dim sz As Short
        Dim ptsz As Double
        Dim fmin As Double
        Dim fMax As Double
        Dim pmin As Double
        Dim pmax As Double
        Dim zoomsteps As Double
        Dim panpercent As Double
        Dim maxfontsize As Short

        'Initialize View global variables.
        zoomsteps = theProcessorSettings.ZoomIncrement / 100
        panpercent = theProcessorSettings.PanIncrement / 100
        fmin = theProcessorSettings.MinFontZoomLevel / 100
        fMax = theProcessorSettings.MaxFontZoomLevel
        pmin = theProcessorSettings.MinPointZoomLevel / 100
        pmax = theProcessorSettings.MaxPointZoomLevel
        sz = theProcessorSettings.TextSize
        maxfontsize = theProcessorSettings.MaxFontSize
        ' The point size comes from the current settings when UseCurrentSettings is set, and from
        ' the geometry point size otherwise.
        If (theProcessorSettings.UseCurrentSettings = True) Then
            ptsz = theCurrentSettings.CurrentPointSize
        Else
            ptsz = theProcessorSettings.GeomPointSize
        End If
        Dim NumVRange As Integer
        Dim iRad As Short
        ' The radius value passed to the window is always 50.
        iRad = 50
        Call win.CWBSetViewParameters(zoomsteps, panpercent, fmin, fMax, pmin, pmax, sz, maxfontsize, ptsz, iRad, gPointMult, gTextMult, -1, -1, gVertEx)
        ' The window is given the project's minimum and maximum easting, northing and elevation as
        ' its drawing bounds.
        Call win.CWBSetRealWorldBounds(minE, minN, minZ, maxE, maxN, maxZ)
        Call win.CWBSetBackground(System.Drawing.ColorTranslator.FromOle(theProcessorSettings.BackColor))
        ' The arrays hold ten entries (0 to 9), one for each slot of theElevRanges.
        Dim LoV(9), HiV(9) As Double
        Dim iCol(9) As System.Drawing.Color
        Dim iOfs As Integer
        NumVRange = 0
        For iOfs = 0 To 9
            ' A range whose low and high are both zero counts as unused and is skipped. The ranges
            ' that are kept are packed to the front: if only slots 0 and 3 are set, they land in
            ' entries 0 and 1 and NumVRange is 2.
            If Not ((theElevRanges(iOfs).RangeLow = 0) And (theElevRanges(iOfs).RangeHigh = 0)) Then
                LoV(NumVRange) = theElevRanges(iOfs).RangeLow
                HiV(NumVRange) = theElevRanges(iOfs).RangeHigh
                iCol(NumVRange) = System.Drawing.ColorTranslator.FromOle(theElevRanges(iOfs).RangeColor)
                NumVRange = NumVRange + 1
            End If
        Next
        ' Only the first NumVRange entries of the arrays hold ranges; the rest stay unset.
        Call win.CWBSetElevColors(NumVRange, LoV, HiV, iCol)
    End Sub

    Public Sub mnuViewPoints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewPoints.Click
        ' Flips the point display option and redraws so the change shows at once.
        mnuViewPoints.Checked = Not mnuViewPoints.Checked

        Call ReDraw()
    End Sub
    ''' <summary>
    ''' The menu's Checked state, already toggled by the click or set by the toolbar handler,
    ''' decides whether view 1 opens or closes. Opening restores the saved view and shows its
    ''' rotation in the caption. Closing saves the view before the window is closed, so it can be
    ''' reopened where it left off.
    ''' </summary>
    Private Sub mnuWindowView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowView1.Click
        If mnuWindowView1.Checked = True Then
            Call OpenDrawWin(1)
            If theViewStatus(1).bSaved = True Then
                If Not Me.Item(1) Is Nothing Then
                    ' Only restores the view when the window really exists, because OpenDrawWin
                    ' makes nothing once five windows are open.
                    Call LoadDrawWin(1)
                    Me.Item(1).Text = "View 1 - " & theViewStatus(1).RotationText
                End If
            End If
        Else
            If Not Me.Item(1) Is Nothing Then
                ' The view state is saved while the window still exists; CWBCloseWin comes after.
                Call SaveDrawWin(1)
                Me.Item(1).CWBCloseWin()
            End If
            ' The toolbar button is unchecked even when no window was open, so button and menu
            ' stay in step.
            CType(Me.tbrTool.Items.Item("view1"), System.Windows.Forms.ToolStripButton).Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same open/restore and save/close pattern as view 1, for slot 2 and the view2 button.
    ''' </summary>
    Private Sub mnuWindowView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowView2.Click
        If mnuWindowView2.Checked = True Then
            Call OpenDrawWin(2)
            If theViewStatus(2).bSaved = True Then
                If Not Me.Item(2) Is Nothing Then
                    Call LoadDrawWin(2)
                    Me.Item(2).Text = "View 2 - " & theViewStatus(2).RotationText
                End If
            End If
        Else
            If Not Me.Item(2) Is Nothing Then
                Call SaveDrawWin(2)
                Me.Item(2).CWBCloseWin()
            End If
            CType(Me.tbrTool.Items.Item("view2"), System.Windows.Forms.ToolStripButton).Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same open/restore and save/close pattern as view 1, for slot 3 and the view3 button.
    ''' </summary>
    Private Sub mnuWindowView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowView3.Click
        If mnuWindowView3.Checked = True Then
            Call OpenDrawWin(3)
            If theViewStatus(3).bSaved = True Then
                If Not Me.Item(3) Is Nothing Then
                    Call LoadDrawWin(3)
                    Me.Item(3).Text = "View 3 - " & theViewStatus(3).RotationText
                End If
            End If
        Else
            If Not Me.Item(3) Is Nothing Then
                Call SaveDrawWin(3)
                Me.Item(3).CWBCloseWin()
            End If
            CType(Me.tbrTool.Items.Item("view3"), System.Windows.Forms.ToolStripButton).Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same open/restore and save/close pattern as view 1, for slot 4 and the view4 button.
    ''' </summary>
    Private Sub mnuWindowView4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowView4.Click
        If mnuWindowView4.Checked = True Then
            Call OpenDrawWin(4)
            If theViewStatus(4).bSaved = True Then
                If Not Me.Item(4) Is Nothing Then
                    Call LoadDrawWin(4)
                    Me.Item(4).Text = "View 4 - " & theViewStatus(4).RotationText
                End If
            End If
        Else
            If Not Me.Item(4) Is Nothing Then
                Call SaveDrawWin(4)
                Me.Item(4).CWBCloseWin()
            End If
            CType(Me.tbrTool.Items.Item("view4"), System.Windows.Forms.ToolStripButton).Checked = False
        End If
    End Sub

End Class
