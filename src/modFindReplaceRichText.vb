Module modFindReplaceRichText

    ''' <summary>
    ''' Set only by FRRT_ShowFind or FRRT_ShowReplace. The find and replace functions use it
    ''' directly, so one of those must run first.
    ''' </summary>
    Dim rtbEditor As System.Windows.Forms.RichTextBox

    Public Sub FRRT_ShowFind(ByRef thertbEditor As System.Windows.Forms.RichTextBox)
        Dim theReplaceForm As New frmFindReplace
        rtbEditor = thertbEditor
        theReplaceForm.SET_Type(frmFindReplace.FindReplaceType.RichTextBox)
        ' The dialog is shown modeless with the editor's form as owner, so it stays above the
        ' editor while the user keeps editing.
        theReplaceForm.Show(rtbEditor.FindForm())
        theReplaceForm.ShowFind()
    End Sub

    Public Sub FRRT_ShowReplace(ByRef thertbEditor As System.Windows.Forms.RichTextBox)
        Dim theReplaceForm As New frmFindReplace
        rtbEditor = thertbEditor
        theReplaceForm.SET_Type(frmFindReplace.FindReplaceType.RichTextBox)
        theReplaceForm.Show(rtbEditor.FindForm())
        theReplaceForm.ShowReplace()
    End Sub

    Public Function FRRT_Find(ByVal theFindString As String, ByVal matchCase As Boolean, ByVal matchWord As Boolean) As Boolean
        Dim Start As Integer

        ' Starting past a non-empty selection keeps repeated Finds from matching the same text
        ' again.
        If rtbEditor.SelectedText = "" Then
            Start = rtbEditor.SelectionStart
        Else
            'If already something selected, then start search at end of selection
            Start = rtbEditor.SelectionStart + Len(rtbEditor.SelectedText)
        End If

        If matchCase Or matchWord Then
            If matchCase And matchWord Then
                Start = rtbEditor.Find(theFindString, Start, RichTextBoxFinds.WholeWord Or RichTextBoxFinds.MatchCase)
            ElseIf matchCase Then
                Start = rtbEditor.Find(theFindString, Start, RichTextBoxFinds.MatchCase)
            ElseIf matchWord Then
                Start = rtbEditor.Find(theFindString, Start, RichTextBoxFinds.WholeWord)
            End If
        Else
            Start = rtbEditor.Find(theFindString, Start, RichTextBoxFinds.None)
        End If

        ' RichTextBox.Find returns -1 when nothing matches. Otherwise the match is selected (Mono's
        ' Find does not select it itself), and the next call starts after it.
        If Start < 0 Then
            FRRT_Find = False
        Else
            rtbEditor.Select(Start, Len(theFindString))
            rtbEditor.Focus()
            FRRT_Find = True
        End If

    End Function

    Public Function FRRT_Replace(ByVal theReplaceString As String, ByVal theFindString As String, ByVal matchCase As Boolean, ByVal matchWord As Boolean) As Boolean

        ' Only a selection equal to the search text (ignoring letter case unless matchCase is set)
        ' is replaced. Otherwise this call just moves to the next match.
        If String.Equals(rtbEditor.SelectedText, theFindString, If(matchCase, System.StringComparison.Ordinal, System.StringComparison.OrdinalIgnoreCase)) Then
            'already selected
            rtbEditor.SelectedText = theReplaceString
            'Load next
            FRRT_Replace = FRRT_Find(theFindString, matchCase, matchWord)
        Else
            FRRT_Replace = FRRT_Find(theFindString, matchCase, matchWord)
        End If

        If FRRT_Replace = True Then rtbEditor.Focus()

    End Function

    Public Function FRRT_ReplaceAll(ByVal theReplaceString As String, ByVal theFindString As String, ByVal matchCase As Boolean, ByVal matchWord As Boolean) As Short
        Dim bHit As Boolean
        Dim iCount As Short = 0
        'Presumably caller has already opened the file.
        'Start search at beginning
        Dim SelStartMemory As Integer
        SelStartMemory = rtbEditor.SelectionStart
        rtbEditor.SelectionStart = 0
        bHit = True
        ' Each pass replaces the current match and reports whether another was found. For three
        ' matches the calls return True, True, True, False, giving three replacements and a count
        ' of 3.
        While bHit = True
            bHit = FRRT_Replace(theReplaceString, theFindString, matchCase, matchWord)
            If bHit = True Then iCount = iCount + 1
        End While
        rtbEditor.SelectionStart = SelStartMemory
        FRRT_ReplaceAll = iCount
    End Function

End Module
