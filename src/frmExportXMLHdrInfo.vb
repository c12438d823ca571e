' Collects header details for an XML export. On load it fills the unit combo boxes and text fields
' from variables declared outside this class, such as sXMLUnits and sXMLProjName, and locks any
' unit that already holds a known value. OK rejects any unit left at "Unknown", then writes each
' field back through XMLParseString, which keeps only printable ASCII and turns & into "and".
' Cancel and OK both set bCmdCancel before closing, so the caller can read that flag and the
' updated variables once the form closes.
Option Strict Off
Option Explicit On
Friend Class frmExportXMLHdrInfo
    Inherits System.Windows.Forms.Form
    Public sProdVersion As String

    Private Sub frmExportXMLHdrInfo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        cmbUnits.Items.Add("Unknown")
        cmbUnits.Items.Add("Imperial")
        cmbUnits.Items.Add("Metric")

        ' The comparison ignores case because of UCase. A recognised unit is shown and locked.
        ' Anything else, including an empty value, becomes "Unknown", which cmdOK_Click rejects,
        ' so the user must choose a unit.
        If UCase(sXMLUnits) = "METRIC" Then
            cmbUnits.Text = "Metric"
            cmbUnits.Enabled = False
        ElseIf UCase(sXMLUnits) = "IMPERIAL" Then
            cmbUnits.Text = "Imperial"
            cmbUnits.Enabled = False
        Else
            cmbUnits.Text = "Unknown"
        End If

        cmbAngUnit.Items.Add("Unknown")
        cmbAngUnit.Items.Add("Radians")
        cmbAngUnit.Items.Add("Grads")
        cmbAngUnit.Items.Add("Decimal Degrees")
        cmbAngUnit.Items.Add("Decimal DD.MM.SS")

        ' Angular units follow the same pattern, and each of the four accepted values must match a
        ' list item apart from case.
        If UCase(sXMLAngUnit) = "RADIANS" Then
            cmbAngUnit.Text = "Radians"
            cmbAngUnit.Enabled = False
        ElseIf UCase(sXMLAngUnit) = "GRADS" Then
            cmbAngUnit.Text = "Grads"
            cmbAngUnit.Enabled = False
        ElseIf UCase(sXMLAngUnit) = "DECIMAL DEGREES" Then
            cmbAngUnit.Text = "Decimal Degrees"
            cmbAngUnit.Enabled = False
        ElseIf UCase(sXMLAngUnit) = "DECIMAL DD.MM.SS" Then
            cmbAngUnit.Text = "Decimal DD.MM.SS"
            cmbAngUnit.Enabled = False
        Else
            cmbAngUnit.Text = "Unknown"
        End If

        cmbDirUnit.Items.Add("Unknown")
        cmbDirUnit.Items.Add("Radians")
        cmbDirUnit.Items.Add("Grads")
        cmbDirUnit.Items.Add("Decimal Degrees")
        cmbDirUnit.Items.Add("Decimal DD.MM.SS")

        ' Directional units follow the same rules as angular units.
        If UCase(sXMLDirUnit) = "RADIANS" Then
            cmbDirUnit.Text = "Radians"
            cmbDirUnit.Enabled = False
        ElseIf UCase(sXMLDirUnit) = "GRADS" Then
            cmbDirUnit.Text = "Grads"
            cmbDirUnit.Enabled = False
        ElseIf UCase(sXMLDirUnit) = "DECIMAL DEGREES" Then
            cmbDirUnit.Text = "Decimal Degrees"
            cmbDirUnit.Enabled = False
        ElseIf UCase(sXMLDirUnit) = "DECIMAL DD.MM.SS" Then
            cmbDirUnit.Text = "Decimal DD.MM.SS"
            cmbDirUnit.Enabled = False
        Else
            cmbDirUnit.Text = "Unknown"
        End If

        sProdVersion = My.Application.Info.Version.Major & "." & _
                        My.Application.Info.Version.Minor & "." & _
                        My.Application.Info.Version.Revision & " " & _
                        My.Application.Info.Trademark

        ' The product fields are fixed and disabled. Only the project and contact fields below are
        ' editable and saved on OK.
        txtName.Text = "SDMS Processor"
        txtName.Enabled = False
        txtMan.Text = "Public Domain"
        txtMan.Enabled = False
        txtManURL.Text = " "
        txtManURL.Enabled = False
        txtVersion.Text = sProdVersion
        txtVersion.Enabled = False
        txtProjName.Text = sXMLProjName
        txtProjDesc.Text = sXMLProjDesc
        txtCreatedBy.Text = sXMLCreatedBy
        txtEMail.Text = sXMLEMail
        txtComp.Text = sXMLCompany
        txtCompURL.Text = sXMLCompURL


    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' The shared variables keep their earlier values, because only cmdOK_Click writes them.
        bCmdCancel = True
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' The flag is cleared before validation, so a failed check leaves it False while the form
        ' stays open.
        bCmdCancel = False

        ' The checks run in order and stop at the first "Unknown". Nothing is saved, and the form
        ' stays open.
        If UCase(cmbUnits.Text) = "UNKNOWN" Then
            MsgBox("Must set the Project Units to Imperial or Metric")
            Exit Sub
        ElseIf UCase(cmbAngUnit.Text) = "UNKNOWN" Then
            MsgBox("Must define the Angular Units")
            Exit Sub
        ElseIf UCase(cmbDirUnit.Text) = "UNKNOWN" Then
            MsgBox("Must define the Directional Units")
            Exit Sub
        End If

        ' Each call overwrites its shared variable with a filtered copy. No variable changes
        ' unless all three unit checks pass.
        XMLParseString(cmbUnits.Text, sXMLUnits)
        XMLParseString(cmbAngUnit.Text, sXMLAngUnit)
        XMLParseString(cmbDirUnit.Text, sXMLDirUnit)
        XMLParseString(txtProjName.Text, sXMLProjName)
        XMLParseString(txtProjDesc.Text, sXMLProjDesc)
        XMLParseString(txtCreatedBy.Text, sXMLCreatedBy)
        XMLParseString(txtEMail.Text, sXMLEMail)
        XMLParseString(txtComp.Text, sXMLCompany)
        XMLParseString(txtCompURL.Text, sXMLCompURL)

        Me.Close()


    End Sub

    Private Sub XMLParseString(ByRef sInXMLString As String, ByRef sOutXMLString As String)

        Dim i As Integer
        Dim sTemp As String

        ' The output is reset first, so the result is built only from the input.
        sOutXMLString = ""

        For i = 1 To Len(sInXMLString)
            sTemp = Mid(sInXMLString, i, 1)
            ' Keeps characters from space (32) through tilde (126) and drops tabs, line breaks and
            ' non-ASCII letters. For example, "R&D", a line break and "Ltd" give "RandDLtd".
            If sTemp >= Chr(32) And sTemp <= Chr(126) Then
                '//Get the ASCII alphabetical and numerical characters.
                If sTemp = "&" Then
                    sOutXMLString = sOutXMLString & "and"
                Else
                    sOutXMLString = sOutXMLString & sTemp
                End If
            End If
        Next

    End Sub
End Class
