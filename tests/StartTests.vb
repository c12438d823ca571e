Imports System.Reflection
Imports Microsoft.Win32

Public Class StartTests

    ' The first start makes sdmsp.mdb beside the program and loads the "SDMS Processor" profile from it.
    ' Closing runs View_FormClosing, which records the shortcuts toolbar in the registry. (Project > Exit then
    ' ends the process through End, so the test raises the closing event itself.)
    <Fact>
    Public Sub FirstStartMakesSettingsAndClosingWritesRegistry()
        ' A new main window: the one earlier tests used goes without its terminate code, which ends the process.
        GetType(View).GetField("IsTerminal", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(SDMSProcessor.My.MyProject.Forms.View, True)
        SDMSProcessor.My.MyProject.Forms.View = Nothing
        Dim sDb = Path.Combine(Path.GetDirectoryName(GetType(View).Assembly.Location), "sdmsp.mdb")
        File.Delete(sDb)
        Registry.CurrentUser.DeleteSubKeyTree("Software\SDMS Processor\Defaults", False)
        Dim main = StartProgram()
        Assert.True(File.Exists(sDb))
        Assert.Equal("SDMS Processor", theProcessorSettings.ProfileName)
        Assert.Equal("SDMS Processor", getSettingsProfile("SDMS Processor").ProfileName)
        Assert.False(main.mnuProjectClose.Enabled)
        GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, {New FormClosingEventArgs(CloseReason.UserClosing, False)})
        Assert.Equal("False", Registry.CurrentUser.OpenSubKey("Software\SDMS Processor\Defaults").GetValue("ShortcutsVisible"))
    End Sub

End Class
