' Holds the form's designer-owned child controls, the constants that supply combo box texts,
' selection codes, a default scale and form heights, and the instance fields the rest of the class
' shares. The constructor builds the controls, and Dispose releases the component container before
' the base form cleans up. Point and alignment selection constants pair display texts with small
' integer codes. Coordinate, record and alignment-name buffers are fixed-size arrays declared with
' upper bounds, so each holds one more slot than its declared number.
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTransformPointsAndAlignments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the designer's InitializeComponent, so the control fields below are set up when the
    ''' form is created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False, the container is left alone and only the base cleanup in
            ' the Finally block runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cbBackupFiles As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents groupboxPoints As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPoints As System.Windows.Forms.TextBox
    Friend WithEvents cmbPoints As System.Windows.Forms.ComboBox
    Friend WithEvents txtAlignments As System.Windows.Forms.TextBox
    Friend WithEvents cmbAlignmentTypes As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFeature As System.Windows.Forms.ComboBox
    Friend WithEvents txtFenceTol As System.Windows.Forms.TextBox
    Friend WithEvents lblTol As System.Windows.Forms.Label
    Friend WithEvents lblTranformationMethod As System.Windows.Forms.Label
    Friend WithEvents cmbTransformationMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblDeltaElevation As System.Windows.Forms.Label
    Friend WithEvents txtDeltaElevation As System.Windows.Forms.TextBox
    Friend WithEvents grbOriginPoints As System.Windows.Forms.GroupBox
    Friend WithEvents UsrctlSelectPointID2 As usrctlSelectPointID
    Friend WithEvents UsrctlSelectPointID1 As usrctlSelectPointID
    Friend WithEvents grbDestinationPoints As System.Windows.Forms.GroupBox
    Friend WithEvents UsrctlSelectPointID4 As usrctlSelectPointID
    Friend WithEvents UsrctlSelectPointID3 As usrctlSelectPointID
    Friend WithEvents UsrctlDirection1 As usrctlDirection
    Friend WithEvents UsrctlDirection2 As usrctlDirection
    Friend WithEvents UsrctlRefPointXY2 As usrctlRefPointXY
    Friend WithEvents UsrctlRefPointXY1 As usrctlRefPointXY
    Friend WithEvents lblVerticalScale As System.Windows.Forms.Label
    Friend WithEvents txtVerticalScale As System.Windows.Forms.TextBox
    Friend WithEvents lblRotationMethod As System.Windows.Forms.Label
    Friend WithEvents cmbRotationMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblHorizontalScale As System.Windows.Forms.Label
    Friend WithEvents txtHorizontalScale As System.Windows.Forms.TextBox
    Friend WithEvents UsrctlAngleDMS1 As usrctlAngleDMS
    Friend WithEvents grbAngle As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnterActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnAppend As System.Windows.Forms.Button
    Friend WithEvents cmbAlignments As System.Windows.Forms.ComboBox

#Region "Constant Declarations"

    'Constants for Points ComboBox
    Private Const POINTS_NONE_TEXT As String = "None"
    ''' <summary>
    ''' These strings are the entries shown in the points combo box, so code that compares the
    ''' selected text depends on their exact spelling.
    ''' </summary>
    Private Const ALL_POINTS_TEXT As String = "All Points"
    Private Const BY_POINT_NAME_TEXT As String = "By Point Name"
    Private Const BY_FEATURE_TEXT As String = "By Feature"
    ''' <summary>
    ''' The point and alignment graphic-selection texts are the same string, "By Graphic Selection",
    ''' so only their integer codes, 1 and 3, tell the two modes apart.
    ''' </summary>
    Private Const BY_POINT_GRAPHIC_SELECTION_TEXT As String = "By Graphic Selection"
    Private Const BY_POINT_GRAPHIC_SELECTION As Integer = 1
    Private Const BY_MOVEABLE_FENCE_TEXT As String = "By Moveable Fence"
    ''' <summary>
    ''' With codes 1, 2 and 3 all different, one integer can record whether points were picked
    ''' graphically, by fence, or alignments were picked graphically.
    ''' </summary>
    Private Const BY_MOVEABLE_FENCE As Integer = 2

    'Constants for Alignments ComboBox
    Private Const ALIGNMENTS_NONE_TEXT As String = "None"
    Private Const ALL_ALIGNMENTS_TEXT As String = "All Alignments"
    Private Const BY_ALIGNMENT_NAME_TEXT As String = "By Alignment Name"
    Private Const BY_ALIGNMENT_GRAPHIC_SELECTION_TEXT As String = "By Graphic Selection"
    Private Const BY_ALIGNMENT_GRAPHIC_SELECTION As Integer = 3

    'Constants For Transformation Method ComboBox
    Private Const US_FEET_TO_METERS_TEXT As String = "US Survey Feet to Meters"
    Private Const METERS_TO_US_FEET_TEXT As String = "Meters to US Survey Feet"
    Private Const INT_FEET_TO_METERS_TEXT As String = "International Feet to Meters"
    Private Const METERS_TO_INT_FEET_TEXT As String = "Meters to International Feet"
    Private Const ABSOLUTE_TEXT As String = "Absolute Elevation"
    Private Const RELATIVE_TEXT As String = "Relative Elevation (Delta)"
    Private Const TWO_POINTS_TEXT As String = "Two Points"
    Private Const CUSTOM_TEXT As String = "Custom"

    'Constants for Rotation methods
    Private Const ROTATION_ANGLE_TEXT As String = "Angle"
    ''' <summary>
    ''' The bearing, azimuth, two-point and line texts are direction choices, separate from the
    ''' top-level Angle and Direction rotation methods.
    ''' </summary>
    Private Const ROTATION_DIRECTION_TEXT As String = "Direction"
    Private Const ROTATION_DIRECTION_BEARING As String = "Bearing"
    Private Const ROTATION_DIRECTION_AZIMUTH As String = "Azimuth"
    Private Const ROTATION_DIRECTION_SELECT_TWO_POINTS As String = "Select 2 Points"
    Private Const ROTATION_DIRECTION_SEL_LINE_SEG As String = "Select Line"

    ''' <summary>
    ''' Kept as text with four decimals, for example "1.0000", so it can be placed straight into the
    ''' scale text boxes.
    ''' </summary>
    Private Const DEFAULT_SCALE_VALUE As String = "1.0000"

    ''' <summary>
    ''' The three height constants rise from 229 through 317 to 469, with the custom method taking
    ''' the tallest layout.
    ''' </summary>
    Private Const CUSTOM_HEIGHT_96 As Integer = 469
    Private Const TWO_POINTS_HEIGHT_96 As Integer = 317
    Private Const DEFAULT_HEIGHT_96 As Integer = 229

#End Region

#Region "Class Variable Members"

    ''' <summary>
    ''' These instance heights sit beside the _96 constants and are kept in separate fields rather
    ''' than read from the constants directly.
    ''' </summary>
    Private customHeight As Integer
    Private twoPointsHeight As Integer
    Private defaultHeight As Integer

    ''' <summary>
    ''' The original and delta positions are stored as separate pairs for the elevation label and
    ''' the elevation text box.
    ''' </summary>
    Private origLblElevation As System.Drawing.Point
    Private origTxtElevation As System.Drawing.Point
    Private deltaLblElevation As System.Drawing.Point
    Private deltaTxtElevation As System.Drawing.Point

    Private tempPointsString As String
    Private txtPointsOriginal As String

    Private strSelectedElementName1 As String
    Private strSelectedElementName2 As String
    Private strSelectedElementName3 As String
    Private strSelectedElementName4 As String
    ''' <summary>
    ''' A VB array is declared by its upper bound, so strEasting(2) and strNorthing(2) each hold
    ''' three entries, indexes 0 to 2.
    ''' </summary>
    Private strEasting(2) As String
    Private strNorthing(2) As String

    Private nTbNdx As Integer
    Private nActiveControl As Integer
    Private frmMyCaller As Form

    ''' <summary>
    ''' Each coordinate array declared with (4) has five slots, indexes 0 to 4, and the temp arrays
    ''' match that size.
    ''' </summary>
    Private dXX(4) As Double
    Private dYY(4) As Double
    Private dZZ(4) As Double
    Private dTempXX(4) As Double
    Private dTempYY(4) As Double
    Private dTempZZ(4) As Double
    ''' <summary>
    ''' sRecords(1000) holds up to 1001 strings, indexes 0 to 1000.
    ''' </summary>
    Private sRecords(1000) As String

    ''' <summary>
    ''' The record count is a Long, while the sRecords buffer is fixed at 1001 entries.
    ''' </summary>
    Private lNumberOfRecords As Long
    ''' <summary>
    ''' gsAlignmentNames(100) has 101 slots, indexes 0 to 100.
    ''' </summary>
    Private gsAlignmentNames(100) As String
    Private nNumPickedALI As Integer


#End Region

End Class
