''' <summary>
''' Collects point files in a grid and, on OK, writes a job file named trans.job under gsJobPath,
''' then runs RAY_SDMSCTL on that folder and displays the control file that was named. Load seeds
''' the grid with a "Current Project" row and proposes gsJob.ctl as the output path. Only the range
''' and format of the first grid row are written, and they follow the output path; every later row
''' writes its file name, its range and its format code. The grid edit handlers block changes to
''' "Current Project" cells and clear invalid point ids and missing file paths.
''' </summary>
Friend Class frmCtl

  Dim intPress As Short

  Private Sub cmdCTLCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLCancel.Click
    Me.Close()
  End Sub

  Private Sub cmdCTLBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLBrowse.Click
    With cdlCTLSave
      .FileName = ""
      .Filter = "Control Files (*.ctl)|*.ctl"
      .DefaultExt = ".ctl"
      .Title = "Name and Location of Control File File"
      .OverwritePrompt = False
    End With

    ' The dialog result is ignored, and FileName was reset to "" first, so cancelling blanks the
    ' text box and OK will then refuse to run.
    cdlCTLSave.ShowDialog()
    Me.txtCTLFileCreateUpdate.Text = cdlCTLSave.FileName
  End Sub


  Private Sub msgboxerror(ByRef thetextbox As System.Windows.Forms.TextBox, ByVal strtextboxname As String, ByVal sngmin As Single, ByVal sngmax As Single)

    Dim RGB_Renamed As Integer

    ' RGB_Renamed is never assigned, so its default of 0 is passed here; the box shows white text
    ' on this background while the message is up, then is reset to black on white and focused.
    thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(RGB_Renamed)

    thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))

    thetextbox.Text = MsgBox("The " & strtextboxname & " must be between " & sngmin & " and " & sngmax, MsgBoxStyle.Exclamation)
    thetextbox.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 255))

    thetextbox.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 0))
    thetextbox.Focus()
  End Sub

  ''' <summary>
  ''' Rounds to NumDigits decimals with ties going to the even neighbour and the sign put back
  ''' afterwards: "2.5", 0 gives bump 3, which is odd, so 2; "3.5" gives 4; "1.25", 1 gives 13, so
  ''' 12, so 1.2. Non-numeric input returns 0.
  ''' </summary>
  Function RoundNumber(ByVal Number As String, ByRef NumDigits As Integer) As Double
    Dim Multiplier As Double
    Dim Divider As Double
    Dim bump As Double
    Dim Sign As Short

    If IsNumeric(Number) = False Then
      Exit Function
    End If

    Multiplier = 10 ^ NumDigits
    Sign = Math.Sign(CDec(Number))
    Number = Math.Abs(CDec(Number))

    bump = CDbl(CDec(Number) * Multiplier) + 0.5

    ' An exact whole bump means the scaled value ended in .5; an odd bump would round away from
    ' even, so it steps down one.
    If Int(bump) = bump AndAlso bump Mod 2 = 1 Then
      bump = bump - 1
    End If

    RoundNumber = Sign * Int(bump) / Multiplier

  End Function


  Private Sub cmdCTLOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCTLOK.Click
    Dim fn As String
    Dim i As Long
    Dim range As Long
    Dim strformat As String = "1"
    Dim sValue As String = Nothing

    sValue = Me.txtCTLFileCreateUpdate.Text

    If Me.txtCTLFileCreateUpdate.Text = "" Then
      intPress = MsgBox("You must select a .CTL File to Create or Update", MsgBoxStyle.Exclamation, "Select a File to Create or Update")
      Me.txtCTLFileCreateUpdate.Focus()

    ElseIf Me.dgvExportCtl.Rows.Count = 0 Then
      intPress = MsgBox("You must add at least one file to export", MsgBoxStyle.Exclamation, "No Files to Export")

    Else

      fn = FreeFile()
      FileOpen(fn, gsJobPath & "\trans.job", OpenMode.Output)

      PrintLine(fn, Me.txtCTLFileCreateUpdate.Text)
      ' Row 0's range follows the output path, and its file name cell is not written.
      PrintLine(fn, CStr(Me.dgvExportCtl.Rows(0).Cells(1).Value) & Space(1) & CStr(Me.dgvExportCtl.Rows(0).Cells(2).Value))
      ' A format outside these three cases leaves strformat as it was, which here is its initial
      ' "1".
      Select Case CStr(Me.dgvExportCtl.Rows(0).Cells(3).Value)
        Case "X,Y,Z"
          strformat = "1"
        Case "X,Y"
          strformat = "2"
        Case "Z"
          strformat = "3"
      End Select
      PrintLine(fn, strformat)

      ' The overwrite flag is written as 1 or 0 on its own line, after the first row's format
      ' code.
      If chkCTLOverwrite.CheckState = 1 Then
        PrintLine(fn, 1)
      Else
        PrintLine(fn, 0)
      End If

      range = Me.dgvExportCtl.Rows.Count - 1

      ' The loop starts at 1, so each of the remaining rows writes three lines: path, range,
      ' format code.
      For i = 1 To range

        ' The placeholder is turned into the project's point file, and this is written back into
        ' the grid as well as into the job file.
        If CStr(Me.dgvExportCtl.Rows(i).Cells(0).Value) = "Current Project" Then
          Me.dgvExportCtl.Rows(i).Cells(0).Value = gsJob & ".XYZ"
        End If

        PrintLine(fn, CStr(Me.dgvExportCtl.Rows(i).Cells(0).Value))
        PrintLine(fn, CStr(Me.dgvExportCtl.Rows(i).Cells(1).Value) & Space(1) & CStr(Me.dgvExportCtl.Rows(i).Cells(2).Value))

        ' An unmatched format here reuses the code of the previous row.
        Select Case CStr(Me.dgvExportCtl.Rows(i).Cells(3).Value)
          Case "X,Y,Z"
            strformat = "1"

          Case "X,Y"
            strformat = "2"

          Case "Z"
            strformat = "3"

        End Select
        PrintLine(fn, strformat)

      Next i

      FileClose(fn)

      ' This runs after FileClose, so trans.job is complete when RAY_SDMSCTL reads the job folder.
      RAY_SDMSCTL(My.Application.Info.DirectoryPath, gsJobPath, View.GET_xConsole, View.GET_yConsole)

      Me.Close()
      ' sValue was read before Close, so the path is still available here.
      Check_DisplayFiles(sValue, "SDMS Control Files (*.CTL)")

    End If

  End Sub


  Private Sub cmdCurrentProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCurrentProject.Click
    ' Adds another placeholder row, with the same defaults as on load: range 1 to 32000, format
    ' X,Y,Z.
    Me.dgvExportCtl.Rows.Add("Current Project", "1", "32000", "X,Y,Z")
  End Sub

  Private Sub cmdExternalFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExternalFile.Click

    With cdlCTLOpen
      .FileName = ""
      .Filter = "EFBP Computed Points (*.xyz)|*.xyz|EFBP Caculated Points (*.ccc)|*.ccc"
      .DefaultExt = ".XYZ"
      .Title = "Name and Location of File to Append"

    End With

    cdlCTLOpen.ShowDialog()

    ' Cancelling, or choosing a path that does not exist, adds nothing.
    If My.Computer.FileSystem.FileExists(cdlCTLOpen.FileName) = False Then
      Exit Sub

    End If

    Me.dgvExportCtl.Rows.Add(cdlCTLOpen.FileName, "1", "32000", "X,Y,Z")

  End Sub

  Private Sub frmCtl_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Me.dgvExportCtl.Rows.Clear()
    Me.dgvExportCtl.Rows.Add("Current Project", "1", "32000", "X,Y,Z")
    Me.txtCTLFileCreateUpdate.Text = gsJob & ".ctl"

  End Sub

  Private Sub txtCTLFileCreateUpdate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTLFileCreateUpdate.Leave

  End Sub


  Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click

    ' To add operations for other items... check the sender argument 
    ' before performing the operation. Because this example has no other item, 
    ' no condition is necessary. 
    If (dgvExportCtl.SelectedRows.Count = 1) Then
      ' With exactly one selected row that row goes; otherwise the row of the current cell is
      ' removed.
      dgvExportCtl.Rows.Remove(dgvExportCtl.SelectedRows(0))
    ElseIf (Not dgvExportCtl.CurrentCell Is Nothing) Then
      dgvExportCtl.Rows.Remove(dgvExportCtl.Rows(dgvExportCtl.CurrentCell.RowIndex))
    End If

  End Sub

  Private Sub dgvExportCtl_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvExportCtl.CellBeginEdit
    Dim rng As Long
    Dim aa As Long
    rng = Me.dgvExportCtl.SelectedCells.Count - 1
    For aa = 0 To rng
      ' Any selected cell holding "Current Project" cancels the edit, which keeps the placeholder
      ' that OK replaces with gsJob.XYZ.
      If Me.dgvExportCtl.SelectedCells(aa).Value = "Current Project" Then
        e.Cancel = True
      End If
    Next
  End Sub

  Private Sub dgvExportCtl_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvExportCtl.CellEndEdit

    Dim sValue As String = Nothing
    Dim prefix As String = Nothing

    ' Range cells accept a number or up to four leading non-digits followed by a number: "AB12"
    ' passes, "A1B" and "ABCDE1" are cleared, and an empty cell is left alone.
    If Me.dgvExportCtl.SelectedCells(0).OwningColumn.Index = 1 Or Me.dgvExportCtl.SelectedCells(0).OwningColumn.Index = 2 Then
      sValue = Me.dgvExportCtl.SelectedCells(0).Value
      If Not IsNumeric(sValue) Then
        Do While Len(sValue) > 0 AndAlso Not IsNumeric(Mid(sValue, 1, 1))
          prefix = prefix & Mid(sValue, 1, 1)
          sValue = Mid(sValue, 2)
          If Len(prefix) > 4 Then
            MsgBox("Point ID maximum prefix length is four.", MsgBoxStyle.Exclamation, "Invalid Point ID")
            Me.dgvExportCtl.SelectedCells(0).Value = ""
            Exit Sub
          End If
        Loop
        If Not IsNumeric(sValue) And Not (Len(sValue) = 0 And Len(prefix) = 0) Then
          MsgBox("Alpha numeric point ids must consist of an alpha prefix and a numeric suffix.", MsgBoxStyle.Exclamation, "Invalid Point ID")
          Me.dgvExportCtl.SelectedCells(0).Value = ""
          Exit Sub
        End If
      End If
    End If
    If Me.dgvExportCtl.SelectedCells(0).OwningColumn.Index = 0 Then
      ' Dir returns "" when no file matches, so a path that does not exist is cleared.
      If Dir(Me.dgvExportCtl.SelectedCells(0).Value) = "" Then
        MsgBox("The file you selected does not exist.")
        Me.dgvExportCtl.SelectedCells(0).Value = ""
      End If
    End If
  End Sub

End Class
