Imports System.Linq
Imports System.Reflection

Public Class InteropTests

    ''' <summary>
    ''' Fixture whose CgPoint holds 5000.1 2000.2 10.3 and whose middle PI carries a 500-radius,
    ''' 100-long counter-clockwise curve; the PAC and ALI expectations below trace these values.
    ''' </summary>
    Private Const LandXml As String = "<?xml version=""1.0""?>
<LandXML xmlns=""http://www.landxml.org/schema/LandXML-1.1"" version=""1.1"">
  <Units><Imperial linearUnit=""USSurveyFoot"" angularUnit=""decimal degrees""/></Units>
  <CgPoints desc=""SDMS Survey Points"">
    <CgPoint name=""101"" code=""IP"">5000.1 2000.2 10.3</CgPoint>
  </CgPoints>
  <Alignments desc=""SDMS Process Horizontal Alignment"">
    <Alignment name=""ROAD1"">
      <AlignPIs>
        <AlignPI><PI>5000 2000 0</PI><Station>10+00</Station></AlignPI>
        <AlignPI><PI>5500 2000 0</PI><Curve1><Curve radius=""500"" length=""100"" rot=""ccw""/></Curve1></AlignPI>
        <AlignPI><PI>5500 2500 0</PI></AlignPI>
      </AlignPIs>
    </Alignment>
  </Alignments>
</LandXML>"

    ''' <summary>
    ''' Each call yields a new empty temp folder, so tests never read each other's outputs.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim sDir = Path.Combine(Path.GetTempPath(), "sdms_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        Return sDir
    End Function

    ' Naming the file in the dialog opens it through the DOM (made by CreateObject) and lists the
    ' alignment; OK's two writers then turn the points into PAC records and the PIs into an ALI.
    <Fact>
    Public Sub TransXmlImportWritesPacAndAli()
        Dim sDir = NewFolder() & "/"
        File.WriteAllText(sDir & "in.xml", LandXml)
        Using frm As New frmImportXML
            frm.Show()
            CType(frm.Controls.Find("txtXMLFile", True)(0), TextBox).Text = sDir & "in.xml"
            Dim grid = CType(frm.Controls.Find("dgvXML", True)(0), DataGridView)
            Assert.Equal("ROAD1", grid.Rows(0).Cells("Alignment").Value)
            Assert.Equal("ROAD1.ali", grid.Rows(0).Cells("Filename").Value)
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            ' The writers are non-public, so they are reached by reflection, and they run inside
            ' the Using while the form still holds the document it loaded.
            GetType(frmImportXML).GetMethod("ImportXML2PAC", flags).Invoke(frm, New Object() {sDir & "JOB.PAC", 0})
            GetType(frmImportXML).GetMethod("ImportXML2ALI", flags).Invoke(frm, New Object() {sDir & "ROAD1.ali", "ROAD1", 2, 0})
        End Using
        Dim pac = File.ReadAllLines(sDir & "JOB.PAC")
        ' SkipWhile passes any lines before the first point record; the first coordinate 5000.1
        ' lands in YY, the second 2000.2 in XX, and 10.3 in ZZ.
        Assert.Equal({"AC:PD", "PN:101", "FE:IP", "XX:2000.2", "YY:5000.1", "ZZ:10.3"}, pac.SkipWhile(Function(l) l <> "AC:PD").Take(6))
        ' The whole file must match: only the first PI has ST (its trailing space included), ccw
        ' turns into RA:-500 with L1:100, and each PI's first coordinate goes to YC.
        Assert.Equal({"AC:PR", "TY:PI", "UL:F", "AC:OS", "SI:PI", "ST:10+00 ", "XC:2000", "YC:5000", "AC:OS", "SI:PI", "XC:2000", "YC:5500", "L1:100", "RA:-500", "AC:OS", "SI:PI", "XC:2500", "YC:5500"},
                     File.ReadAllLines(sDir & "ROAD1.ali"))
    End Sub

    ' The project manager's tree: projects under the jobs folder, their segments under them.
    <Fact>
    Public Sub ProjectTreeListsProjectsAndSegments()
        Dim sJobs = NewFolder()
        Directory.CreateDirectory(sJobs & "/P1/S1")
        Directory.CreateDirectory(sJobs & "/P1/S2")
        Directory.CreateDirectory(sJobs & "/P2")
        ' JobsFolder is shared settings state, so it remains set for whatever runs after this
        ' test.
        theProcessorSettings.JobsFolder = sJobs
        ' Sorting fixes the order as P1, P2 whatever order the directories are listed in.
        Using tree As New TreeView With {.Sorted = True}
            Populate_Tree(tree)
            Dim top = tree.Nodes("Top")
            Assert.Equal({"P1", "P2"}, top.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"S1", "S2"}, top.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            ' P2 has no subfolders, so it gets no segment nodes.
            Assert.Equal(0, top.Nodes(1).Nodes.Count)
        End Using
    End Sub

End Class
