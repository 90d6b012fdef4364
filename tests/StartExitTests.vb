''' <summary>
''' Tests the program's start and exit paths. These are: single-instance start of the real
''' executable under mono, checked with xdotool; layout saving; the exit confirmation; and the
''' close-to-minimize option. Further tests cover settings file fallbacks, the error log, and
''' restart after an unhandled exception through the application framework's MainForm.
''' </summary>
Public Class StartExitTests
    Inherits UiTest

    ''' <summary>The program's own windows on the X display, as another program finds them.</summary>
    Private Function ProgramWindows() As Integer
        ' The search matches visible windows whose title is exactly the program's name. xdotool
        ' prints one window id per line, so the line count is the window count.
        Dim lSearch As Process = Run("xdotool", "search --onlyvisible --name ^ClipLister.NET$")
        WaitFor(Function() lSearch.HasExited)
        Return lSearch.StandardOutput.ReadToEnd().Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Length
    End Function

    <Fact>
    Public Sub TheProgramStartsOneMainWindowAndASecondStartExits()
        ' The path is quoted so that a folder with spaces stays one argument.
        Dim lFirst As Process = Run("mono", """" & AppFolder("ClipLister.NET.exe") & """")
        Try
            Assert.True(WaitFor(Function() ProgramWindows() = 1, 20))
            Dim lSecond As Process = Run("mono", """" & AppFolder("ClipLister.NET.exe") & """")
            ' The second start must end by itself, with exit code 0, and leave the window count at
            ' one.
            Assert.True(WaitFor(Function() lSecond.HasExited, 20))
            Assert.Equal(0, lSecond.ExitCode)
            Assert.Equal(1, ProgramWindows())
        Finally
            ' The first instance is killed even if an assertion fails, so it cannot outlive the
            ' test.
            lFirst.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub TheLayoutIsSavedAtExitAndRestoredAtTheNextStart()
        ' This window is not tracked, because it is closed through Exit.
        Dim lMain As FormMain = StartMain()
        Settings.MainFormStatus.SaveLocation = True
        lMain.Location = New Point(321, 123)
        lMain.Size = New Size(480, 320)
        ' Pumping lets the move and resize events be handled before exit saves the layout.
        Pump(0.3)
        lMain.mnuExit.PerformClick()
        ' Reload reads back what exit wrote to the settings file.
        Settings.Reload()
        Dim lNext As FormMain = Track(StartMain())
        Assert.Equal(New Point(321, 123), lNext.Location)
        Assert.Equal(New Size(480, 320), lNext.Size)
    End Sub

    <Fact>
    Public Sub ExitAsksFirstWhenExitAlertIsOnAndTheCloseButtonMinimizesWhenSet()
        Settings.ExitAlert = True
        Dim lMain As FormMain = Track(StartMain())
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Press("Cancel"))
            lMain.mnuExit.PerformClick()
            Assert.Equal({"終了します。よろしいですか。"}, lDialogs.Shown)
        End Using
        Assert.False(lMain.IsDisposed)
        Settings.ExitAlert = False
        Settings.CloseIsMinimized = True
        ' With CloseIsMinimized set, Close leaves the form alive.
        lMain.Close()
        Assert.False(lMain.IsDisposed)
        ' ExitAlert is turned on again so that the tray exit asks first, and OK lets it go
        ' through.
        Settings.ExitAlert = True
        Using New DialogAnswerer(DialogAnswerer.Press("OK"))
            lMain.mnuNotifyIconExit.PerformClick()
        End Using
        Assert.True(lMain.IsDisposed)
    End Sub

    <Fact>
    Public Sub AMissingOrBrokenSettingsFileGivesTheDefaultsAndANegativeCountIsUnlimited()
        Dim lFile As String = AppFolder(MyApplication.XMLFileName)
        ' The values present are kept and the rest fall back to defaults. Here the negative count
        ' -5 becomes -1.
        IO.File.WriteAllText(lFile, "<ApplicationInfo><TextLength>7</TextLength><AutoSaveCount>-5</AutoSaveCount></ApplicationInfo>")
        Settings.Reload()
        Assert.Equal(7, Settings.TextLength)
        Assert.Equal(-1, Settings.AutoSaveCount)
        ' Truncated XML does not parse, so every value returns to its default (50 and 10).
        IO.File.WriteAllText(lFile, "<ApplicationInfo><TextLength>")
        Settings.Reload()
        Assert.Equal(50, Settings.TextLength)
        Assert.Equal(10, Settings.AutoSaveCount)
    End Sub

    <Fact>
    Public Sub ErrorsAreAppendedToTheLogWithTheVersionAndYesRestartsWithANewMainWindow()
        Dim lLog As String = AppFolder(MyApplication.LogFileName)
        IO.File.Delete(lLog)
        MyApplication.ErrorLogOutPut(New InvalidOperationException("first failure"))
        MyApplication.ErrorLogOutPut(New InvalidOperationException("second failure"))
        Dim lText As String = IO.File.ReadAllText(lLog)
        Assert.Contains("ClipLister.NET[" & MyApplication.GetVersion() & "]", lText)
        ' The log is appended to, not rewritten: both messages remain, in call order.
        Assert.True(lText.IndexOf("first failure") < lText.IndexOf("second failure"))
        ' The program's start (the application framework) running this main window.
        Dim lProgram As Object = Global.ClipLister.NET.My.MyProject.Application
        ' MainForm is a protected property of the framework base, so reflection is needed to read
        ' and set it.
        Dim lMainForm As Reflection.PropertyInfo = GetType(ApplicationServices.WindowsFormsApplicationBase).GetProperty("MainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim lMain As FormMain = StartMain()
        ' Setting MainForm makes the restart work on the window this test started.
        lMainForm.SetValue(lProgram, lMain)
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Press("Yes"))
            ' OnThreadException raises the ThreadException event as if the failure were unhandled.
            ' Exactly one dialog appears, and it is answered Yes.
            Application.OnThreadException(New InvalidOperationException("unhandled failure"))
            Assert.Single(lDialogs.Shown)
        End Using
        Assert.Contains("unhandled failure", IO.File.ReadAllText(lLog))
        Assert.True(lMain.IsDisposed)
        ' After Yes, MainForm holds a new FormMain. It is tracked so that it gets closed after the
        ' test.
        Dim lRestarted As FormMain = Track(CType(lMainForm.GetValue(lProgram), FormMain))
        CopyByOtherProgram("after restart")
        Assert.True(WaitFor(Function() TopText(lRestarted) = "after restart"))
    End Sub

End Class
