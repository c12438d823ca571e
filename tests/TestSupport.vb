Imports System.Reflection

<Assembly: WaitsChecked>

''' <summary>
''' Test support: starts the main window as My.Application does, answers the message and input boxes
''' the code shows, and makes a project on disk through the program's own code.
''' </summary>
Public Module TestSupport
    Private ReadOnly Replies As New Queue(Of String)
    ''' <summary>Texts of the message boxes answered, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private WithEvents Clicker As Timer

    ''' <summary>
    ''' Queues replies for the next boxes: a button text ("Yes", "No", "OK", "Cancel") or, for an input box,
    ''' the text to enter. A box with no reply queued gets its first button. Call it on the test's thread
    ''' before the code that shows the boxes.
    ''' </summary>
    Public Sub Answer(ParamArray replyTexts() As String)
        For Each r In replyTexts
            Replies.Enqueue(r)
        Next
        If Clicker IsNot Nothing Then Clicker.Dispose()
        Clicker = New Timer With {.Interval = 50}
        Clicker.Start()
    End Sub

    Private Sub Clicker_Tick(sender As Object, e As EventArgs) Handles Clicker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            Dim isMessage = f.GetType().Name = "MessageBoxForm"
            Dim input = f.Controls.OfType(Of TextBox)().FirstOrDefault()
            If Not isMessage AndAlso Not (f.GetType() Is GetType(Form) AndAlso input IsNot Nothing) Then Continue For
            Dim reply = If(Replies.Count > 0, Replies.Dequeue(), Nothing)
            If isMessage Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            ElseIf reply IsNot Nothing Then
                input.Text = reply
                reply = "OK"
            End If
            Dim button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) reply Is Nothing OrElse b.Text.Replace("&", "") = reply)
            If button IsNot Nothing Then button.PerformClick()
        Next
    End Sub

    ''' <summary>Runs act under de-DE, whose decimal separator is a comma, then puts the thread's culture back.</summary>
    Public Sub UnderCommaCulture(ByVal act As System.Action)
        Dim oCulture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            act()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = oCulture
        End Try
    End Sub

    ''' <summary>Seconds a window waiter (WhenShown, ChooseFile) waits before it gives up.</summary>
    Private Const WaitSeconds As Integer = 30
    ''' <summary>The running test's waiters whose window has not come yet, and what those that gave up waited for.</summary>
    Friend ReadOnly Waiting As New Dictionary(Of Timer, String)
    Friend ReadOnly GaveUp As New List(Of String)

    ''' <summary>
    ''' Runs act on the first visible form of type T (named sName, if given) once it shows, e.g. inside a
    ''' ShowDialog the code makes.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T), Optional ByVal sName As String = Nothing)
        Await(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (sName Is Nothing OrElse x.Name = sName)), Sub(f) act(f), If(sName, GetType(T).Name))
    End Sub

    ''' <summary>
    ''' Answers the next file dialog with sFile and its Save or Open button (the next print dialog, sFile
    ''' Nothing, with OK). Mono's file dialog takes no name while it looks in a folder that does not exist
    ''' (a last folder gone, or the Desktop of a home without one), so it is first turned to the file's
    ''' folder, as a choice in its "Look in" does.
    ''' </summary>
    Public Sub ChooseFile(ByVal sFile As String)
        Await(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm"),
              Sub(f)
                  If sFile IsNot Nothing Then
                      Dim view As Object = f.Controls.Cast(Of Control)().First(Function(c) c.GetType().Name = "MWFFileView")
                      view.ChangeDirectory(Nothing, Path.GetDirectoryName(sFile))
                      f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                  End If
                  f.Controls.OfType(Of Button)().First(Function(b) {"Save", "Open", "OK"}.Contains(b.Text)).PerformClick()
              End Sub, If(sFile Is Nothing, "the print dialog", "the file dialog for " & sFile))
    End Sub

    ''' <summary>
    ''' The first PDF written (to its end) since the given time by the stand-in printer (cups-pdf), waited for
    ''' up to 20 s, or Nothing. cups-pdf writes into PDF in the printing user's home folder of the password database,
    ''' whatever HOME says.
    ''' </summary>
    Public Function PrintedPdf(ByVal since As Date) As FileInfo
        Dim getent = Process.Start(New ProcessStartInfo("sh", "-c ""getent passwd $(id -u) | cut -d: -f6""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim pdfDir = Path.Combine(getent.StandardOutput.ReadToEnd().Trim(), "PDF")
        Dim pdf As FileInfo = Nothing
        For i = 1 To 100
            If Directory.Exists(pdfDir) Then pdf = New DirectoryInfo(pdfDir).GetFiles("*.pdf").FirstOrDefault(Function(x) x.LastWriteTime >= since AndAlso File.ReadAllText(x.FullName).Contains("%%EOF"))
            If pdf IsNot Nothing Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Return pdf
    End Function

    ' Runs act on the form find gives, once there is one. Past WaitSeconds with none come, or with the one
    ' acted on still open and modal, the waiter gives up: the modal windows are closed and WaitsChecked fails
    ' the test.
    Private Sub Await(ByVal find As Func(Of Form), ByVal act As Action(Of Form), ByVal sWhat As String)
        Dim limit = Date.Now.AddSeconds(WaitSeconds), f As Form = Nothing
        Dim tm As New Timer With {.Interval = 50}
        Waiting.Add(tm, sWhat)
        AddHandler tm.Tick, Sub()
                                If f Is Nothing Then
                                    f = find()
                                    If f IsNot Nothing Then Waiting.Remove(tm) : act(f) : Return
                                ElseIf Not f.Visible OrElse Not f.Modal Then
                                    tm.Dispose() : Return
                                End If
                                If Date.Now < limit Then Return
                                tm.Dispose()
                                Waiting.Remove(tm)
                                GaveUp.Add(sWhat & If(f Is Nothing, " did not show", " was still open") & " after " & WaitSeconds & " s")
                                For Each m In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToArray() : m.Close() : Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Lets the message loop run n times, 20 ms apart.</summary>
    Public Sub Pump(Optional ByVal n As Integer = 5)
        For i = 1 To n : Application.DoEvents() : Threading.Thread.Sleep(20) : Next
    End Sub

    ''' <summary>The filter My.Application adds at Startup, keeping Mono's own WM_USER messages from the WndProcs.</summary>
    Private ReadOnly MonoMessages As New MonoUserMessages

    ''' <summary>Starts the main window as My.Application does; View_Load makes or reads sdmsp.mdb.</summary>
    Public Function StartProgram() As View
        Application.RemoveMessageFilter(MonoMessages)
        Application.AddMessageFilter(MonoMessages)
        Answer()
        Dim main = SDMSProcessor.My.MyProject.Forms.View
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>A new, empty jobs folder, set as the profile's jobs folder.</summary>
    Public Function NewJobsFolder() As String
        Dim sFolder = Path.Combine(Path.GetTempPath(), "sdmsjobs_" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(sFolder)
        theProcessorSettings.JobsFolder = sFolder
        Return sFolder
    End Function

    ''' <summary>
    ''' Makes project sName in the jobs folder with the given points ("ID,X,Y,Z") and chains
    ''' ("ID:P1,P2,...") on an empty memory, through AddPoint, CreateNewChain and File > Save OBS/XYZ.
    ''' Returns the project folder. Open it with OpenProject.
    ''' </summary>
    Public Function MakeProject(ByVal sName As String, ByVal points() As String, Optional ByVal chains() As String = Nothing) As String
        Dim sFolder = Path.Combine(theProcessorSettings.JobsFolder, sName)
        Directory.CreateDirectory(sFolder)
        File.WriteAllText(Path.Combine(sFolder, "TEMP.JOB"), sName.ToUpper() & vbCrLf)
        gsTempJob = sName
        gsJobPath = sFolder & "\"
        gsJob = gsJobPath & sName
        ClearMemory()
        For Each p In points
            Dim f = p.Split(","c)
            AddPoint(f(0), "P", Val(f(1)), Val(f(2)), Val(f(3)), "", True, "")
        Next
        If chains IsNot Nothing Then
            For Each c In chains
                Dim f = c.Split(":"c)
                CreateNewChain(f(0), "", f(1), "", False)
            Next
        End If
        Answer()
        SDMSProcessor.My.MyProject.Forms.View.mnuFileSaveOBSXYZ_Click(Nothing, EventArgs.Empty)
        Return sFolder
    End Function

    ' Points, chains and alignments in memory are dropped: the counters go back to what ReLoadJob sets.
    Private Sub ClearMemory()
        nXYZ = 0 : nPts = 1 : nConIndex = 1 : nOBSIndex = 1 : OBSsegcnt = 1 : total_obs_segments = 0 : nNumHA = 0
    End Sub

    ''' <summary>Opens project sName of the jobs folder through Project > Project Manager, as a user does.</summary>
    Public Sub OpenProject(ByVal sName As String)
        Answer()
        Dim manager = SDMSProcessor.My.MyProject.Forms.frmProjectManager
        manager.Show()
        Application.DoEvents()
        Dim tree = manager.trvProject
        tree.SelectedNode = tree.Nodes("Top").Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = sName)
        manager.cmdProjectOpen.PerformClick()
        Application.DoEvents()
        SDMSProcessor.My.MyProject.Forms.frmProjectManager = Nothing
    End Sub

    ''' <summary>
    ''' A click in View 1 at (x, y) through the drawing's own pick: in select mode the element there is
    ''' picked (tentative, then accepted on the release); in digitize mode the spot is sent.
    ''' </summary>
    Public Sub ClickInView(ByVal x As Double, ByVal y As Double)
        Dim win = SDMSProcessor.My.MyProject.Forms.View.Item(1)
        Dim sx, sy, sz As Long
        win.CWBRealToScreen(x, y, 0, sx, sy, sz)
        win.CWBSelectByPoint(True, CInt(sx), CInt(sy), 0)
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(win.DrawArea, New Object() {New MouseEventArgs(MouseButtons.Left, 1, CInt(sx), CInt(sy), 0)})
        Application.DoEvents()
    End Sub
End Module

''' <summary>
''' Fails a test whose window waiter gave up, or whose window never showed (its waiter is stopped), so
''' that no test hangs on a window or leaves a waiter to the next.
''' </summary>
Public Class WaitsCheckedAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub After(ByVal methodUnderTest As MethodInfo)
        ' The test's garbage is finalized now, while this thread waits: libgdiplus is not safe for a finalizer
        ' deleting GDI+ objects while a later test draws, and crashes natively at times (fontconfig double free).
        GC.Collect() : GC.WaitForPendingFinalizers()
        For Each w In Waiting.ToArray()
            w.Key.Dispose()
            GaveUp.Add(w.Value & " did not show before the test ended")
        Next
        Waiting.Clear()
        Dim sFailed = String.Join("; ", GaveUp)
        GaveUp.Clear()
        If sFailed <> "" Then Throw New TimeoutException(sFailed)
    End Sub
End Class
