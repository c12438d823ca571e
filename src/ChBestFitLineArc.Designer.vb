<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChBestFitLineArc
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.lblEnterChn = New System.Windows.Forms.Label
        Me.dgvChain = New System.Windows.Forms.DataGridView
        Me.PointOption = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.PointID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Station = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Residual = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Easting = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Northing = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Elevation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemovePoint = New System.Windows.Forms.ToolStripMenuItem
        Me.chkResidualRpt = New System.Windows.Forms.CheckBox
        Me.btnSaveSession = New System.Windows.Forms.Button
        Me.btnRecallSession = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTypeOfFit = New System.Windows.Forms.ComboBox
        Me.cboPntSelect = New System.Windows.Forms.ComboBox
        Me.cdlTextEditorSave = New System.Windows.Forms.SaveFileDialog
        Me.cdlTextEditorOpen = New System.Windows.Forms.OpenFileDialog
        Me.btnAppend = New System.Windows.Forms.Button
        Me.lblTol = New System.Windows.Forms.Label
        Me.txtTol = New System.Windows.Forms.TextBox
        Me.chkEnterActive = New System.Windows.Forms.CheckBox
        Me.txtPointID = New System.Windows.Forms.TextBox
        Me.lblSelectPoint = New System.Windows.Forms.Label
        Me.lblChnFC = New System.Windows.Forms.Label
        Me.lblPntFC = New System.Windows.Forms.Label
        Me.btnEditTags = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.chkAnnotate = New System.Windows.Forms.CheckBox
        Me.UsrctlFeatureCode2 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlFeatureCode1 = New SDMSProcessor.usrctlFeatureCode
        Me.UsrctlPointID1 = New SDMSProcessor.usrctlPointID
        Me.UsrctlChainID1 = New SDMSProcessor.usrctlChainID
        Me.UsrctlSelectChainID1 = New SDMSProcessor.usrctlSelectChainID
        CType(Me.dgvChain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(630, 444)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 33)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(241, 444)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(87, 33)
        Me.btnReset.TabIndex = 11
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(31, 444)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(87, 33)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblEnterChn
        '
        Me.lblEnterChn.AutoSize = True
        Me.lblEnterChn.Location = New System.Drawing.Point(12, 112)
        Me.lblEnterChn.Name = "lblEnterChn"
        Me.lblEnterChn.Size = New System.Drawing.Size(159, 17)
        Me.lblEnterChn.TabIndex = 22
        Me.lblEnterChn.Text = "Select/Enter Ref. Chain:"
        '
        'dgvChain
        '
        Me.dgvChain.AllowUserToAddRows = False
        Me.dgvChain.AllowUserToDeleteRows = False
        Me.dgvChain.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChain.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvChain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChain.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PointOption, Me.PointID, Me.Station, Me.Residual, Me.Easting, Me.Northing, Me.Elevation})
        Me.dgvChain.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvChain.Location = New System.Drawing.Point(25, 148)
        Me.dgvChain.MultiSelect = False
        Me.dgvChain.Name = "dgvChain"
        Me.dgvChain.RowHeadersWidth = 30
        Me.dgvChain.RowTemplate.Height = 24
        Me.dgvChain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvChain.Size = New System.Drawing.Size(695, 211)
        Me.dgvChain.TabIndex = 23
        '
        'PointOption
        '
        Me.PointOption.HeaderText = "Point Option"
        Me.PointOption.Items.AddRange(New Object() {"Tangent Point", "Ignore Point"})
        Me.PointOption.Name = "PointOption"
        Me.PointOption.Width = 200
        '
        'PointID
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(0, 0, 15, 0)
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PointID.DefaultCellStyle = DataGridViewCellStyle2
        Me.PointID.HeaderText = "Point ID"
        Me.PointID.Name = "PointID"
        Me.PointID.ReadOnly = True
        Me.PointID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PointID.Width = 140
        '
        'Station
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(0, 0, 15, 0)
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Station.DefaultCellStyle = DataGridViewCellStyle3
        Me.Station.HeaderText = "Station"
        Me.Station.Name = "Station"
        Me.Station.Width = 150
        '
        'Residual
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(0, 0, 15, 0)
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Residual.DefaultCellStyle = DataGridViewCellStyle4
        Me.Residual.HeaderText = "Residual"
        Me.Residual.Name = "Residual"
        Me.Residual.Width = 150
        '
        'Easting
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Easting.DefaultCellStyle = DataGridViewCellStyle5
        Me.Easting.HeaderText = "Easting"
        Me.Easting.Name = "Easting"
        Me.Easting.ReadOnly = True
        Me.Easting.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Easting.Visible = False
        '
        'Northing
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Northing.DefaultCellStyle = DataGridViewCellStyle6
        Me.Northing.HeaderText = "Northing"
        Me.Northing.Name = "Northing"
        Me.Northing.ReadOnly = True
        Me.Northing.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Northing.Visible = False
        '
        'Elevation
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Elevation.DefaultCellStyle = DataGridViewCellStyle7
        Me.Elevation.HeaderText = "Elevation"
        Me.Elevation.Name = "Elevation"
        Me.Elevation.ReadOnly = True
        Me.Elevation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Elevation.Visible = False
        Me.Elevation.Width = 90
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemovePoint})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(224, 32)
        '
        'RemovePoint
        '
        Me.RemovePoint.Name = "RemovePoint"
        Me.RemovePoint.Size = New System.Drawing.Size(223, 28)
        Me.RemovePoint.Text = "Remove Point"
        '
        'chkResidualRpt
        '
        Me.chkResidualRpt.AutoSize = True
        Me.chkResidualRpt.Location = New System.Drawing.Point(25, 404)
        Me.chkResidualRpt.Name = "chkResidualRpt"
        Me.chkResidualRpt.Size = New System.Drawing.Size(182, 21)
        Me.chkResidualRpt.TabIndex = 9
        Me.chkResidualRpt.Text = "Display Residual Report"
        Me.chkResidualRpt.UseVisualStyleBackColor = True
        '
        'btnSaveSession
        '
        Me.btnSaveSession.Location = New System.Drawing.Point(346, 444)
        Me.btnSaveSession.Name = "btnSaveSession"
        Me.btnSaveSession.Size = New System.Drawing.Size(124, 33)
        Me.btnSaveSession.TabIndex = 12
        Me.btnSaveSession.Text = "Save Session..."
        Me.btnSaveSession.UseVisualStyleBackColor = True
        '
        'btnRecallSession
        '
        Me.btnRecallSession.Location = New System.Drawing.Point(488, 444)
        Me.btnRecallSession.Name = "btnRecallSession"
        Me.btnRecallSession.Size = New System.Drawing.Size(124, 33)
        Me.btnRecallSession.TabIndex = 13
        Me.btnRecallSession.Text = "Recall Session..."
        Me.btnRecallSession.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 17)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Type of Fit"
        '
        'cboTypeOfFit
        '
        Me.cboTypeOfFit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTypeOfFit.FormattingEnabled = True
        Me.cboTypeOfFit.Location = New System.Drawing.Point(92, 5)
        Me.cboTypeOfFit.Name = "cboTypeOfFit"
        Me.cboTypeOfFit.Size = New System.Drawing.Size(147, 24)
        Me.cboTypeOfFit.TabIndex = 1
        '
        'cboPntSelect
        '
        Me.cboPntSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPntSelect.FormattingEnabled = True
        Me.cboPntSelect.Items.AddRange(New Object() {"Chain", "Series Of Points"})
        Me.cboPntSelect.Location = New System.Drawing.Point(175, 109)
        Me.cboPntSelect.Name = "cboPntSelect"
        Me.cboPntSelect.Size = New System.Drawing.Size(180, 24)
        Me.cboPntSelect.TabIndex = 8
        '
        'btnAppend
        '
        Me.btnAppend.Location = New System.Drawing.Point(25, 365)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(109, 28)
        Me.btnAppend.TabIndex = 15
        Me.btnAppend.Text = "Append"
        Me.btnAppend.UseVisualStyleBackColor = True
        '
        'lblTol
        '
        Me.lblTol.AutoSize = True
        Me.lblTol.Location = New System.Drawing.Point(172, 370)
        Me.lblTol.Name = "lblTol"
        Me.lblTol.Size = New System.Drawing.Size(157, 17)
        Me.lblTol.TabIndex = 16
        Me.lblTol.Text = "Enter Fence Tolerance:"
        '
        'txtTol
        '
        Me.txtTol.Location = New System.Drawing.Point(334, 369)
        Me.txtTol.Name = "txtTol"
        Me.txtTol.Size = New System.Drawing.Size(81, 22)
        Me.txtTol.TabIndex = 17
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(616, 371)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 0
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'txtPointID
        '
        Me.txtPointID.Location = New System.Drawing.Point(613, 369)
        Me.txtPointID.Name = "txtPointID"
        Me.txtPointID.Size = New System.Drawing.Size(107, 22)
        Me.txtPointID.TabIndex = 0
        '
        'lblSelectPoint
        '
        Me.lblSelectPoint.AutoSize = True
        Me.lblSelectPoint.Location = New System.Drawing.Point(464, 370)
        Me.lblSelectPoint.Name = "lblSelectPoint"
        Me.lblSelectPoint.Size = New System.Drawing.Size(142, 17)
        Me.lblSelectPoint.TabIndex = 18
        Me.lblSelectPoint.Text = "Select/Enter Point ID:"
        '
        'lblChnFC
        '
        Me.lblChnFC.AutoSize = True
        Me.lblChnFC.Location = New System.Drawing.Point(13, 42)
        Me.lblChnFC.Name = "lblChnFC"
        Me.lblChnFC.Size = New System.Drawing.Size(51, 17)
        Me.lblChnFC.TabIndex = 20
        Me.lblChnFC.Text = "Chains"
        '
        'lblPntFC
        '
        Me.lblPntFC.AutoSize = True
        Me.lblPntFC.Location = New System.Drawing.Point(13, 76)
        Me.lblPntFC.Name = "lblPntFC"
        Me.lblPntFC.Size = New System.Drawing.Size(47, 17)
        Me.lblPntFC.TabIndex = 21
        Me.lblPntFC.Text = "Points"
        '
        'btnEditTags
        '
        Me.btnEditTags.Location = New System.Drawing.Point(645, 42)
        Me.btnEditTags.Name = "btnEditTags"
        Me.btnEditTags.Size = New System.Drawing.Size(80, 30)
        Me.btnEditTags.TabIndex = 6
        Me.btnEditTags.Text = "Edit Tags"
        Me.btnEditTags.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(136, 444)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(87, 33)
        Me.btnPreview.TabIndex = 24
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'chkAnnotate
        '
        Me.chkAnnotate.AutoSize = True
        Me.chkAnnotate.Location = New System.Drawing.Point(249, 404)
        Me.chkAnnotate.Name = "chkAnnotate"
        Me.chkAnnotate.Size = New System.Drawing.Size(217, 21)
        Me.chkAnnotate.TabIndex = 25
        Me.chkAnnotate.Text = "Launch Annotate/Label Chain"
        Me.chkAnnotate.UseVisualStyleBackColor = True
        '
        'UsrctlFeatureCode2
        '
        Me.UsrctlFeatureCode2.Location = New System.Drawing.Point(60, 38)
        Me.UsrctlFeatureCode2.Name = "UsrctlFeatureCode2"
        Me.UsrctlFeatureCode2.Size = New System.Drawing.Size(475, 32)
        Me.UsrctlFeatureCode2.TabIndex = 4
        '
        'UsrctlFeatureCode1
        '
        Me.UsrctlFeatureCode1.Location = New System.Drawing.Point(60, 72)
        Me.UsrctlFeatureCode1.Name = "UsrctlFeatureCode1"
        Me.UsrctlFeatureCode1.Size = New System.Drawing.Size(480, 32)
        Me.UsrctlFeatureCode1.TabIndex = 5
        '
        'UsrctlPointID1
        '
        Me.UsrctlPointID1.Location = New System.Drawing.Point(511, 9)
        Me.UsrctlPointID1.Name = "UsrctlPointID1"
        Me.UsrctlPointID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlPointID1.TabIndex = 3
        '
        'UsrctlChainID1
        '
        Me.UsrctlChainID1.Location = New System.Drawing.Point(252, 7)
        Me.UsrctlChainID1.Name = "UsrctlChainID1"
        Me.UsrctlChainID1.Size = New System.Drawing.Size(245, 25)
        Me.UsrctlChainID1.TabIndex = 2
        '
        'UsrctlSelectChainID1
        '
        Me.UsrctlSelectChainID1.Location = New System.Drawing.Point(171, 106)
        Me.UsrctlSelectChainID1.Name = "UsrctlSelectChainID1"
        Me.UsrctlSelectChainID1.Size = New System.Drawing.Size(106, 30)
        Me.UsrctlSelectChainID1.TabIndex = 7
        '
        'ChBestFitLineArc
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(772, 490)
        Me.Controls.Add(Me.chkAnnotate)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblChnFC)
        Me.Controls.Add(Me.UsrctlFeatureCode2)
        Me.Controls.Add(Me.lblPntFC)
        Me.Controls.Add(Me.UsrctlFeatureCode1)
        Me.Controls.Add(Me.UsrctlPointID1)
        Me.Controls.Add(Me.UsrctlChainID1)
        Me.Controls.Add(Me.chkEnterActive)
        Me.Controls.Add(Me.txtPointID)
        Me.Controls.Add(Me.btnEditTags)
        Me.Controls.Add(Me.lblSelectPoint)
        Me.Controls.Add(Me.txtTol)
        Me.Controls.Add(Me.lblTol)
        Me.Controls.Add(Me.btnAppend)
        Me.Controls.Add(Me.cboTypeOfFit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRecallSession)
        Me.Controls.Add(Me.btnSaveSession)
        Me.Controls.Add(Me.chkResidualRpt)
        Me.Controls.Add(Me.lblEnterChn)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.UsrctlSelectChainID1)
        Me.Controls.Add(Me.cboPntSelect)
        Me.Controls.Add(Me.dgvChain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChBestFitLineArc"
        Me.Text = "Best Fit Line/Arc"
        CType(Me.dgvChain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblEnterChn As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectChainID1 As SDMSProcessor.usrctlSelectChainID
    Friend WithEvents dgvChain As System.Windows.Forms.DataGridView
    Friend WithEvents chkResidualRpt As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveSession As System.Windows.Forms.Button
    Friend WithEvents btnRecallSession As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTypeOfFit As System.Windows.Forms.ComboBox
    Friend WithEvents cboPntSelect As System.Windows.Forms.ComboBox
    Public WithEvents cdlTextEditorSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents cdlTextEditorOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnAppend As System.Windows.Forms.Button
    Friend WithEvents lblTol As System.Windows.Forms.Label
    Friend WithEvents txtTol As System.Windows.Forms.TextBox
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtPointID As System.Windows.Forms.TextBox
    Friend WithEvents lblSelectPoint As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemovePoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsrctlChainID1 As SDMSProcessor.usrctlChainID
    Friend WithEvents UsrctlPointID1 As SDMSProcessor.usrctlPointID
    Friend WithEvents lblChnFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode2 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents lblPntFC As System.Windows.Forms.Label
    Friend WithEvents UsrctlFeatureCode1 As SDMSProcessor.usrctlFeatureCode
    Friend WithEvents btnEditTags As System.Windows.Forms.Button
    Friend WithEvents PointOption As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PointID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Station As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Residual As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Easting As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Northing As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Elevation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents chkAnnotate As System.Windows.Forms.CheckBox
End Class
