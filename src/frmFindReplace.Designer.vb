Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFindReplace
	Inherits System.Windows.Forms.Form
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
	Public WithEvents cmdFRShowReplace As System.Windows.Forms.Button
	Public WithEvents cmdFRReplace As System.Windows.Forms.Button
	Public WithEvents txtFRFind As System.Windows.Forms.TextBox
	Public WithEvents cmdFRFind As System.Windows.Forms.Button
	Public WithEvents cmdFRCancel As System.Windows.Forms.Button
	Public WithEvents chkFRMatchWord As System.Windows.Forms.CheckBox
	Public WithEvents chkFRMatchCase As System.Windows.Forms.CheckBox
	Public WithEvents txtFRReplace As System.Windows.Forms.TextBox
	Public WithEvents cmdFRReplaceAll As System.Windows.Forms.Button
	Public WithEvents lblFRFind As System.Windows.Forms.Label
	Public WithEvents lblFRReplace As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cmdFRShowReplace = New System.Windows.Forms.Button
    Me.cmdFRReplace = New System.Windows.Forms.Button
    Me.txtFRFind = New System.Windows.Forms.TextBox
    Me.cmdFRFind = New System.Windows.Forms.Button
    Me.cmdFRCancel = New System.Windows.Forms.Button
    Me.chkFRMatchWord = New System.Windows.Forms.CheckBox
    Me.chkFRMatchCase = New System.Windows.Forms.CheckBox
    Me.txtFRReplace = New System.Windows.Forms.TextBox
    Me.cmdFRReplaceAll = New System.Windows.Forms.Button
    Me.lblFRFind = New System.Windows.Forms.Label
    Me.lblFRReplace = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'cmdFRShowReplace
    '
    Me.cmdFRShowReplace.BackColor = System.Drawing.SystemColors.Control
    Me.cmdFRShowReplace.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFRShowReplace.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdFRShowReplace.Location = New System.Drawing.Point(194, 71)
    Me.cmdFRShowReplace.Name = "cmdFRShowReplace"
    Me.cmdFRShowReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFRShowReplace.Size = New System.Drawing.Size(87, 25)
    Me.cmdFRShowReplace.TabIndex = 6
    Me.cmdFRShowReplace.Text = "&Replace..."
    Me.cmdFRShowReplace.UseVisualStyleBackColor = False
    '
    'cmdFRReplace
    '
    Me.cmdFRReplace.BackColor = System.Drawing.SystemColors.Control
    Me.cmdFRReplace.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFRReplace.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdFRReplace.Location = New System.Drawing.Point(322, 81)
    Me.cmdFRReplace.Name = "cmdFRReplace"
    Me.cmdFRReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFRReplace.Size = New System.Drawing.Size(87, 25)
    Me.cmdFRReplace.TabIndex = 7
    Me.cmdFRReplace.Text = "&Replace"
    Me.cmdFRReplace.UseVisualStyleBackColor = False
    '
    'txtFRFind
    '
    Me.txtFRFind.AcceptsReturn = True
    Me.txtFRFind.BackColor = System.Drawing.SystemColors.Window
    Me.txtFRFind.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtFRFind.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtFRFind.Location = New System.Drawing.Point(108, 13)
    Me.txtFRFind.MaxLength = 0
    Me.txtFRFind.Name = "txtFRFind"
    Me.txtFRFind.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtFRFind.Size = New System.Drawing.Size(201, 22)
    Me.txtFRFind.TabIndex = 1
    '
    'cmdFRFind
    '
    Me.cmdFRFind.BackColor = System.Drawing.SystemColors.Control
    Me.cmdFRFind.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFRFind.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdFRFind.Location = New System.Drawing.Point(322, 13)
    Me.cmdFRFind.Name = "cmdFRFind"
    Me.cmdFRFind.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFRFind.Size = New System.Drawing.Size(87, 25)
    Me.cmdFRFind.TabIndex = 4
    Me.cmdFRFind.Text = "&Find Next"
    Me.cmdFRFind.UseVisualStyleBackColor = False
    '
    'cmdFRCancel
    '
    Me.cmdFRCancel.BackColor = System.Drawing.SystemColors.Control
    Me.cmdFRCancel.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFRCancel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdFRCancel.Location = New System.Drawing.Point(322, 47)
    Me.cmdFRCancel.Name = "cmdFRCancel"
    Me.cmdFRCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFRCancel.Size = New System.Drawing.Size(87, 25)
    Me.cmdFRCancel.TabIndex = 5
    Me.cmdFRCancel.Text = "&Cancel"
    Me.cmdFRCancel.UseVisualStyleBackColor = False
    '
    'chkFRMatchWord
    '
    Me.chkFRMatchWord.BackColor = System.Drawing.SystemColors.Control
    Me.chkFRMatchWord.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkFRMatchWord.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkFRMatchWord.Location = New System.Drawing.Point(8, 96)
    Me.chkFRMatchWord.Name = "chkFRMatchWord"
    Me.chkFRMatchWord.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkFRMatchWord.Size = New System.Drawing.Size(174, 27)
    Me.chkFRMatchWord.TabIndex = 9
    Me.chkFRMatchWord.Text = "Match whole word only"
    Me.chkFRMatchWord.UseVisualStyleBackColor = False
    '
    'chkFRMatchCase
    '
    Me.chkFRMatchCase.BackColor = System.Drawing.SystemColors.Control
    Me.chkFRMatchCase.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkFRMatchCase.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkFRMatchCase.Location = New System.Drawing.Point(8, 123)
    Me.chkFRMatchCase.Name = "chkFRMatchCase"
    Me.chkFRMatchCase.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkFRMatchCase.Size = New System.Drawing.Size(174, 19)
    Me.chkFRMatchCase.TabIndex = 10
    Me.chkFRMatchCase.Text = "Match case"
    Me.chkFRMatchCase.UseVisualStyleBackColor = False
    '
    'txtFRReplace
    '
    Me.txtFRReplace.AcceptsReturn = True
    Me.txtFRReplace.BackColor = System.Drawing.SystemColors.Window
    Me.txtFRReplace.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtFRReplace.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtFRReplace.Location = New System.Drawing.Point(108, 37)
    Me.txtFRReplace.MaxLength = 0
    Me.txtFRReplace.Name = "txtFRReplace"
    Me.txtFRReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtFRReplace.Size = New System.Drawing.Size(201, 22)
    Me.txtFRReplace.TabIndex = 3
    '
    'cmdFRReplaceAll
    '
    Me.cmdFRReplaceAll.BackColor = System.Drawing.SystemColors.Control
    Me.cmdFRReplaceAll.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFRReplaceAll.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdFRReplaceAll.Location = New System.Drawing.Point(322, 115)
    Me.cmdFRReplaceAll.Name = "cmdFRReplaceAll"
    Me.cmdFRReplaceAll.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFRReplaceAll.Size = New System.Drawing.Size(87, 25)
    Me.cmdFRReplaceAll.TabIndex = 8
    Me.cmdFRReplaceAll.Text = "Replace &All"
    Me.cmdFRReplaceAll.UseVisualStyleBackColor = False
    '
    'lblFRFind
    '
    Me.lblFRFind.BackColor = System.Drawing.SystemColors.Control
    Me.lblFRFind.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblFRFind.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblFRFind.Location = New System.Drawing.Point(8, 16)
    Me.lblFRFind.Name = "lblFRFind"
    Me.lblFRFind.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblFRFind.Size = New System.Drawing.Size(94, 17)
    Me.lblFRFind.TabIndex = 0
    Me.lblFRFind.Text = "Find What:"
    '
    'lblFRReplace
    '
    Me.lblFRReplace.BackColor = System.Drawing.SystemColors.Control
    Me.lblFRReplace.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblFRReplace.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblFRReplace.Location = New System.Drawing.Point(8, 40)
    Me.lblFRReplace.Name = "lblFRReplace"
    Me.lblFRReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblFRReplace.Size = New System.Drawing.Size(101, 17)
    Me.lblFRReplace.TabIndex = 2
    Me.lblFRReplace.Text = "Replace With:"
    '
    'frmFindReplace
    '
    Me.AcceptButton = Me.cmdFRFind
    Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(421, 148)
    Me.Controls.Add(Me.cmdFRShowReplace)
    Me.Controls.Add(Me.cmdFRReplace)
    Me.Controls.Add(Me.txtFRFind)
    Me.Controls.Add(Me.cmdFRFind)
    Me.Controls.Add(Me.cmdFRCancel)
    Me.Controls.Add(Me.chkFRMatchWord)
    Me.Controls.Add(Me.chkFRMatchCase)
    Me.Controls.Add(Me.txtFRReplace)
    Me.Controls.Add(Me.cmdFRReplaceAll)
    Me.Controls.Add(Me.lblFRFind)
    Me.Controls.Add(Me.lblFRReplace)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmFindReplace"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Find/Replace"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
#End Region 
End Class
