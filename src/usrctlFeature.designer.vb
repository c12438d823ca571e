<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlFeature
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle16 = New System.Windows.Forms.DataGridViewCellStyle
        Me.dgvFeatureList = New System.Windows.Forms.DataGridView
        Me.FeatureName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FeatureStyle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FeatureDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgvFeatureList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvFeatureList
        '
        Me.dgvFeatureList.AllowUserToAddRows = False
        Me.dgvFeatureList.AllowUserToDeleteRows = False
        Me.dgvFeatureList.AllowUserToResizeRows = False
        Me.dgvFeatureList.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvFeatureList.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFeatureList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgvFeatureList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFeatureList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FeatureName, Me.FeatureStyle, Me.FeatureDescription})
        Me.dgvFeatureList.Location = New System.Drawing.Point(0, 2)
        Me.dgvFeatureList.Margin = New System.Windows.Forms.Padding(2)
        Me.dgvFeatureList.MultiSelect = False
        Me.dgvFeatureList.Name = "dgvFeatureList"
        Me.dgvFeatureList.ReadOnly = True
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFeatureList.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvFeatureList.RowHeadersVisible = False
        Me.dgvFeatureList.RowHeadersWidth = 30
        Me.dgvFeatureList.RowTemplate.Height = 15
        Me.dgvFeatureList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFeatureList.ShowEditingIcon = False
        Me.dgvFeatureList.Size = New System.Drawing.Size(366, 128)
        Me.dgvFeatureList.TabIndex = 12
        '
        'FeatureName
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FeatureName.DefaultCellStyle = DataGridViewCellStyle16
        Me.FeatureName.HeaderText = "Name"
        Me.FeatureName.Name = "FeatureName"
        Me.FeatureName.ReadOnly = True
        Me.FeatureName.Width = 60
        '
        'FeatureStyle
        '
        Me.FeatureStyle.HeaderText = "Style"
        Me.FeatureStyle.Name = "FeatureStyle"
        Me.FeatureStyle.ReadOnly = True
        Me.FeatureStyle.Width = 80
        '
        'FeatureDescription
        '
        Me.FeatureDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FeatureDescription.HeaderText = "Description"
        Me.FeatureDescription.Name = "FeatureDescription"
        Me.FeatureDescription.ReadOnly = True
        '
        'usrctlFeature
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgvFeatureList)
        Me.Name = "usrctlFeature"
        Me.Size = New System.Drawing.Size(369, 132)
        CType(Me.dgvFeatureList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvFeatureList As System.Windows.Forms.DataGridView
    Friend WithEvents FeatureName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FeatureStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FeatureDescription As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
