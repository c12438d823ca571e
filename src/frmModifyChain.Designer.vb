<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModifyChain
#Region "Windows Form Designer generated code "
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
	Public WithEvents btnCpyChain As System.Windows.Forms.Button
	Public WithEvents btnConChain As System.Windows.Forms.Button
	Public WithEvents btnClsChain As System.Windows.Forms.Button
	Public WithEvents btnGapChain As System.Windows.Forms.Button
	Public WithEvents btnBrkChain As System.Windows.Forms.Button
	Public WithEvents btnRevChain As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModifyChain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCpyChain = New System.Windows.Forms.Button()
        Me.btnConChain = New System.Windows.Forms.Button()
        Me.btnClsChain = New System.Windows.Forms.Button()
        Me.btnGapChain = New System.Windows.Forms.Button()
        Me.btnBrkChain = New System.Windows.Forms.Button()
        Me.btnRevChain = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnCpyChain
        '
        Me.btnCpyChain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCpyChain.BackColor = System.Drawing.SystemColors.Control
        Me.btnCpyChain.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCpyChain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCpyChain.Image = CType(resources.GetObject("btnCpyChain.Image"), System.Drawing.Image)
        Me.btnCpyChain.Location = New System.Drawing.Point(182, 1)
        Me.btnCpyChain.Name = "btnCpyChain"
        Me.btnCpyChain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCpyChain.Size = New System.Drawing.Size(36, 36)
        Me.btnCpyChain.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnCpyChain, "Copy Chain")
        Me.btnCpyChain.UseVisualStyleBackColor = False
        '
        'btnConChain
        '
        Me.btnConChain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnConChain.BackColor = System.Drawing.SystemColors.Control
        Me.btnConChain.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnConChain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnConChain.Image = CType(resources.GetObject("btnConChain.Image"), System.Drawing.Image)
        Me.btnConChain.Location = New System.Drawing.Point(146, 1)
        Me.btnConChain.Name = "btnConChain"
        Me.btnConChain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnConChain.Size = New System.Drawing.Size(36, 36)
        Me.btnConChain.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnConChain, "Consolidate Chains")
        Me.btnConChain.UseVisualStyleBackColor = False
        '
        'btnClsChain
        '
        Me.btnClsChain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClsChain.BackColor = System.Drawing.SystemColors.Control
        Me.btnClsChain.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClsChain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClsChain.Image = CType(resources.GetObject("btnClsChain.Image"), System.Drawing.Image)
        Me.btnClsChain.Location = New System.Drawing.Point(110, 1)
        Me.btnClsChain.Name = "btnClsChain"
        Me.btnClsChain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClsChain.Size = New System.Drawing.Size(36, 36)
        Me.btnClsChain.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnClsChain, "Close Chain")
        Me.btnClsChain.UseVisualStyleBackColor = False
        '
        'btnGapChain
        '
        Me.btnGapChain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGapChain.BackColor = System.Drawing.SystemColors.Control
        Me.btnGapChain.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnGapChain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGapChain.Image = CType(resources.GetObject("btnGapChain.Image"), System.Drawing.Image)
        Me.btnGapChain.Location = New System.Drawing.Point(74, 1)
        Me.btnGapChain.Name = "btnGapChain"
        Me.btnGapChain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnGapChain.Size = New System.Drawing.Size(36, 36)
        Me.btnGapChain.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnGapChain, "Insert Gap")
        Me.btnGapChain.UseVisualStyleBackColor = False
        '
        'btnBrkChain
        '
        Me.btnBrkChain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBrkChain.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrkChain.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBrkChain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrkChain.Image = CType(resources.GetObject("btnBrkChain.Image"), System.Drawing.Image)
        Me.btnBrkChain.Location = New System.Drawing.Point(38, 1)
        Me.btnBrkChain.Name = "btnBrkChain"
        Me.btnBrkChain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBrkChain.Size = New System.Drawing.Size(36, 36)
        Me.btnBrkChain.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnBrkChain, "Break Chain")
        Me.btnBrkChain.UseVisualStyleBackColor = False
        '
        'btnRevChain
        '
        Me.btnRevChain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRevChain.BackColor = System.Drawing.SystemColors.Control
        Me.btnRevChain.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRevChain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRevChain.Image = CType(resources.GetObject("btnRevChain.Image"), System.Drawing.Image)
        Me.btnRevChain.Location = New System.Drawing.Point(2, 1)
        Me.btnRevChain.Name = "btnRevChain"
        Me.btnRevChain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRevChain.Size = New System.Drawing.Size(36, 36)
        Me.btnRevChain.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnRevChain, "Reverse Chain")
        Me.btnRevChain.UseVisualStyleBackColor = False
        '
        'frmModifyChain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(221, 37)
        Me.Controls.Add(Me.btnCpyChain)
        Me.Controls.Add(Me.btnConChain)
        Me.Controls.Add(Me.btnClsChain)
        Me.Controls.Add(Me.btnGapChain)
        Me.Controls.Add(Me.btnBrkChain)
        Me.Controls.Add(Me.btnRevChain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(3, 20)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmModifyChain"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Modify Chain"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
