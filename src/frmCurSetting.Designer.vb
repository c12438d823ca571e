<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurSetting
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
	Public WithEvents cmdGlobalMultiplier As System.Windows.Forms.Button
	Public WithEvents cmdCurrentTextColor As System.Windows.Forms.Button
	Public WithEvents cmdCurrentChainColor As System.Windows.Forms.Button
	Public WithEvents txtCurrentTextSize As System.Windows.Forms.TextBox
	Public WithEvents cmdCurrentPointColor As System.Windows.Forms.Button
	Public WithEvents cmbCurrentSymbol As System.Windows.Forms.ComboBox
	Public WithEvents txtCurrentPointSize As System.Windows.Forms.TextBox
	Public WithEvents cmbCurrentFont As System.Windows.Forms.ComboBox
	Public WithEvents ilLineStyle As System.Windows.Forms.ImageList
	Public WithEvents ilLineWidth As System.Windows.Forms.ImageList
	Public cdlColorPickColor As System.Windows.Forms.ColorDialog
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Friend WithEvents cmbCurrentLineStyle As ComboIcon
	Friend WithEvents cmbCurrentLineWeight As ComboIcon
	Friend WithEvents cmbSelectedOrAllViews As System.Windows.Forms.ComboBox
	Friend WithEvents lblDisplayErase As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCurSetting))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdGlobalMultiplier = New System.Windows.Forms.Button
        Me.cmdCurrentTextColor = New System.Windows.Forms.Button
        Me.cmdCurrentChainColor = New System.Windows.Forms.Button
        Me.txtCurrentTextSize = New System.Windows.Forms.TextBox
        Me.cmdCurrentPointColor = New System.Windows.Forms.Button
        Me.cmbCurrentSymbol = New System.Windows.Forms.ComboBox
        Me.txtCurrentPointSize = New System.Windows.Forms.TextBox
        Me.cmbCurrentFont = New System.Windows.Forms.ComboBox
        Me.ilLineStyle = New System.Windows.Forms.ImageList(Me.components)
        Me.ilLineWidth = New System.Windows.Forms.ImageList(Me.components)
        Me.cdlColorPickColor = New System.Windows.Forms.ColorDialog
        Me.Line4 = New System.Windows.Forms.Label
        Me.Line3 = New System.Windows.Forms.Label
        Me.Line2 = New System.Windows.Forms.Label
        Me.Line1 = New System.Windows.Forms.Label
        Me.cmbSelectedOrAllViews = New System.Windows.Forms.ComboBox
        Me.lblDisplayErase = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbCurrentLineWeight = New ComboIcon
        Me.cmbCurrentLineStyle = New ComboIcon
        Me.SuspendLayout()
        '
        'cmdGlobalMultiplier
        '
        Me.cmdGlobalMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGlobalMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGlobalMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGlobalMultiplier.Location = New System.Drawing.Point(820, 2)
        Me.cmdGlobalMultiplier.Name = "cmdGlobalMultiplier"
        Me.cmdGlobalMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGlobalMultiplier.Size = New System.Drawing.Size(46, 21)
        Me.cmdGlobalMultiplier.TabIndex = 9
        Me.cmdGlobalMultiplier.Text = "Global..."
        Me.ToolTip1.SetToolTip(Me.cmdGlobalMultiplier, "Global Multipliers")
        Me.cmdGlobalMultiplier.UseVisualStyleBackColor = False
        '
        'cmdCurrentTextColor
        '
        Me.cmdCurrentTextColor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCurrentTextColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCurrentTextColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCurrentTextColor.Location = New System.Drawing.Point(425, 3)
        Me.cmdCurrentTextColor.Name = "cmdCurrentTextColor"
        Me.cmdCurrentTextColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCurrentTextColor.Size = New System.Drawing.Size(18, 17)
        Me.cmdCurrentTextColor.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmdCurrentTextColor, "Current Text Color")
        Me.cmdCurrentTextColor.UseVisualStyleBackColor = False
        '
        'cmdCurrentChainColor
        '
        Me.cmdCurrentChainColor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCurrentChainColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCurrentChainColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCurrentChainColor.Location = New System.Drawing.Point(162, 3)
        Me.cmdCurrentChainColor.Name = "cmdCurrentChainColor"
        Me.cmdCurrentChainColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCurrentChainColor.Size = New System.Drawing.Size(18, 17)
        Me.cmdCurrentChainColor.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmdCurrentChainColor, "Current Chain Color")
        Me.cmdCurrentChainColor.UseVisualStyleBackColor = False
        '
        'txtCurrentTextSize
        '
        Me.txtCurrentTextSize.AcceptsReturn = True
        Me.txtCurrentTextSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtCurrentTextSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrentTextSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCurrentTextSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentTextSize.Location = New System.Drawing.Point(586, 2)
        Me.txtCurrentTextSize.MaxLength = 0
        Me.txtCurrentTextSize.Name = "txtCurrentTextSize"
        Me.txtCurrentTextSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCurrentTextSize.Size = New System.Drawing.Size(27, 20)
        Me.txtCurrentTextSize.TabIndex = 8
        Me.txtCurrentTextSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCurrentTextSize, "Current Text Size")
        '
        'cmdCurrentPointColor
        '
        Me.cmdCurrentPointColor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCurrentPointColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCurrentPointColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCurrentPointColor.Location = New System.Drawing.Point(9, 3)
        Me.cmdCurrentPointColor.Name = "cmdCurrentPointColor"
        Me.cmdCurrentPointColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCurrentPointColor.Size = New System.Drawing.Size(18, 17)
        Me.cmdCurrentPointColor.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmdCurrentPointColor, "Current Point Color")
        Me.cmdCurrentPointColor.UseVisualStyleBackColor = False
        '
        'cmbCurrentSymbol
        '
        Me.cmbCurrentSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCurrentSymbol.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCurrentSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrentSymbol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCurrentSymbol.Items.AddRange(New Object() {"Point", "Circle", "Triangle", "Square", "Diamond", "Caret", "Hexagon", "X"})
        Me.cmbCurrentSymbol.Location = New System.Drawing.Point(34, 2)
        Me.cmbCurrentSymbol.Name = "cmbCurrentSymbol"
        Me.cmbCurrentSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCurrentSymbol.Size = New System.Drawing.Size(78, 21)
        Me.cmbCurrentSymbol.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbCurrentSymbol, "Current Point Symbol")
        '
        'txtCurrentPointSize
        '
        Me.txtCurrentPointSize.AcceptsReturn = True
        Me.txtCurrentPointSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtCurrentPointSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCurrentPointSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCurrentPointSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentPointSize.Location = New System.Drawing.Point(119, 2)
        Me.txtCurrentPointSize.MaxLength = 0
        Me.txtCurrentPointSize.Name = "txtCurrentPointSize"
        Me.txtCurrentPointSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCurrentPointSize.Size = New System.Drawing.Size(27, 20)
        Me.txtCurrentPointSize.TabIndex = 2
        Me.txtCurrentPointSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCurrentPointSize, "Current Point Size")
        '
        'cmbCurrentFont
        '
        Me.cmbCurrentFont.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCurrentFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCurrentFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrentFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCurrentFont.Items.AddRange(New Object() {"Arial", "Courier New", "Times New Roman"})
        Me.cmbCurrentFont.Location = New System.Drawing.Point(450, 2)
        Me.cmbCurrentFont.Name = "cmbCurrentFont"
        Me.cmbCurrentFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCurrentFont.Size = New System.Drawing.Size(129, 21)
        Me.cmbCurrentFont.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbCurrentFont, "Current Text Font")
        '
        'ilLineStyle
        '
        Me.ilLineStyle.ImageStream = CType(resources.GetObject("ilLineStyle.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilLineStyle.TransparentColor = System.Drawing.Color.Transparent
        Me.ilLineStyle.Images.SetKeyName(0, "")
        Me.ilLineStyle.Images.SetKeyName(1, "")
        Me.ilLineStyle.Images.SetKeyName(2, "")
        Me.ilLineStyle.Images.SetKeyName(3, "")
        Me.ilLineStyle.Images.SetKeyName(4, "")
        '
        'ilLineWidth
        '
        Me.ilLineWidth.ImageStream = CType(resources.GetObject("ilLineWidth.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilLineWidth.TransparentColor = System.Drawing.Color.Transparent
        Me.ilLineWidth.Images.SetKeyName(0, "")
        Me.ilLineWidth.Images.SetKeyName(1, "")
        Me.ilLineWidth.Images.SetKeyName(2, "")
        Me.ilLineWidth.Images.SetKeyName(3, "")
        Me.ilLineWidth.Images.SetKeyName(4, "")
        Me.ilLineWidth.Images.SetKeyName(5, "")
        Me.ilLineWidth.Images.SetKeyName(6, "")
        Me.ilLineWidth.Images.SetKeyName(7, "")
        '
        'Line4
        '
        Me.Line4.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Line4.Location = New System.Drawing.Point(621, 0)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(1, 25)
        Me.Line4.TabIndex = 13
        '
        'Line3
        '
        Me.Line3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Line3.Location = New System.Drawing.Point(417, 0)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(1, 25)
        Me.Line3.TabIndex = 12
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Location = New System.Drawing.Point(0, 0)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1, 25)
        Me.Line2.TabIndex = 10
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.Line1.Location = New System.Drawing.Point(154, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1, 25)
        Me.Line1.TabIndex = 11
        '
        'cmbSelectedOrAllViews
        '
        Me.cmbSelectedOrAllViews.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectedOrAllViews.FormattingEnabled = True
        Me.cmbSelectedOrAllViews.Items.AddRange(New Object() {"All Views", "Selected View"})
        Me.cmbSelectedOrAllViews.Location = New System.Drawing.Point(705, 2)
        Me.cmbSelectedOrAllViews.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbSelectedOrAllViews.MaxDropDownItems = 2
        Me.cmbSelectedOrAllViews.Name = "cmbSelectedOrAllViews"
        Me.cmbSelectedOrAllViews.Size = New System.Drawing.Size(96, 21)
        Me.cmbSelectedOrAllViews.TabIndex = 9
        '
        'lblDisplayErase
        '
        Me.lblDisplayErase.AutoSize = True
        Me.lblDisplayErase.Location = New System.Drawing.Point(626, 6)
        Me.lblDisplayErase.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDisplayErase.Name = "lblDisplayErase"
        Me.lblDisplayErase.Size = New System.Drawing.Size(76, 13)
        Me.lblDisplayErase.TabIndex = 15
        Me.lblDisplayErase.Text = "Display/Erase:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label2.Location = New System.Drawing.Point(810, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 25)
        Me.Label2.TabIndex = 10
        '
        'cmbCurrentLineWeight
        '
        Me.cmbCurrentLineWeight.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCurrentLineWeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrentLineWeight.FormattingEnabled = True
        Me.cmbCurrentLineWeight.ImageList = Me.ilLineWidth
        Me.cmbCurrentLineWeight.Location = New System.Drawing.Point(297, 2)
        Me.cmbCurrentLineWeight.Name = "cmbCurrentLineWeight"
        Me.cmbCurrentLineWeight.Size = New System.Drawing.Size(114, 21)
        Me.cmbCurrentLineWeight.TabIndex = 5
        '
        'cmbCurrentLineStyle
        '
        Me.cmbCurrentLineStyle.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbCurrentLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrentLineStyle.FormattingEnabled = True
        Me.cmbCurrentLineStyle.ImageList = Me.ilLineStyle
        Me.cmbCurrentLineStyle.Location = New System.Drawing.Point(186, 2)
        Me.cmbCurrentLineStyle.Name = "cmbCurrentLineStyle"
        Me.cmbCurrentLineStyle.Size = New System.Drawing.Size(103, 21)
        Me.cmbCurrentLineStyle.TabIndex = 4
        '
        'frmCurSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(870, 24)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblDisplayErase)
        Me.Controls.Add(Me.cmbSelectedOrAllViews)
        Me.Controls.Add(Me.cmbCurrentLineWeight)
        Me.Controls.Add(Me.cmbCurrentLineStyle)
        Me.Controls.Add(Me.cmdGlobalMultiplier)
        Me.Controls.Add(Me.cmdCurrentTextColor)
        Me.Controls.Add(Me.cmdCurrentChainColor)
        Me.Controls.Add(Me.txtCurrentTextSize)
        Me.Controls.Add(Me.cmdCurrentPointColor)
        Me.Controls.Add(Me.cmbCurrentSymbol)
        Me.Controls.Add(Me.txtCurrentPointSize)
        Me.Controls.Add(Me.cmbCurrentFont)
        Me.Controls.Add(Me.Line4)
        Me.Controls.Add(Me.Line3)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.Line1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(3, 20)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCurSetting"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Current Graphic Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
