Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.IO


''' <summary>
''' This is a handy little print class that can do 2 things
''' 1] Print a text file
''' 2] Print a form and it’s contents
''' </summary>
Public Class clsPrint
    ''' <summary>
    ''' WithEvents makes the Handles clause below follow each new PrintDocument that Print assigns
    ''' to this field.
    ''' </summary>
    Private WithEvents ThePrintDocument As PrintDocument
    Private WithEvents FormPrintDocument As PrintDocument
    Private myReader As StringReader
    Private localFont As Font
    Private localPrintDialog As PrintDialog
    Private localLeftMarginWidth As Integer
    Private localTopMarginHeight As Integer
    Private memoryImage As Bitmap
    Private mPrintLandscape As Boolean


    Sub New()
        localPrintDialog = New PrintDialog
    End Sub

    Public Property PrintLandscape() As Boolean
        Get
            PrintLandscape = mPrintLandscape
        End Get
        Set(Value As Boolean)
            mPrintLandscape = Value
        End Set
    End Property

    ''' <summary>
    ''' On Error Resume Next lets the remaining Dispose calls run if an earlier one fails. Each
    ''' field may still be Nothing if the matching Print was never called.
    ''' </summary>
    Public Sub Destroy()
        On Error Resume Next

        If Not ThePrintDocument Is Nothing Then ThePrintDocument.Dispose()
        If Not FormPrintDocument Is Nothing Then FormPrintDocument.Dispose()
        If Not myReader Is Nothing Then myReader.Dispose()
        If Not localFont Is Nothing Then localFont.Dispose()
        If Not localPrintDialog Is Nothing Then localPrintDialog.Dispose()
        If Not memoryImage Is Nothing Then memoryImage.Dispose()
    End Sub

    Public Sub Create()
        On Error GoTo L1

L0:
        Exit Sub
L1:
        MsgBox(Err.Description & vbNewLine & "You will not be able to print.")
        Resume L0
    End Sub

    ''' <summary>
    ''' Prints the box's plain Text, so its formatting is lost, using the box's Font.
    ''' ThePrintDocument.Print runs synchronously, and the PrintPage handler reads from myReader
    ''' during that call.
    ''' </summary>
    Public Sub Print(ByRef theRichTextBox As RichTextBox, _
                    ByRef LeftMarginWidth As Integer, _
                    ByRef TopMarginHeight As Integer, _
                    ByRef RightMarginWidth As Integer, _
                    ByRef BottomMarginHeight As Integer)

        On Error GoTo L1
        ' Each call starts a fresh reader. The PrintPage handler consumes it across pages, so it
        ' must exist before Print is called.
        myReader = New StringReader(theRichTextBox.Text)
        ThePrintDocument = New PrintDocument
        localLeftMarginWidth = LeftMarginWidth
        localTopMarginHeight = TopMarginHeight
        If Not localFont Is Nothing Then localFont.Dispose()
        localFont = CType(theRichTextBox.Font.Clone(), Font)
        ' Uses the printer chosen in ShowPrinterDialog, or the default printer if that was never
        ' shown.
        ThePrintDocument.PrinterSettings = localPrintDialog.PrinterSettings
        ' This can only force landscape. False leaves whatever orientation the dialog already
        ' holds.
        If mPrintLandscape = True Then
            ThePrintDocument.DefaultPageSettings.Landscape = True
        End If
        ThePrintDocument.Print()
L0:
        Exit Sub
L1:
        MsgBox(Err.Description)
        Resume L0
    End Sub

    ''' <summary>
    ''' Runs once per page and continues from where the reader stopped. Lines are placed from
    ''' localTopMarginHeight, not MarginBounds.Top. Each line is drawn at a point, so long lines are
    ''' not wrapped. Example: a MarginBounds height of 900 and a font height of 18 give Count = 50,
    ''' with lines at TopMargin + 0, 18, ... 882.
    ''' </summary>
    Private Sub ThePrintDocument_PrintPage(ByVal sender As Object, _
            ByVal ev As PrintPageEventArgs) Handles _
            ThePrintDocument.PrintPage

        ' Declare a variable to hold the number of lines of text to print.
        Dim Count As Single = 0

        ' Declare a variable to hold the vertical distance between lines.
        Dim LineSpacing As Single = 0

        ' Declare a variable to keep count of the number of actual lines printed.
        Dim LinesPrinted As Integer = 0

        ' Declare a variable to hold the horizontal distance from print margin.
        Dim LeftMargin As Single = localLeftMarginWidth

        ' Declare a variable to hold the vertical distance from print margin.
        Dim TopMargin As Single = localTopMarginHeight

        ' Declare a variable to hold the current line of text to be printed
        ' so it can be compared to null.
        Dim Line As String = Nothing

        ' Declare a variable to hold the font used for printing the file.
        Dim printFont As Font = localFont

        ' Declare a variable to hold a the SolidBrush used to print the file
        Dim SolidBrushPrntColor As New SolidBrush(Color.Black)

        ' Determine the number of lines of text that will fit on the page.
        Count = Math.Floor(ev.MarginBounds.Height / printFont.GetHeight(ev.Graphics))

        ' This line reads the first line of text in the file.
        Line = myReader.ReadLine()

        ' This While loop loops through the file, printing each line of text.
        ' Count is the number of lines of text that will fit on the page. 
        ' When the end of the page is reached, the
        'while loop exits.
        While LinesPrinted < Count
            ' Get the vertical position for printing the current line of text.
            LineSpacing = TopMargin + (LinesPrinted * printFont.GetHeight(ev.Graphics))

            ' Print text.
            ev.Graphics.DrawString(Line, printFont, SolidBrushPrntColor, _
                              LeftMargin, LineSpacing, New StringFormat())

            ' Update the count of the lines of text printed.
            LinesPrinted = LinesPrinted + 1

            ' Get the next line of text to be printed.
            If LinesPrinted < Count Then Line = myReader.ReadLine()
        End While

        ' If there's more text to be printed, the code below sends the
        ' the PrintPageEventArgs object another instance of this
        ' PrintDocument_Page event procedure so that it can print the next page.
        If myReader.Peek() = -1 Then
            ' A Peek of -1 means the reader is exhausted, so this is the last page.
            ev.HasMorePages = False
        Else
            ev.HasMorePages = True
        End If

        'Return resources.
        SolidBrushPrntColor.Dispose()
    End Sub

    ''' <summary>
    ''' Replaces the dialog, so earlier printer choices are discarded. The ShowDialog result is not
    ''' checked, and the next Print uses this dialog's settings either way.
    ''' </summary>
    Public Sub ShowPrinterDialog()
        On Error GoTo L1

        localPrintDialog = New PrintDialog
        localPrintDialog.ShowDialog()
L0:
        Exit Sub
L1:
        MsgBox(Err.Description)
        Resume L0
    End Sub

    ''' <summary>
    ''' Copies the form's client area as it currently appears on screen, so anything covering the
    ''' form is captured too. The bitmap is form-sized, but only ClientRectangle is copied.
    ''' </summary>
    Private Sub CaptureScreen(ByVal theForm As Form)

        ' Create a graphics object and capture the entire form to it
        ' Start by getting a Graphics object for the screen
        Dim MyGraphics As Graphics = theForm.CreateGraphics()
        ' Get the form's size
        Dim FormSize As Size = theForm.Size
        ' Now create the bitmap we'll store the screen in
        If Not memoryImage Is Nothing Then memoryImage.Dispose()
        memoryImage = New Bitmap(FormSize.Width, FormSize.Height, MyGraphics)
        ' Get the Graphics object from our memory bitmap
        Dim MemoryGraphics As Graphics = Graphics.FromImage(memoryImage)
        ' Get the device context for each Graphics object
        Dim dc1 As IntPtr = MyGraphics.GetHdc
        ' Neither Graphics object can be drawn with until its device context is released below.
        Dim dc2 As IntPtr = MemoryGraphics.GetHdc
        ' Copy the screen to our graphics memory area
        BitBlt(dc2, 0, 0, theForm.ClientRectangle.Width, theForm.ClientRectangle.Height, _
                                    dc1, 0, 0, &HCC0020)
        ' Release the device context back to the operating system
        MyGraphics.ReleaseHdc(dc1)
        MemoryGraphics.ReleaseHdc(dc2)
        MyGraphics.Dispose()
        MemoryGraphics.Dispose()

    End Sub

    ''' <summary>
    ''' Draws at the page origin, ignoring margins. HasMorePages is never set, so the output is
    ''' always a single page.
    ''' </summary>
    Private Sub FormPrintDocument_PrintPage(ByVal sender As Object, _
                    ByVal e As PrintPageEventArgs) Handles _
                                FormPrintDocument.PrintPage

        ' Draw the captured bitmap of the form
        ' in our document at its original size.
        e.Graphics.DrawImage(memoryImage, 0, 0)

    End Sub

    Public Sub Print(ByVal theForm As Form)
        On Error GoTo L1
        FormPrintDocument = New PrintDocument
        FormPrintDocument.PrinterSettings = localPrintDialog.PrinterSettings
        ' The capture must happen before Print, because the PrintPage handler draws memoryImage.
        CaptureScreen(theForm)
        FormPrintDocument.Print()
L0:
        Exit Sub
L1:
        MsgBox(Err.Description)
        Resume L0
    End Sub

End Class
