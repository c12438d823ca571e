<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeConflict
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
        Me.pnlMergeConflictContainer = New System.Windows.Forms.Panel()
        Me.tlpMergeConflictFile = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpMergeConflictDesc = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpMergeConflictVert = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpMergeConflictHor = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMergeConflict = New System.Windows.Forms.Label()
        Me.cmdMergeConflictOK = New System.Windows.Forms.Button()
        Me.cmdMergeConflictCancel = New System.Windows.Forms.Button()
        Me.pnlMergeConflictContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMergeConflictContainer
        '
        Me.pnlMergeConflictContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMergeConflictContainer.AutoScroll = True
        Me.pnlMergeConflictContainer.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMergeConflictContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMergeConflictContainer.Controls.Add(Me.tlpMergeConflictFile)
        Me.pnlMergeConflictContainer.Controls.Add(Me.tlpMergeConflictDesc)
        Me.pnlMergeConflictContainer.Controls.Add(Me.tlpMergeConflictVert)
        Me.pnlMergeConflictContainer.Controls.Add(Me.tlpMergeConflictHor)
        Me.pnlMergeConflictContainer.Location = New System.Drawing.Point(12, 25)
        Me.pnlMergeConflictContainer.Name = "pnlMergeConflictContainer"
        Me.pnlMergeConflictContainer.Size = New System.Drawing.Size(492, 342)
        Me.pnlMergeConflictContainer.TabIndex = 0
        '
        'tlpMergeConflictFile
        '
        Me.tlpMergeConflictFile.AutoSize = True
        Me.tlpMergeConflictFile.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tlpMergeConflictFile.ColumnCount = 1
        Me.tlpMergeConflictFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMergeConflictFile.Location = New System.Drawing.Point(3, 3)
        Me.tlpMergeConflictFile.Name = "tlpMergeConflictFile"
        Me.tlpMergeConflictFile.RowCount = 1
        Me.tlpMergeConflictFile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMergeConflictFile.Size = New System.Drawing.Size(60, 15)
        Me.tlpMergeConflictFile.TabIndex = 3
        '
        'tlpMergeConflictDesc
        '
        Me.tlpMergeConflictDesc.AutoSize = True
        Me.tlpMergeConflictDesc.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tlpMergeConflictDesc.ColumnCount = 1
        Me.tlpMergeConflictDesc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMergeConflictDesc.Location = New System.Drawing.Point(3, 66)
        Me.tlpMergeConflictDesc.Name = "tlpMergeConflictDesc"
        Me.tlpMergeConflictDesc.RowCount = 1
        Me.tlpMergeConflictDesc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMergeConflictDesc.Size = New System.Drawing.Size(60, 15)
        Me.tlpMergeConflictDesc.TabIndex = 2
        '
        'tlpMergeConflictVert
        '
        Me.tlpMergeConflictVert.AutoSize = True
        Me.tlpMergeConflictVert.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tlpMergeConflictVert.ColumnCount = 1
        Me.tlpMergeConflictVert.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMergeConflictVert.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.tlpMergeConflictVert.Location = New System.Drawing.Point(3, 45)
        Me.tlpMergeConflictVert.Name = "tlpMergeConflictVert"
        Me.tlpMergeConflictVert.RowCount = 1
        Me.tlpMergeConflictVert.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMergeConflictVert.Size = New System.Drawing.Size(60, 15)
        Me.tlpMergeConflictVert.TabIndex = 1
        '
        'tlpMergeConflictHor
        '
        Me.tlpMergeConflictHor.AutoSize = True
        Me.tlpMergeConflictHor.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tlpMergeConflictHor.ColumnCount = 1
        Me.tlpMergeConflictHor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMergeConflictHor.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.tlpMergeConflictHor.Location = New System.Drawing.Point(3, 24)
        Me.tlpMergeConflictHor.Name = "tlpMergeConflictHor"
        Me.tlpMergeConflictHor.RowCount = 1
        Me.tlpMergeConflictHor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMergeConflictHor.Size = New System.Drawing.Size(60, 15)
        Me.tlpMergeConflictHor.TabIndex = 0
        '
        'lblMergeConflict
        '
        Me.lblMergeConflict.AutoSize = True
        Me.lblMergeConflict.Location = New System.Drawing.Point(12, 9)
        Me.lblMergeConflict.Name = "lblMergeConflict"
        Me.lblMergeConflict.Size = New System.Drawing.Size(39, 13)
        Me.lblMergeConflict.TabIndex = 1
        Me.lblMergeConflict.Text = "Label1"
        '
        'cmdMergeConflictOK
        '
        Me.cmdMergeConflictOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMergeConflictOK.Location = New System.Drawing.Point(346, 373)
        Me.cmdMergeConflictOK.Name = "cmdMergeConflictOK"
        Me.cmdMergeConflictOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdMergeConflictOK.TabIndex = 2
        Me.cmdMergeConflictOK.Text = "&OK"
        Me.cmdMergeConflictOK.UseVisualStyleBackColor = True
        '
        'cmdMergeConflictCancel
        '
        Me.cmdMergeConflictCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMergeConflictCancel.Location = New System.Drawing.Point(427, 373)
        Me.cmdMergeConflictCancel.Name = "cmdMergeConflictCancel"
        Me.cmdMergeConflictCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdMergeConflictCancel.TabIndex = 3
        Me.cmdMergeConflictCancel.Text = "&Cancel"
        Me.cmdMergeConflictCancel.UseVisualStyleBackColor = True
        '
        'frmMergeConflict
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(514, 408)
        Me.Controls.Add(Me.cmdMergeConflictCancel)
        Me.Controls.Add(Me.cmdMergeConflictOK)
        Me.Controls.Add(Me.pnlMergeConflictContainer)
        Me.Controls.Add(Me.lblMergeConflict)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMergeConflict"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Merge Conflict Resolution"
        Me.pnlMergeConflictContainer.ResumeLayout(False)
        Me.pnlMergeConflictContainer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlMergeConflictContainer As System.Windows.Forms.Panel
    Friend WithEvents tlpMergeConflictHor As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpMergeConflictDesc As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpMergeConflictVert As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpMergeConflictFile As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblMergeConflict As System.Windows.Forms.Label
    Friend WithEvents cmdMergeConflictOK As System.Windows.Forms.Button
    Friend WithEvents cmdMergeConflictCancel As System.Windows.Forms.Button
End Class
