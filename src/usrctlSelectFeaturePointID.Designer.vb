<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlSelectFeaturePointID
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
        Me.txtPointID = New System.Windows.Forms.TextBox()
        Me.lblSelectPoint = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtPointID
        '
        Me.txtPointID.Location = New System.Drawing.Point(113, 4)
        Me.txtPointID.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPointID.Name = "txtPointID"
        Me.txtPointID.Size = New System.Drawing.Size(68, 20)
        Me.txtPointID.TabIndex = 4
        '
        'lblSelectPoint
        '
        Me.lblSelectPoint.AutoSize = True
        Me.lblSelectPoint.Location = New System.Drawing.Point(-1, 7)
        Me.lblSelectPoint.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSelectPoint.Name = "lblSelectPoint"
        Me.lblSelectPoint.Size = New System.Drawing.Size(111, 13)
        Me.lblSelectPoint.TabIndex = 3
        Me.lblSelectPoint.Text = "Select/Enter Point ID:"
        '
        'usrctlSelectFeaturePointID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtPointID)
        Me.Controls.Add(Me.lblSelectPoint)
        Me.Name = "usrctlSelectFeaturePointID"
        Me.Size = New System.Drawing.Size(184, 27)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPointID As System.Windows.Forms.TextBox
    Friend WithEvents lblSelectPoint As System.Windows.Forms.Label

End Class
