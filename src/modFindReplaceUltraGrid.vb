Module modFindReplaceUltraGrid

    ''' <summary>
    ''' sCurrentField holds a column index as text. Every cell access converts it with CInt, so it
    ''' must be numeric.
    ''' </summary>
    Dim sCurrentField As String
    Dim grdCurrentGrid As System.Windows.Forms.DataGridView
    Dim sPrevSearchString As String
    Dim iPrevStartingPoint As Short
    Dim bSearchFinished As Boolean
    Dim bSearchStarted As Boolean
    Dim iPos As Integer

    ''' <summary>
    ''' Module1.iRow is not reset here, so a new dialog resumes from the row where the last search
    ''' stopped.
    ''' </summary>
    Public Sub FRUG_ShowFind(ByRef ssUGrid As System.Windows.Forms.DataGridView, ByVal sColumnIndex As String)
        Dim theReplaceForm As New frmFindReplace

        sPrevSearchString = Nothing 'Reset some vars that track last search string and return value
        iPrevStartingPoint = 0

        '    Set the current datagrid to work with

        sCurrentField = sColumnIndex
        grdCurrentGrid = ssUGrid

        theReplaceForm.SET_Type(frmFindReplace.FindReplaceType.iUltraGrid)
        theReplaceForm.Show(grdCurrentGrid.FindForm())
        theReplaceForm.ShowFind()

        ' The shown form stays open. This only drops the local reference.
        theReplaceForm = Nothing

    End Sub

    Public Sub FRUG_ShowReplace(ByRef ssUGrid As System.Windows.Forms.DataGridView, ByVal sColumnIndex As String)
        Dim theReplaceForm As New frmFindReplace

        sPrevSearchString = Nothing 'Reset some vars that track last search string and return value
        iPrevStartingPoint = 0

        '    Set the current datagrid to work with
        sCurrentField = sColumnIndex
        grdCurrentGrid = ssUGrid

        theReplaceForm.SET_Type(frmFindReplace.FindReplaceType.iUltraGrid)
        theReplaceForm.Show(grdCurrentGrid.FindForm())
        theReplaceForm.ShowReplace()

        theReplaceForm = Nothing

    End Sub

    Public Function FRUG_Find(ByVal sSearchString As String, ByVal bMatchCase As Boolean, ByVal bMatchWord As Boolean) As Boolean

        Dim iRow As Integer
        Dim iLastRow As Integer

        ' When no row matches, the result stays False and Module1.iRow is left past the last row,
        ' so later calls find nothing until it is reset.
        iLastRow = grdCurrentGrid.Rows.Count - 1

        ' With bMatchWord the whole cell value must equal the search text. With bMatchCase off,
        ' both sides are upper-cased first.
        If bMatchWord Then
            ' A hit here is the whole cell, so FRUG_Replace splices from its first character.
            iPos = 1
            ' The scan resumes at the shared Module1.iRow, which advances once per row checked and
            ' once more past a hit. Starting at 0 with a hit in row 2 leaves it at 3, so the next
            ' call begins after the hit.
            For iRow = Module1.iRow To iLastRow
                If bMatchCase Then
                    If grdCurrentGrid.Rows(iRow).Cells(CInt(sCurrentField)).Value = sSearchString Then
                        grdCurrentGrid.ClearSelection()
                        grdCurrentGrid.Rows(iRow).Cells(CInt(sCurrentField)).Selected = True
                        Module1.iRow = Module1.iRow + 1
                        FRUG_Find = True
                        Exit For
                    End If
                Else
                    If UCase(grdCurrentGrid.Rows(iRow).Cells(CInt(sCurrentField)).Value) = UCase(sSearchString) Then
                        grdCurrentGrid.ClearSelection()
                        grdCurrentGrid.Rows(iRow).Cells(CInt(sCurrentField)).Selected = True
                        Module1.iRow = Module1.iRow + 1
                        FRUG_Find = True
                        Exit For
                    End If
                End If
                Module1.iRow = Module1.iRow + 1
            Next iRow
        Else
            For iRow = Module1.iRow To iLastRow
                If bMatchCase Then
                    ' InStr gives a 1-based position, or 0 when absent. It is kept in iPos so
                    ' FRUG_Replace can splice at the same place.
                    iPos = InStr(grdCurrentGrid.Rows(iRow).Cells(CInt(sCurrentField)).Value, sSearchString)
                Else
                    iPos = InStr(grdCurrentGrid.Rows(iRow).Cells(CInt(sCurrentField)).Value, sSearchString, CompareMethod.Text)
                End If

                If iPos > 0 Then
                    grdCurrentGrid.ClearSelection()
                    grdCurrentGrid.Rows(iRow).Cells(CInt(sCurrentField)).Selected = True
                    Module1.iRow = Module1.iRow + 1
                    FRUG_Find = True
                    Exit For
                End If
                Module1.iRow = Module1.iRow + 1
            Next iRow
        End If

    End Function

    Private Sub FRUG_HighlightCell(ByVal iStartPos As Short, ByVal iSelLen As Short)

    End Sub

    Public Function FRUG_Replace(ByVal sReplaceString As String, ByVal sSearchString As String, ByVal bMatchCase As Boolean, ByVal bMatchWord As Boolean) As Boolean
        'Make the replacement in the active cell
        On Error GoTo MakeReplacement_Error

        Dim sNewValue As String
        Dim iValLen As Integer

        ' Any later error jumps to MakeReplacement_Error and leaves the result this Find set.
        FRUG_Replace = FRUG_Find(sSearchString, bMatchCase, bMatchWord)

        'Check if the CELL is the SELECTED CELL (only after a hit: a failed Find leaves the last hit selected)
        If FRUG_Replace AndAlso (grdCurrentGrid.Rows(iRow - 1).Cells(CInt(sCurrentField)).Selected = True) Then
            ' iRow here is Module1.iRow, already one past the matched row, hence iRow - 1.
            iValLen = Len(grdCurrentGrid.Rows(iRow - 1).Cells(CInt(sCurrentField)).Value)
            sNewValue = Left(grdCurrentGrid.Rows(iRow - 1).Cells(CInt(sCurrentField)).Value, iPos - 1) & sReplaceString & Right(grdCurrentGrid.Rows(iRow - 1).Cells(CInt(sCurrentField)).Value, iValLen - iPos - Len(sSearchString) + 1)
            grdCurrentGrid.Rows(iRow - 1).Cells(CInt(sCurrentField)).Value = sNewValue
        End If

MakeReplacement_Error:

        Exit Function

    End Function

    Public Function FRUG_ReplaceAll(ByVal sReplaceString As String, ByVal sSearchString As String, ByVal bMatchCase As Boolean, ByVal bMatchWord As Boolean) As Short

        Dim bHit As Boolean
        Dim iCount As Short = 0

        'Presumably caller has already opened the file.
        'Start search at beginning
        Module1.iRow = 0
        bHit = True
        ' Each pass searches on from the row after the last hit, and the loop stops at the first
        ' call returning False.
        While bHit = True
            bHit = FRUG_Replace(sReplaceString, sSearchString, bMatchCase, bMatchWord)
            If bHit = True Then iCount = iCount + 1
        End While
        FRUG_ReplaceAll = iCount
    End Function

    ''' <summary>
    ''' After this, FRUG_ShowFind or FRUG_ShowReplace must run again before searching, because the
    ''' grid and column are cleared.
    ''' </summary>
    Public Sub FRUG_STOP_FindReplace()
        frmCTLEditor.STOP_FindReplace()
        grdCurrentGrid = Nothing
        sCurrentField = Nothing
        sPrevSearchString = Nothing
        iPrevStartingPoint = 0
        bSearchFinished = False
        bSearchStarted = False
    End Sub

End Module
