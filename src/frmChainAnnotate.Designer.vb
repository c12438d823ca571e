<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChainAnnotate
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
	Public WithEvents cmdReset As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents txtChainNumber As System.Windows.Forms.TextBox
	Public WithEvents lblSelectOrEnter As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.txtChainNumber = New System.Windows.Forms.TextBox
        Me.lblSelectOrEnter = New System.Windows.Forms.Label
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertPointAfterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertPointBeforeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemovePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cbAnnot = New System.Windows.Forms.CheckBox
        Me.cbLabelDir = New System.Windows.Forms.CheckBox
        Me.cbReport = New System.Windows.Forms.CheckBox
        Me.cbLabelFig = New System.Windows.Forms.CheckBox
        Me.lblUnits = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.tbLabelNM = New System.Windows.Forms.TextBox
        Me.tbState = New System.Windows.Forms.TextBox
        Me.cboUnits = New System.Windows.Forms.ComboBox
        Me.tbOutput = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Location = New System.Drawing.Point(213, 183)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset.Size = New System.Drawing.Size(75, 29)
        Me.cmdReset.TabIndex = 8
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(352, 183)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 29)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Location = New System.Drawing.Point(74, 182)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(75, 29)
        Me.cmdApply.TabIndex = 7
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = False
        '
        'txtChainNumber
        '
        Me.txtChainNumber.AcceptsReturn = True
        Me.txtChainNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtChainNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtChainNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtChainNumber.Location = New System.Drawing.Point(210, 7)
        Me.txtChainNumber.MaxLength = 0
        Me.txtChainNumber.Name = "txtChainNumber"
        Me.txtChainNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChainNumber.Size = New System.Drawing.Size(88, 22)
        Me.txtChainNumber.TabIndex = 1
        '
        'lblSelectOrEnter
        '
        Me.lblSelectOrEnter.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelectOrEnter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectOrEnter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectOrEnter.Location = New System.Drawing.Point(7, 10)
        Me.lblSelectOrEnter.Name = "lblSelectOrEnter"
        Me.lblSelectOrEnter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectOrEnter.Size = New System.Drawing.Size(197, 17)
        Me.lblSelectOrEnter.TabIndex = 0
        Me.lblSelectOrEnter.Text = "Select or Enter Chain ID:"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertPointAfterToolStripMenuItem, Me.InsertPointBeforeToolStripMenuItem, Me.EditPointToolStripMenuItem, Me.RemovePointToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(268, 116)
        '
        'InsertPointAfterToolStripMenuItem
        '
        Me.InsertPointAfterToolStripMenuItem.Name = "InsertPointAfterToolStripMenuItem"
        Me.InsertPointAfterToolStripMenuItem.Size = New System.Drawing.Size(267, 28)
        Me.InsertPointAfterToolStripMenuItem.Text = "Insert Point After"
        '
        'InsertPointBeforeToolStripMenuItem
        '
        Me.InsertPointBeforeToolStripMenuItem.Name = "InsertPointBeforeToolStripMenuItem"
        Me.InsertPointBeforeToolStripMenuItem.Size = New System.Drawing.Size(267, 28)
        Me.InsertPointBeforeToolStripMenuItem.Text = "Insert Point Before"
        '
        'EditPointToolStripMenuItem
        '
        Me.EditPointToolStripMenuItem.Name = "EditPointToolStripMenuItem"
        Me.EditPointToolStripMenuItem.Size = New System.Drawing.Size(267, 28)
        Me.EditPointToolStripMenuItem.Text = "Edit Point"
        '
        'RemovePointToolStripMenuItem
        '
        Me.RemovePointToolStripMenuItem.Name = "RemovePointToolStripMenuItem"
        Me.RemovePointToolStripMenuItem.Size = New System.Drawing.Size(267, 28)
        Me.RemovePointToolStripMenuItem.Text = "Remove Point"
        '
        'cbAnnot
        '
        Me.cbAnnot.AutoSize = True
        Me.cbAnnot.Location = New System.Drawing.Point(14, 47)
        Me.cbAnnot.Name = "cbAnnot"
        Me.cbAnnot.Size = New System.Drawing.Size(189, 21)
        Me.cbAnnot.TabIndex = 10
        Me.cbAnnot.Text = "Annotate Chain Elements"
        Me.cbAnnot.UseVisualStyleBackColor = True
        '
        'cbLabelDir
        '
        Me.cbLabelDir.AutoSize = True
        Me.cbLabelDir.Location = New System.Drawing.Point(14, 79)
        Me.cbLabelDir.Name = "cbLabelDir"
        Me.cbLabelDir.Size = New System.Drawing.Size(165, 21)
        Me.cbLabelDir.TabIndex = 11
        Me.cbLabelDir.Text = "Label Chain Direction"
        Me.cbLabelDir.UseVisualStyleBackColor = True
        '
        'cbReport
        '
        Me.cbReport.AutoSize = True
        Me.cbReport.Location = New System.Drawing.Point(14, 111)
        Me.cbReport.Name = "cbReport"
        Me.cbReport.Size = New System.Drawing.Size(137, 21)
        Me.cbReport.TabIndex = 12
        Me.cbReport.Text = "Generate Report"
        Me.cbReport.UseVisualStyleBackColor = True
        '
        'cbLabelFig
        '
        Me.cbLabelFig.AutoSize = True
        Me.cbLabelFig.Location = New System.Drawing.Point(14, 143)
        Me.cbLabelFig.Name = "cbLabelFig"
        Me.cbLabelFig.Size = New System.Drawing.Size(109, 21)
        Me.cbLabelFig.TabIndex = 13
        Me.cbLabelFig.Text = "Label Figure"
        Me.cbLabelFig.UseVisualStyleBackColor = True
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(252, 113)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(78, 17)
        Me.lblUnits.TabIndex = 14
        Me.lblUnits.Text = "Area Units:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(220, 145)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(88, 17)
        Me.lblName.TabIndex = 16
        Me.lblName.Text = "Label Name:"
        '
        'tbLabelNM
        '
        Me.tbLabelNM.Location = New System.Drawing.Point(317, 142)
        Me.tbLabelNM.Name = "tbLabelNM"
        Me.tbLabelNM.Size = New System.Drawing.Size(151, 22)
        Me.tbLabelNM.TabIndex = 17
        '
        'tbState
        '
        Me.tbState.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbState.Location = New System.Drawing.Point(317, 11)
        Me.tbState.Name = "tbState"
        Me.tbState.ReadOnly = True
        Me.tbState.Size = New System.Drawing.Size(151, 15)
        Me.tbState.TabIndex = 18
        Me.tbState.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboUnits
        '
        Me.cboUnits.FormattingEnabled = True
        Me.cboUnits.Items.AddRange(New Object() {"Acres", "Square Feet", "Hectares", "Square Meters"})
        Me.cboUnits.Location = New System.Drawing.Point(334, 110)
        Me.cboUnits.Name = "cboUnits"
        Me.cboUnits.Size = New System.Drawing.Size(134, 24)
        Me.cboUnits.TabIndex = 19
        '
        'tbOutput
        '
        Me.tbOutput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbOutput.Location = New System.Drawing.Point(234, 51)
        Me.tbOutput.Name = "tbOutput"
        Me.tbOutput.ReadOnly = True
        Me.tbOutput.Size = New System.Drawing.Size(234, 15)
        Me.tbOutput.TabIndex = 20
        Me.tbOutput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmChainAnnotate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(500, 226)
        Me.Controls.Add(Me.tbOutput)
        Me.Controls.Add(Me.cboUnits)
        Me.Controls.Add(Me.tbState)
        Me.Controls.Add(Me.tbLabelNM)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.cbLabelFig)
        Me.Controls.Add(Me.cbReport)
        Me.Controls.Add(Me.cbLabelDir)
        Me.Controls.Add(Me.cbAnnot)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.txtChainNumber)
        Me.Controls.Add(Me.lblSelectOrEnter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 28)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChainAnnotate"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Annotate/Label/Calculate Area"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertPointAfterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertPointBeforeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemovePointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbAnnot As System.Windows.Forms.CheckBox
    Friend WithEvents cbLabelDir As System.Windows.Forms.CheckBox
    Friend WithEvents cbReport As System.Windows.Forms.CheckBox
    Friend WithEvents cbLabelFig As System.Windows.Forms.CheckBox
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents tbLabelNM As System.Windows.Forms.TextBox
    Friend WithEvents tbState As System.Windows.Forms.TextBox
    Friend WithEvents cboUnits As System.Windows.Forms.ComboBox
    Friend WithEvents tbOutput As System.Windows.Forms.TextBox
#End Region 
End Class
