<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSysCorr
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
	Public WithEvents txtSlpDistSclFactr As System.Windows.Forms.TextBox
	Public WithEvents txtHgtInstSclFctr As System.Windows.Forms.TextBox
	Public WithEvents cmdSysCorrOK As System.Windows.Forms.Button
	Public WithEvents cmdSysCorrCancel As System.Windows.Forms.Button
	Public WithEvents txtLvlRodConst As System.Windows.Forms.TextBox
	Public WithEvents txtLvlRodSclFctr As System.Windows.Forms.TextBox
	Public WithEvents txtOffsetConstant As System.Windows.Forms.TextBox
	Public WithEvents txtOffsetSclFctr As System.Windows.Forms.TextBox
	Public WithEvents txtStationConstant As System.Windows.Forms.TextBox
	Public WithEvents txtStationSclFctr As System.Windows.Forms.TextBox
	Public WithEvents txtHgtTargConst As System.Windows.Forms.TextBox
	Public WithEvents txtHgtInstConst As System.Windows.Forms.TextBox
	Public WithEvents txtHgtTargSclFctr As System.Windows.Forms.TextBox
	Public WithEvents txtSlopeDistConstant As System.Windows.Forms.TextBox
	Public WithEvents lblScale As System.Windows.Forms.Label
	Public WithEvents lblHgtInstrmnt As System.Windows.Forms.Label
	Public WithEvents lblLevelRod As System.Windows.Forms.Label
	Public WithEvents lblOffset As System.Windows.Forms.Label
	Public WithEvents lblStation As System.Windows.Forms.Label
	Public WithEvents lblHgtoftarget As System.Windows.Forms.Label
	Public WithEvents lblSlopeDistance As System.Windows.Forms.Label
	Public WithEvents lblConstant As System.Windows.Forms.Label
	Public WithEvents lblNote As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSlpDistSclFactr = New System.Windows.Forms.TextBox
        Me.txtHgtInstSclFctr = New System.Windows.Forms.TextBox
        Me.cmdSysCorrOK = New System.Windows.Forms.Button
        Me.cmdSysCorrCancel = New System.Windows.Forms.Button
        Me.txtLvlRodConst = New System.Windows.Forms.TextBox
        Me.txtLvlRodSclFctr = New System.Windows.Forms.TextBox
        Me.txtOffsetConstant = New System.Windows.Forms.TextBox
        Me.txtOffsetSclFctr = New System.Windows.Forms.TextBox
        Me.txtStationConstant = New System.Windows.Forms.TextBox
        Me.txtStationSclFctr = New System.Windows.Forms.TextBox
        Me.txtHgtTargConst = New System.Windows.Forms.TextBox
        Me.txtHgtInstConst = New System.Windows.Forms.TextBox
        Me.txtHgtTargSclFctr = New System.Windows.Forms.TextBox
        Me.txtSlopeDistConstant = New System.Windows.Forms.TextBox
        Me.lblScale = New System.Windows.Forms.Label
        Me.lblHgtInstrmnt = New System.Windows.Forms.Label
        Me.lblLevelRod = New System.Windows.Forms.Label
        Me.lblOffset = New System.Windows.Forms.Label
        Me.lblStation = New System.Windows.Forms.Label
        Me.lblHgtoftarget = New System.Windows.Forms.Label
        Me.lblSlopeDistance = New System.Windows.Forms.Label
        Me.lblConstant = New System.Windows.Forms.Label
        Me.lblNote = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtSlpDistSclFactr
        '
        Me.txtSlpDistSclFactr.AcceptsReturn = True
        Me.txtSlpDistSclFactr.BackColor = System.Drawing.SystemColors.Window
        Me.txtSlpDistSclFactr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSlpDistSclFactr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlpDistSclFactr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSlpDistSclFactr.Location = New System.Drawing.Point(153, 72)
        Me.txtSlpDistSclFactr.MaxLength = 9
        Me.txtSlpDistSclFactr.Name = "txtSlpDistSclFactr"
        Me.txtSlpDistSclFactr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSlpDistSclFactr.Size = New System.Drawing.Size(60, 23)
        Me.txtSlpDistSclFactr.TabIndex = 4
        Me.txtSlpDistSclFactr.Text = "1.0000000"
        '
        'txtHgtInstSclFctr
        '
        Me.txtHgtInstSclFctr.AcceptsReturn = True
        Me.txtHgtInstSclFctr.BackColor = System.Drawing.SystemColors.Window
        Me.txtHgtInstSclFctr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHgtInstSclFctr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHgtInstSclFctr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHgtInstSclFctr.Location = New System.Drawing.Point(153, 104)
        Me.txtHgtInstSclFctr.MaxLength = 9
        Me.txtHgtInstSclFctr.Name = "txtHgtInstSclFctr"
        Me.txtHgtInstSclFctr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHgtInstSclFctr.Size = New System.Drawing.Size(60, 23)
        Me.txtHgtInstSclFctr.TabIndex = 7
        Me.txtHgtInstSclFctr.Text = "1.0000000"
        '
        'cmdSysCorrOK
        '
        Me.cmdSysCorrOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSysCorrOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSysCorrOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSysCorrOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSysCorrOK.Location = New System.Drawing.Point(80, 268)
        Me.cmdSysCorrOK.Name = "cmdSysCorrOK"
        Me.cmdSysCorrOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSysCorrOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdSysCorrOK.TabIndex = 21
        Me.cmdSysCorrOK.Text = "&OK"
        Me.cmdSysCorrOK.UseVisualStyleBackColor = False
        '
        'cmdSysCorrCancel
        '
        Me.cmdSysCorrCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSysCorrCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSysCorrCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSysCorrCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSysCorrCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSysCorrCancel.Location = New System.Drawing.Point(160, 268)
        Me.cmdSysCorrCancel.Name = "cmdSysCorrCancel"
        Me.cmdSysCorrCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSysCorrCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdSysCorrCancel.TabIndex = 22
        Me.cmdSysCorrCancel.Text = "&Cancel"
        Me.cmdSysCorrCancel.UseVisualStyleBackColor = False
        '
        'txtLvlRodConst
        '
        Me.txtLvlRodConst.AcceptsReturn = True
        Me.txtLvlRodConst.BackColor = System.Drawing.SystemColors.Window
        Me.txtLvlRodConst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLvlRodConst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLvlRodConst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLvlRodConst.Location = New System.Drawing.Point(243, 232)
        Me.txtLvlRodConst.MaxLength = 5
        Me.txtLvlRodConst.Name = "txtLvlRodConst"
        Me.txtLvlRodConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLvlRodConst.Size = New System.Drawing.Size(52, 23)
        Me.txtLvlRodConst.TabIndex = 20
        Me.txtLvlRodConst.Text = "0.000"
        '
        'txtLvlRodSclFctr
        '
        Me.txtLvlRodSclFctr.AcceptsReturn = True
        Me.txtLvlRodSclFctr.BackColor = System.Drawing.SystemColors.Window
        Me.txtLvlRodSclFctr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLvlRodSclFctr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLvlRodSclFctr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLvlRodSclFctr.Location = New System.Drawing.Point(153, 232)
        Me.txtLvlRodSclFctr.MaxLength = 9
        Me.txtLvlRodSclFctr.Name = "txtLvlRodSclFctr"
        Me.txtLvlRodSclFctr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLvlRodSclFctr.Size = New System.Drawing.Size(60, 23)
        Me.txtLvlRodSclFctr.TabIndex = 19
        Me.txtLvlRodSclFctr.Text = "1.0000000"
        '
        'txtOffsetConstant
        '
        Me.txtOffsetConstant.AcceptsReturn = True
        Me.txtOffsetConstant.BackColor = System.Drawing.SystemColors.Window
        Me.txtOffsetConstant.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOffsetConstant.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOffsetConstant.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOffsetConstant.Location = New System.Drawing.Point(243, 200)
        Me.txtOffsetConstant.MaxLength = 5
        Me.txtOffsetConstant.Name = "txtOffsetConstant"
        Me.txtOffsetConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOffsetConstant.Size = New System.Drawing.Size(52, 23)
        Me.txtOffsetConstant.TabIndex = 17
        Me.txtOffsetConstant.Text = "0.000"
        '
        'txtOffsetSclFctr
        '
        Me.txtOffsetSclFctr.AcceptsReturn = True
        Me.txtOffsetSclFctr.BackColor = System.Drawing.SystemColors.Window
        Me.txtOffsetSclFctr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOffsetSclFctr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOffsetSclFctr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOffsetSclFctr.Location = New System.Drawing.Point(153, 200)
        Me.txtOffsetSclFctr.MaxLength = 9
        Me.txtOffsetSclFctr.Name = "txtOffsetSclFctr"
        Me.txtOffsetSclFctr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOffsetSclFctr.Size = New System.Drawing.Size(60, 23)
        Me.txtOffsetSclFctr.TabIndex = 16
        Me.txtOffsetSclFctr.Text = "1.0000000"
        '
        'txtStationConstant
        '
        Me.txtStationConstant.AcceptsReturn = True
        Me.txtStationConstant.BackColor = System.Drawing.SystemColors.Window
        Me.txtStationConstant.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStationConstant.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStationConstant.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStationConstant.Location = New System.Drawing.Point(243, 168)
        Me.txtStationConstant.MaxLength = 5
        Me.txtStationConstant.Name = "txtStationConstant"
        Me.txtStationConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStationConstant.Size = New System.Drawing.Size(52, 23)
        Me.txtStationConstant.TabIndex = 14
        Me.txtStationConstant.Text = "0.000"
        '
        'txtStationSclFctr
        '
        Me.txtStationSclFctr.AcceptsReturn = True
        Me.txtStationSclFctr.BackColor = System.Drawing.SystemColors.Window
        Me.txtStationSclFctr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStationSclFctr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStationSclFctr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStationSclFctr.Location = New System.Drawing.Point(153, 168)
        Me.txtStationSclFctr.MaxLength = 9
        Me.txtStationSclFctr.Name = "txtStationSclFctr"
        Me.txtStationSclFctr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStationSclFctr.Size = New System.Drawing.Size(60, 23)
        Me.txtStationSclFctr.TabIndex = 13
        Me.txtStationSclFctr.Text = "1.0000000"
        '
        'txtHgtTargConst
        '
        Me.txtHgtTargConst.AcceptsReturn = True
        Me.txtHgtTargConst.BackColor = System.Drawing.SystemColors.Window
        Me.txtHgtTargConst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHgtTargConst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHgtTargConst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHgtTargConst.Location = New System.Drawing.Point(243, 136)
        Me.txtHgtTargConst.MaxLength = 5
        Me.txtHgtTargConst.Name = "txtHgtTargConst"
        Me.txtHgtTargConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHgtTargConst.Size = New System.Drawing.Size(52, 23)
        Me.txtHgtTargConst.TabIndex = 11
        Me.txtHgtTargConst.Text = "0.000"
        '
        'txtHgtInstConst
        '
        Me.txtHgtInstConst.AcceptsReturn = True
        Me.txtHgtInstConst.BackColor = System.Drawing.SystemColors.Window
        Me.txtHgtInstConst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHgtInstConst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHgtInstConst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHgtInstConst.Location = New System.Drawing.Point(243, 104)
        Me.txtHgtInstConst.MaxLength = 5
        Me.txtHgtInstConst.Name = "txtHgtInstConst"
        Me.txtHgtInstConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHgtInstConst.Size = New System.Drawing.Size(52, 23)
        Me.txtHgtInstConst.TabIndex = 8
        Me.txtHgtInstConst.Text = "0.000"
        '
        'txtHgtTargSclFctr
        '
        Me.txtHgtTargSclFctr.AcceptsReturn = True
        Me.txtHgtTargSclFctr.BackColor = System.Drawing.SystemColors.Window
        Me.txtHgtTargSclFctr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHgtTargSclFctr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHgtTargSclFctr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHgtTargSclFctr.Location = New System.Drawing.Point(153, 136)
        Me.txtHgtTargSclFctr.MaxLength = 9
        Me.txtHgtTargSclFctr.Name = "txtHgtTargSclFctr"
        Me.txtHgtTargSclFctr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHgtTargSclFctr.Size = New System.Drawing.Size(60, 23)
        Me.txtHgtTargSclFctr.TabIndex = 10
        Me.txtHgtTargSclFctr.Text = "1.0000000"
        '
        'txtSlopeDistConstant
        '
        Me.txtSlopeDistConstant.AcceptsReturn = True
        Me.txtSlopeDistConstant.BackColor = System.Drawing.SystemColors.Window
        Me.txtSlopeDistConstant.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSlopeDistConstant.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSlopeDistConstant.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSlopeDistConstant.Location = New System.Drawing.Point(243, 72)
        Me.txtSlopeDistConstant.MaxLength = 5
        Me.txtSlopeDistConstant.Name = "txtSlopeDistConstant"
        Me.txtSlopeDistConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSlopeDistConstant.Size = New System.Drawing.Size(52, 23)
        Me.txtSlopeDistConstant.TabIndex = 5
        Me.txtSlopeDistConstant.Text = "0.000"
        '
        'lblScale
        '
        Me.lblScale.BackColor = System.Drawing.SystemColors.Control
        Me.lblScale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScale.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScale.Location = New System.Drawing.Point(132, 48)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScale.Size = New System.Drawing.Size(92, 17)
        Me.lblScale.TabIndex = 1
        Me.lblScale.Text = "Scale Factor"
        Me.lblScale.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHgtInstrmnt
        '
        Me.lblHgtInstrmnt.AutoSize = True
        Me.lblHgtInstrmnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblHgtInstrmnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHgtInstrmnt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHgtInstrmnt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHgtInstrmnt.Location = New System.Drawing.Point(7, 108)
        Me.lblHgtInstrmnt.Name = "lblHgtInstrmnt"
        Me.lblHgtInstrmnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHgtInstrmnt.Size = New System.Drawing.Size(142, 16)
        Me.lblHgtInstrmnt.TabIndex = 6
        Me.lblHgtInstrmnt.Text = "Height of  Instrument:"
        Me.lblHgtInstrmnt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLevelRod
        '
        Me.lblLevelRod.AutoSize = True
        Me.lblLevelRod.BackColor = System.Drawing.SystemColors.Control
        Me.lblLevelRod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelRod.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevelRod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLevelRod.Location = New System.Drawing.Point(73, 236)
        Me.lblLevelRod.Name = "lblLevelRod"
        Me.lblLevelRod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelRod.Size = New System.Drawing.Size(76, 16)
        Me.lblLevelRod.TabIndex = 18
        Me.lblLevelRod.Text = "Level Rod:"
        Me.lblLevelRod.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.BackColor = System.Drawing.SystemColors.Control
        Me.lblOffset.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOffset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOffset.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOffset.Location = New System.Drawing.Point(99, 204)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOffset.Size = New System.Drawing.Size(50, 16)
        Me.lblOffset.TabIndex = 15
        Me.lblOffset.Text = "Offset:"
        Me.lblOffset.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.BackColor = System.Drawing.SystemColors.Control
        Me.lblStation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStation.Location = New System.Drawing.Point(93, 172)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStation.Size = New System.Drawing.Size(56, 16)
        Me.lblStation.TabIndex = 12
        Me.lblStation.Text = "Station:"
        Me.lblStation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHgtoftarget
        '
        Me.lblHgtoftarget.AutoSize = True
        Me.lblHgtoftarget.BackColor = System.Drawing.SystemColors.Control
        Me.lblHgtoftarget.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHgtoftarget.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHgtoftarget.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHgtoftarget.Location = New System.Drawing.Point(35, 140)
        Me.lblHgtoftarget.Name = "lblHgtoftarget"
        Me.lblHgtoftarget.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHgtoftarget.Size = New System.Drawing.Size(114, 16)
        Me.lblHgtoftarget.TabIndex = 9
        Me.lblHgtoftarget.Text = "Height of Target:"
        Me.lblHgtoftarget.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSlopeDistance
        '
        Me.lblSlopeDistance.AutoSize = True
        Me.lblSlopeDistance.BackColor = System.Drawing.SystemColors.Control
        Me.lblSlopeDistance.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSlopeDistance.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSlopeDistance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSlopeDistance.Location = New System.Drawing.Point(42, 76)
        Me.lblSlopeDistance.Name = "lblSlopeDistance"
        Me.lblSlopeDistance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSlopeDistance.Size = New System.Drawing.Size(107, 16)
        Me.lblSlopeDistance.TabIndex = 3
        Me.lblSlopeDistance.Text = "Slope Distance:"
        Me.lblSlopeDistance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblConstant
        '
        Me.lblConstant.BackColor = System.Drawing.SystemColors.Control
        Me.lblConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConstant.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConstant.Location = New System.Drawing.Point(230, 48)
        Me.lblConstant.Name = "lblConstant"
        Me.lblConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConstant.Size = New System.Drawing.Size(65, 17)
        Me.lblConstant.TabIndex = 2
        Me.lblConstant.Text = "Constant"
        Me.lblConstant.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.SystemColors.Control
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNote.Location = New System.Drawing.Point(8, 8)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(275, 40)
        Me.lblNote.TabIndex = 0
        Me.lblNote.Text = "Note:  Positive scale factor is mulltiplied Negative scale factor is divided"
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmSysCorr
        '
        Me.AcceptButton = Me.cmdSysCorrOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdSysCorrCancel
        Me.ClientSize = New System.Drawing.Size(305, 302)
        Me.Controls.Add(Me.txtSlpDistSclFactr)
        Me.Controls.Add(Me.txtHgtInstSclFctr)
        Me.Controls.Add(Me.cmdSysCorrOK)
        Me.Controls.Add(Me.cmdSysCorrCancel)
        Me.Controls.Add(Me.txtLvlRodConst)
        Me.Controls.Add(Me.txtLvlRodSclFctr)
        Me.Controls.Add(Me.txtOffsetConstant)
        Me.Controls.Add(Me.txtOffsetSclFctr)
        Me.Controls.Add(Me.txtStationConstant)
        Me.Controls.Add(Me.txtStationSclFctr)
        Me.Controls.Add(Me.txtHgtTargConst)
        Me.Controls.Add(Me.txtHgtInstConst)
        Me.Controls.Add(Me.txtHgtTargSclFctr)
        Me.Controls.Add(Me.txtSlopeDistConstant)
        Me.Controls.Add(Me.lblScale)
        Me.Controls.Add(Me.lblHgtInstrmnt)
        Me.Controls.Add(Me.lblLevelRod)
        Me.Controls.Add(Me.lblOffset)
        Me.Controls.Add(Me.lblStation)
        Me.Controls.Add(Me.lblHgtoftarget)
        Me.Controls.Add(Me.lblSlopeDistance)
        Me.Controls.Add(Me.lblConstant)
        Me.Controls.Add(Me.lblNote)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSysCorr"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Systematic Corrections"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
