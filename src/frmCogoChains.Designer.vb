<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCogoChains
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Toolbar As System.Windows.Forms.ToolStrip
	Friend WithEvents imgCogoChains As System.Windows.Forms.ImageList
	Friend WithEvents tbrChCreate As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChThroughPointAtDirection As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChPerpendicularToChain As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChAngleToChain As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChStationAndDirection As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChSegmentParallel As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtchTangentTwoArcs As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtchTangentArcPointOffArc As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtchTangentArcPointOnArc As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChArcCenterRadPts As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChArcRadPts As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChArcTangentTwoChains As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChArcTangentLinePoint As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChParallelChain As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChFromAlignment As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChVariableOffset As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChAlignFromChain As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChEdit As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChModify As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChDelete As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChAnnot As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrChBestFitLineArc As System.Windows.Forms.ToolStripButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCogoChains))
        Me.imgCogoChains = New System.Windows.Forms.ImageList(Me.components)
        Me.Toolbar = New System.Windows.Forms.ToolStrip
        Me.tbrChCreate = New System.Windows.Forms.ToolStripButton
        Me.tbrChThroughPointAtDirection = New System.Windows.Forms.ToolStripButton
        Me.tbrChPerpendicularToChain = New System.Windows.Forms.ToolStripButton
        Me.tbrChAngleToChain = New System.Windows.Forms.ToolStripButton
        Me.tbrChStationAndDirection = New System.Windows.Forms.ToolStripButton
        Me.tbrChSegmentParallel = New System.Windows.Forms.ToolStripButton
        Me.tbrPtchTangentTwoArcs = New System.Windows.Forms.ToolStripButton
        Me.tbrPtchTangentArcPointOffArc = New System.Windows.Forms.ToolStripButton
        Me.tbrPtchTangentArcPointOnArc = New System.Windows.Forms.ToolStripButton
        Me.tbrChArcCenterRadPts = New System.Windows.Forms.ToolStripButton
        Me.tbrChArcRadPts = New System.Windows.Forms.ToolStripButton
        Me.tbrChArcTangentTwoChains = New System.Windows.Forms.ToolStripButton
        Me.tbrChArcTangentLinePoint = New System.Windows.Forms.ToolStripButton
        Me.tbrChParallelChain = New System.Windows.Forms.ToolStripButton
        Me.tbrChFromAlignment = New System.Windows.Forms.ToolStripButton
        Me.tbrChVariableOffset = New System.Windows.Forms.ToolStripButton
        Me.tbrChAlignFromChain = New System.Windows.Forms.ToolStripButton
        Me.tbrChBestFitLineArc = New System.Windows.Forms.ToolStripButton
        Me.tbrChEdit = New System.Windows.Forms.ToolStripButton
        Me.tbrChModify = New System.Windows.Forms.ToolStripButton
        Me.tbrChAnnot = New System.Windows.Forms.ToolStripButton
        Me.tbrChDelete = New System.Windows.Forms.ToolStripButton
        Me.Toolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgCogoChains
        '
        Me.imgCogoChains.ImageStream = CType(resources.GetObject("imgCogoChains.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgCogoChains.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imgCogoChains.Images.SetKeyName(0, "")
        Me.imgCogoChains.Images.SetKeyName(1, "")
        Me.imgCogoChains.Images.SetKeyName(2, "")
        Me.imgCogoChains.Images.SetKeyName(3, "")
        Me.imgCogoChains.Images.SetKeyName(4, "")
        Me.imgCogoChains.Images.SetKeyName(5, "")
        Me.imgCogoChains.Images.SetKeyName(6, "")
        Me.imgCogoChains.Images.SetKeyName(7, "")
        Me.imgCogoChains.Images.SetKeyName(8, "")
        Me.imgCogoChains.Images.SetKeyName(9, "")
        Me.imgCogoChains.Images.SetKeyName(10, "")
        Me.imgCogoChains.Images.SetKeyName(11, "")
        Me.imgCogoChains.Images.SetKeyName(12, "")
        Me.imgCogoChains.Images.SetKeyName(13, "")
        Me.imgCogoChains.Images.SetKeyName(14, "")
        Me.imgCogoChains.Images.SetKeyName(15, "")
        Me.imgCogoChains.Images.SetKeyName(16, "")
        Me.imgCogoChains.Images.SetKeyName(17, "")
        Me.imgCogoChains.Images.SetKeyName(18, "")
        Me.imgCogoChains.Images.SetKeyName(19, "")
        '
        'Toolbar
        '
        Me.Toolbar.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar.ImageList = Me.imgCogoChains
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrChCreate, Me.tbrChThroughPointAtDirection, Me.tbrChPerpendicularToChain, Me.tbrChAngleToChain, Me.tbrChStationAndDirection, Me.tbrChSegmentParallel, Me.tbrPtchTangentTwoArcs, Me.tbrPtchTangentArcPointOffArc, Me.tbrPtchTangentArcPointOnArc, Me.tbrChArcCenterRadPts, Me.tbrChArcRadPts, Me.tbrChArcTangentTwoChains, Me.tbrChArcTangentLinePoint, Me.tbrChParallelChain, Me.tbrChFromAlignment, Me.tbrChVariableOffset, Me.tbrChAlignFromChain, Me.tbrChBestFitLineArc, Me.tbrChEdit, Me.tbrChModify, Me.tbrChAnnot, Me.tbrChDelete})
        Me.Toolbar.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Toolbar.Size = New System.Drawing.Size(747, 35)
        Me.Toolbar.TabIndex = 0
        '
        'tbrChCreate
        '
        Me.tbrChCreate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChCreate.ImageIndex = 0
        Me.tbrChCreate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChCreate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChCreate.Name = "tbrChCreate"
        Me.tbrChCreate.Size = New System.Drawing.Size(32, 32)
        Me.tbrChCreate.ToolTipText = "Create Chain from Points"
        '
        'tbrChThroughPointAtDirection
        '
        Me.tbrChThroughPointAtDirection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChThroughPointAtDirection.ImageIndex = 1
        Me.tbrChThroughPointAtDirection.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChThroughPointAtDirection.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChThroughPointAtDirection.Name = "tbrChThroughPointAtDirection"
        Me.tbrChThroughPointAtDirection.Size = New System.Drawing.Size(32, 32)
        Me.tbrChThroughPointAtDirection.ToolTipText = "Linear Segment Chain through Point at Direction"
        '
        'tbrChPerpendicularToChain
        '
        Me.tbrChPerpendicularToChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChPerpendicularToChain.ImageIndex = 2
        Me.tbrChPerpendicularToChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChPerpendicularToChain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChPerpendicularToChain.Name = "tbrChPerpendicularToChain"
        Me.tbrChPerpendicularToChain.Size = New System.Drawing.Size(32, 32)
        Me.tbrChPerpendicularToChain.ToolTipText = "Linear Segment Chain Perpendicular to Chain Segment"
        '
        'tbrChAngleToChain
        '
        Me.tbrChAngleToChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChAngleToChain.ImageIndex = 3
        Me.tbrChAngleToChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChAngleToChain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChAngleToChain.Name = "tbrChAngleToChain"
        Me.tbrChAngleToChain.Size = New System.Drawing.Size(32, 32)
        Me.tbrChAngleToChain.ToolTipText = "Linear Segment Chain at Angle to Chain Segment"
        '
        'tbrChStationAndDirection
        '
        Me.tbrChStationAndDirection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChStationAndDirection.ImageIndex = 4
        Me.tbrChStationAndDirection.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChStationAndDirection.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChStationAndDirection.Name = "tbrChStationAndDirection"
        Me.tbrChStationAndDirection.Size = New System.Drawing.Size(32, 32)
        Me.tbrChStationAndDirection.ToolTipText = "Linear Segment Chain at Station & Direction from Alignment"
        '
        'tbrChSegmentParallel
        '
        Me.tbrChSegmentParallel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChSegmentParallel.ImageIndex = 5
        Me.tbrChSegmentParallel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChSegmentParallel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChSegmentParallel.Name = "tbrChSegmentParallel"
        Me.tbrChSegmentParallel.Size = New System.Drawing.Size(32, 32)
        Me.tbrChSegmentParallel.ToolTipText = "Single Segment Chain Parallel to Chain Segment"
        '
        'tbrPtchTangentTwoArcs
        '
        Me.tbrPtchTangentTwoArcs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrPtchTangentTwoArcs.ImageIndex = 6
        Me.tbrPtchTangentTwoArcs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrPtchTangentTwoArcs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrPtchTangentTwoArcs.Name = "tbrPtchTangentTwoArcs"
        Me.tbrPtchTangentTwoArcs.Size = New System.Drawing.Size(32, 32)
        Me.tbrPtchTangentTwoArcs.Tag = "Points/Chain Tangent to Two Arc Segments"
        Me.tbrPtchTangentTwoArcs.ToolTipText = "Point/Chain Tangent to Two Arc Segments"
        '
        'tbrPtchTangentArcPointOffArc
        '
        Me.tbrPtchTangentArcPointOffArc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrPtchTangentArcPointOffArc.ImageIndex = 7
        Me.tbrPtchTangentArcPointOffArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrPtchTangentArcPointOffArc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrPtchTangentArcPointOffArc.Name = "tbrPtchTangentArcPointOffArc"
        Me.tbrPtchTangentArcPointOffArc.Size = New System.Drawing.Size(32, 32)
        Me.tbrPtchTangentArcPointOffArc.ToolTipText = "Point/Chain Tangent to Arc Segment from Point Off Arc Segment"
        '
        'tbrPtchTangentArcPointOnArc
        '
        Me.tbrPtchTangentArcPointOnArc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrPtchTangentArcPointOnArc.ImageIndex = 8
        Me.tbrPtchTangentArcPointOnArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrPtchTangentArcPointOnArc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrPtchTangentArcPointOnArc.Name = "tbrPtchTangentArcPointOnArc"
        Me.tbrPtchTangentArcPointOnArc.Size = New System.Drawing.Size(32, 32)
        Me.tbrPtchTangentArcPointOnArc.ToolTipText = "Point/Chain Tangent to Arc Segment from Point On Arc Segment"
        '
        'tbrChArcCenterRadPts
        '
        Me.tbrChArcCenterRadPts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChArcCenterRadPts.ImageIndex = 9
        Me.tbrChArcCenterRadPts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChArcCenterRadPts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChArcCenterRadPts.Name = "tbrChArcCenterRadPts"
        Me.tbrChArcCenterRadPts.Size = New System.Drawing.Size(32, 32)
        Me.tbrChArcCenterRadPts.ToolTipText = "Arc Segment Chain by Center, Radius, and End Points"
        '
        'tbrChArcRadPts
        '
        Me.tbrChArcRadPts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChArcRadPts.ImageIndex = 10
        Me.tbrChArcRadPts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChArcRadPts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChArcRadPts.Name = "tbrChArcRadPts"
        Me.tbrChArcRadPts.Size = New System.Drawing.Size(32, 32)
        Me.tbrChArcRadPts.ToolTipText = "Arc Segment Chain by Radius and End Points"
        '
        'tbrChArcTangentTwoChains
        '
        Me.tbrChArcTangentTwoChains.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChArcTangentTwoChains.ImageIndex = 11
        Me.tbrChArcTangentTwoChains.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChArcTangentTwoChains.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChArcTangentTwoChains.Name = "tbrChArcTangentTwoChains"
        Me.tbrChArcTangentTwoChains.Size = New System.Drawing.Size(32, 32)
        Me.tbrChArcTangentTwoChains.ToolTipText = "Arc Segment Chain Tangent to Two Linear Chain Segments"
        '
        'tbrChArcTangentLinePoint
        '
        Me.tbrChArcTangentLinePoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChArcTangentLinePoint.ImageIndex = 12
        Me.tbrChArcTangentLinePoint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChArcTangentLinePoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChArcTangentLinePoint.Name = "tbrChArcTangentLinePoint"
        Me.tbrChArcTangentLinePoint.Size = New System.Drawing.Size(32, 32)
        Me.tbrChArcTangentLinePoint.ToolTipText = "Arc Segment Chain Tangent to Linear Chain Segment at Point"
        '
        'tbrChParallelChain
        '
        Me.tbrChParallelChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChParallelChain.ImageIndex = 13
        Me.tbrChParallelChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChParallelChain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChParallelChain.Name = "tbrChParallelChain"
        Me.tbrChParallelChain.Size = New System.Drawing.Size(32, 32)
        Me.tbrChParallelChain.ToolTipText = "Chain Parallel to an Existing Chain"
        '
        'tbrChFromAlignment
        '
        Me.tbrChFromAlignment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChFromAlignment.ImageIndex = 14
        Me.tbrChFromAlignment.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChFromAlignment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChFromAlignment.Name = "tbrChFromAlignment"
        Me.tbrChFromAlignment.Size = New System.Drawing.Size(32, 32)
        Me.tbrChFromAlignment.ToolTipText = "Chain from an Alignment"
        '
        'tbrChVariableOffset
        '
        Me.tbrChVariableOffset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChVariableOffset.ImageIndex = 15
        Me.tbrChVariableOffset.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChVariableOffset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChVariableOffset.Name = "tbrChVariableOffset"
        Me.tbrChVariableOffset.Size = New System.Drawing.Size(32, 32)
        Me.tbrChVariableOffset.ToolTipText = "Chain at Variable Offset to an Alignment"
        '
        'tbrChAlignFromChain
        '
        Me.tbrChAlignFromChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChAlignFromChain.ImageIndex = 16
        Me.tbrChAlignFromChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChAlignFromChain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChAlignFromChain.Name = "tbrChAlignFromChain"
        Me.tbrChAlignFromChain.Size = New System.Drawing.Size(32, 32)
        Me.tbrChAlignFromChain.ToolTipText = "Horizontal Alignment from a Chain"
        '
        'tbrChBestFitLineArc
        '
        Me.tbrChBestFitLineArc.AutoSize = False
        Me.tbrChBestFitLineArc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChBestFitLineArc.Image = CType(resources.GetObject("tbrChBestFitLineArc.Image"), System.Drawing.Image)
        Me.tbrChBestFitLineArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChBestFitLineArc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChBestFitLineArc.Name = "tbrChBestFitLineArc"
        Me.tbrChBestFitLineArc.Size = New System.Drawing.Size(32, 32)
        Me.tbrChBestFitLineArc.ToolTipText = "Best Fit Line/Arc"
        '
        'tbrChEdit
        '
        Me.tbrChEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChEdit.ImageIndex = 17
        Me.tbrChEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChEdit.Name = "tbrChEdit"
        Me.tbrChEdit.Size = New System.Drawing.Size(32, 32)
        Me.tbrChEdit.ToolTipText = "Edit Chain"
        '
        'tbrChModify
        '
        Me.tbrChModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChModify.ImageIndex = 18
        Me.tbrChModify.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChModify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChModify.Name = "tbrChModify"
        Me.tbrChModify.Size = New System.Drawing.Size(32, 32)
        Me.tbrChModify.ToolTipText = "Modify Chain"
        '
        'tbrChAnnot
        '
        Me.tbrChAnnot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChAnnot.Image = CType(resources.GetObject("tbrChAnnot.Image"), System.Drawing.Image)
        Me.tbrChAnnot.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChAnnot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChAnnot.Name = "tbrChAnnot"
        Me.tbrChAnnot.Size = New System.Drawing.Size(32, 32)
        Me.tbrChAnnot.ToolTipText = "Annotate/Label/Calc Area"
        '
        'tbrChDelete
        '
        Me.tbrChDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrChDelete.ImageIndex = 19
        Me.tbrChDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrChDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrChDelete.Name = "tbrChDelete"
        Me.tbrChDelete.Size = New System.Drawing.Size(32, 32)
        Me.tbrChDelete.ToolTipText = "Delete Chain"
        '
        'frmCogoChains
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(721, 34)
        Me.Controls.Add(Me.Toolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCogoChains"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "SDMS Coordinate Geometry - Chains"
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
