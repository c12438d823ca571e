''' <summary>
''' Builds a vertical column of buttons, one for each stored shortcut whose bShow flag is set, from
''' the shared array aSDMSShortcuts, and loads that array first if it is Nothing. Each button's Tag
''' holds its index into the array. A click looks up that entry's program and command, fills the
''' placeholders in the command from the current job, and starts the program. The editor button
''' opens the editor dialog modally, then HideShortcuts removes the generated buttons and
''' ShowShortcuts rebuilds them from the array. Scale factors captured on Resize stretch the row
''' spacing and the centring offsets.
''' </summary>
Public Class frmShortcutToolbar
    ''' <summary>
    ''' Multiplied into row spacing and centring offsets; they stay 1 until Resize finds that
    ''' AutoScaleFactor differs from 1 in both dimensions.
    ''' </summary>
    Private dblHeightSF As Double = 1
    Private dblWidthSF As Double = 1

    Private Sub frmShortcutToolbar_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        View.ResetFormVars("frmShortcutToolbar")
    End Sub
    Private Sub frmShortcutToolbar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowShortcuts()
    End Sub
    Private Sub ShowShortcuts()
        Dim intIndex As Integer = 0
        Dim intCount As Integer = 0

        ' Tries one load of the stored shortcuts; if the array is still Nothing, no buttons are
        ' added and the editor button keeps its current position.
        If aSDMSShortcuts Is Nothing Then
            SCut_GET_StoredShortcuts()
            If aSDMSShortcuts Is Nothing Then Exit Sub
        End If

        ' The real array index is passed even when hidden entries are skipped, so the Tag still
        ' maps to the right entry. Rows are 27 scaled units apart, so at scale 1 the third visible
        ' shortcut (intCount 2) gets Top 2*27+2=56.
        For intIndex = 0 To UBound(aSDMSShortcuts)
            If aSDMSShortcuts(intIndex).bShow Then
                AddShorcutButton(aSDMSShortcuts(intIndex).strName, intIndex, intCount * (27 * dblHeightSF) + 2)
                intCount = intCount + 1
            End If
        Next
        ' Places the editor button in the row after the last shortcut, e.g. Top 83 with three
        ' visible shortcuts at scale 1.
        Me.cmdShortcutEditor.Top = (intCount * (27 * dblHeightSF)) + 2

        ' Centres every button narrower than the form width plus 12 scaled units. For example,
        ' form width 100 and button width 87 give Left = (100-87)/2 - 3 = 3.5, which is converted
        ' to an Integer.
        For intIndex = 0 To Me.Controls.Count - 1
            If TypeOf Me.Controls(intIndex) Is Button And Me.Controls(intIndex).Width < Me.Width + (12 * dblWidthSF) Then
                Me.Controls(intIndex).Left = ((Me.Width - Me.Controls(intIndex).Width) / 2) - (3 * dblWidthSF)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Uses a manual index because removing a control shifts the later ones down, so the index
    ''' advances only when a control is kept. The editor button is recognised by its caption, and
    ''' kept controls move to Top 2 until ShowShortcuts places them again.
    ''' </summary>
    Private Sub HideShortcuts()
        Dim intIndex As Integer = 0

        While intIndex < Me.Controls.Count
            If TypeOf Me.Controls(intIndex) Is Button And Me.Controls(intIndex).Text <> "Shortcut &Editor" Then
                Dim ctlRemoved As Control = Me.Controls(intIndex)
                Me.Controls.Remove(ctlRemoved)
                ' Detaches the click handler before disposal so the discarded button holds no
                ' reference to this form.
                RemoveHandler ctlRemoved.Click, AddressOf ShortcutClick
                ctlRemoved.Dispose()
            Else
                Me.Controls(intIndex).Top = 2
                intIndex = intIndex + 1
            End If
        End While
    End Sub
    Private Sub AddShorcutButton(ByVal strName As String, ByVal intIndex As Integer, ByVal intTopPosition As Integer)
        Dim cmdShortcut As New Button

        cmdShortcut.Width = 87
        cmdShortcut.Height = 23
        cmdShortcut.Left = 2
        cmdShortcut.Top = intTopPosition
        cmdShortcut.Text = strName
        cmdShortcut.Tag = intIndex
        ' AutoSize with GrowAndShrink lets the caption decide the final size, so the centring in
        ' ShowShortcuts works with the resized width rather than 87.
        cmdShortcut.AutoSize = True
        cmdShortcut.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink

        Me.Controls.Add(cmdShortcut)
        AddHandler cmdShortcut.Click, AddressOf ShortcutClick

        cmdShortcut = Nothing
    End Sub
    Private Sub ShortcutClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cmdShortcut As New Button
        Dim strProgram As String
        Dim strCommand As String

        ' The array is read again at click time, so the program and command reflect whatever the
        ' array holds now.
        cmdShortcut = sender

        strProgram = aSDMSShortcuts(cmdShortcut.Tag).strProgram
        strCommand = aSDMSShortcuts(cmdShortcut.Tag).strCommand

        ' Each placeholder is replaced at every occurrence. The file tokens become gsJob plus an
        ' extension, so with gsJob "Site1", "[PRJ File]" becomes "Site1.prj". "[Job Name]" uses
        ' gsTempJob and "[Job Path]" uses gsJobPath.
        If strCommand <> Nothing Then

            If strCommand.Contains("[PRJ File]") Then
                strCommand = strCommand.Replace("[PRJ File]", gsJob & ".prj")
            End If
            If strCommand.Contains("[EDI File]") Then
                strCommand = strCommand.Replace("[EDI File]", gsJob & ".edi")
            End If
            If strCommand.Contains("[CTL File]") Then
                strCommand = strCommand.Replace("[CTL File]", gsJob & ".ctl")
            End If
            If strCommand.Contains("[PAC File]") Then
                strCommand = strCommand.Replace("[PAC File]", gsJob & ".pac")
            End If
            If strCommand.Contains("[CAL File]") Then
                strCommand = strCommand.Replace("[CAL File]", gsJob & ".cal")
            End If
            If strCommand.Contains("[OBS File]") Then
                strCommand = strCommand.Replace("[OBS File]", gsJob & ".obs")
            End If
            If strCommand.Contains("[XYZ File]") Then
                strCommand = strCommand.Replace("[XYZ File]", gsJob & ".xyz")
            End If
            If strCommand.Contains("[CCC File]") Then
                strCommand = strCommand.Replace("[CCC File]", gsJob & ".ccc")
            End If
            If strCommand.Contains("[COR File]") Then
                strCommand = strCommand.Replace("[COR File]", gsJob & ".cor")
            End If
            If strCommand.Contains("[GEO File]") Then
                strCommand = strCommand.Replace("[GEO File]", gsJob & ".geo")
            End If
            If strCommand.Contains("[LSA File]") Then
                strCommand = strCommand.Replace("[LSA File]", gsJob & ".lsa")
            End If
            If strCommand.Contains("[2SD File]") Then
                strCommand = strCommand.Replace("[2SD File]", gsJob & ".2sd")
            End If
            If strCommand.Contains("[RED File]") Then
                strCommand = strCommand.Replace("[RED File]", gsJob & ".red")
            End If
            If strCommand.Contains("[SOE File]") Then
                strCommand = strCommand.Replace("[SOE File]", gsJob & ".soe")
            End If
            If strCommand.Contains("[CHK File]") Then
                strCommand = strCommand.Replace("[CHK File]", gsJob & ".chk")
            End If
            If strCommand.Contains("[CHL File]") Then
                strCommand = strCommand.Replace("[CHL File]", gsJob & ".chl")
            End If
            If strCommand.Contains("[DXF File]") Then
                strCommand = strCommand.Replace("[DXF File]", gsJob & ".dxf")
            End If
            If strCommand.Contains("[GEN File]") Then
                strCommand = strCommand.Replace("[GEN File]", gsJob & ".gen")
            End If
            If strCommand.Contains("[SUM File]") Then
                strCommand = strCommand.Replace("[SUM File]", gsJob & ".sum")
            End If
            If strCommand.Contains("[1D File]") Then
                strCommand = strCommand.Replace("[1D File]", gsJob & ".1d")
            End If
            If strCommand.Contains("[2D File]") Then
                strCommand = strCommand.Replace("[2D File]", gsJob & ".2d")
            End If
            If strCommand.Contains("[Job Name]") Then
                strCommand = strCommand.Replace("[Job Name]", gsTempJob)
            End If
            If strCommand.Contains("[Job Path]") Then
                strCommand = strCommand.Replace("[Job Path]", gsJobPath)
            End If
            If strCommand.Contains("[Job]") Then
                strCommand = strCommand.Replace("[Job]", gsJob)
            End If
        End If

        ' A failure to start the program is shown as a message box instead of escaping from the
        ' click handler.
        Try
            Process.Start(strProgram, strCommand)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Shortcut Error")
        End Try

        cmdShortcut = Nothing
    End Sub
    Private Sub cmdShortcutEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcutEditor.Click
        ' The dialog is modal, so the rebuild runs only after the editor closes and shows any
        ' changes it made to the array.
        frmShortcutEditor.ShowDialog()

        HideShortcuts()
        ShowShortcuts()
    End Sub
    Private Sub frmShortcutToolbar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The new factors are stored here but applied only the next time ShowShortcuts lays out
        ' the buttons.
        If Me.AutoScaleFactor.Height <> 1 And Me.AutoScaleFactor.Width <> 1 Then
            dblHeightSF = Me.AutoScaleFactor.Height
            dblWidthSF = Me.AutoScaleFactor.Width
        End If
    End Sub
End Class
