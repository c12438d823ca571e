<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportFilters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblExportFiltersFile = New System.Windows.Forms.Label
        Me.txtExportFiltersFile = New System.Windows.Forms.TextBox
        Me.cmdExportFiltersBrowse = New System.Windows.Forms.Button
        Me.cdlExportFiltersFile = New System.Windows.Forms.SaveFileDialog
        Me.grdExportFilters = New System.Windows.Forms.DataGridView
        Me.ApplyColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.TypeColumn = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.TagColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OperatorColumn = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ResponseColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gbxExportFilters = New System.Windows.Forms.GroupBox
        Me.cmdExportFiltersRemove = New System.Windows.Forms.Button
        Me.cmdExportFiltersAdd = New System.Windows.Forms.Button
        Me.cmdExportFiltersNone = New System.Windows.Forms.Button
        Me.cmdExportFiltersAll = New System.Windows.Forms.Button
        Me.cmdExportFiltersOK = New System.Windows.Forms.Button
        Me.cmdExportFiltersCancel = New System.Windows.Forms.Button
        Me.gbxExportFiltersOptions = New System.Windows.Forms.GroupBox
        Me.chkExportFiltersSort = New System.Windows.Forms.CheckBox
        Me.chkExportFiltersV = New System.Windows.Forms.CheckBox
        Me.chkExportFiltersH = New System.Windows.Forms.CheckBox
        Me.grdExportFiltersDelimited = New System.Windows.Forms.DataGridView
        Me.PointName = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Easting = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Northing = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Elevation = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Feature = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.PtDesc = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.gbxExportFiltersDelimited = New System.Windows.Forms.GroupBox
        Me.txtExportFiltersDelimiter = New System.Windows.Forms.TextBox
        Me.lblExportFiltersDelimiter = New System.Windows.Forms.Label
        Me.chkExportFiltersCoordSys = New System.Windows.Forms.CheckBox
        CType(Me.grdExportFilters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxExportFilters.SuspendLayout()
        Me.gbxExportFiltersOptions.SuspendLayout()
        CType(Me.grdExportFiltersDelimited, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxExportFiltersDelimited.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblExportFiltersFile
        '
        Me.lblExportFiltersFile.AutoSize = True
        Me.lblExportFiltersFile.Location = New System.Drawing.Point(12, 9)
        Me.lblExportFiltersFile.Name = "lblExportFiltersFile"
        Me.lblExportFiltersFile.Size = New System.Drawing.Size(26, 13)
        Me.lblExportFiltersFile.TabIndex = 0
        Me.lblExportFiltersFile.Text = "File:"
        '
        'txtExportFiltersFile
        '
        Me.txtExportFiltersFile.Location = New System.Drawing.Point(12, 25)
        Me.txtExportFiltersFile.Name = "txtExportFiltersFile"
        Me.txtExportFiltersFile.Size = New System.Drawing.Size(321, 20)
        Me.txtExportFiltersFile.TabIndex = 1
        '
        'cmdExportFiltersBrowse
        '
        Me.cmdExportFiltersBrowse.Location = New System.Drawing.Point(339, 24)
        Me.cmdExportFiltersBrowse.Name = "cmdExportFiltersBrowse"
        Me.cmdExportFiltersBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdExportFiltersBrowse.TabIndex = 2
        Me.cmdExportFiltersBrowse.Text = "&Browse..."
        Me.cmdExportFiltersBrowse.UseVisualStyleBackColor = True
        '
        'grdExportFilters
        '
        Me.grdExportFilters.AllowUserToAddRows = False
        Me.grdExportFilters.AllowUserToDeleteRows = False
        Me.grdExportFilters.AllowUserToResizeRows = False
        Me.grdExportFilters.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdExportFilters.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdExportFilters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdExportFilters.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ApplyColumn, Me.TypeColumn, Me.TagColumn, Me.OperatorColumn, Me.ResponseColumn})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdExportFilters.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdExportFilters.Location = New System.Drawing.Point(6, 19)
        Me.grdExportFilters.MultiSelect = False
        Me.grdExportFilters.Name = "grdExportFilters"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdExportFilters.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdExportFilters.RowHeadersWidth = 25
        Me.grdExportFilters.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdExportFilters.Size = New System.Drawing.Size(390, 87)
        Me.grdExportFilters.TabIndex = 12
        '
        'ApplyColumn
        '
        Me.ApplyColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ApplyColumn.DataPropertyName = "Apply"
        Me.ApplyColumn.HeaderText = "Apply"
        Me.ApplyColumn.Name = "ApplyColumn"
        Me.ApplyColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ApplyColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ApplyColumn.Width = 58
        '
        'TypeColumn
        '
        Me.TypeColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TypeColumn.DataPropertyName = "Type"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TypeColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.TypeColumn.HeaderText = "Type"
        Me.TypeColumn.Items.AddRange(New Object() {"Point", "Tag", "Chain"})
        Me.TypeColumn.MaxDropDownItems = 3
        Me.TypeColumn.Name = "TypeColumn"
        Me.TypeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TypeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.TypeColumn.Width = 56
        '
        'TagColumn
        '
        Me.TagColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TagColumn.DataPropertyName = "Tag"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TagColumn.DefaultCellStyle = DataGridViewCellStyle3
        Me.TagColumn.HeaderText = "Tag"
        Me.TagColumn.Name = "TagColumn"
        Me.TagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TagColumn.Width = 51
        '
        'OperatorColumn
        '
        Me.OperatorColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.OperatorColumn.DataPropertyName = "Operator"
        Me.OperatorColumn.HeaderText = "Operator"
        Me.OperatorColumn.Items.AddRange(New Object() {"=", "<>", ">", "<", ">=", "<=", "ALL"})
        Me.OperatorColumn.MaxDropDownItems = 7
        Me.OperatorColumn.Name = "OperatorColumn"
        Me.OperatorColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OperatorColumn.Width = 54
        '
        'ResponseColumn
        '
        Me.ResponseColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ResponseColumn.DataPropertyName = "Response"
        Me.ResponseColumn.HeaderText = "Response"
        Me.ResponseColumn.Name = "ResponseColumn"
        Me.ResponseColumn.Width = 125
        '
        'gbxExportFilters
        '
        Me.gbxExportFilters.Controls.Add(Me.cmdExportFiltersRemove)
        Me.gbxExportFilters.Controls.Add(Me.cmdExportFiltersAdd)
        Me.gbxExportFilters.Controls.Add(Me.cmdExportFiltersNone)
        Me.gbxExportFilters.Controls.Add(Me.cmdExportFiltersAll)
        Me.gbxExportFilters.Controls.Add(Me.grdExportFilters)
        Me.gbxExportFilters.Location = New System.Drawing.Point(12, 180)
        Me.gbxExportFilters.Name = "gbxExportFilters"
        Me.gbxExportFilters.Size = New System.Drawing.Size(402, 141)
        Me.gbxExportFilters.TabIndex = 11
        Me.gbxExportFilters.TabStop = False
        Me.gbxExportFilters.Text = "Filters"
        '
        'cmdExportFiltersRemove
        '
        Me.cmdExportFiltersRemove.Location = New System.Drawing.Point(249, 112)
        Me.cmdExportFiltersRemove.Name = "cmdExportFiltersRemove"
        Me.cmdExportFiltersRemove.Size = New System.Drawing.Size(75, 23)
        Me.cmdExportFiltersRemove.TabIndex = 16
        Me.cmdExportFiltersRemove.Text = "&Remove"
        Me.cmdExportFiltersRemove.UseVisualStyleBackColor = True
        '
        'cmdExportFiltersAdd
        '
        Me.cmdExportFiltersAdd.Location = New System.Drawing.Point(168, 112)
        Me.cmdExportFiltersAdd.Name = "cmdExportFiltersAdd"
        Me.cmdExportFiltersAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdExportFiltersAdd.TabIndex = 15
        Me.cmdExportFiltersAdd.Text = "A&dd"
        Me.cmdExportFiltersAdd.UseVisualStyleBackColor = True
        '
        'cmdExportFiltersNone
        '
        Me.cmdExportFiltersNone.Location = New System.Drawing.Point(87, 112)
        Me.cmdExportFiltersNone.Name = "cmdExportFiltersNone"
        Me.cmdExportFiltersNone.Size = New System.Drawing.Size(75, 23)
        Me.cmdExportFiltersNone.TabIndex = 14
        Me.cmdExportFiltersNone.Text = "Apply &None"
        Me.cmdExportFiltersNone.UseVisualStyleBackColor = True
        '
        'cmdExportFiltersAll
        '
        Me.cmdExportFiltersAll.Location = New System.Drawing.Point(6, 112)
        Me.cmdExportFiltersAll.Name = "cmdExportFiltersAll"
        Me.cmdExportFiltersAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdExportFiltersAll.TabIndex = 13
        Me.cmdExportFiltersAll.Text = "Apply &All"
        Me.cmdExportFiltersAll.UseVisualStyleBackColor = True
        '
        'cmdExportFiltersOK
        '
        Me.cmdExportFiltersOK.Location = New System.Drawing.Point(258, 327)
        Me.cmdExportFiltersOK.Name = "cmdExportFiltersOK"
        Me.cmdExportFiltersOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdExportFiltersOK.TabIndex = 18
        Me.cmdExportFiltersOK.Text = "&OK"
        Me.cmdExportFiltersOK.UseVisualStyleBackColor = True
        '
        'cmdExportFiltersCancel
        '
        Me.cmdExportFiltersCancel.Location = New System.Drawing.Point(339, 327)
        Me.cmdExportFiltersCancel.Name = "cmdExportFiltersCancel"
        Me.cmdExportFiltersCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdExportFiltersCancel.TabIndex = 19
        Me.cmdExportFiltersCancel.Text = "&Cancel"
        Me.cmdExportFiltersCancel.UseVisualStyleBackColor = True
        '
        'gbxExportFiltersOptions
        '
        Me.gbxExportFiltersOptions.Controls.Add(Me.chkExportFiltersSort)
        Me.gbxExportFiltersOptions.Controls.Add(Me.chkExportFiltersV)
        Me.gbxExportFiltersOptions.Controls.Add(Me.chkExportFiltersH)
        Me.gbxExportFiltersOptions.Location = New System.Drawing.Point(12, 53)
        Me.gbxExportFiltersOptions.Name = "gbxExportFiltersOptions"
        Me.gbxExportFiltersOptions.Size = New System.Drawing.Size(402, 41)
        Me.gbxExportFiltersOptions.TabIndex = 3
        Me.gbxExportFiltersOptions.TabStop = False
        Me.gbxExportFiltersOptions.Text = "File Options"
        '
        'chkExportFiltersSort
        '
        Me.chkExportFiltersSort.AutoSize = True
        Me.chkExportFiltersSort.Location = New System.Drawing.Point(339, 19)
        Me.chkExportFiltersSort.Name = "chkExportFiltersSort"
        Me.chkExportFiltersSort.Size = New System.Drawing.Size(57, 17)
        Me.chkExportFiltersSort.TabIndex = 6
        Me.chkExportFiltersSort.Text = "&Sorted"
        Me.chkExportFiltersSort.UseVisualStyleBackColor = True
        '
        'chkExportFiltersV
        '
        Me.chkExportFiltersV.AutoSize = True
        Me.chkExportFiltersV.Checked = True
        Me.chkExportFiltersV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExportFiltersV.Location = New System.Drawing.Point(178, 19)
        Me.chkExportFiltersV.Name = "chkExportFiltersV"
        Me.chkExportFiltersV.Size = New System.Drawing.Size(120, 17)
        Me.chkExportFiltersV.TabIndex = 5
        Me.chkExportFiltersV.Text = "&Vertical Coordinates"
        Me.chkExportFiltersV.UseVisualStyleBackColor = True
        '
        'chkExportFiltersH
        '
        Me.chkExportFiltersH.AutoSize = True
        Me.chkExportFiltersH.Checked = True
        Me.chkExportFiltersH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExportFiltersH.Location = New System.Drawing.Point(6, 19)
        Me.chkExportFiltersH.Name = "chkExportFiltersH"
        Me.chkExportFiltersH.Size = New System.Drawing.Size(132, 17)
        Me.chkExportFiltersH.TabIndex = 4
        Me.chkExportFiltersH.Text = "&Horizontal Coordinates"
        Me.chkExportFiltersH.UseVisualStyleBackColor = True
        '
        'grdExportFiltersDelimited
        '
        Me.grdExportFiltersDelimited.AllowUserToAddRows = False
        Me.grdExportFiltersDelimited.AllowUserToDeleteRows = False
        Me.grdExportFiltersDelimited.AllowUserToOrderColumns = True
        Me.grdExportFiltersDelimited.AllowUserToResizeColumns = False
        Me.grdExportFiltersDelimited.AllowUserToResizeRows = False
        Me.grdExportFiltersDelimited.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdExportFiltersDelimited.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdExportFiltersDelimited.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdExportFiltersDelimited.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdExportFiltersDelimited.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PointName, Me.Easting, Me.Northing, Me.Elevation, Me.Feature, Me.PtDesc})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdExportFiltersDelimited.DefaultCellStyle = DataGridViewCellStyle6
        Me.grdExportFiltersDelimited.Location = New System.Drawing.Point(132, 19)
        Me.grdExportFiltersDelimited.Name = "grdExportFiltersDelimited"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdExportFiltersDelimited.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdExportFiltersDelimited.RowHeadersWidth = 65
        Me.grdExportFiltersDelimited.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.grdExportFiltersDelimited.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdExportFiltersDelimited.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdExportFiltersDelimited.ShowCellErrors = False
        Me.grdExportFiltersDelimited.ShowCellToolTips = False
        Me.grdExportFiltersDelimited.ShowEditingIcon = False
        Me.grdExportFiltersDelimited.ShowRowErrors = False
        Me.grdExportFiltersDelimited.Size = New System.Drawing.Size(243, 48)
        Me.grdExportFiltersDelimited.TabIndex = 10
        '
        'PointName
        '
        Me.PointName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.PointName.HeaderText = "PN:"
        Me.PointName.Name = "PointName"
        Me.PointName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PointName.ToolTipText = "Point Name"
        Me.PointName.Width = 29
        '
        'Easting
        '
        Me.Easting.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Easting.HeaderText = "XX:"
        Me.Easting.Name = "Easting"
        Me.Easting.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Easting.ToolTipText = "Easting Coordinate"
        Me.Easting.Width = 29
        '
        'Northing
        '
        Me.Northing.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Northing.HeaderText = "YY:"
        Me.Northing.Name = "Northing"
        Me.Northing.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Northing.ToolTipText = "Northing Coordinate"
        Me.Northing.Width = 29
        '
        'Elevation
        '
        Me.Elevation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Elevation.HeaderText = "ZZ:"
        Me.Elevation.Name = "Elevation"
        Me.Elevation.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Elevation.ToolTipText = "Elevation"
        Me.Elevation.Width = 29
        '
        'Feature
        '
        Me.Feature.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Feature.HeaderText = "FE:"
        Me.Feature.Name = "Feature"
        Me.Feature.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Feature.ToolTipText = "Feature Code"
        Me.Feature.Width = 29
        '
        'PtDesc
        '
        Me.PtDesc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.PtDesc.HeaderText = "PD:"
        Me.PtDesc.Name = "PtDesc"
        Me.PtDesc.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PtDesc.ToolTipText = "Point Description"
        Me.PtDesc.Width = 29
        '
        'gbxExportFiltersDelimited
        '
        Me.gbxExportFiltersDelimited.Controls.Add(Me.txtExportFiltersDelimiter)
        Me.gbxExportFiltersDelimited.Controls.Add(Me.lblExportFiltersDelimiter)
        Me.gbxExportFiltersDelimited.Controls.Add(Me.grdExportFiltersDelimited)
        Me.gbxExportFiltersDelimited.Location = New System.Drawing.Point(12, 100)
        Me.gbxExportFiltersDelimited.Name = "gbxExportFiltersDelimited"
        Me.gbxExportFiltersDelimited.Size = New System.Drawing.Size(402, 74)
        Me.gbxExportFiltersDelimited.TabIndex = 7
        Me.gbxExportFiltersDelimited.TabStop = False
        Me.gbxExportFiltersDelimited.Text = "Delimited File Options"
        '
        'txtExportFiltersDelimiter
        '
        Me.txtExportFiltersDelimiter.Location = New System.Drawing.Point(84, 33)
        Me.txtExportFiltersDelimiter.MaxLength = 1
        Me.txtExportFiltersDelimiter.Name = "txtExportFiltersDelimiter"
        Me.txtExportFiltersDelimiter.Size = New System.Drawing.Size(20, 20)
        Me.txtExportFiltersDelimiter.TabIndex = 9
        Me.txtExportFiltersDelimiter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblExportFiltersDelimiter
        '
        Me.lblExportFiltersDelimiter.AutoSize = True
        Me.lblExportFiltersDelimiter.Location = New System.Drawing.Point(28, 36)
        Me.lblExportFiltersDelimiter.Name = "lblExportFiltersDelimiter"
        Me.lblExportFiltersDelimiter.Size = New System.Drawing.Size(50, 13)
        Me.lblExportFiltersDelimiter.TabIndex = 8
        Me.lblExportFiltersDelimiter.Text = "Delimiter:"
        '
        'chkExportFiltersCoordSys
        '
        Me.chkExportFiltersCoordSys.AutoSize = True
        Me.chkExportFiltersCoordSys.Location = New System.Drawing.Point(12, 333)
        Me.chkExportFiltersCoordSys.Name = "chkExportFiltersCoordSys"
        Me.chkExportFiltersCoordSys.Size = New System.Drawing.Size(189, 17)
        Me.chkExportFiltersCoordSys.TabIndex = 17
        Me.chkExportFiltersCoordSys.Text = "Change Output Coordinate System"
        Me.chkExportFiltersCoordSys.UseVisualStyleBackColor = True
        '
        'frmExportFilters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 362)
        Me.Controls.Add(Me.chkExportFiltersCoordSys)
        Me.Controls.Add(Me.gbxExportFiltersOptions)
        Me.Controls.Add(Me.gbxExportFiltersDelimited)
        Me.Controls.Add(Me.cmdExportFiltersCancel)
        Me.Controls.Add(Me.cmdExportFiltersOK)
        Me.Controls.Add(Me.gbxExportFilters)
        Me.Controls.Add(Me.cmdExportFiltersBrowse)
        Me.Controls.Add(Me.txtExportFiltersFile)
        Me.Controls.Add(Me.lblExportFiltersFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportFilters"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Filters"
        CType(Me.grdExportFilters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxExportFilters.ResumeLayout(False)
        Me.gbxExportFiltersOptions.ResumeLayout(False)
        Me.gbxExportFiltersOptions.PerformLayout()
        CType(Me.grdExportFiltersDelimited, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxExportFiltersDelimited.ResumeLayout(False)
        Me.gbxExportFiltersDelimited.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExportFiltersFile As System.Windows.Forms.Label
    Friend WithEvents txtExportFiltersFile As System.Windows.Forms.TextBox
    Friend WithEvents cmdExportFiltersBrowse As System.Windows.Forms.Button
    Friend WithEvents cdlExportFiltersFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents grdExportFilters As System.Windows.Forms.DataGridView
    Friend WithEvents gbxExportFilters As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExportFiltersRemove As System.Windows.Forms.Button
    Friend WithEvents cmdExportFiltersAdd As System.Windows.Forms.Button
    Friend WithEvents cmdExportFiltersNone As System.Windows.Forms.Button
    Friend WithEvents cmdExportFiltersAll As System.Windows.Forms.Button
    Friend WithEvents cmdExportFiltersOK As System.Windows.Forms.Button
    Friend WithEvents cmdExportFiltersCancel As System.Windows.Forms.Button
    Friend WithEvents gbxExportFiltersOptions As System.Windows.Forms.GroupBox
    Friend WithEvents chkExportFiltersV As System.Windows.Forms.CheckBox
    Friend WithEvents chkExportFiltersH As System.Windows.Forms.CheckBox
    Friend WithEvents chkExportFiltersSort As System.Windows.Forms.CheckBox
    Friend WithEvents grdExportFiltersDelimited As System.Windows.Forms.DataGridView
    Friend WithEvents PointName As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Easting As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Northing As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Elevation As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Feature As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PtDesc As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents gbxExportFiltersDelimited As System.Windows.Forms.GroupBox
    Friend WithEvents txtExportFiltersDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents lblExportFiltersDelimiter As System.Windows.Forms.Label
    Friend WithEvents ApplyColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TypeColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents TagColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OperatorColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ResponseColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkExportFiltersCoordSys As System.Windows.Forms.CheckBox
End Class
