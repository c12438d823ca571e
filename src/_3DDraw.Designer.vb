<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _3DDraw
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_3DDraw))
        Me.DrawToolBar = New System.Windows.Forms.ToolStrip
        Me.btnPan = New System.Windows.Forms.ToolStripButton
        Me.btnZoomIn = New System.Windows.Forms.ToolStripButton
        Me.btnZoomOut = New System.Windows.Forms.ToolStripButton
        Me.btnFit = New System.Windows.Forms.ToolStripButton
        Me.btnPrevious = New System.Windows.Forms.ToolStripButton
        Me.btnRotation = New System.Windows.Forms.ToolStripButton
        Me.cmbRenderMode = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRender = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnAutoRender = New System.Windows.Forms.ToolStripButton
        Me.cmbViewMode = New System.Windows.Forms.ToolStripComboBox
        Me.btnPrint = New System.Windows.Forms.ToolStripButton
        Me.DrawArea = New System.Windows.Forms.PictureBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ZoomInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DrawToolBar.SuspendLayout()
        CType(Me.DrawArea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DrawToolBar
        '
        Me.DrawToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DrawToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPan, Me.btnZoomIn, Me.btnZoomOut, Me.btnFit, Me.btnPrevious, Me.btnRotation, Me.cmbRenderMode, Me.ToolStripSeparator1, Me.btnRender, Me.ToolStripSeparator2, Me.btnAutoRender, Me.cmbViewMode, Me.btnPrint})
        Me.DrawToolBar.Location = New System.Drawing.Point(0, 0)
        Me.DrawToolBar.Name = "DrawToolBar"
        Me.DrawToolBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.DrawToolBar.Size = New System.Drawing.Size(632, 32)
        Me.DrawToolBar.TabIndex = 0
        Me.DrawToolBar.Text = "Draw Toolbar"
        '
        'btnPan
        '
        Me.btnPan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPan.Image = CType(resources.GetObject("btnPan.Image"), System.Drawing.Image)
        Me.btnPan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPan.Name = "btnPan"
        Me.btnPan.Size = New System.Drawing.Size(23, 29)
        Me.btnPan.Text = "Pan"
        '
        'btnZoomIn
        '
        Me.btnZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomIn.Image = CType(resources.GetObject("btnZoomIn.Image"), System.Drawing.Image)
        Me.btnZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(23, 29)
        Me.btnZoomIn.Text = "Zoom In"
        '
        'btnZoomOut
        '
        Me.btnZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnZoomOut.Image = CType(resources.GetObject("btnZoomOut.Image"), System.Drawing.Image)
        Me.btnZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(23, 29)
        Me.btnZoomOut.Text = "Zoom Out"
        '
        'btnFit
        '
        Me.btnFit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFit.Image = CType(resources.GetObject("btnFit.Image"), System.Drawing.Image)
        Me.btnFit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFit.Name = "btnFit"
        Me.btnFit.Size = New System.Drawing.Size(23, 29)
        Me.btnFit.Text = "Zoom Extents"
        Me.btnFit.ToolTipText = "Zoom Extents"
        '
        'btnPrevious
        '
        Me.btnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(23, 29)
        Me.btnPrevious.Text = "Zoom Previous"
        '
        'btnRotation
        '
        Me.btnRotation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnRotation.Image = CType(resources.GetObject("btnRotation.Image"), System.Drawing.Image)
        Me.btnRotation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRotation.Name = "btnRotation"
        Me.btnRotation.Size = New System.Drawing.Size(89, 29)
        Me.btnRotation.Text = "Rotation"
        '
        'cmbRenderMode
        '
        Me.cmbRenderMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRenderMode.Items.AddRange(New Object() {"Render Off", "Render Const", "Render Elev", "Render Trans"})
        Me.cmbRenderMode.Name = "cmbRenderMode"
        Me.cmbRenderMode.Size = New System.Drawing.Size(154, 32)
        Me.cmbRenderMode.ToolTipText = "Render Mode"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 32)
        '
        'btnRender
        '
        Me.btnRender.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnRender.Image = CType(resources.GetObject("btnRender.Image"), System.Drawing.Image)
        Me.btnRender.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRender.Name = "btnRender"
        Me.btnRender.Size = New System.Drawing.Size(126, 29)
        Me.btnRender.Text = "Render View"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 32)
        '
        'btnAutoRender
        '
        Me.btnAutoRender.CheckOnClick = True
        Me.btnAutoRender.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAutoRender.Image = CType(resources.GetObject("btnAutoRender.Image"), System.Drawing.Image)
        Me.btnAutoRender.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoRender.Name = "btnAutoRender"
        Me.btnAutoRender.Size = New System.Drawing.Size(55, 29)
        Me.btnAutoRender.Text = "Auto"
        Me.btnAutoRender.ToolTipText = "Auto Render"
        '
        'cmbViewMode
        '
        Me.cmbViewMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbViewMode.Items.AddRange(New Object() {"Top", "3D", "Left", "Right"})
        Me.cmbViewMode.Name = "cmbViewMode"
        Me.cmbViewMode.Size = New System.Drawing.Size(75, 32)
        Me.cmbViewMode.ToolTipText = "View Mode"
        Me.cmbViewMode.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrint.AutoToolTip = False
        Me.btnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(23, 29)
        Me.btnPrint.Text = "Print View"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DrawArea
        '
        Me.DrawArea.BackColor = System.Drawing.SystemColors.Window
        Me.DrawArea.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DrawArea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DrawArea.Location = New System.Drawing.Point(0, 32)
        Me.DrawArea.Margin = New System.Windows.Forms.Padding(2)
        Me.DrawArea.Name = "DrawArea"
        Me.DrawArea.Size = New System.Drawing.Size(632, 408)
        Me.DrawArea.TabIndex = 1
        Me.DrawArea.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomInToolStripMenuItem, Me.ZoomOutToolStripMenuItem, Me.ZoomPreviousToolStripMenuItem, Me.FitToolStripMenuItem, Me.ZoomWindowToolStripMenuItem, Me.PanToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(232, 172)
        '
        'ZoomInToolStripMenuItem
        '
        Me.ZoomInToolStripMenuItem.Name = "ZoomInToolStripMenuItem"
        Me.ZoomInToolStripMenuItem.Size = New System.Drawing.Size(231, 28)
        Me.ZoomInToolStripMenuItem.Text = "Zoom In"
        '
        'ZoomOutToolStripMenuItem
        '
        Me.ZoomOutToolStripMenuItem.Name = "ZoomOutToolStripMenuItem"
        Me.ZoomOutToolStripMenuItem.Size = New System.Drawing.Size(231, 28)
        Me.ZoomOutToolStripMenuItem.Text = "Zoom Out"
        '
        'ZoomPreviousToolStripMenuItem
        '
        Me.ZoomPreviousToolStripMenuItem.Name = "ZoomPreviousToolStripMenuItem"
        Me.ZoomPreviousToolStripMenuItem.Size = New System.Drawing.Size(231, 28)
        Me.ZoomPreviousToolStripMenuItem.Text = "Zoom Previous"
        '
        'FitToolStripMenuItem
        '
        Me.FitToolStripMenuItem.Name = "FitToolStripMenuItem"
        Me.FitToolStripMenuItem.Size = New System.Drawing.Size(231, 28)
        Me.FitToolStripMenuItem.Text = "Zoom Extents"
        '
        'ZoomWindowToolStripMenuItem
        '
        Me.ZoomWindowToolStripMenuItem.Name = "ZoomWindowToolStripMenuItem"
        Me.ZoomWindowToolStripMenuItem.Size = New System.Drawing.Size(231, 28)
        Me.ZoomWindowToolStripMenuItem.Text = "Zoom Window"
        '
        'PanToolStripMenuItem
        '
        Me.PanToolStripMenuItem.Name = "PanToolStripMenuItem"
        Me.PanToolStripMenuItem.Size = New System.Drawing.Size(231, 28)
        Me.PanToolStripMenuItem.Text = "Zoom / Pan"
        '
        '_3DDraw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(632, 440)
        Me.Controls.Add(Me.DrawArea)
        Me.Controls.Add(Me.DrawToolBar)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "_3DDraw"
        Me.Text = "1"
        Me.DrawToolBar.ResumeLayout(False)
        Me.DrawToolBar.PerformLayout()
        CType(Me.DrawArea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DrawToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFit As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmbViewMode As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents DrawArea As System.Windows.Forms.PictureBox
    Friend WithEvents cmbRenderMode As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomPreviousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRotation As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPan As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRender As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAutoRender As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

End Class
