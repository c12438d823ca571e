<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCogoEdits
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Friend WithEvents Toolbar As System.Windows.Forms.ToolStrip
    Friend WithEvents EditsEditPoint As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditsDeletePoint As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditsEditChain As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditsModifyChain As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditsDeleteChain As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrPtAttrUpd As System.Windows.Forms.ToolStripButton
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCogoEdits))
        Me.Toolbar = New System.Windows.Forms.ToolStrip
        Me.EditsEditPoint = New System.Windows.Forms.ToolStripButton
        Me.EditsDeletePoint = New System.Windows.Forms.ToolStripButton
        Me.EditsEditChain = New System.Windows.Forms.ToolStripButton
        Me.EditsModifyChain = New System.Windows.Forms.ToolStripButton
        Me.EditsDeleteChain = New System.Windows.Forms.ToolStripButton
        Me.tbrPtAttrUpd = New System.Windows.Forms.ToolStripButton
        Me.Toolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'Toolbar
        '
        Me.Toolbar.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditsEditPoint, Me.EditsDeletePoint, Me.EditsEditChain, Me.EditsModifyChain, Me.EditsDeleteChain, Me.tbrPtAttrUpd})
        Me.Toolbar.Location = New System.Drawing.Point(0, 1)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Toolbar.Size = New System.Drawing.Size(235, 35)
        Me.Toolbar.Stretch = True
        Me.Toolbar.TabIndex = 1
        Me.Toolbar.Text = "Toolbar"
        '
        'EditsEditPoint
        '
        Me.EditsEditPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditsEditPoint.Image = CType(resources.GetObject("EditsEditPoint.Image"), System.Drawing.Image)
        Me.EditsEditPoint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EditsEditPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditsEditPoint.Name = "EditsEditPoint"
        Me.EditsEditPoint.Size = New System.Drawing.Size(32, 32)
        Me.EditsEditPoint.ToolTipText = "Edit Point"
        '
        'EditsDeletePoint
        '
        Me.EditsDeletePoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditsDeletePoint.Image = CType(resources.GetObject("EditsDeletePoint.Image"), System.Drawing.Image)
        Me.EditsDeletePoint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EditsDeletePoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditsDeletePoint.Name = "EditsDeletePoint"
        Me.EditsDeletePoint.Size = New System.Drawing.Size(32, 32)
        Me.EditsDeletePoint.ToolTipText = "Delete Point"
        '
        'EditsEditChain
        '
        Me.EditsEditChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditsEditChain.Image = CType(resources.GetObject("EditsEditChain.Image"), System.Drawing.Image)
        Me.EditsEditChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EditsEditChain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditsEditChain.Name = "EditsEditChain"
        Me.EditsEditChain.Size = New System.Drawing.Size(32, 32)
        Me.EditsEditChain.ToolTipText = "Edit Chain"
        '
        'EditsModifyChain
        '
        Me.EditsModifyChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditsModifyChain.Image = CType(resources.GetObject("EditsModifyChain.Image"), System.Drawing.Image)
        Me.EditsModifyChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EditsModifyChain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditsModifyChain.Name = "EditsModifyChain"
        Me.EditsModifyChain.Size = New System.Drawing.Size(32, 32)
        Me.EditsModifyChain.ToolTipText = "Modify Chain"
        '
        'EditsDeleteChain
        '
        Me.EditsDeleteChain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditsDeleteChain.Image = CType(resources.GetObject("EditsDeleteChain.Image"), System.Drawing.Image)
        Me.EditsDeleteChain.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EditsDeleteChain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditsDeleteChain.Name = "EditsDeleteChain"
        Me.EditsDeleteChain.Size = New System.Drawing.Size(32, 32)
        Me.EditsDeleteChain.ToolTipText = "Delete Chain"
        '
        'tbrPtAttrUpd
        '
        Me.tbrPtAttrUpd.AutoSize = False
        Me.tbrPtAttrUpd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrPtAttrUpd.Image = CType(resources.GetObject("tbrPtAttrUpd.Image"), System.Drawing.Image)
        Me.tbrPtAttrUpd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbrPtAttrUpd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrPtAttrUpd.Name = "tbrPtAttrUpd"
        Me.tbrPtAttrUpd.Size = New System.Drawing.Size(32, 32)
        Me.tbrPtAttrUpd.ToolTipText = "Global Point Attribute Update"
        '
        'frmCogoEdits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(202, 34)
        Me.Controls.Add(Me.Toolbar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCogoEdits"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "SDMS - COGO Edits"
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
