<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportXMLHdrInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents txtCompURL As System.Windows.Forms.TextBox
    Public WithEvents txtManURL As System.Windows.Forms.TextBox
    Public WithEvents txtComp As System.Windows.Forms.TextBox
    Public WithEvents txtMan As System.Windows.Forms.TextBox
    Public WithEvents txtEMail As System.Windows.Forms.TextBox
    Public WithEvents txtVersion As System.Windows.Forms.TextBox
    Public WithEvents txtCreatedBy As System.Windows.Forms.TextBox
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents cmbUnits As System.Windows.Forms.ComboBox
    Public WithEvents txtProjDesc As System.Windows.Forms.TextBox
    Public WithEvents cmbDirUnit As System.Windows.Forms.ComboBox
    Public WithEvents cmbAngUnit As System.Windows.Forms.ComboBox
    Public WithEvents txtProjName As System.Windows.Forms.TextBox
    Public WithEvents lblCompURL As System.Windows.Forms.Label
    Public WithEvents lblComp As System.Windows.Forms.Label
    Public WithEvents lblEmail As System.Windows.Forms.Label
    Public WithEvents lblCreatedBy As System.Windows.Forms.Label
    Public WithEvents lblManURL As System.Windows.Forms.Label
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents lblManufacturer As System.Windows.Forms.Label
    Public WithEvents lblMName As System.Windows.Forms.Label
    Public WithEvents lblAuthor As System.Windows.Forms.Label
    Public WithEvents lblApplication As System.Windows.Forms.Label
    Public WithEvents lblDirUnit As System.Windows.Forms.Label
    Public WithEvents lblAngleUnit As System.Windows.Forms.Label
    Public WithEvents lblUnits As System.Windows.Forms.Label
    Public WithEvents lblProjDesc As System.Windows.Forms.Label
    Public WithEvents lblProjName As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtCompURL = New System.Windows.Forms.TextBox
        Me.txtManURL = New System.Windows.Forms.TextBox
        Me.txtComp = New System.Windows.Forms.TextBox
        Me.txtMan = New System.Windows.Forms.TextBox
        Me.txtEMail = New System.Windows.Forms.TextBox
        Me.txtVersion = New System.Windows.Forms.TextBox
        Me.txtCreatedBy = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.cmbUnits = New System.Windows.Forms.ComboBox
        Me.txtProjDesc = New System.Windows.Forms.TextBox
        Me.cmbDirUnit = New System.Windows.Forms.ComboBox
        Me.cmbAngUnit = New System.Windows.Forms.ComboBox
        Me.txtProjName = New System.Windows.Forms.TextBox
        Me.lblCompURL = New System.Windows.Forms.Label
        Me.lblComp = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblCreatedBy = New System.Windows.Forms.Label
        Me.lblManURL = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblManufacturer = New System.Windows.Forms.Label
        Me.lblMName = New System.Windows.Forms.Label
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.lblApplication = New System.Windows.Forms.Label
        Me.lblDirUnit = New System.Windows.Forms.Label
        Me.lblAngleUnit = New System.Windows.Forms.Label
        Me.lblUnits = New System.Windows.Forms.Label
        Me.lblProjDesc = New System.Windows.Forms.Label
        Me.lblProjName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(392, 280)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(216, 280)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 25)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtCompURL
        '
        Me.txtCompURL.AcceptsReturn = True
        Me.txtCompURL.BackColor = System.Drawing.SystemColors.Window
        Me.txtCompURL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCompURL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCompURL.Location = New System.Drawing.Point(400, 232)
        Me.txtCompURL.MaxLength = 0
        Me.txtCompURL.Name = "txtCompURL"
        Me.txtCompURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCompURL.Size = New System.Drawing.Size(257, 22)
        Me.txtCompURL.TabIndex = 9
        '
        'txtManURL
        '
        Me.txtManURL.AcceptsReturn = True
        Me.txtManURL.BackColor = System.Drawing.SystemColors.Window
        Me.txtManURL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtManURL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtManURL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtManURL.Location = New System.Drawing.Point(138, 234)
        Me.txtManURL.MaxLength = 0
        Me.txtManURL.Name = "txtManURL"
        Me.txtManURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtManURL.Size = New System.Drawing.Size(139, 15)
        Me.txtManURL.TabIndex = 28
        '
        'txtComp
        '
        Me.txtComp.AcceptsReturn = True
        Me.txtComp.BackColor = System.Drawing.SystemColors.Window
        Me.txtComp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComp.Location = New System.Drawing.Point(400, 208)
        Me.txtComp.MaxLength = 0
        Me.txtComp.Name = "txtComp"
        Me.txtComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComp.Size = New System.Drawing.Size(257, 22)
        Me.txtComp.TabIndex = 8
        '
        'txtMan
        '
        Me.txtMan.AcceptsReturn = True
        Me.txtMan.BackColor = System.Drawing.SystemColors.Window
        Me.txtMan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMan.Location = New System.Drawing.Point(138, 211)
        Me.txtMan.MaxLength = 0
        Me.txtMan.Name = "txtMan"
        Me.txtMan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMan.Size = New System.Drawing.Size(139, 15)
        Me.txtMan.TabIndex = 26
        '
        'txtEMail
        '
        Me.txtEMail.AcceptsReturn = True
        Me.txtEMail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEMail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEMail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEMail.Location = New System.Drawing.Point(400, 184)
        Me.txtEMail.MaxLength = 0
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEMail.Size = New System.Drawing.Size(257, 22)
        Me.txtEMail.TabIndex = 7
        '
        'txtVersion
        '
        Me.txtVersion.AcceptsReturn = True
        Me.txtVersion.BackColor = System.Drawing.SystemColors.Window
        Me.txtVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVersion.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVersion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVersion.Location = New System.Drawing.Point(138, 187)
        Me.txtVersion.MaxLength = 0
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVersion.Size = New System.Drawing.Size(139, 15)
        Me.txtVersion.TabIndex = 24
        '
        'txtCreatedBy
        '
        Me.txtCreatedBy.AcceptsReturn = True
        Me.txtCreatedBy.BackColor = System.Drawing.SystemColors.Window
        Me.txtCreatedBy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCreatedBy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCreatedBy.Location = New System.Drawing.Point(400, 160)
        Me.txtCreatedBy.MaxLength = 0
        Me.txtCreatedBy.Name = "txtCreatedBy"
        Me.txtCreatedBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCreatedBy.Size = New System.Drawing.Size(257, 22)
        Me.txtCreatedBy.TabIndex = 6
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(138, 163)
        Me.txtName.MaxLength = 0
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(139, 15)
        Me.txtName.TabIndex = 22
        '
        'cmbUnits
        '
        Me.cmbUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmbUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbUnits.Location = New System.Drawing.Point(140, 71)
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUnits.Size = New System.Drawing.Size(137, 24)
        Me.cmbUnits.TabIndex = 3
        '
        'txtProjDesc
        '
        Me.txtProjDesc.AcceptsReturn = True
        Me.txtProjDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtProjDesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProjDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProjDesc.Location = New System.Drawing.Point(140, 43)
        Me.txtProjDesc.MaxLength = 0
        Me.txtProjDesc.Name = "txtProjDesc"
        Me.txtProjDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProjDesc.Size = New System.Drawing.Size(517, 22)
        Me.txtProjDesc.TabIndex = 2
        '
        'cmbDirUnit
        '
        Me.cmbDirUnit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDirUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDirUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDirUnit.Location = New System.Drawing.Point(520, 96)
        Me.cmbDirUnit.Name = "cmbDirUnit"
        Me.cmbDirUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDirUnit.Size = New System.Drawing.Size(137, 24)
        Me.cmbDirUnit.TabIndex = 5
        '
        'cmbAngUnit
        '
        Me.cmbAngUnit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAngUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAngUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAngUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAngUnit.Location = New System.Drawing.Point(520, 72)
        Me.cmbAngUnit.Name = "cmbAngUnit"
        Me.cmbAngUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAngUnit.Size = New System.Drawing.Size(137, 24)
        Me.cmbAngUnit.TabIndex = 4
        '
        'txtProjName
        '
        Me.txtProjName.AcceptsReturn = True
        Me.txtProjName.BackColor = System.Drawing.SystemColors.Window
        Me.txtProjName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProjName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProjName.Location = New System.Drawing.Point(140, 15)
        Me.txtProjName.MaxLength = 0
        Me.txtProjName.Name = "txtProjName"
        Me.txtProjName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProjName.Size = New System.Drawing.Size(517, 22)
        Me.txtProjName.TabIndex = 0
        '
        'lblCompURL
        '
        Me.lblCompURL.BackColor = System.Drawing.SystemColors.Control
        Me.lblCompURL.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompURL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompURL.Location = New System.Drawing.Point(296, 234)
        Me.lblCompURL.Name = "lblCompURL"
        Me.lblCompURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompURL.Size = New System.Drawing.Size(109, 17)
        Me.lblCompURL.TabIndex = 29
        Me.lblCompURL.Text = "Company URL:"
        '
        'lblComp
        '
        Me.lblComp.BackColor = System.Drawing.SystemColors.Control
        Me.lblComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComp.Location = New System.Drawing.Point(296, 208)
        Me.lblComp.Name = "lblComp"
        Me.lblComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComp.Size = New System.Drawing.Size(81, 17)
        Me.lblComp.TabIndex = 27
        Me.lblComp.Text = "Company:"
        '
        'lblEmail
        '
        Me.lblEmail.BackColor = System.Drawing.SystemColors.Control
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmail.Location = New System.Drawing.Point(296, 186)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmail.Size = New System.Drawing.Size(109, 17)
        Me.lblEmail.TabIndex = 25
        Me.lblEmail.Text = "EMail Address:"
        '
        'lblCreatedBy
        '
        Me.lblCreatedBy.BackColor = System.Drawing.SystemColors.Control
        Me.lblCreatedBy.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCreatedBy.Location = New System.Drawing.Point(296, 162)
        Me.lblCreatedBy.Name = "lblCreatedBy"
        Me.lblCreatedBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCreatedBy.Size = New System.Drawing.Size(98, 17)
        Me.lblCreatedBy.TabIndex = 23
        Me.lblCreatedBy.Text = "Created By:"
        '
        'lblManURL
        '
        Me.lblManURL.BackColor = System.Drawing.SystemColors.Control
        Me.lblManURL.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblManURL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblManURL.Location = New System.Drawing.Point(8, 234)
        Me.lblManURL.Name = "lblManURL"
        Me.lblManURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblManURL.Size = New System.Drawing.Size(128, 17)
        Me.lblManURL.TabIndex = 21
        Me.lblManURL.Text = "Manufacturer URL:"
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersion.Location = New System.Drawing.Point(8, 187)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(97, 17)
        Me.lblVersion.TabIndex = 20
        Me.lblVersion.Text = "Version:"
        '
        'lblManufacturer
        '
        Me.lblManufacturer.BackColor = System.Drawing.SystemColors.Control
        Me.lblManufacturer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblManufacturer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblManufacturer.Location = New System.Drawing.Point(8, 208)
        Me.lblManufacturer.Name = "lblManufacturer"
        Me.lblManufacturer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblManufacturer.Size = New System.Drawing.Size(97, 17)
        Me.lblManufacturer.TabIndex = 19
        Me.lblManufacturer.Text = "Manufacturer:"
        '
        'lblMName
        '
        Me.lblMName.BackColor = System.Drawing.SystemColors.Control
        Me.lblMName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMName.Location = New System.Drawing.Point(8, 163)
        Me.lblMName.Name = "lblMName"
        Me.lblMName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMName.Size = New System.Drawing.Size(97, 17)
        Me.lblMName.TabIndex = 18
        Me.lblMName.Text = "Name:"
        '
        'lblAuthor
        '
        Me.lblAuthor.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuthor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuthor.Location = New System.Drawing.Point(296, 136)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuthor.Size = New System.Drawing.Size(137, 17)
        Me.lblAuthor.TabIndex = 17
        Me.lblAuthor.Text = "Author Information:"
        '
        'lblApplication
        '
        Me.lblApplication.BackColor = System.Drawing.SystemColors.Control
        Me.lblApplication.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblApplication.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblApplication.Location = New System.Drawing.Point(8, 136)
        Me.lblApplication.Name = "lblApplication"
        Me.lblApplication.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblApplication.Size = New System.Drawing.Size(161, 17)
        Me.lblApplication.TabIndex = 16
        Me.lblApplication.Text = "Application Information:"
        '
        'lblDirUnit
        '
        Me.lblDirUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblDirUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDirUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDirUnit.Location = New System.Drawing.Point(407, 98)
        Me.lblDirUnit.Name = "lblDirUnit"
        Me.lblDirUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDirUnit.Size = New System.Drawing.Size(108, 17)
        Me.lblDirUnit.TabIndex = 15
        Me.lblDirUnit.Text = "Directional Unit:"
        '
        'lblAngleUnit
        '
        Me.lblAngleUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblAngleUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAngleUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAngleUnit.Location = New System.Drawing.Point(407, 75)
        Me.lblAngleUnit.Name = "lblAngleUnit"
        Me.lblAngleUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAngleUnit.Size = New System.Drawing.Size(98, 17)
        Me.lblAngleUnit.TabIndex = 14
        Me.lblAngleUnit.Text = "Angular Unit:"
        '
        'lblUnits
        '
        Me.lblUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnits.Location = New System.Drawing.Point(8, 72)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnits.Size = New System.Drawing.Size(97, 17)
        Me.lblUnits.TabIndex = 13
        Me.lblUnits.Text = "Project Units:"
        '
        'lblProjDesc
        '
        Me.lblProjDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblProjDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProjDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjDesc.Location = New System.Drawing.Point(8, 44)
        Me.lblProjDesc.Name = "lblProjDesc"
        Me.lblProjDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProjDesc.Size = New System.Drawing.Size(145, 17)
        Me.lblProjDesc.TabIndex = 12
        Me.lblProjDesc.Text = "Project Description:"
        '
        'lblProjName
        '
        Me.lblProjName.BackColor = System.Drawing.SystemColors.Control
        Me.lblProjName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProjName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjName.Location = New System.Drawing.Point(8, 16)
        Me.lblProjName.Name = "lblProjName"
        Me.lblProjName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProjName.Size = New System.Drawing.Size(97, 17)
        Me.lblProjName.TabIndex = 1
        Me.lblProjName.Text = "Project Name:"
        '
        'frmExportXMLHdrInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(667, 321)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtCompURL)
        Me.Controls.Add(Me.txtManURL)
        Me.Controls.Add(Me.txtComp)
        Me.Controls.Add(Me.txtMan)
        Me.Controls.Add(Me.txtEMail)
        Me.Controls.Add(Me.txtVersion)
        Me.Controls.Add(Me.txtCreatedBy)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmbUnits)
        Me.Controls.Add(Me.txtProjDesc)
        Me.Controls.Add(Me.cmbDirUnit)
        Me.Controls.Add(Me.cmbAngUnit)
        Me.Controls.Add(Me.txtProjName)
        Me.Controls.Add(Me.lblCompURL)
        Me.Controls.Add(Me.lblComp)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblCreatedBy)
        Me.Controls.Add(Me.lblManURL)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblManufacturer)
        Me.Controls.Add(Me.lblMName)
        Me.Controls.Add(Me.lblAuthor)
        Me.Controls.Add(Me.lblApplication)
        Me.Controls.Add(Me.lblDirUnit)
        Me.Controls.Add(Me.lblAngleUnit)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.lblProjDesc)
        Me.Controls.Add(Me.lblProjName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 24)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportXMLHdrInfo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "XML Header Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub 
End Class
