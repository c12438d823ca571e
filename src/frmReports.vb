' Shows job report text files in a rich text box on a tabbed form, one file per tab, each found
' from the shared job path and temp job name plus an extension. Load fills the box with the .GEN
' report, then makes the form one pixel taller so the Resize handler runs and lays out the tab
' control and text box. Picking a tab reloads the box from that tab's file, with a header of
' program version and file path on top, or shows a placeholder when the file is missing. The print
' menu items pass the box to a shared printer object.
Option Strict Off
Option Explicit On
Friend Class frmReports
	Inherits System.Windows.Forms.Form
	
    Private Sub frmReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'UPGRADE_WARNING: Form event frmReports.Resize has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        rtbReports.BringToFront()

        'UPGRADE_WARNING: Form event frmReports.Resize has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        MainMenu1.BringToFront()
        ' Dir$ returns an empty string when nothing matches, so a non-empty result means the
        ' report file exists.
        If Dir$(gsJobPath & gsTempJob & ".GEN") <> "" Then
            rtbReports.LoadFile(gsJobPath & gsTempJob & ".GEN", RichTextBoxStreamType.PlainText)
            ' An empty file gets a placeholder body first, so the header added next always has
            ' text beneath it.
            If rtbReports.Text = "" Then rtbReports.Text = "Preadjustment Closure Report Contains No Data"
            ' Only the major and minor version parts are used, so version 3.2 gives "SDMS
            ' Processor Version 3.2 - " then the full file path, a title line and a blank line
            ' before the report body.
            rtbReports.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & gsTempJob & ".GEN" & vbCrLf & "Abstracting & Preliminary Coordinate Generation Report (Preliminary Analysis)" & vbCrLf & vbCrLf & rtbReports.Text
        Else
            rtbReports.Text = "No Preadjustment Closure Report Available"
        End If

        'UPGRADE_WARNING: Form property frmReports.Height has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="GlobalSizeMove"'
        Me.SetBounds((Me.Left), (Me.Top), (Me.Width), (Me.Height + 1))

    End Sub
    ''' <summary>
    ''' The tab control fills the client area and the text box is inset by 10 on each side and 30 at
    ''' top and bottom. For example, an 800 by 600 client area puts the box at (10, 30) with size
    ''' 780 by 540. The box is left alone while minimized, when the client area can be too small for
    ''' these insets.
    ''' </summary>
    Private Sub frmReports_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Resize

        'This code is used instead of the ARRANGE method because ARRANGE moves iconized windows to the upper left corner,
        'This approach eliminates that effect.

        'UPGRADE_WARNING: Couldn't resolve default property of object frmReports.sstReports.Top. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        sstReports.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)

        'UPGRADE_WARNING: Form property frmReports.WindowState has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="68C1C96F-19A2-4CA1-83CD-2C441BC72996"'
        If WindowState <> System.Windows.Forms.FormWindowState.Minimized Then rtbReports.SetBounds(10, 30, Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 60)

    End Sub
	
    Public Sub mnuReportsFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsFileExit.Click
        Me.Close()
	End Sub
	
    Public Sub mnuReportsFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsFilePrint.Click
        ' Prints whatever the box holds at the time, so the report of the current tab with its
        ' header.
        objPrinter.Print(rtbReports, 5, 5, 5, 5)
	End Sub
	
    Public Sub mnuReportsFilePrintSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportsFilePrintSetup.Click
        objPrinter.ShowPrinterDialog()
	End Sub
	
    Private Sub sstReports_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sstReports.SelectedIndexChanged
        Static OldIndex As Short = sstReports.SelectedIndex

        ' Tab index picks the file extension: 0 is .GEN, 1 is .SUM, 2 is .1D and 3 is .2D. Any
        ' other index leaves the box as it was.
        Select Case sstReports.SelectedIndex

            Case 0 'General Information

                If Dir$(gsJobPath & gsTempJob & ".GEN") <> "" Then
                    ' LoadFile replaces the whole box content, so text from the previous tab does
                    ' not carry over. The file is read again on every tab change, so edits made on
                    ' disk show up.
                    rtbReports.LoadFile(gsJobPath & gsTempJob & ".GEN", RichTextBoxStreamType.PlainText)
                    If rtbReports.Text = "" Then rtbReports.Text = "Preadjustment Closure Report Contains No Data"
                    rtbReports.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & gsTempJob & ".GEN" & vbCrLf & "Abstracting & Preliminary Coordinate Generation Report (Preliminary Analysis)" & vbCrLf & vbCrLf & rtbReports.Text
                Else
                    rtbReports.Text = "No Preadjustment Closure Report Available"
                End If
                ' Each case applies the same bounds as Resize, here without the minimized check.
                rtbReports.SetBounds(10, 30, Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 60)

            Case 1 'Closure Error

                If Dir$(gsJobPath & gsTempJob & ".SUM") <> "" Then
                    rtbReports.LoadFile(gsJobPath & gsTempJob & ".SUM", RichTextBoxStreamType.PlainText)
                    If rtbReports.Text = "" Then rtbReports.Text = "Adjustment Summary Report Contains No Data"
                    rtbReports.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & gsTempJob & ".SUM" & vbCrLf & "Adjustment Error Summary Report" & vbCrLf & vbCrLf & rtbReports.Text
                Else
                    rtbReports.Text = "No Adjustment Summary Report Available"
                End If
                rtbReports.SetBounds(10, 30, Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 60)

            Case 2
                If Dir$(gsJobPath & gsTempJob & ".1D") <> "" Then
                    rtbReports.LoadFile(gsJobPath & gsTempJob & ".1D", RichTextBoxStreamType.PlainText)
                    If rtbReports.Text = "" Then rtbReports.Text = "Level Adjustment Report Contains No Data"
                    rtbReports.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & gsTempJob & ".1D" & vbCrLf & "Vertical Least Squares Report (Vertical Adjustment)" & vbCrLf & vbCrLf & rtbReports.Text
                Else
                    rtbReports.Text = "No Level Adjustment Report Available"
                End If
                rtbReports.SetBounds(10, 30, Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 60)

            Case 3
                If Dir$(gsJobPath & gsTempJob & ".2D") <> "" Then
                    rtbReports.LoadFile(gsJobPath & gsTempJob & ".2D", RichTextBoxStreamType.PlainText)
                    If rtbReports.Text = "" Then rtbReports.Text = "Horizontal Adjustment Report Contains No Data"
                    rtbReports.Text = "SDMS Processor Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & gsJobPath & gsTempJob & ".2D" & vbCrLf & "Horizontal Least Squares Report (Horizontal Adjustment)" & vbCrLf & vbCrLf & rtbReports.Text
                Else
                    rtbReports.Text = "No Horizontal Adjustment Report Available"
                End If
                rtbReports.SetBounds(10, 30, Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 60)

        End Select

        OldIndex = sstReports.SelectedIndex

    End Sub

End Class
