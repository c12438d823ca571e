' A form that keeps a list of picked features (points, control points and chain segments) and
' shows the attributes of the focused one. IDUpdatePoint and IDUpdateLine build a key of the form
' prefix, underscore, index; they focus the existing list item with that key or add a new one,
' then call lstvFeature_Click directly. That handler splits the key back into type and index,
' fills the attribute list from global arrays, highlights the feature in the active drawing window
' and writes the status bar. Closing the form removes every highlight.
Option Strict Off
Option Explicit On
Friend Class frmID
	Inherits System.Windows.Forms.Form
	Public Sub IDUpdatePoint(ByVal ptindex As Short, ByVal pttype As String)
		Dim idxitm As Integer
		Dim searchname As String
		' For example, pttype "XYZ" and ptindex 5 give "XYZ_5". lstvFeature_Click splits the key
		' at its first underscore, so a prefix must not contain one.
		searchname = pttype & "_" & ptindex
		If (lstvFeature.Items.Count > 0) Then
			For idxitm = 0 To lstvFeature.Items.Count - 1
				If searchname = lstvFeature.Items.Item(idxitm).Name Then
					lstvFeature.FocusedItem = lstvFeature.Items.Item(searchname)
					lstvFeature.FocusedItem.EnsureVisible()
					' Calling the click handler directly refreshes the attributes and the
					' highlight as a user click would; its sender and arguments are not read.
					lstvFeature_Click((New Object), New System.EventArgs())
					Exit Sub
				End If
			Next 
		End If
		' Any pttype other than "XYZ" or "Control" is labelled from gsStation, matching the Case
		' Else branch of lstvFeature_Click.
		Select Case pttype
			Case "XYZ"
				lstvFeature.Items.Add(searchname, "Point: " & gsXYZName(ptindex), "")
			Case "Control"
				lstvFeature.Items.Add(searchname, "Control Point: " & gsconName(ptindex), "")
			Case Else
				lstvFeature.Items.Add(searchname, "Point: " & gsStation(ptindex), "")
		End Select
		If (lstvFeature.Items.Count > 0) Then
			lstvFeature.FocusedItem = lstvFeature.Items.Item(searchname)
			lstvFeature.FocusedItem.EnsureVisible()
			lstvFeature_Click((New Object), New System.EventArgs())
		End If
	End Sub
	
	Public Sub IDUpdateLine(ByVal obsindex As Short)
		Dim idxitm As Object
		Dim searchname As Object
		' Segments use the prefix OBS, so obsindex 12 gives "OBS_12".
		searchname = "OBS_" & obsindex
		If (lstvFeature.Items.Count > 0) Then
			For idxitm = 0 To lstvFeature.Items.Count - 1
				If searchname = lstvFeature.Items.Item(idxitm).Name Then
					lstvFeature.FocusedItem = lstvFeature.Items.Item(searchname)
					lstvFeature.FocusedItem.EnsureVisible()
					lstvFeature_Click((New Object), New System.EventArgs())
					Exit Sub
				End If
			Next 
		End If
		lstvFeature.Items.Add((searchname), "Chain Segment: " & obsindex, "")
		If (lstvFeature.Items.Count > 0) Then
			lstvFeature.FocusedItem = lstvFeature.Items.Item(searchname)
			lstvFeature.FocusedItem.EnsureVisible()
			lstvFeature_Click((New Object), New System.EventArgs())
		End If
	End Sub
	
	Private Sub frmID_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		View.UnhighlightAll()
	End Sub
	
	Private Sub frmID_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		lstvFeature.Columns.Add("", "Features", lstvAttributes.Width)
	End Sub
	
	Private Sub lstvFeature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvFeature.Click
		Dim i As Integer
		Dim deloc As Integer
		Dim CutLen As Integer
		Dim feattype As String
		Dim tempitem As Integer
		' Columns and items are rebuilt on each call, so only the focused feature's attributes
		' remain.
		lstvAttributes.Columns.Clear()
		lstvAttributes.Items.Clear()
		lstvAttributes.Columns.Add("", "Attributes", lstvAttributes.Width)
		' For "OBS_12", deloc is 4, feattype is "OBS" and tempitem is 12. A name without an
		' underscore makes deloc 0 and the length passed to Mid negative.
		deloc = InStr(1, lstvFeature.FocusedItem.Name, "_")
		feattype = Mid(lstvFeature.FocusedItem.Name, 1, deloc - 1)
		tempitem = CInt(Mid(lstvFeature.FocusedItem.Name, deloc + 1))
		View.ClearStatusBar()
		View.UnhighlightAll()
		Select Case feattype
			Case "XYZ"
				' Northing is shown as an absolute value here and in the status bar, while easting
				' and elevation are shown as stored.
				lstvAttributes.Items.Add("Northing: " & Math.Abs(gfXYZNorthing(tempitem)))
				lstvAttributes.Items.Add("Easting: " & gfXYZEasting(tempitem))
				lstvAttributes.Items.Add("Elevation: " & gfXYZElevation(tempitem))
				lstvAttributes.Items.Add("FE: " & gsXYZFE(tempitem))
				' The PD text is split on "~". For "A~B~C", the loop adds "A" and "B", and the
				' tail after the last tilde adds "C". Adjacent tildes yield empty items.
				deloc = InStr(1, gsXYZPD(tempitem), "~")
				If deloc = 0 Then
					lstvAttributes.Items.Add(gsXYZPD(tempitem))
				Else
					CutLen = 1
					Do While deloc <> 0
						lstvAttributes.Items.Add(Mid(gsXYZPD(tempitem), CutLen, deloc - CutLen))
						CutLen = deloc + 1
						deloc = InStr(CutLen, gsXYZPD(tempitem), "~")
					Loop 
					lstvAttributes.Items.Add(Mid(gsXYZPD(tempitem), CutLen))
				End If
				' Only the window whose index equals nActiveWindow is highlighted, and the loop
				' stops there.
				For i = 1 To View.MaxDrawWin
					If Not View.Item(i) Is Nothing Then
						If i = nActiveWindow Then
							View.Item(i).CWBHighlightByName(gsXYZName(tempitem), 1, False)
							Exit For
						End If
					End If
				Next 
				View.StatusBar1.Items.Item(0).Text = "Point # " & gsXYZName(tempitem)
				View.StatusBar1.Items.Item(1).Text = "Northing = " & Math.Abs(gfXYZNorthing(tempitem))
				View.StatusBar1.Items.Item(2).Text = "Easting = " & gfXYZEasting(tempitem)
			Case "Control"
				' The list shows the control northing signed, while the status bar below shows its
				' absolute value.
				lstvAttributes.Items.Add("Northing: " & gfconNorthing(tempitem))
				lstvAttributes.Items.Add("Easting: " & gfconEasting(tempitem))
				View.StatusBar1.Items.Item(0).Text = "Control Point =" & gsconName(tempitem)
				View.StatusBar1.Items.Item(1).Text = "Northing =" & Math.Abs(gfconNorthing(tempitem))
				View.StatusBar1.Items.Item(2).Text = "Easting =" & gfconEasting(tempitem)
			Case "OBS"
				' Columns 1 and 2 of OBSint index into the XYZ name array for the segment's ends.
				' OBStag column 1 is shown as FG or figure number, and column 0 as FE.
				lstvAttributes.Items.Add("Start Point: " & gsXYZName(OBSint(tempitem, 1)))
				lstvAttributes.Items.Add("End Point: " & gsXYZName(OBSint(tempitem, 2)))
				lstvAttributes.Items.Add("FG: " & OBStag(tempitem, 1))
				lstvAttributes.Items.Add("FE: " & OBStag(tempitem, 0))
				For i = 1 To View.MaxDrawWin
					If Not View.Item(i) Is Nothing Then
						If i = nActiveWindow Then
							' Segments are highlighted by their index as text with code 16,
							' whereas points pass their name with code 1.
							View.Item(i).CWBHighlightByName(CStr(tempitem), 16, False)
							Exit For
						End If
					End If
				Next 
				View.StatusBar1.Items.Item(0).Text = "Chain Segment = " & tempitem
				View.StatusBar1.Items.Item(1).Text = "Figure Number = " & OBStag(tempitem, 1)
				View.StatusBar1.Items.Item(2).Text = "Feature = " & OBStag(tempitem, 0)
			Case Else
				' Remaining types read the station arrays, using the same index taken from the
				' key.
				lstvAttributes.Items.Add("Northing: " & Math.Abs(gfNorthing(tempitem)))
				lstvAttributes.Items.Add("Easting: " & gfEasting(tempitem))
				For i = 1 To View.MaxDrawWin
					If Not (View.Item(i)) Is Nothing Then
						If i = nActiveWindow Then
							View.Item(i).CWBHighlightByName((gsStation(tempitem)), 1, False)
							Exit For
						End If
					End If
				Next 
				View.StatusBar1.Items.Item(0).Text = "Point # " & gsStation(tempitem)
				View.StatusBar1.Items.Item(1).Text = "Northing = " & Math.Abs(gfNorthing(tempitem))
				View.StatusBar1.Items.Item(2).Text = "Easting = " & gfEasting(tempitem)
		End Select
	End Sub
End Class
