<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCogoPoints
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents imgCogoPoints As System.Windows.Forms.ImageList
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCogoPoints))
		Me.imgCogoPoints = New System.Windows.Forms.ImageList(Me.components)
		Me.Toolbar = New System.Windows.Forms.ToolStrip()
		Me.tbrPtLocation = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtDistanceDirection = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtDistanceAngle = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtDirectionsTwoPoints = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtDistancesTwoPoints = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtAlongChain = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtProjectedChain = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtIntersectionTwoChains = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtIntersectionChainAlign = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtIntersectionTwoAligns = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtchTangentTwoArcs = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtchTangentArcPointOffArc = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtchTangentArcPointOnArc = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtStationOffset = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtDivisionChain = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtAttrUpd = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtEdit = New System.Windows.Forms.ToolStripButton()
		Me.tbrPtDelete = New System.Windows.Forms.ToolStripButton()
		Me.Toolbar.SuspendLayout()
		Me.SuspendLayout()
		'
		'imgCogoPoints
		'
		Me.imgCogoPoints.ImageStream = CType(resources.GetObject("imgCogoPoints.ImageStream"),System.Windows.Forms.ImageListStreamer)
		Me.imgCogoPoints.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
		Me.imgCogoPoints.Images.SetKeyName(0, "")
		Me.imgCogoPoints.Images.SetKeyName(1, "")
		Me.imgCogoPoints.Images.SetKeyName(2, "")
		Me.imgCogoPoints.Images.SetKeyName(3, "")
		Me.imgCogoPoints.Images.SetKeyName(4, "")
		Me.imgCogoPoints.Images.SetKeyName(5, "")
		Me.imgCogoPoints.Images.SetKeyName(6, "")
		Me.imgCogoPoints.Images.SetKeyName(7, "")
		Me.imgCogoPoints.Images.SetKeyName(8, "")
		Me.imgCogoPoints.Images.SetKeyName(9, "")
		Me.imgCogoPoints.Images.SetKeyName(10, "")
		Me.imgCogoPoints.Images.SetKeyName(11, "")
		Me.imgCogoPoints.Images.SetKeyName(12, "")
		Me.imgCogoPoints.Images.SetKeyName(13, "")
		Me.imgCogoPoints.Images.SetKeyName(14, "")
		Me.imgCogoPoints.Images.SetKeyName(15, "")
		Me.imgCogoPoints.Images.SetKeyName(16, "")
		'
		'Toolbar
		'
		Me.Toolbar.Dock = System.Windows.Forms.DockStyle.None
		Me.Toolbar.ImageList = Me.imgCogoPoints
		Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me.tbrPtLocation, Me.tbrPtDistanceDirection, Me.tbrPtDistanceAngle, Me.tbrPtDirectionsTwoPoints, Me.tbrPtDistancesTwoPoints, Me.tbrPtAlongChain, Me.tbrPtProjectedChain, Me.tbrPtIntersectionTwoChains, Me.tbrPtIntersectionChainAlign, Me.tbrPtIntersectionTwoAligns, Me.tbrPtchTangentTwoArcs, Me.tbrPtchTangentArcPointOffArc, Me.tbrPtchTangentArcPointOnArc, Me.tbrPtStationOffset, Me.tbrPtDivisionChain, Me.tbrPtAttrUpd, Me.tbrPtEdit, Me.tbrPtDelete})
		Me.Toolbar.Location = New System.Drawing.Point(0, 0)
		Me.Toolbar.Name = "Toolbar"
		Me.Toolbar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
		Me.Toolbar.Size = New System.Drawing.Size(619, 35)
		Me.Toolbar.TabIndex = 0
		'
		'tbrPtLocation
		'
		Me.tbrPtLocation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtLocation.ImageIndex = 0
		Me.tbrPtLocation.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtLocation.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtLocation.Name = "tbrPtLocation"
		Me.tbrPtLocation.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtLocation.ToolTipText = "Point by Location"
		'
		'tbrPtDistanceDirection
		'
		Me.tbrPtDistanceDirection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtDistanceDirection.ImageIndex = 1
		Me.tbrPtDistanceDirection.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtDistanceDirection.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtDistanceDirection.Name = "tbrPtDistanceDirection"
		Me.tbrPtDistanceDirection.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtDistanceDirection.ToolTipText = "Point at Distance and Direction"
		'
		'tbrPtDistanceAngle
		'
		Me.tbrPtDistanceAngle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtDistanceAngle.ImageIndex = 2
		Me.tbrPtDistanceAngle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtDistanceAngle.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtDistanceAngle.Name = "tbrPtDistanceAngle"
		Me.tbrPtDistanceAngle.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtDistanceAngle.ToolTipText = "Point at Distance and Angle"
		'
		'tbrPtDirectionsTwoPoints
		'
		Me.tbrPtDirectionsTwoPoints.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtDirectionsTwoPoints.ImageIndex = 3
		Me.tbrPtDirectionsTwoPoints.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtDirectionsTwoPoints.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtDirectionsTwoPoints.Name = "tbrPtDirectionsTwoPoints"
		Me.tbrPtDirectionsTwoPoints.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtDirectionsTwoPoints.ToolTipText = "Point at Directions from Two Points"
		'
		'tbrPtDistancesTwoPoints
		'
		Me.tbrPtDistancesTwoPoints.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtDistancesTwoPoints.ImageIndex = 4
		Me.tbrPtDistancesTwoPoints.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtDistancesTwoPoints.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtDistancesTwoPoints.Name = "tbrPtDistancesTwoPoints"
		Me.tbrPtDistancesTwoPoints.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtDistancesTwoPoints.ToolTipText = "Point at Distances from Two Points"
		'
		'tbrPtAlongChain
		'
		Me.tbrPtAlongChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtAlongChain.ImageIndex = 5
		Me.tbrPtAlongChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtAlongChain.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtAlongChain.Name = "tbrPtAlongChain"
		Me.tbrPtAlongChain.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtAlongChain.ToolTipText = "Point Along Chain"
		'
		'tbrPtProjectedChain
		'
		Me.tbrPtProjectedChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtProjectedChain.ImageIndex = 6
		Me.tbrPtProjectedChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtProjectedChain.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtProjectedChain.Name = "tbrPtProjectedChain"
		Me.tbrPtProjectedChain.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtProjectedChain.ToolTipText = "Point Projected to Chain"
		'
		'tbrPtIntersectionTwoChains
		'
		Me.tbrPtIntersectionTwoChains.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtIntersectionTwoChains.ImageIndex = 7
		Me.tbrPtIntersectionTwoChains.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtIntersectionTwoChains.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtIntersectionTwoChains.Name = "tbrPtIntersectionTwoChains"
		Me.tbrPtIntersectionTwoChains.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtIntersectionTwoChains.ToolTipText = "Point at Intersection of Two Chains"
		'
		'tbrPtIntersectionChainAlign
		'
		Me.tbrPtIntersectionChainAlign.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtIntersectionChainAlign.ImageIndex = 8
		Me.tbrPtIntersectionChainAlign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtIntersectionChainAlign.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtIntersectionChainAlign.Name = "tbrPtIntersectionChainAlign"
		Me.tbrPtIntersectionChainAlign.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtIntersectionChainAlign.ToolTipText = "Point at Intersection of Chain and Alignment"
		'
		'tbrPtIntersectionTwoAligns
		'
		Me.tbrPtIntersectionTwoAligns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtIntersectionTwoAligns.ImageIndex = 9
		Me.tbrPtIntersectionTwoAligns.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtIntersectionTwoAligns.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtIntersectionTwoAligns.Name = "tbrPtIntersectionTwoAligns"
		Me.tbrPtIntersectionTwoAligns.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtIntersectionTwoAligns.ToolTipText = "Point at Intersection of Two Alignments"
		'
		'tbrPtchTangentTwoArcs
		'
		Me.tbrPtchTangentTwoArcs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtchTangentTwoArcs.ImageIndex = 10
		Me.tbrPtchTangentTwoArcs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtchTangentTwoArcs.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtchTangentTwoArcs.Name = "tbrPtchTangentTwoArcs"
		Me.tbrPtchTangentTwoArcs.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtchTangentTwoArcs.ToolTipText = "Point/Chain Tangent to Two Arc Segments"
		'
		'tbrPtchTangentArcPointOffArc
		'
		Me.tbrPtchTangentArcPointOffArc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtchTangentArcPointOffArc.ImageIndex = 11
		Me.tbrPtchTangentArcPointOffArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtchTangentArcPointOffArc.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtchTangentArcPointOffArc.Name = "tbrPtchTangentArcPointOffArc"
		Me.tbrPtchTangentArcPointOffArc.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtchTangentArcPointOffArc.ToolTipText = "Point/Chain Tangent to Arc Segment from Point off Arc Segment"
		'
		'tbrPtchTangentArcPointOnArc
		'
		Me.tbrPtchTangentArcPointOnArc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtchTangentArcPointOnArc.ImageIndex = 12
		Me.tbrPtchTangentArcPointOnArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtchTangentArcPointOnArc.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtchTangentArcPointOnArc.Name = "tbrPtchTangentArcPointOnArc"
		Me.tbrPtchTangentArcPointOnArc.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtchTangentArcPointOnArc.ToolTipText = "Point/Chain Tangent to Arc Segment from Point on Arc Segment"
		'
		'tbrPtStationOffset
		'
		Me.tbrPtStationOffset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtStationOffset.ImageIndex = 13
		Me.tbrPtStationOffset.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtStationOffset.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtStationOffset.Name = "tbrPtStationOffset"
		Me.tbrPtStationOffset.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtStationOffset.ToolTipText = "Point at Station and Offset from an Alignment"
		'
		'tbrPtDivisionChain
		'
		Me.tbrPtDivisionChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtDivisionChain.ImageIndex = 14
		Me.tbrPtDivisionChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtDivisionChain.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtDivisionChain.Name = "tbrPtDivisionChain"
		Me.tbrPtDivisionChain.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtDivisionChain.ToolTipText = "Points from Division of Chain"
		'
		'tbrPtAttrUpd
		'
		Me.tbrPtAttrUpd.AutoSize = false
		Me.tbrPtAttrUpd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtAttrUpd.Image = CType(resources.GetObject("tbrPtAttrUpd.Image"),System.Drawing.Image)
		Me.tbrPtAttrUpd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtAttrUpd.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtAttrUpd.Name = "tbrPtAttrUpd"
		Me.tbrPtAttrUpd.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtAttrUpd.ToolTipText = "Global Point Attribute Update"
		'
		'tbrPtEdit
		'
		Me.tbrPtEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtEdit.ImageIndex = 15
		Me.tbrPtEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtEdit.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtEdit.Name = "tbrPtEdit"
		Me.tbrPtEdit.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtEdit.ToolTipText = "Edit Point"
		'
		'tbrPtDelete
		'
		Me.tbrPtDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.tbrPtDelete.ImageIndex = 16
		Me.tbrPtDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.tbrPtDelete.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrPtDelete.Name = "tbrPtDelete"
		Me.tbrPtDelete.Size = New System.Drawing.Size(32, 32)
		Me.tbrPtDelete.ToolTipText = "Delete Point"
		'
		'frmCogoPoints
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSize = true
		Me.ClientSize = New System.Drawing.Size(588, 34)
		Me.Controls.Add(Me.Toolbar)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.Name = "frmCogoPoints"
		Me.ShowIcon = false
		Me.ShowInTaskbar = false
		Me.Text = "SDMS Coordinate Geometry - Points"
		Me.Toolbar.ResumeLayout(false)
		Me.Toolbar.PerformLayout
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
	Friend WithEvents tbrPtLocation As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtDistanceDirection As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtDistanceAngle As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtDirectionsTwoPoints As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtDistancesTwoPoints As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtAlongChain As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtProjectedChain As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtIntersectionTwoChains As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtIntersectionChainAlign As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtIntersectionTwoAligns As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtchTangentTwoArcs As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtchTangentArcPointOffArc As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtchTangentArcPointOnArc As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtStationOffset As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtDivisionChain As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtEdit As System.Windows.Forms.ToolStripButton
	Friend WithEvents tbrPtDelete As System.Windows.Forms.ToolStripButton
	Friend WithEvents Toolbar As System.Windows.Forms.ToolStrip
	Friend WithEvents tbrPtAttrUpd As System.Windows.Forms.ToolStripButton
#End Region
End Class
