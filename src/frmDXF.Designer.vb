<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDXF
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
	Public cdlBrowseDXFOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents chkCircleSymbols As System.Windows.Forms.CheckBox
    Public WithEvents chkStationHgt As System.Windows.Forms.CheckBox
    Public WithEvents chkDXF As System.Windows.Forms.CheckBox
    Public WithEvents fraOptional As System.Windows.Forms.GroupBox
    Public WithEvents txtCircleSymbol As System.Windows.Forms.TextBox
    Public WithEvents frmSymbolCircle As System.Windows.Forms.GroupBox
    Public WithEvents cmdDXFOK As System.Windows.Forms.Button
    Public WithEvents cmdDXFCancel As System.Windows.Forms.Button
    Public WithEvents txtStaNameTxt As System.Windows.Forms.TextBox
    Public WithEvents fraStaNameTxt As System.Windows.Forms.GroupBox
    Public WithEvents txtDXF As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowseDXF As System.Windows.Forms.Button
    Public WithEvents fraDXF As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cdlBrowseDXFOpen = New System.Windows.Forms.OpenFileDialog()
        Me.fraOptional = New System.Windows.Forms.GroupBox()
        Me.chkCircleSymbols = New System.Windows.Forms.CheckBox()
        Me.chkStationHgt = New System.Windows.Forms.CheckBox()
        Me.chkDXF = New System.Windows.Forms.CheckBox()
        Me.frmSymbolCircle = New System.Windows.Forms.GroupBox()
        Me.txtCircleSymbol = New System.Windows.Forms.TextBox()
        Me.cmdDXFOK = New System.Windows.Forms.Button()
        Me.cmdDXFCancel = New System.Windows.Forms.Button()
        Me.fraStaNameTxt = New System.Windows.Forms.GroupBox()
        Me.txtStaNameTxt = New System.Windows.Forms.TextBox()
        Me.fraDXF = New System.Windows.Forms.GroupBox()
        Me.txtDXF = New System.Windows.Forms.TextBox()
        Me.cmdBrowseDXF = New System.Windows.Forms.Button()
        Me.fraOptional.SuspendLayout()
        Me.frmSymbolCircle.SuspendLayout()
        Me.fraStaNameTxt.SuspendLayout()
        Me.fraDXF.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraOptional
        '
        Me.fraOptional.BackColor = System.Drawing.SystemColors.Control
        Me.fraOptional.Controls.Add(Me.chkCircleSymbols)
        Me.fraOptional.Controls.Add(Me.chkStationHgt)
        Me.fraOptional.Controls.Add(Me.chkDXF)
        Me.fraOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOptional.Location = New System.Drawing.Point(6, 6)
		Me.fraOptional.Margin = New System.Windows.Forms.Padding(2)
        Me.fraOptional.Name = "fraOptional"
		Me.fraOptional.Padding = New System.Windows.Forms.Padding(2)
        Me.fraOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOptional.Size = New System.Drawing.Size(325, 70)
        Me.fraOptional.TabIndex = 9
        Me.fraOptional.TabStop = False
        Me.fraOptional.Text = "Optional Data to Include in DXF File"
        '
        'chkCircleSymbols
        '
        Me.chkCircleSymbols.BackColor = System.Drawing.SystemColors.Control
        Me.chkCircleSymbols.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCircleSymbols.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCircleSymbols.Location = New System.Drawing.Point(6, 48)
		Me.chkCircleSymbols.Margin = New System.Windows.Forms.Padding(2)
        Me.chkCircleSymbols.Name = "chkCircleSymbols"
        Me.chkCircleSymbols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCircleSymbols.Size = New System.Drawing.Size(266, 17)
        Me.chkCircleSymbols.TabIndex = 12
        Me.chkCircleSymbols.Text = "Add Circle Symbols at Points Without Blocks"
        Me.chkCircleSymbols.UseVisualStyleBackColor = False
        '
        'chkStationHgt
        '
        Me.chkStationHgt.BackColor = System.Drawing.SystemColors.Control
        Me.chkStationHgt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStationHgt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStationHgt.Location = New System.Drawing.Point(6, 30)
		Me.chkStationHgt.Margin = New System.Windows.Forms.Padding(2)
        Me.chkStationHgt.Name = "chkStationHgt"
        Me.chkStationHgt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStationHgt.Size = New System.Drawing.Size(266, 17)
        Me.chkStationHgt.TabIndex = 11
        Me.chkStationHgt.Text = "Add Station Name Text"
        Me.chkStationHgt.UseVisualStyleBackColor = False
        '
        'chkDXF
        '
        Me.chkDXF.BackColor = System.Drawing.SystemColors.Control
        Me.chkDXF.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDXF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDXF.Location = New System.Drawing.Point(6, 14)
		Me.chkDXF.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDXF.Name = "chkDXF"
        Me.chkDXF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDXF.Size = New System.Drawing.Size(266, 17)
        Me.chkDXF.TabIndex = 10
        Me.chkDXF.Text = "Use Point Symbology Blocks from Existing DXF File"
        Me.chkDXF.UseVisualStyleBackColor = False
        '
        'frmSymbolCircle
        '
        Me.frmSymbolCircle.BackColor = System.Drawing.SystemColors.Control
        Me.frmSymbolCircle.Controls.Add(Me.txtCircleSymbol)
        Me.frmSymbolCircle.Enabled = False
        Me.frmSymbolCircle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmSymbolCircle.Location = New System.Drawing.Point(6, 179)
		Me.frmSymbolCircle.Margin = New System.Windows.Forms.Padding(2)
        Me.frmSymbolCircle.Name = "frmSymbolCircle"
		Me.frmSymbolCircle.Padding = New System.Windows.Forms.Padding(2)
        Me.frmSymbolCircle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmSymbolCircle.Size = New System.Drawing.Size(325, 45)
        Me.frmSymbolCircle.TabIndex = 7
        Me.frmSymbolCircle.TabStop = False
        Me.frmSymbolCircle.Text = "Circle Size for Symbols at Points Without Blocks (1 is typical)"
        '
        'txtCircleSymbol
        '
        Me.txtCircleSymbol.AcceptsReturn = True
        Me.txtCircleSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.txtCircleSymbol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCircleSymbol.Enabled = False
        Me.txtCircleSymbol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCircleSymbol.Location = New System.Drawing.Point(51, 15)
		Me.txtCircleSymbol.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCircleSymbol.MaxLength = 0
        Me.txtCircleSymbol.Name = "txtCircleSymbol"
        Me.txtCircleSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCircleSymbol.Size = New System.Drawing.Size(46, 20)
        Me.txtCircleSymbol.TabIndex = 8
        Me.txtCircleSymbol.Text = " none"
        '
        'cmdDXFOK
        '
        Me.cmdDXFOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDXFOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDXFOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDXFOK.Location = New System.Drawing.Point(83, 237)
		Me.cmdDXFOK.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdDXFOK.Name = "cmdDXFOK"
        Me.cmdDXFOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDXFOK.Size = New System.Drawing.Size(77, 20)
        Me.cmdDXFOK.TabIndex = 5
        Me.cmdDXFOK.Text = "C&reate DXF"
        Me.cmdDXFOK.UseVisualStyleBackColor = False
        '
        'cmdDXFCancel
        '
        Me.cmdDXFCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDXFCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDXFCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDXFCancel.Location = New System.Drawing.Point(207, 237)
		Me.cmdDXFCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdDXFCancel.Name = "cmdDXFCancel"
        Me.cmdDXFCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDXFCancel.Size = New System.Drawing.Size(58, 20)
        Me.cmdDXFCancel.TabIndex = 6
        Me.cmdDXFCancel.Text = "&Cancel"
        Me.cmdDXFCancel.UseVisualStyleBackColor = False
        '
        'fraStaNameTxt
        '
        Me.fraStaNameTxt.BackColor = System.Drawing.SystemColors.Control
        Me.fraStaNameTxt.Controls.Add(Me.txtStaNameTxt)
        Me.fraStaNameTxt.Enabled = False
        Me.fraStaNameTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStaNameTxt.Location = New System.Drawing.Point(6, 130)
		Me.fraStaNameTxt.Margin = New System.Windows.Forms.Padding(2)
        Me.fraStaNameTxt.Name = "fraStaNameTxt"
		Me.fraStaNameTxt.Padding = New System.Windows.Forms.Padding(2)
        Me.fraStaNameTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStaNameTxt.Size = New System.Drawing.Size(325, 45)
        Me.fraStaNameTxt.TabIndex = 3
        Me.fraStaNameTxt.TabStop = False
        Me.fraStaNameTxt.Text = "Station Name Text Height in Ground Units (2 is typical)"
        '
        'txtStaNameTxt
        '
        Me.txtStaNameTxt.AcceptsReturn = True
        Me.txtStaNameTxt.BackColor = System.Drawing.SystemColors.Window
        Me.txtStaNameTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStaNameTxt.Enabled = False
        Me.txtStaNameTxt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStaNameTxt.Location = New System.Drawing.Point(51, 17)
		Me.txtStaNameTxt.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStaNameTxt.MaxLength = 0
        Me.txtStaNameTxt.Name = "txtStaNameTxt"
        Me.txtStaNameTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStaNameTxt.Size = New System.Drawing.Size(46, 20)
        Me.txtStaNameTxt.TabIndex = 4
        Me.txtStaNameTxt.Text = " none"
        '
        'fraDXF
        '
        Me.fraDXF.BackColor = System.Drawing.SystemColors.Control
        Me.fraDXF.Controls.Add(Me.txtDXF)
        Me.fraDXF.Controls.Add(Me.cmdBrowseDXF)
        Me.fraDXF.Enabled = False
        Me.fraDXF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDXF.Location = New System.Drawing.Point(6, 81)
		Me.fraDXF.Margin = New System.Windows.Forms.Padding(2)
        Me.fraDXF.Name = "fraDXF"
		Me.fraDXF.Padding = New System.Windows.Forms.Padding(2)
        Me.fraDXF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDXF.Size = New System.Drawing.Size(325, 45)
        Me.fraDXF.TabIndex = 0
        Me.fraDXF.TabStop = False
        Me.fraDXF.Text = "DXF File Containing Blocks for Point Symbology"
        '
        'txtDXF
        '
        Me.txtDXF.AcceptsReturn = True
        Me.txtDXF.BackColor = System.Drawing.SystemColors.Window
        Me.txtDXF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDXF.Enabled = False
        Me.txtDXF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDXF.Location = New System.Drawing.Point(51, 17)
		Me.txtDXF.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDXF.MaxLength = 0
        Me.txtDXF.Name = "txtDXF"
        Me.txtDXF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDXF.Size = New System.Drawing.Size(208, 20)
        Me.txtDXF.TabIndex = 2
        Me.txtDXF.Text = " none"
        '
        'cmdBrowseDXF
        '
        Me.cmdBrowseDXF.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseDXF.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDXF.Enabled = False
        Me.cmdBrowseDXF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseDXF.Location = New System.Drawing.Point(263, 17)
		Me.cmdBrowseDXF.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdBrowseDXF.Name = "cmdBrowseDXF"
        Me.cmdBrowseDXF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDXF.Size = New System.Drawing.Size(58, 20)
        Me.cmdBrowseDXF.TabIndex = 1
        Me.cmdBrowseDXF.Text = "B&rowse ..."
        Me.cmdBrowseDXF.UseVisualStyleBackColor = False
        '
        'frmDXF
        '
        Me.AcceptButton = Me.cmdDXFOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(342, 263)
        Me.Controls.Add(Me.fraOptional)
        Me.Controls.Add(Me.frmSymbolCircle)
        Me.Controls.Add(Me.cmdDXFOK)
        Me.Controls.Add(Me.cmdDXFCancel)
        Me.Controls.Add(Me.fraStaNameTxt)
        Me.Controls.Add(Me.fraDXF)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
		Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDXF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Drawing Exchange File (.DXF)"
        Me.fraOptional.ResumeLayout(False)
        Me.frmSymbolCircle.ResumeLayout(False)
        Me.frmSymbolCircle.PerformLayout()
        Me.fraStaNameTxt.ResumeLayout(False)
        Me.fraStaNameTxt.PerformLayout()
        Me.fraDXF.ResumeLayout(False)
        Me.fraDXF.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
