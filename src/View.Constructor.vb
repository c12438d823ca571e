' Builds the View main form. The constructor runs InitializeComponent to create the controls
' declared below. Dispose tears the form down by running the form's terminate routine at most once
' and then releasing the designer's component container. The WithEvents fields hold a status strip
' with four labels, three image lists, and the items of the Project, File and Edit menus, so
' methods marked with Handles are bound to their events as soon as the fields are assigned.
' Private counters and an array hold state about the form's _3DDraw objects.
Partial Public Class View
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both counters are Short and start at zero before any _3DDraw is stored.
    ''' </summary>
    Private m_NumDrawWin As Short = 0
    Private m_DrawWinNum As Short = 0
    ''' <summary>
    ''' In Visual Basic the 5 is the upper bound, not the length, so the array has six slots,
    ''' indices 0 through 5, each Nothing until assigned.
    ''' </summary>
    Private m_DrawWindows(5) As _3DDraw
    ''' <summary>
    ''' Set after Form_Terminate_Renamed has run, so a second Dispose(True) call skips it instead of
    ''' running it again.
    ''' </summary>
    Private IsTerminal As Boolean

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' MyBase.New runs first so the Form base is fully constructed before InitializeComponent
    ''' creates controls and adds them to it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed cleanup happens only on the Dispose() path; when Disposing is False, only the
        ' base class Dispose below runs.
        If Disposing Then
            If Not IsTerminal Then
                ' Runs before components.Dispose, so the form's components are not yet disposed
                ' while this routine executes.
                Form_Terminate_Renamed()
                IsTerminal = True
            End If
            ' components is Nothing when no container-owned components were created, so the check
            ' avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Called whether Disposing is True or False, so the Form base releases its own resources
        ' in both cases.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Public WithEvents _StatusBar1_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel3 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel4 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents StatusBar1 As System.Windows.Forms.StatusStrip
    Public WithEvents imglView As System.Windows.Forms.ImageList
    Public WithEvents ilLineStyle As System.Windows.Forms.ImageList
    Public WithEvents ilLineWidth As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Project menu items; each WithEvents field is a property in Visual Basic, so assigning a new
    ''' item moves any Handles-bound handlers from the old item to the new one.
    ''' </summary>
    Public WithEvents mnuProjectManager As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProjectClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProjectDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuProjectPrintSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProjectPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProjectDash2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuProjectExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProject As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileImportProjectControl As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileImportHA As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileImportFromXML As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileImportSDMS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileExportCAL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileExportCTL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileExportPAC As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileExportALI As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileExportToXML As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileExportDXF As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileExportKCP As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileExportPoints As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileExportNEZ As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileHAReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileTranslate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDash2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileCombine As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileAppend As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileMerge As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFilePrewash As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileSaveOBSXYZ As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Edit menu items follow the same WithEvents pattern as the File and Project items above.
    ''' </summary>
    Public WithEvents mnuEditEDI As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSdmsCon As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCAL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditPAC As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSdmsAli As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditSDMSPoints As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSDMSChains As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSDMSCalculations As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditUndo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditFeatureTable As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditOBS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCTL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditPoints As System.Windows.Forms.ToolStripMenuItem

#End Region
End Class
