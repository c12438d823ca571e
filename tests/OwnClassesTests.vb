Imports System.Reflection

Public Class OwnClassesTests

    ' The program's default View, which AddCommandToUndo and ClearUndoList switch Undo on.
    Private ReadOnly Property MainView As View
        Get
            Return Global.SDMSProcessor.My.MyProject.Forms.View
        End Get
    End Property

    ' Best-fit line of ChBestFitLineArc / ChAlignFromChain far from the origin, as survey
    ' coordinates are: through (0,0), (1,2), (2,1) the fit is y = 0.5 + 0.5 x.
    <Fact>
    Public Sub BestFitLineFarFromOrigin()
        Dim fit As New BestFitObj
        fit.Degree = 1
        fit.XYAdd(500000, 4000000)
        fit.XYAdd(500001, 4000002)
        fit.XYAdd(500002, 4000001)
        Assert.Equal(4000000.5, fit.BestFitYVal(500000), 6)
        Assert.Equal(4000001.5, fit.BestFitYVal(500002), 6)
    End Sub

    ' Points at 0, 30, 60 and 90 degrees on the circle (100, 200) r 50, added counter-clockwise:
    ' the arc runs from (150, 200) to (100, 250); a point 2 outside at 45 degrees is at station
    ' 50 * pi / 4 and 2 to the right (the centre is on the left).
    <Fact>
    Public Sub BestFitArcAndResidual()
        Dim fit As New BestFitObj
        Dim xc, yc, r, x1, y1, xm, ym, x2, y2 As Double
        Dim sSta As String = "", sOff As String = ""
        For Each a As Double In {0, 30, 60, 90}
            fit.ArcAddXY(100 + 50 * Math.Cos(a * Math.PI / 180), 200 + 50 * Math.Sin(a * Math.PI / 180))
        Next
        fit.BestFitCircle(xc, yc, r)
        Assert.Equal(100, xc, 6) : Assert.Equal(200, yc, 6) : Assert.Equal(50, r, 6)
        fit.DetermineArc3Pts(x1, y1, xm, ym, x2, y2)
        Assert.Equal(150, x1, 6) : Assert.Equal(200, y1, 6)
        Assert.Equal(100 + 50 / Math.Sqrt(2), xm, 6) : Assert.Equal(200 + 50 / Math.Sqrt(2), ym, 6)
        Assert.Equal(100, x2, 6) : Assert.Equal(250, y2, 6)
        fit.ComputeArcResidual(100 + 52 / Math.Sqrt(2), 200 + 52 / Math.Sqrt(2), sSta, sOff)
        Assert.Equal(Format(50 * Math.PI / 4, "0.0000"), sSta)
        Assert.Equal(Format(2, "0.000"), sOff)
    End Sub

    ' The same arc walked clockwise has the centre on its right, so outside is left (negative).
    <Fact>
    Public Sub ArcResidualSignFollowsDirection()
        Dim fit As New BestFitObj
        Dim xc, yc, r As Double
        Dim sSta As String = "", sOff As String = ""
        For Each a As Double In {90, 60, 30, 0}
            fit.ArcAddXY(100 + 50 * Math.Cos(a * Math.PI / 180), 200 + 50 * Math.Sin(a * Math.PI / 180))
        Next
        fit.BestFitCircle(xc, yc, r)
        fit.ComputeArcResidual(152, 200, sSta, sOff)
        Assert.Equal(Format(50 * Math.PI / 2, "0.0000"), sSta)
        Assert.Equal(Format(-2, "0.000"), sOff)
    End Sub

    ' A COGO point goes in through AddPoint, which records "AddPoint"; Edit > Undo hides it again
    ' and, the list then being empty, disables Undo.
    <Fact>
    Public Sub UndoAfterAddPointHidesIt()
        ClearUndoList()
        Dim n As Integer = AddPoint("OWNT1", "P", 10, 20, 30, "", True, "")
        Assert.True(n > 0)
        Assert.True(MainView.mnuEditUndo.Enabled)
        Assert.True(gsXYZDisplay(n) > 0)
        UndoEditCommand()
        Assert.Equal(-1, CInt(gsXYZDisplay(n)))
        Assert.False(MainView.mnuEditUndo.Enabled)
    End Sub

    ' The list keeps the last 20 edits: after 21 entries exactly 20 undos empty it.
    <Fact>
    Public Sub UndoListKeepsLastTwenty()
        Dim n As Integer = AddPoint("OWNT2", "P", 11, 21, 31, "", True, "")
        ClearUndoList()
        For k As Integer = 1 To 21
            AddCommandToUndo("DeletePoint", n)
        Next
        For k As Integer = 1 To 20
            Assert.True(MainView.mnuEditUndo.Enabled)
            UndoEditCommand()
        Next
        Assert.False(MainView.mnuEditUndo.Enabled)
    End Sub

    ' A created chain is one segment per neighbouring pair, an empty name is a gap (point 0),
    ' and it is shown and recorded for undo; a two-point chain comes back by its segment index.
    <Fact>
    Public Sub CreateChainFillsSegments()
        Dim a As Integer = AddPoint("OWNA1", "P", 0, 0, 0, "", True, "")
        Dim b As Integer = AddPoint("OWNA2", "P", 10, 0, 0, "", True, "")
        Dim c As Integer = AddPoint("OWNA3", "P", 10, 10, 0, "", True, "")
        Dim nFirst As Integer = total_obs_segments + 1
        Assert.True(CreateNewChain("OWNC1", "EP", "OWNA1,OWNA2,,OWNA3", "CM:TEST", True))
        Assert.Equal(nFirst + 2, total_obs_segments)
        Assert.Equal(nFirst, FindChainIndex("OWNC1"))
        Assert.Equal({a, b, 0}, {CInt(OBSint(nFirst, 1)), CInt(OBSint(nFirst + 1, 1)), CInt(OBSint(nFirst + 2, 1))})
        Assert.Equal({b, 0, c}, {CInt(OBSint(nFirst, 2)), CInt(OBSint(nFirst + 1, 2)), CInt(OBSint(nFirst + 2, 2))})
        Assert.Equal("EP", OBStag(nFirst + 2, 0))
        Assert.Equal("CM:TEST", OBStag(nFirst + 2, 2))
        Assert.True(OBSDisplay(nFirst) > 0)
        Assert.Equal("CreateChain", Undo(nLastUndoItem).sCommand)
        Assert.Equal("OWNA1,OWNA2,,OWNA3", Undo(nLastUndoItem).sChainPoints)

        Dim nSeg As Integer = CreateLineSegmentChain("OWNC2", "", "OWNA1", "OWNA3", "")
        Assert.Equal("OWNC2", OBStag(nSeg, 1))
        Assert.Equal({a, c}, {CInt(OBSint(nSeg, 1)), CInt(OBSint(nSeg, 2))})
    End Sub

    ' Edit Chain: dropping a row and applying rewrites the chain; Edit > Undo puts it back.
    <Fact>
    Public Sub ChainEditorApplyThenUndo()
        AddPoint("OWNE1", "P", 0, 0, 0, "", True, "")
        AddPoint("OWNE2", "P", 5, 5, 0, "", True, "")
        AddPoint("OWNE3", "P", 9, 0, 0, "", True, "")
        CreateNewChain("OWNC3", "", "OWNE1,OWNE2,OWNE3", "", False)
        Using frm As New frmChainEditor
            frm.Show()
            frm.txtChainNumber.Text = "OWNC3"
            frm.LoadPoints("OWNC3")
            frm.dgvChain.Rows.RemoveAt(1)
            frm.cmdApply.PerformClick()
        End Using
        Dim i As Integer = FindChainIndex("OWNC3")
        Dim nStart, nSegs As Integer
        Assert.True(FindChainSegments(i, nStart, nSegs))
        Assert.Equal(1, nSegs)
        Assert.Equal("OWNE3", gsXYZName(OBSint(i, 2)))

        UndoEditCommand()
        i = FindChainIndex("OWNC3")
        Assert.True(FindChainSegments(i, nStart, nSegs))
        Assert.Equal(2, nSegs)
        Assert.Equal("OWNE2", gsXYZName(OBSint(i, 2)))
        Assert.Equal("OWNE3", gsXYZName(OBSint(i + 1, 2)))
    End Sub

End Class
