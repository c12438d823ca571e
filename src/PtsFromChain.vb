' Divides an existing reference chain into a user-chosen number of segments and adds each division
' point as a new point. Load captures the starting control values, which Reset later restores.
' Apply checks the inputs, writes the chain's geometry to a temporary "~gm" file and calls
' ptDivideChain, which writes coordinates to a "~pt" file. Apply then reads that file back line by
' line and adds a point wherever none already exists at those coordinates. WndProc fills the point
' or chain ID boxes from selections in the view, and closing the form notifies the calling form.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System

Public Class PtsFromChain
    ''' <summary>
    ''' Tag list for the points this form adds. Edit Tags replaces it, Apply prefixes it with a
    ''' generated-point memo, and Apply and Reset clear it.
    ''' </summary>
    Private strTagValue As String

    '''''saved initial values
    Private sChnNam As String  'reference chain
    Private sNumPts As String  'number of points (segments)
    Private sPt1Nam As String  'First point 
    Private sPt2Nam As String  'Second point
    Private lGMndx As Integer  'Geometry Mode
    Private lFCpt As Integer  'Feature Code
    Private l1Opt As Integer   'first point selection option
    Private l2Opt As Integer   'second point selection option

    ''''''''
    Private frmMyCaller As Form  ' save the calling form so can drop ... if needed ...
    ''' <summary>
    ''' Value sent back to the calling form as the last SendMessage argument when this form closes.
    ''' </summary>
    Private nTbNdx As Integer
    Public Property myCaller() As Form
        Get
            Return frmMyCaller
        End Get
        Set(ByVal Value As Form)
            frmMyCaller = Value
        End Set
    End Property
    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

    Private Sub PtsFromChain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Cursor.Current = Cursors.Default
        If frmMyCaller IsNot Nothing Then
            If Not frmMyCaller.IsDisposed Then
                ' Sends message 1044 with nTbNdx only while the caller still exists, because a
                ' disposed form has no usable handle.
                SendMessage(frmMyCaller.Handle, 1044, 0, nTbNdx)
            End If
        End If
        ' Turns off the view's digitize and select modes and clears its status bar, so no
        ' selection reaches WndProc after the form is gone.
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    Private Sub PtsFromChain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' load the combo boxes
        UsrctlPointID1.lblNewPointID.Text = "First Point ID:"

        cboType1.Items.Clear()
        cboType1.Items.Add("Beginning of Element")
        cboType1.Items.Add("Select Begin Point")
        ' Index 0 means the division starts at the chain's own start, so the begin-point selector
        ' stays disabled and empty until index 1 is chosen.
        cboType1.SelectedIndex = 0     'default to Beginning of Chain
        UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlSelectPointID1.Enabled = False

        cboType2.Items.Clear()
        cboType2.Items.Add("Ending of Element")
        cboType2.Items.Add("Select Ending Point")
        cboType2.SelectedIndex = 0     'default to End of Chain
        UsrctlSelectPointID2.txtPointID.Text = ""
        UsrctlSelectPointID2.Enabled = False

        '''values for reset
        lGMndx = UsrctlGMCode1.cboGMCode.SelectedIndex  'geometry mode
        lFCpt = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex  'feature code
        sChnNam = UsrctlSelectChainID1.txtRefChain.Text  'reference chain
        sNumPts = txtNumberOfPts.Text  'number of segmenta ...
        ' These are read after the combo defaults above are set, so Reset brings back option 0 and
        ' empty point IDs rather than whatever the user chose later.
        l1Opt = cboType1.SelectedIndex   'option for getting first point
        l2Opt = cboType2.SelectedIndex   'option for getting second point
        sPt1Nam = UsrctlSelectPointID1.txtPointID.Text
        sPt2Nam = UsrctlSelectPointID2.txtPointID.Text

        strTagValue = ""
    End Sub

    Private Sub txtNumberOfPts_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumberOfPts.Leave
        ' An empty box is allowed here and is rejected later by Apply. Non-numeric text is
        ' cleared, and focus returns to the box.
        If Len(txtNumberOfPts.Text) <= 0 Then
        ElseIf Not IsNumeric(txtNumberOfPts.Text) Then
            MsgBox("Please enter a numeric value")
            txtNumberOfPts.Text = ""
            txtNumberOfPts.Focus()
        End If
    End Sub

    Private Sub cboType1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType1.SelectedIndexChanged
        View.ClearStatusBar()
        ' Index 0 (element start) clears and disables the point selector. Index 1 enables it and
        ' prompts for a point on the status bar.
        If cboType1.SelectedIndex = 0 Then
            UsrctlSelectPointID1.txtPointID.Text = ""
            UsrctlSelectPointID1.Enabled = False
        Else
            UsrctlSelectPointID1.Enabled = True
            UsrctlSelectPointID1.txtPointID.Focus()
            View.StatusBar1.Items(0).Text = "Select Point"
        End If
    End Sub

    Private Sub cboType2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType2.SelectedIndexChanged
        View.ClearStatusBar()
        If cboType2.SelectedIndex = 0 Then
            UsrctlSelectPointID2.txtPointID.Text = ""
            UsrctlSelectPointID2.Enabled = False
        Else
            UsrctlSelectPointID2.Enabled = True
            UsrctlSelectPointID2.txtPointID.Focus()
            View.StatusBar1.Items(0).Text = "Select Point"
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' The combo indexes are restored before the point texts. When a combo returns to index 0,
        ' its change handler blanks and disables the selector, and the saved texts are then
        ' written back.
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMndx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCpt
        UsrctlSelectChainID1.txtRefChain.Text = sChnNam
        txtNumberOfPts.Text = sNumPts
        cboType1.SelectedIndex = l1Opt
        cboType2.SelectedIndex = l2Opt
        UsrctlSelectPointID1.txtPointID.Text = sPt1Nam
        UsrctlSelectPointID2.txtPointID.Text = sPt2Nam

        UsrctlSelectChainID1.txtRefChain.Focus()
        strTagValue = ""
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim bFound As Boolean
        Dim dXs, dYs, dZs As Double
        Dim dXe, dYe, dZe As Double
        Dim nGx As Integer
        Dim dZd As Double
        Dim dPtsAdded As Double
        Dim iTrc As Short
        Dim iLenIn, iLenMsg As Short
        Dim sFileIn As String
        Dim iLenOutFil As Short
        Dim sFileOut, sTyp As String
        Dim sPtype, sLayName, sTrim, sMemo, sRetMsg As String
        Dim sPtIdName As String
        Dim aOut() As String
        Dim asPtName() As String
        Dim adPtPos() As Double
        Dim nCurPt As Integer
        Dim sFtCd As String
        Dim nPttr, nCurSg As Short
        Dim nSegs As Short
        Dim iType1, iID1 As Short
        Dim iret As Integer
        Dim nChnNdx As Integer
        Dim nAddPtNum As Integer

        '''''''''test for entry of refence chain ID
        If Len(UsrctlSelectChainID1.txtRefChain.Text) <= 0 Then
            MsgBox("Please Select or Enter the Reference Chain.")
            Exit Sub
        End If
        ' A negative index means no chain has this ID, so nothing is written or divided.
        nChnNdx = FindChainIndex(UsrctlSelectChainID1.txtRefChain.Text)
        If nChnNdx < 0 Then
            MsgBox("The Reference Chain ID does not exist.")
            Exit Sub
        End If
        '''test for entry for the number of points
        If Len(txtNumberOfPts.Text) > 0 Then
            ' Val reads leading digits, so "4" and "4abc" both give 4 segments. The Double is then
            ' converted to Short, so a fraction such as 2.5 rounds to the even value 2.
            nSegs = Val(txtNumberOfPts.Text)
            If nSegs = 0 Then
                MsgBox("The Number of Segments cannot be zero.")
                Exit Sub
            ElseIf nSegs < 0 Then
                MsgBox("The Number of Segments must be a postive value.")
                Exit Sub
            End If
        Else
            MsgBox("The Number of Segments has not been defined.")
            Exit Sub
        End If
        '''get first point
        dXs = dYs = dZs = 0.0   'check for initial values
        bFound = False
        ' A True result means the ID in the new-point box is already in use. Cancel keeps that
        ' ID's prefix and moves its numeric part to the next free number, while OK keeps the ID
        ' and lets it overwrite the existing point.
        If FindPoint(UsrctlPointID1.txtPointID.Text, bFound, nGx, dXs, dYs, dZs) Then
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                sPtIdName = ""
                Call GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPtIdName, nCurPt)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPtIdName, nCurPt)
            End If
        End If
        ' The lookup above may have filled the coordinates, so they are zeroed again. With option
        ' 0, zeros are what ptDivideChain receives for the start point.
        dXs = 0.0 : dYs = 0.0 : dZs = 0.0
        If cboType1.SelectedIndex = 1 Then   'First Point is defined by user
            If Len(UsrctlSelectPointID1.txtPointID.Text) > 0 Then
                bFound = False
                If Not FindPoint(UsrctlSelectPointID1.txtPointID.Text, bFound, nGx, dXs, dYs, dZs) Then
                    MsgBox("The First Point " & UsrctlSelectPointID1.txtPointID.Text & " does not exist.")
                    Exit Sub
                End If
            Else
                MsgBox("The First Point has not been defined.")
                Exit Sub
            End If
        End If

        dXe = dYe = dZe = 0.0   'check for initial values
        ' Same as the first point. The end coordinates are filled from an existing point only when
        ' option 1 is chosen, and the click stops if that point is missing.
        If cboType2.SelectedIndex = 1 Then   'Second Point is defined by user
            If Len(UsrctlSelectPointID2.txtPointID.Text) > 0 Then
                bFound = False
                If Not FindPoint(UsrctlSelectPointID2.txtPointID.Text, bFound, nGx, dXe, dYe, dZe) Then
                    MsgBox("The Second Point " & UsrctlSelectPointID2.txtPointID.Text & " does not exist.")
                    Exit Sub
                End If
            Else
                MsgBox("The Second Point has not been defined.")
                Exit Sub
            End If
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        dZd = 0.0
        iType1 = 12
        iID1 = 1
        ' The reference chain was already checked as non-empty above. GetPrefixAndNumber splits
        ' the chain ID, and its numeric part is passed to ptDivideChain as iID1, which starts at
        ' 1.
        If Len(UsrctlSelectChainID1.txtRefChain.Text) > 0 Then
            sPtIdName = ""
            Call GetPrefixAndNumber(UsrctlSelectChainID1.txtRefChain.Text, sPtIdName, iID1)
        End If
        dPtsAdded = 0
        nPttr = 0
        nCurSg = 0
        nSegs = Val(txtNumberOfPts.Text)
        sLayName = UsrctlSelectChainID1.txtRefChain.Text

        '''''generate GM file for the Reference Chain
        sPtype = "Output"
        ' Both temporary files are named after gsJob. Their names are passed along with their
        ' lengths, and they are deleted only on the success path below.
        sFileIn = gsJob & ".~gm"
        iLenIn = Len(sFileIn)
        iret = WriteGeoFile(sFileIn, sLayName, sPtype, 1)
        '''''output point list file
        sFileOut = gsJob & ".~pt"
        iLenOutFil = Len(sFileOut)
        sTrim = ""
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFtCd = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            ' Keeps the text before the first space of the chosen feature code entry, so "CURB
            ' Curb line" gives "CURB". Index 0 leaves sTrim empty.
            sTrim = Mid(sFtCd, 1, InStr(1, sFtCd, " ") - 1)
        End If

        ' The preset text fixes the message length passed as iLenMsg. When iret is negative,
        ' sRetMsg holds the text that is shown to the user.
        sRetMsg = "Calling ptDivideChain                   42"
        iLenMsg = Len(sRetMsg)
        iret = ptDivideChain(dXs, dYs, dZs, dXe, dYe, dZe, iType1, iID1, nSegs, iLenIn, sFileIn, iLenOutFil, sFileOut, iLenMsg, sRetMsg)
        If iret >= 0 Then
            ' define new point id ...
            sTyp = UsrctlPointID1.lblNewPointID.Text
            iTrc = FreeFile()
            FileOpen(iTrc, sFileOut, OpenMode.Input)
            sMemo = ""
            ' Every point added on this run is tagged with the generated-point memo, followed by
            ' any tags set through Edit Tags.
            strTagValue = "CM:COGO GENERATED POINT - POINTS FROM DIVISION OF CHAIN~" & strTagValue
            Do While Not EOF(iTrc)
                sMemo = LineInput(iTrc)
                aOut = Split(sMemo, ",")   ' get the x,y values of the new point
                ' A valid line has exactly three comma-separated fields (UBound 2), such as
                ' "100.5,200.25,0". Values are rounded to four decimals, so 1.23456 becomes
                ' 1.2346.
                If UBound(aOut) = 2 Then
                    dXs = CDbl(Format(Val(aOut(0)), "0.0000"))
                    dYs = CDbl(Format(Val(aOut(1)), "0.0000"))
                    dZs = CDbl(Format(Val(aOut(2)), "0.0000"))
                    asPtName = Nothing
                    adPtPos = Nothing
                    ' When a point already exists at these coordinates, no point is added and the
                    ' ID does not advance. Otherwise the point is added under the current ID and
                    ' the numeric box moves to the next number for the current prefix. nChnNdx is
                    ' reused here to hold AddPoint's result.
                    If Not FindPoint_AtXY(dXs, dYs, nSegs, asPtName, adPtPos) Then
                        nChnNdx = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dXs, dYs, dZs, sTrim, True, strTagValue)
                        nAddPtNum = GetNextPointNumber(theCurrentPointPrefix)
                        UsrctlPointID1.txtNumeric.Text = Format(nAddPtNum)
                    End If
                    ' The label reads "Adding Point:" while the loop runs and goes back to its
                    ' saved text once the file has been read.
                    UsrctlPointID1.lblNewPointID.Text = "Adding Point:"
                    UsrctlPointID1.Refresh()
                Else
                    MsgBox("Error Reading Point Data - the following line should have X,Y,Z Coordinates:" & vbCrLf & sMemo)
                End If
            Loop
            UsrctlPointID1.lblNewPointID.Text = sTyp
            ' The tags are cleared so the next Apply starts without the previous memo and edits.
            strTagValue = ""
            FileClose(iTrc)
            '''test if need to redraw ...
            Call ReDraw(0)
            '''delete the pt and gm files
            If Dir(sFileIn, vbNormal) <> "" Then Kill(sFileIn)
            If Dir(sFileOut, vbNormal) <> "" Then Kill(sFileOut)
        Else
            MsgBox(sRetMsg)
        End If
    End Sub

    ''' <summary>
    ''' The dialog gets the current tag string and the new point's trimmed ID. The edited tags are
    ''' kept only when the dialog returns OK.
    ''' </summary>
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click 'view tags
        Dim frmtg As New frmEditTags
        Dim iRet As Integer
        frmtg.TagType = "Point"
        frmtg.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        frmtg.TagIndex = 0               'get index for current point if it exists and associated tags
        frmtg.TagValue = strTagValue   'string for tag list
        iRet = frmtg.ShowDialog()
        If iRet = DialogResult.OK Then
            strTagValue = frmtg.TagValue
        End If
        frmtg.Dispose()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_USER As Int32 = &H400
        ' The custom message WM_USER + 1 carries the elements selected in the view.
        Const MYMESSAGE As Int32 = WM_USER Or &H1
        Dim nPtNdx As Integer
        Dim UdtElement As SelectedElement

        If m.Msg = MYMESSAGE Then
            UdtElement = CType(SelectedElementOf(m), SelectedElement)
            ' Each selected element goes to the first selector whose entry check is ticked, in
            ' this order: first point, second point, reference chain. With several elements, the
            ' last one's name stays in the box.
            For I As Integer = 0 To UdtElement.Count - 1
                If UsrctlSelectPointID1.chkEnterActive.Checked Then        'next point name request
                    nPtNdx = FindPointIndex(UdtElement.Name(I))
                    UsrctlSelectPointID1.txtPointID.Text = UdtElement.Name(I)
                ElseIf UsrctlSelectPointID2.chkEnterActive.Checked Then        'next point name request
                    nPtNdx = FindPointIndex(UdtElement.Name(I))
                    UsrctlSelectPointID2.txtPointID.Text = UdtElement.Name(I)
                ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Then
                    UsrctlSelectChainID1.txtRefChain.Text = UdtElement.ChainID(I)
                End If
            Next
        End If
        ' Every message, including the selection message, is still passed to the base form.
        MyBase.WndProc(m)
    End Sub

End Class
