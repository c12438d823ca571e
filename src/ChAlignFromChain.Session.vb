' Saves the form's alignment session to a text file and restores it later. The file starts with
' header lines in a fixed order: alignment ID, data source, point selection mode, reference chain,
' begin station, three check states and a row count. One comma-separated record follows for each
' chain grid row. Recall first offers to save unsaved work when bChanged or bChgResid is set, then
' reads the header in the same order as save writes it. For each record it looks up the point with
' FindPointIndex, offers to add a missing point or to reconcile differing attributes, and then
' adds the row to dgvChain. Both paths clear the two change flags on success, and recall also
' empties the form-level "All" caches.
Partial Public Class ChAlignFromChain
    Inherits System.Windows.Forms.Form

    'save session procedures
    Private Sub btnSaveSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSession.Click
        Dim lLoc As Integer
        Dim lInd As Integer
        ' The save dialog suggests the alignment ID as the file name and asks before overwriting
        ' an existing file.
        With cdlTextEditorSave
            .DefaultExt = ".svs"
            .FilterIndex = 1
            .Title = "Save Session Data"
            .InitialDirectory = gsJobPath
            .FileName = txtAlignmentID.Text
            .Filter = "Session files (*.svs)|*.svs|All files (*.*)|*.*"
            .OverwritePrompt = True
            .CheckPathExists = True
            .CreatePrompt = False
        End With
        If cdlTextEditorSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Copies the chosen path into the open dialog and theEditFile, the same pair recall
            ' sets, so both dialogs refer to the last session file used.
            cdlTextEditorOpen.FileName = cdlTextEditorSave.FileName
            theEditFile = cdlTextEditorOpen.FileName
            ' FreeFile supplies an unused file number, and the Finally below closes it even if a
            ' write throws part way through.
            lInd = FreeFile()
            FileOpen(lInd, theEditFile, OpenMode.Output)
            Try
            PrintLine(lInd, txtAlignmentID.Text)
            ' ToString on SelectedItem throws when nothing is selected; the file is still closed.
            ' Recall only tests whether this line equals "Chain", so the item text must match
            ' exactly.
            PrintLine(lInd, cboDataSrc.SelectedItem.ToString)
            PrintLine(lInd, cboPntSelect.SelectedItem.ToString)
            PrintLine(lInd, UsrctlSelectChainID1.txtRefChain.Text)
            PrintLine(lInd, txtBeginStation.Text)
            ' Recall reads these three lines back and assigns each directly to a CheckState, so
            ' their order here must stay the same as the order recall reads them.
            PrintLine(lInd, chkResidualRpt.CheckState)
            PrintLine(lInd, chkDisplayReport.CheckState)
            PrintLine(lInd, chkForceAli.CheckState)
            ' The row count comes before the records because recall calls LineInput exactly this
            ' many times, with no end-of-file test.
            PrintLine(lInd, dgvChain.Rows.Count)
            'save the chain grid rows
            Dim TextLine As String
            Dim lCell As DataGridViewCell
            Dim sName As String
            Dim sValue As String
            ' Each record holds nine fields in this order: point option, point ID, feature,
            ' geometry, station, residual, easting, northing, elevation. Recall accepts a record
            ' only when Split gives exactly nine fields, so a value containing a comma makes that
            ' row unreadable.
            For lLoc = 0 To dgvChain.Rows.Count - 1
                'gather point option
                lCell = dgvChain.Rows(lLoc).Cells("PointOption")
                sValue = lCell.Value
                sName = "Leadtrailing"
                ' Each cell value goes through EliminateSpaces with the "Leadtrailing" option, and
                ' sValue is then written back to the cell, so the grid shows the same text that
                ' goes to the file.
                TextLine = EliminateSpaces(sValue, sName)
                lCell.Value = sValue
                TextLine = TextLine + ","
                'gather point ID
                lCell = dgvChain.Rows(lLoc).Cells("PointID")
                sValue = lCell.Value
                sName = "Leadtrailing"
                TextLine = TextLine + EliminateSpaces(sValue, sName)
                lCell.Value = sValue
                TextLine = TextLine + ","
                'gather feature code
                lCell = dgvChain.Rows(lLoc).Cells("Feature")
                sValue = lCell.Value
                sName = "Leadtrailing"
                TextLine = TextLine + EliminateSpaces(sValue, sName)
                lCell.Value = sValue
                TextLine = TextLine + ","
                'gather geometry code
                lCell = dgvChain.Rows(lLoc).Cells("GM")
                sValue = lCell.Value
                sName = "Leadtrailing"
                TextLine = TextLine + EliminateSpaces(sValue, sName)
                lCell.Value = sValue
                ' This separator has a trailing space, so on recall the station field arrives with
                ' a leading space and goes into the grid unchanged.
                TextLine = TextLine + ", "
                'gather station
                lCell = dgvChain.Rows(lLoc).Cells("Station")
                sValue = lCell.Value
                sName = "Leadtrailing"
                TextLine = TextLine + EliminateSpaces(sValue, sName)
                lCell.Value = sValue
                TextLine = TextLine + ","
                'gather residual
                lCell = dgvChain.Rows(lLoc).Cells("Residual")
                sValue = lCell.Value
                sName = "Leadtrailing"
                TextLine = TextLine + EliminateSpaces(sValue, sName)
                lCell.Value = sValue
                TextLine = TextLine + ","
                'gather easting
                lCell = dgvChain.Rows(lLoc).Cells("Easting")
                sValue = lCell.Value
                sName = "Leadtrailing"
                TextLine = TextLine + EliminateSpaces(sValue, sName)
                lCell.Value = sValue
                TextLine = TextLine + ","
                'gather northing
                lCell = dgvChain.Rows(lLoc).Cells("Northing")
                sValue = lCell.Value
                sName = "Leadtrailing"
                TextLine = TextLine + EliminateSpaces(sValue, sName)
                lCell.Value = sValue
                TextLine = TextLine + ","
                'gather elevation
                lCell = dgvChain.Rows(lLoc).Cells("Elevation")
                sValue = lCell.Value
                sName = "Leadtrailing"
                TextLine = TextLine + EliminateSpaces(sValue, sName)
                lCell.Value = sValue
                'print the row
                PrintLine(lInd, TextLine)
            Next lLoc
            Finally
                FileClose(lInd)
            End Try
            MsgBox("Horizontal Alignment from a Chain or Series of Points - Session Saved.     ", vbOKOnly, "Save Session Successful")
            ' Clearing both flags stops recall from asking to save a session that was just
            ' written.
            bChanged = False
            bChgResid = False
        End If
    End Sub

    Private Sub btnRecallSession_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecallSession.Click
        Dim iPnt As Integer
        Dim iTot As Integer
        Dim iAns As Integer
        Dim lInd As Integer
        Dim lMax As Integer
        Dim Ladd As Integer
        Dim sAns As String
        Dim response As String
        Dim TextLine As String
        Dim aLine() As String
        Dim gID As String
        Dim gFC As String
        Dim gGM As String
        Dim gX As Double
        Dim gY As Double
        Dim gZ As Double
        Dim bStat As Boolean
        ' bChanged is tested first, so at most one prompt appears. Yes runs the save handler, and
        ' recall continues even if that save dialog is cancelled. No continues without saving, and
        ' Cancel aborts the recall.
        If bChanged Then
            iAns = MsgBox("Changes were made - would you like to save the session?   ", MsgBoxStyle.YesNoCancel)
            If iAns = vbYes Then
                btnSaveSession_Click(sender, e)
            ElseIf iAns = vbCancel Then
                Exit Sub
            End If
        ElseIf bChgResid Then
            iAns = MsgBox("Residuals have changed - would you like to save the session?   ", MsgBoxStyle.YesNoCancel)
            If iAns = vbYes Then
                btnSaveSession_Click(sender, e)
            ElseIf iAns = vbCancel Then
                Exit Sub
            End If
        End If
        With cdlTextEditorOpen
            .DefaultExt = ".svs"
            .FilterIndex = 1
            .Title = "Recall Session Data"
            .InitialDirectory = gsJobPath
            ' Clearing FileName means the open dialog starts with no name preselected.
            ' CheckFileExists blocks names that do not exist.
            .FileName = Nothing
            .Filter = "Session files (*.svs)|*.svs|All files (*.*)|*.*"
            .ShowReadOnly = False
            .CheckFileExists = True
            .CheckPathExists = True
        End With
        If cdlTextEditorOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            theEditFile = cdlTextEditorOpen.FileName
            cdlTextEditorSave.FileName = cdlTextEditorOpen.FileName
            lInd = FreeFile()
            FileOpen(lInd, theEditFile, OpenMode.Input)
            Try
            ' The header is read in exactly the order save writes it. Header values are applied to
            ' the form before any record is checked, so a later cancel leaves them in place.
            txtAlignmentID.Text = LineInput(lInd)
            TextLine = LineInput(lInd)
            ' Index 0 is the default, and any text other than exactly "Chain" selects index 1. For
            ' example, "Chain " with a trailing space would select 1.
            cboDataSrc.SelectedIndex = 0
            If TextLine <> "Chain" Then
                cboDataSrc.SelectedIndex = 1
            End If
            TextLine = LineInput(lInd)
            cboPntSelect.SelectedIndex = 0
            If TextLine <> "Select/Enter Point IDs" Then
                cboPntSelect.SelectedIndex = 1
            End If
            UsrctlSelectChainID1.txtRefChain.Text = LineInput(lInd)
            txtBeginStation.Text = LineInput(lInd)
            ' Each line is converted implicitly from a string to a CheckState. A line that does
            ' not convert throws, and the Catch closes the file and rethrows.
            chkResidualRpt.CheckState = LineInput(lInd)
            chkDisplayReport.CheckState = LineInput(lInd)
            chkForceAli.CheckState = LineInput(lInd)
            lMax = LineInput(lInd)
            ' The grid is cleared only after the whole header has been read, so a failure while
            ' reading the header leaves the earlier rows in place.
            dgvChain.Rows.Clear()
            ' If the file has fewer records than lMax, LineInput throws at end of file and the
            ' Catch handles it.
            For Ladd = 0 To lMax - 1
                TextLine = LineInput(lInd)
                'process each record found - fill the dgvChain with the Chain point information.  if all points
                '   in the list cannot be found, then have the user determine whether to have the points added,
                '   if not, ask to cancel processing 'recall session' command.  If the point is found check if 
                '   the elements are different from the current point element information.
                aLine = Split(TextLine, ",")
                iTot = UBound(aLine)
                ' A record that does not split into exactly nine fields is reported and skipped,
                ' and the loop moves on to the next one.
                If UBound(aLine) = 8 Then
                    ' Fields 0, 4 and 5 (point option, station, residual) are not checked against
                    ' stored points and go straight to the grid. Val reads the leading number, so
                    ' "12.5x" gives 12.5 and an empty field gives 0.
                    gID = aLine(1)
                    gFC = aLine(2)
                    gGM = aLine(3)
                    gX = Val(aLine(6))
                    gY = Val(aLine(7))
                    gZ = Val(aLine(8))
                    ' Any index of zero or less counts as not found. A positive index is used
                    ' directly into the gsXYZ and gfXYZ arrays.
                    iPnt = FindPointIndex(gID)
                    If iPnt <= 0 Then
                        sAns = "Point ID: " + gID + vbTab + " No Longer Exists." + vbTab + vbCrLf + vbCrLf
                        sAns = sAns + "Geometry Code:  " + vbTab + gGM + vbTab + vbCrLf
                        sAns = sAns + "Feature Code:   " + vbTab + gFC + vbTab + vbCrLf
                        sAns = sAns + "Northing Coord: " + vbTab + Format(gY, "0.0000") + vbTab + vbCrLf
                        sAns = sAns + "Easting Coord:  " + vbTab + Format(gX, "0.0000") + vbTab + vbCrLf
                        sAns = sAns + "Elevation:      " + vbTab + Format(gZ, "0.0000") + vbTab + vbCrLf + vbCrLf
                        sAns = sAns & "OK To Add The Point" & vbCrLf
                        sAns = sAns & "Cancel to exit the 'Recall Session' command." & vbTab & " " & vbTab & " "
                        response = MsgBox(sAns, MsgBoxStyle.OkCancel, "Recall Session:  Point Not Found")
                        If response = vbOK Then
                            'ok to add the point
                            iAns = AddPoint(gID, gGM, gX, gY, gZ, gFC, True, "")
                            iPnt = FindPointIndex(gID)
                            If iPnt <= 0 Then
                                'something went wrong - exit recall session
                                MsgBox("Error Adding Point '" & gID & "', Exiting Recall Session.")
                                FileClose(lInd)
                                dgvChain.Rows.Clear()
                                Exit Sub
                            End If
                        ElseIf response = vbCancel Then
                            'user exits
                            FileClose(lInd)
                            ' Cancelling closes the file and clears the partly filled grid, but
                            ' the header values already applied stay on the form.
                            dgvChain.Rows.Clear()
                            Exit Sub
                        End If
                    End If
                    If iPnt > 0 Then
                        'check if elements are different from stored point
                        sAns = ""
                        If gsXYZName(iPnt) <> gID Then
                            sAns = sAns + "Point Name      " + vbTab + "Saved Data: '" + gID + "',"
                            sAns = sAns + vbTab + vbTab + "Current: '" + gsXYZName(iPnt) + "'" + vbTab + vbCrLf
                        End If
                        If gsXYZFE(iPnt) <> gFC Then
                            sAns = sAns + "Feature Code    " + vbTab + "Saved Data: '" + gFC + "',"
                            sAns = sAns + vbTab + vbTab + "Current: '" + gsXYZFE(iPnt) + "'" + vbTab + vbCrLf
                        End If
                        If gsXYZGM(iPnt) <> gGM Then
                            sAns = sAns + "Geometry Code   " + vbTab + "Saved Data: '" + gGM + "',"
                            sAns = sAns + vbTab + vbTab + "Current: '" + gsXYZGM(iPnt) + "'" + vbTab + vbCrLf
                        End If
                        If Format(gfXYZNorthing(iPnt), "0.000") <> Format(gY, "0.000") Then
                            sAns = sAns + "Northing Coord  " + vbTab + "Saved Data: " + Format(gY, "0.000")
                            sAns = sAns + "," + vbTab + "Current: " + Format(gfXYZNorthing(iPnt), "0.000") + vbTab + vbTab + vbCrLf
                        End If
                        If Format(gfXYZEasting(iPnt), "0.000") <> Format(gX, "0.000") Then
                            sAns = sAns + "Easting Coord  " + vbTab + "Saved Data: " + Format(gX, "0.000")
                            sAns = sAns + "," + vbTab + "Current: " + Format(gfXYZEasting(iPnt), "0.000") + vbTab + vbTab + vbCrLf
                        End If
                        If Format(gfXYZElevation(iPnt), "0.000") <> Format(gZ, "0.000") Then
                            sAns = sAns + "Elevation      " + vbTab + "Saved Data: " + Format(gZ, "0.000")
                            sAns = sAns + "," + vbTab + "Current: " + Format(gfXYZElevation(iPnt), "0.000") + vbTab + vbTab + vbCrLf
                        End If
                        If sAns.Length > 0 Then
                            'found differences between saved data and current point data, 
                            'give user option to update, use current data or cancel 'recall session' command
                            sAns = "Differences found with Point ID: " + gID + vbCrLf + vbCrLf + sAns
                            sAns = sAns & vbCrLf & "Yes to Update the Point with the Saved Session Data, " & vbCrLf
                            sAns = sAns & "No to use the Current Point data" & vbCrLf
                            sAns = sAns & "Cancel to exit the 'Recall Session' command." & vbTab & " " & vbTab & " "
                            response = MsgBox(sAns, MsgBoxStyle.YesNoCancel, "Recall Session:  Found Point Differences")
                            If response = vbYes Then
                                ' UpdatePointAttributes takes northing before easting, the reverse
                                ' of AddPoint. aLine is left unchanged, so the grid shows the
                                ' saved values.
                                bStat = UpdatePointAttributes(gID, gFC, gY, gX, gZ, gGM)
                                If Not bStat Then
                                    MsgBox("Unable to find point:  " + gID + ", Exiting Command...")
                                    FileClose(lInd)
                                    dgvChain.Rows.Clear()
                                    Exit Sub
                                End If
                            ElseIf response = vbNo Then
                                'use point data currently in the database - reset field values in aLine array
                                aLine(1) = gsXYZName(iPnt)
                                aLine(2) = gsXYZFE(iPnt)
                                aLine(3) = gsXYZGM(iPnt)
                                aLine(6) = Format(gfXYZEasting(iPnt), "0.0000")
                                aLine(7) = Format(gfXYZNorthing(iPnt), "0.0000")
                                aLine(8) = Format(gfXYZElevation(iPnt), "0.0000")
                            Else
                                'user exits
                                FileClose(lInd)
                                dgvChain.Rows.Clear()
                                Exit Sub
                            End If
                        End If
                        'add row to chain grid here
                        With dgvChain
                            With .Rows
                                ' Rows.Add fills columns by position. Northing (field 7) is passed
                                ' before easting (field 6), so the seventh grid column gets
                                ' northing and the eighth gets easting, while the file stores
                                ' easting first.
                                .Add(aLine(0), aLine(1), aLine(2), aLine(3), aLine(4), aLine(5), aLine(7), aLine(6), aLine(8))
                            End With
                        End With
                    End If
                Else
                    MsgBox("Did not read record correctly - should not get here.")
                End If
            Next Ladd
            Catch
                ' The file is closed here only when an exception occurs. The normal path closes it
                ' after the Try, and each early exit closes it before leaving.
                FileClose(lInd)
                Throw
            End Try
            'close in file
            FileClose(lInd)
            ' When rows were loaded, the data source is locked. For a chain source with a chain
            ' ID, the chain ID box is locked as well.
            If (cboDataSrc.SelectedIndex = 0 And UsrctlSelectChainID1.txtRefChain.Text.Length > 0 And lMax > 0) Then
                'chain command, cannot change the chain, once the chain has been entered.
                cboDataSrc.Enabled = False
                UsrctlSelectChainID1.txtRefChain.Enabled = False
            ElseIf (cboDataSrc.SelectedIndex = 1 And lMax > 0) Then
                'points command, cannot change the data source, once the point list has been entered.
                cboDataSrc.Enabled = False
            End If
            MsgBox("Horizontal Alignment from a Chain or Series of Points - Session Recalled.     ", vbOKOnly, "Session Recall Successful")
            bChanged = False
            bChgResid = False
            ' Resets the form-level "All" arrays and NoElmsAll so that nothing gathered before the
            ' recall carries over to the recalled session.
            sPointOptionAll = Nothing
            sFeatureCodeAll = Nothing
            sPointIDAll = Nothing
            sGeomCodeAll = Nothing
            sStationAll = Nothing
            sResidualAll = Nothing
            dXAll = Nothing
            dYAll = Nothing
            dZAll = Nothing
            NoElmsAll = 0
        End If
    End Sub
End Class
