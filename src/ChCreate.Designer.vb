<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChCreate
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	' NOTE: The following procedure is required by the Windows Form Designer
	' It can be modified using the Windows Form Designer.
	' Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnEditTags = New System.Windows.Forms.Button()
        Me.btnAppend = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.dgvChain = New System.Windows.Forms.DataGridView()
        Me.PointID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Northing = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Easting = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Elevation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Feature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertPointAfterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertPointBeforeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemovePointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID()
        Me.UsrctlSelectPointID1 = New SDMSProcessor.usrctlSelectPointID()
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode()
        CType(Me.dgvChain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnReset
        '
        Me.btnReset.BackColor = System.Drawing.SystemColors.Control
        Me.btnReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnReset.Location = New System.Drawing.Point(255, 261)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnReset.Size = New System.Drawing.Size(75, 29)
        Me.btnReset.TabIndex = 20
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = False
        '
        'btnEditTags
        '
        Me.btnEditTags.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditTags.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEditTags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditTags.Location = New System.Drawing.Point(501, 11)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 15
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = False
        '
        'btnAppend
        '
        Me.btnAppend.BackColor = System.Drawing.SystemColors.Control
        Me.btnAppend.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAppend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAppend.Location = New System.Drawing.Point(35, 230)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAppend.Size = New System.Drawing.Size(65, 25)
        Me.btnAppend.TabIndex = 16
        Me.btnAppend.Text = "Append"
        Me.btnAppend.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(375, 261)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(75, 29)
        Me.btnClose.TabIndex = 21
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.SystemColors.Control
        Me.btnApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnApply.Location = New System.Drawing.Point(135, 261)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnApply.Size = New System.Drawing.Size(75, 29)
        Me.btnApply.TabIndex = 19
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = False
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
        Me.dgvChain.Location = New System.Drawing.Point(18, 77)
        Me.dgvChain.MultiSelect = False
        Me.dgvChain.Name = "dgvChain"
        Me.dgvChain.ReadOnly = True
        Me.dgvChain.RowHeadersWidth = 30
        Me.dgvChain.RowTemplate.Height = 24
        Me.dgvChain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvChain.Size = New System.Drawing.Size(553, 145)
        Me.dgvChain.TabIndex = 22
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
        Me.PointID.Width = 90
        '
        'Northing
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Northing.DefaultCellStyle = DataGridViewCellStyle3
        Me.Northing.HeaderText = "Northing"
        Me.Northing.Name = "Northing"
        Me.Northing.ReadOnly = True
        Me.Northing.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Easting
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Easting.DefaultCellStyle = DataGridViewCellStyle4
        Me.Easting.HeaderText = "Easting"
        Me.Easting.Name = "Easting"
        Me.Easting.ReadOnly = True
        Me.Easting.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Feature.DefaultCellStyle = DataGridViewCellStyle7
        Me.Feature.HeaderText = "Feature"
        Me.Feature.MaxInputLength = 16
        Me.Feature.Name = "Feature"
        Me.Feature.ReadOnly = True
        Me.Feature.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Feature.Width = 80
        '
        'GM
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.GM.DefaultCellStyle = DataGridViewCellStyle6
        Me.GM.HeaderText = "GM"
        Me.GM.MaxInputLength = 2
        Me.GM.Name = "GM"
        Me.GM.ReadOnly = True
        Me.GM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GM.Width = 40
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
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(24, 11)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 25
        '
        'UsrctlSelectPointID1
        '
        Me.UsrctlSelectPointID1.AlsoSelectDTMFeatures = False
        Me.UsrctlSelectPointID1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.UsrctlSelectPointID1.Location = New System.Drawing.Point(298, 230)
        Me.UsrctlSelectPointID1.Name = "UsrctlSelectPointID1"
        Me.UsrctlSelectPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlSelectPointID1.TabIndex = 24
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(24, 39)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(472, 32)
        Me.UsrctlFeatureCode1.TabIndex = 23
        '
        'ChCreate
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(592, 302)
        Me.Controls.Add(Me.UsrctlChainID1)
        Me.Controls.Add(Me.UsrctlSelectPointID1)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.dgvChain)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnAppend)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChCreate"
        Me.Text = "Create SDMS Chain from Points"
        CType(Me.dgvChain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnReset As System.Windows.Forms.Button
    Public WithEvents btnEditTags As System.Windows.Forms.Button
    Public WithEvents btnAppend As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents dgvChain As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UsrctlFeatureCode1 As usrctlFeatureCode
    Friend WithEvents InsertPointAfterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertPointBeforeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemovePointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsrctlSelectPointID1 As usrctlSelectPointID
    Friend WithEvents UsrctlChainID1 As usrctlChainID
    Friend WithEvents PointID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Northing As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Easting As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Elevation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Feature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GM As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region 
End Class
