<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSetCustomFilter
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
        Me.btnCloseButton = New System.Windows.Forms.Button()
        Me.btnResetButton = New System.Windows.Forms.Button()
        Me.btnSaveAsButton = New System.Windows.Forms.Button()
        Me.btnSaveButton = New System.Windows.Forms.Button()
        Me.ComboBoxFilter = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvFilter = New System.Windows.Forms.DataGridView()
        Me.SDMSFeature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTMFeature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Exclude = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FeatureType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCloseButton
        '
        Me.btnCloseButton.Location = New System.Drawing.Point(372, 214)
        Me.btnCloseButton.Name = "btnCloseButton"
        Me.btnCloseButton.Size = New System.Drawing.Size(75, 23)
        Me.btnCloseButton.TabIndex = 5
        Me.btnCloseButton.Text = "Close"
        Me.btnCloseButton.UseVisualStyleBackColor = True
        '
        'btnResetButton
        '
        Me.btnResetButton.Location = New System.Drawing.Point(282, 214)
        Me.btnResetButton.Name = "btnResetButton"
        Me.btnResetButton.Size = New System.Drawing.Size(75, 23)
        Me.btnResetButton.TabIndex = 4
        Me.btnResetButton.Text = "Reset"
        Me.btnResetButton.UseVisualStyleBackColor = True
        '
        'btnSaveAsButton
        '
        Me.btnSaveAsButton.Location = New System.Drawing.Point(192, 214)
        Me.btnSaveAsButton.Name = "btnSaveAsButton"
        Me.btnSaveAsButton.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveAsButton.TabIndex = 3
        Me.btnSaveAsButton.Text = "Save As"
        Me.btnSaveAsButton.UseVisualStyleBackColor = True
        '
        'btnSaveButton
        '
        Me.btnSaveButton.Location = New System.Drawing.Point(102, 214)
        Me.btnSaveButton.Name = "btnSaveButton"
        Me.btnSaveButton.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveButton.TabIndex = 2
        Me.btnSaveButton.Text = "Save"
        Me.btnSaveButton.UseVisualStyleBackColor = True
        '
        'ComboBoxFilter
        '
        Me.ComboBoxFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFilter.FormattingEnabled = True
        Me.ComboBoxFilter.Location = New System.Drawing.Point(82, 10)
        Me.ComboBoxFilter.Name = "ComboBoxFilter"
        Me.ComboBoxFilter.Size = New System.Drawing.Size(162, 21)
        Me.ComboBoxFilter.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Filter Name:"
        '
        'dgvFilter
        '
        Me.dgvFilter.AllowUserToAddRows = False
        Me.dgvFilter.AllowUserToDeleteRows = False
        Me.dgvFilter.AllowUserToResizeRows = False
        Me.dgvFilter.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.dgvFilter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFilter.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SDMSFeature, Me.DTMFeature, Me.Exclude, Me.FeatureType})
        Me.dgvFilter.Location = New System.Drawing.Point(9, 37)
        Me.dgvFilter.Name = "dgvFilter"
        Me.dgvFilter.RowHeadersVisible = False
        Me.dgvFilter.RowTemplate.Height = 18
        Me.dgvFilter.Size = New System.Drawing.Size(530, 164)
        Me.dgvFilter.TabIndex = 1
        '
        'SDMSFeature
        '
        Me.SDMSFeature.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SDMSFeature.HeaderText = "SDMS Feature"
        Me.SDMSFeature.Name = "SDMSFeature"
        Me.SDMSFeature.Width = 110
        '
        'DTMFeature
        '
        Me.DTMFeature.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DTMFeature.HeaderText = "DTM Feature"
        Me.DTMFeature.Name = "DTMFeature"
        Me.DTMFeature.Width = 95
        '
        'Exclude
        '
        Me.Exclude.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Exclude.HeaderText = "Exclude From Triangulation"
        Me.Exclude.Name = "Exclude"
        Me.Exclude.Width = 160
        '
        'FeatureType
        '
        Me.FeatureType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FeatureType.HeaderText = "Feature Type"
        Me.FeatureType.Name = "FeatureType"
        '
        'frmSetCustomFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 249)
        Me.Controls.Add(Me.dgvFilter)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxFilter)
        Me.Controls.Add(Me.btnSaveButton)
        Me.Controls.Add(Me.btnSaveAsButton)
        Me.Controls.Add(Me.btnResetButton)
        Me.Controls.Add(Me.btnCloseButton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetCustomFilter"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Set Custom Filter"
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCloseButton As System.Windows.Forms.Button
    Friend WithEvents btnResetButton As System.Windows.Forms.Button
    Friend WithEvents btnSaveAsButton As System.Windows.Forms.Button
    Friend WithEvents btnSaveButton As System.Windows.Forms.Button
    Friend WithEvents ComboBoxFilter As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvFilter As System.Windows.Forms.DataGridView
    Friend WithEvents SDMSFeature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTMFeature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Exclude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FeatureType As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
