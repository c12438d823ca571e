<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlRefPointXY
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
        Me.gbReferencePt = New System.Windows.Forms.GroupBox
        Me.chkDigitizeActive = New System.Windows.Forms.CheckBox
        Me.chkEnterActive = New System.Windows.Forms.CheckBox
        Me.rdoDigitizeCoords = New System.Windows.Forms.RadioButton
        Me.rdoEnterPoint = New System.Windows.Forms.RadioButton
        Me.lblEasting = New System.Windows.Forms.Label
        Me.lblNorthing = New System.Windows.Forms.Label
        Me.txtEasting = New System.Windows.Forms.TextBox
        Me.txtNorthing = New System.Windows.Forms.TextBox
        Me.UsrctlSelectPointID1 = New SDMSProcessor.usrctlSelectPointID
        Me.gbReferencePt.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbReferencePt
        '
        Me.gbReferencePt.Controls.Add(Me.chkDigitizeActive)
        Me.gbReferencePt.Controls.Add(Me.chkEnterActive)
        Me.gbReferencePt.Controls.Add(Me.rdoDigitizeCoords)
        Me.gbReferencePt.Controls.Add(Me.rdoEnterPoint)
        Me.gbReferencePt.Controls.Add(Me.lblEasting)
        Me.gbReferencePt.Controls.Add(Me.lblNorthing)
        Me.gbReferencePt.Controls.Add(Me.txtEasting)
        Me.gbReferencePt.Controls.Add(Me.txtNorthing)
        Me.gbReferencePt.Controls.Add(Me.UsrctlSelectPointID1)
        Me.gbReferencePt.Location = New System.Drawing.Point(1, 0)
        Me.gbReferencePt.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.gbReferencePt.Name = "gbReferencePt"
        Me.gbReferencePt.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.gbReferencePt.Size = New System.Drawing.Size(206, 104)
        Me.gbReferencePt.TabIndex = 0
        Me.gbReferencePt.TabStop = False
        Me.gbReferencePt.Text = "Reference Point"
        '
        'chkDigitizeActive
        '
        Me.chkDigitizeActive.AutoSize = True
        Me.chkDigitizeActive.Location = New System.Drawing.Point(4, 59)
        Me.chkDigitizeActive.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkDigitizeActive.Name = "chkDigitizeActive"
        Me.chkDigitizeActive.Size = New System.Drawing.Size(15, 14)
        Me.chkDigitizeActive.TabIndex = 3
        Me.chkDigitizeActive.UseVisualStyleBackColor = True
        Me.chkDigitizeActive.Visible = False
        '
        'chkEnterActive
        '
        Me.chkEnterActive.AutoSize = True
        Me.chkEnterActive.Location = New System.Drawing.Point(99, 3)
        Me.chkEnterActive.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.chkEnterActive.Name = "chkEnterActive"
        Me.chkEnterActive.Size = New System.Drawing.Size(15, 14)
        Me.chkEnterActive.TabIndex = 8
        Me.chkEnterActive.UseVisualStyleBackColor = True
        Me.chkEnterActive.Visible = False
        '
        'rdoDigitizeCoords
        '
        Me.rdoDigitizeCoords.AutoSize = True
        Me.rdoDigitizeCoords.Location = New System.Drawing.Point(4, 38)
        Me.rdoDigitizeCoords.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rdoDigitizeCoords.Name = "rdoDigitizeCoords"
        Me.rdoDigitizeCoords.Size = New System.Drawing.Size(158, 17)
        Me.rdoDigitizeCoords.TabIndex = 2
        Me.rdoDigitizeCoords.TabStop = True
        Me.rdoDigitizeCoords.Text = "Digitize or Enter Coordinates"
        Me.rdoDigitizeCoords.UseVisualStyleBackColor = True
        '
        'rdoEnterPoint
        '
        Me.rdoEnterPoint.AutoSize = True
        Me.rdoEnterPoint.Location = New System.Drawing.Point(4, 18)
        Me.rdoEnterPoint.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.rdoEnterPoint.Name = "rdoEnterPoint"
        Me.rdoEnterPoint.Size = New System.Drawing.Size(126, 17)
        Me.rdoEnterPoint.TabIndex = 0
        Me.rdoEnterPoint.TabStop = True
        Me.rdoEnterPoint.Text = "Select/Enter Point ID"
        Me.rdoEnterPoint.UseVisualStyleBackColor = True
        '
        'lblEasting
        '
        Me.lblEasting.AutoSize = True
        Me.lblEasting.Location = New System.Drawing.Point(22, 80)
        Me.lblEasting.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEasting.Name = "lblEasting"
        Me.lblEasting.Size = New System.Drawing.Size(45, 13)
        Me.lblEasting.TabIndex = 6
        Me.lblEasting.Text = "Easting:"
        '
        'lblNorthing
        '
        Me.lblNorthing.AutoSize = True
        Me.lblNorthing.Location = New System.Drawing.Point(23, 58)
        Me.lblNorthing.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNorthing.Name = "lblNorthing"
        Me.lblNorthing.Size = New System.Drawing.Size(50, 13)
        Me.lblNorthing.TabIndex = 4
        Me.lblNorthing.Text = "Northing:"
        '
        'txtEasting
        '
        Me.txtEasting.Location = New System.Drawing.Point(96, 80)
        Me.txtEasting.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtEasting.Name = "txtEasting"
        Me.txtEasting.Size = New System.Drawing.Size(106, 20)
        Me.txtEasting.TabIndex = 7
        '
        'txtNorthing
        '
        Me.txtNorthing.Location = New System.Drawing.Point(96, 58)
        Me.txtNorthing.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtNorthing.Name = "txtNorthing"
        Me.txtNorthing.Size = New System.Drawing.Size(106, 20)
        Me.txtNorthing.TabIndex = 5
        '
        'UsrctlSelectPointID1
        '
        Me.UsrctlSelectPointID1.Location = New System.Drawing.Point(17, 17)
        Me.UsrctlSelectPointID1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.UsrctlSelectPointID1.Name = "UsrctlSelectPointID1"
        Me.UsrctlSelectPointID1.Size = New System.Drawing.Size(185, 25)
        Me.UsrctlSelectPointID1.TabIndex = 1
        '
        'usrctlRefPointXY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbReferencePt)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "usrctlRefPointXY"
        Me.Size = New System.Drawing.Size(210, 110)
        Me.gbReferencePt.ResumeLayout(False)
        Me.gbReferencePt.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbReferencePt As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDigitizeCoords As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEnterPoint As System.Windows.Forms.RadioButton
    Friend WithEvents lblEasting As System.Windows.Forms.Label
    Friend WithEvents lblNorthing As System.Windows.Forms.Label
    Friend WithEvents txtEasting As System.Windows.Forms.TextBox
    Friend WithEvents txtNorthing As System.Windows.Forms.TextBox
    Friend WithEvents UsrctlSelectPointID1 As SDMSProcessor.usrctlSelectPointID
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkDigitizeActive As System.Windows.Forms.CheckBox
End Class
