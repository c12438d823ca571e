' Lets the user pick project folders from the jobs tree to overlay on the open job, then loads
' their files into the shared job data. Load saves the open job's counts into the proj values, but
' only while nothing is overlaid, so that snapshot stays the base job's own. OK unreads the
' current data and rolls the counts back to that snapshot. It then rereads every listed project
' and every ASCII overlay, flags the added items for display and redraws the job.
Option Strict Off
Option Explicit On
Friend Class frmOverlayProj
    Inherits System.Windows.Forms.Form
    Private Sub cmdOverProjAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverProjAdd.Click
        ' Level stays 0 with no selection; OrElse then skips the Name check, so it never runs on a
        ' missing node.
        Dim Level As Short = 0
        If Not trvOverProj.SelectedNode Is Nothing Then
            Level = 1
        End If
        If Level = 0 OrElse trvOverProj.SelectedNode.Name = "Top" Then
            MsgBox("You must select a Project or Project Segment to Overlay.", MsgBoxStyle.Exclamation)
        Else
            ' A node directly under Top is a project folder, and deeper nodes are segments. For
            ' example, segment "Seg1" under "Site1" with JobsFolder "C:\Jobs" gives
            ' "C:\Jobs\Site1\Seg1".
            If trvOverProj.SelectedNode.Parent.Name = "Top" Then
                lstOverProj.Items.Add(theProcessorSettings.JobsFolder & "\" & trvOverProj.SelectedNode.Text)
            Else
                lstOverProj.Items.Add(theProcessorSettings.JobsFolder & "\" & trvOverProj.SelectedNode.Parent.Text & "\" & trvOverProj.SelectedNode.Text)
            End If

            cmdOverProjRemove.Enabled = True

        End If
    End Sub
    Private Sub cmdOverProjCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverProjCancel.Click

        Me.Close()

    End Sub
    Private Sub cmdOverProjOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverProjOK.Click
        Dim i As Integer
        Dim inew As Integer
        Dim pos As Integer
        Dim projFile As String

        ' Unread the cur data
        UnReadXYZ()
        UnReadHA()

        ' Rolling back to the snapshot drops the overlay data from any earlier OK, so each overlay
        ' is read once rather than appended again.
        nOBSIndex = projOBSIndex
        OBSsegcnt = projOBSsegcnt
        nPts = projnPts
        nConIndex = projnConIndex
        nLSAIndex = projnLSAIndex

        ' projover is rebuilt from the list, so removals made in this form take effect here.
        numprojover = 0
        For i = 0 To lstOverProj.Items.Count - 1
            pos = InStrRev(lstOverProj.Items(i), "\")

            projover(numprojover) = lstOverProj.Items(i)
            numprojover = numprojover + 1

            ' The base name is the job name in the folder's TEMP.JOB, as Open takes it; without one
            ' it repeats the last folder name, cut to 8 characters: "Jobs\Site1" gives
            ' "Jobs\Site1\Site1".
            projFile = lstOverProj.Items(i) & Mid(lstOverProj.Items(i), pos, 9)
            If Dir(lstOverProj.Items(i) & "\TEMP.JOB") <> "" Then projFile = lstOverProj.Items(i) & "\" & IO.File.ReadAllLines(lstOverProj.Items(i) & "\TEMP.JOB")(0)
            If Dir(projFile & ".XYZ") <> "" Then
                XYZIn = projFile
                ReadXYZ(XYZIn)
            End If

            If Dir(projFile & ".OBS") <> "" Then
                OBSIn = projFile
                ReadOBS(OBSIn)
            End If

            If Dir(projFile & ".COR") <> "" Then
                CORIn = projFile
                ReadCor(CORIn)
            End If

            If Dir(projFile & ".LSA") <> "" Then
                LSALinesIn = projFile
                ReadLinesLSA(LSALinesIn)
            End If

            If Dir(projFile & ".LSA") <> "" Then
                CTRLIn = projFile
                ReadCTRL(CTRLIn)
            End If

            ' The folder is passed with a trailing backslash.
            ReadHA(projover(i) & "\")

        Next i

        ' ASCII overlays are reread as well, because the counts reset above also dropped their
        ' data.
        For i = 0 To numasciiover - 1
            CSVfileIn = asciiover(i)
            Read_CSV(CSVfileIn)
        Next

        ' Only entries past the snapshot counts are flagged visible; the base job's own display
        ' flags are left as they were.
        For inew = (projXYZ + 1) To nXYZ
            gsXYZDisplay(inew) = 1
        Next
        For inew = (projOBSsegcnt + 1) To total_obs_segments
            OBSDisplay(inew) = 1
        Next inew
        ' An HA entry whose path differs from the job path, compared without case, came from an
        ' overlay.
        For inew = 1 To nNumHA
            If UCase(gsJobPath) <> UCase(gsHAPath(inew)) Then
                gnHADisplay(inew) = 1
            End If
        Next
        UpdateFeatureAttributes()
        DrawJob()
        Close()
    End Sub

    Private Sub cmdOverProjRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOverProjRemove.Click

        If lstOverProj.SelectedIndex = -1 Then
            MsgBox("You must select a file to remove", MsgBoxStyle.Exclamation)
        Else
            lstOverProj.Items.RemoveAt(lstOverProj.SelectedIndex)
        End If

        ' This runs after either branch, so Remove is disabled once the list is empty.
        If lstOverProj.Items.Count < 1 Then
            cmdOverProjRemove.Enabled = False
        End If

    End Sub
    Private Sub frmOverlayProj_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short

        cmdOverProjRemove.Enabled = False
        lstOverProj.Items.Clear()
        Populate_Tree(trvOverProj)
        trvOverProj.Nodes("Top").Expand()

        ' Overlays chosen earlier are listed again so they can be kept or removed.
        For i = 0 To numprojover - 1
            lstOverProj.Items.Add(projover(i))
            cmdOverProjRemove.Enabled = True
        Next

        ' The snapshot is taken only with no overlays loaded; otherwise the counts would already
        ' include overlay data and become the baseline.
        If numprojover = 0 And numasciiover = 0 Then
            projXYZ = nXYZ
            projmaxN = maxN
            projmaxE = maxE
            projminN = minN
            projminE = minE
            projOBSIndex = nOBSIndex
            projOBSsegcnt = OBSsegcnt
            projnPts = nPts
            projnConIndex = nConIndex
            projnLSAIndex = nLSAIndex
        End If
    End Sub

    Private Sub lstOverProj_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOverProj.DoubleClick
        cmdOverProjRemove.PerformClick()
    End Sub
    Private Sub trvOverProj_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles trvOverProj.DoubleClick

        ' Only leaf nodes are added by double-click; a node with children just toggles open.
        If trvOverProj.SelectedNode.GetNodeCount(False) = 0 Then
            cmdOverProjAdd.PerformClick()
        End If
    End Sub

End Class
