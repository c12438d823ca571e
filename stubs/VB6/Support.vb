' Stands in for Microsoft.VisualBasic.Compatibility.dll (VB6.Support), which is not in Mono: the
' members the program calls, SetItemData, GetItemData, Format and SetDefault.
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        ' Stores ItemData with the list entry at Index, which keeps showing its text.
        Public Sub SetItemData(ByVal LstBox As Control, ByVal Index As Integer, ByVal ItemData As Integer)
            Dim oItems As IList = ItemsOf(LstBox)
            oItems(Index) = New ListBoxItem(oItems(Index).ToString(), ItemData)
        End Sub

        Public Function GetItemData(ByVal LstBox As Control, ByVal Index As Integer) As Integer
            Dim oItem As Object = ItemsOf(LstBox)(Index)
            Return If(TypeOf oItem Is ListBoxItem, DirectCast(oItem, ListBoxItem).ItemData, 0)
        End Function

        Private Function ItemsOf(ByVal LstBox As Control) As IList
            Return If(TypeOf LstBox Is ComboBox, DirectCast(LstBox, ComboBox).Items, DirectCast(LstBox, ListBox).Items)
        End Function

        ' VB6 string formats of "@" placeholders: filled from the right (right-aligned, a longer
        ' string kept whole), or with "!" from the left (left-aligned, a longer string keeps its
        ' last characters). Other formats go to Strings.Format, which does the same as VB6 for them.
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If Style = "" OrElse Style.Trim("!"c, "@"c) <> "" Then Return Strings.Format(Expression, Style)
            Dim sText = If(Expression Is Nothing OrElse IsDBNull(Expression), "", CStr(Expression))
            Dim nWidth = Style.Replace("!", "").Length
            If Not Style.Contains("!") Then Return sText.PadLeft(nWidth)
            Return If(sText.Length > nWidth, sText.Substring(sText.Length - nWidth), sText.PadRight(nWidth))
        End Function

        ' Makes Button the form's default (Enter) button, or stops it being that.
        Public Sub SetDefault(ByVal Button As Button, ByVal [Default] As Boolean)
            Dim oForm = Button.FindForm()
            If [Default] Then
                oForm.AcceptButton = Button
            ElseIf oForm.AcceptButton Is Button Then
                oForm.AcceptButton = Nothing
            End If
        End Sub

    End Module

    ' A list entry with its VB6 ItemData.
    Public Class ListBoxItem
        Public ItemString As String
        Public ItemData As Integer

        Public Sub New(ByVal ItemString As String, ByVal ItemData As Integer)
            Me.ItemString = ItemString
            Me.ItemData = ItemData
        End Sub

        Public Overrides Function ToString() As String
            Return ItemString
        End Function
    End Class

End Namespace
