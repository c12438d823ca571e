' A settings form that edits the shared theCurrentSettings values for points, chains and text
' (colour, symbol, size, line style, line weight, font) and the global gDisplayViewMode. On load
' it fills the line style and weight lists and copies each stored value into its control. After
' that, each control's event writes its value straight back into the shared settings and calls
' ReDraw(0), so the change shows at once. The view-mode list is the one exception and does not
' redraw. Colours are kept as strings holding OLE colour integers, converted with ColorTranslator
' in both directions.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmCurSetting
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Checked by the font, symbol and view-mode handlers, which skip writing back while it is
    ''' True.
    ''' </summary>
    Dim IsInitializing As Boolean

    Private Sub cmdGlobalMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGlobalMultiplier.Click
        ' The dialog is modal, so the View form is brought to the front only after it closes.
        Dim frmGlobal As New frmGlobalMult

        frmGlobal.ShowDialog()
        My.Forms.View.BringToFront()
    End Sub

    Private Sub frmCurSetting_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The number given to each item is read back as ImageIndex by the style handler and stored
        ' as is, so item "Dash" (1) stores style 1.
        cmbCurrentLineStyle.Items.Add(New ComboBoxIconItem("Solid", 0))
        cmbCurrentLineStyle.Items.Add(New ComboBoxIconItem("Dash", 1))
        cmbCurrentLineStyle.Items.Add(New ComboBoxIconItem("Dot", 2))
        cmbCurrentLineStyle.Items.Add(New ComboBoxIconItem("DashDot", 3))
        cmbCurrentLineStyle.Items.Add(New ComboBoxIconItem("DashDotDot", 4))

        ' Item numbers run 0 to 7 while the stored weight runs 1 to 8. Weight 3 therefore selects
        ' "3 pt", which has index 2.
        cmbCurrentLineWeight.Items.Add(New ComboBoxIconItem("1 pt", 0))
        cmbCurrentLineWeight.Items.Add(New ComboBoxIconItem("2 pt", 1))
        cmbCurrentLineWeight.Items.Add(New ComboBoxIconItem("3 pt", 2))
        cmbCurrentLineWeight.Items.Add(New ComboBoxIconItem("4 pt", 3))
        cmbCurrentLineWeight.Items.Add(New ComboBoxIconItem("5 pt", 4))
        cmbCurrentLineWeight.Items.Add(New ComboBoxIconItem("6 pt", 5))
        cmbCurrentLineWeight.Items.Add(New ComboBoxIconItem("7 pt", 6))
        cmbCurrentLineWeight.Items.Add(New ComboBoxIconItem("8 pt", 7))

        ' Setting a list's selection raises its SelectedIndexChanged event. The style and weight
        ' handlers have no IsInitializing check, so loading writes the same values back and
        ' redraws.
        cmdCurrentPointColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(theCurrentSettings.CurrentPointColor))
        cmbCurrentSymbol.SelectedIndex = theCurrentSettings.CurrentSymbol
        txtCurrentPointSize.Text = CStr(theCurrentSettings.CurrentPointSize)
        cmdCurrentChainColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(theCurrentSettings.CurrentChainColor))
        ' The stored weight must be 1 to 8. A value of 0 or 9 indexes outside the list and throws.
        cmbCurrentLineWeight.SelectedItem = cmbCurrentLineWeight.Items().Item(theCurrentSettings.CurrentLineWeight - 1)
        cmbCurrentLineStyle.SelectedItem = cmbCurrentLineStyle.Items().Item(theCurrentSettings.CurrentLineStyle)
        cmdCurrentTextColor.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(theCurrentSettings.CurrentTextColor))
        cmbCurrentFont.SelectedIndex = theCurrentSettings.CurrentFont
        txtCurrentTextSize.Text = CStr(theCurrentSettings.CurrentTextSize)
        cmbSelectedOrAllViews.SelectedIndex = gDisplayViewMode
    End Sub

    Private Sub cmdCurrentPointColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCurrentPointColor.Click
        ' One colour dialog serves all three buttons. Cancelling leaves both the button and the
        ' setting unchanged, with no redraw.
        If cdlColorPickColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            cmdCurrentPointColor.BackColor = cdlColorPickColor.Color
            ' Stored as the string form of the OLE integer, which the load step turns back with
            ' CInt.
            theCurrentSettings.CurrentPointColor = CStr(System.Drawing.ColorTranslator.ToOle(cmdCurrentPointColor.BackColor))
            ReDraw(0)
        End If
    End Sub

    Private Sub cmdCurrentChainColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCurrentChainColor.Click
        If cdlColorPickColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            cmdCurrentChainColor.BackColor = cdlColorPickColor.Color
            theCurrentSettings.CurrentChainColor = CStr(System.Drawing.ColorTranslator.ToOle(cmdCurrentChainColor.BackColor))
            ReDraw(0)
        End If
    End Sub

    Private Sub cmdCurrentTextColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCurrentTextColor.Click
        If cdlColorPickColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            cmdCurrentTextColor.BackColor = cdlColorPickColor.Color
            theCurrentSettings.CurrentTextColor = CStr(System.Drawing.ColorTranslator.ToOle(cmdCurrentTextColor.BackColor))
            ReDraw(0)
        End If
    End Sub

    Private Sub cmbCurrentFont_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCurrentFont.SelectedIndexChanged
        If IsInitializing Then
        Else
            theCurrentSettings.CurrentFont = CShort(cmbCurrentFont.SelectedIndex)
            ReDraw(0)
        End If
    End Sub

    Private Sub cmbCurrentLineStyle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCurrentLineStyle.SelectedIndexChanged
        ' SelectedItem is typed Object, so with Option Strict Off ImageIndex is resolved
        ' late-bound on the ComboBoxIconItem.
        theCurrentSettings.CurrentLineStyle = CShort(cmbCurrentLineStyle.SelectedItem.ImageIndex)
        ReDraw(0)

    End Sub

    Private Sub cmbCurrentLineWeight_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCurrentLineWeight.SelectedIndexChanged
        ' Adding 1 undoes the offset used at load: item "4 pt" (3) stores weight 4.
        theCurrentSettings.CurrentLineWeight = CShort(cmbCurrentLineWeight.SelectedItem.ImageIndex + 1)
        ReDraw(0)
    End Sub

    Private Sub txtCurrentPointSize_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCurrentPointSize.Leave
        ' Text that is not numeric is replaced by 1 after the message, so the CSng below always
        ' gets a number. For example, "abc" gives a point size of 1.
        If VB.IsNumeric(txtCurrentPointSize.Text) Then
        Else
            VB.MsgBox("Please enter a numeric value.")
            txtCurrentPointSize.Text = CStr(1)
        End If
        theCurrentSettings.CurrentPointSize = CSng(txtCurrentPointSize.Text)
        ReDraw(0)
    End Sub

    Private Sub txtCurrentTextSize_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCurrentTextSize.Leave
        ' Same rule as the point size: bad input becomes a text size of 1.
        If VB.IsNumeric(txtCurrentTextSize.Text) Then
        Else
            VB.MsgBox("Please enter a numeric value.")
            txtCurrentTextSize.Text = CStr(1)
        End If
        theCurrentSettings.CurrentTextSize = CSng(txtCurrentTextSize.Text)
        ReDraw(0)
    End Sub

    Private Sub cmbCurrentSymbol_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCurrentSymbol.SelectedIndexChanged
        If IsInitializing Then
        Else
            theCurrentSettings.CurrentSymbol = CShort(cmbCurrentSymbol.SelectedIndex)
            ReDraw(0)
        End If
    End Sub

    Private Sub cmbSelectedOrAllViews_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectedOrAllViews.SelectedIndexChanged
        If IsInitializing Then
            'Do nothing
        Else
            ' Only the mode is stored here; no redraw follows.
            gDisplayViewMode = CShort(cmbSelectedOrAllViews.SelectedIndex)
        End If
    End Sub
End Class
