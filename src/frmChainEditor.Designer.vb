<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChainEditor
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler cmdApply.Click, AddressOf cmdApply_Click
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
	Public WithEvents cmdEditTags As System.Windows.Forms.Button
	Public WithEvents chkCreateChain As System.Windows.Forms.CheckBox
	Public WithEvents cmdAppend As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents txtChainNumber As System.Windows.Forms.TextBox
	Public WithEvents lblSelectOrEnter As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle5 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.cmdEditTags = New System.Windows.Forms.Button()
        Me.chkCreateChain = New System.Windows.Forms.CheckBox()
        Me.cmdAppend = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.txtChainNumber = New System.Windows.Forms.TextBox()
        Me.lblSelectOrEnter = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertPointAfterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertPointBeforeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemovePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgvChain = New System.Windows.Forms.DataGridView()
        Me.PointID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Northing = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Easting = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Elevation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Feature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbClassTag = New System.Windows.Forms.ComboBox()
        Me.lblClassTag = New System.Windows.Forms.Label()
        Me.UsrctlSelectPointID1 = New SDMSProcessor.usrctlSelectPointID()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.dgvChain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Location = New System.Drawing.Point(273, 263)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset.Size = New System.Drawing.Size(75, 29)
        Me.cmdReset.TabIndex = 8
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'cmdEditTags
        '
        Me.cmdEditTags.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditTags.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditTags.Enabled = False
        Me.cmdEditTags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditTags.Location = New System.Drawing.Point(534, 49)
        Me.cmdEditTags.Name = "cmdEditTags"
        Me.cmdEditTags.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditTags.Size = New System.Drawing.Size(80, 30)
        Me.cmdEditTags.TabIndex = 2
        Me.cmdEditTags.Text = "Edit Tags"
        Me.cmdEditTags.UseVisualStyleBackColor = False
        '
        'chkCreateChain
        '
        Me.chkCreateChain.BackColor = System.Drawing.SystemColors.Control
        Me.chkCreateChain.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCreateChain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCreateChain.Location = New System.Drawing.Point(373, -2)
        Me.chkCreateChain.Name = "chkCreateChain"
        Me.chkCreateChain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCreateChain.Size = New System.Drawing.Size(145, 22)
        Me.chkCreateChain.TabIndex = 10
        Me.chkCreateChain.Text = "Create New Chain"
        Me.chkCreateChain.UseVisualStyleBackColor = False
        Me.chkCreateChain.Visible = False
        '
        'cmdAppend
        '
        Me.cmdAppend.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAppend.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAppend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAppend.Location = New System.Drawing.Point(14, 231)
        Me.cmdAppend.Name = "cmdAppend"
        Me.cmdAppend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAppend.Size = New System.Drawing.Size(65, 27)
        Me.cmdAppend.TabIndex = 5
        Me.cmdAppend.Text = "Append"
        Me.cmdAppend.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(412, 263)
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
        Me.cmdApply.Location = New System.Drawing.Point(134, 262)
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
        Me.lblSelectOrEnter.Text = "Select or Enter Chain to Edit:"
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
        'dgvChain
        '
        Me.dgvChain.AllowUserToAddRows = False
        Me.dgvChain.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChain.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvChain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChain.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PointID, Me.Northing, Me.Easting, Me.Elevation, Me.Feature, Me.GM})
        Me.dgvChain.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvChain.Location = New System.Drawing.Point(11, 84)
        Me.dgvChain.MultiSelect = False
        Me.dgvChain.Name = "dgvChain"
        Me.dgvChain.ReadOnly = True
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChain.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvChain.RowHeadersWidth = 30
        Me.dgvChain.RowTemplate.Height = 24
        Me.dgvChain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvChain.Size = New System.Drawing.Size(604, 144)
        Me.dgvChain.TabIndex = 4
        '
        'PointID
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PointID.DefaultCellStyle = DataGridViewCellStyle2
        Me.PointID.HeaderText = "Point ID"
        Me.PointID.Name = "PointID"
        Me.PointID.ReadOnly = True
        Me.PointID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Northing
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Northing.DefaultCellStyle = DataGridViewCellStyle3
        Me.Northing.HeaderText = "Northing"
        Me.Northing.Name = "Northing"
        Me.Northing.ReadOnly = True
        Me.Northing.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Northing.Width = 120
        '
        'Easting
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Easting.DefaultCellStyle = DataGridViewCellStyle4
        Me.Easting.HeaderText = "Easting"
        Me.Easting.Name = "Easting"
        Me.Easting.ReadOnly = True
        Me.Easting.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Easting.Width = 120
        '
        'Elevation
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Elevation.DefaultCellStyle = DataGridViewCellStyle5
        Me.Elevation.HeaderText = "Elevation"
        Me.Elevation.Name = "Elevation"
        Me.Elevation.ReadOnly = True
        Me.Elevation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Elevation.Width = 90
        '
        'Feature
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Feature.DefaultCellStyle = DataGridViewCellStyle6
        Me.Feature.HeaderText = "Feature"
        Me.Feature.MaxInputLength = 16
        Me.Feature.Name = "Feature"
        Me.Feature.ReadOnly = True
        Me.Feature.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Feature.Width = 80
        '
        'GM
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.GM.DefaultCellStyle = DataGridViewCellStyle7
        Me.GM.HeaderText = "GM"
        Me.GM.MaxInputLength = 2
        Me.GM.Name = "GM"
        Me.GM.ReadOnly = True
        Me.GM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GM.Width = 40
        '
        'cmbClassTag
        '
        Me.cmbClassTag.BackColor = System.Drawing.SystemColors.Window
        Me.cmbClassTag.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbClassTag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClassTag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbClassTag.Items.AddRange(New Object() {"F", "G", "U", "Blank"})
        Me.cmbClassTag.Location = New System.Drawing.Point(532, 20)
        Me.cmbClassTag.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbClassTag.Name = "cmbClassTag"
        Me.cmbClassTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbClassTag.Size = New System.Drawing.Size(83, 24)
        Me.cmbClassTag.TabIndex = 14
        '
        'lblClassTag
        '
        Me.lblClassTag.BackColor = System.Drawing.SystemColors.Control
        Me.lblClassTag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClassTag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClassTag.Location = New System.Drawing.Point(451, 22)
        Me.lblClassTag.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblClassTag.Name = "lblClassTag"
        Me.lblClassTag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblClassTag.Size = New System.Drawing.Size(77, 18)
        Me.lblClassTag.TabIndex = 15
        Me.lblClassTag.Text = "Class Tag:"
        '
        'UsrctlSelectPointID1
        '
        Me.UsrctlSelectPointID1.AlsoSelectDTMFeatures = False
        Me.UsrctlSelectPointID1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.UsrctlSelectPointID1.Location = New System.Drawing.Point(322, 233)
        Me.UsrctlSelectPointID1.Name = "UsrctlSelectPointID1"
        Me.UsrctlSelectPointID1.Size = New System.Drawing.Size(239, 25)
        Me.UsrctlSelectPointID1.TabIndex = 6
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(10, 47)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(472, 32)
        Me.UsrctlFeatureCode1.TabIndex = 3
        '
        'frmChainEditor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(626, 301)
        Me.Controls.Add(Me.cmbClassTag)
        Me.Controls.Add(Me.lblClassTag)
        Me.Controls.Add(Me.dgvChain)
        Me.Controls.Add(Me.UsrctlSelectPointID1)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdAppend)
        Me.Controls.Add(Me.chkCreateChain)
        Me.Controls.Add(Me.cmdEditTags)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.txtChainNumber)
        Me.Controls.Add(Me.lblSelectOrEnter)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 28)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChainEditor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Edit SDMS Chains"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.dgvChain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertPointAfterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertPointBeforeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemovePointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsrctlSelectPointID1 As SDMSProcessor.usrctlSelectPointID
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents dgvChain As System.Windows.Forms.DataGridView
    Friend WithEvents PointID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Northing As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Easting As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Elevation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Feature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GM As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents cmbClassTag As System.Windows.Forms.ComboBox
    Public WithEvents lblClassTag As System.Windows.Forms.Label
#End Region
End Class
