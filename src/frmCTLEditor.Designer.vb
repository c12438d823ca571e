<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCTLEditor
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
	Public WithEvents cmdCTLEditCancel As System.Windows.Forms.Button
	Public WithEvents cmdCTLEditOK As System.Windows.Forms.Button
	Public WithEvents lblCTLEditSetZ As System.Windows.Forms.Label
	Public WithEvents lblCTLEditSetXY As System.Windows.Forms.Label
	Public WithEvents cmdCTLEditSetZ As System.Windows.Forms.Button
	Public WithEvents txtCTLEditSetZ As System.Windows.Forms.TextBox
	Public WithEvents cmdCTLEditSetXY As System.Windows.Forms.Button
	Public WithEvents cmdCTLEditAddPoint As System.Windows.Forms.Button
	Public WithEvents txtCTLEditSetXY As System.Windows.Forms.TextBox
	Public WithEvents cmbCTLEditSetXY As System.Windows.Forms.ComboBox
	Public WithEvents _tabControlEditor_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents lblCTLEditSetAz As System.Windows.Forms.Label
	Public WithEvents lblCTLEditSetAzType As System.Windows.Forms.Label
	Public WithEvents txtCTLEditSetAz As System.Windows.Forms.TextBox
	Public WithEvents cmdCTLEditSetAz As System.Windows.Forms.Button
	Public WithEvents cmbCTLEditSetAzType As System.Windows.Forms.ComboBox
	Public WithEvents cmdCTLEditNewAzimuth As System.Windows.Forms.Button
	Public WithEvents _tabControlEditor_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents lblCTLEdiHeader As System.Windows.Forms.Label
	Public WithEvents lblCTLEditVertDatum As System.Windows.Forms.Label
	Public WithEvents lblCTLEditUnits As System.Windows.Forms.Label
	Public WithEvents lblCTLEditZone As System.Windows.Forms.Label
	Public WithEvents lblCTLEditHorDatum As System.Windows.Forms.Label
	Public WithEvents lblCTLEditGraphics As System.Windows.Forms.Label
	Public WithEvents picCTLEdit As System.Windows.Forms.PictureBox
	Public WithEvents txtCTLEditSDMSHeader As System.Windows.Forms.TextBox
	Public WithEvents txtCTLEditVertDatum As System.Windows.Forms.TextBox
	Public WithEvents txtCTLEditZone As System.Windows.Forms.TextBox
	Public WithEvents txtCTLEditHorDatum As System.Windows.Forms.TextBox
	Public WithEvents txtCTLEditUnits As System.Windows.Forms.TextBox
	Public WithEvents _tabControlEditor_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents tabControlEditor As System.Windows.Forms.TabControl
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCTLEditCancel = New System.Windows.Forms.Button
        Me.cmdCTLEditOK = New System.Windows.Forms.Button
        Me.tabControlEditor = New System.Windows.Forms.TabControl
        Me._tabControlEditor_TabPage0 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgvCTLPoints = New System.Windows.Forms.DataGridView
        Me.PointID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ReferenceName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Northing = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NorthingErrEst = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Easting = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EastingErrEst = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Elevation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ElevationErrEst = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PointDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Feature = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ExpandedDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblCTLEditSetZ = New System.Windows.Forms.Label
        Me.lblCTLEditSetXY = New System.Windows.Forms.Label
        Me.cmdCTLEditSetZ = New System.Windows.Forms.Button
        Me.txtCTLEditSetZ = New System.Windows.Forms.TextBox
        Me.cmdCTLEditSetXY = New System.Windows.Forms.Button
        Me.cmdCTLEditAddPoint = New System.Windows.Forms.Button
        Me.txtCTLEditSetXY = New System.Windows.Forms.TextBox
        Me.cmbCTLEditSetXY = New System.Windows.Forms.ComboBox
        Me._tabControlEditor_TabPage1 = New System.Windows.Forms.TabPage
        Me.dgvCTLAzimuth = New System.Windows.Forms.DataGridView
        Me.FromPointID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ToPointID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Azimuth = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AzimuthErrEst = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mnuAzimuthsPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteAzimuthsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblCTLEditSetAz = New System.Windows.Forms.Label
        Me.lblCTLEditSetAzType = New System.Windows.Forms.Label
        Me.txtCTLEditSetAz = New System.Windows.Forms.TextBox
        Me.cmdCTLEditSetAz = New System.Windows.Forms.Button
        Me.cmbCTLEditSetAzType = New System.Windows.Forms.ComboBox
        Me.cmdCTLEditNewAzimuth = New System.Windows.Forms.Button
        Me._tabControlEditor_TabPage2 = New System.Windows.Forms.TabPage
        Me.lblCTLEdiHeader = New System.Windows.Forms.Label
        Me.lblCTLEditVertDatum = New System.Windows.Forms.Label
        Me.lblCTLEditUnits = New System.Windows.Forms.Label
        Me.lblCTLEditZone = New System.Windows.Forms.Label
        Me.lblCTLEditHorDatum = New System.Windows.Forms.Label
        Me.lblCTLEditGraphics = New System.Windows.Forms.Label
        Me.picCTLEdit = New System.Windows.Forms.PictureBox
        Me.txtCTLEditSDMSHeader = New System.Windows.Forms.TextBox
        Me.txtCTLEditVertDatum = New System.Windows.Forms.TextBox
        Me.txtCTLEditZone = New System.Windows.Forms.TextBox
        Me.txtCTLEditHorDatum = New System.Windows.Forms.TextBox
        Me.txtCTLEditUnits = New System.Windows.Forms.TextBox
        Me.mnuPointsPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDeletePoints = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFieldsPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFindFields = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReplaceFields = New System.Windows.Forms.ToolStripMenuItem
        Me.tabControlEditor.SuspendLayout()
        Me._tabControlEditor_TabPage0.SuspendLayout()
        CType(Me.dgvCTLPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._tabControlEditor_TabPage1.SuspendLayout()
        CType(Me.dgvCTLAzimuth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuAzimuthsPopup.SuspendLayout()
        Me._tabControlEditor_TabPage2.SuspendLayout()
        CType(Me.picCTLEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuPointsPopup.SuspendLayout()
        Me.mnuFieldsPopup.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCTLEditCancel
        '
        Me.cmdCTLEditCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLEditCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLEditCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLEditCancel.Location = New System.Drawing.Point(784, 423)
        Me.cmdCTLEditCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLEditCancel.Name = "cmdCTLEditCancel"
        Me.cmdCTLEditCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLEditCancel.Size = New System.Drawing.Size(97, 31)
        Me.cmdCTLEditCancel.TabIndex = 1
        Me.cmdCTLEditCancel.Text = "Cancel"
        Me.cmdCTLEditCancel.UseVisualStyleBackColor = False
        '
        'cmdCTLEditOK
        '
        Me.cmdCTLEditOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLEditOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLEditOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLEditOK.Location = New System.Drawing.Point(677, 423)
        Me.cmdCTLEditOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLEditOK.Name = "cmdCTLEditOK"
        Me.cmdCTLEditOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLEditOK.Size = New System.Drawing.Size(97, 31)
        Me.cmdCTLEditOK.TabIndex = 0
        Me.cmdCTLEditOK.Text = "OK"
        Me.cmdCTLEditOK.UseVisualStyleBackColor = False
        '
        'tabControlEditor
        '
        Me.tabControlEditor.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabControlEditor.Controls.Add(Me._tabControlEditor_TabPage0)
        Me.tabControlEditor.Controls.Add(Me._tabControlEditor_TabPage1)
        Me.tabControlEditor.Controls.Add(Me._tabControlEditor_TabPage2)
        Me.tabControlEditor.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabControlEditor.Location = New System.Drawing.Point(11, 10)
        Me.tabControlEditor.Margin = New System.Windows.Forms.Padding(4)
        Me.tabControlEditor.Name = "tabControlEditor"
        Me.tabControlEditor.SelectedIndex = 0
        Me.tabControlEditor.Size = New System.Drawing.Size(896, 421)
        Me.tabControlEditor.TabIndex = 2
        '
        '_tabControlEditor_TabPage0
        '
        Me._tabControlEditor_TabPage0.Controls.Add(Me.Label1)
        Me._tabControlEditor_TabPage0.Controls.Add(Me.dgvCTLPoints)
        Me._tabControlEditor_TabPage0.Controls.Add(Me.lblCTLEditSetZ)
        Me._tabControlEditor_TabPage0.Controls.Add(Me.lblCTLEditSetXY)
        Me._tabControlEditor_TabPage0.Controls.Add(Me.cmdCTLEditSetZ)
        Me._tabControlEditor_TabPage0.Controls.Add(Me.txtCTLEditSetZ)
        Me._tabControlEditor_TabPage0.Controls.Add(Me.cmdCTLEditSetXY)
        Me._tabControlEditor_TabPage0.Controls.Add(Me.cmdCTLEditAddPoint)
        Me._tabControlEditor_TabPage0.Controls.Add(Me.txtCTLEditSetXY)
        Me._tabControlEditor_TabPage0.Controls.Add(Me.cmbCTLEditSetXY)
        Me._tabControlEditor_TabPage0.Location = New System.Drawing.Point(4, 4)
        Me._tabControlEditor_TabPage0.Margin = New System.Windows.Forms.Padding(4)
        Me._tabControlEditor_TabPage0.Name = "_tabControlEditor_TabPage0"
        Me._tabControlEditor_TabPage0.Size = New System.Drawing.Size(888, 395)
        Me._tabControlEditor_TabPage0.TabIndex = 0
        Me._tabControlEditor_TabPage0.Text = "Points"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(375, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Control Points"
        '
        'dgvCTLPoints
        '
        Me.dgvCTLPoints.AllowUserToAddRows = False
        Me.dgvCTLPoints.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvCTLPoints.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCTLPoints.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PointID, Me.ReferenceName, Me.Northing, Me.NorthingErrEst, Me.Easting, Me.EastingErrEst, Me.Elevation, Me.ElevationErrEst, Me.PointDescription, Me.Feature, Me.ExpandedDescription})
        Me.dgvCTLPoints.Location = New System.Drawing.Point(11, 28)
        Me.dgvCTLPoints.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.dgvCTLPoints.Name = "dgvCTLPoints"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCTLPoints.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvCTLPoints.RowHeadersWidth = 20
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvCTLPoints.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvCTLPoints.RowTemplate.Height = 20
        Me.dgvCTLPoints.Size = New System.Drawing.Size(865, 230)
        Me.dgvCTLPoints.TabIndex = 11
        '
        'PointID
        '
        Me.PointID.HeaderText = "Point ID"
        Me.PointID.Name = "PointID"
        Me.PointID.Width = 120
        '
        'ReferenceName
        '
        Me.ReferenceName.HeaderText = "Reference Name"
        Me.ReferenceName.Name = "ReferenceName"
        Me.ReferenceName.Width = 120
        '
        'Northing
        '
        Me.Northing.HeaderText = "Northing"
        Me.Northing.Name = "Northing"
        Me.Northing.Width = 120
        '
        'NorthingErrEst
        '
        Me.NorthingErrEst.HeaderText = "Northing Err. Est."
        Me.NorthingErrEst.Name = "NorthingErrEst"
        Me.NorthingErrEst.Width = 120
        '
        'Easting
        '
        Me.Easting.HeaderText = "Easting"
        Me.Easting.Name = "Easting"
        Me.Easting.Width = 120
        '
        'EastingErrEst
        '
        Me.EastingErrEst.HeaderText = "Easting Err. Est."
        Me.EastingErrEst.Name = "EastingErrEst"
        Me.EastingErrEst.Width = 120
        '
        'Elevation
        '
        Me.Elevation.HeaderText = "Elevation"
        Me.Elevation.Name = "Elevation"
        Me.Elevation.Width = 120
        '
        'ElevationErrEst
        '
        Me.ElevationErrEst.HeaderText = "Elevation Err. Est."
        Me.ElevationErrEst.Name = "ElevationErrEst"
        Me.ElevationErrEst.Width = 120
        '
        'PointDescription
        '
        Me.PointDescription.HeaderText = "Point Description"
        Me.PointDescription.Name = "PointDescription"
        Me.PointDescription.Width = 120
        '
        'Feature
        '
        Me.Feature.HeaderText = "Feature"
        Me.Feature.Name = "Feature"
        Me.Feature.Width = 120
        '
        'ExpandedDescription
        '
        Me.ExpandedDescription.HeaderText = "Expanded Description"
        Me.ExpandedDescription.Name = "ExpandedDescription"
        Me.ExpandedDescription.Width = 140
        '
        'lblCTLEditSetZ
        '
        Me.lblCTLEditSetZ.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEditSetZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEditSetZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEditSetZ.Location = New System.Drawing.Point(469, 310)
        Me.lblCTLEditSetZ.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEditSetZ.Name = "lblCTLEditSetZ"
        Me.lblCTLEditSetZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEditSetZ.Size = New System.Drawing.Size(215, 21)
        Me.lblCTLEditSetZ.TabIndex = 14
        Me.lblCTLEditSetZ.Text = "New Elevation Error Estimates:"
        Me.lblCTLEditSetZ.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCTLEditSetXY
        '
        Me.lblCTLEditSetXY.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEditSetXY.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEditSetXY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEditSetXY.Location = New System.Drawing.Point(192, 276)
        Me.lblCTLEditSetXY.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEditSetXY.Name = "lblCTLEditSetXY"
        Me.lblCTLEditSetXY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEditSetXY.Size = New System.Drawing.Size(279, 21)
        Me.lblCTLEditSetXY.TabIndex = 15
        Me.lblCTLEditSetXY.Text = "New Northing && Easting Error Estimates:"
        Me.lblCTLEditSetXY.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCTLEditSetXY.Visible = False
        '
        'cmdCTLEditSetZ
        '
        Me.cmdCTLEditSetZ.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLEditSetZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLEditSetZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLEditSetZ.Location = New System.Drawing.Point(768, 305)
        Me.cmdCTLEditSetZ.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLEditSetZ.Name = "cmdCTLEditSetZ"
        Me.cmdCTLEditSetZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLEditSetZ.Size = New System.Drawing.Size(97, 31)
        Me.cmdCTLEditSetZ.TabIndex = 4
        Me.cmdCTLEditSetZ.Text = "Set"
        Me.cmdCTLEditSetZ.UseVisualStyleBackColor = False
        '
        'txtCTLEditSetZ
        '
        Me.txtCTLEditSetZ.AcceptsReturn = True
        Me.txtCTLEditSetZ.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTLEditSetZ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTLEditSetZ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCTLEditSetZ.Location = New System.Drawing.Point(693, 309)
        Me.txtCTLEditSetZ.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCTLEditSetZ.MaxLength = 0
        Me.txtCTLEditSetZ.Name = "txtCTLEditSetZ"
        Me.txtCTLEditSetZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTLEditSetZ.Size = New System.Drawing.Size(64, 19)
        Me.txtCTLEditSetZ.TabIndex = 5
        Me.txtCTLEditSetZ.Text = "0.001"
        '
        'cmdCTLEditSetXY
        '
        Me.cmdCTLEditSetXY.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLEditSetXY.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLEditSetXY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLEditSetXY.Location = New System.Drawing.Point(768, 266)
        Me.cmdCTLEditSetXY.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLEditSetXY.Name = "cmdCTLEditSetXY"
        Me.cmdCTLEditSetXY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLEditSetXY.Size = New System.Drawing.Size(97, 31)
        Me.cmdCTLEditSetXY.TabIndex = 6
        Me.cmdCTLEditSetXY.Text = "Set"
        Me.cmdCTLEditSetXY.UseVisualStyleBackColor = False
        '
        'cmdCTLEditAddPoint
        '
        Me.cmdCTLEditAddPoint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLEditAddPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLEditAddPoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLEditAddPoint.Location = New System.Drawing.Point(11, 266)
        Me.cmdCTLEditAddPoint.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLEditAddPoint.Name = "cmdCTLEditAddPoint"
        Me.cmdCTLEditAddPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLEditAddPoint.Size = New System.Drawing.Size(97, 31)
        Me.cmdCTLEditAddPoint.TabIndex = 26
        Me.cmdCTLEditAddPoint.Text = "New Point"
        Me.cmdCTLEditAddPoint.UseVisualStyleBackColor = False
        '
        'txtCTLEditSetXY
        '
        Me.txtCTLEditSetXY.AcceptsReturn = True
        Me.txtCTLEditSetXY.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTLEditSetXY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTLEditSetXY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCTLEditSetXY.Location = New System.Drawing.Point(693, 270)
        Me.txtCTLEditSetXY.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCTLEditSetXY.MaxLength = 0
        Me.txtCTLEditSetXY.Name = "txtCTLEditSetXY"
        Me.txtCTLEditSetXY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTLEditSetXY.Size = New System.Drawing.Size(64, 19)
        Me.txtCTLEditSetXY.TabIndex = 29
        Me.txtCTLEditSetXY.Text = "0.001"
        '
        'cmbCTLEditSetXY
        '
        Me.cmbCTLEditSetXY.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCTLEditSetXY.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCTLEditSetXY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCTLEditSetXY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCTLEditSetXY.Items.AddRange(New Object() {"New Northing & Easting Error Estimates", "New Northing Error Estimates", "New Easting Error Estimates"})
        Me.cmbCTLEditSetXY.Location = New System.Drawing.Point(395, 268)
        Me.cmbCTLEditSetXY.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCTLEditSetXY.Name = "cmbCTLEditSetXY"
        Me.cmbCTLEditSetXY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCTLEditSetXY.Size = New System.Drawing.Size(288, 21)
        Me.cmbCTLEditSetXY.TabIndex = 30
        '
        '_tabControlEditor_TabPage1
        '
        Me._tabControlEditor_TabPage1.Controls.Add(Me.dgvCTLAzimuth)
        Me._tabControlEditor_TabPage1.Controls.Add(Me.lblCTLEditSetAz)
        Me._tabControlEditor_TabPage1.Controls.Add(Me.lblCTLEditSetAzType)
        Me._tabControlEditor_TabPage1.Controls.Add(Me.txtCTLEditSetAz)
        Me._tabControlEditor_TabPage1.Controls.Add(Me.cmdCTLEditSetAz)
        Me._tabControlEditor_TabPage1.Controls.Add(Me.cmbCTLEditSetAzType)
        Me._tabControlEditor_TabPage1.Controls.Add(Me.cmdCTLEditNewAzimuth)
        Me._tabControlEditor_TabPage1.Location = New System.Drawing.Point(4, 4)
        Me._tabControlEditor_TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me._tabControlEditor_TabPage1.Name = "_tabControlEditor_TabPage1"
        Me._tabControlEditor_TabPage1.Size = New System.Drawing.Size(888, 395)
        Me._tabControlEditor_TabPage1.TabIndex = 1
        Me._tabControlEditor_TabPage1.Text = "Azimuths"
        '
        'dgvCTLAzimuth
        '
        Me.dgvCTLAzimuth.AllowUserToAddRows = False
        Me.dgvCTLAzimuth.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvCTLAzimuth.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCTLAzimuth.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FromPointID, Me.ToPointID, Me.Azimuth, Me.AzimuthErrEst})
        Me.dgvCTLAzimuth.Location = New System.Drawing.Point(11, 16)
        Me.dgvCTLAzimuth.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.dgvCTLAzimuth.MultiSelect = False
        Me.dgvCTLAzimuth.Name = "dgvCTLAzimuth"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCTLAzimuth.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvCTLAzimuth.RowHeadersWidth = 20
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvCTLAzimuth.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvCTLAzimuth.RowTemplate.Height = 20
        Me.dgvCTLAzimuth.Size = New System.Drawing.Size(482, 230)
        Me.dgvCTLAzimuth.TabIndex = 28
        '
        'FromPointID
        '
        Me.FromPointID.HeaderText = "From Point ID"
        Me.FromPointID.Name = "FromPointID"
        Me.FromPointID.Width = 120
        '
        'ToPointID
        '
        Me.ToPointID.HeaderText = "To Point ID"
        Me.ToPointID.Name = "ToPointID"
        Me.ToPointID.Width = 120
        '
        'Azimuth
        '
        Me.Azimuth.HeaderText = "Azimuth"
        Me.Azimuth.Name = "Azimuth"
        '
        'AzimuthErrEst
        '
        Me.AzimuthErrEst.HeaderText = "Azimuth Err. Est."
        Me.AzimuthErrEst.Name = "AzimuthErrEst"
        '
        'mnuAzimuthsPopup
        '
        Me.mnuAzimuthsPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteAzimuthsToolStripMenuItem})
        Me.mnuAzimuthsPopup.Name = "mnuAzimuthsPopup"
        Me.mnuAzimuthsPopup.Size = New System.Drawing.Size(171, 26)
        '
        'DeleteAzimuthsToolStripMenuItem
        '
        Me.DeleteAzimuthsToolStripMenuItem.Name = "DeleteAzimuthsToolStripMenuItem"
        Me.DeleteAzimuthsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DeleteAzimuthsToolStripMenuItem.Text = "Delete Azimuth(s)"
        '
        'lblCTLEditSetAz
        '
        Me.lblCTLEditSetAz.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEditSetAz.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEditSetAz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEditSetAz.Location = New System.Drawing.Point(91, 300)
        Me.lblCTLEditSetAz.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEditSetAz.Name = "lblCTLEditSetAz"
        Me.lblCTLEditSetAz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEditSetAz.Size = New System.Drawing.Size(215, 21)
        Me.lblCTLEditSetAz.TabIndex = 21
        Me.lblCTLEditSetAz.Text = "New Azimuth Error Estimates:"
        Me.lblCTLEditSetAz.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCTLEditSetAzType
        '
        Me.lblCTLEditSetAzType.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEditSetAzType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEditSetAzType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEditSetAzType.Location = New System.Drawing.Point(249, 261)
        Me.lblCTLEditSetAzType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEditSetAzType.Name = "lblCTLEditSetAzType"
        Me.lblCTLEditSetAzType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEditSetAzType.Size = New System.Drawing.Size(129, 21)
        Me.lblCTLEditSetAzType.TabIndex = 24
        Me.lblCTLEditSetAzType.Text = "Azimuth Type:"
        Me.lblCTLEditSetAzType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCTLEditSetAz
        '
        Me.txtCTLEditSetAz.AcceptsReturn = True
        Me.txtCTLEditSetAz.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTLEditSetAz.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTLEditSetAz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCTLEditSetAz.Location = New System.Drawing.Point(314, 297)
        Me.txtCTLEditSetAz.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCTLEditSetAz.MaxLength = 0
        Me.txtCTLEditSetAz.Name = "txtCTLEditSetAz"
        Me.txtCTLEditSetAz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTLEditSetAz.Size = New System.Drawing.Size(64, 19)
        Me.txtCTLEditSetAz.TabIndex = 22
        Me.txtCTLEditSetAz.Text = "0.1"
        '
        'cmdCTLEditSetAz
        '
        Me.cmdCTLEditSetAz.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLEditSetAz.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLEditSetAz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLEditSetAz.Location = New System.Drawing.Point(396, 293)
        Me.cmdCTLEditSetAz.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLEditSetAz.Name = "cmdCTLEditSetAz"
        Me.cmdCTLEditSetAz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLEditSetAz.Size = New System.Drawing.Size(97, 31)
        Me.cmdCTLEditSetAz.TabIndex = 23
        Me.cmdCTLEditSetAz.Text = "Set"
        Me.cmdCTLEditSetAz.UseVisualStyleBackColor = False
        '
        'cmbCTLEditSetAzType
        '
        Me.cmbCTLEditSetAzType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCTLEditSetAzType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCTLEditSetAzType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCTLEditSetAzType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCTLEditSetAzType.Items.AddRange(New Object() {"Grid", "Astronomic"})
        Me.cmbCTLEditSetAzType.Location = New System.Drawing.Point(386, 258)
        Me.cmbCTLEditSetAzType.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCTLEditSetAzType.Name = "cmbCTLEditSetAzType"
        Me.cmbCTLEditSetAzType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCTLEditSetAzType.Size = New System.Drawing.Size(107, 21)
        Me.cmbCTLEditSetAzType.TabIndex = 25
        '
        'cmdCTLEditNewAzimuth
        '
        Me.cmdCTLEditNewAzimuth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLEditNewAzimuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLEditNewAzimuth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLEditNewAzimuth.Location = New System.Drawing.Point(11, 256)
        Me.cmdCTLEditNewAzimuth.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLEditNewAzimuth.Name = "cmdCTLEditNewAzimuth"
        Me.cmdCTLEditNewAzimuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLEditNewAzimuth.Size = New System.Drawing.Size(136, 31)
        Me.cmdCTLEditNewAzimuth.TabIndex = 27
        Me.cmdCTLEditNewAzimuth.Text = "New Azimuth"
        Me.cmdCTLEditNewAzimuth.UseVisualStyleBackColor = False
        '
        '_tabControlEditor_TabPage2
        '
        Me._tabControlEditor_TabPage2.Controls.Add(Me.lblCTLEdiHeader)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.lblCTLEditVertDatum)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.lblCTLEditUnits)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.lblCTLEditZone)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.lblCTLEditHorDatum)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.lblCTLEditGraphics)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.picCTLEdit)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.txtCTLEditSDMSHeader)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.txtCTLEditVertDatum)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.txtCTLEditZone)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.txtCTLEditHorDatum)
        Me._tabControlEditor_TabPage2.Controls.Add(Me.txtCTLEditUnits)
        Me._tabControlEditor_TabPage2.Location = New System.Drawing.Point(4, 4)
        Me._tabControlEditor_TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me._tabControlEditor_TabPage2.Name = "_tabControlEditor_TabPage2"
        Me._tabControlEditor_TabPage2.Size = New System.Drawing.Size(888, 395)
        Me._tabControlEditor_TabPage2.TabIndex = 2
        Me._tabControlEditor_TabPage2.Text = "Project Information"
        '
        'lblCTLEdiHeader
        '
        Me.lblCTLEdiHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEdiHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEdiHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEdiHeader.Location = New System.Drawing.Point(11, 79)
        Me.lblCTLEdiHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEdiHeader.Name = "lblCTLEdiHeader"
        Me.lblCTLEdiHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEdiHeader.Size = New System.Drawing.Size(120, 16)
        Me.lblCTLEdiHeader.TabIndex = 16
        Me.lblCTLEdiHeader.Text = "File Header:"
        '
        'lblCTLEditVertDatum
        '
        Me.lblCTLEditVertDatum.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEditVertDatum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEditVertDatum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEditVertDatum.Location = New System.Drawing.Point(299, 11)
        Me.lblCTLEditVertDatum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEditVertDatum.Name = "lblCTLEditVertDatum"
        Me.lblCTLEditVertDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEditVertDatum.Size = New System.Drawing.Size(105, 30)
        Me.lblCTLEditVertDatum.TabIndex = 17
        Me.lblCTLEditVertDatum.Text = "Vertical Datum:"
        Me.lblCTLEditVertDatum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCTLEditUnits
        '
        Me.lblCTLEditUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEditUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEditUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEditUnits.Location = New System.Drawing.Point(24, 11)
        Me.lblCTLEditUnits.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEditUnits.Name = "lblCTLEditUnits"
        Me.lblCTLEditUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEditUnits.Size = New System.Drawing.Size(119, 21)
        Me.lblCTLEditUnits.TabIndex = 18
        Me.lblCTLEditUnits.Text = "Linear Units:"
        Me.lblCTLEditUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCTLEditZone
        '
        Me.lblCTLEditZone.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEditZone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEditZone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEditZone.Location = New System.Drawing.Point(299, 41)
        Me.lblCTLEditZone.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEditZone.Name = "lblCTLEditZone"
        Me.lblCTLEditZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEditZone.Size = New System.Drawing.Size(105, 22)
        Me.lblCTLEditZone.TabIndex = 19
        Me.lblCTLEditZone.Text = "Zone Number:"
        Me.lblCTLEditZone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCTLEditHorDatum
        '
        Me.lblCTLEditHorDatum.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEditHorDatum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEditHorDatum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEditHorDatum.Location = New System.Drawing.Point(13, 41)
        Me.lblCTLEditHorDatum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEditHorDatum.Name = "lblCTLEditHorDatum"
        Me.lblCTLEditHorDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEditHorDatum.Size = New System.Drawing.Size(129, 22)
        Me.lblCTLEditHorDatum.TabIndex = 20
        Me.lblCTLEditHorDatum.Text = "Horizontal Datum:"
        Me.lblCTLEditHorDatum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCTLEditGraphics
        '
        Me.lblCTLEditGraphics.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTLEditGraphics.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTLEditGraphics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCTLEditGraphics.Location = New System.Drawing.Point(555, 14)
        Me.lblCTLEditGraphics.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCTLEditGraphics.Name = "lblCTLEditGraphics"
        Me.lblCTLEditGraphics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTLEditGraphics.Size = New System.Drawing.Size(180, 21)
        Me.lblCTLEditGraphics.TabIndex = 28
        Me.lblCTLEditGraphics.Text = "Graphical Representation:"
        '
        'picCTLEdit
        '
        Me.picCTLEdit.BackColor = System.Drawing.SystemColors.Window
        Me.picCTLEdit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picCTLEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.picCTLEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picCTLEdit.Location = New System.Drawing.Point(555, 39)
        Me.picCTLEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.picCTLEdit.Name = "picCTLEdit"
        Me.picCTLEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picCTLEdit.Size = New System.Drawing.Size(309, 286)
        Me.picCTLEdit.TabIndex = 3
        Me.picCTLEdit.TabStop = False
        '
        'txtCTLEditSDMSHeader
        '
        Me.txtCTLEditSDMSHeader.AcceptsReturn = True
        Me.txtCTLEditSDMSHeader.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTLEditSDMSHeader.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTLEditSDMSHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCTLEditSDMSHeader.Location = New System.Drawing.Point(11, 98)
        Me.txtCTLEditSDMSHeader.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCTLEditSDMSHeader.MaxLength = 0
        Me.txtCTLEditSDMSHeader.Multiline = True
        Me.txtCTLEditSDMSHeader.Name = "txtCTLEditSDMSHeader"
        Me.txtCTLEditSDMSHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTLEditSDMSHeader.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCTLEditSDMSHeader.Size = New System.Drawing.Size(533, 227)
        Me.txtCTLEditSDMSHeader.TabIndex = 7
        Me.txtCTLEditSDMSHeader.WordWrap = False
        '
        'txtCTLEditVertDatum
        '
        Me.txtCTLEditVertDatum.AcceptsReturn = True
        Me.txtCTLEditVertDatum.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTLEditVertDatum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTLEditVertDatum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCTLEditVertDatum.Location = New System.Drawing.Point(407, 10)
        Me.txtCTLEditVertDatum.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCTLEditVertDatum.MaxLength = 0
        Me.txtCTLEditVertDatum.Name = "txtCTLEditVertDatum"
        Me.txtCTLEditVertDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTLEditVertDatum.Size = New System.Drawing.Size(139, 19)
        Me.txtCTLEditVertDatum.TabIndex = 8
        '
        'txtCTLEditZone
        '
        Me.txtCTLEditZone.AcceptsReturn = True
        Me.txtCTLEditZone.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTLEditZone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTLEditZone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCTLEditZone.Location = New System.Drawing.Point(405, 39)
        Me.txtCTLEditZone.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCTLEditZone.MaxLength = 0
        Me.txtCTLEditZone.Name = "txtCTLEditZone"
        Me.txtCTLEditZone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTLEditZone.Size = New System.Drawing.Size(139, 19)
        Me.txtCTLEditZone.TabIndex = 9
        '
        'txtCTLEditHorDatum
        '
        Me.txtCTLEditHorDatum.AcceptsReturn = True
        Me.txtCTLEditHorDatum.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTLEditHorDatum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTLEditHorDatum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCTLEditHorDatum.Location = New System.Drawing.Point(151, 38)
        Me.txtCTLEditHorDatum.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCTLEditHorDatum.MaxLength = 0
        Me.txtCTLEditHorDatum.Name = "txtCTLEditHorDatum"
        Me.txtCTLEditHorDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTLEditHorDatum.Size = New System.Drawing.Size(139, 19)
        Me.txtCTLEditHorDatum.TabIndex = 10
        '
        'txtCTLEditUnits
        '
        Me.txtCTLEditUnits.AcceptsReturn = True
        Me.txtCTLEditUnits.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTLEditUnits.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTLEditUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCTLEditUnits.Location = New System.Drawing.Point(151, 10)
        Me.txtCTLEditUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCTLEditUnits.MaxLength = 0
        Me.txtCTLEditUnits.Name = "txtCTLEditUnits"
        Me.txtCTLEditUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTLEditUnits.Size = New System.Drawing.Size(139, 19)
        Me.txtCTLEditUnits.TabIndex = 11
        '
        'mnuPointsPopup
        '
        Me.mnuPointsPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDeletePoints})
        Me.mnuPointsPopup.Name = "mnuPointsPopup"
        Me.mnuPointsPopup.Size = New System.Drawing.Size(157, 26)
        '
        'mnuDeletePoints
        '
        Me.mnuDeletePoints.Name = "mnuDeletePoints"
        Me.mnuDeletePoints.Size = New System.Drawing.Size(156, 22)
        Me.mnuDeletePoints.Text = "Delete Point(s)"
        '
        'mnuFieldsPopup
        '
        Me.mnuFieldsPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindFields, Me.mnuReplaceFields})
        Me.mnuFieldsPopup.Name = "mnuFieldsPopup"
        Me.mnuFieldsPopup.Size = New System.Drawing.Size(124, 48)
        '
        'mnuFindFields
        '
        Me.mnuFindFields.Name = "mnuFindFields"
        Me.mnuFindFields.Size = New System.Drawing.Size(123, 22)
        Me.mnuFindFields.Text = "Find"
        '
        'mnuReplaceFields
        '
        Me.mnuReplaceFields.Name = "mnuReplaceFields"
        Me.mnuReplaceFields.Size = New System.Drawing.Size(123, 22)
        Me.mnuReplaceFields.Text = "Replace"
        '
        'frmCTLEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(915, 459)
        Me.Controls.Add(Me.cmdCTLEditCancel)
        Me.Controls.Add(Me.cmdCTLEditOK)
        Me.Controls.Add(Me.tabControlEditor)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 29)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCTLEditor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Control Editor"
        Me.tabControlEditor.ResumeLayout(False)
        Me._tabControlEditor_TabPage0.ResumeLayout(False)
        Me._tabControlEditor_TabPage0.PerformLayout()
        CType(Me.dgvCTLPoints, System.ComponentModel.ISupportInitialize).EndInit()
        Me._tabControlEditor_TabPage1.ResumeLayout(False)
        Me._tabControlEditor_TabPage1.PerformLayout()
        CType(Me.dgvCTLAzimuth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuAzimuthsPopup.ResumeLayout(False)
        Me._tabControlEditor_TabPage2.ResumeLayout(False)
        Me._tabControlEditor_TabPage2.PerformLayout()
        CType(Me.picCTLEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuPointsPopup.ResumeLayout(False)
        Me.mnuFieldsPopup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents dgvCTLPoints As System.Windows.Forms.DataGridView
    Friend WithEvents PointID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReferenceName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Northing As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorthingErrEst As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Easting As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EastingErrEst As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Elevation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ElevationErrEst As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PointDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Feature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExpandedDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvCTLAzimuth As System.Windows.Forms.DataGridView
    Friend WithEvents mnuPointsPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDeletePoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAzimuthsPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteAzimuthsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FromPointID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToPointID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Azimuth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AzimuthErrEst As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mnuFieldsPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFindFields As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReplaceFields As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
