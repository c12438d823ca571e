' Provides a form for editing the feature codes stored as sections of sdmsfeat.ini in the
' application folder. Each section is named by the code plus " P" for a point feature or " C" for
' a chain feature. Selecting a code in cmbFeature reads its section into the controls, and the
' type combo and the use-current check box decide which group of styling controls is shown. Saving
' writes every key back to the section. It then copies the same styling into the loaded point
' arrays (gsXYZ*) or chain arrays (OBS*) whose tag matches the bare code, and calls ReDraw.
Option Explicit On

Imports System.Drawing.Imaging
Imports VB = Microsoft.VisualBasic

Friend Class frmFeatureEditor
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Switches the form between editing an existing code and typing a new one. In new mode, only
    ''' the type combo and the name box stay editable for choosing the code. Leaving new mode
    ''' re-runs the selection handler so the controls again show the stored values of the code
    ''' selected in cmbFeature.
    ''' </summary>
    Private Sub chkNewFeature_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNewFeature.CheckStateChanged
        If chkNewFeature.CheckState Then
            cmbFeature.Enabled = False
            cmbFeatureType.Enabled = False
            cmdDeleteFeature.Enabled = False

            cmbFeatureType.Enabled = True
            txtNewFeature.Enabled = True
            lblEightCharMax.Visible = True
        Else
            cmbFeature.Enabled = True
            cmbFeatureType.Enabled = True
            cmdDeleteFeature.Enabled = True

            txtNewFeature.Enabled = False
            cmbFeatureType.Enabled = False

            cmbFeature_SelectedIndexChanged(cmbFeature, New System.EventArgs())

            lblEightCharMax.Visible = False
        End If
    End Sub
	
	''' <summary>
	''' When checked, hides the styling controls of the current feature type. The choice is saved as
	''' UseCurrentSettings YES or NO. The styling values are still saved and copied to the arrays
	''' whether or not they are shown.
	''' </summary>
	Private Sub chkUseCurrent_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseCurrent.CheckStateChanged
		If chkUseCurrent.CheckState Then
			If cmbFeatureType.SelectedItem = "Point" Then
                lblPointSize.Visible = False
                txtPointSize.Visible = False
                lblPointSymbol.Visible = False
                cmbPointSymbol.Visible = False
                lblPointColor.Visible = False
                cmdPointColor.Visible = False
                lblTextSize.Visible = False
                txtTextSize.Visible = False
                lblTextFont.Visible = False
                cmbTextFont.Visible = False
                lblTextColor.Visible = False
                cmdTextColor.Visible = False
			Else
                lblLineWeight.Visible = False
                imgcmbLineWeight.Visible = False
                lblLineStyle.Visible = False
                imgcmbLineStyle.Visible = False
                lblChainColor.Visible = False
                cmdChainColor.Visible = False
			End If
		Else
			If cmbFeatureType.SelectedItem = "Point" Then
                lblPointSize.Visible = True
                txtPointSize.Visible = True
                lblPointSymbol.Visible = True
                cmbPointSymbol.Visible = True
                lblPointColor.Visible = True
                cmdPointColor.Visible = True
                lblTextSize.Visible = True
                txtTextSize.Visible = True
                lblTextFont.Visible = True
                cmbTextFont.Visible = True
                lblTextColor.Visible = True
                cmdTextColor.Visible = True
			Else
                lblLineWeight.Visible = True
                imgcmbLineWeight.Visible = True
                lblLineStyle.Visible = True
                imgcmbLineStyle.Visible = True
                lblChainColor.Visible = True
                cmdChainColor.Visible = True
			End If
		End If
	End Sub
	
    ''' <summary>
    ''' Loads one code's section into the form. Setting cmbFeatureType and chkUseCurrent here raises
    ''' their own handlers, which switch the visible control groups before the stored values are
    ''' filled in.
    ''' </summary>
    Private Sub cmbFeature_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFeature.SelectedIndexChanged
        Dim sFeature As String
        Dim FCClass As String
        Dim short_n As Short
        Dim nFound As Short
        Dim blue As Short
        Dim green As Short
        Dim red As Short

        ' Resets to Point first, so a selected item with neither P nor C after the space is
        ' treated as a point.
        cmbFeatureType.SelectedIndex = 0

        ' Takes the letter just after the first space as the type. For the item "MH P", nFound is
        ' 3, character 4 is "P", and sFeature becomes Mid(...,1,4) = "MH P", the section name.
        nFound = InStr(1, CStr(cmbFeature.SelectedItem), " ")
        If Mid(CStr(cmbFeature.SelectedItem), nFound + 1, 1) = "P" Then
            cmbFeatureType.SelectedIndex = 0
        ElseIf Mid(CStr(cmbFeature.SelectedItem), nFound + 1, 1) = "C" Then
            cmbFeatureType.SelectedIndex = 1
        End If
        sFeature = Mid(CStr(cmbFeature.SelectedItem), 1, nFound + 1)

        txtFeatureDescription.Text = CWBUtil.GetIniString(sSDMSFileName, sFeature, "LongDescription")
        FCClass = CWBUtil.GetIniString(sSDMSFileName, sFeature, "FeatureCodeClass")
        ' Maps the stored class letter to a fixed combo position: F→0, G→1, U→2. Any other value,
        ' including an empty one, selects position 3.
        Select Case FCClass
            Case "F"
                cmbFeatureClass.SelectedIndex = 0
            Case "G"
                cmbFeatureClass.SelectedIndex = 1
            Case "U"
                cmbFeatureClass.SelectedIndex = 2
            Case Else
                cmbFeatureClass.SelectedIndex = 3
        End Select

        If CWBUtil.GetIniString(sSDMSFileName, sFeature, "UseCurrentSettings") = "YES" Then
            chkUseCurrent.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkUseCurrent.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' Point symbol and size go through Val, so a missing or non-numeric entry becomes 0. Font
        ' and font size are read with CShort, so those entries have to hold numbers.
        If cmbFeatureType.SelectedIndex = 0 Then
            cmbPointSymbol.SelectedIndex = CInt(Val(CWBUtil.GetIniString(sSDMSFileName, sFeature, "PointSymbology")))
            txtPointSize.Text = CStr(Val(CWBUtil.GetIniString(sSDMSFileName, sFeature, "PointSymbolSize")))
            FCClass = Trim(CWBUtil.GetIniString(sSDMSFileName, sFeature, "PointColor"))
            ' Colours are stored as text and split into three components by StringToRGB. The same
            ' argument order is then passed to RGB and converted to a .NET colour with FromOle.
            CWBUtil.StringToRGB(FCClass, red, blue, green)
            cmdPointColor.BackColor = System.Drawing.ColorTranslator.FromOle(VB.RGB(red, blue, green))

            cmbTextFont.SelectedIndex = CShort(CWBUtil.GetIniString(sSDMSFileName, sFeature, "Font"))
            txtTextSize.Text = CStr(CShort(CWBUtil.GetIniString(sSDMSFileName, sFeature, "FontPointSize")))
            FCClass = Trim(CWBUtil.GetIniString(sSDMSFileName, sFeature, "FontColor"))
            CWBUtil.StringToRGB(FCClass, red, blue, green)
            cmdTextColor.BackColor = System.Drawing.ColorTranslator.FromOle(VB.RGB(red, blue, green))
        ElseIf cmbFeatureType.SelectedIndex = 1 Then
            ' The stored weight and style are positions in the item lists that the Load handler
            ' builds. A stored weight of 2 selects Items(2), the "3 pt" entry.
            imgcmbLineWeight.SelectedItem = imgcmbLineWeight.Items(CShort(CDbl(CWBUtil.GetIniString(sSDMSFileName, sFeature, "ChainLineWeight"))))
            imgcmbLineStyle.SelectedItem = imgcmbLineStyle.Items(CShort(CWBUtil.GetIniString(sSDMSFileName, sFeature, "ChainLineStyle")))
            FCClass = Trim(CWBUtil.GetIniString(sSDMSFileName, sFeature, "ChainColor"))
            CWBUtil.StringToRGB(FCClass, red, blue, green)
            cmdChainColor.BackColor = System.Drawing.ColorTranslator.FromOle(VB.RGB(red, blue, green))
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared colour dialog and applies the chosen colour to the chain colour button only
    ''' when the user confirms. The button's BackColor is what Save writes to the file.
    ''' </summary>
    Private Sub cmdChainColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChainColor.Click
        On Error GoTo lbl_Exit

        If cdlColorPickColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        cmdChainColor.BackColor = cdlColorPickColor.Color

lbl_Exit:

    End Sub
	
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
	End Sub
	
    ''' <summary>
    ''' Removes the selected code from the file after the user confirms, then reloads the feature
    ''' list.
    ''' </summary>
    Private Sub cmdDeleteFeature_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteFeature.Click
        Dim sTag As String
        Dim short_n As Short
        Dim nFound As Short
        Dim response As Short

        ' An item without a space gives nFound = 0 and exits before any section name is built.
        nFound = InStr(1, CStr(cmbFeature.SelectedItem), " ")
        If nFound = 0 Then Exit Sub
        ' The section name is rebuilt from the text before the space plus the type taken from
        ' cmbFeatureType. The letter in the list item is not used. For "MH P" with Chain selected,
        ' the name is "MH C".
        sTag = Mid(CStr(cmbFeature.SelectedItem), 1, nFound - 1)
        If cmbFeatureType.SelectedIndex = 0 Then
            sTag = sTag & " P"
        Else
            sTag = sTag & " C"
        End If

        response = CShort(MsgBox("Select OK to Remove the Feature Code: " & sTag & " - from the feature code file.", VB.MsgBoxStyle.OkCancel))
        If response = CShort(VB.MsgBoxResult.Cancel) Then
            Exit Sub
        End If

        ' Passes Nothing as the key for the section named by sTag.
        CWBUtil.WriteIniString(sSDMSFileName, sTag, Nothing, " ")

        LoadFeatureCombo(Me, cmbFeature, CShort(False))
    End Sub
	
	''' <summary>
	''' Same flow as the chain colour button: a cancelled dialog leaves the point colour unchanged.
	''' </summary>
	Private Sub cmdPointColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPointColor.Click
		On Error GoTo lbl_Exit
		
        If cdlColorPickColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        cmdPointColor.BackColor = cdlColorPickColor.Color
lbl_Exit: 
	End Sub
	
    ''' <summary>
    ''' Writes the form's values to the code's section, then updates the loaded features that use
    ''' the code and redraws.
    ''' </summary>
    Private Sub cmdSaveFeature_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveFeature.Click
        Dim with_Renamed As Short
        Dim nPoint As Short
        Dim sTag As String
        Dim short_n As Short
        Dim response As Short
        Dim nFound As Short
        Dim sTemp As String

        ' A new code must be 1 to 8 characters long. Its section name is the typed text plus " P"
        ' or " C". nFound is the position of that added space, so Mid(sTemp,1,nFound-1) gives back
        ' the bare code.
        If chkNewFeature.CheckState Then
            If Len((txtNewFeature.Text)) < 1 Or Len((txtNewFeature.Text)) > 8 Then
                MsgBox("Please enter a valid feature code name.")
                Exit Sub
            End If
            sTemp = txtNewFeature.Text
            If cmbFeatureType.SelectedItem = "Point" Then
                sTemp = sTemp & " P"
            ElseIf cmbFeatureType.SelectedItem = "Chain" Then
                sTemp = sTemp & " C"
            End If
            nFound = InStr(1, sTemp, " ")
        Else
            ' For an existing code, the section name is the list item up to the character after
            ' its first space, the same rule the selection handler uses.
            nFound = InStr(1, CStr(cmbFeature.SelectedItem), " ")
            sTemp = Mid(CStr(cmbFeature.SelectedItem), 1, nFound + 1)
        End If

        Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "LongDescription", Me.txtFeatureDescription.Text)
        Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "FeatureCodeClass", CStr(cmbFeatureClass.SelectedItem))
        If chkUseCurrent.CheckState Then
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "UseCurrentSettings", "YES")
        Else
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "UseCurrentSettings", "NO")
        End If
        If cmbFeatureType.SelectedItem = "Point" Then
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "PointSymbology", CStr(cmbPointSymbol.SelectedIndex))
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "PointSymbolSize", CStr(txtPointSize.Text))
            ' Colours are saved as "R,G,B" decimal text. Pure red, for example, is written as
            ' "255,0,0".
            sTag = CStr(cmdPointColor.BackColor.R) & "," & CStr(cmdPointColor.BackColor.G) & "," & CStr(cmdPointColor.BackColor.B)
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "PointColor", sTag)
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "Font", CStr(cmbTextFont.SelectedIndex))
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "FontPointSize", CStr(txtTextSize.Text))
            sTag = CStr(cmdTextColor.BackColor.R) & "," & CStr(cmdTextColor.BackColor.G) & "," & CStr(cmdTextColor.BackColor.B)
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "FontColor", sTag)
        ElseIf cmbFeatureType.SelectedItem = "Chain" Then
            ' The file stores the zero-based ImageIndex of the weight item. The chain arrays
            ' receive ImageIndex+1 further down, so "3 pt" is saved as 2 but stored in
            ' OBSLineWeight as 3.
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "ChainLineWeight", CStr(imgcmbLineWeight.SelectedItem.ImageIndex))
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "ChainLineStyle", CStr(imgcmbLineStyle.SelectedItem.ImageIndex))
            sTag = CStr(cmdChainColor.BackColor.R) & "," & CStr(cmdChainColor.BackColor.G) & "," & CStr(cmdChainColor.BackColor.B)
            Call CWBUtil.WriteIniString(sSDMSFileName, sTemp, "ChainColor", sTag)
        End If

        ' After a new code is added, the list is reloaded and new mode is turned off. Unchecking
        ' raises chkNewFeature's handler, and selecting the last list entry then raises
        ' cmbFeature's handler, so the form is refilled from the file.
        If chkNewFeature.CheckState Then
            LoadFeatureCombo(Me, cmbFeature, False)
            chkNewFeature.CheckState = System.Windows.Forms.CheckState.Unchecked
            txtNewFeature.Text = ""
            cmbFeature.SelectedIndex = cmbFeature.Items.Count - 1
        End If

        ' Loaded points are matched on gsXYZFE equal to the bare code, and chains on OBStag(n,0).
        ' Only those entries get the new symbol, size, colours, font, style and use-current flag
        ' before ReDraw.
        If cmbFeatureType.SelectedItem = "Point" Then
            For nPoint = 1 To nXYZ
                If gsXYZFE(nPoint) = Mid(sTemp, 1, nFound - 1) Then
                    gsXYZSymbol(nPoint) = CShort(cmbPointSymbol.SelectedIndex)
                    gsXYZSymbolSize(nPoint) = CSng(txtPointSize.Text)
                    gsXYZPointColor(nPoint) = System.Drawing.ColorTranslator.ToOle(cmdPointColor.BackColor)
                    gsXYZFont(nPoint) = CShort(cmbTextFont.SelectedIndex)
                    gsXYZFontSize(nPoint) = CShort(txtTextSize.Text)
                    gsXYZTextColor(nPoint) = System.Drawing.ColorTranslator.ToOle(cmdTextColor.BackColor)

                    gsXYZUseCurrent(nPoint) = CShort(chkUseCurrent.CheckState)

                End If
            Next nPoint
        ElseIf cmbFeatureType.SelectedItem = "Chain" Then
            For nPoint = 1 To total_obs_segments
                If OBStag(nPoint, 0) = Mid(sTemp, 1, nFound - 1) Then
                    OBSLineWeight(nPoint) = CShort(imgcmbLineWeight.SelectedItem.ImageIndex + 1)
                    OBSLineStyle(nPoint) = CShort(imgcmbLineStyle.SelectedItem.ImageIndex)
                    OBSColor(nPoint) = System.Drawing.ColorTranslator.ToOle(cmdChainColor.BackColor)
                    OBSUseCurrent(nPoint) = CShort(chkUseCurrent.CheckState)

                End If
            Next nPoint
        End If
        Call ReDraw(CShort(False))

    End Sub
	
	''' <summary>
	''' Same flow as the other colour buttons, applied to the text colour button.
	''' </summary>
	Private Sub cmdTextColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTextColor.Click
		On Error GoTo lbl_Exit
		
        If cdlColorPickColor.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        cmdTextColor.BackColor = cdlColorPickColor.Color
		
lbl_Exit: 
	End Sub
	
	''' <summary>
	''' Sets the file path shared by every handler in this form. A missing file is only reported,
	''' because later writes create it.
	''' </summary>
	Private Sub frmFeatureEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        sSDMSFileName = My.Application.Info.DirectoryPath & "\sdmsfeat.ini"
        If Dir(sSDMSFileName) = "" Then
            Call MsgBox("Unable to locate feature code file " & My.Application.Info.DirectoryPath & "\sdmsfeat.ini.  A new file will be created.", CType(vbOKOnly, MsgBoxStyle), "File not Found")
        End If


        ' Both icon combos draw their pictures from image lists. Each item's ImageIndex equals its
        ' position in the list, and the selection handler and Save rely on this when they use a
        ' stored number as both.
        imgcmbLineStyle.ImageList = ilLineStyle								' Set the ImageList object as the ImageList
        imgcmbLineWeight.ImageList = ilLineWidth            ' the ComboIcon can get the images it can display from
        imgcmbLineStyle.Items.Add(New ComboBoxIconItem("Solid", 0))
        imgcmbLineStyle.Items.Add(New ComboBoxIconItem("Dash", 1))
        imgcmbLineStyle.Items.Add(New ComboBoxIconItem("Dot", 2))
        imgcmbLineStyle.Items.Add(New ComboBoxIconItem("DashDot", 3))
        imgcmbLineStyle.Items.Add(New ComboBoxIconItem("DashDotDot", 4))

        imgcmbLineWeight.Items.Add(New ComboBoxIconItem("1 pt", 0))
        imgcmbLineWeight.Items.Add(New ComboBoxIconItem("2 pt", 1))
        imgcmbLineWeight.Items.Add(New ComboBoxIconItem("3 pt", 2))
        imgcmbLineWeight.Items.Add(New ComboBoxIconItem("4 pt", 3))
        imgcmbLineWeight.Items.Add(New ComboBoxIconItem("5 pt", 4))
        imgcmbLineWeight.Items.Add(New ComboBoxIconItem("6 pt", 5))
        imgcmbLineWeight.Items.Add(New ComboBoxIconItem("7 pt", 6))
        imgcmbLineWeight.Items.Add(New ComboBoxIconItem("8 pt", 7))

        ' An empty feature list raises no selection event, so the type combo is set to Point
        ' directly to get a defined starting layout.
        Call LoadFeatureCombo(Me, cmbFeature, CShort(False))
        If cmbFeature.Items.Count = 0 Then cmbFeatureType.SelectedIndex = 0


        ' The chain controls start hidden, leaving the point layout showing.
        Me.lblLineWeight.Visible = False
        Me.imgcmbLineWeight.Visible = False
        Me.lblLineStyle.Visible = False
        Me.imgcmbLineStyle.Visible = False
        Me.lblChainColor.Visible = False
        Me.cmdChainColor.Visible = False
    End Sub
	
	''' <summary>
	''' Shows the control group of the selected type, but only while chkUseCurrent is unchecked.
	''' Otherwise both groups stay as chkUseCurrent's handler left them.
	''' </summary>
	Private Sub cmbFeatureType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFeatureType.SelectedIndexChanged
		If chkUseCurrent.CheckState = 0 Then
			If cmbFeatureType.SelectedItem = "Point" Then
                Me.lblLineWeight.Visible = False
                Me.imgcmbLineWeight.Visible = False
                Me.lblLineStyle.Visible = False
                Me.imgcmbLineStyle.Visible = False
                Me.lblChainColor.Visible = False
                Me.cmdChainColor.Visible = False

                Me.lblPointSize.Visible = True
                Me.txtPointSize.Visible = True
                Me.lblPointSymbol.Visible = True
                Me.cmbPointSymbol.Visible = True
                Me.lblPointColor.Visible = True
                Me.cmdPointColor.Visible = True
                Me.lblTextSize.Visible = True
                Me.txtTextSize.Visible = True
                Me.lblTextFont.Visible = True
                Me.cmbTextFont.Visible = True
                Me.lblTextColor.Visible = True
                Me.cmdTextColor.Visible = True

                ' A new code starts from fixed defaults: point size 1, text size 8, first symbol
                ' and font, and white (RGB 255,255,255) for both colours.
                If chkNewFeature.CheckState Then
                    txtPointSize.Text = CStr(1)
                    cmbPointSymbol.SelectedIndex = 0
                    cmdPointColor.BackColor = System.Drawing.ColorTranslator.FromOle(VB.RGB(255, 255, 255))
                    txtTextSize.Text = CStr(8)
                    cmbTextFont.SelectedIndex = 0
                    cmdTextColor.BackColor = System.Drawing.ColorTranslator.FromOle(VB.RGB(255, 255, 255))
                End If
			Else
                Me.lblPointSize.Visible = False
                Me.txtPointSize.Visible = False
                Me.lblPointSymbol.Visible = False
                Me.cmbPointSymbol.Visible = False
                Me.lblPointColor.Visible = False
                Me.cmdPointColor.Visible = False
                Me.lblTextSize.Visible = False
                Me.txtTextSize.Visible = False
                Me.lblTextFont.Visible = False
                Me.cmbTextFont.Visible = False
                Me.lblTextColor.Visible = False
                Me.cmdTextColor.Visible = False

                Me.lblLineWeight.Visible = True
                Me.imgcmbLineWeight.Visible = True
                Me.lblLineStyle.Visible = True
                Me.imgcmbLineStyle.Visible = True
                Me.lblChainColor.Visible = True
                Me.cmdChainColor.Visible = True


                ' A new chain code starts on the first weight ("1 pt") and style ("Solid")
                ' entries, with a white line colour.
                If chkNewFeature.CheckState Then
                    imgcmbLineWeight.SelectedItem = imgcmbLineWeight.Items(0)
                    imgcmbLineStyle.SelectedItem = imgcmbLineStyle.Items(0)
                    Me.cmdChainColor.BackColor = System.Drawing.ColorTranslator.FromOle(VB.RGB(255, 255, 255))
                End If
            End If
			
		End If
	End Sub
	
    ''' <summary>
    ''' If the style combo has no selection, the weight combo falls back to its first entry.
    ''' </summary>
    Private Sub imgcmbLineStyle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgcmbLineStyle.SelectedIndexChanged
        If imgcmbLineStyle.SelectedItem Is Nothing Then
            imgcmbLineWeight.SelectedItem = imgcmbLineWeight.Items(0)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same check on the style combo whenever the weight changes, so the weight combo
    ''' falls back to its first entry while no style is selected.
    ''' </summary>
    Private Sub imgcmbLineWeight_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgcmbLineWeight.SelectedIndexChanged
        If imgcmbLineStyle.SelectedItem Is Nothing Then
            imgcmbLineWeight.SelectedItem = imgcmbLineWeight.Items(0)
        End If
    End Sub
	
    ''' <summary>
    ''' Normalizes a typed new code when focus leaves the box and warns if it already exists for the
    ''' chosen type.
    ''' </summary>
    Private Sub txtNewFeature_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNewFeature.Leave
        Dim short_n As Short
        Dim nFound As Short
        Dim sTest As String

        ' Spaces are removed, and the text is upper-cased and cut to 8 characters, matching the
        ' 1–8 length limit that Save checks.
        txtNewFeature.Text = CWBUtil.EliminateSpaces((txtNewFeature.Text), "EntireString")
        txtNewFeature.Text = VB.UCase(txtNewFeature.Text)

        If Len(txtNewFeature.Text) > 8 Then
            txtNewFeature.Text = Mid(txtNewFeature.Text, 1, 8)
        End If

        ' Builds the section name the code would get and compares it with the start of each list
        ' item. "MH" typed as a point gives "MH P", which matches an item beginning "MH P". "MHX"
        ' gives "MHX P" and does not match.
        If cmbFeatureType.SelectedIndex = 0 Then
            sTest = txtNewFeature.Text & " P"
        Else
            sTest = txtNewFeature.Text & " C"
        End If

        For short_n = 0 To cmbFeature.Items.Count - 1
            If sTest = Mid(cmbFeature.Items(short_n).ToString, 1, Len(sTest)) Then
                MsgBox("Feature Code Name " & txtNewFeature.Text & " already exists.  Please enter another name.")
                txtNewFeature.Focus()
                Exit For
            End If
        Next short_n

    End Sub
	
	''' <summary>
	''' Allows digits, backspace (code 8) and the decimal point; any other key is replaced before it
	''' reaches the box. Several decimal points can still be typed, which the Leave handler deals
	''' with.
	''' </summary>
	Private Sub txtPointSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPointSize.KeyPress
		'*** Forces entry of positive numerical data only ***
        If Not IsNumeric(e.KeyChar.ToString) And Not Asc(e.KeyChar) = 8 And Not CStr(e.KeyChar) = "." Then e.KeyChar = CChar("")
	End Sub
	
    ''' <summary>
    ''' Resets the size to 1 when the text is not numeric or rounds to 0 or less under CInt. For
    ''' example, "0.4" gives CInt 0 and is reset to 1.
    ''' </summary>
    Private Sub txtPointSize_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPointSize.Leave
        If Not IsNumeric(txtPointSize.Text) Then
            txtPointSize.Text = CStr(1)
        ElseIf CInt(txtPointSize.Text) <= 0 Then
            txtPointSize.Text = CStr(1)
        End If
    End Sub
	
	''' <summary>
	''' The same key filter as the point size box: digits, backspace and the decimal point only.
	''' </summary>
	Private Sub txtTextSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTextSize.KeyPress
        '*** Forces entry of positive numerical data only ***
        If Not IsNumeric(e.KeyChar.ToString) And Not Asc(e.KeyChar) = 8 And Not CStr(e.KeyChar) = "." Then e.KeyChar = CChar("")
	End Sub
	
    ''' <summary>
    ''' The same rule as the point size box: non-numeric text, or text that rounds to 0 or less,
    ''' becomes 1.
    ''' </summary>
    Private Sub txtTextSize_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTextSize.Leave
        If Not IsNumeric(txtTextSize.Text) Then
            txtTextSize.Text = CStr(1)
        ElseIf CInt(txtTextSize.Text) <= 0 Then
            txtTextSize.Text = CStr(1)
        End If
    End Sub
End Class
