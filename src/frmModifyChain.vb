' Edits chains stored in shared parallel segment arrays: OBSint holds the start and end point
' indices, OBStag holds the feature code, chain name and notes, and the display attributes sit
' alongside. The edits are reverse, break, insert gap, close, consolidate and copy, each with a
' matching undo routine. Each button stores a command code in gnModifyChainCommand and arms
' picking in View; the view then delivers pick results to this form as window messages, and
' WndProc turns them into calls on the edit methods. Every edit asks for confirmation, records an
' undo entry through AddCommandToUndo and appends a note to each segment it touches. Closing the
' form clears the shared command state and sends message 1044 to the calling form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class frmModifyChain
	Inherits System.Windows.Forms.Form
	''for use in sending a message to the calling window when this modeless dialog closes.

    Private nTbNdx As Integer
    ''' <summary>
    ''' Optional; when it is Nothing or already disposed, closing the form sends no message.
    ''' </summary>
    Dim frmMyCaller As Form ''Address of form to pass message to

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    ''' <summary>
    ''' Must be assigned before the form closes for the close notice to be sent; the form works
    ''' without it.
    ''' </summary>
    Public Property myCaller() As Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain storage for nTbNdx; its only effect is the lParam value of the close message.
    ''' </summary>
    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

	
    '************************************************************************
    '* Subroutine: btnBrkChain_Click                                        *
    '* Description:  Activate selection for Break Chain Option              *
    '*                                                                      *
    '* Arguments:  Standard Click Event Arguments                           *
    '*                                                                      *
    '************************************************************************
    Private Sub btnBrkChain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBrkChain.Click

        ' Code 2 sends the 1025 handler in WndProc down the segment-matching path that ends in
        ' BreakChain; clearing gnCurXYZIndex drops any pick left over from an earlier command.
        gnModifyChainCommand = 2
        gnCurXYZIndex = 0
        ' Break and gap arm selection with (48, False), while the whole-chain commands use (50,
        ' True); WndProc then matches the picked element against single segments for these two
        ' codes.
        View.ActivateSelect(48, 1, Me, False)
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Chain Segment"
    End Sub

    '************************************************************************
    '* Subroutine: btnClsChain_Click                                        *
    '* Description:  Activate selection for Close Chain Option              *
    '*                                                                      *
    '* Arguments:  Standard Click Event Arguments                           *
    '*                                                                      *
    '************************************************************************
    Private Sub btnClsChain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClsChain.Click

        ' Code 4 makes a 1025 pick call CloseChain on the chain found for the pick.
        gnModifyChainCommand = 4
        gnCurXYZIndex = 0
        View.ActivateSelect(50, 1, Me, True)
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Chain to Close"
    End Sub

    '************************************************************************
    '* Subroutine: btnConChain_Click                                        *
    '* Description:  Activate selection for Consolidate Chain Option        *
    '*                                                                      *
    '* Arguments:  Standard Click Event Arguments                           *
    '*                                                                      *
    '************************************************************************
    Private Sub btnConChain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnConChain.Click

        gnModifyChainCommand = 5
        gnCurXYZIndex = 0
        ' Resetting gnFirstChainIndex to 0 returns consolidate to its first-pick stage; WndProc
        ' stores the first pick here and calls ConsolidateChain only on the second pick.
        gnFirstChainIndex = 0
        View.ActivateSelect(50, 1, Me, True)
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select First Chain"
    End Sub

    '************************************************************************
    '* Subroutine: btnCpyChain_Click                                        *
    '* Description:  Activate selection for Copy Chain Option               *
    '*                                                                      *
    '* Arguments:  Standard Click Event Arguments                           *
    '*                                                                      *
    '************************************************************************
    Private Sub btnCpyChain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCpyChain.Click
        ' Code 6 makes a 1025 pick call CopyChain.
        gnModifyChainCommand = 6
        gnCurXYZIndex = 0
        View.ActivateSelect(50, 1, Me, True)
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Chain to Copy"
    End Sub

    '************************************************************************
    '* Subroutine: btnGapChain_Click                                        *
    '* Description:  Activate selection for Insert Gap Option               *
    '*                                                                      *
    '* Arguments:  Standard Click Event Arguments                           *
    '*                                                                      *
    '************************************************************************
    Private Sub btnGapChain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGapChain.Click
        ' Code 3 shares the break setup, so the same segment-matching path in WndProc is used and
        ' only the final call, InsertGapChain, differs.
        gnModifyChainCommand = 3
        gnCurXYZIndex = 0
        View.ActivateSelect(48, 1, Me, False)
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Chain Segment"
    End Sub

    '************************************************************************
    '* Subroutine: btnRevChain_Click                                        *
    '* Description:  Activate selection for Reverse Chain Option            *
    '*                                                                      *
    '* Arguments:  Standard Click Event Arguments                           *
    '*                                                                      *
    '************************************************************************
    Private Sub btnRevChain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRevChain.Click
        ' Code 1 selects ReverseChain in WndProc; ReverseChain also calls this handler on exit to
        ' stay in reverse mode.
        gnModifyChainCommand = 1
        gnCurXYZIndex = 0
        View.ActivateSelect(50, 1, Me, True)
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Chain to Reverse"
    End Sub
	
    '************************************************************************
    '* Subroutine: frmModifyChain_Load                                      *
    '* Description:  Performs load functionality for frmModifyChain         *
    '*               Activate selection for Reverse Chain Option            *
    '*                                                                      *
    '* Arguments:  Standard Load Event Arguments                            *
    '*                                                                      *
    '************************************************************************
    Private Sub frmModifyChain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Repeats btnRevChain_Click so that reverse mode is armed as soon as the dialog opens,
        ' before any button is pressed.
        gnModifyChainCommand = 1
        gnCurXYZIndex = 0
        View.ActivateSelect(50, 1, Me, True)
        View.ClearStatusBar()
        View.StatusBar1.Items(0).Text = "Select Chain to Reverse"
    End Sub

    '************************************************************************
    '* Subroutine: frmModifyChain_FormClosed                                *
    '* Description:  Performs cleanup after the form closes.  Resets modify *
    '*               command variables, resets status bar                   *
    '*                                                                      *
    '* Arguments:  Standard FormClosed Event Arguments                      *
    '*                                                                      *
    '************************************************************************
    Private Sub frmModifyChain_FormClosed(ByVal eventsender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' With the code at 0, no branch of the 1025 handler in WndProc runs an edit, even if a
        ' late pick message arrives.
        gnModifyChainCommand = 0
        gnCurXYZIndex = 0
        ' Both checks matter: the caller is optional, and reading Handle on a disposed form
        ' throws.
        If Not frmMyCaller Is Nothing Then
            If frmMyCaller.IsDisposed = False Then
                ' The caller receives this form's TbNdx value as lParam, with wParam 0.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        View.ClearStatusBar()
        ' Ends the picking that the buttons and the Load handler armed in View.
        View.DeactivateSelect()
    End Sub

    '************************************************************************
    '* Subroutine: ReverseChain                                             *
    '* Description:  Reverses the order of a Chain and the direction of     *
    '*               the vectors                                            *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub ReverseChain(ByRef nNdx As Integer)

        Dim bFound As Boolean
        Dim i As Integer
        Dim nStart As Integer
        Dim nNumSegments As Integer
        Dim nEndSeg As Integer
        Dim nSeg As Integer
        Dim nTempINT As Short
        Dim sTempTAG As String
        Dim segINT(0, 2) As Short


        ' Indices outside 1..total_obs_segments are rejected before OBStag is read for the prompt;
        ' WndProc passes -1 for a failed lookup, so that value is covered as well.
        If nNdx < 1 Or nNdx > total_obs_segments Then
            MsgBox("Select a valid Chain segment")
            GoTo ExitSub
        End If

        If MsgBox("Select OK to Reverse Chain: " & OBStag(nNdx, 1), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            GoTo ExitSub
        End If

        ' Fills nStart and nNumSegments ByRef with the first row and row count of the chain that
        ' contains nNdx; on failure nothing is changed.
        bFound = FindChainSegments(nNdx, nStart, nNumSegments)
        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx, 1))
            GoTo ExitSub
        End If

        ' Logged with the picked row; UndoReverseChain applies the same swap-and-reverse again,
        ' which restores the original order because the operation is its own inverse.
        AddCommandToUndo("ReverseChain", nNdx)

        ' The chain occupies a contiguous block of rows; for example nStart 10 and 3 segments give
        ' nEndSeg 12.
        nEndSeg = nStart + nNumSegments - 1
        sTempTAG = ""
        If nNumSegments > 1 Then
            ' segINT is used 1-based here (row 0 is unused), so it needs nNumSegments + 1 rows.
            ReDim segINT(nNumSegments, 2)
            nSeg = 1
            For i = nStart To nEndSeg
                segINT(nSeg, 1) = OBSint(i, 1)
                segINT(nSeg, 2) = OBSint(i, 2)
                nSeg = nSeg + 1
            Next i
            nSeg = 1
            ' The rows are written back in reverse order with their endpoints swapped. With rows
            ' 10..12 holding (a,b) (b,c) (c,d), row 12 gets (b,a), row 11 gets (c,b) and row 10
            ' gets (d,c), so the chain now runs d-c-b-a.
            For i = nEndSeg To nStart Step -1
                OBSint(i, 1) = segINT(nSeg, 2)
                OBSint(i, 2) = segINT(nSeg, 1)
                ' A "~" separator is added once an existing note has been seen, and the reverse
                ' note is then appended to each row of the chain.
                If Len(OBStag(i, 2)) > 0 Then
                    sTempTAG = "~"
                End If
                OBStag(i, 2) = OBStag(i, 2) & sTempTAG & "CM:COGO EDITED CHAIN - REVERSE CHAIN"
                nSeg = nSeg + 1
            Next i
        ElseIf nNumSegments = 1 Then
            ' A one-row chain needs no reordering, so only its two endpoints are swapped.
            nTempINT = OBSint(nStart, 1)
            OBSint(nStart, 1) = OBSint(nStart, 2)
            OBSint(nStart, 2) = nTempINT
            If Len(OBStag(nStart, 2)) > 0 Then
                sTempTAG = "~"
            End If
            OBStag(nStart, 2) = OBStag(nStart, 2) & sTempTAG & "CM:COGO EDITED CHAIN - REVERSE CHAIN"
        End If
        ' Reached only when the arrays were changed; the invalid, cancelled and not-found paths
        ' all jump past this line to ExitSub.
        gbSaveOBSFile = True
ExitSub:
        ' Every path re-arms reverse mode through the button handler, which clears gnCurXYZIndex
        ' and resets the prompt, and then redraws.
        btnRevChain_Click(btnRevChain, New System.EventArgs())
        ReDraw(0)
    End Sub

    '************************************************************************
    '* Subroutine: CopyChain                                                *
    '* Description:  Create a duplicate of the selected chain              *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub CopyChain(ByRef nNdx As Integer)

        Dim bFound As Boolean
        Dim i As Integer
        Dim k As Integer
        Dim nStartSeg As Integer
        Dim nSegs As Integer
        Dim nEndSeg As Integer
        Dim sNextPrefix As String
        Dim nNewNum As Integer

        Dim sTempTAG As String
        Dim frmEditor As frmChainEditor

        Dim segINT(0, 2) As Short
        Dim segDISPLAY() As Short
        Dim segCOLOR() As Integer
        Dim segLINESTYLE() As Short
        Dim segLINEWEIGHT() As Short
        Dim segUSECURRENT() As Short
        Dim segTAG(0, 2) As String

        ' Confirms first and looks up the chain afterwards, so a cancel leaves everything
        ' untouched.
        If MsgBox("Select OK to Copy Chain: " & OBStag(nNdx, 1), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            GoTo ExitSub
        End If

        bFound = FindChainSegments(nNdx, nStartSeg, nSegs)

        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx, 1))
            GoTo ExitSub
        End If

        nEndSeg = nStartSeg + nSegs - 1


        ' All per-row data of the source chain is buffered 0-based into the seg arrays before any
        ' new rows are written.
        If nSegs > 0 Then
            ReDim segINT(nSegs, 2)
            ReDim segDISPLAY(nSegs)
            ReDim segCOLOR(nSegs)
            ReDim segLINESTYLE(nSegs)
            ReDim segLINEWEIGHT(nSegs)
            ReDim segUSECURRENT(nSegs)
            ReDim segTAG(nSegs, 2)
            k = 0
            For i = nStartSeg To nEndSeg
                segINT(k, 1) = OBSint(i, 1)
                segINT(k, 2) = OBSint(i, 2)
                segDISPLAY(k) = OBSDisplay(i)
                segCOLOR(k) = OBSColor(i)
                segLINESTYLE(k) = OBSLineStyle(i)
                segLINEWEIGHT(k) = OBSLineWeight(i)
                segUSECURRENT(k) = OBSUseCurrent(i)
                segTAG(k, 0) = OBStag(i, 0)
                segTAG(k, 1) = OBStag(i, 1)
                segTAG(k, 2) = OBStag(i, 2)
                k = k + 1
            Next i
            sNextPrefix = ""
            ' Only the prefix returned from the source chain name is kept; the returned number is
            ' replaced at once by GetNextChainNumber, which gives the copy a fresh name under the
            ' same prefix.
            GetPrefixAndNumber(OBStag(nNdx, 1), sNextPrefix, nNewNum)
            nNewNum = GetNextChainNumber(sNextPrefix)
            sTempTAG = ""

            k = 0
            ' The copy is appended after the last used row. For example, with total_obs_segments
            ' 100 and a 3-row source, the copy fills rows 101..103.
            For i = total_obs_segments + 1 To total_obs_segments + nSegs
                OBSint(i, 1) = segINT(k, 1)
                OBSint(i, 2) = segINT(k, 2)
                OBSDisplay(i) = segDISPLAY(k)
                OBSColor(i) = segCOLOR(k)
                OBSLineStyle(i) = segLINESTYLE(k)
                OBSLineWeight(i) = segLINEWEIGHT(k)
                OBSUseCurrent(i) = segUSECURRENT(k)
                OBStag(i, 0) = segTAG(k, 0)
                ' Each copied row is renamed; Trim removes the leading space that Str adds to
                ' positive numbers, so prefix "C" and number 7 give "C7".
                OBStag(i, 1) = Trim(sNextPrefix) & Trim(Str(nNewNum))
                If Len(segTAG(k, 2)) > 0 Then
                    sTempTAG = "~"
                End If
                OBStag(i, 2) = segTAG(k, 2) & sTempTAG & "CM:COGO GENERATED CHAIN - COPY CHAIN"
                ' Zone and description are read straight from the source rows, which is valid
                ' because the source lies below the append region and is not moved.
                OBSAttribZone(i) = OBSAttribZone(nStartSeg + k)
                OBSDescription(i) = OBSDescription(nStartSeg + k)
                k = k + 1
            Next i
            ' Logged with the first new row (101 in the example) before the total is raised;
            ' UndoCopyChain walks forward from that row.
            AddCommandToUndo("CopyChain", total_obs_segments + 1)
            total_obs_segments = total_obs_segments + nSegs
            ' OBSsegcnt is kept equal to total_obs_segments after the append.
            OBSsegcnt = total_obs_segments
            gbSaveOBSFile = True

            ' Called after the new name has been used, so the next copy or break under this prefix
            ' takes a later number.
            SetNextChainNumber(sNextPrefix)
            ' Opens a chain editor on the new chain with its number field locked, so the generated
            ' name stays as it is.
            frmEditor = New frmChainEditor
            frmEditor.txtChainNumber.Text = Trim(sNextPrefix) & Trim(Str(nNewNum))
            frmEditor.UsrctlFeatureCode1.lblOption.Text = "Chains All w/None"
            If Not frmEditor.Visible Then
                frmEditor.Show(View)
            End If
            ' nNdx is ByRef, so the caller's variable (gnCurXYZIndex when called from WndProc) now
            ' points at the copy.
            nNdx = FindChainIndex(Trim(sNextPrefix) & Trim(Str(nNewNum)))

            ''update the chain editor with this Chain data
            frmEditor.UpdateChainEditorFields(nNdx)
            ' A nonzero gnFirstChainIndex makes the 1028 handler in WndProc prompt "Select Point".
            gnFirstChainIndex = nNdx
            frmEditor.txtChainNumber.Enabled = False
        End If
' Unlike the other edits, no button handler runs at exit, so the command code, gnCurXYZIndex and
' gnFirstChainIndex keep their values after the redraw.
ExitSub:
        ReDraw(0)
    End Sub

    '************************************************************************
    '* Subroutine: BreakChain                                               *
    '* Description:  Break a Chain into two Chains.  New Chain's arcs are   *
    '*               attached to original Chain's nodes. Chain to break     *
    '*               specified by nNdx.                                     *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub BreakChain(ByRef nNdx As Integer)

        Dim bFound As Boolean
        Dim i As Integer
        Dim nStart As Integer
        Dim nNumSegments As Integer
        Dim nEndSeg As Integer
        Dim sPrefix As String
        Dim nNewNum As Integer
        Dim sTempTAG As String

        ' The chain is located before validation because the first/last check needs its bounds.
        bFound = FindChainSegments(nNdx, nStart, nNumSegments)

        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx, 1) & ".  Break Failed")
            GoTo ExitSub
        End If

        nEndSeg = nStart + nNumSegments - 1

        ' Only interior rows can be broken. A chain in rows 10..15 accepts picks in 11..14.
        If nNdx = nEndSeg Or nNdx = nStart Then
            MsgBox("Cannot Break Chain on First or Last segment")
            GoTo ExitSub
        End If

       If MsgBox("Select OK to Break Chain: " & OBStag(nNdx, 1), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            GoTo ExitSub
        End If


        ' The undo entry is recorded before any row is changed; its chain name is overwritten
        ' later with the new chain's name.
        AddCommandToUndo("BreakChain", nNdx)
        ' From here on the code treats row nNdx as the first row after the break and nNdx - 1 as
        ' the last row kept in the original chain.
        RemoveChainSegments(nNdx, 1)
        sTempTAG = ""
        ' Rows nStart..nNdx get the break note; nNdx is also noted again below as the first row of
        ' the new chain.
        For i = nStart To nNdx
            If Len(OBStag(i, 2)) > 0 Then
                sTempTAG = "~"
            End If
            OBStag(i, 2) = OBStag(i, 2) & sTempTAG & "CM:COGO EDITED CHAIN - BREAK CHAIN"
        Next i
        sPrefix = ""
        ' The new name reuses the prefix of the picked chain; the number comes from
        ' GetNextChainNumber.
        GetPrefixAndNumber(OBStag(nNdx, 1), sPrefix, nNewNum)
        nNewNum = GetNextChainNumber(sPrefix)

        'change the chain name for the new chain
        i = nNdx
        sTempTAG = ""
        ' Renames rows from nNdx onward while they still carry the name of row nNdx - 1, the
        ' retained part. For example, if chain C5 fills rows 10..14 after the removal and the
        ' break is at 12, rows 12..14 become the new chain.
        Do While OBStag(i, 1) = OBStag(nNdx - 1, 1) And i <= total_obs_segments
            OBStag(i, 1) = Trim(sPrefix) & Trim(Str(nNewNum))
            If Len(OBStag(i, 2)) > 0 Then
                sTempTAG = "~"
            End If
            OBStag(i, 2) = OBStag(i, 2) & sTempTAG & "CM:COGO GENERATED CHAIN - BREAK CHAIN"
            i = i + 1
        Loop
        ' UndoBreakChain compares picked names against this value to tell which half of the break
        ' was picked.
        Undo(nLastUndoItem).sChainName = OBStag(nNdx, 1)
        gbSaveOBSFile = True

        ' Reached only on a completed break, so a refused or cancelled break does not use up a
        ' chain number.
        SetNextChainNumber(sPrefix)
ExitSub:
        ' Re-arms break mode so another segment can be picked straight away.
        btnBrkChain_Click(btnBrkChain, New System.EventArgs())
        ReDraw(0)
    End Sub


    '************************************************************************
    '* Subroutine: InsertGapChain                                           *
    '* Description:  Insert a Gap in a Chain.  Chain to gap        *
    '*               specified by nNdx.                                     *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub InsertGapChain(ByRef nNdx As Integer)

        Dim bFound As Boolean
        Dim i As Integer
        Dim nStart As Integer
        Dim nNumSegments As Integer
        Dim nEndSeg As Integer
        Dim sTempTAG As String

        bFound = FindChainSegments(nNdx, nStart, nNumSegments)

        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx, 1))
            GoTo ExitSub
        End If


        nEndSeg = nStart + nNumSegments - 1

        ' As with break, gaps are only allowed in interior rows.
        If nNdx = nEndSeg Or nNdx = nStart Then
            MsgBox("Cannot Insert Gap in First or Last segment")
            GoTo ExitSub
        End If

        If MsgBox("Select OK to Insert Gap in Chain: " & OBStag(nNdx, 1), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            GoTo ExitSub
        End If

        ' The undo entry is keyed to the picked row; UndoGapChain removes row nNdx + 1 from that
        ' same index.
        AddCommandToUndo("GapChain", nNdx)

        ' A row is opened after the picked segment. The code then reads nNdx + 2 as the segment
        ' that followed the pick. The picked segment's end and the new row's start are set to 0,
        ' and the new row ends at the start point of that following segment.
        InsertChainSegments(nNdx + 1, 1)
        OBSint(nNdx, 2) = 0
        OBSint(nNdx + 1, 1) = 0
        OBSint(nNdx + 1, 2) = OBSint(nNdx + 2, 1)

        sTempTAG = ""
        ' The note loop runs one row past the old end because the chain has grown by one row.
        For i = nStart To nEndSeg + 1
            If Len(OBStag(i, 2)) > 0 Then
                sTempTAG = "~"
            End If
            OBStag(i, 2) = OBStag(i, 2) & sTempTAG & "CM:COGO EDITED CHAIN - INSERT GAP IN CHAIN"
        Next i
        gbSaveOBSFile = True
ExitSub:
        btnGapChain_Click(btnGapChain, New System.EventArgs())
        ReDraw(0)
    End Sub

    '************************************************************************
    '* Subroutine: CloseChain                                               *
    '* Description:  Close the selected chain.  Chain to close  identified *
    '*               by nNdx.                                               *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub CloseChain(ByRef nNdx As Integer)

        Dim bFound As Boolean
        Dim i As Integer
        Dim nStart As Integer
        Dim nNumSegments As Integer
        Dim nEndSeg As Integer
        Dim sTempTAG As String


        ' Confirms before the lookup, so a cancel skips everything.
        If MsgBox("Select OK to Close Chain: " & OBStag(nNdx, 1), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            GoTo ExitSub
        End If

        bFound = FindChainSegments(nNdx, nStart, nNumSegments)

        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx, 1))
            GoTo ExitSub
        End If

        ' UndoCloseChain later removes the last row of the chain found from this index, which is
        ' the closing row added here.
        AddCommandToUndo("CloseChain", nNdx)

        nEndSeg = nStart + nNumSegments - 1
        ' The counts are raised first so that the shift loop below starts at the new top row.
        total_obs_segments = total_obs_segments + 1
        OBSsegcnt = OBSsegcnt + 1
        ' Shifts every row after the chain one place down, working from the top so no row is
        ' overwritten before it is copied. The last pass copies row nEndSeg into nEndSeg + 1, so
        ' the closing row starts as a duplicate of the chain's last row and inherits its name,
        ' feature code and attributes.
        For i = total_obs_segments To nEndSeg + 1 Step -1
            OBSint(i, 1) = OBSint(i - 1, 1)
            OBSint(i, 2) = OBSint(i - 1, 2)
            OBSDisplay(i) = OBSDisplay(i - 1)
            OBSColor(i) = OBSColor(i - 1)
            OBSLineStyle(i) = OBSLineStyle(i - 1)
            OBSLineWeight(i) = OBSLineWeight(i - 1)
            OBSUseCurrent(i) = OBSUseCurrent(i - 1)
            OBStag(i, 0) = OBStag(i - 1, 0)
            OBStag(i, 1) = OBStag(i - 1, 1)
            OBStag(i, 2) = OBStag(i - 1, 2)
        Next i
        ' Joins the chain's last end point to its first start point. For example, rows (a,b) (b,c)
        ' (c,d) get a new row (d,a).
        OBSint(nEndSeg + 1, 1) = OBSint(nEndSeg, 2)
        OBSint(nEndSeg + 1, 2) = OBSint(nStart, 1)

        sTempTAG = ""
        For i = nStart To nEndSeg + 1
            If Len(OBStag(i, 2)) > 0 Then
                sTempTAG = "~"
            End If
            OBStag(i, 2) = OBStag(i, 2) & sTempTAG & "CM:COGO EDITED CHAIN - CLOSE CHAIN"
        Next i


        gbSaveOBSFile = True
ExitSub:
        btnClsChain_Click(btnClsChain, New System.EventArgs())
        ReDraw(0)

    End Sub


    '************************************************************************
    '* Subroutine: ConsolidateChain                                        *
    '* Description:  Consolidate two different chains into one chain.  The *
    '*               second chain is appended to the first chain and takes  *
    '*               the attributes of the first chain.                     *
    '*                                                                      *
    '* Arguments:  nNdx1, nNdx2                                             *
    '*                                                                      *
    '************************************************************************
    Public Sub ConsolidateChain(ByRef nNdx1 As Integer, ByRef nNdx2 As Integer)
        Dim i As Integer
        Dim k As Integer

        Dim nStartSeg1 As Integer
        Dim nStartSeg2 As Integer
        Dim nNumSeg1 As Integer
        Dim nNumSeg2 As Integer
        Dim nEndSeg1 As Integer
        Dim nEndSeg2 As Integer

        Dim bFound As Boolean
        Dim sTempTAG As String
        Dim segINT(0, 2) As Short
        Dim segDISPLAY() As Short
        Dim segCOLOR() As Integer
        Dim segLINESTYLE() As Short
        Dim segLINEWEIGHT() As Short
        Dim segUSECURRENT() As Short
        Dim segTAG(0, 2) As String

        ' Names are compared rather than indices, so two picks on the same chain are refused even
        ' when they fall on different rows.
        If OBStag(nNdx1, 1) = OBStag(nNdx2, 1) Then
            MsgBox("Please select two different chains.  Unable to Consolidate the same chain.")
            GoTo ExitSub
        End If

        ' Both chains are located before the prompt so that a failed lookup is reported before any
        ' confirmation is asked for.
        bFound = FindChainSegments(nNdx1, nStartSeg1, nNumSeg1)
        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx1, 1) & ".  Consolidate Failed")
            GoTo ExitSub
        End If
        nEndSeg1 = nStartSeg1 + nNumSeg1 - 1
        bFound = FindChainSegments(nNdx2, nStartSeg2, nNumSeg2)
        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx2, 1) & ".  Consolidate Failed")
            GoTo ExitSub
        End If
        nEndSeg2 = nStartSeg2 + nNumSeg2 - 1

        If MsgBox("Select OK to Consolidate Chains: " & OBStag(nNdx1, 1) & " And " & OBStag(nNdx2, 1), MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            GoTo ExitSub
        End If

        ' The undo entry is keyed to the second chain; the chain name and row count are
        ' overwritten near the end of this method.
        AddCommandToUndo("ConsolidateChain", nNdx2)

        ' The second chain is buffered 0-based so that its rows can be removed and then re-added
        ' after the first chain.
        ReDim segINT(nNumSeg2, 2)
        ReDim segDISPLAY(nNumSeg2)
        ReDim segCOLOR(nNumSeg2)
        ReDim segLINESTYLE(nNumSeg2)
        ReDim segLINEWEIGHT(nNumSeg2)
        ReDim segUSECURRENT(nNumSeg2)
        ReDim segTAG(nNumSeg2, 2)

        k = 0
        For i = nStartSeg2 To nEndSeg2
            segINT(k, 1) = OBSint(i, 1)
            segINT(k, 2) = OBSint(i, 2)
            segDISPLAY(k) = OBSDisplay(i)
            segCOLOR(k) = OBSColor(i)
            segLINESTYLE(k) = OBSLineStyle(i)
            segLINEWEIGHT(k) = OBSLineWeight(i)
            segUSECURRENT(k) = OBSUseCurrent(i)
            segTAG(k, 0) = OBStag(i, 0)
            segTAG(k, 1) = OBStag(i, 1)
            segTAG(k, 2) = OBStag(i, 2)
            k = k + 1
        Next i


        ' Removes the second chain by pulling later rows up by nNumSeg2, stopping once the source
        ' row passes total_obs_segments. The total is not lowered here; the top nNumSeg2 rows keep
        ' stale values until the shift below overwrites them.
        For i = nStartSeg2 To total_obs_segments
            If i + nNumSeg2 <= total_obs_segments Then
                OBSint(i, 1) = OBSint(i + nNumSeg2, 1)
                OBSint(i, 2) = OBSint(i + nNumSeg2, 2)
                OBSDisplay(i) = OBSDisplay(i + nNumSeg2)
                OBSColor(i) = OBSColor(i + nNumSeg2)
                OBSLineStyle(i) = OBSLineStyle(i + nNumSeg2)
                OBSLineWeight(i) = OBSLineWeight(i + nNumSeg2)
                OBSUseCurrent(i) = OBSUseCurrent(i + nNumSeg2)
                OBStag(i, 0) = OBStag(i + nNumSeg2, 0)
                OBStag(i, 1) = OBStag(i + nNumSeg2, 1)
                OBStag(i, 2) = OBStag(i + nNumSeg2, 2)
            Else
                Exit For
            End If
        Next i

        ' If the first chain lay after the second, removing the second moved it up by nNumSeg2
        ' rows.
        If nNdx1 > nNdx2 Then
            nStartSeg1 = nStartSeg1 - nNumSeg2
            nEndSeg1 = nEndSeg1 - nNumSeg2
        End If

        ' The net change is one row: nNumSeg2 rows were removed and nNumSeg2 + 1 are re-added.
        total_obs_segments = total_obs_segments + 1
        OBSsegcnt = OBSsegcnt + 1
        ' Opens a gap of nNumSeg2 + 1 rows after the first chain. For example, chain 1 in 10..12,
        ' chain 2 in 20..21 and a total of 30: after the removal the total becomes 31, rows 13..28
        ' move to 16..31, and rows 13..15 are filled below.
        For i = total_obs_segments To nEndSeg1 + nNumSeg2 + 1 Step -1
            OBSint(i, 1) = OBSint(i - (nNumSeg2 + 1), 1)
            OBSint(i, 2) = OBSint(i - (nNumSeg2 + 1), 2)
            OBSDisplay(i) = OBSDisplay(i - (nNumSeg2 + 1))
            OBSColor(i) = OBSColor(i - (nNumSeg2 + 1))
            OBSLineStyle(i) = OBSLineStyle(i - (nNumSeg2 + 1))
            OBSLineWeight(i) = OBSLineWeight(i - (nNumSeg2 + 1))
            OBSUseCurrent(i) = OBSUseCurrent(i - (nNumSeg2 + 1))
            OBStag(i, 0) = OBStag(i - (nNumSeg2 + 1), 0)
            OBStag(i, 1) = OBStag(i - (nNumSeg2 + 1), 1)
            OBStag(i, 2) = OBStag(i - (nNumSeg2 + 1), 2)
        Next i
        ' The row right after the first chain becomes the joining segment. It runs from the first
        ' chain's last end point to the start point of the second chain's first buffered row.
        nEndSeg1 = nEndSeg1 + 1
        OBSint(nEndSeg1, 1) = OBSint(nEndSeg1 - 1, 2)
        OBSint(nEndSeg1, 2) = segINT(0, 1)
        ' The joining row takes the feature code, name, notes and attributes of the first chain's
        ' first row.
        OBSDisplay(nEndSeg1) = OBSDisplay(nStartSeg1)
        OBSColor(nEndSeg1) = OBSColor(nStartSeg1)
        OBSLineStyle(nEndSeg1) = OBSLineStyle(nStartSeg1)
        OBSLineWeight(nEndSeg1) = OBSLineWeight(nStartSeg1)
        OBSUseCurrent(nEndSeg1) = OBSUseCurrent(nStartSeg1)
        OBStag(nEndSeg1, 0) = OBStag(nStartSeg1, 0)
        OBStag(nEndSeg1, 1) = OBStag(nStartSeg1, 1)
        OBStag(nEndSeg1, 2) = OBStag(nStartSeg1, 2)

        k = 0
        ' The buffered rows keep their own endpoints but take the first chain's attributes and
        ' name, so the result is a single chain.
        For i = nEndSeg1 + 1 To nEndSeg1 + nNumSeg2
            OBSint(i, 1) = segINT(k, 1)
            OBSint(i, 2) = segINT(k, 2)
            OBSDisplay(i) = OBSDisplay(nStartSeg1)
            OBSColor(i) = OBSColor(nStartSeg1)
            OBSLineStyle(i) = OBSLineStyle(nStartSeg1)
            OBSLineWeight(i) = OBSLineWeight(nStartSeg1)
            OBSUseCurrent(i) = OBSUseCurrent(nStartSeg1)
            OBStag(i, 0) = OBStag(nStartSeg1, 0)
            OBStag(i, 1) = OBStag(nStartSeg1, 1)
            OBStag(i, 2) = OBStag(nStartSeg1, 2)
            k = k + 1
        Next i

        ' Stores the surviving chain name and its original row count; UndoConsolidateChain adds
        ' these to locate the joining row.
        Undo(nLastUndoItem).sChainName = OBStag(nEndSeg1, 1)
        Undo(nLastUndoItem).nNumberOfSegments = nNumSeg1
        sTempTAG = ""

        For i = nStartSeg1 To nEndSeg1 + nNumSeg2
            If Len(OBStag(i, 2)) > 0 Then
                sTempTAG = "~"
            End If
            OBStag(i, 2) = OBStag(i, 2) & sTempTAG & "CM:COGO EDITED CHAIN - CONSOLIDATE CHAIN"
        Next i

        gbSaveOBSFile = True
ExitSub:
        btnConChain_Click(btnConChain, New System.EventArgs())
        ReDraw(0)
    End Sub

    '************************************************************************
    '* Subroutine: UndoBreakChain                                           *
    '* Description:  Undo the specific Break Chain command.  Connect the    *
    '*               two separate chains from the break                     *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub UndoBreakChain(ByRef nNdx As Integer)
        Dim bFound As Boolean
        Dim i As Integer
        Dim k As Integer
        Dim j As Integer
        Dim nStart As Integer
        Dim nNumSegments As Integer
        Dim nEndSeg As Integer
        Dim nNumPrevSegs As Integer
        Dim nStartNextChain As Integer
        Dim sTempChainID As String
        Dim nNextChainIDX As Integer
        Dim nStartPrevChain As Integer

        Dim nPrevChainEndSeg As Integer
        Dim segINT(0, 2) As Short
        Dim segDISPLAY() As Short
        Dim segCOLOR() As Integer
        Dim segLINESTYLE() As Short
        Dim segLINEWEIGHT() As Short
        Dim segUSECURRENT() As Short
        Dim segTAG(0, 2) As String

        ' Locates the chain of the picked row; the else branch below repeats the lookup for the
        ' previous chain.
        bFound = FindChainSegments(nNdx, nStart, nNumSegments)

        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx, 1) & ".  Undo Break Failed")
            Exit Sub
        End If

        ' insert a placeholder fake segment for the added chain segment
        If OBStag(nNdx, 1) = Undo(nLastUndoItem).sChainName Then
            ' When the picked row belongs to the chain named in the undo entry (the new chain), a
            ' row is inserted at nNdx to bridge the end of row nNdx - 1 to the start of row nNdx +
            ' 1, taking its attributes and name from nNdx - 1.
            InsertChainSegments(nNdx, 1)
            OBSint(nNdx, 1) = OBSint(nNdx - 1, 2)
            OBSint(nNdx, 2) = OBSint(nNdx + 1, 1)
            OBSDisplay(nNdx) = OBSDisplay(nNdx - 1)
            OBSColor(nNdx) = OBSColor(nNdx - 1)
            OBSLineStyle(nNdx) = OBSLineStyle(nNdx - 1)
            OBSLineWeight(nNdx) = OBSLineWeight(nNdx - 1)
            OBSUseCurrent(nNdx) = OBSUseCurrent(nNdx - 1)
            OBStag(nNdx, 0) = OBStag(nNdx - 1, 0)
            OBStag(nNdx, 1) = OBStag(nNdx - 1, 1)
            OBStag(nNdx, 2) = OBStag(nNdx - 1, 2)
            ' The new chain's rows after the bridge are renamed back to the retained chain's name,
            ' so the two parts form one chain again.
            i = nNdx + 1
            sTempChainID = OBStag(nNdx + 1, 1)
            Do While OBStag(i, 1) = sTempChainID And i <= total_obs_segments
                OBStag(i, 1) = OBStag(nNdx, 1)
                i = i + 1
            Loop
        Else
            ''Need to re-constitute previous chain
            nStartPrevChain = nNdx - 1
            ' Otherwise row nNdx - 1 is treated as part of the retained chain; nStart and
            ' nNumPrevSegs are reused to hold its bounds.
            bFound = FindChainSegments(nStartPrevChain, nStart, nNumPrevSegs)
            If Not bFound Then
                MsgBox("Unable to find Chain: " & OBStag(nStartPrevChain, 1) & ".  Undo Break Failed")
                Exit Sub
            End If
            ''mark end of previous chain
            nPrevChainEndSeg = nStart + nNumPrevSegs - 1

            ' The new chain is found by the name the break stored in the undo entry, not by the
            ' pick.
            nNextChainIDX = FindChainIndex(Undo(nLastUndoItem).sChainName)
            'Get Number of segments in next chain
            bFound = FindChainSegments(nNextChainIDX, nStartNextChain, nNumSegments)

            If Not bFound Then
                MsgBox("Unable to find Chain: " & OBStag(nNextChainIDX, 1) & ".  Undo Break Failed")
                Exit Sub
            End If
            nEndSeg = nStartNextChain + nNumSegments - 1

            ' From here on the steps match ConsolidateChain: buffer the new chain, remove its
            ' rows, open a gap after the retained chain, add a joining row and re-add the buffered
            ' rows.
            ReDim segINT(nNumSegments, 2)
            ReDim segDISPLAY(nNumSegments)
            ReDim segCOLOR(nNumSegments)
            ReDim segLINESTYLE(nNumSegments)
            ReDim segLINEWEIGHT(nNumSegments)
            ReDim segUSECURRENT(nNumSegments)
            ReDim segTAG(nNumSegments, 2)
            k = 0
            For j = nStartNextChain To nEndSeg
                segINT(k, 1) = OBSint(j, 1)
                segINT(k, 2) = OBSint(j, 2)
                segDISPLAY(k) = OBSDisplay(j)
                segCOLOR(k) = OBSColor(j)
                segLINESTYLE(k) = OBSLineStyle(j)
                segLINEWEIGHT(k) = OBSLineWeight(j)
                segUSECURRENT(k) = OBSUseCurrent(j)
                segTAG(k, 0) = OBStag(j, 0)
                segTAG(k, 1) = OBStag(j, 1)
                segTAG(k, 2) = OBStag(j, 2)
                k = k + 1
            Next j


            ' Pulls later rows up by nNumSegments to remove the new chain; the total is not
            ' lowered, so the top rows are stale until the shift below.
            For i = nStartNextChain To total_obs_segments
                If i + nNumSegments <= total_obs_segments Then
                    OBSint(i, 1) = OBSint(i + nNumSegments, 1)
                    OBSint(i, 2) = OBSint(i + nNumSegments, 2)
                    OBSDisplay(i) = OBSDisplay(i + nNumSegments)
                    OBSColor(i) = OBSColor(i + nNumSegments)
                    OBSLineStyle(i) = OBSLineStyle(i + nNumSegments)
                    OBSLineWeight(i) = OBSLineWeight(i + nNumSegments)
                    OBSUseCurrent(i) = OBSUseCurrent(i + nNumSegments)
                    OBStag(i, 0) = OBStag(i + nNumSegments, 0)
                    OBStag(i, 1) = OBStag(i + nNumSegments, 1)
                    OBStag(i, 2) = OBStag(i + nNumSegments, 2)
                Else
                    Exit For
                End If
            Next i

            ' The retained chain moves up if it lay after the removed chain.
            If nStartPrevChain > nNextChainIDX Then
                nStart = nStart - nNumSegments
                nPrevChainEndSeg = nPrevChainEndSeg - nNumSegments
            End If
            total_obs_segments = total_obs_segments + 1
            OBSsegcnt = OBSsegcnt + 1
            ' Opens nNumSegments + 1 rows after the retained chain, working downward from the top
            ' so that no row is overwritten before it is copied.
            For i = total_obs_segments To nPrevChainEndSeg + nNumSegments + 1 Step -1
                OBSint(i, 1) = OBSint(i - (nNumSegments + 1), 1)
                OBSint(i, 2) = OBSint(i - (nNumSegments + 1), 2)
                OBSDisplay(i) = OBSDisplay(i - (nNumSegments + 1))
                OBSColor(i) = OBSColor(i - (nNumSegments + 1))
                OBSLineStyle(i) = OBSLineStyle(i - (nNumSegments + 1))
                OBSLineWeight(i) = OBSLineWeight(i - (nNumSegments + 1))
                OBSUseCurrent(i) = OBSUseCurrent(i - (nNumSegments + 1))
                OBStag(i, 0) = OBStag(i - (nNumSegments + 1), 0)
                OBStag(i, 1) = OBStag(i - (nNumSegments + 1), 1)
                OBStag(i, 2) = OBStag(i - (nNumSegments + 1), 2)
            Next i
            ' The joining row links the retained chain's last end point to the start point of the
            ' first buffered row.
            nPrevChainEndSeg = nPrevChainEndSeg + 1
            OBSint(nPrevChainEndSeg, 1) = OBSint(nPrevChainEndSeg - 1, 2)
            OBSint(nPrevChainEndSeg, 2) = segINT(0, 1)
            OBSDisplay(nPrevChainEndSeg) = OBSDisplay(nStart)
            OBSColor(nPrevChainEndSeg) = OBSColor(nStart)
            OBSLineStyle(nPrevChainEndSeg) = OBSLineStyle(nStart)
            OBSLineWeight(nPrevChainEndSeg) = OBSLineWeight(nStart)
            OBSUseCurrent(nPrevChainEndSeg) = OBSUseCurrent(nStart)
            OBStag(nPrevChainEndSeg, 0) = OBStag(nStart, 0)
            OBStag(nPrevChainEndSeg, 1) = OBStag(nStart, 1)
            OBStag(nPrevChainEndSeg, 2) = OBStag(nStart, 2)

            ' The restored rows keep their own endpoints but take the retained chain's name and
            ' attributes.
            k = 0
            For j = nPrevChainEndSeg + 1 To nPrevChainEndSeg + nNumSegments
                OBSint(j, 1) = segINT(k, 1)
                OBSint(j, 2) = segINT(k, 2)
                OBSDisplay(j) = OBSDisplay(nStart)
                OBSColor(j) = OBSColor(nStart)
                OBSLineStyle(j) = OBSLineStyle(nStart)
                OBSLineWeight(j) = OBSLineWeight(nStart)
                OBSUseCurrent(j) = OBSUseCurrent(nStart)
                OBStag(j, 0) = OBStag(nStart, 0)
                OBStag(j, 1) = OBStag(nStart, 1)
                OBStag(j, 2) = OBStag(nStart, 2)
                k = k + 1
            Next j
        End If
    End Sub

    '************************************************************************
    '* Subroutine: UndoCloseChain                                           *
    '* Description:  Undo a closed chain                                    *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub UndoCloseChain(ByRef nNdx As Integer)
        Dim bFound As Boolean
        Dim nStart As Integer
        Dim nNumSegments As Integer

        Dim nEndSeg As Integer

        ' The last row of the chain is the closing row that CloseChain added, so removing it
        ' undoes the close.
        bFound = FindChainSegments(nNdx, nStart, nNumSegments)

        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx, 1) & ".  Undo Close failed.")
            Exit Sub
        End If

        nEndSeg = nStart + nNumSegments - 1

        RemoveChainSegments(nEndSeg, 1)

        Exit Sub

    End Sub

    '************************************************************************
    '* Subroutine: UndoCopyChain                                            *
    '* Description:  Undo the specific Copy Chain command.                 *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub UndoCopyChain(ByRef nNdx As Integer)
        ' Undone copies are not removed; their display value is set to this marker instead.
        Const DELETED_CHAIN_SEGMENT As Integer = -1

        Dim i As Integer


        i = nNdx
        ' Marks rows from the first copied row onward until the name changes or the loop passes
        ' total_obs_segments.
        Do While OBStag(i, 1) = OBStag(nNdx, 1) And i <= total_obs_segments
            OBSDisplay(i) = DELETED_CHAIN_SEGMENT
            i = i + 1
        Loop


    End Sub

    '************************************************************************
    '* Subroutine: UndoConsolidateChain                                     *
    '* Description:  Undo the specific Consolidate Chain command.           *
    '*                                                                      *
    '************************************************************************
    Public Sub UndoConsolidateChain()

        Dim i As Integer
        Dim nEndSeg As Integer


        ' Chain start plus the original row count gives the joining row. For example, a chain
        ' found at 10 with 3 original rows gives nEndSeg 13, so restoration starts at row 14.
        nEndSeg = FindChainIndex(Undo(nLastUndoItem).sChainName) + Undo(nLastUndoItem).nNumberOfSegments
        i = nEndSeg + 1
        ' Rows after the joining row that still carry the chain name get back the attributes,
        ' feature code, name and notes stored in the newest undo entry. The joining row is removed
        ' afterwards, and the restored rows stay where they are.
        Do While OBStag(i, 1) = OBStag(nEndSeg - 1, 1) And i <= total_obs_segments
            OBSDisplay(i) = Undo(nLastUndoItem).nDisplay
            OBSColor(i) = Undo(nLastUndoItem).nColor
            OBSLineStyle(i) = Undo(nLastUndoItem).nLineStyle
            OBSLineWeight(i) = Undo(nLastUndoItem).nLineWeight
            OBSUseCurrent(i) = Undo(nLastUndoItem).nUseCurrent
            OBStag(i, 0) = Undo(nLastUndoItem).sFeatureCode
            OBStag(i, 1) = Undo(nLastUndoItem).sName
            OBStag(i, 2) = Undo(nLastUndoItem).sTags
            i = i + 1
        Loop
        'Remove the connecting segment
        RemoveChainSegments(nEndSeg, 1)
    End Sub

    '************************************************************************
    '* Subroutine: UndoGapChain                                           *
    '* Description:  Undo the specific Gap Chain command.                 *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub UndoGapChain(ByRef nNdx As Integer)
        Dim bFound As Boolean
        Dim nStart As Integer
        Dim nNumSegments As Integer

        bFound = FindChainSegments(nNdx, nStart, nNumSegments)

        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx, 1) & ".  Undo Gap Failed")
            Exit Sub
        End If

        ' Removes the row that InsertGapChain inserted, so the row that followed it moves up to
        ' nNdx + 1.
        RemoveChainSegments(nNdx + 1, 1)
        ' Reconnects the picked segment to the start point of the row that now follows it,
        ' replacing the 0 the gap had written.
        OBSint(nNdx, 2) = OBSint(nNdx + 1, 1)
        Exit Sub

    End Sub

    '************************************************************************
    '* Subroutine: UndoReverseChain                                         *
    '* Description:  Undoes the Reverse Chain command                       *
    '*                                                                      *
    '* Arguments:  nNdx                                                     *
    '*                                                                      *
    '************************************************************************
    Public Sub UndoReverseChain(ByRef nNdx As Integer)

        Dim bFound As Boolean
        Dim i As Integer
        Dim nStart As Integer
        Dim nNumSegments As Integer
        Dim nEndSeg As Integer
        Dim nSeg As Integer
        Dim nTempINT As Short
        Dim segINT(0, 2) As Short

        bFound = FindChainSegments(nNdx, nStart, nNumSegments)

        If Not bFound Then
            MsgBox("Unable to find Chain: " & OBStag(nNdx, 1) & ".  Undo Reverse failed.")
            Exit Sub
        End If

        nEndSeg = nStart + nNumSegments - 1

        ' Performs the same reversal as ReverseChain, without adding notes, which returns the
        ' chain to its order before the reverse.
        If nNumSegments > 1 Then
            ReDim segINT(nNumSegments, 2)
            nSeg = 1
            For i = nStart To nEndSeg
                segINT(nSeg, 1) = OBSint(i, 1)
                segINT(nSeg, 2) = OBSint(i, 2)
                nSeg = nSeg + 1
            Next i
            nSeg = 1
            For i = nEndSeg To nStart Step -1
                OBSint(i, 1) = segINT(nSeg, 2)
                OBSint(i, 2) = segINT(nSeg, 1)
                nSeg = nSeg + 1
            Next i
        ElseIf nNumSegments = 1 Then
            nTempINT = OBSint(nStart, 1)
            OBSint(nStart, 1) = OBSint(nStart, 2)
            OBSint(nStart, 2) = nTempINT
        End If

    End Sub
    
    ''' <summary>
    ''' Handles the pick messages that View sends to this form: 1027 previews a pick, 1025 applies
    ''' the current command to it, and 1028 resets the prompt. The base WndProc always runs
    ''' afterwards.
    ''' </summary>
    Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Dim bRejectReturns As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim curpt As Integer

        Dim selElement As SelectedElement
        Dim frmYesNoCancel As YesNoCancel
        Dim nDlgResult As Integer

        If m.Msg = 1027 Then
            bRejectReturns = False
            ' The lParam carries a SelectedElement, which can list several picks; each
            ' one is handled in turn.
            selElement = CType(SelectedElementOf(m), SelectedElement)
            For i = 0 To selElement.Count - 1
                j = FindChainIndex(selElement.ChainID(i))

                ' Only the whole-chain commands (1, 4, 5, 6) show preview details here; break and
                ' gap picks get no feedback from message 1027.
                If (gnModifyChainCommand = 1) Or (gnModifyChainCommand = 4) Or (gnModifyChainCommand = 5) Or (gnModifyChainCommand = 6) Then
                    ' A found chain is shown on the status bar and kept in gnCurXYZIndex until the
                    ' user accepts or rejects it.
                    If j > 0 Then
                        View.StatusBar1.Items(0).Text = "Accept/Reject:"
                        View.StatusBar1.Items(1).Text = "Chain # " & OBStag(j, 1)
                        View.StatusBar1.Items(2).Text = "Feature =" & OBStag(j, 0)
                        gnCurXYZIndex = j
                    Else
                        View.StatusBar1.Items(0).Text = "Select Chain"
                        View.StatusBar1.Items(1).Text = ""
                        View.StatusBar1.Items(2).Text = ""
                        ' When the lookup fails, the picks are cleared only in the active drawing
                        ' window, and the loop stops at that window.
                        For k = 1 To View.MaxDrawWin
                            If Not View.Item(k) Is Nothing Then
                                If k = nActiveWindow Then
                                    View.Item(k).CWBResetselectPicks()
                                    Exit For
                                End If
                            End If
                        Next k
                    End If
                End If
            Next i
        ElseIf m.Msg = 1025 Then
            selElement = CType(SelectedElementOf(m), SelectedElement)
            For i = 0 To selElement.Count - 1
                gnCurXYZIndex = FindChainIndex(selElement.ChainID(i))
                ' FindChainIndex returns -1 for an unknown chain; the loop then stops, so later
                ' picks in the same message are ignored.
                If gnCurXYZIndex = -1 Then
                    MsgBox("Please select a valid Chain or Chain segment")
                    Exit For
                Else
                    If gnModifyChainCommand = 1 Then
                        ReverseChain(gnCurXYZIndex)
                    ElseIf gnModifyChainCommand = 2 Or gnModifyChainCommand = 3 Then
                        bRejectReturns = False
                        ' The search for the picked segment ends at total_obs_segments, or at
                        ' projOBSsegcnt when either overlay count is nonzero.
                        curpt = total_obs_segments
                        If numprojover <> 0 Or numasciiover <> 0 Then
                            curpt = projOBSsegcnt
                        End If
                        For j = gnCurXYZIndex To curpt
                            ' Rows whose endpoints lie within 0.05 of each other in both easting
                            ' and northing are skipped as matching candidates.
                            If Math.Abs(gfXYZEasting(OBSint(j, 1)) - gfXYZEasting(OBSint(j, 2))) > 0.05 Or Math.Abs(gfXYZNorthing(OBSint(j, 1)) - gfXYZNorthing(OBSint(j, 2))) > 0.05 Then

                                ' An exact match needs both picked endpoints within 0.06 of the
                                ' row's endpoints. For example, a pick at X1 100.00 matches a
                                ' start easting of 100.03, since the difference is 0.03.
                                If Math.Abs(gfXYZEasting(OBSint(j, 1)) - selElement.X1(i)) < 0.06 And Math.Abs(gfXYZNorthing(OBSint(j, 1)) - selElement.Y1(i)) < 0.06 And Math.Abs(gfXYZEasting(OBSint(j, 2)) - selElement.X2(i)) < 0.06 And Math.Abs(gfXYZNorthing(OBSint(j, 2)) - selElement.Y2(i)) < 0.06 Then
                                    bRejectReturns = True
                                    GoTo Identified

                                ElseIf Math.Abs(gfXYZEasting(OBSint(j, 1)) - selElement.X1(i)) < 0.06 And Math.Abs(gfXYZNorthing(OBSint(j, 1)) - selElement.Y1(i)) < 0.06 And Math.Abs(gfXYZEasting(OBSint(j + 1, 2)) - selElement.X2(i)) < 0.06 And Math.Abs(gfXYZNorthing(OBSint(j + 1, 2)) - selElement.Y2(i)) < 0.06 Then
                                    ' The pick runs from row j's start to row j + 1's end, so the
                                    ' pick covers two rows and the user is asked which one to use.
                                    frmYesNoCancel = New YesNoCancel
                                    frmYesNoCancel.Text = "Select Arc Segment"
                                    frmYesNoCancel.lblLabel.Text = "Select First or Second Arc Segment for Break/Gap"
                                    frmYesNoCancel.btnYes.Text = "First"
                                    frmYesNoCancel.btnNo.Text = "Second"
                                    nDlgResult = frmYesNoCancel.ShowDialog()
                                    frmYesNoCancel.Dispose()
                                    bRejectReturns = True
                                    ' No moves the target to the second row; Cancel clears the
                                    ' flag so that nothing is edited; Yes keeps row j.
                                    If nDlgResult = MsgBoxResult.No Then
                                        j = j + 1
                                    ElseIf nDlgResult = MsgBoxResult.Cancel Then
                                        bRejectReturns = False
                                    End If
                                    GoTo Identified
                                End If
                            End If

                        Next

Identified:
                        ' If no row matched, the flag stays False and neither edit runs.
                        If bRejectReturns Then
                            If gnModifyChainCommand = 2 Then
                                BreakChain(j)
                            ElseIf gnModifyChainCommand = 3 Then
                                InsertGapChain(j)
                            End If
                        End If
                    ElseIf gnModifyChainCommand = 4 Then
                        CloseChain(gnCurXYZIndex)
                    ElseIf gnModifyChainCommand = 5 And gnFirstChainIndex = 0 Then
                        ' The first consolidate pick is only stored, and the prompt moves on to
                        ' the second chain.
                        gnFirstChainIndex = gnCurXYZIndex
                        View.StatusBar1.Items(0).Text = "Select Second Chain"
                        View.StatusBar1.Items(1).Text = ""
                        View.StatusBar1.Items(2).Text = ""
                        gnCurXYZIndex = 0
                    ElseIf gnModifyChainCommand = 5 And gnFirstChainIndex > 0 Then
                        'Reseting the Status Bar is done within ConsolidateChain() after the second chain has been selected.
                        ConsolidateChain(gnFirstChainIndex, gnCurXYZIndex)
                        ' ConsolidateChain has already run btnConChain_Click, which resets
                        ' gnFirstChainIndex to 0 for the next pair.
                        gnCurXYZIndex = 0
                    ElseIf gnModifyChainCommand = 6 Then
                        ' CopyChain changes gnCurXYZIndex through its ByRef argument so that it
                        ' points at the new copy.
                        CopyChain(gnCurXYZIndex)
                    End If
                End If
            Next i
        ElseIf m.Msg = 1028 Then
            ' Resets the prompt; a nonzero gnFirstChainIndex makes it ask for a point instead of a
            ' chain or segment.
            If gnFirstChainIndex = 0 Then
                If gnModifyChainCommand = 2 Or gnModifyChainCommand = 3 Then
                    View.StatusBar1.Items(0).Text = "Select Chain Segment"
                Else
                    View.StatusBar1.Items(0).Text = "Select Chain"
                End If
            Else
                View.StatusBar1.Items(0).Text = "Select Point"
            End If
            View.StatusBar1.Items(1).Text = ""
            View.StatusBar1.Items(2).Text = ""

        End If
        ' Each message, handled or not, still goes to the base form for normal processing.
        MyBase.WndProc(m)

    End Sub
    
End Class
