<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMerge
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
        Me.fraFiles = New System.Windows.Forms.GroupBox
        Me.dgvFiles = New System.Windows.Forms.DataGridView
        Me.colFile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBeginID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEndID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRead = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.colKeepDesc = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.fraOutput = New System.Windows.Forms.GroupBox
        Me.txtOutput = New System.Windows.Forms.TextBox
        Me.cmdSaveAs = New System.Windows.Forms.Button
        Me.fraOptions = New System.Windows.Forms.GroupBox
        Me.lblPointRename = New System.Windows.Forms.Label
        Me.txtPointRename = New System.Windows.Forms.TextBox
        Me.lblChainRename = New System.Windows.Forms.Label
        Me.txtChainRename = New System.Windows.Forms.TextBox
        Me.lblHorTol = New System.Windows.Forms.Label
        Me.txtHorTol = New System.Windows.Forms.TextBox
        Me.lblVertTol = New System.Windows.Forms.Label
        Me.txtVertTol = New System.Windows.Forms.TextBox
        Me.chkSorted = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cdlOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdlSave = New System.Windows.Forms.SaveFileDialog
        Me.fraFiles.SuspendLayout()
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraOutput.SuspendLayout()
        Me.fraOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraFiles
        '
        Me.fraFiles.Controls.Add(Me.dgvFiles)
        Me.fraFiles.Controls.Add(Me.cmdAdd)
        Me.fraFiles.Controls.Add(Me.cmdRemove)
        Me.fraFiles.Location = New System.Drawing.Point(8, 8)
        Me.fraFiles.Name = "fraFiles"
        Me.fraFiles.Size = New System.Drawing.Size(584, 200)
        Me.fraFiles.TabIndex = 0
        Me.fraFiles.TabStop = False
        Me.fraFiles.Text = " Files to Merge "
        '
        'dgvFiles
        '
        Me.dgvFiles.AllowUserToAddRows = False
        Me.dgvFiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFiles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFile, Me.colBeginID, Me.colEndID, Me.colRead, Me.colKeepDesc})
        Me.dgvFiles.Location = New System.Drawing.Point(8, 20)
        Me.dgvFiles.Name = "dgvFiles"
        Me.dgvFiles.RowHeadersVisible = False
        Me.dgvFiles.Size = New System.Drawing.Size(480, 170)
        Me.dgvFiles.TabIndex = 0
        '
        'colFile
        '
        Me.colFile.HeaderText = "File"
        Me.colFile.Name = "colFile"
        Me.colFile.ReadOnly = True
        Me.colFile.Width = 200
        '
        'colBeginID
        '
        Me.colBeginID.HeaderText = "Begin ID"
        Me.colBeginID.Name = "colBeginID"
        Me.colBeginID.Width = 65
        '
        'colEndID
        '
        Me.colEndID.HeaderText = "End ID"
        Me.colEndID.Name = "colEndID"
        Me.colEndID.Width = 65
        '
        'colRead
        '
        Me.colRead.HeaderText = "Read"
        Me.colRead.Items.AddRange(New Object() {"X,Y,Z", "X,Y", "Z"})
        Me.colRead.Name = "colRead"
        Me.colRead.Width = 65
        '
        'colKeepDesc
        '
        Me.colKeepDesc.HeaderText = "Keep Descriptions"
        Me.colKeepDesc.Name = "colKeepDesc"
        Me.colKeepDesc.Width = 80
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(496, 20)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(80, 25)
        Me.cmdAdd.TabIndex = 1
        Me.cmdAdd.Text = "&Add Files"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(496, 52)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(80, 25)
        Me.cmdRemove.TabIndex = 2
        Me.cmdRemove.Text = "&Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'fraOutput
        '
        Me.fraOutput.Controls.Add(Me.txtOutput)
        Me.fraOutput.Controls.Add(Me.cmdSaveAs)
        Me.fraOutput.Location = New System.Drawing.Point(8, 214)
        Me.fraOutput.Name = "fraOutput"
        Me.fraOutput.Size = New System.Drawing.Size(584, 54)
        Me.fraOutput.TabIndex = 1
        Me.fraOutput.TabStop = False
        Me.fraOutput.Text = " Output File "
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(8, 22)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(480, 20)
        Me.txtOutput.TabIndex = 0
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.Location = New System.Drawing.Point(496, 19)
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(80, 25)
        Me.cmdSaveAs.TabIndex = 1
        Me.cmdSaveAs.Text = "&Save As"
        Me.cmdSaveAs.UseVisualStyleBackColor = True
        '
        'fraOptions
        '
        Me.fraOptions.Controls.Add(Me.lblPointRename)
        Me.fraOptions.Controls.Add(Me.txtPointRename)
        Me.fraOptions.Controls.Add(Me.lblChainRename)
        Me.fraOptions.Controls.Add(Me.txtChainRename)
        Me.fraOptions.Controls.Add(Me.lblHorTol)
        Me.fraOptions.Controls.Add(Me.txtHorTol)
        Me.fraOptions.Controls.Add(Me.lblVertTol)
        Me.fraOptions.Controls.Add(Me.txtVertTol)
        Me.fraOptions.Controls.Add(Me.chkSorted)
        Me.fraOptions.Location = New System.Drawing.Point(8, 274)
        Me.fraOptions.Name = "fraOptions"
        Me.fraOptions.Size = New System.Drawing.Size(584, 80)
        Me.fraOptions.TabIndex = 2
        Me.fraOptions.TabStop = False
        Me.fraOptions.Text = " Options "
        '
        'lblPointRename
        '
        Me.lblPointRename.AutoSize = True
        Me.lblPointRename.Location = New System.Drawing.Point(8, 23)
        Me.lblPointRename.Name = "lblPointRename"
        Me.lblPointRename.Size = New System.Drawing.Size(105, 13)
        Me.lblPointRename.TabIndex = 0
        Me.lblPointRename.Text = "Rename Points From:"
        '
        'txtPointRename
        '
        Me.txtPointRename.Location = New System.Drawing.Point(130, 20)
        Me.txtPointRename.Name = "txtPointRename"
        Me.txtPointRename.Size = New System.Drawing.Size(90, 20)
        Me.txtPointRename.TabIndex = 1
        '
        'lblChainRename
        '
        Me.lblChainRename.AutoSize = True
        Me.lblChainRename.Location = New System.Drawing.Point(8, 51)
        Me.lblChainRename.Name = "lblChainRename"
        Me.lblChainRename.Size = New System.Drawing.Size(108, 13)
        Me.lblChainRename.TabIndex = 2
        Me.lblChainRename.Text = "Rename Chains From:"
        '
        'txtChainRename
        '
        Me.txtChainRename.Location = New System.Drawing.Point(130, 48)
        Me.txtChainRename.Name = "txtChainRename"
        Me.txtChainRename.Size = New System.Drawing.Size(90, 20)
        Me.txtChainRename.TabIndex = 3
        '
        'lblHorTol
        '
        Me.lblHorTol.AutoSize = True
        Me.lblHorTol.Location = New System.Drawing.Point(240, 23)
        Me.lblHorTol.Name = "lblHorTol"
        Me.lblHorTol.Size = New System.Drawing.Size(108, 13)
        Me.lblHorTol.TabIndex = 4
        Me.lblHorTol.Text = "Horizontal Tolerance:"
        '
        'txtHorTol
        '
        Me.txtHorTol.Location = New System.Drawing.Point(360, 20)
        Me.txtHorTol.Name = "txtHorTol"
        Me.txtHorTol.Size = New System.Drawing.Size(70, 20)
        Me.txtHorTol.TabIndex = 5
        '
        'lblVertTol
        '
        Me.lblVertTol.AutoSize = True
        Me.lblVertTol.Location = New System.Drawing.Point(240, 51)
        Me.lblVertTol.Name = "lblVertTol"
        Me.lblVertTol.Size = New System.Drawing.Size(96, 13)
        Me.lblVertTol.TabIndex = 6
        Me.lblVertTol.Text = "Vertical Tolerance:"
        '
        'txtVertTol
        '
        Me.txtVertTol.Location = New System.Drawing.Point(360, 48)
        Me.txtVertTol.Name = "txtVertTol"
        Me.txtVertTol.Size = New System.Drawing.Size(70, 20)
        Me.txtVertTol.TabIndex = 7
        '
        'chkSorted
        '
        Me.chkSorted.AutoSize = True
        Me.chkSorted.Location = New System.Drawing.Point(456, 22)
        Me.chkSorted.Name = "chkSorted"
        Me.chkSorted.Size = New System.Drawing.Size(110, 17)
        Me.chkSorted.TabIndex = 8
        Me.chkSorted.Text = "Sort Points by ID"
        Me.chkSorted.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(428, 362)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(512, 362)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmMerge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(600, 396)
        Me.Controls.Add(Me.fraFiles)
        Me.Controls.Add(Me.fraOutput)
        Me.Controls.Add(Me.fraOptions)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMerge"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Merge SDMS Files"
        Me.fraFiles.ResumeLayout(False)
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraOutput.ResumeLayout(False)
        Me.fraOutput.PerformLayout()
        Me.fraOptions.ResumeLayout(False)
        Me.fraOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fraFiles As System.Windows.Forms.GroupBox
    Friend WithEvents dgvFiles As System.Windows.Forms.DataGridView
    Friend WithEvents colFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBeginID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEndID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRead As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colKeepDesc As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents fraOutput As System.Windows.Forms.GroupBox
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents cmdSaveAs As System.Windows.Forms.Button
    Friend WithEvents fraOptions As System.Windows.Forms.GroupBox
    Friend WithEvents lblPointRename As System.Windows.Forms.Label
    Friend WithEvents txtPointRename As System.Windows.Forms.TextBox
    Friend WithEvents lblChainRename As System.Windows.Forms.Label
    Friend WithEvents txtChainRename As System.Windows.Forms.TextBox
    Friend WithEvents lblHorTol As System.Windows.Forms.Label
    Friend WithEvents txtHorTol As System.Windows.Forms.TextBox
    Friend WithEvents lblVertTol As System.Windows.Forms.Label
    Friend WithEvents txtVertTol As System.Windows.Forms.TextBox
    Friend WithEvents chkSorted As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cdlOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cdlSave As System.Windows.Forms.SaveFileDialog

End Class
