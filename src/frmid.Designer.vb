<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmID
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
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
    Public WithEvents lstvFeature As System.Windows.Forms.ListView
    Public WithEvents lstvAttributes As System.Windows.Forms.ListView
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstvFeature = New System.Windows.Forms.ListView()
        Me.lstvAttributes = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'lstvFeature
        '
        Me.lstvFeature.BackColor = System.Drawing.SystemColors.Window
        Me.lstvFeature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstvFeature.FullRowSelect = True
        Me.lstvFeature.GridLines = True
        Me.lstvFeature.HideSelection = False
        Me.lstvFeature.LabelWrap = False
        Me.lstvFeature.Location = New System.Drawing.Point(11, 9)
        Me.lstvFeature.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lstvFeature.Name = "lstvFeature"
        Me.lstvFeature.Size = New System.Drawing.Size(181, 156)
        Me.lstvFeature.TabIndex = 0
        Me.lstvFeature.UseCompatibleStateImageBehavior = False
        Me.lstvFeature.View = System.Windows.Forms.View.Details
        '
        'lstvAttributes
        '
        Me.lstvAttributes.BackColor = System.Drawing.SystemColors.Window
        Me.lstvAttributes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstvAttributes.GridLines = True
        Me.lstvAttributes.LabelWrap = False
        Me.lstvAttributes.Location = New System.Drawing.Point(192, 9)
        Me.lstvAttributes.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lstvAttributes.Name = "lstvAttributes"
        Me.lstvAttributes.Size = New System.Drawing.Size(181, 156)
        Me.lstvAttributes.TabIndex = 1
        Me.lstvAttributes.UseCompatibleStateImageBehavior = False
        Me.lstvAttributes.View = System.Windows.Forms.View.Details
        '
        'frmID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(387, 174)
        Me.Controls.Add(Me.lstvFeature)
        Me.Controls.Add(Me.lstvAttributes)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmID"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
