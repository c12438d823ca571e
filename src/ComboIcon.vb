' An owner-drawn, list-only combo box paints each entry as an optional icon from its image list,
' followed by the entry's text, and ComboBoxIconItem carries that text and icon index. OnDrawItem
' reads each entry as a ComboBoxIconItem; an index other than -1 draws the icon at the left edge
' and shifts the text right by the image width. Entries that fail this path fall back to plain
' text.
Imports System.Windows.Forms
Imports System.Drawing
Public Class ComboIcon : Inherits ComboBox

    Private ListaImg1 As New ImageList

    Public Property ImageList() As ImageList
        Get
            ImageList = ListaImg1
        End Get
        Set(ByVal value As ImageList)
            ListaImg1 = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' Owner drawing is what makes the control raise OnDrawItem, so without this the icons
        ' never appear.
        Me.DrawMode = DrawMode.OwnerDrawFixed
        Me.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        e.DrawBackground()
        e.DrawFocusRectangle()

        Dim mCBoxIcon As New ComboBoxIconItem
        Dim mSize As New Size
        Dim mRect As New Rectangle
        ' The image width sets the text offset. For example, 16x16 images put the text 16 pixels
        ' right of the icon.
        mSize = ListaImg1.ImageSize
        mRect = e.Bounds

        Using mBrush As New SolidBrush(e.ForeColor)
        Try
            ' An entry that is not a ComboBoxIconItem fails this conversion and is drawn by the
            ' Catch block instead.
            mCBoxIcon = Items(e.Index)

            If Not mCBoxIcon.ImageIndex = -1 Then
                Me.ImageList.Draw(e.Graphics, mRect.Left, mRect.Top, mCBoxIcon.ImageIndex)
                ' Moves the Text idem x ImageList = what ImageList.ImageSize.Width

                e.Graphics.DrawString(mCBoxIcon.Text, e.Font, mBrush, _
                                      mRect.Left + mSize.Width, mRect.Top)
            Else
                e.Graphics.DrawString(mCBoxIcon.Text, e.Font, mBrush, mRect.Left, mRect.Top)
            End If
        Catch ex As Exception
            ' An index of -1 (no item, such as an empty selection) makes Items(e.Index) throw, so
            ' the control's own Text is drawn.
            If e.Index <> -1 Then
                e.Graphics.DrawString(Me.Items(e.Index).ToString, e.Font, mBrush, mRect.Left, mRect.Top)
            Else
                e.Graphics.DrawString(Me.Text, e.Font, mBrush, mRect.Left, mRect.Top)
            End If
        End Try
        End Using

        MyBase.OnDrawItem(e)
    End Sub
End Class

Friend Class ComboBoxIconItem
    Private _text As String
    Private _imageIndex As Integer

    Public Property Text() As String
        Get
            Text = _text
        End Get
        Set(ByVal Value As String)
            _text = value
        End Set
    End Property

    Public Property ImageIndex() As Integer
        Get
            ImageIndex = _imageIndex
        End Get
        Set(ByVal Value As Integer)
            _imageIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The image index stays 0 here, so image 0 is drawn. Pass -1 explicitly for a text-only entry.
    ''' </summary>
    Public Sub New()
        _text = ""
    End Sub

    Public Sub New(ByVal text As String)
        _text = text
    End Sub

    Public Sub New(ByVal text As String, ByVal imageIndex As Integer)
        _text = text
        _imageIndex = imageIndex
    End Sub

    Public Sub New(ByVal imageIndex As Integer)
        _text = ""
        _imageIndex = imageIndex
    End Sub

    Public Overrides Function ToString() As String
        ToString = _text
    End Function

End Class
