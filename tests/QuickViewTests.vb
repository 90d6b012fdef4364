Public Class QuickViewTests
    Inherits UiTest

    <Fact>
    Public Sub ShowMainFromTheQuickViewBringsTheMainWindowBack()
        Dim lMain As FormMain = Track(StartMain())
        Dim lQuickView As FormQuickView = OpenQuickView(lMain)
        lMain.Hide()
        lQuickView.mnuQuickViewShowMain.PerformClick()
        Assert.True(lMain.Visible)
        lMain.WindowState = FormWindowState.Minimized
        lQuickView.mnuQuickViewShowMain.PerformClick()
        Assert.Equal(FormWindowState.Normal, lMain.WindowState)
    End Sub

    <Fact>
    Public Sub MouseTransparentModeFromTheOptionsLetsHitTestsThrough()
        Settings.QuickViewMouseTransparentMode = True
        Dim lQuickView As FormQuickView = OpenQuickView(Track(StartMain()))
        Dim lWndProc As Reflection.MethodInfo = GetType(FormQuickView).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim lArguments() As Object = {Message.Create(lQuickView.Handle, &H84, IntPtr.Zero, IntPtr.Zero)}
        lWndProc.Invoke(lQuickView, lArguments)
        Assert.Equal(-1, CType(lArguments(0), Message).Result.ToInt32())
    End Sub

End Class
