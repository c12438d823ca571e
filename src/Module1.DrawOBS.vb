' Draws the observation segments of one chain, or of every chain, into a 3D window, and reads
' station coordinates from the job's LSA file to set the real-world bounds of every open view.
' Both routines work on module-level state: DrawOBS reads the segment tables (OBSint, OBStag,
' OBSDisplay and the style arrays) and the point tables (gfXYZ*, gsXYZGM, gsXYZDisplay), while
' Read_lsa_coords fills gsStation, gfEasting and gfNorthing and the min/max bounds. In DrawOBS,
' runs of segments whose end points carry the "C" code become chorded arcs or reverse curves; the
' straight chords under an arc are redrawn in the background colour. Option Strict Off matters
' here, because the code relies on implicit conversions such as storing an Integer in a String and
' mixing Boolean and numeric operands with And.
Option Strict Off
Option Explicit On

Partial Module Module1


#Region "Coord data"


#End Region

    ''' <summary>
    ''' Walks segments 1 to total_obs_segments once; a run of curve segments is handled in one pass,
    ''' and the loop index is moved past it so the For statement resumes at the first segment not
    ''' yet drawn.
    ''' </summary>
    Public Sub DrawOBS(ByVal win As _3DDraw, ByVal strChainID As String, ByVal nViewIndex As Integer)
        ' Any runtime error inside the routine is skipped and execution carries on at the next
        ' statement, so no error reaches the caller.
        On Error Resume Next
        Dim intOBSindx, intNumOBSpts, p1 As Integer
        Dim p2 As Short
        Dim boolDisplay, boolarc, boolreverse As Boolean
        Dim durcolor, tstacolor As System.Drawing.Color
        Dim arcz1, arcz2 As Double
        ' tstaelev is 1 only when the first segment of a newly started tag begins on a "C" point;
        ' ptaelev adds to it one for each following segment of the same tag that ends on a "C"
        ' point.
        Dim tstaelev, ptaelev As Short
        Dim thickness As Integer
        Dim tstrtn As Integer
        Dim arce1, arcn1, arcz01, arcrad, arce2, arcn2, arcz02, arcradmain, arccenx, arcceny, deflangle As Double
        Dim curveorder As Integer
        Dim e2r, n2r, z2r, e1r, n1r, z1r As Double
        Dim e3r, e4r, n3r, n4r, z3r, z4r As Double
        Dim revcurveflag, arcsweepdir As Integer
        Dim e1r2, n1r2, z1r2 As Double
        Dim curvetag As String

        thickness = 1

        ' Background colour of the view, taken from the processor settings' OLE colour text; used
        ' to detect invisible segment colours and to paint over chord lines.
        durcolor = System.Drawing.ColorTranslator.FromOle(CInt(Val(theProcessorSettings.BackColor)))

        Const nulltag As Integer = -999999999
        ' With Option Strict Off, the sentinel integer becomes the text "-999999999", so the first
        ' displayed segment counts as a new tag unless a tag has exactly that text.
        Dim obstag As String = nulltag
        For intOBSindx = 1 To total_obs_segments
            ' if the segment count in the file is greater than the          '
            ' number of segments from within SDMS, a decision needs to      '
            ' be made as to the displaying of the coordinates               '
            boolDisplay = True
            ' Example: projOBSsegcnt = 10 with a nonzero override count, segment 12 is still
            ' processed and drawn, but CWBLine receives False for its display argument.
            If projOBSsegcnt > 0 And (numprojover <> 0 Or numasciiover <> 0) And intOBSindx > projOBSsegcnt Then
                boolDisplay = False
            End If
            ' A segment is drawn only if its display flag is positive, the And with the status
            ' entry for this view (indexed nViewIndex - 1) is nonzero, and its chain tag matches
            ' strChainID or strChainID is "ALL".
            If OBSDisplay(intOBSindx) > 0 And OBSDisplay(intOBSindx) And nDisplayStatus(nViewIndex - 1) And (strChainID = Module1.OBStag(intOBSindx, 1) Or strChainID = "ALL") Then
                ' Style, colour and thickness are chosen only when the chain tag changes, so every
                ' later segment of the same tag reuses the first segment's style even if its own
                ' OBSColor or OBSLineWeight differ.
                If Module1.OBStag(intOBSindx, 1) <> obstag Then
                    ' new type of OBS segment                          '
                    thickness = 1
                    ' Style priority: a segment with a tag other than empty or "NONE" and a colour
                    ' other than -1 uses its own style, or the current settings if OBSUseCurrent
                    ' is set; otherwise the current settings if UseCurrentSettings is on, else the
                    ' processor's chain defaults.
                    If Module1.OBStag(intOBSindx, 0) <> "" And Module1.OBStag(intOBSindx, 0) <> "NONE" And OBSColor(intOBSindx) <> -1 Then
                        If OBSUseCurrent(intOBSindx) <> 0 Then
                            tstrtn = theCurrentSettings.CurrentLineStyle
                            thickness = theCurrentSettings.CurrentLineWeight
                            tstacolor = System.Drawing.ColorTranslator.FromOle(theCurrentSettings.CurrentChainColor)
                        Else
                            tstrtn = OBSLineStyle(intOBSindx)
                            thickness = OBSLineWeight(intOBSindx)
                            tstacolor = System.Drawing.ColorTranslator.FromOle(OBSColor(intOBSindx))
                        End If
                    ElseIf theProcessorSettings.UseCurrentSettings Then
                        tstrtn = theCurrentSettings.CurrentLineStyle
                        thickness = theCurrentSettings.CurrentLineWeight
                        tstacolor = System.Drawing.ColorTranslator.FromOle(theCurrentSettings.CurrentChainColor)
                    Else
                        tstrtn = theProcessorSettings.ChainType
                        thickness = theProcessorSettings.ChainThickness
                        tstacolor = System.Drawing.ColorTranslator.FromOle(theProcessorSettings.ChainColor)
                    End If
                    If tstacolor = durcolor Then
                        ' A segment colour equal to the background would not show, so its OLE
                        ' value is inverted. Example: white, OLE 16777215, gives -16777216, which
                        ' FromOle reads as black.
                        tstacolor = System.Drawing.ColorTranslator.FromOle(-1 - System.Drawing.ColorTranslator.ToOle(tstacolor))
                    End If


                    ' The remembered tag is passed to every visible CWBLine and CWBArcChorded
                    ' call; chords painted over in the background colour get an empty tag instead.
                    obstag = Module1.OBStag(intOBSindx, 1)
                    ' Looks at the start point of the tag's first segment, so a chain that begins
                    ' in the middle of a curve is counted correctly in the run below.
                    If gsXYZGM(CInt(OBSint(intOBSindx, 1))) = "C" Then
                        tstaelev = 1
                    Else
                        tstaelev = 0
                    End If
                End If
                ' A "C" end point marks the start of a possible curve; segments ending on any
                ' other code take the plain line branch at the bottom.
                If gsXYZGM(CInt(OBSint(intOBSindx, 2))) = "C" Then
                    'start of curve
                    curvetag = Module1.OBStag(intOBSindx, 1)
                    ptaelev = tstaelev
                    p2 = intOBSindx
                    ' Example: tstaelev = 0, and segments 5, 6 and 7 of one tag end on "C" points
                    ' while segment 8 does not, so p2 stops at 8 and ptaelev = 3.
                    Do While gsXYZGM(OBSint(p2, 2)) = "C" And curvetag = Module1.OBStag(p2, 1)
                        ptaelev = ptaelev + 1
                        p2 = p2 + 1
                    Loop
                    ' Run lengths that cannot form an arc are drawn as straight lines, including a
                    ' single "C" end whose next segment belongs to another tag. Example: i = 5,
                    ' ptaelev = 2, tstaelev = 0 gives 5 + 2 - 1 - 0 = 6, so segments 5 and 6 are
                    ' lines.
                    If ptaelev = 2 Or ptaelev > 3 Or (ptaelev = 1 And Module1.OBStag(p2, 1) <> curvetag) Then
                        ' non curve part of tract, first point in segment         '
                        intNumOBSpts = intOBSindx + ptaelev - 1 - tstaelev
                        ' Each segment is drawn only when both end points have nonzero easting and
                        ' northing and a display code of zero or more.
                        For p1 = intOBSindx To intNumOBSpts
                            'skip any missing points
                            If Not (gfXYZEasting(OBSint(p1, 1)) = 0 Or gfXYZNorthing(OBSint(p1, 1)) = 0 Or gfXYZEasting(OBSint(p1, 2)) = 0 Or gfXYZNorthing(OBSint(p1, 2)) = 0 Or gsXYZDisplay(OBSint(p1, 1)) < 0 Or gsXYZDisplay(OBSint(p1, 2)) < 0) Then
                                ' Null elevations are replaced by NULL_ELEVATION_USE_VALUE so the
                                ' 3D line gets a numeric Z; each later endpoint pair is handled
                                ' the same way.
                                If gfXYZElevation(OBSint(p1, 1)) = NULL_ELEVATION Then
                                    arcz1 = NULL_ELEVATION_USE_VALUE
                                Else
                                    arcz1 = gfXYZElevation(OBSint(p1, 1))
                                End If
                                If gfXYZElevation(OBSint(p1, 2)) = NULL_ELEVATION Then
                                    arcz2 = NULL_ELEVATION_USE_VALUE
                                Else
                                    arcz2 = gfXYZElevation(OBSint(p1, 2))
                                End If


                                ' The segment index, as text, is passed along with the colour,
                                ' style and thickness chosen for the tag.
                                Call win.CWBLine(gfXYZEasting(OBSint(p1, 1)), gfXYZNorthing(OBSint(p1, 1)), arcz1, gfXYZEasting(OBSint(p1, 2)), gfXYZNorthing(OBSint(p1, 2)), arcz2, tstacolor, tstrtn, thickness, CStr(p1), obstag, 1, boolDisplay)
                            End If
                        Next p1
                        ' Setting the loop variable to the last drawn segment makes Next continue
                        ' with the segment after the run.
                        intOBSindx = intNumOBSpts
                    ElseIf ptaelev = 1 Or ptaelev = 3 Then
                        If ptaelev = 1 Then
                            ' A one-point curve needs three points: the start and end of segment i
                            ' and the end of segment i + 1; all must be present and displayable,
                            ' otherwise no arc is tried.
                            If Not (gfXYZEasting(OBSint(intOBSindx, 1)) = 0 Or gfXYZNorthing(OBSint(intOBSindx, 1)) = 0 Or gfXYZEasting(OBSint(intOBSindx, 2)) = 0 Or gfXYZNorthing(OBSint(intOBSindx, 2)) = 0 Or gfXYZEasting(OBSint(intOBSindx + 1, 2)) = 0 Or gfXYZNorthing(OBSint(intOBSindx + 1, 2)) = 0 Or gsXYZDisplay(OBSint(intOBSindx, 1)) < 0 Or gsXYZDisplay(OBSint(intOBSindx, 2)) < 0 Or gsXYZDisplay(OBSint(intOBSindx + 1, 2)) < 0) Then
                                'get data
                                boolarc = CWBUtil.ComputeCenter(gfXYZEasting(OBSint(intOBSindx, 1)), gfXYZNorthing(OBSint(intOBSindx, 1)), gfXYZEasting(OBSint(intOBSindx, 2)), gfXYZNorthing(OBSint(intOBSindx, 2)), gfXYZEasting(OBSint(intOBSindx + 1, 2)), gfXYZNorthing(OBSint(intOBSindx + 1, 2)), arce1, arcn1, arcz01, arccenx, arcceny, curveorder)


                                e1r = gfXYZEasting(OBSint(intOBSindx, 1)) ' 1  start
                                n1r = gfXYZNorthing(OBSint(intOBSindx, 1))
                                z1r = gfXYZElevation(OBSint(intOBSindx, 1))
                                If z1r = NULL_ELEVATION Then
                                    z1r = NULL_ELEVATION_USE_VALUE
                                End If

                                e2r = gfXYZEasting(OBSint(intOBSindx, 2)) ' 2  center for the forward solution
                                n2r = gfXYZNorthing(OBSint(intOBSindx, 2))
                                z2r = gfXYZElevation(OBSint(intOBSindx, 2))

                                e3r = gfXYZEasting(OBSint(intOBSindx + 1, 2)) '  3  end
                                n3r = gfXYZNorthing(OBSint(intOBSindx + 1, 2))
                                z3r = gfXYZElevation(OBSint(intOBSindx + 1, 2))
                                If z3r = NULL_ELEVATION Then
                                    z3r = NULL_ELEVATION_USE_VALUE
                                End If


                            Else
                                boolarc = False
                            End If
                            ' Example: i = 5, ptaelev = 1 moves the index to 6, so the arc's two
                            ' chords are segments 5 and 6.
                            intOBSindx = intOBSindx + ptaelev
                            If Not boolarc Then
                                'non curved portion
                                intNumOBSpts = intOBSindx - ptaelev
                                ' When no arc could be fitted, both chords (segments i - 1 and i
                                ' after the advance) are drawn as ordinary lines.
                                For p1 = intNumOBSpts To intOBSindx
                                    'skip any missing points
                                    If Not (gfXYZEasting(OBSint(p1, 1)) = 0 Or gfXYZNorthing(OBSint(p1, 1)) = 0 Or gfXYZEasting(OBSint(p1, 2)) = 0 Or gfXYZNorthing(OBSint(p1, 2)) = 0 Or gsXYZDisplay(OBSint(p1, 1)) < 0 Or gsXYZDisplay(OBSint(p1, 2)) < 0) Then
                                        If gfXYZElevation(OBSint(p1, 1)) = NULL_ELEVATION Then
                                            arcz1 = NULL_ELEVATION_USE_VALUE
                                        Else
                                            arcz1 = gfXYZElevation(OBSint(p1, 1))
                                        End If
                                        If gfXYZElevation(OBSint(p1, 2)) = NULL_ELEVATION Then
                                            arcz2 = NULL_ELEVATION_USE_VALUE
                                        Else
                                            arcz2 = gfXYZElevation(OBSint(p1, 2))
                                        End If

                                        'the reccurence setting is the end line when there is no first line

                                        Call win.CWBLine(gfXYZEasting(OBSint(p1, 1)), gfXYZNorthing(OBSint(p1, 1)), arcz1, gfXYZEasting(OBSint(p1, 2)), gfXYZNorthing(OBSint(p1, 2)), arcz2, tstacolor, tstrtn, thickness, CStr(p1), obstag, 1, boolDisplay)
                                    End If
                                Next p1
                            End If
                        ElseIf ptaelev = 3 Then
                            'three point curve so actually 4 elements
                            If tstaelev = 0 Then
                                ' With three "C" ends and a non-curve start, segment i is a
                                ' straight lead-in into the curve and is drawn as a line first.
                                If Not (gfXYZEasting(OBSint(intOBSindx, 1)) = 0 Or gfXYZNorthing(OBSint(intOBSindx, 1)) = 0 Or gfXYZEasting(OBSint(intOBSindx, 2)) = 0 Or gfXYZNorthing(OBSint(intOBSindx, 2)) = 0 Or gsXYZDisplay(OBSint(intOBSindx, 1)) < 0 Or gsXYZDisplay(OBSint(intOBSindx, 2)) < 0) Then
                                    If gfXYZElevation(OBSint(intOBSindx, 1)) = NULL_ELEVATION Then
                                        arcz1 = NULL_ELEVATION_USE_VALUE
                                    Else
                                        arcz1 = gfXYZElevation(OBSint(intOBSindx, 1))
                                    End If
                                    If gfXYZElevation(OBSint(intOBSindx, 2)) = NULL_ELEVATION Then
                                        arcz2 = NULL_ELEVATION_USE_VALUE
                                    Else
                                        arcz2 = gfXYZElevation(OBSint(intOBSindx, 2))
                                    End If

                                    'the reccurence setting is the end line when there is no first line'
                                    Call win.CWBLine(gfXYZEasting(OBSint(intOBSindx, 1)), gfXYZNorthing(OBSint(intOBSindx, 1)), arcz1, gfXYZEasting(OBSint(intOBSindx, 2)), gfXYZNorthing(OBSint(intOBSindx, 2)), arcz2, tstacolor, tstrtn, thickness, CStr(intOBSindx), obstag, 1, boolDisplay)
                                End If
                                ' A reverse curve is tried only when segment i + 3 still carries
                                ' the same tag, since it supplies the fifth point.
                                If Module1.OBStag(intOBSindx + 3, 1) = obstag Then
                                    ' Uses five plan points: the start of segment i and the ends
                                    ' of segments i through i + 3; its values feed two
                                    ' CalculateSweep calls and two arcs.
                                    boolreverse = CWBUtil.ComputeReverseCurve(gfXYZEasting(OBSint(intOBSindx, 1)), gfXYZNorthing(OBSint(intOBSindx, 1)), gfXYZEasting(OBSint(intOBSindx, 2)), gfXYZNorthing(OBSint(intOBSindx, 2)), gfXYZEasting(OBSint(intOBSindx + 1, 2)), gfXYZNorthing(OBSint(intOBSindx + 1, 2)), gfXYZEasting(OBSint(intOBSindx + 2, 2)), gfXYZNorthing(OBSint(intOBSindx + 2, 2)), gfXYZEasting(OBSint(intOBSindx + 3, 2)), gfXYZNorthing(OBSint(intOBSindx + 3, 2)), arccenx, arcceny, arce1, arcn1, arcz01, curveorder, arce2, arcrad, arcn2, arcz02, arcradmain, revcurveflag)

                                    e1r = gfXYZEasting(OBSint(intOBSindx, 2)) ' 1  start
                                    n1r = gfXYZNorthing(OBSint(intOBSindx, 2))
                                    z1r = gfXYZElevation(OBSint(intOBSindx, 2))
                                    If z1r = NULL_ELEVATION Then
                                        z1r = NULL_ELEVATION_USE_VALUE
                                    End If


                                    e3r = gfXYZEasting(OBSint(intOBSindx + 1, 2)) ' 2  end of the forward arc
                                    n3r = gfXYZNorthing(OBSint(intOBSindx + 1, 2))
                                    z3r = gfXYZElevation(OBSint(intOBSindx + 1, 2))
                                    If z3r = NULL_ELEVATION Then
                                        z3r = NULL_ELEVATION_USE_VALUE
                                    End If
                                    ' The reverse arc starts exactly where the forward arc ends,
                                    ' at the end of segment i + 1.
                                    e1r2 = e3r '2 reverse arc
                                    n1r2 = n3r
                                    z1r2 = z3r


                                    e4r = gfXYZEasting(OBSint(intOBSindx + 2, 2)) '  3  end
                                    n4r = gfXYZNorthing(OBSint(intOBSindx + 2, 2))
                                    z4r = gfXYZElevation(OBSint(intOBSindx + 2, 2))
                                    If z4r = NULL_ELEVATION Then
                                        z4r = NULL_ELEVATION_USE_VALUE
                                    End If

                                Else
                                    boolreverse = False
                                End If
                                ' boolarc is cleared so the single-arc block below does not draw
                                ' over the two reverse-curve arcs.
                                If boolreverse Then
                                    boolarc = False
                                    Call _3DDraw.CalculateSweep(deflangle, arcsweepdir, arcn1, arcz01, curveorder)
                                    'end line
                                    If gfXYZElevation(OBSint(intOBSindx + 1, 1)) = NULL_ELEVATION Then
                                        arcz1 = NULL_ELEVATION_USE_VALUE
                                    Else
                                        arcz1 = gfXYZElevation(OBSint(intOBSindx + 1, 1))
                                    End If
                                    If gfXYZElevation(OBSint(intOBSindx + 1, 2)) = NULL_ELEVATION Then
                                        arcz2 = NULL_ELEVATION_USE_VALUE
                                    Else
                                        arcz2 = gfXYZElevation(OBSint(intOBSindx + 1, 2))
                                    End If
                                    ' Chord i + 1 is redrawn in the background colour with zero
                                    ' thickness, an empty tag and display False, so only the arc
                                    ' drawn next shows over it.
                                    Call win.CWBLine(gfXYZEasting(OBSint(intOBSindx + 1, 1)), gfXYZNorthing(OBSint(intOBSindx + 1, 1)), arcz1, gfXYZEasting(OBSint(intOBSindx + 1, 2)), gfXYZNorthing(OBSint(intOBSindx + 1, 2)), arcz2, durcolor, tstrtn, 0, CStr(intOBSindx + 1), "", 1, False)
                                    ' draw curve with plus color and 0 thickness to hide the first line segment
                                    Call win.CWBArcChorded(arccenx, arcceny, 0.0#, arce1, arcsweepdir, e1r, n1r, z1r, e3r, n3r, z3r, tstacolor, tstrtn, thickness, obstag, 1, boolDisplay)
                                    'end line


                                    Call _3DDraw.CalculateSweep(deflangle, arcsweepdir, arcz02, arcradmain, revcurveflag)
                                    ' The sweep just computed from the reverse-curve values drives
                                    ' the second arc; chord i + 2 is painted over in the
                                    ' background colour in the same way as chord i + 1.
                                    If gfXYZElevation(OBSint(intOBSindx + 2, 1)) = NULL_ELEVATION Then
                                        arcz1 = NULL_ELEVATION_USE_VALUE
                                    Else
                                        arcz1 = gfXYZElevation(OBSint(intOBSindx + 2, 1))

                                    End If
                                    If gfXYZElevation(OBSint(intOBSindx + 2, 2)) = NULL_ELEVATION Then
                                        arcz2 = NULL_ELEVATION_USE_VALUE
                                    Else
                                        arcz2 = gfXYZElevation(OBSint(intOBSindx + 2, 2))
                                    End If
                                    Call win.CWBLine(gfXYZEasting(OBSint(intOBSindx + 2, 1)), gfXYZNorthing(OBSint(intOBSindx + 2, 1)), arcz1, gfXYZEasting(OBSint(intOBSindx + 2, 2)), gfXYZNorthing(OBSint(intOBSindx + 2, 2)), arcz2, durcolor, tstrtn, 0, CStr(intOBSindx + 2), "", 1, False)
                                    'reverse curve
                                    Call win.CWBArcChorded(arce2, arcrad, 0.0#, arcn2, arcsweepdir, e1r2, n1r2, z1r2, e4r, n4r, z4r, tstacolor, tstrtn, thickness, obstag, 1, boolDisplay)
                                Else
                                    'two lengths of curve
                                    If Not (gfXYZEasting(OBSint(intOBSindx, 2)) = 0 Or gfXYZNorthing(OBSint(intOBSindx, 2)) = 0 Or gfXYZEasting(OBSint(intOBSindx + 1, 2)) = 0 Or gfXYZNorthing(OBSint(intOBSindx + 1, 2)) = 0 Or gfXYZEasting(OBSint(intOBSindx + 2, 2)) = 0 Or gfXYZNorthing(OBSint(intOBSindx + 2, 2)) = 0 Or gsXYZDisplay(OBSint(intOBSindx, 2)) < 0 Or gsXYZDisplay(OBSint(intOBSindx + 1, 2)) < 0 Or gsXYZDisplay(OBSint(intOBSindx + 2, 2)) < 0) Then
                                        ' Without a reverse curve the three "C" end points of
                                        ' segments i, i + 1 and i + 2 define a single arc.
                                        boolarc = CWBUtil.ComputeCenter(gfXYZEasting(OBSint(intOBSindx, 2)), gfXYZNorthing(OBSint(intOBSindx, 2)), gfXYZEasting(OBSint(intOBSindx + 1, 2)), gfXYZNorthing(OBSint(intOBSindx + 1, 2)), gfXYZEasting(OBSint(intOBSindx + 2, 2)), gfXYZNorthing(OBSint(intOBSindx + 2, 2)), arce1, arcn1, arcz01, arccenx, arcceny, curveorder)


                                        e1r = gfXYZEasting(OBSint(intOBSindx, 2)) ' 1  start
                                        n1r = gfXYZNorthing(OBSint(intOBSindx, 2))
                                        z1r = gfXYZElevation(OBSint(intOBSindx, 2))
                                        If z1r = NULL_ELEVATION Then
                                            z1r = NULL_ELEVATION_USE_VALUE
                                        End If

                                        e2r = gfXYZEasting(OBSint(intOBSindx + 1, 2)) ' 2  center for the forward solution
                                        n2r = gfXYZNorthing(OBSint(intOBSindx + 1, 2))
                                        z2r = gfXYZElevation(OBSint(intOBSindx + 1, 2))

                                        e3r = gfXYZEasting(OBSint(intOBSindx + 2, 2)) '  3  end
                                        n3r = gfXYZNorthing(OBSint(intOBSindx + 2, 2))
                                        z3r = gfXYZElevation(OBSint(intOBSindx + 2, 2))
                                        If z3r = NULL_ELEVATION Then
                                            z3r = NULL_ELEVATION_USE_VALUE
                                        End If


                                    Else
                                        boolarc = False
                                    End If
                                End If
                            Else
                                'should be only items with beginning and end
                                'first arc in segment,  curve part is in don't show data
                                boolreverse = False
                                ' When the chain starts on a curve point, the arc runs through the
                                ' start of segment i, the start of segment i + 1 and the end of
                                ' segment i + 1.
                                If Not (gfXYZEasting(OBSint(intOBSindx, 1)) = 0 Or gfXYZNorthing(OBSint(intOBSindx, 1)) = 0 Or gfXYZEasting(OBSint(intOBSindx + 1, 1)) = 0 Or gfXYZNorthing(OBSint(intOBSindx + 1, 1)) = 0 Or gfXYZEasting(OBSint(intOBSindx + 1, 2)) = 0 Or gfXYZNorthing(OBSint(intOBSindx + 1, 2)) = 0 Or gsXYZDisplay(OBSint(intOBSindx, 1)) < 0 Or gsXYZDisplay(OBSint(intOBSindx + 1, 1)) < 0 Or gsXYZDisplay(OBSint(intOBSindx + 1, 2)) < 0) Then
                                    boolarc = CWBUtil.ComputeCenter(gfXYZEasting(OBSint(intOBSindx, 1)), gfXYZNorthing(OBSint(intOBSindx, 1)), gfXYZEasting(OBSint(intOBSindx + 1, 1)), gfXYZNorthing(OBSint(intOBSindx + 1, 1)), gfXYZEasting(OBSint(intOBSindx + 1, 2)), gfXYZNorthing(OBSint(intOBSindx + 1, 2)), arce1, arcn1, arcz01, arccenx, arcceny, curveorder)


                                    e1r = gfXYZEasting(OBSint(intOBSindx, 1)) ' 1  start
                                    n1r = gfXYZNorthing(OBSint(intOBSindx, 1))
                                    z1r = gfXYZElevation(OBSint(intOBSindx, 1))
                                    If z1r = NULL_ELEVATION Then
                                        z1r = NULL_ELEVATION_USE_VALUE
                                    End If

                                    e2r = gfXYZEasting(OBSint(intOBSindx + 1, 1)) ' 2  center for the forward solution
                                    n2r = gfXYZNorthing(OBSint(intOBSindx + 1, 1))
                                    z2r = gfXYZElevation(OBSint(intOBSindx + 1, 1))


                                    e3r = gfXYZEasting(OBSint(intOBSindx + 1, 2)) '  3  end
                                    n3r = gfXYZNorthing(OBSint(intOBSindx + 1, 2))
                                    z3r = gfXYZElevation(OBSint(intOBSindx + 1, 2))
                                    If z3r = NULL_ELEVATION Then
                                        z3r = NULL_ELEVATION_USE_VALUE
                                    End If

                                Else
                                    boolarc = False
                                End If
                            End If
                            ' Example: i = 5 with tstaelev = 0 gives 7, so chords 6 and 7 lie
                            ' under the arc; with tstaelev = 1 it gives 6, so chords 5 and 6.
                            intOBSindx = intOBSindx + ptaelev - 1 - tstaelev
                            If boolarc = False And boolreverse = False Then
                                'non curved portion
                                intNumOBSpts = intOBSindx - 1
                                ' If neither an arc nor a reverse curve was produced, the two
                                ' chord segments are drawn as plain lines.
                                For p1 = intNumOBSpts To intOBSindx
                                    'skip any missing points
                                    If Not (gfXYZEasting(OBSint(p1, 1)) = 0 Or gfXYZNorthing(OBSint(p1, 1)) = 0 Or gfXYZEasting(OBSint(p1, 2)) = 0 Or gfXYZNorthing(OBSint(p1, 2)) = 0 Or gsXYZDisplay(OBSint(p1, 1)) < 0 Or gsXYZDisplay(OBSint(p1, 2)) < 0) Then
                                        If gfXYZElevation(OBSint(p1, 1)) = NULL_ELEVATION Then
                                            arcz1 = NULL_ELEVATION_USE_VALUE
                                        Else
                                            arcz1 = gfXYZElevation(OBSint(p1, 1))
                                        End If
                                        If gfXYZElevation(OBSint(p1, 2)) = NULL_ELEVATION Then
                                            arcz2 = NULL_ELEVATION_USE_VALUE
                                        Else
                                            arcz2 = gfXYZElevation(OBSint(p1, 2))
                                        End If

                                        'RECURRENCE SETTING IS THE END LINE WHEN THEIRE IS NO FIRST LINE
                                        Call win.CWBLine(gfXYZEasting(OBSint(p1, 1)), gfXYZNorthing(OBSint(p1, 1)), arcz1, gfXYZEasting(OBSint(p1, 2)), gfXYZNorthing(OBSint(p1, 2)), arcz2, tstacolor, tstrtn, thickness, CStr(p1), obstag, 1, boolDisplay)
                                    End If
                                Next p1
                            End If
                        End If
                        ' A fitted arc replaces its two chords: segments intOBSindx - 1 and
                        ' intOBSindx are repainted in the background colour, then the chorded arc
                        ' is drawn from the stored start point to the stored end point.
                        If boolarc Then
                            Call win.CalculateSweep(deflangle, arcsweepdir, arcn1, arcz01, curveorder)
                            If gfXYZElevation(OBSint(intOBSindx - 1, 1)) = NULL_ELEVATION Then
                                arcz1 = NULL_ELEVATION_USE_VALUE
                            Else
                                arcz1 = gfXYZElevation(OBSint(intOBSindx - 1, 1))
                            End If
                            If gfXYZElevation(OBSint(intOBSindx - 1, 2)) = NULL_ELEVATION Then
                                arcz2 = NULL_ELEVATION_USE_VALUE
                            Else
                                arcz2 = gfXYZElevation(OBSint(intOBSindx - 1, 2))
                            End If
                            ' These cover lines keep the tag's thickness rather than zero, with an
                            ' empty tag and display False.
                            Call win.CWBLine(gfXYZEasting(OBSint(intOBSindx - 1, 1)), gfXYZNorthing(OBSint(intOBSindx - 1, 1)), arcz1, gfXYZEasting(OBSint(intOBSindx - 1, 2)), gfXYZNorthing(OBSint(intOBSindx - 1, 2)), arcz2, durcolor, tstrtn, thickness, CStr(intOBSindx - 1), "", 1, False)

                            If gfXYZElevation(OBSint(intOBSindx, 1)) = NULL_ELEVATION Then
                                arcz1 = NULL_ELEVATION_USE_VALUE
                            Else
                                arcz1 = gfXYZElevation(OBSint(intOBSindx, 1))
                            End If
                            If gfXYZElevation(OBSint(intOBSindx, 2)) = NULL_ELEVATION Then
                                arcz2 = NULL_ELEVATION_USE_VALUE
                            Else
                                arcz2 = gfXYZElevation(OBSint(intOBSindx, 2))
                            End If

                            Call win.CWBLine(gfXYZEasting(OBSint(intOBSindx, 1)), gfXYZNorthing(OBSint(intOBSindx, 1)), arcz1, gfXYZEasting(OBSint(intOBSindx, 2)), gfXYZNorthing(OBSint(intOBSindx, 2)), arcz2, durcolor, tstrtn, thickness, CStr(intOBSindx), "", 1, False)

                            ' The arc gets the visible colour, style, thickness and display flag
                            ' of the tag.
                            Call win.CWBArcChorded(arccenx, arcceny, 0.0#, arce1, arcsweepdir, e1r, n1r, z1r, e3r, n3r, z3r, tstacolor, tstrtn, thickness, obstag, 1, boolDisplay)
                        End If

                    End If
                ElseIf Not (gfXYZEasting(OBSint(intOBSindx, 1)) = 0 Or gfXYZNorthing(OBSint(intOBSindx, 1)) = 0 Or gfXYZEasting(OBSint(intOBSindx, 2)) = 0 Or gfXYZNorthing(OBSint(intOBSindx, 2)) = 0 Or gsXYZDisplay(OBSint(intOBSindx, 1)) < 0 Or gsXYZDisplay(OBSint(intOBSindx, 2)) < 0) Then
                    'line

                    If gfXYZElevation(OBSint(intOBSindx, 1)) = NULL_ELEVATION Then
                        arcz1 = NULL_ELEVATION_USE_VALUE
                    Else
                        arcz1 = gfXYZElevation(OBSint(intOBSindx, 1))
                    End If
                    If gfXYZElevation(OBSint(intOBSindx, 2)) = NULL_ELEVATION Then
                        arcz2 = NULL_ELEVATION_USE_VALUE
                    Else
                        arcz2 = gfXYZElevation(OBSint(intOBSindx, 2))
                    End If

                    ' A segment ending on a non-curve point is a single straight line, drawn only
                    ' when both end points are present and displayable.
                    Call win.CWBLine(gfXYZEasting(OBSint(intOBSindx, 1)), gfXYZNorthing(OBSint(intOBSindx, 1)), arcz1, gfXYZEasting(OBSint(intOBSindx, 2)), gfXYZNorthing(OBSint(intOBSindx, 2)), arcz2, tstacolor, tstrtn, thickness, CStr(intOBSindx), obstag, 1, boolDisplay)


                End If
            End If
            ' Clearing the flag limits it to the first segment of a tag, because it is set again
            ' only when the tag changes.
            tstaelev = 0
        Next intOBSindx
    End Sub

    ''' <summary>
    ''' Skips the first four coordinate blocks of the LSA file, parses the fifth into station arrays
    ''' while tracking plan and elevation bounds, then passes those bounds to every open view.
    ''' </summary>
    Public Sub Read_lsa_coords()
        '**********************************
        '   n is the current station
        '**********************************
        On Error GoTo lbl_Err
        ' **************************************************************************
        ' *
        ' * Purpose: Reads the station coordinates from the LSA file
        ' *
        ' *   SDMS
        ' *
        ' ***************************************************************************
        Dim nViewIndex As Integer


        Dim flgStationCoord As Short
        Dim strStationCoord As String
        Dim strStatProjCoord As String
        Dim strOBSCoord As String
        Dim strOBSProjCoord As String
        Dim flgEOF As Short
        Dim strIDrec As String
        Dim flgEOFproj As Short
        Dim flgEOFOBS As Short
        Dim flgEOFOBSproj As Short
        flgStationCoord = 0
        flgEOFOBS = 0
        flgEOFproj = 0
        flgEOFOBSproj = 0
        flgEOF = 0
        ' File number 1 stays open until one of the FileClose calls below; the name is the job
        ' name with ".LSA" appended.
        FileOpen(1, gsJob & ".LSA", OpenMode.Input) 'get the data from the station file

        'read rest of original station coordinate file
        Do While flgStationCoord <> 1 And Not EOF(1)
            strStationCoord = LineInput(1)
            ' Each block ends at a record whose last character is "1"; a record whose last
            ' character is not a digit, or an empty line, makes CShort fail and jumps to lbl_Err.
            flgStationCoord = CShort(Right(strStationCoord, 1))
        Loop
        ' The second block is read and skipped in the same way as the first.
        Do While flgEOFOBS <> 1 And Not EOF(1)
            strOBSCoord = LineInput(1)
            flgEOFOBS = CShort(Right(strOBSCoord, 1))
        Loop

        ' The third block is read and skipped in the same way.
        Do While flgEOFproj <> 1 And Not EOF(1)
            strStatProjCoord = LineInput(1)
            flgEOFproj = CShort(Right(strStatProjCoord, 1))
        Loop
        ' The fourth block is read and skipped; the block that follows holds the records parsed
        ' below.
        Do While flgEOFOBSproj <> 1 And Not EOF(1)
            strOBSProjCoord = LineInput(1)
            flgEOFOBSproj = CShort(Right(strOBSProjCoord, 1))
        Loop
        ' Minimums start at 50000000 so that the first valid easting or northing replaces them.
        maxN = 0
        maxE = 0
        maxZ = 0
        minN = 50000000
        minE = 50000000
        ' minZ and maxZ start at 0, so elevations of 12 and 30 give minZ 0 and maxZ 30; the lower
        ' bound drops below zero only for negative elevations.
        minZ = 0
        ' nPts and n both start at 1 and grow by one per record, so nPts ends one above the number
        ' of records read.
        nPts = 1

        n = 1
        strIDrec = ""
        'read the station file
        Do While flgEOF <> 1 And Not EOF(1)
            strIDrec = LineInput(1)

            ' An empty record ends parsing early: the file is closed, the user is told, and no
            ' view bounds are set.
            If strIDrec = "" Then
                FileClose(1) ' close remaining file
                MsgBox("No coordinates in lsa file - graphics will not be displayed")
                Exit Sub
            End If
            ' Fixed-column record: station name in columns 2 to 9, easting in 20 to 35, northing
            ' in 45 to 60; Val yields 0 for text that is not numeric.
            gsStation(n) = RTrim(Mid(strIDrec, 2, 8))
            gfEasting(n) = Val(Trim(Mid(strIDrec, 20, 16)))
            gfNorthing(n) = Val(Trim(Mid(strIDrec, 45, 16)))
            ' Stations with a zero easting or northing are kept in the arrays but do not affect
            ' the plan bounds.
            If gfEasting(n) <> 0 And gfNorthing(n) <> 0 Then
                If gfEasting(n) > maxE Then maxE = gfEasting(n)
                If gfNorthing(n) > maxN Then maxN = gfNorthing(n)
                If gfEasting(n) < minE Then minE = gfEasting(n)
                If gfNorthing(n) < minN Then minN = gfNorthing(n)
            End If
            ' Elevation bounds come from gfXYZElevation at the same index, not from this record,
            ' and zero elevations are ignored.
            If gfXYZElevation(n) <> 0 Then
                If gfXYZElevation(n) > maxZ Then maxZ = gfXYZElevation(n)
                If gfXYZElevation(n) < minZ Then minZ = gfXYZElevation(n)
            End If
            nPts = nPts + 1
            n = n + 1


            ' The last character of the record flags the end of the station block, as in the
            ' blocks skipped above.
            flgEOF = CShort(Right(strIDrec, 1))
        Loop

        FileClose(1)
        For nViewIndex = 1 To View.MaxDrawWin
            ' Only view slots that hold a window receive the bounds; empty slots are skipped.
            If Not View(nViewIndex) Is Nothing Then View(nViewIndex).CWBSetRealWorldBounds(minE, minN, minZ, maxE, maxN, maxZ)

        Next nViewIndex
' Reached both after normal completion and after any error; FileClose with no arguments closes
' every file opened with FileOpen, and the error itself is not reported.
lbl_Err:
        FileClose()

    End Sub

End Module
