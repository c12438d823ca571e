<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlChainSeg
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
        Me.gbChainSeg = New System.Windows.Forms.GroupBox
        Me.lblSelectChn = New System.Windows.Forms.Label
        Me.UsrctlSelectLineID1 = New SDMSProcessor.usrctlSelectLineID
        Me.lblOffset = New System.Windows.Forms.Label
        Me.txtElevation = New System.Windows.Forms.TextBox
        Me.lblElev = New System.Windows.Forms.Label
        Me.UsrctlElevMethod1 = New SDMSProcessor.usrctlElevMethod
        Me.UsrctlOffset1 = New SDMSProcessor.usrctlOffset
        Me.gbChainSeg.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbChainSeg
        '
        Me.gbChainSeg.Controls.Add(Me.lblSelectChn)
        Me.gbChainSeg.Controls.Add(Me.UsrctlSelectLineID1)
        Me.gbChainSeg.Controls.Add(Me.lblOffset)
        Me.gbChainSeg.Controls.Add(Me.txtElevation)
        Me.gbChainSeg.Controls.Add(Me.lblElev)
        Me.gbChainSeg.Controls.Add(Me.UsrctlElevMethod1)
        Me.gbChainSeg.Controls.Add(Me.UsrctlOffset1)
        Me.gbChainSeg.Location = New System.Drawing.Point(3, 3)
        Me.gbChainSeg.Name = "gbChainSeg"
        Me.gbChainSeg.Size = New System.Drawing.Size(313, 151)
        Me.gbChainSeg.TabIndex = 0
        Me.gbChainSeg.TabStop = False
        Me.gbChainSeg.Text = "Chain Segment"
        '
        'lblSelectChn
        '
        Me.lblSelectChn.AutoSize = True
        Me.lblSelectChn.Location = New System.Drawing.Point(15, 29)
        Me.lblSelectChn.Name = "lblSelectChn"
        Me.lblSelectChn.Size = New System.Drawing.Size(193, 17)
        Me.lblSelectChn.TabIndex = 0
        Me.lblSelectChn.Text = "Select Ref. Chain Segment:   "
        '
        'UsrctlSelectLineID1
        '
        Me.UsrctlSelectLineID1.Location = New System.Drawing.Point(68, 27)
        Me.UsrctlSelectLineID1.Name = "UsrctlSelectLineID1"
        Me.UsrctlSelectLineID1.Size = New System.Drawing.Size(239, 27)
        Me.UsrctlSelectLineID1.TabIndex = 7
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Location = New System.Drawing.Point(73, 59)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(126, 17)
        Me.lblOffset.TabIndex = 2
        Me.lblOffset.Text = "Offset:                   "
        '
        'txtElevation
        '
        Me.txtElevation.Location = New System.Drawing.Point(220, 87)
        Me.txtElevation.Name = "txtElevation"
        Me.txtElevation.Size = New System.Drawing.Size(83, 22)
        Me.txtElevation.TabIndex = 5
        '
        'lblElev
        '
        Me.lblElev.AutoSize = True
        Me.lblElev.Location = New System.Drawing.Point(73, 90)
        Me.lblElev.Name = "lblElev"
        Me.lblElev.Size = New System.Drawing.Size(70, 17)
        Me.lblElev.TabIndex = 4
        Me.lblElev.Text = "Elevation:"
        '
        'UsrctlElevMethod1
        '
        Me.UsrctlElevMethod1.Location = New System.Drawing.Point(75, 115)
        Me.UsrctlElevMethod1.Name = "UsrctlElevMethod1"
        Me.UsrctlElevMethod1.Size = New System.Drawing.Size(233, 30)
        Me.UsrctlElevMethod1.TabIndex = 6
        '
        'UsrctlOffset1
        '
        Me.UsrctlOffset1.Location = New System.Drawing.Point(109, 54)
        Me.UsrctlOffset1.Name = "UsrctlOffset1"
        Me.UsrctlOffset1.Size = New System.Drawing.Size(201, 29)
        Me.UsrctlOffset1.TabIndex = 3
        '
        'usrctlChainSeg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbChainSeg)
        Me.Name = "usrctlChainSeg"
        Me.Size = New System.Drawing.Size(327, 163)
        Me.gbChainSeg.ResumeLayout(False)
        Me.gbChainSeg.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbChainSeg As System.Windows.Forms.GroupBox
    Friend WithEvents UsrctlOffset1 As SDMSProcessor.usrctlOffset
    Friend WithEvents UsrctlElevMethod1 As SDMSProcessor.usrctlElevMethod
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents txtElevation As System.Windows.Forms.TextBox
    Friend WithEvents lblElev As System.Windows.Forms.Label
    Friend WithEvents lblSelectChn As System.Windows.Forms.Label
    Friend WithEvents UsrctlSelectLineID1 As SDMSProcessor.usrctlSelectLineID

End Class
