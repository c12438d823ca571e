' Puts the point-and-alignment transformation form into its start state each time it loads. The
' Load handler first saves the designer positions of the delta-elevation label and text box, then
' calls SetDefaults. SetDefaults fills the selection combo boxes, blanks the point, direction and
' reference-point controls, and resets the working fields of the partial class, such as the
' picked-alignment count. It also works out three form heights scaled to the screen DPI and
' shrinks the form to the smallest. Two properties let a caller store the calling form and an
' integer index in backing fields.
Imports ADODB
Imports System.math

Partial Public Class frmTransformPointsAndAlignments
    Inherits System.Windows.Forms.Form

#Region "   global vars..."
    ''' <summary>
    ''' Stores the calling form in frmMyCaller as given; nothing is checked here, so Nothing is
    ''' accepted.
    ''' </summary>
    Public Property myCaller() As System.Windows.Forms.Form
        Get
            myCaller = frmMyCaller
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            frmMyCaller = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes nTbNdx directly, with no range check on the value.
    ''' </summary>
    Public Property TbNdx() As Integer
        Get
            TbNdx = nTbNdx
        End Get
        Set(ByVal Value As Integer)
            nTbNdx = Value
        End Set
    End Property

#End Region

#Region "   SetDefaults()..."
    ''' <summary>
    ''' Every entry list is cleared before it is filled, so calling this again leaves no duplicate
    ''' items.
    ''' </summary>
    Private Sub SetDefaults()

        Dim graph As System.Drawing.Graphics
        Dim dpiX As Double
        ' "None" must stay the first item, because SelectedIndex is set to 0 further down to
        ' choose it.
        cmbPoints.Items.Clear()
        cmbPoints.Items.Add("None")
        cmbPoints.Items.Add(ALL_POINTS_TEXT)
        cmbPoints.Items.Add(BY_POINT_NAME_TEXT)
        cmbPoints.Items.Add(BY_FEATURE_TEXT)
        cmbPoints.Items.Add("By Graphic Selection")
        cmbPoints.Items.Add(BY_MOVEABLE_FENCE_TEXT)

        cmbRotationMethod.Items.Clear()
        cmbRotationMethod.Items.Add(ROTATION_ANGLE_TEXT)
        cmbRotationMethod.Items.Add(ROTATION_DIRECTION_TEXT)

        cmbAlignmentTypes.Items.Clear()
        cmbAlignmentTypes.Items.Add("None")
        cmbAlignmentTypes.Items.Add(ALL_ALIGNMENTS_TEXT)
        cmbAlignmentTypes.Items.Add(BY_ALIGNMENT_NAME_TEXT)
        cmbAlignmentTypes.Items.Add("By Graphic Selection")

        ' Clears the saved points text and the active-control index, so no earlier selection
        ' carries over.
        tempPointsString = ""
        txtPointsOriginal = ""
        nActiveControl = 0

        gsAlignmentNames.Initialize()
        ' The DPI is read from a Graphics tied to this form's handle and divided by 96, the base
        ' DPI. At 96 DPI the ratio is 1.0, and at 144 DPI it is 1.5.
        graph = System.Drawing.Graphics.FromHwnd(Me.Handle)
        dpiX = graph.DpiX / 96
        ' The Graphics holds a GDI resource, so it is released as soon as the DPI has been read.
        graph.Dispose()

        cmbPoints.SelectedIndex = 0
        cmbAlignmentTypes.SelectedIndex = 0
        ' The points and alignments text boxes start disabled, to match the "None" choices just
        ' made.
        txtPoints.Enabled = False

        txtAlignments.Enabled = False
        txtAlignments.Text = ""

        cmbFeature.Visible = False

        cmbTransformationMethod.SelectedIndex = 0
        lblDeltaElevation.Enabled = False
        txtDeltaElevation.Enabled = False

        grbDestinationPoints.Visible = False

        UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlSelectPointID2.txtPointID.Text = ""
        UsrctlSelectPointID3.txtPointID.Text = ""
        UsrctlSelectPointID4.txtPointID.Text = ""

        txtDeltaElevation.Text = "0.0"
        txtHorizontalScale.Text = DEFAULT_SCALE_VALUE
        txtVerticalScale.Text = DEFAULT_SCALE_VALUE

        UsrctlAngleDMS1.txtDegree.Text = "0"
        UsrctlAngleDMS1.txtMinute.Text = "0"
        UsrctlAngleDMS1.txtSecond.Text = "0.00"

        UsrctlDirection1.txtDegree.Text = "0"
        UsrctlDirection1.txtMinute.Text = "0"
        UsrctlDirection1.txtSecond.Text = "0.00"
        UsrctlDirection1.lbl1stPt.Text = ""
        UsrctlDirection1.lbl2ndPt.Text = ""
        UsrctlDirection1.txtDirection.Text = ""
        UsrctlDirection1.lblEnterActive.Text = ""
        UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlDirection1.UsrctlSelectLineID1.lblSelectLine.Text = ""

        UsrctlRefPointXY1.UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlRefPointXY1.txtNorthing.Text = ""
        UsrctlRefPointXY1.txtEasting.Text = ""
        UsrctlRefPointXY1.rdoEnterPoint.Checked = True

        UsrctlRefPointXY2.UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlRefPointXY2.txtNorthing.Text = ""
        UsrctlRefPointXY2.txtEasting.Text = ""
        UsrctlRefPointXY2.rdoEnterPoint.Checked = True

        dXX.Initialize()
        dYY.Initialize()
        dZZ.Initialize()
        dTempXX.Initialize()
        dTempYY.Initialize()
        dTempZZ.Initialize()

        UsrctlDirection1.gbDirection.Text = "Original Direction"
        UsrctlDirection1.cboDirectionType.SelectedIndex = 0
        UsrctlDirection1.cboNS.SelectedIndex = 0
        UsrctlDirection1.txtDegree.Text = "0"
        UsrctlDirection1.txtMinute.Text = "0"
        UsrctlDirection1.txtSecond.Text = "0.00"
        UsrctlDirection1.cboEW.SelectedIndex = 0

        UsrctlDirection1.UsrctlSelectLineID1.txtLineID.Text = ""
        UsrctlDirection1.UsrctlSelectPointID1.txtPointID.Text = ""
        ' Builds the direction text from its parts: the selected N/S item, then degrees, "^",
        ' minutes, "'", seconds and a double quote (written as """" in VB), then the selected E/W
        ' item. With the zeros set above, the middle part is 0^0'0.00".
        UsrctlDirection1.txtDirection.Text = _
            UsrctlDirection1.cboNS.Items.Item(UsrctlDirection1.cboNS.SelectedIndex) + _
            UsrctlDirection1.txtDegree.Text + _
            "^" + UsrctlDirection1.txtMinute.Text + "'" + _
            UsrctlDirection1.txtSecond.Text + """" + _
            UsrctlDirection1.cboEW.Items.Item(UsrctlDirection1.cboEW.SelectedIndex)

        UsrctlDirection1.lblEnterActive.Text = ""
        UsrctlDirection1.lbl1stPt.Text = ""
        UsrctlDirection1.lbl2ndPt.Text = ""

        UsrctlDirection2.gbDirection.Text = "Destination Direction"
        UsrctlDirection2.cboDirectionType.SelectedIndex = 0
        UsrctlDirection2.cboNS.SelectedIndex = 0
        UsrctlDirection2.txtDegree.Text = "0"
        UsrctlDirection2.txtMinute.Text = "0"
        UsrctlDirection2.txtSecond.Text = "0.00"
        UsrctlDirection2.cboEW.SelectedIndex = 0

        UsrctlDirection2.UsrctlSelectLineID1.txtLineID.Text = ""
        UsrctlDirection2.UsrctlSelectPointID1.txtPointID.Text = ""
        UsrctlDirection2.txtDirection.Text = _
            UsrctlDirection2.cboNS.Items.Item(UsrctlDirection2.cboNS.SelectedIndex) + _
            UsrctlDirection2.txtDegree.Text + _
            "^" + UsrctlDirection2.txtMinute.Text + "'" + _
            UsrctlDirection2.txtSecond.Text + """" + _
            UsrctlDirection2.cboEW.Items.Item(UsrctlDirection2.cboEW.SelectedIndex)

        UsrctlDirection2.lblEnterActive.Text = ""
        UsrctlDirection2.lbl1stPt.Text = ""
        UsrctlDirection2.lbl2ndPt.Text = ""

        cmbRotationMethod.Visible = False
        UsrctlRefPointXY1.gbReferencePt.Text = "Origin Point"
        UsrctlRefPointXY2.gbReferencePt.Text = "Destination Point"

        ' The rotation method gets a valid index even while its combo is hidden, so it has a
        ' choice once shown.
        cmbRotationMethod.SelectedIndex = 0
        UsrctlDirection1.Visible = False
        UsrctlDirection2.Visible = False
        UsrctlDirection1.gbDirection.Visible = False
        UsrctlDirection2.gbDirection.Visible = False

        grbAngle.Visible = False

        ' The designer heights are scaled by the DPI ratio. At a ratio of 1.5, CInt rounds half to
        ' even, so 469, 229 and 317 become 704, 344 and 476.
        customHeight = CInt(469 * dpiX)
        defaultHeight = CInt(229 * dpiX)
        twoPointsHeight = CInt(317 * dpiX)

        txtHorizontalScale.Text = DEFAULT_SCALE_VALUE
        txtVerticalScale.Text = DEFAULT_SCALE_VALUE
        txtDeltaElevation.Text = "0.0"

        ' Only "M" selects the metric default of 10.0. Any other value, including an empty one,
        ' gets 30.0.
        If strMetric_Imperial = "M" Then
            txtFenceTol.Text = "10.0"
        Else
            txtFenceTol.Text = "30.0"
        End If

        chkEnterActive.Checked = False

        btnAppend.Visible = False
        ' The picked-alignment count starts at zero, with the Append button hidden.
        nNumPickedALI = 0

        ' The form always opens at the smallest height; the custom and two-points heights are only
        ' stored here.
        Me.Height = defaultHeight

    End Sub
#End Region

    ''' <summary>
    ''' Runs when the form loads, before it is first shown.
    ''' </summary>
    Private Sub frmTransformPointsAndAlignments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The designer places of the elevation label and box are kept first: the method
        ' selected by SetDefaults puts them back there.
        origLblElevation = lblDeltaElevation.Location
        origTxtElevation = txtDeltaElevation.Location
        SetDefaults()
    End Sub

End Class
