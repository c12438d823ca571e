' Provides editing helpers that each act on a RichTextBox passed in by the caller, with the
' clipboard reached through My.Computer.Clipboard. TE_LoadFile fills the box from a plain-text
' file. TE_GetColumnNum reports the caret's column within its line.
Option Strict Off
Option Explicit On
Module modTextEditor
    
    Public Sub TE_LoadFile(ByVal theFile As String, ByRef rtbEditor As System.Windows.Forms.RichTextBox)
        If theFile = "" Then
            rtbEditor.Text = Nothing
            Exit Sub
        End If
        
        ' Dir returns an empty string when nothing matches. In that case the user is warned and
        ' the editor's current text is left in place.
        If Dir(theFile) = "" Then
            MsgBox("The file '" & theFile & "' doesn't exist.", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If
        
        ' PlainText loads the file as raw text instead of parsing it as RTF.
        rtbEditor.LoadFile(theFile, System.Windows.Forms.RichTextBoxStreamType.PlainText)
    End Sub
    
    Public Sub TE_SelectAll(ByVal rtbEditor As System.Windows.Forms.RichTextBox)
        rtbEditor.SelectionStart = 0
        rtbEditor.SelectionLength = Len(rtbEditor.Text)
    End Sub
    
    Public Sub TE_Paste(ByRef rtbEditor As System.Windows.Forms.RichTextBox)
        ' Assigning to SelectedText replaces the selection, or inserts at the caret when nothing
        ' is selected.
        rtbEditor.SelectedText = My.Computer.Clipboard.GetText()
    End Sub
    
    Public Sub TE_Cut(ByRef rtbEditor As System.Windows.Forms.RichTextBox)
        
        ' The clipboard is emptied before the selection is checked, so a cut with nothing selected
        ' still clears the clipboard. The removal at the end of the method then does nothing.
        My.Computer.Clipboard.Clear()
        
        If rtbEditor.SelectedText.Length > 0 Then
            My.Computer.Clipboard.SetText(rtbEditor.SelectedText)
        Else
            MsgBox("Nothing selected to cut.")
        End If
        
        rtbEditor.SelectedText = ""
    End Sub
    
    Public Sub TE_Copy(ByRef rtbEditor As System.Windows.Forms.RichTextBox)
        ' As in cut, the clipboard is cleared even when nothing is selected.
        My.Computer.Clipboard.Clear()
        
        If rtbEditor.SelectedText.Length > 0 Then
            My.Computer.Clipboard.SetText(rtbEditor.SelectedText)
        Else
            MsgBox("Nothing selected to copy.")
        End If
    End Sub
    
    Public Sub TE_Clear(ByRef rtbEditor As System.Windows.Forms.RichTextBox)
        rtbEditor.Text = Nothing
    End Sub
    
    Public Function TE_GetColumnNum(ByRef rtbEditor As System.Windows.Forms.RichTextBox) As Short
        Dim pt As System.Drawing.Point
        pt = New System.Drawing.Point
        
        ' X holds the zero-based line index and Y the offset from that line's first character. For
        ' example, if the caret is at index 13 and its line starts at index 10, the column is 3.
        pt.X = rtbEditor.GetLineFromCharIndex(rtbEditor.SelectionStart)
        pt.Y = rtbEditor.SelectionStart - rtbEditor.GetFirstCharIndexFromLine(pt.X)
        
        TE_GetColumnNum = pt.Y
    End Function
    
End Module
