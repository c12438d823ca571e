Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports ADODB

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Data.SqlClient

Imports System.Runtime.InteropServices


Module modMisc
	
	'Returns:
	' -1    if STR1 < STR2
	'  1    if STR1 > STR2
	Public Function AlphaNumericCompare(ByVal str1 As String, ByVal str2 As String) As Short
		
		Dim s1 As String
		Dim s2 As String
		Dim v1 As Short
		Dim v2 As Short
		Dim i As Short
		
		s1 = vbNullString
		s2 = vbNullString
		v1 = 0
		v2 = 0
		i = 0
		
		' Never returns 0: equal inputs fall through to an Else branch and give -1. Pure numbers
		' compare by value, so "9" sorts before "10".
		If IsNumeric(str1) And IsNumeric(str2) Then
			If Val(str1) > Val(str2) Then
				AlphaNumericCompare = 1
			Else
				AlphaNumericCompare = -1
			End If
		ElseIf Val(str1) <> 0 And Val(str2) <> 0 Then 
			If Val(str1) > Val(str2) Then
				AlphaNumericCompare = 1
			Else
				AlphaNumericCompare = -1
			End If
		ElseIf IsNumeric(str1) Then 
			AlphaNumericCompare = -1
		ElseIf IsNumeric(str2) Then 
			AlphaNumericCompare = 1
		Else
			'get base non-numeric parts of str1 and str2
			For i = 0 To Len(str1)
				s1 = Mid(str1, 1, i)
				If Val(Mid(str1, i + 1)) <> 0 Then
					' v1 is Short, so a numeric suffix above 32767 raises an overflow error here.
					v1 = Val(Mid(str1, i + 1))
					Exit For
				End If
			Next 
			For i = 0 To Len(str2)
				s2 = Mid(str2, 1, i)
				If Val(Mid(str2, i + 1)) <> 0 Then
					v2 = Val(Mid(str2, i + 1))
					Exit For
				End If
			Next 
			'now, are our base non-numeric parts equal?
			'if yes, compare the numerica parts
			If s1 = s2 Then
				If v1 > v2 Then
					AlphaNumericCompare = 1
				Else
					AlphaNumericCompare = -1
				End If
			Else 
				'if non-numeric parts are not equal, do a straight comparison
				If str1 > str2 Then
					AlphaNumericCompare = 1
				Else
					AlphaNumericCompare = -1
				End If
			End If
		End If
		
	End Function
	
	'UPGRADE_NOTE: UNSUPPORTED or NOT_UPGRADED list is not empty. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A0ADA1ED-260C-44F5-BF34-0B1CAE1C0752"'
	Public Sub cmbRemoveDuplicates(ByRef theComboBox As System.Windows.Forms.ComboBox, ByRef theComboIndex As System.Windows.Forms.ComboBox)
		
		Dim tClear As Boolean
		Dim I As Short
		Dim X As Short
		
' Any removal shifts the later indexes, so the whole scan restarts from the top. The loop ends
' only after a full pass removes nothing.
repeatCombo: 
		tClear = False
		
		For I = 0 To theComboBox.Items.Count - 1
			
			For X = 0 To theComboBox.Items.Count - 1
				
				If Not (I = X) And (theComboBox.Items.Item(I).ToString = theComboBox.Items.Item(X).ToString) Then 'UPGRADE_WARNING: Couldn't resolve default property of object theComboBox.List(X). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					' theComboIndex must hold an entry at every index of theComboBox. The same
					' position is removed from both so they stay aligned.
					theComboBox.Items.RemoveAt(X)
					'UPGRADE_WARNING: Couldn't resolve default property of object theComboBox.ItemData. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					'UPGRADE_WARNING: Couldn't resolve default property of object theComboIndex.Items. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					theComboIndex.Items.RemoveAt(X)
					tClear = True
					Exit For
				End If
				
			Next X
			
			If tClear Then Exit For
			
		Next I
		
		If tClear Then GoTo repeatCombo
		
	End Sub
	
	'UPGRADE_NOTE: UNSUPPORTED or NOT_UPGRADED list is not empty. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A0ADA1ED-260C-44F5-BF34-0B1CAE1C0752"'
	Public Sub cmbRemoveEmptyElements(ByRef theComboBox As System.Windows.Forms.ComboBox)
		
		Dim I As Short
		Dim tCount As Short
		
		tCount = theComboBox.Items.Count
		I = 0
		Do While I <> tCount
			'UPGRADE_WARNING: Couldn't resolve default property of object theComboBox.List(I). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If theComboBox.Items.Item(I) = "" Then
				theComboBox.Items.RemoveAt(I)
				tCount = tCount - 1
			Else
				I = I + 1
			End If
		Loop
		
	End Sub
	
	Public Sub lstRemoveDuplicates(ByRef theListBox As System.Windows.Forms.ListBox)
		
		Dim I As Short
		Dim X As Short
		Dim tCount As Short
		
		' tCount is taken once before any removal. The checks against the live count below stop
		' the loops once the list has shrunk.
		tCount = theListBox.Items.Count - 1
		
		'UPGRADE_WARNING: Lower bound of collection theListBox.Items has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EED7F4D-5C91-47FC-9038-AAE418EFF432"'
		For I = 0 To tCount
			
			If I > theListBox.Items.Count - 1 Then Exit For
			
			'UPGRADE_WARNING: Lower bound of collection theListBox.Items has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EED7F4D-5C91-47FC-9038-AAE418EFF432"'
			For X = 0 To tCount
				
				If X > theListBox.Items.Count - 1 Then Exit For
				
				If Not (I = X) And (theListBox.Items.Item(I).ToString = theListBox.Items.Item(X).ToString) Then 'UPGRADE_WARNING: Couldn't resolve default property of object theListBox.List(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					theListBox.Items.RemoveAt(X)
					X = X - 1
				End If
				
			Next X
			
		Next I
		
	End Sub
	
	Public Sub lstMoveItemUp(ByRef theListBox As System.Windows.Forms.ListBox)
		
		Dim theValue As String
		Dim I As Short
		
		If theListBox.SelectedIndex > 0 Then
			
			' The index is saved before RemoveAt, because removing the item changes SelectedIndex.
			I = theListBox.SelectedIndex
			theValue = theListBox.SelectedItem
			theListBox.Items.RemoveAt(theListBox.SelectedIndex)
			theListBox.Items.Insert(I - 1, theValue)
			theListBox.SetSelected(I - 1, True)
			
		End If
		
	End Sub
	
	Public Sub lstMoveItemDown(ByRef theListBox As System.Windows.Forms.ListBox)
		
		Dim theValue As String
		Dim I As Short
		
		' Nothing happens when no item is selected or the last item is selected.
		If (theListBox.SelectedIndex > -1) And (theListBox.SelectedIndex < theListBox.Items.Count - 1) Then
			
			I = theListBox.SelectedIndex
			theValue = theListBox.SelectedItem
			theListBox.Items.RemoveAt(theListBox.SelectedIndex)
			theListBox.Items.Insert(I + 1, theValue)
			theListBox.SetSelected(I + 1, True)
			
		End If
		
	End Sub
	
	Public Sub cmblstSelectItem(ByVal theItem As String, ByRef theComboBox As System.Windows.Forms.ComboBox)
		
		Dim I As Short
		
		'UPGRADE_WARNING: Lower bound of collection theComboBox.List has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EED7F4D-5C91-47FC-9038-AAE418EFF432"'
		For I = 0 To theComboBox.Items.Count - 1
			'UPGRADE_WARNING: Couldn't resolve default property of object theComboBox.List. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If theComboBox.Items.Item(I) = theItem Then
				theComboBox.SelectedIndex = I
				Exit For
			End If
		Next I
		
	End Sub
	
	Public Function cmbCheckIfExists(ByRef theComboBox As System.Windows.Forms.ComboBox, ByVal newItem As String) As Boolean
		
		Dim i As Short
		
		'UPGRADE_WARNING: Lower bound of collection theComboBox.List has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EED7F4D-5C91-47FC-9038-AAE418EFF432"'
		For i = 0 To theComboBox.Items.Count - 1
			'UPGRADE_WARNING: Couldn't resolve default property of object theComboBox.List(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If newItem = theComboBox.Items.Item(i) Then
				cmbCheckIfExists = True
				Exit Function
			End If
		Next i
		
		cmbCheckIfExists = False
		
	End Function
	
	Public Sub cmbSelectItem(ByRef theComboBox As System.Windows.Forms.ComboBox, ByVal theValue As String)
		
		Dim I As Short
		
		'UPGRADE_WARNING: Lower bound of collection theComboBox.List has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0EED7F4D-5C91-47FC-9038-AAE418EFF432"'
		For I = 0 To theComboBox.Items.Count - 1
			'UPGRADE_WARNING: Couldn't resolve default property of object theComboBox.ItemData(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If VB6.GetItemData(theComboBox, I) = Val(theValue) Then
				theComboBox.SelectedIndex = I
				Exit For
			End If
		Next I
		
	End Sub
	
	Public Function FILE_GET_Title(ByVal theFileName As String) As String
		
		Dim sTemp As String
		Dim cSlash As Short
		
		' InStrRev gives 0 when there is no separator, so the whole string is returned. "\" and
		' "/" (the paths a file dialog gives on Linux) count as separators. Example:
		' "C:\data\job.txt" gives "job.txt".
		cSlash = InStrRev(theFileName.Replace("/", "\"), "\")
		sTemp = Right(theFileName, Len(theFileName) - cSlash)
		
		FILE_GET_Title = sTemp
		
	End Function
	
	Public Function FILE_GET_Basename(ByVal theFileName As String) As String
		
		Dim tTitle As String
		Dim sTemp As String
		Dim cSlash, tLoc As Short
		
		cSlash = InStrRev(theFileName.Replace("/", "\"), "\")
		tTitle = Right(theFileName, Len(theFileName) - cSlash)
		
		' The name is cut at the first dot, not the last, so "job.v2.txt" gives "job". A name with
		' no dot is returned whole.
		tLoc = InStr(tTitle, ".")
		If tLoc = 0 Then
			sTemp = tTitle
		Else
			sTemp = Mid(tTitle, 1, tLoc - 1)
		End If
		
		FILE_GET_Basename = sTemp
		
	End Function
	
	Public Function FILE_GET_ParentDirectory(ByVal theFileName As String) As String
		
		Dim sTemp As String
		Dim cSlash, tLoc As Short
		
		' One trailing backslash is dropped so that a folder path returns its last folder.
		' Example: "C:\data\job\" gives "job", and a file path gives its file name.
		If Right(theFileName, 1) = "\" Then
			theFileName = Mid(theFileName, 1, Len(theFileName) - 1)
		End If
		
		cSlash = InStrRev(theFileName, "\")
		sTemp = Right(theFileName, Len(theFileName) - cSlash)
		
		FILE_GET_ParentDirectory = sTemp
		
	End Function
	
	Public Function FILE_GET_Directory(ByVal theFileName As String) As String
		
		Dim tTitle As String
		Dim sTemp As String
		Dim cSlash, tLoc As Short
		
		cSlash = InStrRev(theFileName, "\")
		' The result keeps the trailing backslash: "C:\data\job.txt" gives "C:\data\". With no
		' backslash the result is "".
		sTemp = Mid(theFileName, 1, cSlash)
		
		FILE_GET_Directory = sTemp
		
	End Function
	
	'UPGRADE_NOTE: UNSUPPORTED or NOT_UPGRADED list is not empty. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A0ADA1ED-260C-44F5-BF34-0B1CAE1C0752"'
	Public Sub cmbPopulateHorDatum(ByRef theComboBox As System.Windows.Forms.ComboBox)
		
		theComboBox.Items.Clear() ' = Nothing
		' Each SetItemData index must equal the position of the Add just before it. The box is
		' cleared first, so the positions start at 0. ItemData holds the datum year.
		theComboBox.Items.Add("NAD 1927") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,0,1927). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 0, 1927)
		theComboBox.Items.Add("NAD 1983") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,1,1983). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 1, 1983)
		theComboBox.Items.Add("HPGN 1984") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,2,1984). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 2, 1984)
		theComboBox.Items.Add("HPGN 1985") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,3,1985). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 3, 1985)
		theComboBox.Items.Add("HPGN 1986") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,4,1986). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 4, 1986)
		theComboBox.Items.Add("HPGN 1987") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,5,1987). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 5, 1987)
		theComboBox.Items.Add("HPGN 1988") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,6,1988). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 6, 1988)
		theComboBox.Items.Add("HPGN 1989") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,7,1989). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 7, 1989)
		theComboBox.Items.Add("HPGN 1990") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,8,1990). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 8, 1990)
		theComboBox.Items.Add("HPGN 1991") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,9,1991). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 9, 1991)
		theComboBox.Items.Add("HPGN 1992") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,10,1992). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 10, 1992)
		theComboBox.Items.Add("HPGN 1993") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,11,1993). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 11, 1993)
		theComboBox.Items.Add("HPGN 1994") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,12,1994). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 12, 1994)
		theComboBox.Items.Add("HPGN 1995") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,13,1995). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 13, 1995)
		theComboBox.Items.Add("HPGN 1996") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,14,1996). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 14, 1996)
		theComboBox.Items.Add("HPGN 1997") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,15,1997). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 15, 1997)
		theComboBox.Items.Add("HPGN 1998") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,16,1998). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 16, 1998)
		theComboBox.Items.Add("HPGN 1999") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,17,1999). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 17, 1999)
		theComboBox.Items.Add("HPGN 2000") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,18,2000). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 18, 2000)
		theComboBox.Items.Add("HPGN 2001") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,19,2001). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 19, 2001)
		theComboBox.Items.Add("HPGN 2002") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,20,2002). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 20, 2002)
		theComboBox.Items.Add("HPGN 2003") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,21,2003). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 21, 2003)
		theComboBox.Items.Add("HPGN 2004") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,22,2004). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 22, 2004)
		theComboBox.Items.Add("HPGN 2005") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,23,2005). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 23, 2005)
		theComboBox.Items.Add("HPGN 2006") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,24,2006). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 24, 2006)
		theComboBox.Items.Add("HPGN 2007") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,25,2007). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 25, 2007)
		theComboBox.Items.Add("HPGN 2008") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,26,2008). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 26, 2008)
		theComboBox.Items.Add("HPGN 2009") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,27,2009). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 27, 2009)
		theComboBox.Items.Add("HPGN 2010") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,28,2010). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 28, 2010)
		theComboBox.Items.Add("HPGN 2011") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,29,2011). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 29, 2011)
		theComboBox.Items.Add("HPGN 2012") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,30,2012). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 30, 2012)
		theComboBox.Items.Add("HPGN 2013") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,31,2013). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 31, 2013)
		theComboBox.Items.Add("HPGN 2014") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,32,2014). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 32, 2014)
		theComboBox.Items.Add("HPGN 2015") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,33,2015). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 33, 2015)
		theComboBox.Items.Add("HPGN 2016") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,34,2016). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 34, 2016)
		theComboBox.Items.Add("HPGN 2017") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,35,2017). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 35, 2017)
		theComboBox.Items.Add("HPGN 2018") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,36,2018). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 36, 2018)
		theComboBox.Items.Add("HPGN 2019") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,37,2019). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 37, 2019)
		theComboBox.Items.Add("HPGN 2020") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,38,2020). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 38, 2020)
		theComboBox.Items.Add("HPGN 2021") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,39,2021). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 39, 2021)
		theComboBox.Items.Add("HPGN 2022") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,40,2022). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 40, 2022)
		theComboBox.Items.Add("HPGN 2023") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,41,2023). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 41, 2023)
		theComboBox.Items.Add("HPGN 2024") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,42,2024). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 42, 2024)
		theComboBox.Items.Add("HPGN 2025") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbHorDatum,43,2025). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 43, 2025)
		
	End Sub
	
	'UPGRADE_NOTE: UNSUPPORTED or NOT_UPGRADED list is not empty. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A0ADA1ED-260C-44F5-BF34-0B1CAE1C0752"'
	Public Sub cmbPopulateVertDatum(ByRef theComboBox As System.Windows.Forms.ComboBox)
		
		theComboBox.Items.Clear() ' = Nothing
		' Same pairing as the horizontal datums: item index matches SetItemData index, and
		' ItemData holds the year.
		theComboBox.Items.Add("NAVD 1929") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbVertDatum,0,1929). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 0, 1929)
		theComboBox.Items.Add("NAVD 1988") 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(cmbVertDatum,1,1988). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		VB6.SetItemData(theComboBox, 1, 1988)
		
	End Sub
	
	'UPGRADE_NOTE: UNSUPPORTED or NOT_UPGRADED list is not empty. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A0ADA1ED-260C-44F5-BF34-0B1CAE1C0752"'
	Public Sub cmbPopulateZones(ByRef theComboBox As System.Windows.Forms.ComboBox, ByVal theZonePath As String)
		
		Dim theFileHandle As Short
		Dim theString As String
		Dim I As Short
		
		I = 0
		' The box is cleared before the file is opened. If zones.txt is missing in theZonePath,
		' the error propagates and the box is left empty.
		theComboBox.Items.Clear() ' = Nothing
		theFileHandle = FreeFile
		
		' The folder path must not end with a backslash, since one is added here.
		FileOpen(theFileHandle, theZonePath & "\zones.txt", OpenMode.Input)
		
		Do While Not EOF(theFileHandle)
			
			theString = LineInput(theFileHandle)
			
			' Lines starting with "#" are skipped. An empty line does not match "#" and is added
			' as an empty item.
			If Mid(theString, 1, 1) <> "#" Then
				theComboBox.Items.Add(theString) 'UPGRADE_WARNING: Couldn't resolve default property of object SetItemData(theComboBox, ). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				' ItemData is the number at the start of the line, as read by Val. For example,
				' "0401 ..." gives 401, and a line that does not start with a digit gives 0.
				VB6.SetItemData(theComboBox, I, Val(Mid(theString, 1, 4)))
				I = I + 1
			End If
			
		Loop 
		
		FileClose(theFileHandle)
		
	End Sub
	
	'UPGRADE_NOTE: UNSUPPORTED or NOT_UPGRADED list is not empty. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A0ADA1ED-260C-44F5-BF34-0B1CAE1C0752"'
	Public Sub cmbPopulateLinearUnits(ByRef theComboBox As System.Windows.Forms.ComboBox)
		
		theComboBox.Items.Clear() ' = Nothing
		' This order must match the indexes used by cmbSelectLinearUnits: 0 is M, 1 is F, 2 is I.
		theComboBox.Items.Add("Meters")
		theComboBox.Items.Add("Feet")
		theComboBox.Items.Add("International Feet")
		
	End Sub
	
	'UPGRADE_NOTE: UNSUPPORTED or NOT_UPGRADED list is not empty. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A0ADA1ED-260C-44F5-BF34-0B1CAE1C0752"'
	Public Sub cmbSelectLinearUnits(ByRef theComboBox As System.Windows.Forms.ComboBox, ByVal theValue As String)
		
		' Codes are case-sensitive single letters. Any other value leaves the current selection
		' unchanged.
		Select Case theValue
			
			Case "M"
				theComboBox.SelectedIndex = 0
			Case "F"
				theComboBox.SelectedIndex = 1
			Case "I"
				theComboBox.SelectedIndex = 2
				
		End Select
		
	End Sub
	
	'UPGRADE_NOTE: UNSUPPORTED or NOT_UPGRADED list is not empty. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A0ADA1ED-260C-44F5-BF34-0B1CAE1C0752"'
	Public Sub cmbPopulateGeodeticFormat(ByRef theComboBox As System.Windows.Forms.ComboBox)
		
		theComboBox.Items.Clear() ' = Nothing
		theComboBox.Items.Add("Northing/Easting")
		theComboBox.Items.Add("ddd mm ss.sssss Lat/Long")
		theComboBox.Items.Add("ddd.mmsssssss Lat/Long (HP Format)")
		theComboBox.Items.Add("ddd.dddddddd Lat/Long (Decimal Degrees)")
		' The first entry is preselected so the box never starts empty.
		theComboBox.SelectedIndex = 0
		
	End Sub
	
	Public Function VALID_PointID(ByVal sPointID As String) As Boolean
		'**************************************************************************
		'DESCRIPTION OF MODULE
		' This function checks for illegal characters in a given Point ID.
		'**************************************************************************
		
		Dim iChar As Integer
		Dim I As Short
		I = 0
		
		' Only 0-9, A-Z and a-z pass, which are ASCII 48-57, 65-90 and 97-122. An empty ID returns
		' True because the loop does not run.
		For I = 1 To Len(sPointID)
			iChar = Asc(Mid(sPointID, I, 1))
			If iChar < 48 Then GoTo InvalidPointID
			If iChar > 122 Then GoTo InvalidPointID
			If iChar >= 58 AndAlso iChar <= 64 Then GoTo InvalidPointID
			If iChar >= 91 AndAlso iChar <= 96 Then GoTo InvalidPointID
		Next I
		
		VALID_PointID = True
		Exit Function
		
InvalidPointID: 
		VALID_PointID = False
	End Function
	
End Module
