<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AlphaEdit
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.dgvProfile = New System.Windows.Forms.DataGridView
        Me.lblCurrentProfile = New System.Windows.Forms.Label
        Me.Prefix = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CurrentNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgvProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(202, 288)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(71, 288)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'dgvProfile
        '
        Me.dgvProfile.AllowUserToAddRows = False
        Me.dgvProfile.AllowUserToDeleteRows = False
        Me.dgvProfile.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvProfile.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvProfile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProfile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Prefix, Me.CurrentNumber})
        Me.dgvProfile.Location = New System.Drawing.Point(23, 50)
        Me.dgvProfile.MultiSelect = False
        Me.dgvProfile.Name = "dgvProfile"
        Me.dgvProfile.RowHeadersWidth = 30
        Me.dgvProfile.RowTemplate.Height = 24
        Me.dgvProfile.Size = New System.Drawing.Size(304, 218)
        Me.dgvProfile.TabIndex = 10
        '
        'lblCurrentProfile
        '
        Me.lblCurrentProfile.AutoSize = True
        Me.lblCurrentProfile.Location = New System.Drawing.Point(12, 18)
        Me.lblCurrentProfile.Name = "lblCurrentProfile"
        Me.lblCurrentProfile.Size = New System.Drawing.Size(189, 17)
        Me.lblCurrentProfile.TabIndex = 9
        Me.lblCurrentProfile.Text = "Current Alphanumeric Profile"
        Me.lblCurrentProfile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Prefix
        '
        Me.Prefix.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Prefix.DefaultCellStyle = DataGridViewCellStyle2
        Me.Prefix.HeaderText = "Alpha Prefix"
        Me.Prefix.MaxInputLength = 4
        Me.Prefix.Name = "Prefix"
        Me.Prefix.ReadOnly = True
        Me.Prefix.Width = 108
        '
        'CurrentNumber
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.NullValue = "0"
        Me.CurrentNumber.DefaultCellStyle = DataGridViewCellStyle3
        Me.CurrentNumber.HeaderText = "Current Number"
        Me.CurrentNumber.MaxInputLength = 8
        Me.CurrentNumber.Name = "CurrentNumber"
        Me.CurrentNumber.Width = 140
        '
        'AlphaEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(349, 327)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.dgvProfile)
        Me.Controls.Add(Me.lblCurrentProfile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AlphaEdit"
        Me.Text = "AlphaEdit"
        CType(Me.dgvProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents dgvProfile As System.Windows.Forms.DataGridView
    Friend WithEvents lblCurrentProfile As System.Windows.Forms.Label
    Friend WithEvents Prefix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CurrentNumber As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
