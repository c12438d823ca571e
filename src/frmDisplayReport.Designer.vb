<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDisplayReport
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mnuDisplayFilePrintSetup As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDisplayFilePrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDisplayFileDash2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuDisplayFileExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDisplayFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuDisplayFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayFileDash2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDisplayFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.rtbDisplay = New System.Windows.Forms.RichTextBox
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayFile})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(896, 26)
        Me.MainMenu1.TabIndex = 1
        '
        'mnuDisplayFile
        '
        Me.mnuDisplayFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayFilePrintSetup, Me.mnuDisplayFilePrint, Me.mnuDisplayFileDash2, Me.mnuDisplayFileExit})
        Me.mnuDisplayFile.Name = "mnuDisplayFile"
        Me.mnuDisplayFile.Size = New System.Drawing.Size(40, 22)
        Me.mnuDisplayFile.Text = "&File"
        '
        'mnuDisplayFilePrintSetup
        '
        Me.mnuDisplayFilePrintSetup.Name = "mnuDisplayFilePrintSetup"
        Me.mnuDisplayFilePrintSetup.Size = New System.Drawing.Size(174, 22)
        Me.mnuDisplayFilePrintSetup.Text = "Printer Set&up"
        '
        'mnuDisplayFilePrint
        '
        Me.mnuDisplayFilePrint.Name = "mnuDisplayFilePrint"
        Me.mnuDisplayFilePrint.Size = New System.Drawing.Size(174, 22)
        Me.mnuDisplayFilePrint.Text = "&Print"
        '
        'mnuDisplayFileDash2
        '
        Me.mnuDisplayFileDash2.Name = "mnuDisplayFileDash2"
        Me.mnuDisplayFileDash2.Size = New System.Drawing.Size(171, 6)
        '
        'mnuDisplayFileExit
        '
        Me.mnuDisplayFileExit.Name = "mnuDisplayFileExit"
        Me.mnuDisplayFileExit.Size = New System.Drawing.Size(174, 22)
        Me.mnuDisplayFileExit.Text = "E&xit"
        '
        'rtbDisplay
        '
        Me.rtbDisplay.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbDisplay.Location = New System.Drawing.Point(0, 33)
        Me.rtbDisplay.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rtbDisplay.Name = "rtbDisplay"
        Me.rtbDisplay.Size = New System.Drawing.Size(895, 411)
        Me.rtbDisplay.TabIndex = 2
        Me.rtbDisplay.Text = ""
        Me.rtbDisplay.WordWrap = False
        '
        'frmDisplayReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(896, 449)
        Me.Controls.Add(Me.rtbDisplay)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(9, 55)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmDisplayReport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Horizontal Alignment Report"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents rtbDisplay As System.Windows.Forms.RichTextBox
#End Region 
End Class
