<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCtl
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
	Public WithEvents chkCTLOverwrite As System.Windows.Forms.CheckBox
	Public cdlCTLOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents cmdExternalFile As System.Windows.Forms.Button
	Public WithEvents cmdCurrentProject As System.Windows.Forms.Button
	Public WithEvents cmdCTLBrowse As System.Windows.Forms.Button
	Public WithEvents txtCTLFileCreateUpdate As System.Windows.Forms.TextBox
	Public WithEvents cmdCTLCancel As System.Windows.Forms.Button
	Public WithEvents cmdCTLOK As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkCTLOverwrite = New System.Windows.Forms.CheckBox
        Me.cdlCTLOpen = New System.Windows.Forms.OpenFileDialog
        Me.cmdExternalFile = New System.Windows.Forms.Button
        Me.cmdCurrentProject = New System.Windows.Forms.Button
        Me.cmdCTLBrowse = New System.Windows.Forms.Button
        Me.txtCTLFileCreateUpdate = New System.Windows.Forms.TextBox
        Me.cmdCTLCancel = New System.Windows.Forms.Button
        Me.cmdCTLOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgvExportCtl = New System.Windows.Forms.DataGridView
        Me.DataSource = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BeginPointID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EndPointID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataFormat = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cdlCTLSave = New System.Windows.Forms.SaveFileDialog
        CType(Me.dgvExportCtl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkCTLOverwrite
        '
        Me.chkCTLOverwrite.BackColor = System.Drawing.SystemColors.Control
        Me.chkCTLOverwrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCTLOverwrite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCTLOverwrite.Location = New System.Drawing.Point(11, 217)
        Me.chkCTLOverwrite.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCTLOverwrite.Name = "chkCTLOverwrite"
        Me.chkCTLOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCTLOverwrite.Size = New System.Drawing.Size(206, 26)
        Me.chkCTLOverwrite.TabIndex = 8
        Me.chkCTLOverwrite.Text = "Overwrite Duplicate Point ID"
        Me.chkCTLOverwrite.UseVisualStyleBackColor = False
        '
        'cmdExternalFile
        '
        Me.cmdExternalFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExternalFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExternalFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExternalFile.Location = New System.Drawing.Point(384, 217)
        Me.cmdExternalFile.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExternalFile.Name = "cmdExternalFile"
        Me.cmdExternalFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExternalFile.Size = New System.Drawing.Size(140, 31)
        Me.cmdExternalFile.TabIndex = 6
        Me.cmdExternalFile.Text = "Add &External File"
        Me.cmdExternalFile.UseVisualStyleBackColor = False
        '
        'cmdCurrentProject
        '
        Me.cmdCurrentProject.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCurrentProject.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCurrentProject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCurrentProject.Location = New System.Drawing.Point(220, 217)
        Me.cmdCurrentProject.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCurrentProject.Name = "cmdCurrentProject"
        Me.cmdCurrentProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCurrentProject.Size = New System.Drawing.Size(155, 31)
        Me.cmdCurrentProject.TabIndex = 5
        Me.cmdCurrentProject.Text = "Add &Current Project"
        Me.cmdCurrentProject.UseVisualStyleBackColor = False
        '
        'cmdCTLBrowse
        '
        Me.cmdCTLBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLBrowse.Location = New System.Drawing.Point(427, 25)
        Me.cmdCTLBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLBrowse.Name = "cmdCTLBrowse"
        Me.cmdCTLBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLBrowse.Size = New System.Drawing.Size(97, 31)
        Me.cmdCTLBrowse.TabIndex = 4
        Me.cmdCTLBrowse.Text = "&Browse"
        Me.cmdCTLBrowse.UseVisualStyleBackColor = False
        '
        'txtCTLFileCreateUpdate
        '
        Me.txtCTLFileCreateUpdate.AcceptsReturn = True
        Me.txtCTLFileCreateUpdate.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTLFileCreateUpdate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTLFileCreateUpdate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCTLFileCreateUpdate.Location = New System.Drawing.Point(11, 28)
        Me.txtCTLFileCreateUpdate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCTLFileCreateUpdate.MaxLength = 0
        Me.txtCTLFileCreateUpdate.Name = "txtCTLFileCreateUpdate"
        Me.txtCTLFileCreateUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTLFileCreateUpdate.Size = New System.Drawing.Size(405, 22)
        Me.txtCTLFileCreateUpdate.TabIndex = 2
        '
        'cmdCTLCancel
        '
        Me.cmdCTLCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLCancel.Location = New System.Drawing.Point(427, 266)
        Me.cmdCTLCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLCancel.Name = "cmdCTLCancel"
        Me.cmdCTLCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLCancel.Size = New System.Drawing.Size(97, 31)
        Me.cmdCTLCancel.TabIndex = 1
        Me.cmdCTLCancel.Text = "&Cancel"
        Me.cmdCTLCancel.UseVisualStyleBackColor = False
        '
        'cmdCTLOK
        '
        Me.cmdCTLOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCTLOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCTLOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCTLOK.Location = New System.Drawing.Point(320, 266)
        Me.cmdCTLOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCTLOK.Name = "cmdCTLOK"
        Me.cmdCTLOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCTLOK.Size = New System.Drawing.Size(97, 31)
        Me.cmdCTLOK.TabIndex = 0
        Me.cmdCTLOK.Text = "&OK"
        Me.cmdCTLOK.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(11, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(311, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "SDMS Control File (*.CTL) to Create or Update:"
        '
        'dgvExportCtl
        '
        Me.dgvExportCtl.AllowUserToAddRows = False
        Me.dgvExportCtl.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvExportCtl.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvExportCtl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExportCtl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataSource, Me.BeginPointID, Me.EndPointID, Me.DataFormat})
        Me.dgvExportCtl.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvExportCtl.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvExportCtl.Location = New System.Drawing.Point(13, 60)
        Me.dgvExportCtl.Margin = New System.Windows.Forms.Padding(5)
        Me.dgvExportCtl.MultiSelect = False
        Me.dgvExportCtl.Name = "dgvExportCtl"
        Me.dgvExportCtl.RowHeadersWidth = 30
        Me.dgvExportCtl.RowTemplate.Height = 24
        Me.dgvExportCtl.Size = New System.Drawing.Size(508, 138)
        Me.dgvExportCtl.TabIndex = 10
        '
        'DataSource
        '
        Me.DataSource.HeaderText = "Data Source"
        Me.DataSource.Name = "DataSource"
        Me.DataSource.Width = 122
        '
        'BeginPointID
        '
        Me.BeginPointID.HeaderText = "Begin Point ID"
        Me.BeginPointID.Name = "BeginPointID"
        Me.BeginPointID.Width = 122
        '
        'EndPointID
        '
        Me.EndPointID.HeaderText = "End Point ID"
        Me.EndPointID.Name = "EndPointID"
        Me.EndPointID.Width = 111
        '
        'DataFormat
        '
        Me.DataFormat.HeaderText = "Data Format"
        Me.DataFormat.Items.AddRange(New Object() {"X,Y,Z", "X,Y", "Z"})
        Me.DataFormat.Name = "DataFormat"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(146, 26)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'frmCtl
        '
        Me.AcceptButton = Me.cmdCTLOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(536, 306)
        Me.Controls.Add(Me.chkCTLOverwrite)
        Me.Controls.Add(Me.dgvExportCtl)
        Me.Controls.Add(Me.cmdExternalFile)
        Me.Controls.Add(Me.cmdCurrentProject)
        Me.Controls.Add(Me.cmdCTLBrowse)
        Me.Controls.Add(Me.txtCTLFileCreateUpdate)
        Me.Controls.Add(Me.cmdCTLCancel)
        Me.Controls.Add(Me.cmdCTLOK)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(2, 22)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCtl"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SDMS Control File (.CTL)"
        CType(Me.dgvExportCtl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvExportCtl As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataSource As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BeginPointID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EndPointID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataFormat As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cdlCTLSave As System.Windows.Forms.SaveFileDialog
#End Region
End Class
