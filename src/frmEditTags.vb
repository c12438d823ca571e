#Region "Imports"
Imports System.Data.OleDb
#End Region

Friend Class frmEditTags
#Region " Class-wide variables "

    'This form requires a tag type and element label to be passed to it in order
    'to appropriate tags for a particular point or chain.  If a single tag is being 
    'edited then an index to that tage (adapted for point and chain reference) 
    'needs to be passed.  If the complete set of tags are being edited then the array
    'variable (point or chain) is passed's the complete set of tags.  This array
    'variable will then be populated upon reading of the x,y,z tags or previous
    'edited tags.
    Private strTagValue As String
    Private strTagType As String
    Private strTagElem As String
    Private nTagIndex As Integer
#End Region

#Region " Property Procedures "

    Public Property TagValue() As String
        Get
            TagValue = strTagValue
        End Get
        Set(ByVal Value As String)
            strTagValue = Value
        End Set
    End Property

    Public Property TagType() As String
        Get
            TagType = strTagType
        End Get
        Set(ByVal Value As String)
            strTagType = Value
        End Set
    End Property

    Public Property TagElem() As String
        Get
            TagElem = strTagElem
        End Get
        Set(ByVal Value As String)
            strTagElem = Value
        End Set
    End Property

    Public Property TagIndex() As Integer
        Get
            TagIndex = nTagIndex
        End Get
        Set(ByVal Value As Integer)
            nTagIndex = Value
        End Set
    End Property
#End Region

#Region "Control Handlers"

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' On Cancel, TagValue keeps whatever the caller passed in.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

        Dim nRow As Integer

        ' Cleared first, so OK with no valid rows returns an empty value.
        strTagValue = ""
        If dgvTags.Rows.Count > 0 Then
            For nRow = 0 To dgvTags.Rows.Count - 1

                ' A row is saved only when its tag is exactly two characters and its data is not
                ' empty. Any other row, including the blank new row, is dropped without a message.
                If Len(dgvTags.Item(0, nRow).Value) = 2 And Len(dgvTags.Item(1, nRow).Value) > 0 Then
                    If strTagValue = "" Then
                        strTagValue = dgvTags.Item(0, nRow).Value & ":" & dgvTags.Item(1, nRow).Value
                    Else
                        ' This builds the same "TT:data~TT:data" format that LoadTags reads, e.g.
                        ' PD/Fence and CO/Kerb give "PD:Fence~CO:Kerb".
                        strTagValue = strTagValue & "~" & dgvTags.Item(0, nRow).Value & ":" & dgvTags.Item(1, nRow).Value
                    End If
                End If
            Next
        ElseIf strTagType = "Point" Then
            MsgBox("No tags will be saved for Point.")
        Else
            MsgBox("No tags will be saved for Chain.")
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmEditTags_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If strTagType = "Point" Then
            lblTitle2.Text = "Point: " & strTagElem
        ElseIf strTagType = "Chain" Then
            lblTitle2.Text = "Chain: " & strTagElem
        End If

        LoadTags()

        dgvTags.Rows(0).Selected = True
    End Sub

    Private Sub frmEditTags_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The grid is emptied so a reused instance does not show old rows when LoadTags runs
        ' again.
        dgvTags.Rows.Clear()
    End Sub
#End Region

    Public Sub LoadTags()
        '  We should have been passed the values of the appropriate tags for a single
        '  point or chain.
        Dim nPos, nTags As Integer
        Dim strTagData, strTag As String
        Dim ATags(0) As String

        ' A positive index takes precedence, reading the stored array instead of TagValue. Zero
        ' means use the passed value.
        If nTagIndex > 0 Or Len(strTagValue) > 0 Then
            If strTagType = "Point" Then
                If nTagIndex > 0 Then
                    nTags = ParseString(ATags, gsXYZPD(nTagIndex), "~")
                Else
                    nTags = ParseString(ATags, strTagValue, "~")
                End If
            ElseIf strTagType = "Chain" Then
                If nTagIndex > 0 Then
                    nTags = ParseString(ATags, OBStag(nTagIndex, 2), "~")
                Else
                    nTags = ParseString(ATags, strTagValue, "~")
                End If
            End If

            ' Parsed entries are read from 1 up to the returned count.
            For nPos = 1 To nTags
                strTag = UCase(Trim(Mid(ATags(nPos), 1, 2)))
                ' Data starts at character 4, after the two-letter tag and one separator
                ' character.
                strTagData = Trim(Mid(ATags(nPos), 4))
                If Len(strTag) > 0 Then dgvTags.Rows.Add(strTag, strTagData)
            Next
        End If
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        If dgvTags.SelectedRows.Count = 1 Then
            If Not dgvTags.SelectedRows(0).IsNewRow Then dgvTags.Rows.Remove(dgvTags.SelectedRows(0))
        ElseIf dgvTags.CurrentCell Is Nothing Then
            Exit Sub
        ElseIf Not dgvTags.Rows(dgvTags.CurrentCell.RowIndex).IsNewRow Then
            dgvTags.Rows.Remove(dgvTags.Rows(dgvTags.CurrentCell.RowIndex))
        End If
    End Sub

    Private Sub dgvTags_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvTags.EditingControlShowing
        ' Every editing control gets this handler, so letters are upper-cased in the Data column
        ' as well as the Tag column.
        RemoveHandler e.Control.KeyPress, AddressOf Prefix_KeyPress
        AddHandler e.Control.KeyPress, AddressOf Prefix_KeyPress
    End Sub

    Private Sub Prefix_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Backspace (8) is passed through, since ToUpper leaves it unchanged.
        If Char.IsLetter(e.KeyChar) Or Asc(e.KeyChar) = 8 Then e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub
End Class
