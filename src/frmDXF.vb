' Collects the options for a DXF export of the current job and passes them on as a small settings
' file. Three check boxes switch their related inputs on or off. Each input gets a default value
' when enabled and the text "none" when disabled, and the Leave handlers reset invalid entries.
' The OK handler asks before overwriting an existing job DXF, turns each "none" or empty value
' into 0, writes the three values to DXFEFBP.job in the job folder, and calls
' modCydedor.RAY_DXFEFBP with the program folder, job folder and console position. The form then
' closes and Check_DisplayFiles is called for the job DXF.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmDXF
    Inherits System.Windows.Forms.Form
    Dim intPress As Short

    Private Sub chkCircleSymbols_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCircleSymbols.CheckStateChanged
        ' Enabling sets a circle size of 1, which passes the positive-number check in
        ' txtCircleSymbol_Leave. Disabling stores "none", which cmdDXFOK_Click writes out as 0.
        If chkCircleSymbols.CheckState = System.Windows.Forms.CheckState.Checked Then ' makes circle diameter stuff active
            frmSymbolCircle.Enabled = True
            txtCircleSymbol.Enabled = True

            txtCircleSymbol.Text = 1
        Else
            frmSymbolCircle.Enabled = False
            txtCircleSymbol.Enabled = False

            txtCircleSymbol.Text = "none"
        End If

    End Sub

    Private Sub chkDXF_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDXF.CheckStateChanged
        ' The path is cleared when enabled, so pressing OK without choosing a file brings up the
        ' "must specify" warning.
        If chkDXF.CheckState = System.Windows.Forms.CheckState.Checked Then ' makes DXF file selection available
            fraDXF.Enabled = True
            cmdBrowseDXF.Enabled = True
            txtDXF.Enabled = True

            txtDXF.Text = ""
        Else
            fraDXF.Enabled = False
            cmdBrowseDXF.Enabled = False
            txtDXF.Enabled = False

            txtDXF.Text = "none"
        End If
    End Sub

    Private Sub chkStationHgt_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStationHgt.CheckStateChanged
        If chkStationHgt.CheckState = System.Windows.Forms.CheckState.Checked Then ' makes station name text available
            fraStaNameTxt.Enabled = True
            txtStaNameTxt.Enabled = True

            ' The default text height of 2 is positive, so it satisfies txtStaNameTxt_Leave.
            txtStaNameTxt.Text = 2
        Else
            fraStaNameTxt.Enabled = False
            txtStaNameTxt.Enabled = False

            txtStaNameTxt.Text = "none"
        End If
    End Sub

    Private Sub cmdBrowseDXF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseDXF.Click
        With cdlBrowseDXFOpen
            .FileName = "" ' Default file name
            .Filter = "Drawing Exchange File (*.DXF)|*.DXF" ' Set Filters
            .DefaultExt = ".DXF" ' Set default file extension
        End With

        ' The dialog result is not checked, so whatever FileName holds afterwards is copied into
        ' txtDXF.
        cdlBrowseDXFOpen.ShowDialog()

        txtDXF.Text = cdlBrowseDXFOpen.FileName ' define path to DXF file
    End Sub

    Private Sub cmdDXFCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDXFCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdDXFOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDXFOK.Click
        Dim Reply, DefaultButton As Integer
        Dim IsAnyFile As String
        Dim intFile As String

        ' Dir returns an empty string when no file matches, so a non-empty result means the job's
        ' DXF already exists.
        IsAnyFile = VB.Dir(gsJob & ".dxf")
        If IsAnyFile <> "" Then
            Reply = MessageBox.Show("The file '" & gsJob & ".dxf' already exists.  Do you want to overwrite it?", "Overwrite DXF file?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' The DialogResult from MessageBox.Show has the same value as vbNo for the No button.
            ' Answering No jumps to Completed and leaves the form open.
            If Reply = vbNo Then
                GoTo Completed
            End If
        End If

        ' A checked box with an empty path keeps the form open and returns focus to the path box
        ' without writing anything.
        If chkDXF.CheckState = System.Windows.Forms.CheckState.Checked And txtDXF.Text = "" Then
            MsgBox("You must specify a DXF File containing blocks for point symbology", 48 + DefaultButton, "Export/Create Files/Drawing Exchange File (.DXF)")
            txtDXF.Focus()
        Else
            ' The "none" text, with or without the designer's leading space, is turned into 0 here.
            If Trim(txtDXF.Text) = "none" Then
                txtDXF.Text = 0
            End If
            If txtDXF.Text = "" Then
                txtDXF.Text = 0
            End If

            If Trim(txtStaNameTxt.Text) = "none" Then
                txtStaNameTxt.Text = 0
            End If

            If Trim(txtCircleSymbol.Text) = "none" Then
                txtCircleSymbol.Text = 0
            End If

            ' FreeFile gives an unused file number, which is kept in a String and converted back
            ' with CInt for each file call.
            intFile = FreeFile()
            FileOpen(CInt(intFile), gsJobPath & "\DXFEFBP.job", OpenMode.Output)
            ' Lines are written in a fixed order: DXF path or 0, station name text height or 0,
            ' circle size or 0. For example, with only the circle box checked and a size of 1.5,
            ' the file holds 0, 0 and 1.5.
            PrintLine(CInt(intFile), txtDXF.Text)
            PrintLine(CInt(intFile), txtStaNameTxt.Text)
            PrintLine(CInt(intFile), txtCircleSymbol.Text)
            FileClose(CInt(intFile))

            ' The settings file is already closed here, so its contents are complete when
            ' RAY_DXFEFBP runs.
            modCydedor.RAY_DXFEFBP(My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole(), View.GET_yConsole())

            Me.Close()
            Check_DisplayFiles(gsJob & ".dxf", "Drawing Exchange Files (*.DXF)")
        End If

Completed:

    End Sub

    Private Sub txtCircleSymbol_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCircleSymbol.Leave
        Dim YesIfNumber As Integer
        Dim Message, MsgTitle As String
        ' OrElse keeps CDbl from running on non-numeric text. "-3" passes IsNumeric but fails the
        ' greater-than-zero test, and "abc" stops at IsNumeric; both reset the size to 1.
        If Not IsNumeric(txtCircleSymbol.Text) OrElse CDbl(txtCircleSymbol.Text) <= 0 Then
            ' YesIfNumber is never assigned, so FromOle(0) gives a black background with white
            ' text while the warning shows. The two lines after the message restore white and
            ' black.
            txtCircleSymbol.BackColor = System.Drawing.ColorTranslator.FromOle(YesIfNumber)
            txtCircleSymbol.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
            Message = "The Circle Size must be a number greater than zero"
            MsgTitle = "Warning"
            intPress = MsgBox(Message, vbExclamation, MsgTitle)
            txtCircleSymbol.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
            txtCircleSymbol.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))

            txtCircleSymbol.Text = 1
        End If
    End Sub

    Private Sub txtDXF_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDXF.Leave
        Dim Message As String, YesIfExists As Integer
        ' When Dir finds no match, the path is cleared and the DXF option is switched off.
        ' Unchecking chkDXF fires chkDXF_CheckStateChanged, which then sets the text to "none".
        If VB.Dir(txtDXF.Text) = "" Then
            Message = txtDXF.Text & " does not exist."
            MsgBox(Message, 48 + YesIfExists, "Export/Create Files/Drawing Exchange File (.DXF)")
            txtDXF.Text = ""
            fraDXF.Enabled = False
            cmdBrowseDXF.Enabled = False
            txtDXF.Enabled = False
            chkDXF.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    Private Sub txtStaNameTxt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStaNameTxt.Leave
        Dim YesIfNumber As Integer
        Dim Message, MsgTitle As String

        ' Same rule as the circle size: non-numeric or non-positive heights are reset to the
        ' default of 2.
        If Not IsNumeric(txtStaNameTxt.Text) OrElse CDbl(txtStaNameTxt.Text) <= 0 Then
            txtStaNameTxt.BackColor = System.Drawing.ColorTranslator.FromOle(YesIfNumber)
            txtStaNameTxt.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
            Message = "The Station Name Text Height must be a number greater than zero"
            MsgTitle = "Warning"
            intPress = MsgBox(Message, vbExclamation, MsgTitle)
            txtStaNameTxt.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))
            txtStaNameTxt.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))

            txtStaNameTxt.Text = 2
        End If
    End Sub

	Private Sub txtCircleSymbol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCircleSymbol.TextChanged

	End Sub
End Class
