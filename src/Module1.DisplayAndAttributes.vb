' Draws survey points and station points into a 3D view, shows the contents of an error file,
' undoes the most recent edit, and loads per-feature display attributes from an ini file. The two
' drawing routines choose symbol, size and colours from a point's own attribute arrays, the
' current settings or the processor settings, then pass the result to the view's CWBPoint.
' UpdateFeatureAttributes and UpdatePointAttributes fill the per-point and per-chain attribute
' arrays. Where a feature code has no ini section, they set the colour to -1, and DisplayXYZ then
' falls back to the default settings. UndoEditCommand restores the shared arrays from a ring of 20
' undo records and then redraws.
Option Strict Off
Option Explicit On

Partial Module Module1

    ''' <summary>
    ''' Draws one point from the gfXYZ/gsXYZ arrays. The point is given by index, or by name when
    ''' nNdx is 0. The symbol size, symbol, highlight size and colours each come from one of three
    ''' sources: per-point attributes, current settings or processor settings. The label is drawn
    ''' only when the point's display flags and the view's status entry are both set.
    ''' </summary>
    Public Sub DisplayXYZ(ByVal win As _3DDraw, ByVal nViewIndex As Integer, ByRef nNdx As Integer, ByRef sPointID As String, ByRef bHighlight As Boolean, Optional ByRef nHighlightColor As Integer = 0)
        Dim sFont As String
        Dim bShowText As Boolean = False
        Dim iRed As Short
        Dim iGreen As Short
        Dim iBlue As Short
        Dim clr As Color = Color.Red
        Dim tclr As Color = Color.Red
        Dim lcolor As Integer = 0
        Dim nHighlightSize As Integer = 0
        Dim nHSize As Integer = 0
        Dim sPDD As String
        Dim bDisplay As Boolean
        Dim dElevation As Double
        Dim nFID As Integer
        Dim nLS As Short
        Dim nNdx2 As Integer
        Dim nTmp As Integer
        Dim fSymbSize As Single = 1
        Dim nSymbol As Short
        Dim nFSize As Short
        Dim sTSize As String

        sFont = "Arial"

        ' nNdx is ByRef, so the index looked up by name is also handed back to the caller for
        ' later calls.
        If nNdx = 0 And Len(sPointID) > 0 Then
            nNdx = FindPointIndex(sPointID)
        End If

        ' Highlighted points use the highlight colour and a base highlight size of 3. A symbol of
        ' 0 enlarges this to three times PointSize, so a PointSize of 2 gives 6.
        If bHighlight = True Then
            nHSize = 3

            If theProcessorSettings.UseCurrentSettings Then
                fSymbSize = theCurrentSettings.CurrentPointSize
                If theCurrentSettings.CurrentSymbol = 0 Then
                    nHSize = (theProcessorSettings.PointSize * 3)
                End If
                nLS = theCurrentSettings.CurrentSymbol
            Else
                fSymbSize = theProcessorSettings.GeomPointSize
                ' The geometry symbol is compared through Val here, while the current-settings
                ' symbol above is compared directly. Either way, symbol 0 selects the enlarged
                ' size.
                If Val(theProcessorSettings.GeomPointSymbol) = 0 Then

                    nHSize = (theProcessorSettings.PointSize * 3)

                End If
                nLS = theProcessorSettings.GeomPointSymbol
            End If
            lcolor = nHighlightColor
            clr = ColorTranslator.FromOle(nHighlightColor)
        Else
            ' Non-highlighted points use size 1 unless the chosen symbol is 0, in which case they
            ' use PointSize (see below).
            nHSize = 1

            ' Per-point attributes apply only when the point has a feature code other than "NONE"
            ' and its colour is not -1. The update routines write -1 when the ini file has no
            ' section for the code, so such points use the global settings instead.
            If gsXYZFE(nNdx) <> "" And gsXYZFE(nNdx) <> "NONE" And gsXYZPointColor(nNdx) <> -1 Then
                If gsXYZUseCurrent(nNdx) Then
                    fSymbSize = theCurrentSettings.CurrentPointSize
                    clr = ColorTranslator.FromOle(Val(theCurrentSettings.CurrentPointColor))
                    nLS = theCurrentSettings.CurrentSymbol
                Else
                    fSymbSize = gsXYZSymbolSize(nNdx)
                    clr = ColorTranslator.FromOle(Val(gsXYZPointColor(nNdx)))
                    nLS = gsXYZSymbol(nNdx)
                End If
            Else
                If theProcessorSettings.UseCurrentSettings Then
                    fSymbSize = theCurrentSettings.CurrentPointSize
                    clr = ColorTranslator.FromOle(Val(theCurrentSettings.CurrentPointColor))
                    nLS = theCurrentSettings.CurrentSymbol
                Else
                    fSymbSize = theProcessorSettings.GeomPointSize
                    clr = ColorTranslator.FromOle(Val(theProcessorSettings.GeomPointColor))
                    nLS = theProcessorSettings.GeomPointSymbol
                End If
            End If
            ' nLS is tested only after one of the branches above has set it. A symbol of 0
            ' therefore always gets PointSize, whichever source supplied the symbol.
            If nLS = 0 Then
                nHSize = theProcessorSettings.PointSize
            End If
        End If
        If clr = ColorTranslator.FromOle(Val(theProcessorSettings.BackColor)) Then
            ' -1 - n is the bitwise NOT of the OLE value, so a point whose colour matches the
            ' background gets a different, fully opaque colour and stays visible. For example, OLE
            ' 0 (black) becomes -1, which FromOle reads as white.
            clr = ColorTranslator.FromOle(-1 - ColorTranslator.ToOle(clr))
        End If
        ' Both conditions must hold for the font, text colour and label to be chosen; otherwise
        ' bShowText stays False and only the symbol is drawn.
        If gsXYZDisplay(nNdx) And nDisplayStatus(nViewIndex + 3) Then
            If gsXYZFE(nNdx) <> "" And gsXYZFE(nNdx) <> "NONE" And gsXYZPointColor(nNdx) <> -1 Then
                If gsXYZUseCurrent(nNdx) Then
                    tclr = ColorTranslator.FromOle(Val(theCurrentSettings.CurrentTextColor))
                    ' The font name is taken from the current-settings form's font list at the
                    ' stored index. That list must already be filled and must contain the index.
                    sFont = frmCurSetting.cmbCurrentFont.Items(theCurrentSettings.CurrentFont)
                    nFSize = CShort(theCurrentSettings.CurrentTextSize)
                Else
                    tclr = ColorTranslator.FromOle(Val(gsXYZTextColor(nNdx)))
                    sFont = frmCurSetting.cmbCurrentFont.Items(gsXYZFont(nNdx))
                    nFSize = gsXYZFontSize(nNdx)
                End If
            Else
                ' These are the same fallback choices as for the symbol colour: current settings
                ' when UseCurrentSettings is on, otherwise the processor's text settings.
                If theProcessorSettings.UseCurrentSettings Then
                    tclr = ColorTranslator.FromOle(Val(theCurrentSettings.CurrentTextColor))
                    sFont = frmCurSetting.cmbCurrentFont.Items(theCurrentSettings.CurrentFont)
                    nFSize = CShort(theCurrentSettings.CurrentTextSize)
                Else
                    tclr = ColorTranslator.FromOle(Val(theProcessorSettings.TextColor))
                    sFont = theProcessorSettings.TextFont
                    nFSize = theProcessorSettings.TextSize
                End If
            End If

            If bHighlight = True Then
                lcolor = nHighlightColor
            End If

            ' The label colour gets the same background check and inversion as the point colour
            ' above, so a label never vanishes against the background.
            If tclr = ColorTranslator.FromOle(Val(theProcessorSettings.BackColor)) Then
                tclr = ColorTranslator.FromOle(-1 - ColorTranslator.ToOle(tclr))
            End If
            bShowText = True
        End If
        ' The point is always passed to CWBPoint, but with the last flag False when projXYZ is
        ' positive, an overlay count is non-zero and the point index lies beyond projXYZ. For
        ' example, with projXYZ 50, point 51 is sent hidden.
        bDisplay = True
        If projXYZ > 0 And (numprojover <> 0 Or numasciiover <> 0) Then
            If nNdx > projXYZ Then
                bDisplay = False
            End If
        End If
        ' The null-elevation marker is swapped for NULL_ELEVATION_USE_VALUE before drawing. The
        ' stored elevation itself is left unchanged.
        dElevation = gfXYZElevation(nNdx)
        If gfXYZElevation(nNdx) = NULL_ELEVATION Then
            dElevation = NULL_ELEVATION_USE_VALUE
        End If
        ' Without a label, the text and font arguments are passed as empty strings. The point name
        ' is still passed in the earlier name argument.
        If bShowText = True Then
            win.CWBPoint(gfXYZEasting(nNdx), gfXYZNorthing(nNdx), dElevation, nLS, Val(fSymbSize), clr, 0, nHSize, gsXYZName(nNdx), gsXYZName(nNdx), sFont, nFSize, tclr, "", 1, bDisplay)
        Else
            win.CWBPoint(gfXYZEasting(nNdx), gfXYZNorthing(nNdx), dElevation, nLS, Val(fSymbSize), clr, 0, nHSize, gsXYZName(nNdx), "", "", nFSize, tclr, "", 1, bDisplay)
        End If
    End Sub
    ''' <summary>
    ''' Draws one station point from gfEasting/gfNorthing/gsStation at elevation 0, always with a
    ''' symbol size of 1 and always visible. Only processor settings are used, and the text colour
    ''' is the same as the symbol colour.
    ''' </summary>
    Public Sub DisplayCor(ByVal win As _3DDraw, ByRef nNdx As Integer, ByRef bHighlight As Boolean, ByRef bLabel As Boolean, Optional ByRef nHighlightColor As Integer = 0)
        Dim clr As Color
        Dim lcolor As Integer = 0
        Dim nLS As Short
        Dim nHSize As Integer = 0
        Dim fSymbSize As Single

        ' As in DisplayXYZ, highlighting gives a size of 3, or three times PointSize when
        ' PointSymbol is 0.
        If bHighlight = True Then
            nHSize = 3
            fSymbSize = 1
            If Val(theProcessorSettings.PointSymbol) = 0 Then
                nHSize = (theProcessorSettings.PointSize * 3)
            End If
            nLS = theProcessorSettings.PointSymbol
            lcolor = nHighlightColor
            clr = ColorTranslator.FromOle(nHighlightColor)
        Else
            nHSize = 1
            fSymbSize = 1
            clr = ColorTranslator.FromOle(Val(theProcessorSettings.PointColor))

            If Val(theProcessorSettings.PointSymbol) = 0 Then
                nHSize = theProcessorSettings.PointSize
            End If
            nLS = theProcessorSettings.PointSymbol
            ' The background check runs only for the non-highlighted colour. A highlight colour
            ' equal to the background is drawn unchanged.
            If clr = ColorTranslator.FromOle(Val(theProcessorSettings.BackColor)) Then
                clr = ColorTranslator.FromOle(-1 - ColorTranslator.ToOle(clr))
            End If
        End If
        ' bLabel decides whether the station name is also drawn as text. If so, it uses the
        ' processor text font at size 1.
        If bLabel Then
            win.CWBPoint(gfEasting(nNdx), gfNorthing(nNdx), 0, nLS, Val(fSymbSize), clr, 0, nHSize, gsStation(nNdx), gsStation(nNdx), theProcessorSettings.TextFont, 1, clr, "", 1, True)
        Else
            win.CWBPoint(gfEasting(nNdx), gfNorthing(nNdx), 0, nLS, Val(fSymbSize), clr, 0, nHSize, gsStation(nNdx), "", "", 1, clr, "", 1, True)
        End If

    End Sub
    ''' <summary>
    ''' If the file exists, each of its lines is appended to strErrMsg on a new line. The file is
    ''' then closed and deleted, and the combined message is shown. strErrMsg is ByRef, so the
    ''' caller's string also grows. When the file is missing, nothing is shown and strErrMsg is
    ''' unchanged.
    ''' </summary>
    Public Sub DisplayErrMsg(ByRef strErrFile As String, ByRef strErrMsg As String)

        If Dir(strErrFile) <> "" Then
            Dim nFileNum As Short = FreeFile()
            Dim fileInputChannel As Integer
            Dim strInfoData As String

            FileOpen(nFileNum, strErrFile, OpenMode.Input)
            Do While Not EOF(nFileNum)
                strInfoData = LineInput(nFileNum)
                strErrMsg = strErrMsg & vbCrLf & strInfoData
            Loop
            fileInputChannel = nFileNum
            FileClose(fileInputChannel)

            ' The file is deleted only after FileClose, so the handle is released first.
            Kill(strErrFile)
            Dim outStuff As Integer

            outStuff = MsgBox(strErrMsg)
        End If
    End Sub

    ''' <summary>
    ''' Reverses the edit stored in Undo(nLastUndoItem), then clears that record and steps back one
    ''' slot. Index 0 means nothing can be undone; in that case the menu item and toolbar button are
    ''' disabled and nothing else happens.
    ''' </summary>
    Public Sub UndoEditCommand()
        Dim nChain As Short
        Dim nFH As Integer

        If nLastUndoItem = 0 Then
            View.mnuEditUndo.Enabled = False
            View.tbrTool.Items.Item("EditUndo").Enabled = False
            Exit Sub
        End If
        Select Case Undo(nLastUndoItem).sCommand
            Case "ReverseChain"
                With frmModifyChain
                    ' Chain commands store the chain's name, not its index. The current index is
                    ' looked up again here, so the undo still works after chains have shifted in
                    ' the arrays.
                    .UndoReverseChain((FindChainIndex(Undo(nLastUndoItem).sName)))
                End With
            Case "BreakChain"
                nChain = FindChainIndex(Undo(nLastUndoItem).sName)
                With frmModifyChain
                    ' nIndex is an offset from the chain's first segment. For example, a chain
                    ' starting at segment 40 with nIndex 3 passes 43.
                    .UndoBreakChain((nChain + Undo(nLastUndoItem).nIndex))
                End With
            Case "GapChain"
                nChain = FindChainIndex(Undo(nLastUndoItem).sName)
                With frmModifyChain
                    .UndoGapChain((nChain + Undo(nLastUndoItem).nIndex))
                End With
            Case "CloseChain"
                With frmModifyChain
                    .UndoCloseChain((FindChainIndex(Undo(nLastUndoItem).sName)))
                End With
            Case "ConsolidateChain"
                With frmModifyChain
                    .UndoConsolidateChain()
                End With
            Case "CopyChain"
                With frmModifyChain
                    .UndoCopyChain((FindChainIndex(Undo(nLastUndoItem).sName)))
                End With
            Case "DeletePoint"
                ' Deleting a point only changed its display value, so restoring the saved nDisplay
                ' brings the point back.
                gsXYZDisplay(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).nDisplay
            Case "DeleteChain"
                nChain = FindChainIndex(Undo(nLastUndoItem).sName)
                ' Walks the consecutive segments whose OBStag(…,1) equals the chain name, starting
                ' at the chain's first segment, and restores each one's display value.
                While OBStag(nChain, 1) = Undo(nLastUndoItem).sName And nChain <= total_obs_segments
                    OBSDisplay(nChain) = Undo(nLastUndoItem).nDisplay
                    nChain = nChain + 1
                End While
            ' Both commands stored a full snapshot of the point. Every coordinate and display
            ' attribute is written back, and the codes are trimmed.
            Case "EditPoint", "AttribUpdate"
                gfXYZNorthing(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).fNorthing
                gfXYZEasting(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).fEasting
                gfXYZElevation(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).fElevation
                gsXYZFE(Undo(nLastUndoItem).nIndex) = Trim(Undo(nLastUndoItem).sFeatureCode)
                gsXYZGM(Undo(nLastUndoItem).nIndex) = Trim(Undo(nLastUndoItem).sGMCode)
                gsXYZPointColor(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).nColor
                gsXYZSymbol(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).nSymbol
                gsXYZSymbolSize(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).fSymbolSize
                gsXYZTextColor(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).nTextColor
                gsXYZFont(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).nFont
                gsXYZFontSize(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).nFontSize
                gsXYZPD(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).sTags
                gsXYZDisplay(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).nDisplay
                gsXYZUseCurrent(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).nUseCurrent
            Case "AddPoint"
                ' Undoing an addition sets the point's display value to -1, the same value that
                ' CreateChain's undo gives to chain segments.
                gsXYZDisplay(Undo(nLastUndoItem).nIndex) = -1
            Case "EditChain"
                frmChainEditor.UndoEditChain()
            Case "CreateChain"
                nChain = FindChainIndex(Undo(nLastUndoItem).sName)
                While OBStag(nChain, 1) = Undo(nLastUndoItem).sName And nChain <= total_obs_segments
                    OBSDisplay(nChain) = -1
                    nChain = nChain + 1
                End While
            Case "EditPointTags"
                gsXYZPD(Undo(nLastUndoItem).nIndex) = Undo(nLastUndoItem).sTags
            Case "EditChainTags"
                nChain = FindChainIndex(Undo(nLastUndoItem).sName)
                While OBStag(nChain, 1) = Undo(nLastUndoItem).sName And nChain <= total_obs_segments
                    OBStag(nChain, 2) = Undo(nLastUndoItem).sTags
                    nChain = nChain + 1
                End While
        End Select
        ' The record is emptied so that the emptiness test below can find the end of the undo
        ' history.
        Undo(nLastUndoItem).sCommand = ""
        Undo(nLastUndoItem).sName = ""
        Undo(nLastUndoItem).sFeatureCode = ""
        Undo(nLastUndoItem).sTags = ""
        Undo(nLastUndoItem).sGMCode = ""
        Undo(nLastUndoItem).sChainPoints = ""
        Undo(nLastUndoItem).sChainName = ""
        Undo(nLastUndoItem).nIndex = 0
        Undo(nLastUndoItem).nDisplay = 0
        Undo(nLastUndoItem).nUseCurrent = 0
        Undo(nLastUndoItem).nSymbol = 0
        Undo(nLastUndoItem).nFont = 0
        Undo(nLastUndoItem).nFontSize = 0
        Undo(nLastUndoItem).nLineStyle = 0
        Undo(nLastUndoItem).nLineWeight = 0
        Undo(nLastUndoItem).nColor = 0
        Undo(nLastUndoItem).nTextColor = 0
        Undo(nLastUndoItem).nNumberOfSegments = 0
        Undo(nLastUndoItem).fNorthing = 0
        Undo(nLastUndoItem).fEasting = 0
        Undo(nLastUndoItem).fElevation = 0
        Undo(nLastUndoItem).fSymbolSize = 0
        ' The records form a ring from 1 to 20. Stepping back from 1 gives 0, which wraps to 20.
        nLastUndoItem = (nLastUndoItem - 1)
        If (nLastUndoItem = 0) Then
            nLastUndoItem = 20
        End If
        ' An empty previous slot means no older edits are left, so ClearUndoList is called. The
        ' view is then redrawn so the restored state is shown.
        If Undo(nLastUndoItem).sCommand = "" Then
            ClearUndoList()
        End If
        ReDraw(0)
    End Sub
    ''' <summary>
    ''' Assigns display attributes to every point, then to every chain segment, by feature code. The
    ''' first item with each code reads the ini section "&lt;code&gt; P" (points) or "&lt;code&gt;
    ''' C" (chains). Later items with the same code copy from that first item. For example, if
    ''' points 3 and 7 share a code, point 3 reads the ini file and point 7 copies from point 3,
    ''' including a colour of -1.
    ''' </summary>
    Public Sub UpdateFeatureAttributes()
        Dim nDataIndex() As Short
        Dim sCode() As String
        Dim nCount As Integer
        Dim i As Integer
        Dim iRed As Short
        Dim iGreen As Short
        Dim iBlue As Short
        Dim bFound As Boolean
        Dim nFeature As Short
        Dim nIndex As Integer
        Dim nTotal As Short = 0
        Dim sSection As String
        Dim sRGB As String

        ' If no ini file name is set yet, the file in the application's directory is used.
        If Len(sSDMSFileName) = 0 Then
            sSDMSFileName = My.Application.Info.DirectoryPath & "\sdmsfeat.ini"
        End If

        Erase sCode
        Erase nDataIndex

        ' sCode and nDataIndex grow in step: entry i holds a code and the index of the first point
        ' that had it. Codes that are empty or "NONE" are skipped and keep their current
        ' attributes.
        For nCount = 1 To nXYZ
            If gsXYZFE(nCount) <> "" And gsXYZFE(nCount) <> "NONE" Then
                bFound = False
                For i = 0 To nTotal - 1
                    If gsXYZFE(nCount) = sCode(i) Then
                        bFound = True
                        nIndex = nDataIndex(i)
                        Exit For
                    End If
                Next i
                If bFound = False Then
                    ReDim Preserve sCode(nTotal)
                    ReDim Preserve nDataIndex(nTotal)
                    sCode(nTotal) = gsXYZFE(nCount)
                    nDataIndex(nTotal) = nCount
                    nTotal = nTotal + 1
                End If
                If bFound = True Then
                    gsXYZUseCurrent(nCount) = gsXYZUseCurrent(nIndex)
                    gsXYZSymbol(nCount) = gsXYZSymbol(nIndex)
                    gsXYZSymbolSize(nCount) = gsXYZSymbolSize(nIndex)
                    gsXYZPointColor(nCount) = gsXYZPointColor(nIndex)
                    gsXYZFont(nCount) = gsXYZFont(nIndex)
                    gsXYZFontSize(nCount) = gsXYZFontSize(nIndex)
                    gsXYZTextColor(nCount) = gsXYZTextColor(nIndex)
                Else
                    sSection = gsXYZFE(nCount) & " P"
                    ' A section counts as present only when its LongDescription is non-empty.
                    ' Otherwise the colour is set to -1, which makes DisplayXYZ use the default
                    ' settings.
                    If Len(CWBUtil.GetIniString(sSDMSFileName, sSection, "LongDescription")) > 0 Then
                        ' UseCurrent is only ever set to 1 here, never cleared. A point that was
                        ' already 1 stays 1 when its section says otherwise.
                        If CWBUtil.GetIniString(sSDMSFileName, sSection, "UseCurrentSettings") = "YES" Then
                            gsXYZUseCurrent(nCount) = 1
                        End If
                        gsXYZSymbol(nCount) = CShort(CWBUtil.GetIniString(sSDMSFileName, sSection, "PointSymbology"))
                        gsXYZSymbolSize(nCount) = CSng(Val(CWBUtil.GetIniString(sSDMSFileName, sSection, "PointSymbolSize")))
                        sRGB = Trim(CWBUtil.GetIniString(sSDMSFileName, sSection, "PointColor"))
                        CWBUtil.StringToRGB(sRGB, iRed, iGreen, iBlue)
                        gsXYZPointColor(nCount) = RGB(iRed, iGreen, iBlue)
                        gsXYZFont(nCount) = CShort(CWBUtil.GetIniString(sSDMSFileName, sSection, "Font"))
                        gsXYZFontSize(nCount) = CShort(CWBUtil.GetIniString(sSDMSFileName, sSection, "FontPointSize"))
                        sRGB = Trim(CWBUtil.GetIniString(sSDMSFileName, sSection, "FontColor"))
                        CWBUtil.StringToRGB(sRGB, iRed, iGreen, iBlue)
                        gsXYZTextColor(nCount) = RGB(iRed, iGreen, iBlue)
                    Else
                        gsXYZPointColor(nCount) = -1
                    End If
                End If
            End If
        Next nCount
        ' The lookup tables are reset before the chain pass, so point codes and chain codes never
        ' match each other.
        nTotal = 0
        Erase sCode
        Erase nDataIndex

        For nCount = 1 To total_obs_segments
            If OBStag(nCount, 0) <> "" And OBStag(nCount, 0) <> "NONE" Then
                bFound = False
                ' This loop counts from 1 and reads entry i - 1, so it covers the same entries 0
                ' to nTotal-1 as the point loop.
                For i = 1 To nTotal
                    If OBStag(nCount, 0) = sCode(i - 1) Then
                        bFound = True
                        nIndex = nDataIndex(i - 1)
                        Exit For
                    End If
                Next i
                If bFound = False Then
                    ReDim Preserve sCode(nTotal)
                    ReDim Preserve nDataIndex(nTotal)
                    sCode(nTotal) = OBStag(nCount, 0)
                    nDataIndex(nTotal) = nCount
                    nTotal = nTotal + 1
                End If
                If bFound = True Then
                    OBSUseCurrent(nCount) = OBSUseCurrent(nIndex)
                    OBSLineWeight(nCount) = OBSLineWeight(nIndex)
                    OBSLineStyle(nCount) = OBSLineStyle(nIndex)
                    OBSColor(nCount) = OBSColor(nIndex)
                Else
                    sSection = OBStag(nCount, 0) & " C"
                    If Len(CWBUtil.GetIniString(sSDMSFileName, sSection, "LongDescription")) > 0 Then
                        If CWBUtil.GetIniString(sSDMSFileName, sSection, "UseCurrentSettings") = "YES" Then
                            OBSUseCurrent(nCount) = 1
                        End If
                        ' The stored line weight is one more than the ini value, so an ini weight
                        ' of 0 is stored as 1.
                        OBSLineWeight(nCount) = CShort(CWBUtil.GetIniString(sSDMSFileName, sSection, "ChainLineWeight")) + 1
                        OBSLineStyle(nCount) = CShort(CWBUtil.GetIniString(sSDMSFileName, sSection, "ChainLineStyle"))
                        sRGB = Trim(CWBUtil.GetIniString(sSDMSFileName, sSection, "ChainColor"))
                        CWBUtil.StringToRGB(sRGB, iRed, iGreen, iBlue)
                        OBSColor(nCount) = RGB(iRed, iGreen, iBlue)
                    Else
                        OBSColor(nCount) = -1
                    End If
                End If
            End If
        Next nCount
        Erase sCode
        Erase nDataIndex
    End Sub
    ''' <summary>
    ''' Finds the first point named sPointName and gives it a new feature code, coordinates and GM
    ''' code. It reloads the point's display attributes from that code's ini section and makes the
    ''' point visible if it was hidden. Returns True only when a point with that name exists.
    ''' </summary>
    Public Function UpdatePointAttributes(ByRef sPointName As String, ByRef sFeature As String, ByRef dNorthing As Double, ByRef dEasting As Double, ByRef dElevation As Double, ByRef sGMCode As String) As Boolean
        Dim bFound As Boolean
        Dim sSection As String
        Dim sRGB As String
        Dim iRed As Short
        Dim iGreen As Short
        Dim iBlue As Short
        Dim nPointIndex As Short

        If Len(sSDMSFileName) = 0 Then
            sSDMSFileName = My.Application.Info.DirectoryPath & "\sdmsfeat.ini"
        End If
        bFound = False

        For nPointIndex = 1 To nXYZ
            If gsXYZName(nPointIndex) = sPointName Then
                bFound = True
                gsXYZFE(nPointIndex) = sFeature
                sSection = sFeature & " P"
                ' Unlike the bulk update, UseCurrent is set explicitly to 0 or 1 here, so a
                ' changed feature code fully replaces the old setting.
                If Len(CWBUtil.GetIniString(sSDMSFileName, sSection, "LongDescription")) > 0 Then
                    If CWBUtil.GetIniString(sSDMSFileName, sSection, "UseCurrentSettings") = "YES" Then
                        gsXYZUseCurrent(nPointIndex) = 1
                    Else
                        gsXYZUseCurrent(nPointIndex) = 0
                    End If
                    gsXYZSymbol(nPointIndex) = CShort(CWBUtil.GetIniString(sSDMSFileName, sSection, "PointSymbology"))
                    gsXYZSymbolSize(nPointIndex) = CSng(Val(CWBUtil.GetIniString(sSDMSFileName, sSection, "PointSymbolSize")))
                    sRGB = Trim(CWBUtil.GetIniString(sSDMSFileName, sSection, "PointColor"))
                    CWBUtil.StringToRGB(sRGB, iRed, iGreen, iBlue)
                    gsXYZPointColor(nPointIndex) = RGB(iRed, iGreen, iBlue)
                    gsXYZFont(nPointIndex) = CShort(CWBUtil.GetIniString(sSDMSFileName, sSection, "Font"))
                    gsXYZFontSize(nPointIndex) = CShort(CWBUtil.GetIniString(sSDMSFileName, sSection, "FontPointSize"))
                    sRGB = Trim(CWBUtil.GetIniString(sSDMSFileName, sSection, "FontColor"))
                    CWBUtil.StringToRGB(sRGB, iRed, iGreen, iBlue)
                    gsXYZTextColor(nPointIndex) = RGB(iRed, iGreen, iBlue)
                Else
                    ' For "NONE" the old colour is kept. DisplayXYZ ignores per-point attributes
                    ' for "NONE" anyway.
                    If sFeature <> "NONE" Then
                        gsXYZPointColor(nPointIndex) = -1
                    End If
                End If

                gfXYZNorthing(nPointIndex) = dNorthing
                gfXYZEasting(nPointIndex) = dEasting
                gfXYZElevation(nPointIndex) = dElevation
                gsXYZGM(nPointIndex) = sGMCode
                ' Only a point with display value 0 is changed. In view mode 0 it becomes 15.
                ' Otherwise it gets the active window's status bits, found at nActiveWindow - 1.
                If gsXYZDisplay(nPointIndex) = 0 Then
                    If gDisplayViewMode = 0 Then
                        gsXYZDisplay(nPointIndex) = 15
                    Else
                        gsXYZDisplay(nPointIndex) = gsXYZDisplay(nPointIndex) Or nDisplayStatus(nActiveWindow - 1)
                    End If
                End If
                ' Stops at the first match, so any later points with the same name are not
                ' updated.
                Exit For
            End If
        Next nPointIndex
        UpdatePointAttributes = bFound

    End Function

End Module
