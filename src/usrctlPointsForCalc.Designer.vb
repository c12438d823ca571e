<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlPointsForCalc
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
        Me.gbPointsForCalc = New System.Windows.Forms.GroupBox
        Me.txtChainList = New System.Windows.Forms.RichTextBox
        Me.txtPointList = New System.Windows.Forms.RichTextBox
        Me.chkEnterChnActive = New System.Windows.Forms.CheckBox
        Me.chkEnterPntActive = New System.Windows.Forms.CheckBox
        Me.rbEnterChains = New System.Windows.Forms.RadioButton
        Me.rbEnterPoints = New System.Windows.Forms.RadioButton
        Me.gbPointsForCalc.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbPointsForCalc
        '
        Me.gbPointsForCalc.Controls.Add(Me.txtChainList)
        Me.gbPointsForCalc.Controls.Add(Me.txtPointList)
        Me.gbPointsForCalc.Controls.Add(Me.chkEnterChnActive)
        Me.gbPointsForCalc.Controls.Add(Me.chkEnterPntActive)
        Me.gbPointsForCalc.Controls.Add(Me.rbEnterChains)
        Me.gbPointsForCalc.Controls.Add(Me.rbEnterPoints)
        Me.gbPointsForCalc.Location = New System.Drawing.Point(3, 3)
        Me.gbPointsForCalc.Name = "gbPointsForCalc"
        Me.gbPointsForCalc.Size = New System.Drawing.Size(473, 205)
        Me.gbPointsForCalc.TabIndex = 0
        Me.gbPointsForCalc.TabStop = False
        Me.gbPointsForCalc.Text = "Points for Calculation"
        '
        'txtChainList
        '
        Me.txtChainList.Location = New System.Drawing.Point(41, 138)
        Me.txtChainList.Name = "txtChainList"
        Me.txtChainList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChainList.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedHorizontal
        Me.txtChainList.Size = New System.Drawing.Size(410, 45)
        Me.txtChainList.TabIndex = 7
        Me.txtChainList.Text = ""
        Me.txtChainList.WordWrap = False
        '
        'txtPointList
        '
        Me.txtPointList.Location = New System.Drawing.Point(41, 53)
        Me.txtPointList.Name = "txtPointList"
        Me.txtPointList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPointList.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedHorizontal
        Me.txtPointList.Size = New System.Drawing.Size(410, 45)
        Me.txtPointList.TabIndex = 6
        Me.txtPointList.Text = ""
        Me.txtPointList.WordWrap = False
        '
        'chkEnterChnActive
        '
        Me.chkEnterChnActive.AutoSize = True
        Me.chkEnterChnActive.Location = New System.Drawing.Point(15, 140)
        Me.chkEnterChnActive.Name = "chkEnterChnActive"
        Me.chkEnterChnActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterChnActive.TabIndex = 5
        Me.chkEnterChnActive.UseVisualStyleBackColor = True
        Me.chkEnterChnActive.Visible = False
        '
        'chkEnterPntActive
        '
        Me.chkEnterPntActive.AutoSize = True
        Me.chkEnterPntActive.Location = New System.Drawing.Point(15, 59)
        Me.chkEnterPntActive.Name = "chkEnterPntActive"
        Me.chkEnterPntActive.Size = New System.Drawing.Size(18, 17)
        Me.chkEnterPntActive.TabIndex = 4
        Me.chkEnterPntActive.UseVisualStyleBackColor = True
        Me.chkEnterPntActive.Visible = False
        '
        'rbEnterChains
        '
        Me.rbEnterChains.AutoSize = True
        Me.rbEnterChains.Location = New System.Drawing.Point(13, 110)
        Me.rbEnterChains.Name = "rbEnterChains"
        Me.rbEnterChains.Size = New System.Drawing.Size(170, 21)
        Me.rbEnterChains.TabIndex = 1
        Me.rbEnterChains.Text = "Select or Enter Chains"
        Me.rbEnterChains.UseVisualStyleBackColor = True
        '
        'rbEnterPoints
        '
        Me.rbEnterPoints.AutoSize = True
        Me.rbEnterPoints.Checked = True
        Me.rbEnterPoints.Location = New System.Drawing.Point(13, 27)
        Me.rbEnterPoints.Name = "rbEnterPoints"
        Me.rbEnterPoints.Size = New System.Drawing.Size(166, 21)
        Me.rbEnterPoints.TabIndex = 0
        Me.rbEnterPoints.TabStop = True
        Me.rbEnterPoints.Text = "Select or Enter Points"
        Me.rbEnterPoints.UseVisualStyleBackColor = True
        '
        'usrctlPointsForCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.gbPointsForCalc)
        Me.Name = "usrctlPointsForCalc"
        Me.Size = New System.Drawing.Size(487, 220)
        Me.gbPointsForCalc.ResumeLayout(False)
        Me.gbPointsForCalc.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbPointsForCalc As System.Windows.Forms.GroupBox
    Friend WithEvents rbEnterPoints As System.Windows.Forms.RadioButton
    Friend WithEvents rbEnterChains As System.Windows.Forms.RadioButton
    Friend WithEvents chkEnterChnActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnterPntActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtChainList As System.Windows.Forms.RichTextBox
    Friend WithEvents txtPointList As System.Windows.Forms.RichTextBox

End Class
