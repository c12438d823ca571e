Partial Public Class PtProjChain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim strTagValue As String
    Dim lGMCodeNdx As Integer
    Dim lFCNdx As Integer
    Dim bEnter As Boolean
    Dim sChain As String
    Dim sOffset As String
    Dim sRefPt As String
    Dim sNorth As String, sEast As String
    Dim nTbNdx As Integer

    Private frmMyCaller As System.Windows.Forms.Form
    'Property procs so that callers can set and get properties
    Public Property myCaller() As System.Windows.Forms.Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            frmMyCaller = Value
        End Set
    End Property

    Public Property TbNdx() As Integer 'Normally this wouldn't be necessary, since you can refer to the object myCaller.TextBox1 from this form.  However, in this case the TextBox is on a User Control and is thus not accessible to this form.
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal nNewValue As Integer)
            nTbNdx = nNewValue
        End Set
    End Property



    Private Sub PtProjChain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Cursor.Current = Cursors.Default
        If Not frmMyCaller Is Nothing Then
            If Not frmMyCaller.IsDisposed Then
                ' nTbNdx tells the caller which text box on its user control this form served.
                Call SendMessage(frmMyCaller.Handle, USER_CLOSEFORM, 0, nTbNdx)
            End If
        End If
        View.DeactivateDigitize()
        View.DeactivateSelect()
        View.ClearStatusBar()
    End Sub

    ''' <summary>
    ''' Snapshot the starting values so Reset can restore them.
    ''' </summary>
    Private Sub PtProjChain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Save init settings on controls
        lGMCodeNdx = UsrctlGMCode1.cboGMCode.SelectedIndex
        lFCNdx = UsrctlFeatureCode1.cboFeatureCode.SelectedIndex
        bEnter = UsrctlRefPointXY1.rdoEnterPoint.Checked
        sChain = UsrctlSelectChainID1.txtRefChain.Text
        sOffset = UsrctlOffset1.txtOffset.Text
        sRefPt = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sNorth = UsrctlRefPointXY1.txtNorthing.Text
        sEast = UsrctlRefPointXY1.txtEasting.Text
        strTagValue = ""
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        'Reset to init. settings
        UsrctlGMCode1.cboGMCode.SelectedIndex = lGMCodeNdx
        UsrctlFeatureCode1.cboFeatureCode.SelectedIndex = lFCNdx
        UsrctlRefPointXY1.rdoEnterPoint.Checked = bEnter
        UsrctlSelectChainID1.txtRefChain.Text = sChain
        UsrctlOffset1.txtOffset.Text = sOffset
        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = sRefPt
        UsrctlRefPointXY1.txtNorthing.Text = sNorth
        UsrctlRefPointXY1.txtEasting.Text = sEast
        UsrctlSelectChainID1.txtRefChain.Focus()
        strTagValue = ""
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim bExists As Boolean
        Dim dNorth As Double, dEast As Double, dZ As Double
        Dim dRntNorth As Double, dRntEast As Double, dRntZ As Double
        Dim dOff As Double
        Dim nRetVal As Integer, nDllRet As Integer, iElemNum As Integer, iType As Integer
        Dim nPntNum As Integer, nPtNdx As Integer, nMsgLen As Short, nFilLen As Short
        Dim sRetMsg As String, sFilPath As String, sFileCode As String, sFileName As String
        Dim sGMCode As String, sFeatureCode As String, sRefPointID As String
        Dim iNewNum As Integer, iNextNum As Integer, sPrefix As String

        'Make sure a Reference Chain has been selected or entered
        If Len(UsrctlSelectChainID1.txtRefChain.Text) <= 0 Then
            MsgBox("Please Select or Enter the Reference Chain.")
            Exit Sub
        End If

        'Make sure the Reference Chain Exists
        nRetVal = FindChainIndex(UsrctlSelectChainID1.txtRefChain.Text)
        ' A negative index means the chain was not found.
        If nRetVal < 0 Then
            MsgBox("The Reference Chain ID does not exist.")
            Exit Sub
        End If

        'Make sure the New Point doesn't already exist
        If FindPoint(UsrctlPointID1.txtPointID.Text, False, nPtNdx, dEast, dNorth, dZ) Then
            ' OK keeps the ID and overwrites the point. Cancel does not stop the apply; it moves
            ' the numeric part to the next free number and the add still proceeds.
            If MsgBox("Point " & UsrctlPointID1.txtPointID.Text & " has already been defined.  OK to Overwrite, Cancel for Next Available.", vbOKCancel) = vbCancel Then
                sPrefix = ""
                Call GetPrefixAndNumber(UsrctlPointID1.txtPointID.Text, sPrefix, iNewNum)
                UsrctlPointID1.txtNumeric.Text = FindNextAlphaNumber("Points", sPrefix, iNewNum)
            End If
        End If

        'Get the Coordinates of the Reference Point
        If UsrctlRefPointXY1.rdoEnterPoint.Checked Then
            'Make sure the Reference Point exists
            bExists = False
            ' In this branch FindPoint supplies the reference coordinates.
            If Not FindPoint(UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text, bExists, nPtNdx, dRntEast, dRntNorth, dRntZ) Then
                MsgBox("The Reference Point ID does not exist.")
                Exit Sub
            End If
        Else
            'Make sure the Coords of the Reference Point have been set
            If Len(UsrctlRefPointXY1.txtNorthing.Text) <= 0 Or Len(UsrctlRefPointXY1.txtEasting.Text) <= 0 Then
                MsgBox("The Coordinates of the Reference Point have not been set.")
                Exit Sub
            End If
            ' Val reads the leading number; text that is not numeric gives 0.
            dRntEast = Val(UsrctlRefPointXY1.txtEasting.Text)
            dRntNorth = Val(UsrctlRefPointXY1.txtNorthing.Text)
            ' A typed reference point has no elevation, so Z is zero.
            dRntZ = 0
        End If

        '************************************************************************************************
        'DO COGO CALC TO ADD POINT
        '************************************************************************************************

        'Get the Offset
        dOff = 0
        ' An empty offset means projecting onto the chain itself.
        If Len(UsrctlOffset1.txtOffset.Text) > 0 Then dOff = Val(UsrctlOffset1.txtOffset.Text)

        'Get the Reference ChainID Number
        iElemNum = 1 'deafult to 1
        If Len(UsrctlSelectChainID1.txtRefChain.Text) > 0 Then
            sPrefix = ""
            ' Only the numeric part of the chain ID reaches the DLL; the prefix is dropped.
            Call GetPrefixAndNumber(UsrctlSelectChainID1.txtRefChain.Text, sPrefix, iElemNum)
        End If

        'Get the name of the file to work with
        nPntNum = 44
        iType = 12
        sRefPointID = UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text
        sFileCode = UsrctlSelectChainID1.txtRefChain.Text
        sFilPath = "Output"
        sFileName = gsJob & ".~gm"
        nFilLen = Len(sFileName)
        ' The DLL reads the work file by this same name, so it must be written before the call.
        ' The file is deleted only after a successful add.
        nDllRet = WriteGeoFile(sFileName, sFileCode, sFilPath, 1)

        'Get the name of the new point to be added
        sGMCode = ""
        If UsrctlFeatureCode1.cboFeatureCode.SelectedIndex > 0 Then
            sFeatureCode = UsrctlFeatureCode1.cboFeatureCode.Items(UsrctlFeatureCode1.cboFeatureCode.SelectedIndex)
            ' The GM code is the text before the first space of the feature code item. Index 0 and
            ' no selection both leave it empty.
            sGMCode = Mid(sFeatureCode, 1, InStr(1, sFeatureCode, " ", vbBinaryCompare) - 1)
        End If

        'Call the DLL to do the calculation
        sRetMsg = "Calling ptatproject                     42"
        nMsgLen = Len(sRetMsg)
        ' dEast, dNorth and dZ are passed ByRef and read back below as the new point's
        ' coordinates. The dRnt values carry the reference point.
        nDllRet = ptatproject(dEast, dNorth, dZ, dRntEast, dRntNorth, dRntZ, iType, iElemNum, dOff, nPntNum, nFilLen, sFileName, nMsgLen, sRetMsg)

        'Check the result
        If nDllRet < 0 Then 'The call failed. Display error message
            MsgBox(sRetMsg)
            Exit Sub
        End If

        '************************************************************************************************
        'ADD POINT TO CGO FILE
        '************************************************************************************************

        'Format the values
        dEast = CDbl(Format(dEast, "0.0000"))
        dNorth = CDbl(Format(dNorth, "0.0000"))
        dZ = CDbl(Format(dZ, "0.0000"))

        'Set tag value
        strTagValue = "CM:COGO GENERATED POINT - POINT PROJECTED TO CHAIN~" & strTagValue
        'Add the point
        nRetVal = AddPoint(UsrctlPointID1.txtPointID.Text, UsrctlGMCode1.lblGMCode.Text, dEast, dNorth, dZ, sGMCode, True, strTagValue)
        'Increment value and update display
        iNextNum = GetNextPointNumber(theCurrentPointPrefix)
        UsrctlPointID1.txtNumeric.Text = Format(iNextNum, "")
        ' Tags are cleared so they apply to one added point only.
        strTagValue = ""

        'Delete the work file
        If Dir(sFileName, vbNormal) <> "" Then Kill(sFileName)
    End Sub

    'Add/Modify Tags
    Private Sub btnEditTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTags.Click
        Dim frmEditTags As New frmEditTags
        frmEditTags.TagType = "Point"
        frmEditTags.TagElem = Trim(UsrctlPointID1.txtPointID.Text)
        frmEditTags.TagIndex = 0
        frmEditTags.TagValue = strTagValue
        Dim retDL As Integer = frmEditTags.ShowDialog()
        ' On Cancel the pending tags stay as they were.
        If retDL = DialogResult.OK Then
            strTagValue = frmEditTags.TagValue
        End If
        frmEditTags.Dispose()
    End Sub

    ''' <summary>
    ''' 1025 and 1026 are WM_USER (1024) + 1 and + 2. Every message, handled or not, still goes on
    ''' to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim j As Integer
        Dim nRetVal As Integer
        Dim SelementList As SelectedElement

        Const WM_CDF_SELECTELEMENT As Integer = 1025
        Const WM_CDF_DIGITIZE As Integer = 1026

        Select Case m.Msg
            Case WM_CDF_SELECTELEMENT
                'Get the list of elements that were selected
                SelementList = SelectedElementOf(m)
                ' Each element overwrites the same text box, so with several selected the last one
                ' wins. The chain ID is taken only when point entry is not active.
                For j = 0 To SelementList.Count - 1
                    If UsrctlRefPointXY1.chkEnterActive.Checked Then
                        nRetVal = FindPointIndex(SelementList.Name(j))
                        Me.UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = SelementList.Name(j)
                    ElseIf UsrctlSelectChainID1.chkEnterActive.Checked Then
                        UsrctlSelectChainID1.txtRefChain.Text = SelementList.ChainID(j)
                    End If
                Next
            Case WM_CDF_DIGITIZE
                'Get the coordinates that were digitized
                SelementList = SelectedElementOf(m)
                For j = 0 To SelementList.Count - 1
                    If UsrctlRefPointXY1.chkDigitizeActive.Checked Then
                        ' Y maps to northing and X to easting, shown to four decimals.
                        UsrctlRefPointXY1.txtNorthing.Text = Val(SelementList.Y1(j)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                        UsrctlRefPointXY1.txtEasting.Text = Val(SelementList.X1(j)).ToString("0.0000", System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Next
            Case Else
                'Do nothing
        End Select
        MyBase.WndProc(m)
    End Sub

End Class
