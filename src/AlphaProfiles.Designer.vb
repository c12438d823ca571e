<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlphaProfiles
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblProfileType = New System.Windows.Forms.Label
        Me.dgvProfile = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnSaveAs = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.cboAlphaProfile = New System.Windows.Forms.ComboBox
        Me.Prefix = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BeginNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProfileID = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgvProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProfileType
        '
        Me.lblProfileType.AutoSize = True
        Me.lblProfileType.Location = New System.Drawing.Point(15, 20)
        Me.lblProfileType.Name = "lblProfileType"
        Me.lblProfileType.Size = New System.Drawing.Size(178, 17)
        Me.lblProfileType.TabIndex = 0
        Me.lblProfileType.Text = "Alphanumeric Point Profile:"
        Me.lblProfileType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvProfile
        '
        Me.dgvProfile.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProfile.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvProfile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProfile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Prefix, Me.BeginNumber, Me.ProfileID})
        Me.dgvProfile.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvProfile.Location = New System.Drawing.Point(33, 51)
        Me.dgvProfile.MultiSelect = False
        Me.dgvProfile.Name = "dgvProfile"
        Me.dgvProfile.RowHeadersWidth = 30
        Me.dgvProfile.RowTemplate.Height = 24
        Me.dgvProfile.Size = New System.Drawing.Size(312, 213)
        Me.dgvProfile.TabIndex = 2
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(146, 26)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(18, 283)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Location = New System.Drawing.Point(116, 283)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(75, 25)
        Me.btnSaveAs.TabIndex = 5
        Me.btnSaveAs.Text = "Save As"
        Me.btnSaveAs.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(209, 283)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 25)
        Me.btnReset.TabIndex = 6
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(300, 283)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cboAlphaProfile
        '
        Me.cboAlphaProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlphaProfile.FormattingEnabled = True
        Me.cboAlphaProfile.Location = New System.Drawing.Point(208, 17)
        Me.cboAlphaProfile.Name = "cboAlphaProfile"
        Me.cboAlphaProfile.Size = New System.Drawing.Size(167, 24)
        Me.cboAlphaProfile.Sorted = True
        Me.cboAlphaProfile.TabIndex = 28
        '
        'Prefix
        '
        Me.Prefix.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Prefix.DefaultCellStyle = DataGridViewCellStyle2
        Me.Prefix.HeaderText = "Alpha Prefix"
        Me.Prefix.MaxInputLength = 4
        Me.Prefix.Name = "Prefix"
        Me.Prefix.Width = 108
        '
        'BeginNumber
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.NullValue = "0"
        Me.BeginNumber.DefaultCellStyle = DataGridViewCellStyle3
        Me.BeginNumber.HeaderText = "Beginning Number"
        Me.BeginNumber.MaxInputLength = 8
        Me.BeginNumber.Name = "BeginNumber"
        Me.BeginNumber.Width = 150
        '
        'ProfileID
        '
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = "0"
        Me.ProfileID.DefaultCellStyle = DataGridViewCellStyle4
        Me.ProfileID.HeaderText = "ID"
        Me.ProfileID.Name = "ProfileID"
        Me.ProfileID.Visible = False
        '
        'AlphaProfiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(393, 318)
        Me.Controls.Add(Me.cboAlphaProfile)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnSaveAs)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.dgvProfile)
        Me.Controls.Add(Me.lblProfileType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AlphaProfiles"
        Me.Text = "AlphaProfiles"
        CType(Me.dgvProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProfileType As System.Windows.Forms.Label
    Friend WithEvents dgvProfile As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cboAlphaProfile As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Prefix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BeginNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProfileID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
