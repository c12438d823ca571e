''' <summary>
''' Dialog for one merge conflict. It has two modes chosen by bPointResolution: per-point
''' resolution, which builds a MERGE_Point, or project-header resolution, which fills
''' strResolvedHeader. Set bPointResolution and the source array before the form loads, because Load
''' reads them once.
''' </summary>
Public Class frmMergeConflict

    'resizing variables
    Private dblHeightSF As Double = 1
    ''' <summary>
    ''' Scale factors used in Load for padding and size caps. They stay 1 unless Resize replaces
    ''' them.
    ''' </summary>
    Private dblWidthSF As Double = 1

    'Used to specify if this is a meta-data resolution or a point conflict resolution.  If TRUE then this form will create a merge point object
    Public bPointResolution As Boolean = True

    'Used for resolved header information
    Public strResolvedHeader As String = Nothing

    ''' <summary>
    ''' Returns True only when every conflicting point has -99999 for the category checked. -99999
    ''' is the code's marker for "no value". With one or more real values it returns False, and the
    ''' category gets a radio button per column.
    ''' </summary>
    Private Function MergeConflict_NULLCoords(ByVal bCheckHor As Boolean) As Boolean
        'this function determines if all of the coordinates for a specific category (hor, vert) are -99999

        If bCheckHor Then
            'if we are checking horizontal coordinates
            For i As Integer = 0 To aPointWithConflicts.GetUpperBound(0)
                ' A point counts as having a horizontal position if either easting or northing is
                ' real. The default selection further down needs both to be real.
                If aPointWithConflicts(i).dblEasting <> -99999 Or aPointWithConflicts(i).dblNorthing <> -99999 Then
                    Return False
                End If
            Next
            Return True
        Else
            'if we are checking vertical coordinates
            For i As Integer = 0 To aPointWithConflicts.GetUpperBound(0)
                ' Any single real elevation is enough to show the vertical row.
                If aPointWithConflicts(i).dblElevation <> -99999 Then
                    Return False
                End If
            Next
            Return True
        End If

    End Function

    ''' <summary>
    ''' Builds one column per source. Column i of every table always holds data from the same array
    ''' element i, and the OK handler relies on that column index to find the source point.
    ''' </summary>
    Private Sub frmMergeConflict_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strStringSplit() As String
        Dim iColCount As Integer = 0
        Dim iColWidthTotal As Integer = 0
        ' Largest row count needed by any column of the description table. The table's RowCount
        ' only grows from here.
        Dim iRowCount As Integer = 0
        Dim iRowHeightTotal As Integer
        Dim iColWidthMaxHor As Integer
        Dim bHorNeedsDefaultControl As Boolean = False
        Dim bVertNeedsDefaultControl As Boolean = False
        Dim i As Integer
        Dim j As Integer
        Dim iDescRowHeight As Integer = 0

        'add the various point conflicts to the table column for this particular point
        If bPointResolution Then

            'just double check to make sure that there are point conflicts to resolve
            If aPointWithConflicts Is Nothing Then
                ' With no conflicts loaded, the form keeps its designer layout and shows nothing
                ' to choose.
                MessageBox.Show("An error occurred. There doesn't appear to be any conflicts to resolve.", "Conflict Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'FIRST - Display the pointID of the merge conflicts
            lblMergeConflict.Text = "Resolve Conflict for Point '" & aPointWithConflicts(0).strPointID & "'"

            'SECOND - Iterate through each of the conflicting points that are stored in the array and place each into its own data cell (column)
            tlpMergeConflictFile.AutoSize = True
            tlpMergeConflictFile.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
            tlpMergeConflictHor.AutoSize = True
            tlpMergeConflictHor.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
            tlpMergeConflictVert.AutoSize = True
            tlpMergeConflictVert.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
            tlpMergeConflictDesc.AutoSize = True
            tlpMergeConflictDesc.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink

            'first determine the required number of columns to display the data (they are all the same)
            iColCount = aPointWithConflicts.GetUpperBound(0) + 1
            ' All four tables share one column count, so a column index means the same source in
            ' each table.
            tlpMergeConflictFile.ColumnCount = iColCount
            tlpMergeConflictHor.ColumnCount = iColCount
            tlpMergeConflictVert.ColumnCount = iColCount
            tlpMergeConflictDesc.ColumnCount = iColCount

            'populate the file names and data
            For i = 0 To iColCount - 1

                'in order to keep the file and the data in the same relative columns for comparison, the file names must also match
                'first add the file names
                tlpMergeConflictFile.ColumnStyles.Add(New ColumnStyle(Windows.Forms.SizeType.AutoSize))

                'create a new label, configure the properties, and add the label to the table
                Dim lblPointConflictDataSource As New Label
                With lblPointConflictDataSource
                    .AutoSize = True
                    .Dock = DockStyle.Top
                    .TextAlign = ContentAlignment.MiddleCenter
                    ' Only the file name is shown, not the directory, so two sources with the same
                    ' name in different folders look the same.
                    .Text = IO.Path.GetFileName(aPointWithConflicts(i).strDataSource)
                    tlpMergeConflictFile.Controls.Add(lblPointConflictDataSource, i, 0)
                End With
                lblPointConflictDataSource = Nothing


                'Second - Populate the data for each cell

                '============================================================
                'HORIZONTAL
                '============================================================
                'first we will update the horizontal coordinates
                tlpMergeConflictHor.ColumnStyles.Add(New ColumnStyle(Windows.Forms.SizeType.AutoSize))

                'only do this if there are non-NULL/non-zero horizontal coordinates in at least one of the conflicting points
                If MergeConflict_NULLCoords(True) = False Then

                    ' All radio buttons in tlpMergeConflictHor share one parent, so Windows Forms
                    ' lets only one of them be checked. The vertical table forms its own separate
                    ' group.
                    Dim rbHorConflictData As New RadioButton
                    With rbHorConflictData
                        .AutoSize = True

                        'set the DEFAULT horizontal control if it is not already set
                        If bHorNeedsDefaultControl = False And aPointWithConflicts(i).dblEasting <> -99999 And aPointWithConflicts(i).dblNorthing <> -99999 Then
                            'found the first non-NULL control point - set this as the default and mark it as complete
                            .Checked = True
                            ' The default is the first column with both coordinates real. For
                            ' example, with columns (-99999,-99999), (500.1,200.2), (501.0,200.0),
                            ' column 1 is checked.
                            bHorNeedsDefaultControl = True
                        ElseIf i = iColCount - 1 And bHorNeedsDefaultControl = False Then
                            'this is the last item and a default control point was still not set - this means that they are all invalid (-99999), set the last point as default
                            .Checked = True
                            ' If no column qualified, the last column is checked, so a horizontal
                            ' choice always exists when the row is shown.
                            bHorNeedsDefaultControl = True
                        End If

                        'set the radio button text
                        If aPointWithConflicts(i).bIsHorControl Then
                            If aPointWithConflicts(i).dblEasting = -99999 And aPointWithConflicts(i).dblNorthing = -99999 Then
                                ' The -99999 marker is printed without decimals. Real values use
                                ' F4, so 1234.5 shows as "1234.5000".
                                .Text = "XC:" & aPointWithConflicts(i).dblEasting.ToString & vbNewLine & "YC:" & aPointWithConflicts(i).dblNorthing.ToString
                            Else
                                .Text = "XC:" & aPointWithConflicts(i).dblEasting.ToString("F4") & vbNewLine & "YC:" & aPointWithConflicts(i).dblNorthing.ToString("F4")
                            End If
                        Else
                            If aPointWithConflicts(i).dblEasting = -99999 And aPointWithConflicts(i).dblNorthing = -99999 Then
                                .Text = "XX:" & aPointWithConflicts(i).dblEasting.ToString & vbNewLine & "YY:" & aPointWithConflicts(i).dblNorthing.ToString
                            Else
                                .Text = "XX:" & aPointWithConflicts(i).dblEasting.ToString("F4") & vbNewLine & "YY:" & aPointWithConflicts(i).dblNorthing.ToString("F4")
                            End If
                        End If
                        ' A Single's ToString is never empty, so only the non-zero test decides. A
                        ' zero error estimate is not shown.
                        If Not String.IsNullOrEmpty(aPointWithConflicts(i).sngEastErrEst.ToString) And aPointWithConflicts(i).sngEastErrEst <> 0 Then
                            If aPointWithConflicts(i).sngEastErrEst = -99999 Then
                                .Text &= vbNewLine & "SX:" & aPointWithConflicts(i).sngEastErrEst.ToString
                            Else
                                .Text &= vbNewLine & "SX:" & aPointWithConflicts(i).sngEastErrEst.ToString("F4")
                            End If

                        End If
                        If Not String.IsNullOrEmpty(aPointWithConflicts(i).sngNorthErrEst.ToString) And aPointWithConflicts(i).sngNorthErrEst <> 0 Then
                            If aPointWithConflicts(i).sngNorthErrEst = -99999 Then
                                .Text &= vbNewLine & "SY:" & aPointWithConflicts(i).sngNorthErrEst.ToString
                            Else
                                .Text &= vbNewLine & "SY:" & aPointWithConflicts(i).sngNorthErrEst.ToString("F4")
                            End If
                        End If
                        ' Row 0 of column i. GetColumn on this control later returns i.
                        tlpMergeConflictHor.Controls.Add(rbHorConflictData, i, 0)
                    End With
                    rbHorConflictData = Nothing

                End If


                '============================================================
                'VERTICAL
                '============================================================
                'second we will update the vertical coordinates
                tlpMergeConflictVert.ColumnStyles.Add(New ColumnStyle(Windows.Forms.SizeType.AutoSize))
                ' Same all-or-nothing rule as the horizontal row, based on elevation only.
                If MergeConflict_NULLCoords(False) = False Then
                    Dim rbVertConflictData As New RadioButton
                    With rbVertConflictData

                        .AutoSize = True

                        'set default vertical control - note that similar to the horizontal, there are two tests here
                        If bVertNeedsDefaultControl = False And aPointWithConflicts(i).dblElevation <> -99999 Then
                            'found the first non-NULL vertical control
                            .Checked = True
                            ' First real elevation becomes the default. For example, elevations
                            ' -99999, 12.3, 15.0 check the second column.
                            bVertNeedsDefaultControl = True
                        ElseIf i = iColCount - 1 And bVertNeedsDefaultControl = False Then
                            'all elevation points are null so put the default control as the final control
                            .Checked = True
                            ' All elevations are -99999, so the last column is checked to keep one
                            ' selection.
                            bVertNeedsDefaultControl = True
                        End If

                        If aPointWithConflicts(i).bIsVertControl Then
                            If aPointWithConflicts(i).dblElevation = -99999 Then
                                .Text = "ZC:" & aPointWithConflicts(i).dblElevation.ToString
                            Else
                                .Text = "ZC:" & aPointWithConflicts(i).dblElevation.ToString("F4")
                            End If

                        Else
                            If aPointWithConflicts(i).dblElevation = -99999 Then
                                .Text = "ZZ:" & aPointWithConflicts(i).dblElevation.ToString
                            Else
                                .Text = "ZZ:" & aPointWithConflicts(i).dblElevation.ToString("F4")
                            End If

                        End If
                        ' A zero elevation error estimate is not appended to the label.
                        If Not String.IsNullOrEmpty(aPointWithConflicts(i).sngElevErrEst.ToString) And aPointWithConflicts(i).sngElevErrEst <> 0 Then
                            If aPointWithConflicts(i).sngElevErrEst = -99999 Then
                                .Text &= vbNewLine & "SZ:" & aPointWithConflicts(i).sngElevErrEst.ToString
                            Else
                                .Text &= vbNewLine & "SZ:" & aPointWithConflicts(i).sngElevErrEst.ToString("F4")
                            End If
                        End If
                        tlpMergeConflictVert.Controls.Add(rbVertConflictData, i, 0)

                    End With
                    rbVertConflictData = Nothing
                End If

                'THIRD - Descriptions (PointDescription, Feature, GeometryTag and any optional tags)
                'each entry is represented as a checkbox so that the desired entries can be selected from each column.
                'point descriptions and optional tags can hold multiple timestream lines - one checkbox per line

                tlpMergeConflictDesc.ColumnStyles.Add(New ColumnStyle(Windows.Forms.SizeType.AutoSize))
                ' Next free row in this column's description cells. It restarts at 0 for every
                ' column.
                iDescRowHeight = 0

                'Point Description - needs to be handled a bit differently.  First we will try to split the entries as if they are timestreams.  The checkbox is unique so that they can select which timestream data they desire
                If Not String.IsNullOrEmpty(aPointWithConflicts(i).strPointDesc) Then
                    'attempt to split the entry to see if it is a timestream
                    strStringSplit = System.Text.RegularExpressions.Regex.Split(aPointWithConflicts(i).strPointDesc, Environment.NewLine)
                    ' Point-description lines take rows 0 to n-1. Feature, geometry and optional
                    ' tags follow below them.
                    iDescRowHeight = strStringSplit.GetUpperBound(0) + 1

                    'add a row for each checkbox header space needed
                    If strStringSplit.GetUpperBound(0) + 1 > iRowCount Then
                        ' RowCount keeps the largest count seen so far, so a shorter column never
                        ' shrinks the table.
                        iRowCount = strStringSplit.GetUpperBound(0) + 1
                        tlpMergeConflictDesc.RowCount = iRowCount
                    End If

                    For j = 0 To strStringSplit.GetUpperBound(0)
                        Dim cbDesc As New CheckBox
                        With cbDesc
                            .AutoSize = True
                            ' The "PD:", "FE:" and "GM:" prefixes are what the OK handler reads
                            ' back to route each checked line. Changing them breaks that parsing.
                            .Text = "PD:" & strStringSplit(j)
                            ' Only column 0 starts checked. The user must opt in to lines from the
                            ' other sources.
                            If i = 0 Then
                                'by default the first set of data is checked, ALL of the rest of the columns should be unchecked
                                .Checked = True
                            Else
                                .Checked = False
                            End If
                            tlpMergeConflictDesc.Controls.Add(cbDesc, i, j)
                        End With
                        cbDesc = Nothing
                    Next
                End If

                'Feature Tag
                If Not String.IsNullOrEmpty(aPointWithConflicts(i).strFeature) Then
                    ' Feature goes in the row right after the description lines. For example, 2 PD
                    ' lines put FE in row 2.
                    iDescRowHeight += 1
                    'add a row for each checkbox header space needed
                    If iDescRowHeight > iRowCount Then
                        iRowCount = iDescRowHeight
                        tlpMergeConflictDesc.RowCount = iRowCount
                    End If

                    Dim cbDesc As New CheckBox
                    With cbDesc
                        .AutoSize = True
                        .Text = "FE:" & aPointWithConflicts(i).strFeature
                        If i = 0 Then
                            'by default the first set of data is checked, ALL of the rest of the columns should be unchecked
                            .Checked = True
                        Else
                            .Checked = False
                        End If
                        tlpMergeConflictDesc.Controls.Add(cbDesc, i, iDescRowHeight - 1)
                    End With
                    cbDesc = Nothing
                End If

                'Geometry Tag
                If Not String.IsNullOrEmpty(aPointWithConflicts(i).strGeometry) Then
                    ' Geometry follows feature. If there is no feature it takes that row instead.
                    iDescRowHeight += 1
                    'add a row for each checkbox header space needed
                    If iDescRowHeight > iRowCount Then
                        iRowCount = iDescRowHeight
                        tlpMergeConflictDesc.RowCount = iRowCount
                    End If

                    Dim cbDesc As New CheckBox
                    With cbDesc
                        .AutoSize = True
                        .Text = "GM:" & aPointWithConflicts(i).strGeometry
                        If i = 0 Then
                            'by default the first set of data is checked, ALL of the rest of the columns should be unchecked
                            .Checked = True
                        Else
                            .Checked = False
                        End If
                        tlpMergeConflictDesc.Controls.Add(cbDesc, i, iDescRowHeight - 1)
                    End With
                    cbDesc = Nothing
                End If

                'Optional Tags - need to handle it the same as the description (particularly because there could be multiple timestreams with the same tag)
                If Not String.IsNullOrEmpty(aPointWithConflicts(i).strOptionalTags) Then
                    strStringSplit = System.Text.RegularExpressions.Regex.Split(aPointWithConflicts(i).strOptionalTags, Environment.NewLine)

                    'add a row for each checkbox header space needed
                    If strStringSplit.GetUpperBound(0) + 1 + iDescRowHeight > iRowCount Then
                        iRowCount = strStringSplit.GetUpperBound(0) + 1 + iDescRowHeight
                        tlpMergeConflictDesc.RowCount = iRowCount
                    End If

                    For j = 0 To strStringSplit.GetUpperBound(0)
                        Dim cbDesc As New CheckBox
                        With cbDesc
                            .AutoSize = True
                            ' Tag lines keep their own text with no added prefix, so their first
                            ' three characters identify the tag in the OK handler.
                            .Text = strStringSplit(j)
                            If i = 0 Then
                                'by default the first set of data is checked, ALL of the rest of the columns should be unchecked
                                .Checked = True
                            Else
                                .Checked = False
                            End If
                            tlpMergeConflictDesc.Controls.Add(cbDesc, i, j + iDescRowHeight)
                        End With
                        cbDesc = Nothing
                    Next
                End If
            Next

            'all of the data is available - now handle the column width for proper display
            For i = 0 To iColCount - 1
                ' GetColumnWidths returns the widths of all columns and (i) picks one. The widest
                ' cell across the four tables sets the width of column i.
                If tlpMergeConflictFile.GetColumnWidths(i) > iColWidthTotal Then
                    'since it is a table layout panel, ALL of the cells, columns, rows are the same, therefore just check the width of one for the column
                    'it is a bit hacky but it works (got to force complete overlays/coverage else issues arise)
                    iColWidthTotal = tlpMergeConflictFile.GetColumnWidths(i)
                End If
                If tlpMergeConflictHor.GetColumnWidths(i) > iColWidthTotal Then iColWidthTotal = tlpMergeConflictHor.GetColumnWidths(i)
                If tlpMergeConflictVert.GetColumnWidths(i) > iColWidthTotal Then iColWidthTotal = tlpMergeConflictVert.GetColumnWidths(i)
                If tlpMergeConflictDesc.GetColumnWidths(i) > iColWidthTotal Then iColWidthTotal = tlpMergeConflictDesc.GetColumnWidths(i)
                'set the maximum width for the column
                tlpMergeConflictFile.ColumnStyles.Item(i).SizeType = Windows.Forms.SizeType.Absolute
                ' Absolute widths on every table keep column i aligned vertically, so values from
                ' one source sit under its file name.
                tlpMergeConflictFile.ColumnStyles.Item(i).Width = iColWidthTotal

                tlpMergeConflictHor.ColumnStyles.Item(i).SizeType = Windows.Forms.SizeType.Absolute
                tlpMergeConflictHor.ColumnStyles.Item(i).Width = iColWidthTotal

                tlpMergeConflictVert.ColumnStyles.Item(i).SizeType = Windows.Forms.SizeType.Absolute
                tlpMergeConflictVert.ColumnStyles.Item(i).Width = iColWidthTotal

                tlpMergeConflictDesc.ColumnStyles.Item(i).SizeType = Windows.Forms.SizeType.Absolute
                tlpMergeConflictDesc.ColumnStyles.Item(i).Width = iColWidthTotal

                ' Reset so the next column is measured on its own.
                iColWidthTotal = 0
            Next

            'next we have to move the rows as appropriate if certain of the sections are hidden - due to lack of data
            If tlpMergeConflictHor.Controls.Count = 0 Then
                ' A table with no controls is hidden, and the tables below it move up to close the
                ' gap.
                tlpMergeConflictHor.Visible = False
            Else
                tlpMergeConflictHor.Visible = True
                ' The tables are stacked by hand as file, horizontal, vertical, then description.
                ' Each one starts at the bottom of the nearest visible table above it.
                tlpMergeConflictHor.Top = tlpMergeConflictFile.Top + tlpMergeConflictFile.Height
            End If

            If tlpMergeConflictVert.Controls.Count = 0 Then
                tlpMergeConflictVert.Visible = False
            Else
                tlpMergeConflictVert.Visible = True
                If tlpMergeConflictHor.Visible Then
                    tlpMergeConflictVert.Top = tlpMergeConflictHor.Top + tlpMergeConflictHor.Height
                Else
                    tlpMergeConflictVert.Top = tlpMergeConflictFile.Top + tlpMergeConflictFile.Height
                End If
            End If

            If tlpMergeConflictDesc.Controls.Count = 0 Then
                tlpMergeConflictDesc.Visible = False
            Else
                tlpMergeConflictDesc.Visible = True
                If tlpMergeConflictVert.Visible Then
                    'place the desc tlp under the vert tlp
                    tlpMergeConflictDesc.Top = tlpMergeConflictVert.Top + tlpMergeConflictVert.Height
                ElseIf tlpMergeConflictHor.Visible Then
                    'place the desc tlp under the hor tlp
                    tlpMergeConflictDesc.Top = tlpMergeConflictHor.Top + tlpMergeConflictHor.Height
                Else
                    'just place the desc tlp under the file tlp
                    tlpMergeConflictDesc.Top = tlpMergeConflictFile.Top + tlpMergeConflictFile.Height
                End If
            End If

            'if the desc is visible, then it will be the lowest object and you have to take its vertical level to add to the height, else, the vert or Hor are lowest
            If tlpMergeConflictDesc.Visible Then
                ' Panel content height is the bottom of the lowest visible table plus 6 scaled
                ' pixels of margin. The width comes from the file table, because all tables share
                ' the same column widths.
                iRowHeightTotal = tlpMergeConflictDesc.Top + tlpMergeConflictDesc.Height + (6 * dblHeightSF)
                iColWidthMaxHor = tlpMergeConflictFile.Width + (9 * dblWidthSF)
            ElseIf tlpMergeConflictVert.Visible Then
                iRowHeightTotal = tlpMergeConflictVert.Top + tlpMergeConflictVert.Height + (6 * dblHeightSF)
                iColWidthMaxHor = tlpMergeConflictFile.Width + (9 * dblWidthSF)
            ElseIf tlpMergeConflictHor.Visible Then
                iRowHeightTotal = tlpMergeConflictHor.Top + tlpMergeConflictHor.Height + (6 * dblHeightSF)
                iColWidthMaxHor = tlpMergeConflictFile.Width + (9 * dblWidthSF)
            Else
                ' Nothing to show, so the panel is set to its maximum size.
                iRowHeightTotal = 350 * dblHeightSF
                iColWidthMaxHor = 600 * dblWidthSF
            End If

        Else
            'this is a project header conflict resolution - current options are to choose the entire header (not each line)
            'because multiple fields can be specified in the header and only one value can be chosen only the entire header can be selected at this time - this could be changed in the future

            'FIRST - Display the pointID of the merge conflicts
            lblMergeConflict.Text = "Resolve Project Header Conflict"

            'SECOND - Iterate through each of the conflicting points that are stored in the array and place each into its own data cell (column)
            tlpMergeConflictFile.AutoSize = True
            tlpMergeConflictFile.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
            tlpMergeConflictDesc.AutoSize = True
            tlpMergeConflictDesc.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink

            'first determine the required number of columns to display the data (they are all the same)
            iColCount = aMergeProjHeaders.Length
            tlpMergeConflictFile.ColumnCount = iColCount
            tlpMergeConflictDesc.ColumnCount = iColCount

            'populate the file names and data
            For i = 0 To iColCount - 1

                'split the data so that it can be used
                strStringSplit = System.Text.RegularExpressions.Regex.Split(aMergeProjHeaders(i), Environment.NewLine)

                'in order to keep the file and the data in the same relative columns for comparison, the file names must also match
                'first add the file names
                tlpMergeConflictFile.ColumnStyles.Add(New ColumnStyle(Windows.Forms.SizeType.AutoSize))

                'create a new label, configure the properties, and add the label to the table
                Dim lblPointConflictDataSource As New Label
                With lblPointConflictDataSource
                    .AutoSize = True
                    .Dock = DockStyle.Top
                    .TextAlign = ContentAlignment.MiddleCenter
                    ' The first header line supplies the column label. It is shown as a file name
                    ' and is not offered as a checkbox.
                    .Text = IO.Path.GetFileName(strStringSplit(0))
                    tlpMergeConflictFile.Controls.Add(lblPointConflictDataSource, i, 0)
                End With
                lblPointConflictDataSource = Nothing

                'this section populates all of the possible header field sources (except the port tag)
                tlpMergeConflictDesc.ColumnStyles.Add(New ColumnStyle(Windows.Forms.SizeType.AutoSize))

                'do each of the project header labels (ignoring the PT tag) - note that the loops starts at 1 because we want to ignore the first line - this is the PT tag
                If (strStringSplit.Length - 1) > iRowCount Then
                    iRowCount = strStringSplit.Length - 1
                    tlpMergeConflictDesc.RowCount = iRowCount
                End If

                ' Header line j goes in row j - 1 of column i.
                For j = 1 To strStringSplit.Length - 1
                    Dim chkProjHeads As New CheckBox
                    With chkProjHeads
                        .AutoSize = True
                        .Text = strStringSplit(j)
                        'by default the first set of data is checked, ALL of the rest of the columns should be unchecked
                        If i = 0 Then
                            .Checked = True
                        Else
                            .Checked = False
                        End If

                        'the (j - 1) is needed because the proj head list is one element smaller because the PT tag was excluded
                        tlpMergeConflictDesc.Controls.Add(chkProjHeads, i, j - 1)
                    End With
                    chkProjHeads = Nothing
                Next
            Next

            'all of the data is available - now handle the column width for proper display
            For i = 0 To iColCount - 1
                If tlpMergeConflictFile.GetColumnWidths(i) > iColWidthTotal Then
                    'since it is a table layout panel, ALL of the cells, columns, rows are the same, therefore just check the width of one for the column
                    'it is a bit hacky but it works (got to force complete overlays/coverage else issues arise)
                    iColWidthTotal = tlpMergeConflictFile.GetColumnWidths(i)
                End If
                If tlpMergeConflictDesc.GetColumnWidths(i) > iColWidthTotal Then iColWidthTotal = tlpMergeConflictDesc.GetColumnWidths(i)
                'set the maximum width for the column
                tlpMergeConflictFile.ColumnStyles.Item(i).SizeType = Windows.Forms.SizeType.Absolute
                tlpMergeConflictFile.ColumnStyles.Item(i).Width = iColWidthTotal

                tlpMergeConflictDesc.ColumnStyles.Item(i).SizeType = Windows.Forms.SizeType.Absolute
                tlpMergeConflictDesc.ColumnStyles.Item(i).Width = iColWidthTotal

                iColWidthTotal = 0
            Next

            'since this is only for displaying project header location conflicts support for Vert and Hor grids is not needed
            tlpMergeConflictHor.Visible = False
            tlpMergeConflictVert.Visible = False

            'next we have to move the rows as appropriate if certain of the sections are hidden - due to lack of data
            tlpMergeConflictDesc.Top = tlpMergeConflictFile.Top + tlpMergeConflictFile.Height

            ' Same height and width rule as the point branch, with only the file and description
            ' tables visible.
            iRowHeightTotal = tlpMergeConflictDesc.Top + tlpMergeConflictDesc.Height + (6 * dblHeightSF)
            iColWidthMaxHor = tlpMergeConflictFile.Width + (9 * dblWidthSF)
        End If

        'the below maximizes the width/height and prohibits autoresizing
        'finally check to see if there is a horizontal scroll bar in need of addition
        If iRowHeightTotal > 350 * dblHeightSF Then iRowHeightTotal = 350 * dblHeightSF

        ' Above 350 by 600 scaled pixels the panel stops growing, and its AutoScroll supplies
        ' scroll bars instead.
        If iColWidthMaxHor > 600 * dblWidthSF Then
            iColWidthMaxHor = 600 * dblWidthSF
        End If

        'resize the form and the image box
        Me.Height = iRowHeightTotal + (100 * dblHeightSF)
        ' The extra 100 height and 30 width leave room for the label, the buttons and the form
        ' border. For example, a 206-pixel panel gives a 306-pixel form at scale 1.
        Me.Width = iColWidthMaxHor + (30 * dblWidthSF)
        ' The Double result is rounded when it is assigned to an Integer.
        pnlMergeConflictContainer.Height = iRowHeightTotal
        pnlMergeConflictContainer.Width = iColWidthMaxHor

    End Sub

    Private Sub cmdMergeConflictOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMergeConflictOK.Click

        'if the "OK" button is clicked then we must create a MERGE_POINT object and add it to the aMergerPoints array with type USER - MERGE CONFLICT RESOLUTION.
        'if the Cancel button is clicked then all unresolved/resolved merge conflicts are deleted and the save operation is cancelled.

        Dim ctrlLoop As Control
        ' A fresh local object on every click, so an aborted attempt leaves nothing behind for the
        ' next click.
        Dim selMergePoint As New MERGE_Point
        Dim cbCheck As CheckBox
        Dim sParseTab As String

        If bPointResolution Then

            'parse through the controls within the resolution
            'clear all properties of the existing MergePoint object
            selMergePoint.strRefName = Nothing
            selMergePoint.strGeometry = Nothing
            selMergePoint.strClassAttribute = Nothing
            selMergePoint.strFeature = Nothing
            selMergePoint.strZoneNum = Nothing
            selMergePoint.strShortDesc = Nothing
            selMergePoint.strPointDesc = Nothing
            ' -99999 stays as the result when the matching table has no radio buttons.
            selMergePoint.dblEasting = -99999
            selMergePoint.dblNorthing = -99999
            selMergePoint.dblElevation = -99999
            selMergePoint.sngEastErrEst = Nothing
            selMergePoint.sngNorthErrEst = Nothing
            selMergePoint.sngElevErrEst = Nothing
            selMergePoint.strOptionalTags = Nothing
            selMergePoint.bWrite2File = True
            selMergePoint.bIsHorControl = False
            selMergePoint.bIsVertControl = False
            ' Marks the merged point as coming from this dialog rather than from a source file.
            selMergePoint.strDataSource = "USER - MERGE CONFLICT RESOLUTION"

            'this should be the only thing that is not cleared (since it is common among the conflict resolution points
            selMergePoint.strPointID = aPointWithConflicts(0).strPointID

            'horizontal
            For Each ctrlLoop In tlpMergeConflictHor.Controls
                ' Only one radio button per table can be checked, so the first checked one is the
                ' user's choice.
                If TypeOf (ctrlLoop) Is RadioButton Then
                    If CType(ctrlLoop, RadioButton).Checked Then
                        ' The column index is the index into aPointWithConflicts, because columns
                        ' were built in array order.
                        selMergePoint.dblEasting = aPointWithConflicts(tlpMergeConflictHor.GetColumn(ctrlLoop)).dblEasting
                        selMergePoint.dblNorthing = aPointWithConflicts(tlpMergeConflictHor.GetColumn(ctrlLoop)).dblNorthing
                        selMergePoint.sngEastErrEst = aPointWithConflicts(tlpMergeConflictHor.GetColumn(ctrlLoop)).sngEastErrEst
                        selMergePoint.sngNorthErrEst = aPointWithConflicts(tlpMergeConflictHor.GetColumn(ctrlLoop)).sngNorthErrEst
                        selMergePoint.bIsHorControl = aPointWithConflicts(tlpMergeConflictHor.GetColumn(ctrlLoop)).bIsHorControl

                        'get out of the loop because there should only be one item checked at any given time
                        Exit For
                    End If
                End If
            Next

            'vertical
            For Each ctrlLoop In tlpMergeConflictVert.Controls
                If TypeOf (ctrlLoop) Is RadioButton Then
                    If CType(ctrlLoop, RadioButton).Checked Then
                        selMergePoint.dblElevation = aPointWithConflicts(tlpMergeConflictVert.GetColumn(ctrlLoop)).dblElevation
                        selMergePoint.sngElevErrEst = aPointWithConflicts(tlpMergeConflictVert.GetColumn(ctrlLoop)).sngElevErrEst
                        selMergePoint.bIsVertControl = aPointWithConflicts(tlpMergeConflictVert.GetColumn(ctrlLoop)).bIsVertControl

                        'get out of the loop because there should only be one item checked at any given time
                        Exit For
                    End If
                End If
            Next

            'finally add the desc tags
            For Each ctrlLoop In tlpMergeConflictDesc.Controls
                If TypeOf (ctrlLoop) Is CheckBox Then
                    If CType(ctrlLoop, CheckBox).Checked Then
                        'parse the beginning of the string to find what type of tab it is
                        sParseTab = ctrlLoop.Text.Substring(0, 3)
                        Select Case sParseTab
                            Case "GM:"
                                'see if the geometry variable is already set
                                If Not String.IsNullOrEmpty(selMergePoint.strGeometry) Then
                                    MessageBox.Show("Only one Geometry Tag is allowed.", "Geometry Tag Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ' Leaving here keeps the dialog open with Tag unchanged, so
                                    ' the user can uncheck lines and press OK again.
                                    Exit Sub
                                Else
                                    selMergePoint.strGeometry = ctrlLoop.Text.Substring(3)
                                End If

                            Case "FE:"
                                'see if the feature code variable is already set
                                If Not String.IsNullOrEmpty(selMergePoint.strFeature) Then
                                    MessageBox.Show("Only one Feature Code Tag is allowed.", "Feature Code Tag Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                Else
                                    selMergePoint.strFeature = ctrlLoop.Text.Substring(3)
                                End If

                            Case "PD:"
                                'remove the "PD:" and check to see if the variable contains any data.  If not then just assign the string, otherwise add the new text with a carriage return
                                If String.IsNullOrEmpty(selMergePoint.strPointDesc) Then
                                    selMergePoint.strPointDesc = ctrlLoop.Text.Substring(3)
                                Else
                                    ' Later lines are kept with one "PD:" (as MERGE_READ_CTL keeps them); a box for
                                    ' such a line reads "PD:PD:", one for a first line only "PD:".
                                    selMergePoint.strPointDesc &= vbNewLine & "PD:" & ctrlLoop.Text.Substring(If(ctrlLoop.Text.StartsWith("PD:PD:"), 6, 3))
                                End If

                            Case "CM:"
                                'there should theoretically be no other space when a CM tag is present in a point.  just write the data over
                                If String.IsNullOrEmpty(selMergePoint.strOptionalTags) Then
                                    selMergePoint.strPointDesc = ctrlLoop.Text
                                Else
                                    selMergePoint.strPointDesc &= vbNewLine & ctrlLoop.Text
                                End If

                            Case Else
                                'this is an optional tag.  the method used here is similar to the point description except that it cannot test to see if it is equal to the three other tag types and therefore simply
                                'writes over the optional tags with the brute force logic.
                                If String.IsNullOrEmpty(selMergePoint.strOptionalTags) Then
                                    ' Duplicate detection compares only the first three characters
                                    ' against everything collected so far.
                                    selMergePoint.strOptionalTags = ctrlLoop.Text
                                Else
                                    'need to check to see if this is a repeat tag entry
                                    If selMergePoint.strOptionalTags.Contains(ctrlLoop.Text.Substring(0, 3)) Then
                                        'then we definitely have a problem - at this point in time, only one instance of a tag is allowed
                                        MessageBox.Show("Only one " & ctrlLoop.Text.Substring(0, 3) & " Tag is allowed.", "Duplicate Tag Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                        ' Leaving here keeps the dialog open without calling
                                        ' MERGE_HANDLE_PointConflictsUpdate.
                                        Exit Sub
                                    Else
                                        selMergePoint.strOptionalTags &= vbNewLine & ctrlLoop.Text
                                    End If
                                End If
                        End Select

                    End If
                End If
            Next

            'now that the object is created send it off to be added to the arrays
            MERGE_HANDLE_PointConflictsUpdate(selMergePoint)
        Else
            'this is a project header conflict resolution - current options are to choose the entire header (not each line)
            'because multiple fields can be specified in the header and only one value can be chosen only the entire header can be selected at this time - this could be changed in the future
            For Each ctrlLoop In tlpMergeConflictDesc.Controls
                If TypeOf (ctrlLoop) Is CheckBox Then
                    cbCheck = CType(ctrlLoop, CheckBox)
                    If cbCheck.Checked Then
                        ' Lines starting with "CM:" skip the duplicate check and are always
                        ' appended.
                        If cbCheck.Text.Substring(0, 3) <> "CM:" Then
                            'if this has not yet been written
                            If String.IsNullOrEmpty(strResolvedHeader) Then
                                strResolvedHeader = cbCheck.Text
                            Else
                                'if one of the entry tags are this then report an error
                                If strResolvedHeader.Contains(cbCheck.Text.Substring(0, 3)) Then
                                    MessageBox.Show("Only one " & cbCheck.Text.Substring(0, 3) & " Tag is allowed.", "Duplicate Tag Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    ' strResolvedHeader is a public field that keeps its value
                                    ' between clicks. It is cleared so the next OK starts from
                                    ' empty instead of appending to a rejected selection.
                                    strResolvedHeader = Nothing
                                    Exit Sub
                                Else
                                    strResolvedHeader &= Environment.NewLine & cbCheck.Text
                                End If
                            End If

                        Else
                            'this should be the only checked item but handle anyway
                            If String.IsNullOrEmpty(strResolvedHeader) Then
                                strResolvedHeader = cbCheck.Text
                            Else
                                strResolvedHeader &= Environment.NewLine & cbCheck.Text
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ' The outcome is recorded in Tag: True here, False after a confirmed cancel.
        Me.Tag = True
        ' Setting DialogResult ends ShowDialog and hides the form without disposing it, so the form
        ' object and strResolvedHeader stay readable after the dialog goes away (Mono's modal loop
        ' does not end on Hide).
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdMergeConflictCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMergeConflictCancel.Click
        'if the "Cancel" button is clicked then all unresolved/resolved merge conflicts are deleted and the save operation is cancelled.

        Dim iReturn As Integer

        ' MessageBox.Show returns a DialogResult, which is compared with No below.
        iReturn = MessageBox.Show("Canceling the Merge Conflict Resolution Dialog will cancel the Merge process.  Are you sure you want to cancel?", "Cancel Merge?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Answering No leaves the dialog open and the merge continuing.
        If iReturn = DialogResult.No Then
            Exit Sub
        Else
            Me.Tag = False
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' The factors are replaced only when both the height and width AutoScaleFactor differ from 1.
    ''' Otherwise they stay at 1.
    ''' </summary>
    Private Sub frmMergeConflict_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'resizing code
        If Not Me.AutoScaleFactor.Height = 1 And Not Me.AutoScaleFactor.Width = 1 Then
            dblHeightSF = Me.AutoScaleFactor.Height
            dblWidthSF = Me.AutoScaleFactor.Width
        End If
    End Sub
End Class
