<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmImportXML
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
	Public WithEvents XMLValDisp As System.Windows.Forms.TextBox
	Public WithEvents chkXMLValidate As System.Windows.Forms.CheckBox
	Public ctlPACFileSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents btnXMLBrowse As System.Windows.Forms.Button
	Public WithEvents txtXMLFile As System.Windows.Forms.TextBox
	Public WithEvents Cancel As System.Windows.Forms.Button
	Public WithEvents OK As System.Windows.Forms.Button
	Public ctlXMLFileOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lblXMLFilename As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.XMLValDisp = New System.Windows.Forms.TextBox
        Me.chkXMLValidate = New System.Windows.Forms.CheckBox
        Me.ctlPACFileSave = New System.Windows.Forms.SaveFileDialog
        Me.btnXMLBrowse = New System.Windows.Forms.Button
        Me.txtXMLFile = New System.Windows.Forms.TextBox
        Me.Cancel = New System.Windows.Forms.Button
        Me.OK = New System.Windows.Forms.Button
        Me.ctlXMLFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.lblXMLFilename = New System.Windows.Forms.Label
        Me.ctlALIFolderBrowse = New System.Windows.Forms.FolderBrowserDialog
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblALIDirectory = New System.Windows.Forms.Label
        Me.txtALIDirectory = New System.Windows.Forms.TextBox
        Me.chkALI = New System.Windows.Forms.CheckBox
        Me.btnALIBrowse = New System.Windows.Forms.Button
        Me.dgvXML = New System.Windows.Forms.DataGridView
        Me.Filename = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Alignment = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Import = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.chkALIDisplay = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkPAC = New System.Windows.Forms.CheckBox
        Me.btnPACBrowse = New System.Windows.Forms.Button
        Me.txtPACFile = New System.Windows.Forms.TextBox
        Me.lblPACFilename = New System.Windows.Forms.Label
        Me.chkPACDisplay = New System.Windows.Forms.CheckBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgvXML, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XMLValDisp
        '
        Me.XMLValDisp.AcceptsReturn = True
        Me.XMLValDisp.BackColor = System.Drawing.SystemColors.Control
        Me.XMLValDisp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.XMLValDisp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.XMLValDisp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XMLValDisp.Location = New System.Drawing.Point(231, 74)
        Me.XMLValDisp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.XMLValDisp.MaxLength = 0
        Me.XMLValDisp.Name = "XMLValDisp"
        Me.XMLValDisp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XMLValDisp.Size = New System.Drawing.Size(244, 15)
        Me.XMLValDisp.TabIndex = 3
        '
        'chkXMLValidate
        '
        Me.chkXMLValidate.BackColor = System.Drawing.SystemColors.Control
        Me.chkXMLValidate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkXMLValidate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkXMLValidate.Location = New System.Drawing.Point(8, 68)
        Me.chkXMLValidate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkXMLValidate.Name = "chkXMLValidate"
        Me.chkXMLValidate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkXMLValidate.Size = New System.Drawing.Size(292, 32)
        Me.chkXMLValidate.TabIndex = 2
        Me.chkXMLValidate.Text = "Validate the XML Import File"
        Me.chkXMLValidate.UseVisualStyleBackColor = False
        '
        'ctlPACFileSave
        '
        Me.ctlPACFileSave.Filter = "PAC Files|*.pac|All Files|*.*"
        Me.ctlPACFileSave.Title = "SDMS PAC Output FIle"
        '
        'btnXMLBrowse
        '
        Me.btnXMLBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btnXMLBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnXMLBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnXMLBrowse.Location = New System.Drawing.Point(385, 28)
        Me.btnXMLBrowse.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnXMLBrowse.Name = "btnXMLBrowse"
        Me.btnXMLBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnXMLBrowse.Size = New System.Drawing.Size(78, 28)
        Me.btnXMLBrowse.TabIndex = 1
        Me.btnXMLBrowse.Text = "Browse..."
        Me.btnXMLBrowse.UseVisualStyleBackColor = False
        '
        'txtXMLFile
        '
        Me.txtXMLFile.AcceptsReturn = True
        Me.txtXMLFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtXMLFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXMLFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXMLFile.Location = New System.Drawing.Point(8, 30)
        Me.txtXMLFile.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtXMLFile.MaxLength = 0
        Me.txtXMLFile.Name = "txtXMLFile"
        Me.txtXMLFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXMLFile.Size = New System.Drawing.Size(356, 22)
        Me.txtXMLFile.TabIndex = 0
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cancel.Location = New System.Drawing.Point(258, 501)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cancel.Size = New System.Drawing.Size(78, 30)
        Me.Cancel.TabIndex = 18
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'OK
        '
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Location = New System.Drawing.Point(158, 501)
        Me.OK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OK.Name = "OK"
        Me.OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OK.Size = New System.Drawing.Size(78, 30)
        Me.OK.TabIndex = 17
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = False
        '
        'ctlXMLFileOpen
        '
        Me.ctlXMLFileOpen.Filter = "XML Files|*.xml|All Files|*.*"
        Me.ctlXMLFileOpen.Title = "XML Input FIle"
        '
        'lblXMLFilename
        '
        Me.lblXMLFilename.BackColor = System.Drawing.SystemColors.Control
        Me.lblXMLFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblXMLFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblXMLFilename.Location = New System.Drawing.Point(8, 10)
        Me.lblXMLFilename.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblXMLFilename.Name = "lblXMLFilename"
        Me.lblXMLFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblXMLFilename.Size = New System.Drawing.Size(232, 21)
        Me.lblXMLFilename.TabIndex = 0
        Me.lblXMLFilename.Text = "XML Import Filename"
        '
        'ctlALIFolderBrowse
        '
        Me.ctlALIFolderBrowse.Description = "Select Folder Containing Alignment Files (*.ALI)"
        Me.ctlALIFolderBrowse.ShowNewFolderButton = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.chkALIDisplay)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(467, 350)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Horizontal Alignments"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dgvXML)
        Me.GroupBox4.Controls.Add(Me.btnALIBrowse)
        Me.GroupBox4.Controls.Add(Me.chkALI)
        Me.GroupBox4.Controls.Add(Me.txtALIDirectory)
        Me.GroupBox4.Controls.Add(Me.lblALIDirectory)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(450, 331)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Settings"
        '
        'lblALIDirectory
        '
        Me.lblALIDirectory.BackColor = System.Drawing.SystemColors.Control
        Me.lblALIDirectory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblALIDirectory.Enabled = False
        Me.lblALIDirectory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblALIDirectory.Location = New System.Drawing.Point(2, 54)
        Me.lblALIDirectory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblALIDirectory.Name = "lblALIDirectory"
        Me.lblALIDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblALIDirectory.Size = New System.Drawing.Size(202, 21)
        Me.lblALIDirectory.TabIndex = 9
        Me.lblALIDirectory.Text = "SDMS (.ALI) Output Directory"
        '
        'txtALIDirectory
        '
        Me.txtALIDirectory.AcceptsReturn = True
        Me.txtALIDirectory.BackColor = System.Drawing.SystemColors.Window
        Me.txtALIDirectory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtALIDirectory.Enabled = False
        Me.txtALIDirectory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtALIDirectory.Location = New System.Drawing.Point(6, 79)
        Me.txtALIDirectory.Margin = New System.Windows.Forms.Padding(4)
        Me.txtALIDirectory.MaxLength = 0
        Me.txtALIDirectory.Name = "txtALIDirectory"
        Me.txtALIDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtALIDirectory.Size = New System.Drawing.Size(336, 22)
        Me.txtALIDirectory.TabIndex = 10
        '
        'chkALI
        '
        Me.chkALI.BackColor = System.Drawing.SystemColors.Control
        Me.chkALI.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkALI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkALI.Location = New System.Drawing.Point(6, 22)
        Me.chkALI.Margin = New System.Windows.Forms.Padding(4)
        Me.chkALI.Name = "chkALI"
        Me.chkALI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkALI.Size = New System.Drawing.Size(321, 26)
        Me.chkALI.TabIndex = 8
        Me.chkALI.Text = "Horizontal Alignment (.ALI file)"
        Me.chkALI.UseVisualStyleBackColor = False
        '
        'btnALIBrowse
        '
        Me.btnALIBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btnALIBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnALIBrowse.Enabled = False
        Me.btnALIBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnALIBrowse.Location = New System.Drawing.Point(362, 76)
        Me.btnALIBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.btnALIBrowse.Name = "btnALIBrowse"
        Me.btnALIBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnALIBrowse.Size = New System.Drawing.Size(78, 28)
        Me.btnALIBrowse.TabIndex = 11
        Me.btnALIBrowse.Text = "Browse..."
        Me.btnALIBrowse.UseVisualStyleBackColor = False
        '
        'dgvXML
        '
        Me.dgvXML.AllowUserToAddRows = False
        Me.dgvXML.AllowUserToDeleteRows = False
        Me.dgvXML.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvXML.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvXML.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvXML.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Import, Me.Alignment, Me.Filename})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.MenuBar
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvXML.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvXML.Location = New System.Drawing.Point(6, 119)
        Me.dgvXML.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvXML.Name = "dgvXML"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.MenuBar
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvXML.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvXML.RowHeadersVisible = False
        Me.dgvXML.RowHeadersWidth = 30
        Me.dgvXML.RowTemplate.Height = 24
        Me.dgvXML.Size = New System.Drawing.Size(434, 170)
        Me.dgvXML.TabIndex = 12
        '
        'Filename
        '
        Me.Filename.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Filename.DefaultCellStyle = DataGridViewCellStyle5
        Me.Filename.HeaderText = "Filename"
        Me.Filename.Name = "Filename"
        '
        'Alignment
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Alignment.DefaultCellStyle = DataGridViewCellStyle3
        Me.Alignment.HeaderText = "Alignment"
        Me.Alignment.Name = "Alignment"
        Me.Alignment.ReadOnly = True
        Me.Alignment.Width = 120
        '
        'Import
        '
        Me.Import.HeaderText = "Import (Yes/No)"
        Me.Import.Name = "Import"
        Me.Import.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Import.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Import.Width = 80
        '
        'chkALIDisplay
        '
        Me.chkALIDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.chkALIDisplay.Checked = True
        Me.chkALIDisplay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkALIDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkALIDisplay.Enabled = False
        Me.chkALIDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkALIDisplay.Location = New System.Drawing.Point(14, 306)
        Me.chkALIDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.chkALIDisplay.Name = "chkALIDisplay"
        Me.chkALIDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkALIDisplay.Size = New System.Drawing.Size(475, 24)
        Me.chkALIDisplay.TabIndex = 5
        Me.chkALIDisplay.Text = "Import File and Display into Current Project or Segment"
        Me.chkALIDisplay.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(9, 108)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(475, 379)
        Me.TabControl1.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnPACBrowse)
        Me.GroupBox3.Controls.Add(Me.chkPAC)
        Me.GroupBox3.Controls.Add(Me.txtPACFile)
        Me.GroupBox3.Controls.Add(Me.lblPACFilename)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(450, 162)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'chkPAC
        '
        Me.chkPAC.BackColor = System.Drawing.SystemColors.Control
        Me.chkPAC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPAC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPAC.Location = New System.Drawing.Point(11, 25)
        Me.chkPAC.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPAC.Name = "chkPAC"
        Me.chkPAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPAC.Size = New System.Drawing.Size(321, 26)
        Me.chkPAC.TabIndex = 3
        Me.chkPAC.Text = "Processed SDMS Job (.PAC file)"
        Me.chkPAC.UseVisualStyleBackColor = False
        '
        'btnPACBrowse
        '
        Me.btnPACBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btnPACBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPACBrowse.Enabled = False
        Me.btnPACBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPACBrowse.Location = New System.Drawing.Point(365, 84)
        Me.btnPACBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPACBrowse.Name = "btnPACBrowse"
        Me.btnPACBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPACBrowse.Size = New System.Drawing.Size(78, 28)
        Me.btnPACBrowse.TabIndex = 6
        Me.btnPACBrowse.Text = "Browse..."
        Me.btnPACBrowse.UseVisualStyleBackColor = False
        '
        'txtPACFile
        '
        Me.txtPACFile.AcceptsReturn = True
        Me.txtPACFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtPACFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPACFile.Enabled = False
        Me.txtPACFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPACFile.Location = New System.Drawing.Point(9, 84)
        Me.txtPACFile.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPACFile.MaxLength = 0
        Me.txtPACFile.Name = "txtPACFile"
        Me.txtPACFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPACFile.Size = New System.Drawing.Size(336, 22)
        Me.txtPACFile.TabIndex = 5
        '
        'lblPACFilename
        '
        Me.lblPACFilename.BackColor = System.Drawing.SystemColors.Control
        Me.lblPACFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPACFilename.Enabled = False
        Me.lblPACFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPACFilename.Location = New System.Drawing.Point(8, 61)
        Me.lblPACFilename.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPACFilename.Name = "lblPACFilename"
        Me.lblPACFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPACFilename.Size = New System.Drawing.Size(258, 21)
        Me.lblPACFilename.TabIndex = 4
        '
        'chkPACDisplay
        '
        Me.chkPACDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.chkPACDisplay.Checked = True
        Me.chkPACDisplay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPACDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPACDisplay.Enabled = False
        Me.chkPACDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPACDisplay.Location = New System.Drawing.Point(18, 131)
        Me.chkPACDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPACDisplay.Name = "chkPACDisplay"
        Me.chkPACDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPACDisplay.Size = New System.Drawing.Size(431, 24)
        Me.chkPACDisplay.TabIndex = 4
        Me.chkPACDisplay.Text = "Import File and Display into Current Project or Segment"
        Me.chkPACDisplay.UseVisualStyleBackColor = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.chkPACDisplay)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(467, 350)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "SDMS Jobs"
        '
        'frmImportXML
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(492, 544)
        Me.ControlBox = False
        Me.Controls.Add(Me.XMLValDisp)
        Me.Controls.Add(Me.chkXMLValidate)
        Me.Controls.Add(Me.btnXMLBrowse)
        Me.Controls.Add(Me.txtXMLFile)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.lblXMLFilename)
        Me.Controls.Add(Me.TabControl1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 28)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportXML"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Import XML"
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.dgvXML, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ctlALIFolderBrowse As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents chkALIDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvXML As System.Windows.Forms.DataGridView
    Friend WithEvents Import As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Alignment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Filename As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents btnALIBrowse As System.Windows.Forms.Button
    Public WithEvents chkALI As System.Windows.Forms.CheckBox
    Public WithEvents txtALIDirectory As System.Windows.Forms.TextBox
    Public WithEvents lblALIDirectory As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents chkPACDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents chkPAC As System.Windows.Forms.CheckBox
    Public WithEvents btnPACBrowse As System.Windows.Forms.Button
    Public WithEvents txtPACFile As System.Windows.Forms.TextBox
    Public WithEvents lblPACFilename As System.Windows.Forms.Label
#End Region 
End Class
