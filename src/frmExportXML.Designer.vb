<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmExportXML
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
	Public WithEvents btnALIBrowse As System.Windows.Forms.Button
	Public WithEvents btnXMLBrowse As System.Windows.Forms.Button
	Public WithEvents btnPACBrowse As System.Windows.Forms.Button
	Public ctlPACFileSave As System.Windows.Forms.SaveFileDialog
	Public ctlXMLFileSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents txtALIDirectory As System.Windows.Forms.TextBox
	Public WithEvents txtXMLFile As System.Windows.Forms.TextBox
	Public WithEvents txtPACFile As System.Windows.Forms.TextBox
	Public WithEvents chkConvertPAC As System.Windows.Forms.CheckBox
	Public WithEvents chkWhitespace As System.Windows.Forms.CheckBox
	Public WithEvents chkALI As System.Windows.Forms.CheckBox
	Public WithEvents chkPAC As System.Windows.Forms.CheckBox
	Public WithEvents Cancel As System.Windows.Forms.Button
	Public WithEvents OK As System.Windows.Forms.Button
	Public WithEvents lblALIDirectory As System.Windows.Forms.Label
	Public WithEvents lblXMLFilename As System.Windows.Forms.Label
	Public WithEvents lblSDMSFilename As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnALIBrowse = New System.Windows.Forms.Button
        Me.btnXMLBrowse = New System.Windows.Forms.Button
        Me.btnPACBrowse = New System.Windows.Forms.Button
        Me.ctlPACFileSave = New System.Windows.Forms.SaveFileDialog
        Me.ctlXMLFileSave = New System.Windows.Forms.SaveFileDialog
        Me.txtALIDirectory = New System.Windows.Forms.TextBox
        Me.txtXMLFile = New System.Windows.Forms.TextBox
        Me.txtPACFile = New System.Windows.Forms.TextBox
        Me.chkConvertPAC = New System.Windows.Forms.CheckBox
        Me.chkWhitespace = New System.Windows.Forms.CheckBox
        Me.chkALI = New System.Windows.Forms.CheckBox
        Me.chkPAC = New System.Windows.Forms.CheckBox
        Me.Cancel = New System.Windows.Forms.Button
        Me.OK = New System.Windows.Forms.Button
        Me.lblALIDirectory = New System.Windows.Forms.Label
        Me.lblXMLFilename = New System.Windows.Forms.Label
        Me.lblSDMSFilename = New System.Windows.Forms.Label
        Me.ctlALIFolderBrowse = New System.Windows.Forms.FolderBrowserDialog
        Me.dgvXML = New System.Windows.Forms.DataGridView
        Me.Export = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Alignment = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FileName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        CType(Me.dgvXML, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnALIBrowse
        '
        Me.btnALIBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btnALIBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnALIBrowse.Enabled = False
        Me.btnALIBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnALIBrowse.Location = New System.Drawing.Point(370, 69)
        Me.btnALIBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.btnALIBrowse.Name = "btnALIBrowse"
        Me.btnALIBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnALIBrowse.Size = New System.Drawing.Size(78, 28)
        Me.btnALIBrowse.TabIndex = 6
        Me.btnALIBrowse.Text = "Browse..."
        Me.btnALIBrowse.UseVisualStyleBackColor = False
        '
        'btnXMLBrowse
        '
        Me.btnXMLBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btnXMLBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnXMLBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnXMLBrowse.Location = New System.Drawing.Point(388, 31)
        Me.btnXMLBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.btnXMLBrowse.Name = "btnXMLBrowse"
        Me.btnXMLBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnXMLBrowse.Size = New System.Drawing.Size(78, 28)
        Me.btnXMLBrowse.TabIndex = 1
        Me.btnXMLBrowse.Text = "Browse..."
        Me.btnXMLBrowse.UseVisualStyleBackColor = False
        '
        'btnPACBrowse
        '
        Me.btnPACBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btnPACBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPACBrowse.Enabled = False
        Me.btnPACBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPACBrowse.Location = New System.Drawing.Point(370, 102)
        Me.btnPACBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPACBrowse.Name = "btnPACBrowse"
        Me.btnPACBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPACBrowse.Size = New System.Drawing.Size(78, 28)
        Me.btnPACBrowse.TabIndex = 3
        Me.btnPACBrowse.Text = "Browse..."
        Me.btnPACBrowse.UseVisualStyleBackColor = False
        '
        'ctlPACFileSave
        '
        Me.ctlPACFileSave.Filter = "PAC Files|*.pac|All Files|*.*"
        Me.ctlPACFileSave.Title = "PAC Output FIle"
        '
        'ctlXMLFileSave
        '
        Me.ctlXMLFileSave.Filter = "XML Files|*.xml|All Files|*.*"
        Me.ctlXMLFileSave.Title = "XML Output FIle"
        '
        'txtALIDirectory
        '
        Me.txtALIDirectory.AcceptsReturn = True
        Me.txtALIDirectory.BackColor = System.Drawing.SystemColors.Window
        Me.txtALIDirectory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtALIDirectory.Enabled = False
        Me.txtALIDirectory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtALIDirectory.Location = New System.Drawing.Point(6, 69)
        Me.txtALIDirectory.Margin = New System.Windows.Forms.Padding(2)
        Me.txtALIDirectory.MaxLength = 0
        Me.txtALIDirectory.Name = "txtALIDirectory"
        Me.txtALIDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtALIDirectory.Size = New System.Drawing.Size(353, 22)
        Me.txtALIDirectory.TabIndex = 5
        '
        'txtXMLFile
        '
        Me.txtXMLFile.AcceptsReturn = True
        Me.txtXMLFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtXMLFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXMLFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXMLFile.Location = New System.Drawing.Point(10, 34)
        Me.txtXMLFile.Margin = New System.Windows.Forms.Padding(2)
        Me.txtXMLFile.MaxLength = 0
        Me.txtXMLFile.Name = "txtXMLFile"
        Me.txtXMLFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXMLFile.Size = New System.Drawing.Size(353, 22)
        Me.txtXMLFile.TabIndex = 0
        '
        'txtPACFile
        '
        Me.txtPACFile.AcceptsReturn = True
        Me.txtPACFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtPACFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPACFile.Enabled = False
        Me.txtPACFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPACFile.Location = New System.Drawing.Point(6, 105)
        Me.txtPACFile.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPACFile.MaxLength = 0
        Me.txtPACFile.Name = "txtPACFile"
        Me.txtPACFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPACFile.Size = New System.Drawing.Size(353, 22)
        Me.txtPACFile.TabIndex = 2
        '
        'chkConvertPAC
        '
        Me.chkConvertPAC.BackColor = System.Drawing.SystemColors.Control
        Me.chkConvertPAC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkConvertPAC.Enabled = False
        Me.chkConvertPAC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkConvertPAC.Location = New System.Drawing.Point(6, 46)
        Me.chkConvertPAC.Margin = New System.Windows.Forms.Padding(2)
        Me.chkConvertPAC.Name = "chkConvertPAC"
        Me.chkConvertPAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkConvertPAC.Size = New System.Drawing.Size(339, 21)
        Me.chkConvertPAC.TabIndex = 1
        Me.chkConvertPAC.Text = "Convert Current Project to a PAC file for Export"
        Me.chkConvertPAC.UseVisualStyleBackColor = False
        '
        'chkWhitespace
        '
        Me.chkWhitespace.BackColor = System.Drawing.SystemColors.Control
        Me.chkWhitespace.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWhitespace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWhitespace.Location = New System.Drawing.Point(10, 75)
        Me.chkWhitespace.Margin = New System.Windows.Forms.Padding(2)
        Me.chkWhitespace.Name = "chkWhitespace"
        Me.chkWhitespace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWhitespace.Size = New System.Drawing.Size(281, 21)
        Me.chkWhitespace.TabIndex = 2
        Me.chkWhitespace.Text = "Format the XML file using white space"
        Me.chkWhitespace.UseVisualStyleBackColor = False
        '
        'chkALI
        '
        Me.chkALI.BackColor = System.Drawing.SystemColors.Control
        Me.chkALI.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkALI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkALI.Location = New System.Drawing.Point(6, 22)
        Me.chkALI.Margin = New System.Windows.Forms.Padding(2)
        Me.chkALI.Name = "chkALI"
        Me.chkALI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkALI.Size = New System.Drawing.Size(225, 21)
        Me.chkALI.TabIndex = 4
        Me.chkALI.Text = "Horizontal Alignment (.ALI file)"
        Me.chkALI.UseVisualStyleBackColor = False
        '
        'chkPAC
        '
        Me.chkPAC.BackColor = System.Drawing.SystemColors.Control
        Me.chkPAC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPAC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPAC.Location = New System.Drawing.Point(6, 22)
        Me.chkPAC.Margin = New System.Windows.Forms.Padding(2)
        Me.chkPAC.Name = "chkPAC"
        Me.chkPAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPAC.Size = New System.Drawing.Size(241, 19)
        Me.chkPAC.TabIndex = 0
        Me.chkPAC.Text = "Processed SDMS Job (.PAC file)"
        Me.chkPAC.UseVisualStyleBackColor = False
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(274, 452)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(2)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(78, 30)
        Me.Cancel.TabIndex = 5
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'OK
        '
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Location = New System.Drawing.Point(149, 452)
        Me.OK.Margin = New System.Windows.Forms.Padding(2)
        Me.OK.Name = "OK"
        Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OK.Size = New System.Drawing.Size(78, 30)
        Me.OK.TabIndex = 4
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = False
        '
        'lblALIDirectory
        '
        Me.lblALIDirectory.BackColor = System.Drawing.SystemColors.Control
        Me.lblALIDirectory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblALIDirectory.Enabled = False
        Me.lblALIDirectory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblALIDirectory.Location = New System.Drawing.Point(6, 50)
        Me.lblALIDirectory.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblALIDirectory.Name = "lblALIDirectory"
        Me.lblALIDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblALIDirectory.Size = New System.Drawing.Size(232, 18)
        Me.lblALIDirectory.TabIndex = 6
        Me.lblALIDirectory.Text = "SDMS (.ALI) Input Directory"
        '
        'lblXMLFilename
        '
        Me.lblXMLFilename.BackColor = System.Drawing.SystemColors.Control
        Me.lblXMLFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXMLFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblXMLFilename.Location = New System.Drawing.Point(6, 11)
        Me.lblXMLFilename.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblXMLFilename.Name = "lblXMLFilename"
        Me.lblXMLFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXMLFilename.Size = New System.Drawing.Size(172, 18)
        Me.lblXMLFilename.TabIndex = 10
        Me.lblXMLFilename.Text = "XML Export Filename"
        '
        'lblSDMSFilename
        '
        Me.lblSDMSFilename.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDMSFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDMSFilename.Enabled = False
        Me.lblSDMSFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSDMSFilename.Location = New System.Drawing.Point(6, 85)
        Me.lblSDMSFilename.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSDMSFilename.Name = "lblSDMSFilename"
        Me.lblSDMSFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDMSFilename.Size = New System.Drawing.Size(169, 18)
        Me.lblSDMSFilename.TabIndex = 2
        Me.lblSDMSFilename.Text = "SDMS PAC Input Filename"
        '
        'ctlALIFolderBrowse
        '
        Me.ctlALIFolderBrowse.Description = "Select Folder Containing Alignment Files (*.ALI)"
        Me.ctlALIFolderBrowse.ShowNewFolderButton = False
        '
        'dgvXML
        '
        Me.dgvXML.AllowUserToAddRows = False
        Me.dgvXML.AllowUserToDeleteRows = False
        Me.dgvXML.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvXML.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvXML.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvXML.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Export, Me.Alignment, Me.FileName})
        Me.dgvXML.Enabled = False
        Me.dgvXML.Location = New System.Drawing.Point(6, 101)
        Me.dgvXML.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvXML.MultiSelect = False
        Me.dgvXML.Name = "dgvXML"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvXML.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvXML.RowHeadersVisible = False
        Me.dgvXML.RowHeadersWidth = 25
        Me.dgvXML.RowTemplate.Height = 24
        Me.dgvXML.Size = New System.Drawing.Size(441, 140)
        Me.dgvXML.TabIndex = 7
        '
        'Export
        '
        Me.Export.HeaderText = "Export (Yes/No)"
        Me.Export.Name = "Export"
        Me.Export.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Export.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Export.Width = 80
        '
        'Alignment
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Alignment.DefaultCellStyle = DataGridViewCellStyle2
        Me.Alignment.HeaderText = "Alignment"
        Me.Alignment.Name = "Alignment"
        Me.Alignment.Width = 120
        '
        'FileName
        '
        Me.FileName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.FileName.DefaultCellStyle = DataGridViewCellStyle6
        Me.FileName.HeaderText = "File Name"
        Me.FileName.Name = "FileName"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(10, 121)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(480, 309)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(472, 280)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "SDMS Jobs"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkConvertPAC)
        Me.GroupBox2.Controls.Add(Me.chkPAC)
        Me.GroupBox2.Controls.Add(Me.txtPACFile)
        Me.GroupBox2.Controls.Add(Me.lblSDMSFilename)
        Me.GroupBox2.Controls.Add(Me.btnPACBrowse)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(454, 146)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Settings"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(472, 280)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Horizontal Alignments"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkALI)
        Me.GroupBox3.Controls.Add(Me.lblALIDirectory)
        Me.GroupBox3.Controls.Add(Me.txtALIDirectory)
        Me.GroupBox3.Controls.Add(Me.dgvXML)
        Me.GroupBox3.Controls.Add(Me.btnALIBrowse)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(454, 254)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Settings"
        '
        'frmExportXML
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(500, 495)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnXMLBrowse)
        Me.Controls.Add(Me.txtXMLFile)
        Me.Controls.Add(Me.chkWhitespace)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.lblXMLFilename)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 28)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportXML"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Export XML"
        CType(Me.dgvXML, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ctlALIFolderBrowse As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents dgvXML As System.Windows.Forms.DataGridView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Export As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Alignment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FileName As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
