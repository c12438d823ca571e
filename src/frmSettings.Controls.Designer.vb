Partial Class frmSettings
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents lblOptionsHASymbolScale As System.Windows.Forms.Label
	Public WithEvents lblOptionsHAPCPTSymbol As System.Windows.Forms.Label
	Public WithEvents lblOptionsHAPISymbol As System.Windows.Forms.Label
	Public WithEvents lblOptionsHALineWeight As System.Windows.Forms.Label
	Public WithEvents lblOptionsHALineStyle As System.Windows.Forms.Label
	Public WithEvents lblOptionsHAColor As System.Windows.Forms.Label
	Public WithEvents _tabOptions_TabPage3 As System.Windows.Forms.TabPage
	Public WithEvents cmbOptionsFolderType As System.Windows.Forms.ComboBox
	Public WithEvents txtOptionsFolderLocation As System.Windows.Forms.TextBox
	Public WithEvents cmdOptionsFolderBrowse As System.Windows.Forms.Button
	Public WithEvents lblOptionsFolderType As System.Windows.Forms.Label
	Public WithEvents fraOptionsFolders As System.Windows.Forms.GroupBox
    Public WithEvents cmbOptionsFileType As System.Windows.Forms.ComboBox
	Public WithEvents txtOptionsFileLocation As System.Windows.Forms.TextBox
	Public WithEvents cmdOptionsFileBrowse As System.Windows.Forms.Button
	Public WithEvents cmdOptionsFileEdit As System.Windows.Forms.Button
	Public WithEvents cmdOptionsFileNew As System.Windows.Forms.Button
	Public WithEvents lblOptionsFileType As System.Windows.Forms.Label
	Public WithEvents fraOptionsFiles As System.Windows.Forms.GroupBox
	Public WithEvents _tabOptions_TabPage4 As System.Windows.Forms.TabPage
	Public WithEvents cmbOptionsEFBPProfiles As System.Windows.Forms.ComboBox
	Public WithEvents cmdOptionsEFBPProfileDelete As System.Windows.Forms.Button
	Public WithEvents cmdOptionsEFBPProfileEdit As System.Windows.Forms.Button
	Public WithEvents lblOptionsEFBPProfiles As System.Windows.Forms.Label
	Public WithEvents fraOptionsEFBP As System.Windows.Forms.GroupBox
	Public WithEvents chkOptionsPrewash As System.Windows.Forms.CheckBox
	Public WithEvents chkOptionsDisplayFiles As System.Windows.Forms.CheckBox
	Public WithEvents _tabOptions_TabPage5 As System.Windows.Forms.TabPage
	Public WithEvents tabOptions As System.Windows.Forms.TabControl
    Public WithEvents lblOptions As System.Windows.Forms.Label
#End Region 
End Class
