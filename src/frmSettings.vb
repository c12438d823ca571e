' Declares a settings dialog form: fields for its buttons, combo boxes (several of the ComboIcon
' type), image lists, open-file, color and folder dialogs, group boxes and labels, plus two
' private fields. The constructor runs the base Form constructor and then InitializeComponent.
' Dispose frees the components container only on an explicit dispose, then defers to the base
' class. Nothing in this file reads or writes tempProcessorSettings or tempElevRanges.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Drawing2D
Imports ADODB
Imports System.runtime.InteropServices
Imports System.Timers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSettings
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base Form is constructed first, so InitializeComponent works on a fully initialized
		' form.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only when Disposing is True, meaning Dispose was called
		' explicitly rather than from a finalizer.
		If Disposing Then
			' Guards against components being Nothing, which would otherwise raise a
			' NullReferenceException here.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Runs on both paths, so the base Form always gets to release its own resources.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1, cdlOptionsOpen and cdlOptionsColor lack WithEvents, so no Handles clause can bind
	''' to their events; every field from cmdOptionsDefaults on can.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public cdlOptionsOpen As System.Windows.Forms.OpenFileDialog
	Public cdlOptionsColor As System.Windows.Forms.ColorDialog
	Public WithEvents cmdOptionsDefaults As System.Windows.Forms.Button
	Public WithEvents cmdOptionsApply As System.Windows.Forms.Button
	Public WithEvents cmdOptionsCancel As System.Windows.Forms.Button
	Public WithEvents cmdOptionsOK As System.Windows.Forms.Button
	Public WithEvents ilLineStyle As System.Windows.Forms.ImageList
	Public WithEvents ilLineWidth As System.Windows.Forms.ImageList
	Public WithEvents lblOptionsGraphicsHints As System.Windows.Forms.Label
	Public WithEvents cmbMaxFontSize As System.Windows.Forms.ComboBox
	Public WithEvents cmbMaxFontZoom As System.Windows.Forms.ComboBox
	Public WithEvents cmbMinFontZoom As System.Windows.Forms.ComboBox
	Public WithEvents cmbMaxPointZoom As System.Windows.Forms.ComboBox
	Public WithEvents cmbMinPointZoom As System.Windows.Forms.ComboBox
	Public WithEvents cmbOptionsPan As System.Windows.Forms.ComboBox
	Public WithEvents cmbOptionsZoom As System.Windows.Forms.ComboBox
	Public WithEvents cmdOptionsBackColorBrowse As System.Windows.Forms.Button
	''' <summary>
	''' The fields from here through cmbOptionsLineThickness use the ComboIcon type, not ComboBox.
	''' </summary>
	Public WithEvents imgcmbOptionsChainType As ComboIcon
	Public WithEvents imgcmbOptionsChainThickness As ComboIcon
	Public WithEvents imgcmbOptionsHALineStyle As ComboIcon
	Public WithEvents imgcmbOptionsHALineWeight As ComboIcon
	Public WithEvents cmbOptionsLineType As ComboIcon
	Public WithEvents cmbOptionsLineThickness As ComboIcon
	Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdOptionsPointIDProfileDelete As System.Windows.Forms.Button
	Public WithEvents cmdOptionsPointIDProfileEdit As System.Windows.Forms.Button
	Public WithEvents cmdOptionsChainIDProfileDelete As System.Windows.Forms.Button
	Public WithEvents cmdOptionsChainIDProfileEdit As System.Windows.Forms.Button
	Public WithEvents lblOptionsChainIDProfiles As System.Windows.Forms.Label
	Public WithEvents lblOptionsPointIDProfiles As System.Windows.Forms.Label
	Public WithEvents ctlFolderBrowse As System.Windows.Forms.FolderBrowserDialog
	Public WithEvents cmbOptionsChainProfiles As System.Windows.Forms.ComboBox
	Public WithEvents cmbOptionsPointProfiles As System.Windows.Forms.ComboBox
	Public WithEvents GroupBox18 As System.Windows.Forms.GroupBox
	Public WithEvents Label47 As System.Windows.Forms.Label
	Public WithEvents chkShowClassTag As System.Windows.Forms.CheckBox
#End Region

	''' <summary>
	''' Private, so only this class can reach it; it starts as Nothing if ProcessorSettings is a
	''' class, or with default member values if it is a structure.
	''' </summary>
	Private tempProcessorSettings As ProcessorSettings

	''' <summary>
	''' An upper bound of 9 gives ten elements, indices 0 through 9, each starting at the default
	''' value of ElevRanges.
	''' </summary>
	Private tempElevRanges(9) As ElevRanges

End Class
