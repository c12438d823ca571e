<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectSDMSTags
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grdSelSDMSTags = New System.Windows.Forms.DataGridView
        Me.cmdSelSDMSTagsOK = New System.Windows.Forms.Button
        Me.cmdSelSDMSTagsCancel = New System.Windows.Forms.Button
        Me.SelectSDMSTagColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SelectSDMSTagDescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.grdSelSDMSTags, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdSelSDMSTags
        '
        Me.grdSelSDMSTags.AllowUserToAddRows = False
        Me.grdSelSDMSTags.AllowUserToDeleteRows = False
        Me.grdSelSDMSTags.AllowUserToResizeColumns = False
        Me.grdSelSDMSTags.AllowUserToResizeRows = False
        Me.grdSelSDMSTags.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdSelSDMSTags.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSelSDMSTags.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectSDMSTagColumn, Me.SelectSDMSTagDescriptionColumn})
        Me.grdSelSDMSTags.Location = New System.Drawing.Point(12, 12)
        Me.grdSelSDMSTags.MultiSelect = False
        Me.grdSelSDMSTags.Name = "grdSelSDMSTags"
        Me.grdSelSDMSTags.ReadOnly = True
        Me.grdSelSDMSTags.RowHeadersVisible = False
        Me.grdSelSDMSTags.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSelSDMSTags.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSelSDMSTags.Size = New System.Drawing.Size(258, 130)
        Me.grdSelSDMSTags.TabIndex = 0
        '
        'cmdSelSDMSTagsOK
        '
        Me.cmdSelSDMSTagsOK.Location = New System.Drawing.Point(114, 148)
        Me.cmdSelSDMSTagsOK.Name = "cmdSelSDMSTagsOK"
        Me.cmdSelSDMSTagsOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelSDMSTagsOK.TabIndex = 1
        Me.cmdSelSDMSTagsOK.Text = "&OK"
        Me.cmdSelSDMSTagsOK.UseVisualStyleBackColor = True
        '
        'cmdSelSDMSTagsCancel
        '
        Me.cmdSelSDMSTagsCancel.Location = New System.Drawing.Point(195, 148)
        Me.cmdSelSDMSTagsCancel.Name = "cmdSelSDMSTagsCancel"
        Me.cmdSelSDMSTagsCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelSDMSTagsCancel.TabIndex = 2
        Me.cmdSelSDMSTagsCancel.Text = "&Cancel"
        Me.cmdSelSDMSTagsCancel.UseVisualStyleBackColor = True
        '
        'SelectSDMSTagColumn
        '
        Me.SelectSDMSTagColumn.DataPropertyName = "Tag"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "??:"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.SelectSDMSTagColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.SelectSDMSTagColumn.HeaderText = "Tag"
        Me.SelectSDMSTagColumn.Name = "SelectSDMSTagColumn"
        Me.SelectSDMSTagColumn.ReadOnly = True
        Me.SelectSDMSTagColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SelectSDMSTagColumn.Width = 51
        '
        'SelectSDMSTagDescriptionColumn
        '
        Me.SelectSDMSTagDescriptionColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SelectSDMSTagDescriptionColumn.DataPropertyName = "Description"
        Me.SelectSDMSTagDescriptionColumn.HeaderText = "Description"
        Me.SelectSDMSTagDescriptionColumn.Name = "SelectSDMSTagDescriptionColumn"
        Me.SelectSDMSTagDescriptionColumn.ReadOnly = True
        Me.SelectSDMSTagDescriptionColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SelectSDMSTagDescriptionColumn.Width = 185
        '
        'frmSelectSDMSTags
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(282, 183)
        Me.Controls.Add(Me.cmdSelSDMSTagsCancel)
        Me.Controls.Add(Me.cmdSelSDMSTagsOK)
        Me.Controls.Add(Me.grdSelSDMSTags)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectSDMSTags"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select SDMS Tag"
        CType(Me.grdSelSDMSTags, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdSelSDMSTags As System.Windows.Forms.DataGridView
    Friend WithEvents cmdSelSDMSTagsOK As System.Windows.Forms.Button
    Friend WithEvents cmdSelSDMSTagsCancel As System.Windows.Forms.Button
    Friend WithEvents SelectSDMSTagColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SelectSDMSTagDescriptionColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
