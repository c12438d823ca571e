<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCogoCalcs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCogoCalcs))
        Me.imgCogoCalcs = New System.Windows.Forms.ImageList(Me.components)
        Me.Toolbar = New System.Windows.Forms.ToolStrip
        Me.calcBearDistTwoPts = New System.Windows.Forms.ToolStripButton
        Me.calcBearDistSeriesPts = New System.Windows.Forms.ToolStripButton
        Me.calcAngleThreePts = New System.Windows.Forms.ToolStripButton
        Me.calcAngleTwoLines = New System.Windows.Forms.ToolStripButton
        Me.calcStaOff = New System.Windows.Forms.ToolStripButton
        Me.StaOffRept = New System.Windows.Forms.ToolStripButton
        Me.trnfrmPointsAndAlignments = New System.Windows.Forms.ToolStripButton
        Me.Toolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgCogoCalcs
        '
        Me.imgCogoCalcs.ImageStream = CType(resources.GetObject("imgCogoCalcs.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgCogoCalcs.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imgCogoCalcs.Images.SetKeyName(0, "")
        Me.imgCogoCalcs.Images.SetKeyName(1, "")
        Me.imgCogoCalcs.Images.SetKeyName(2, "")
        Me.imgCogoCalcs.Images.SetKeyName(3, "")
        Me.imgCogoCalcs.Images.SetKeyName(4, "")
        '
        'Toolbar
        '
        Me.Toolbar.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar.ImageList = Me.imgCogoCalcs
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.calcBearDistTwoPts, Me.calcBearDistSeriesPts, Me.calcAngleThreePts, Me.calcAngleTwoLines, Me.calcStaOff, Me.StaOffRept, Me.trnfrmPointsAndAlignments})
        Me.Toolbar.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Toolbar.Size = New System.Drawing.Size(236, 35)
        Me.Toolbar.Stretch = True
        Me.Toolbar.TabIndex = 0
        '
        'calcBearDistTwoPts
        '
        Me.calcBearDistTwoPts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.calcBearDistTwoPts.ImageIndex = 0
        Me.calcBearDistTwoPts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.calcBearDistTwoPts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.calcBearDistTwoPts.Name = "calcBearDistTwoPts"
        Me.calcBearDistTwoPts.Size = New System.Drawing.Size(32, 32)
        Me.calcBearDistTwoPts.ToolTipText = "Calculate Bearing and Distance - Two Points"
        '
        'calcBearDistSeriesPts
        '
        Me.calcBearDistSeriesPts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.calcBearDistSeriesPts.ImageIndex = 1
        Me.calcBearDistSeriesPts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.calcBearDistSeriesPts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.calcBearDistSeriesPts.Name = "calcBearDistSeriesPts"
        Me.calcBearDistSeriesPts.Size = New System.Drawing.Size(32, 32)
        Me.calcBearDistSeriesPts.ToolTipText = "Calculate Bearing and Distance for a Series of Points"
        '
        'calcAngleThreePts
        '
        Me.calcAngleThreePts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.calcAngleThreePts.ImageIndex = 2
        Me.calcAngleThreePts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.calcAngleThreePts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.calcAngleThreePts.Name = "calcAngleThreePts"
        Me.calcAngleThreePts.Size = New System.Drawing.Size(32, 32)
        Me.calcAngleThreePts.ToolTipText = "Calculate Angle between Three Points"
        '
        'calcAngleTwoLines
        '
        Me.calcAngleTwoLines.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.calcAngleTwoLines.ImageIndex = 3
        Me.calcAngleTwoLines.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.calcAngleTwoLines.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.calcAngleTwoLines.Name = "calcAngleTwoLines"
        Me.calcAngleTwoLines.Size = New System.Drawing.Size(32, 32)
        Me.calcAngleTwoLines.ToolTipText = "Calculate Angle between Two Linear Chain Segments"
        '
        'calcStaOff
        '
        Me.calcStaOff.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.calcStaOff.ImageIndex = 4
        Me.calcStaOff.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.calcStaOff.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.calcStaOff.Name = "calcStaOff"
        Me.calcStaOff.Size = New System.Drawing.Size(32, 32)
        Me.calcStaOff.ToolTipText = "Calculate Station and Offset from an Alignment"
        '
        'StaOffRept
        '
        Me.StaOffRept.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StaOffRept.Image = CType(resources.GetObject("StaOffRept.Image"), System.Drawing.Image)
        Me.StaOffRept.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.StaOffRept.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StaOffRept.Name = "StaOffRept"
        Me.StaOffRept.Size = New System.Drawing.Size(32, 32)
        Me.StaOffRept.ToolTipText = "Generate Station/Offset Report from an Alignment"
        '
        'trnfrmPointsAndAlignments
        '
        Me.trnfrmPointsAndAlignments.AutoSize = False
        Me.trnfrmPointsAndAlignments.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.trnfrmPointsAndAlignments.Image = CType(resources.GetObject("trnfrmPointsAndAlignments.Image"), System.Drawing.Image)
        Me.trnfrmPointsAndAlignments.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.trnfrmPointsAndAlignments.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.trnfrmPointsAndAlignments.Name = "trnfrmPointsAndAlignments"
        Me.trnfrmPointsAndAlignments.Size = New System.Drawing.Size(32, 32)
        Me.trnfrmPointsAndAlignments.ToolTipText = "Transform Points and Alignments"
        '
        'frmCogoCalcs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(245, 34)
        Me.Controls.Add(Me.Toolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCogoCalcs"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "SDMS - COGO Calcs"
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Toolbar As System.Windows.Forms.ToolStrip
    Friend WithEvents imgCogoCalcs As System.Windows.Forms.ImageList
    Friend WithEvents calcBearDistTwoPts As System.Windows.Forms.ToolStripButton
    Friend WithEvents calcBearDistSeriesPts As System.Windows.Forms.ToolStripButton
    Friend WithEvents calcAngleThreePts As System.Windows.Forms.ToolStripButton
    Friend WithEvents calcAngleTwoLines As System.Windows.Forms.ToolStripButton
    Friend WithEvents calcStaOff As System.Windows.Forms.ToolStripButton
    Friend WithEvents StaOffRept As System.Windows.Forms.ToolStripButton
    Friend WithEvents trnfrmPointsAndAlignments As System.Windows.Forms.ToolStripButton
End Class
