<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultSolutions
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
        Me.LabelN1 = New System.Windows.Forms.Label()
        Me.lblNorth1 = New System.Windows.Forms.Label()
        Me.LabelE1 = New System.Windows.Forms.Label()
        Me.lblEast1 = New System.Windows.Forms.Label()
        Me.LabelEL1 = New System.Windows.Forms.Label()
        Me.lblElev1 = New System.Windows.Forms.Label()
        Me.lblElev2 = New System.Windows.Forms.Label()
        Me.LabelEL2 = New System.Windows.Forms.Label()
        Me.lblEast2 = New System.Windows.Forms.Label()
        Me.LabelE2 = New System.Windows.Forms.Label()
        Me.lblNorth2 = New System.Windows.Forms.Label()
        Me.LabelN2 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.rdoSolution1 = New System.Windows.Forms.RadioButton()
        Me.rdoSolution2 = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'LabelN1
        '
        Me.LabelN1.AutoSize = True
        Me.LabelN1.Location = New System.Drawing.Point(34, 45)
        Me.LabelN1.Name = "LabelN1"
        Me.LabelN1.Size = New System.Drawing.Size(66, 17)
        Me.LabelN1.TabIndex = 1
        Me.LabelN1.Text = "Northing:"
        '
        'lblNorth1
        '
        Me.lblNorth1.AutoSize = True
        Me.lblNorth1.Location = New System.Drawing.Point(115, 46)
        Me.lblNorth1.Name = "lblNorth1"
        Me.lblNorth1.Size = New System.Drawing.Size(88, 17)
        Me.lblNorth1.TabIndex = 2
        Me.lblNorth1.Text = "                    "
        '
        'LabelE1
        '
        Me.LabelE1.AutoSize = True
        Me.LabelE1.Location = New System.Drawing.Point(231, 48)
        Me.LabelE1.Name = "LabelE1"
        Me.LabelE1.Size = New System.Drawing.Size(59, 17)
        Me.LabelE1.TabIndex = 3
        Me.LabelE1.Text = "Easting:"
        '
        'lblEast1
        '
        Me.lblEast1.AutoSize = True
        Me.lblEast1.Location = New System.Drawing.Point(306, 48)
        Me.lblEast1.Name = "lblEast1"
        Me.lblEast1.Size = New System.Drawing.Size(88, 17)
        Me.lblEast1.TabIndex = 4
        Me.lblEast1.Text = "                    "
        '
        'LabelEL1
        '
        Me.LabelEL1.AutoSize = True
        Me.LabelEL1.Location = New System.Drawing.Point(432, 48)
        Me.LabelEL1.Name = "LabelEL1"
        Me.LabelEL1.Size = New System.Drawing.Size(70, 17)
        Me.LabelEL1.TabIndex = 5
        Me.LabelEL1.Text = "Elevation:"
        '
        'lblElev1
        '
        Me.lblElev1.AutoSize = True
        Me.lblElev1.Location = New System.Drawing.Point(516, 48)
        Me.lblElev1.Name = "lblElev1"
        Me.lblElev1.Size = New System.Drawing.Size(88, 17)
        Me.lblElev1.TabIndex = 6
        Me.lblElev1.Text = "                    "
        '
        'lblElev2
        '
        Me.lblElev2.AutoSize = True
        Me.lblElev2.Location = New System.Drawing.Point(516, 115)
        Me.lblElev2.Name = "lblElev2"
        Me.lblElev2.Size = New System.Drawing.Size(88, 17)
        Me.lblElev2.TabIndex = 13
        Me.lblElev2.Text = "                    "
        '
        'LabelEL2
        '
        Me.LabelEL2.AutoSize = True
        Me.LabelEL2.Location = New System.Drawing.Point(432, 115)
        Me.LabelEL2.Name = "LabelEL2"
        Me.LabelEL2.Size = New System.Drawing.Size(70, 17)
        Me.LabelEL2.TabIndex = 12
        Me.LabelEL2.Text = "Elevation:"
        '
        'lblEast2
        '
        Me.lblEast2.AutoSize = True
        Me.lblEast2.Location = New System.Drawing.Point(306, 115)
        Me.lblEast2.Name = "lblEast2"
        Me.lblEast2.Size = New System.Drawing.Size(88, 17)
        Me.lblEast2.TabIndex = 11
        Me.lblEast2.Text = "                    "
        '
        'LabelE2
        '
        Me.LabelE2.AutoSize = True
        Me.LabelE2.Location = New System.Drawing.Point(231, 115)
        Me.LabelE2.Name = "LabelE2"
        Me.LabelE2.Size = New System.Drawing.Size(59, 17)
        Me.LabelE2.TabIndex = 10
        Me.LabelE2.Text = "Easting:"
        '
        'lblNorth2
        '
        Me.lblNorth2.AutoSize = True
        Me.lblNorth2.Location = New System.Drawing.Point(115, 113)
        Me.lblNorth2.Name = "lblNorth2"
        Me.lblNorth2.Size = New System.Drawing.Size(88, 17)
        Me.lblNorth2.TabIndex = 9
        Me.lblNorth2.Text = "                    "
        '
        'LabelN2
        '
        Me.LabelN2.AutoSize = True
        Me.LabelN2.Location = New System.Drawing.Point(34, 112)
        Me.LabelN2.Name = "LabelN2"
        Me.LabelN2.Size = New System.Drawing.Size(66, 17)
        Me.LabelN2.TabIndex = 8
        Me.LabelN2.Text = "Northing:"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(185, 156)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(70, 30)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(375, 156)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 30)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rdoSolution1
        '
        Me.rdoSolution1.AutoSize = True
        Me.rdoSolution1.Location = New System.Drawing.Point(12, 20)
        Me.rdoSolution1.Name = "rdoSolution1"
        Me.rdoSolution1.Size = New System.Drawing.Size(92, 21)
        Me.rdoSolution1.TabIndex = 18
        Me.rdoSolution1.TabStop = True
        Me.rdoSolution1.Text = "Solution 1"
        Me.rdoSolution1.UseVisualStyleBackColor = True
        '
        'rdoSolution2
        '
        Me.rdoSolution2.AutoSize = True
        Me.rdoSolution2.Location = New System.Drawing.Point(12, 86)
        Me.rdoSolution2.Name = "rdoSolution2"
        Me.rdoSolution2.Size = New System.Drawing.Size(92, 21)
        Me.rdoSolution2.TabIndex = 19
        Me.rdoSolution2.TabStop = True
        Me.rdoSolution2.Text = "Solution 2"
        Me.rdoSolution2.UseVisualStyleBackColor = True
        '
        'MultSolutions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(631, 197)
        Me.Controls.Add(Me.rdoSolution2)
        Me.Controls.Add(Me.rdoSolution1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblElev2)
        Me.Controls.Add(Me.LabelEL2)
        Me.Controls.Add(Me.lblEast2)
        Me.Controls.Add(Me.LabelE2)
        Me.Controls.Add(Me.lblNorth2)
        Me.Controls.Add(Me.LabelN2)
        Me.Controls.Add(Me.lblElev1)
        Me.Controls.Add(Me.LabelEL1)
        Me.Controls.Add(Me.lblEast1)
        Me.Controls.Add(Me.LabelE1)
        Me.Controls.Add(Me.lblNorth1)
        Me.Controls.Add(Me.LabelN1)
        Me.Name = "MultSolutions"
        Me.Text = "Show Solutions - Select the Solution to Keep"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelN1 As System.Windows.Forms.Label
    Friend WithEvents lblNorth1 As System.Windows.Forms.Label
    Friend WithEvents LabelE1 As System.Windows.Forms.Label
    Friend WithEvents lblEast1 As System.Windows.Forms.Label
    Friend WithEvents LabelEL1 As System.Windows.Forms.Label
    Friend WithEvents lblElev1 As System.Windows.Forms.Label
    Friend WithEvents lblElev2 As System.Windows.Forms.Label
    Friend WithEvents LabelEL2 As System.Windows.Forms.Label
    Friend WithEvents lblEast2 As System.Windows.Forms.Label
    Friend WithEvents LabelE2 As System.Windows.Forms.Label
    Friend WithEvents lblNorth2 As System.Windows.Forms.Label
    Friend WithEvents LabelN2 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rdoSolution1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSolution2 As System.Windows.Forms.RadioButton
End Class
