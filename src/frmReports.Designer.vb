<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmReports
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
	Public WithEvents _sstReports_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents _sstReports_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents _sstReports_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents _sstReports_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents sstReports As System.Windows.Forms.TabControl
    Public WithEvents mnuReportsFilePrintSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsFilePrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsFileDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReportsFileExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReportsFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.sstReports = New System.Windows.Forms.TabControl
        Me._sstReports_TabPage0 = New System.Windows.Forms.TabPage
        Me._sstReports_TabPage1 = New System.Windows.Forms.TabPage
        Me._sstReports_TabPage3 = New System.Windows.Forms.TabPage
        Me._sstReports_TabPage2 = New System.Windows.Forms.TabPage
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuReportsFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportsFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportsFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportsFileDash1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuReportsFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.rtbReports = New System.Windows.Forms.RichTextBox
        Me.sstReports.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sstReports
        '
        Me.sstReports.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.sstReports.Controls.Add(Me._sstReports_TabPage0)
        Me.sstReports.Controls.Add(Me._sstReports_TabPage1)
        Me.sstReports.Controls.Add(Me._sstReports_TabPage2)
        Me.sstReports.Controls.Add(Me._sstReports_TabPage3)
        Me.sstReports.ItemSize = New System.Drawing.Size(42, 18)
        Me.sstReports.Location = New System.Drawing.Point(0, 30)
        Me.sstReports.Margin = New System.Windows.Forms.Padding(4)
        Me.sstReports.Name = "sstReports"
        Me.sstReports.SelectedIndex = 0
        Me.sstReports.Size = New System.Drawing.Size(907, 374)
        Me.sstReports.TabIndex = 0
        '
        '_sstReports_TabPage0
        '
        Me._sstReports_TabPage0.Location = New System.Drawing.Point(4, 4)
        Me._sstReports_TabPage0.Margin = New System.Windows.Forms.Padding(4)
        Me._sstReports_TabPage0.Name = "_sstReports_TabPage0"
        Me._sstReports_TabPage0.Size = New System.Drawing.Size(899, 348)
        Me._sstReports_TabPage0.TabIndex = 0
        Me._sstReports_TabPage0.Text = "Preliminary Analysis (.GEN)"
        Me._sstReports_TabPage0.UseVisualStyleBackColor = True
        '
        '_sstReports_TabPage1
        '
        Me._sstReports_TabPage1.Location = New System.Drawing.Point(4, 4)
        Me._sstReports_TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me._sstReports_TabPage1.Name = "_sstReports_TabPage1"
        Me._sstReports_TabPage1.Size = New System.Drawing.Size(899, 348)
        Me._sstReports_TabPage1.TabIndex = 1
        Me._sstReports_TabPage1.Text = "Adjustment Error Summary (.SUM)"
        Me._sstReports_TabPage1.UseVisualStyleBackColor = True
        '
        '_sstReports_TabPage2
        '
        Me._sstReports_TabPage2.Location = New System.Drawing.Point(4, 4)
        Me._sstReports_TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me._sstReports_TabPage2.Name = "_sstReports_TabPage2"
        Me._sstReports_TabPage2.Size = New System.Drawing.Size(899, 348)
        Me._sstReports_TabPage2.TabIndex = 2
        Me._sstReports_TabPage2.Text = "Vertical Adjustment (.1D)"
        Me._sstReports_TabPage2.UseVisualStyleBackColor = True
        '
        '_sstReports_TabPage3
        '
        Me._sstReports_TabPage3.Location = New System.Drawing.Point(4, 4)
        Me._sstReports_TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me._sstReports_TabPage3.Name = "_sstReports_TabPage3"
        Me._sstReports_TabPage3.Size = New System.Drawing.Size(899, 348)
        Me._sstReports_TabPage3.TabIndex = 3
        Me._sstReports_TabPage3.Text = "Horizontal Adjustment (.2D)"
        Me._sstReports_TabPage3.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportsFile})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(907, 26)
        Me.MainMenu1.TabIndex = 1
        '
        'mnuReportsFile
        '
        Me.mnuReportsFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuReportsFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportsFilePrintSetup, Me.mnuReportsFilePrint, Me.mnuReportsFileDash1, Me.mnuReportsFileExit})
        Me.mnuReportsFile.Name = "mnuReportsFile"
        Me.mnuReportsFile.Size = New System.Drawing.Size(40, 22)
        Me.mnuReportsFile.Text = "&File"
        '
        'mnuReportsFilePrintSetup
        '
        Me.mnuReportsFilePrintSetup.Name = "mnuReportsFilePrintSetup"
        Me.mnuReportsFilePrintSetup.Size = New System.Drawing.Size(174, 22)
        Me.mnuReportsFilePrintSetup.Text = "Printer &Setup"
        '
        'mnuReportsFilePrint
        '
        Me.mnuReportsFilePrint.Name = "mnuReportsFilePrint"
        Me.mnuReportsFilePrint.Size = New System.Drawing.Size(174, 22)
        Me.mnuReportsFilePrint.Text = "&Print"
        '
        'mnuReportsFileDash1
        '
        Me.mnuReportsFileDash1.Name = "mnuReportsFileDash1"
        Me.mnuReportsFileDash1.Size = New System.Drawing.Size(171, 6)
        '
        'mnuReportsFileExit
        '
        Me.mnuReportsFileExit.Name = "mnuReportsFileExit"
        Me.mnuReportsFileExit.Size = New System.Drawing.Size(174, 22)
        Me.mnuReportsFileExit.Text = "E&xit"
        '
        'rtbReports
        '
        Me.rtbReports.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.rtbReports.Location = New System.Drawing.Point(7, 30)
        Me.rtbReports.Margin = New System.Windows.Forms.Padding(4)
        Me.rtbReports.Name = "rtbReports"
        Me.rtbReports.Size = New System.Drawing.Size(896, 352)
        Me.rtbReports.TabIndex = 0
        Me.rtbReports.Text = ""
        Me.rtbReports.WordWrap = False
        '
        'frmReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(907, 406)
        Me.Controls.Add(Me.sstReports)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.rtbReports)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(11, 30)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmReports"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View Reports"
        Me.sstReports.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rtbReports As System.Windows.Forms.RichTextBox

#End Region
End Class
