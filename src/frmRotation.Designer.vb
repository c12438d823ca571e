<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRotation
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.xRot = New System.Windows.Forms.NumericUpDown
        Me.lblXRot = New System.Windows.Forms.Label
        Me.lblYRot = New System.Windows.Forms.Label
        Me.yRot = New System.Windows.Forms.NumericUpDown
        Me.lblZRot = New System.Windows.Forms.Label
        Me.zRot = New System.Windows.Forms.NumericUpDown
        Me.pbDrawArea = New System.Windows.Forms.PictureBox
        Me.cboView = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.xRot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.yRot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.zRot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDrawArea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(209, 340)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 36)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Close"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 28)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Apply"
        '
        'xRot
        '
        Me.xRot.Location = New System.Drawing.Point(79, 303)
        Me.xRot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.xRot.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.xRot.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.xRot.Name = "xRot"
        Me.xRot.Size = New System.Drawing.Size(56, 22)
        Me.xRot.TabIndex = 1
        '
        'lblXRot
        '
        Me.lblXRot.AutoSize = True
        Me.lblXRot.Location = New System.Drawing.Point(12, 283)
        Me.lblXRot.Name = "lblXRot"
        Me.lblXRot.Size = New System.Drawing.Size(61, 17)
        Me.lblXRot.TabIndex = 0
        Me.lblXRot.Text = "Rotation"
        '
        'lblYRot
        '
        Me.lblYRot.AutoSize = True
        Me.lblYRot.Location = New System.Drawing.Point(175, 305)
        Me.lblYRot.Name = "lblYRot"
        Me.lblYRot.Size = New System.Drawing.Size(17, 17)
        Me.lblYRot.TabIndex = 2
        Me.lblYRot.Text = "Y"
        '
        'yRot
        '
        Me.yRot.Location = New System.Drawing.Point(197, 303)
        Me.yRot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.yRot.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.yRot.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.yRot.Name = "yRot"
        Me.yRot.Size = New System.Drawing.Size(56, 22)
        Me.yRot.TabIndex = 3
        '
        'lblZRot
        '
        Me.lblZRot.AutoSize = True
        Me.lblZRot.Location = New System.Drawing.Point(299, 305)
        Me.lblZRot.Name = "lblZRot"
        Me.lblZRot.Size = New System.Drawing.Size(17, 17)
        Me.lblZRot.TabIndex = 4
        Me.lblZRot.Text = "Z"
        '
        'zRot
        '
        Me.zRot.Location = New System.Drawing.Point(323, 303)
        Me.zRot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.zRot.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.zRot.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.zRot.Name = "zRot"
        Me.zRot.Size = New System.Drawing.Size(56, 22)
        Me.zRot.TabIndex = 5
        '
        'pbDrawArea
        '
        Me.pbDrawArea.Location = New System.Drawing.Point(15, 12)
        Me.pbDrawArea.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.pbDrawArea.Name = "pbDrawArea"
        Me.pbDrawArea.Size = New System.Drawing.Size(389, 265)
        Me.pbDrawArea.TabIndex = 7
        Me.pbDrawArea.TabStop = False
        '
        'cboView
        '
        Me.cboView.DropDownHeight = 160
        Me.cboView.FormattingEnabled = True
        Me.cboView.IntegralHeight = False
        Me.cboView.Items.AddRange(New Object() {"Custom", "Top", "Front", "Left", "Right", "Back", "Bottom", "Isometric", "Right Iso"})
        Me.cboView.Location = New System.Drawing.Point(88, 341)
        Me.cboView.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cboView.Name = "cboView"
        Me.cboView.Size = New System.Drawing.Size(101, 24)
        Me.cboView.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 345)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Std. View"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(56, 305)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "X"
        '
        'frmRotation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 391)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboView)
        Me.Controls.Add(Me.pbDrawArea)
        Me.Controls.Add(Me.lblZRot)
        Me.Controls.Add(Me.zRot)
        Me.Controls.Add(Me.lblYRot)
        Me.Controls.Add(Me.yRot)
        Me.Controls.Add(Me.lblXRot)
        Me.Controls.Add(Me.xRot)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRotation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View Rotation Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.xRot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.yRot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.zRot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDrawArea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents xRot As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblXRot As System.Windows.Forms.Label
    Friend WithEvents lblYRot As System.Windows.Forms.Label
    Friend WithEvents yRot As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblZRot As System.Windows.Forms.Label
    Friend WithEvents zRot As System.Windows.Forms.NumericUpDown
    Friend WithEvents pbDrawArea As System.Windows.Forms.PictureBox
    Friend WithEvents cboView As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
