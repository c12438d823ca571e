Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ChAlignFromChain
    Inherits System.Windows.Forms.Form

    Dim madechanges As Boolean 'Has there been any change to the form?
    Dim theEditFile As String 'What file was passed to open.
    Dim nTbNdx As Integer 'What table were we called from
    Dim frmMyCaller As Form 'What form called this form?
    Dim sChnID As String
    Dim sAliID As String
    Dim sSta As String
    Dim sOrigValue As String
    Dim bChk As Boolean
    Dim bUnits As Boolean
    Dim bResidual As Boolean
    Dim bChanged As Boolean
    Dim bChgResid As Boolean

    ''' <summary>
    ''' One array for each of the nine grid columns.
    ''' </summary>
    Dim sPointIDAll() As String
    Dim sPointOptionAll() As String
    Dim sGeomCodeAll() As String
    Dim sFeatureCodeAll() As String
    Dim sStationAll() As String
    Dim sResidualAll() As String
    Dim dXAll() As Double
    Dim dYAll() As Double
    Dim dZAll() As Double
    Dim NoElmsAll As Integer

    ''' <summary>
    ''' These strings are also the Point Option combo items, and a combo-column cell value must
    ''' match one of its items or the grid raises DataError, so renaming one makes existing cell
    ''' values invalid.
    ''' </summary>
    Private Const TanPnt As String = "Tangent Point"
    ''' <summary>
    ''' The Point Option combo lists these in a fixed order, with the literal "Ignore Point" in
    ''' fourth place between SprPnt and TanTan. That entry has no constant, so any code that tests
    ''' for it must spell that text exactly, and any code that works from item indexes depends on
    ''' this order.
    ''' </summary>
    Private Const CrvPnt As String = "Curve Point"
    Private Const SprPnt As String = "Spiral Point"
    Private Const TanTan As String = "Tangent/Tangent"
    Private Const TanSpr As String = "Tangent/Spiral"
    Private Const TanCrv As String = "Tangent/Curve"
    Private Const SprCrv As String = "Spiral/Curve"

    ''' <summary>
    ''' Apply, Reset and Close take tab stops 6, 7 and 8, which is their left-to-right order along
    ''' the bottom row of the form.
    ''' </summary>
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblEnterChn As System.Windows.Forms.Label
    ''' <summary>
    ''' The chain selector and cboPntSelect sit at almost the same spot, (171,34) and (175,37). The
    ''' selector is added to Controls earlier, so it draws on top whenever both are visible.
    ''' </summary>
    Friend WithEvents UsrctlSelectChainID1 As usrctlSelectChainID
    Friend WithEvents txtAlignmentID As System.Windows.Forms.TextBox
    Friend WithEvents txtBeginStation As System.Windows.Forms.TextBox
    Friend WithEvents chkForceAli As System.Windows.Forms.CheckBox
    Friend WithEvents lblAlignmentID As System.Windows.Forms.Label
    Friend WithEvents lblBeginStation As System.Windows.Forms.Label
    ''' <summary>
    ''' Users cannot add or delete rows directly, and selection is always one full row.
    ''' </summary>
    Friend WithEvents dgvChain As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' chkResidualRpt is drawn above chkDisplayReport but comes after it in tab order, 25 against
    ''' 24.
    ''' </summary>
    Friend WithEvents chkDisplayReport As System.Windows.Forms.CheckBox
    Friend WithEvents chkResidualRpt As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveSession As System.Windows.Forms.Button
    Friend WithEvents btnRecallSession As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDataSrc As System.Windows.Forms.ComboBox
    Friend WithEvents cboPntSelect As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The combo column is not marked read-only, so the user can also pick a point option here,
    ''' besides editing Station and Residual. Any value put into this column must be one of the
    ''' combo items.
    ''' </summary>
    Friend WithEvents PointOption As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PointID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Feature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GM As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Station and Residual are the only text columns left editable; the rest are read-only.
    ''' </summary>
    Friend WithEvents Station As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Station and Residual keep the default sort mode. A click on either header can therefore
    ''' reorder the rows, while every other text column is NotSortable.
    ''' </summary>
    Friend WithEvents Residual As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Coordinates live in hidden, read-only columns, so they ride along with each row without
    ''' being shown or edited.
    ''' </summary>
    Friend WithEvents Northing As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Easting As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Elevation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAppend As System.Windows.Forms.Button
    Friend WithEvents lblTol As System.Windows.Forms.Label
    ''' <summary>
    ''' txtTol is the entry box beside the "Enter Fence Tolerance" label. No default value is set
    ''' for it.
    ''' </summary>
    Friend WithEvents txtTol As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Hidden, and placed on top of txtPointID.
    ''' </summary>
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' chkEnterActive is added to Controls before this box, so it stacks above it at nearly the
    ''' same position whenever it is made visible.
    ''' </summary>
    Friend WithEvents txtPointID As System.Windows.Forms.TextBox
    Friend WithEvents lblSelectPoint As System.Windows.Forms.Label
    ''' <summary>
    ''' The menu is attached to dgvChain as a whole, so a right-click anywhere on the grid opens it.
    ''' In a DataGridView a right-click does not by itself change the current row.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemovePoint As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' No control exists until InitializeComponent runs, so any further setup in this constructor
    ''' has to come after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, and managed components
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even if disposing the components throws.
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.lblEnterChn = New System.Windows.Forms.Label()
        Me.txtAlignmentID = New System.Windows.Forms.TextBox()
        Me.txtBeginStation = New System.Windows.Forms.TextBox()
        Me.chkForceAli = New System.Windows.Forms.CheckBox()
        Me.lblAlignmentID = New System.Windows.Forms.Label()
        Me.lblBeginStation = New System.Windows.Forms.Label()
        Me.dgvChain = New System.Windows.Forms.DataGridView()
        Me.PointOption = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.PointID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Feature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Station = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Residual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Northing = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Easting = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Elevation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemovePoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkDisplayReport = New System.Windows.Forms.CheckBox()
        Me.chkResidualRpt = New System.Windows.Forms.CheckBox()
        Me.btnSaveSession = New System.Windows.Forms.Button()
        Me.btnRecallSession = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDataSrc = New System.Windows.Forms.ComboBox()
        Me.cboPntSelect = New System.Windows.Forms.ComboBox()
        Me.cdlTextEditorSave = New System.Windows.Forms.SaveFileDialog()
        Me.cdlTextEditorOpen = New System.Windows.Forms.OpenFileDialog()
        Me.btnAppend = New System.Windows.Forms.Button()
        Me.lblTol = New System.Windows.Forms.Label()
        Me.txtTol = New System.Windows.Forms.TextBox()
        Me.chkEnterActive = New System.Windows.Forms.CheckBox()
        Me.txtPointID = New System.Windows.Forms.TextBox()
        Me.lblSelectPoint = New System.Windows.Forms.Label()
        Me.UsrctlSelectChainID1 = New SDMSProcessor.usrctlSelectChainID()
        CType(Me.dgvChain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(626, 387)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 33)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(151, 387)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(87, 33)
        Me.btnReset.TabIndex = 7
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(24, 387)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(87, 33)
        Me.btnApply.TabIndex = 6
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lblEnterChn
        '
        Me.lblEnterChn.AutoSize = True
        Me.lblEnterChn.Location = New System.Drawing.Point(12, 40)
        Me.lblEnterChn.Name = "lblEnterChn"
        Me.lblEnterChn.Size = New System.Drawing.Size(159, 17)
        Me.lblEnterChn.TabIndex = 9
        Me.lblEnterChn.Text = "Select/Enter Ref. Chain:"
        '
        'txtAlignmentID
        '
        Me.txtAlignmentID.Location = New System.Drawing.Point(580, 6)
        Me.txtAlignmentID.Name = "txtAlignmentID"
        Me.txtAlignmentID.Size = New System.Drawing.Size(113, 22)
        Me.txtAlignmentID.TabIndex = 11
        '
        'txtBeginStation
        '
        Me.txtBeginStation.Location = New System.Drawing.Point(580, 37)
        Me.txtBeginStation.Name = "txtBeginStation"
        Me.txtBeginStation.Size = New System.Drawing.Size(140, 22)
        Me.txtBeginStation.TabIndex = 12
        '
        'chkForceAli
        '
        Me.chkForceAli.AutoSize = True
        Me.chkForceAli.Location = New System.Drawing.Point(465, 332)
        Me.chkForceAli.Name = "chkForceAli"
        Me.chkForceAli.Size = New System.Drawing.Size(256, 21)
        Me.chkForceAli.TabIndex = 14
        Me.chkForceAli.Text = "Force Horizontal Alignment to Chain"
        Me.chkForceAli.UseVisualStyleBackColor = True
        '
        'lblAlignmentID
        '
        Me.lblAlignmentID.AutoSize = True
        Me.lblAlignmentID.Location = New System.Drawing.Point(443, 9)
        Me.lblAlignmentID.Name = "lblAlignmentID"
        Me.lblAlignmentID.Size = New System.Drawing.Size(129, 17)
        Me.lblAlignmentID.TabIndex = 15
        Me.lblAlignmentID.Text = "Enter Alignment ID:"
        '
        'lblBeginStation
        '
        Me.lblBeginStation.AutoSize = True
        Me.lblBeginStation.Location = New System.Drawing.Point(443, 40)
        Me.lblBeginStation.Name = "lblBeginStation"
        Me.lblBeginStation.Size = New System.Drawing.Size(134, 17)
        Me.lblBeginStation.TabIndex = 16
        Me.lblBeginStation.Text = "Enter Begin Station:"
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
        Me.dgvChain.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PointOption, Me.PointID, Me.Feature, Me.GM, Me.Station, Me.Residual, Me.Northing, Me.Easting, Me.Elevation})
        Me.dgvChain.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvChain.Location = New System.Drawing.Point(15, 75)
        Me.dgvChain.MultiSelect = False
        Me.dgvChain.Name = "dgvChain"
        Me.dgvChain.RowHeadersWidth = 30
        Me.dgvChain.RowTemplate.Height = 24
        Me.dgvChain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvChain.Size = New System.Drawing.Size(705, 211)
        Me.dgvChain.TabIndex = 23
        '
        'PointOption
        '
        Me.PointOption.HeaderText = "Point Option"
        Me.PointOption.Items.AddRange(New Object() {TanPnt, CrvPnt, SprPnt, "Ignore Point", TanTan, TanSpr, TanCrv, SprCrv})
        Me.PointOption.Name = "PointOption"
        Me.PointOption.Width = 150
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
        'Feature
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Feature.DefaultCellStyle = DataGridViewCellStyle3
        Me.Feature.HeaderText = "Feature"
        Me.Feature.MaxInputLength = 16
        Me.Feature.Name = "Feature"
        Me.Feature.ReadOnly = True
        Me.Feature.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Feature.Width = 80
        '
        'GM
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.GM.DefaultCellStyle = DataGridViewCellStyle4
        Me.GM.HeaderText = "Geometry Code"
        Me.GM.Name = "GM"
        Me.GM.ReadOnly = True
        Me.GM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GM.Width = 125
        '
        'Station
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Station.DefaultCellStyle = DataGridViewCellStyle5
        Me.Station.HeaderText = "    Station"
        Me.Station.Name = "Station"
        Me.Station.Width = 110
        '
        'Residual
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Residual.DefaultCellStyle = DataGridViewCellStyle6
        Me.Residual.HeaderText = "Residual"
        Me.Residual.Name = "Residual"
        Me.Residual.Width = 90
        '
        'Northing
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Northing.DefaultCellStyle = DataGridViewCellStyle7
        Me.Northing.HeaderText = "Northing"
        Me.Northing.Name = "Northing"
        Me.Northing.ReadOnly = True
        Me.Northing.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Northing.Visible = False
        '
        'Easting
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Easting.DefaultCellStyle = DataGridViewCellStyle8
        Me.Easting.HeaderText = "Easting"
        Me.Easting.Name = "Easting"
        Me.Easting.ReadOnly = True
        Me.Easting.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Easting.Visible = False
        '
        'Elevation
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Elevation.DefaultCellStyle = DataGridViewCellStyle9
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
        'chkDisplayReport
        '
        Me.chkDisplayReport.AutoSize = True
        Me.chkDisplayReport.Location = New System.Drawing.Point(25, 357)
        Me.chkDisplayReport.Name = "chkDisplayReport"
        Me.chkDisplayReport.Size = New System.Drawing.Size(146, 21)
        Me.chkDisplayReport.TabIndex = 24
        Me.chkDisplayReport.Text = "Display HA Report"
        Me.chkDisplayReport.UseVisualStyleBackColor = True
        '
        'chkResidualRpt
        '
        Me.chkResidualRpt.AutoSize = True
        Me.chkResidualRpt.Location = New System.Drawing.Point(25, 332)
        Me.chkResidualRpt.Name = "chkResidualRpt"
        Me.chkResidualRpt.Size = New System.Drawing.Size(205, 21)
        Me.chkResidualRpt.TabIndex = 25
        Me.chkResidualRpt.Text = "Display HA Residual Report"
        Me.chkResidualRpt.UseVisualStyleBackColor = True
        '
        'btnSaveSession
        '
        Me.btnSaveSession.Location = New System.Drawing.Point(278, 387)
        Me.btnSaveSession.Name = "btnSaveSession"
        Me.btnSaveSession.Size = New System.Drawing.Size(134, 33)
        Me.btnSaveSession.TabIndex = 26
        Me.btnSaveSession.Text = "Save Session..."
        Me.btnSaveSession.UseVisualStyleBackColor = True
        '
        'btnRecallSession
        '
        Me.btnRecallSession.Location = New System.Drawing.Point(452, 386)
        Me.btnRecallSession.Name = "btnRecallSession"
        Me.btnRecallSession.Size = New System.Drawing.Size(134, 33)
        Me.btnRecallSession.TabIndex = 27
        Me.btnRecallSession.Text = "Recall Session..."
        Me.btnRecallSession.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 17)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Data Source:"
        '
        'cboDataSrc
        '
        Me.cboDataSrc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataSrc.FormattingEnabled = True
        Me.cboDataSrc.Location = New System.Drawing.Point(107, 5)
        Me.cboDataSrc.Name = "cboDataSrc"
        Me.cboDataSrc.Size = New System.Drawing.Size(147, 24)
        Me.cboDataSrc.TabIndex = 29
        '
        'cboPntSelect
        '
        Me.cboPntSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPntSelect.FormattingEnabled = True
        Me.cboPntSelect.Items.AddRange(New Object() {"Chain", "Series Of Points"})
        Me.cboPntSelect.Location = New System.Drawing.Point(175, 37)
        Me.cboPntSelect.Name = "cboPntSelect"
        Me.cboPntSelect.Size = New System.Drawing.Size(180, 24)
        Me.cboPntSelect.TabIndex = 30
        '
        'btnAppend
        '
        Me.btnAppend.Location = New System.Drawing.Point(25, 293)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(109, 28)
        Me.btnAppend.TabIndex = 32
        Me.btnAppend.Text = "Append"
        Me.btnAppend.UseVisualStyleBackColor = True
        '
        'lblTol
        '
        Me.lblTol.AutoSize = True
        Me.lblTol.Location = New System.Drawing.Point(172, 298)
        Me.lblTol.Name = "lblTol"
        Me.lblTol.Size = New System.Drawing.Size(157, 17)
        Me.lblTol.TabIndex = 33
        Me.lblTol.Text = "Enter Fence Tolerance:"
        '
        'txtTol
        '
        Me.txtTol.Location = New System.Drawing.Point(334, 297)
        Me.txtTol.Name = "txtTol"
        Me.txtTol.Size = New System.Drawing.Size(81, 22)
        Me.txtTol.TabIndex = 34
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(616, 299)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterActive.TabIndex = 37
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'txtPointID
        '
        Me.txtPointID.Location = New System.Drawing.Point(613, 297)
        Me.txtPointID.Name = "txtPointID"
        Me.txtPointID.Size = New System.Drawing.Size(107, 22)
        Me.txtPointID.TabIndex = 36
        '
        'lblSelectPoint
        '
        Me.lblSelectPoint.AutoSize = True
        Me.lblSelectPoint.Location = New System.Drawing.Point(464, 298)
        Me.lblSelectPoint.Name = "lblSelectPoint"
        Me.lblSelectPoint.Size = New System.Drawing.Size(142, 17)
        Me.lblSelectPoint.TabIndex = 35
        Me.lblSelectPoint.Text = "Select/Enter Point ID:"
        '
        'UsrctlSelectChainID1
        '
        Me.UsrctlSelectChainID1.Location = New System.Drawing.Point(171, 34)
        Me.UsrctlSelectChainID1.Name = "UsrctlSelectChainID1"
        Me.UsrctlSelectChainID1.Size = New System.Drawing.Size(106, 30)
        Me.UsrctlSelectChainID1.TabIndex = 10
        '
        'ChAlignFromChain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(745, 432)
        Me.Controls.Add(Me.chkEnterActive)
        Me.Controls.Add(Me.txtPointID)
        Me.Controls.Add(Me.lblSelectPoint)
        Me.Controls.Add(Me.txtTol)
        Me.Controls.Add(Me.lblTol)
        Me.Controls.Add(Me.btnAppend)
        Me.Controls.Add(Me.cboDataSrc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRecallSession)
        Me.Controls.Add(Me.btnSaveSession)
        Me.Controls.Add(Me.chkResidualRpt)
        Me.Controls.Add(Me.chkDisplayReport)
        Me.Controls.Add(Me.lblBeginStation)
        Me.Controls.Add(Me.lblAlignmentID)
        Me.Controls.Add(Me.chkForceAli)
        Me.Controls.Add(Me.txtBeginStation)
        Me.Controls.Add(Me.txtAlignmentID)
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
        Me.Name = "ChAlignFromChain"
        Me.Text = "Horizontal Alignment From Chain/Series of Points"
        CType(Me.dgvChain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
