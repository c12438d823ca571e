<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlCoordinates
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.gbCoordinates = New System.Windows.Forms.GroupBox
        Me.txtNorthing = New System.Windows.Forms.TextBox
        Me.txtEasting = New System.Windows.Forms.TextBox
        Me.txtElevation = New System.Windows.Forms.TextBox
        Me.lblNorthing = New System.Windows.Forms.Label
        Me.lblEasting = New System.Windows.Forms.Label
        Me.lblElevation = New System.Windows.Forms.Label
        Me.gbCoordinates.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbCoordinates
        '
        Me.gbCoordinates.BackColor = System.Drawing.SystemColors.Control
        Me.gbCoordinates.Controls.Add(Me.txtNorthing)
        Me.gbCoordinates.Controls.Add(Me.txtEasting)
        Me.gbCoordinates.Controls.Add(Me.txtElevation)
        Me.gbCoordinates.Controls.Add(Me.lblNorthing)
        Me.gbCoordinates.Controls.Add(Me.lblEasting)
        Me.gbCoordinates.Controls.Add(Me.lblElevation)
        Me.gbCoordinates.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbCoordinates.Location = New System.Drawing.Point(2, 1)
        Me.gbCoordinates.Margin = New System.Windows.Forms.Padding(2)
        Me.gbCoordinates.Name = "gbCoordinates"
        Me.gbCoordinates.Padding = New System.Windows.Forms.Padding(2)
        Me.gbCoordinates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbCoordinates.Size = New System.Drawing.Size(288, 111)
        Me.gbCoordinates.TabIndex = 0
        Me.gbCoordinates.TabStop = False
        Me.gbCoordinates.Text = "Digitize or Enter Coordinates"
        '
        'txtNorthing
        '
        Me.txtNorthing.AcceptsReturn = True
        Me.txtNorthing.BackColor = System.Drawing.SystemColors.Window
        Me.txtNorthing.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNorthing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNorthing.Location = New System.Drawing.Point(110, 21)
        Me.txtNorthing.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNorthing.MaxLength = 0
        Me.txtNorthing.Name = "txtNorthing"
        Me.txtNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNorthing.Size = New System.Drawing.Size(162, 22)
        Me.txtNorthing.TabIndex = 1
        '
        'txtEasting
        '
        Me.txtEasting.AcceptsReturn = True
        Me.txtEasting.BackColor = System.Drawing.SystemColors.Window
        Me.txtEasting.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEasting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEasting.Location = New System.Drawing.Point(110, 48)
        Me.txtEasting.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEasting.MaxLength = 0
        Me.txtEasting.Name = "txtEasting"
        Me.txtEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEasting.Size = New System.Drawing.Size(162, 22)
        Me.txtEasting.TabIndex = 3
        '
        'txtElevation
        '
        Me.txtElevation.AcceptsReturn = True
        Me.txtElevation.BackColor = System.Drawing.SystemColors.Window
        Me.txtElevation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtElevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtElevation.Location = New System.Drawing.Point(110, 72)
        Me.txtElevation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtElevation.MaxLength = 0
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtElevation.Size = New System.Drawing.Size(162, 22)
        Me.txtElevation.TabIndex = 5
        '
        'lblNorthing
        '
        Me.lblNorthing.BackColor = System.Drawing.SystemColors.Control
        Me.lblNorthing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNorthing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNorthing.Location = New System.Drawing.Point(8, 24)
        Me.lblNorthing.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNorthing.Name = "lblNorthing"
        Me.lblNorthing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNorthing.Size = New System.Drawing.Size(78, 18)
        Me.lblNorthing.TabIndex = 0
        Me.lblNorthing.Text = "Northing:"
        '
        'lblEasting
        '
        Me.lblEasting.BackColor = System.Drawing.SystemColors.Control
        Me.lblEasting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEasting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEasting.Location = New System.Drawing.Point(8, 50)
        Me.lblEasting.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEasting.Name = "lblEasting"
        Me.lblEasting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEasting.Size = New System.Drawing.Size(78, 18)
        Me.lblEasting.TabIndex = 2
        Me.lblEasting.Text = "Easting:"
        '
        'lblElevation
        '
        Me.lblElevation.BackColor = System.Drawing.SystemColors.Control
        Me.lblElevation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblElevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblElevation.Location = New System.Drawing.Point(8, 76)
        Me.lblElevation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblElevation.Name = "lblElevation"
        Me.lblElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblElevation.Size = New System.Drawing.Size(78, 18)
        Me.lblElevation.TabIndex = 4
        Me.lblElevation.Text = "Elevation:"
        '
        'usrctlCoordinates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbCoordinates)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "usrctlCoordinates"
        Me.Size = New System.Drawing.Size(302, 142)
        Me.gbCoordinates.ResumeLayout(False)
        Me.gbCoordinates.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents gbCoordinates As System.Windows.Forms.GroupBox
    Public WithEvents txtNorthing As System.Windows.Forms.TextBox
    Public WithEvents txtEasting As System.Windows.Forms.TextBox
    Public WithEvents txtElevation As System.Windows.Forms.TextBox
    Public WithEvents lblNorthing As System.Windows.Forms.Label
    Public WithEvents lblEasting As System.Windows.Forms.Label
    Public WithEvents lblElevation As System.Windows.Forms.Label

End Class
