''' <summary>
''' Covers the quick view window opened from the main window. Its text follows the clipboard, and
''' its menu commands change the form and the stored settings together. The test also checks
''' mouse-transparent hit testing and placement from a recorded position, or bottom right of the
''' primary working area when none is recorded.
''' </summary>
Public Class QuickViewTests
    Inherits UiTest

    <Fact>
    Public Sub ShowMainFromTheQuickViewBringsTheMainWindowBack()
        Dim lMain As FormMain = Track(StartMain())
        Dim lQuickView As FormQuickView = OpenQuickView(lMain)
        lMain.Hide()
        lQuickView.mnuQuickViewShowMain.PerformClick()
        Assert.True(lMain.Visible)
    End Sub

    <Fact>
    Public Sub MouseTransparentModeFromTheOptionsLetsHitTestsThrough()
        Settings.QuickViewMouseTransparentMode = True
        Dim lQuickView As FormQuickView = OpenQuickView(Track(StartMain()))
        ' WndProc is protected, so reflection is the way to send it a message directly and read
        ' the result the form sets.
        Dim lWndProc As Reflection.MethodInfo = GetType(FormQuickView).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim lArguments() As Object = {Message.Create(lQuickView.Handle, &H84, IntPtr.Zero, IntPtr.Zero)}
        lWndProc.Invoke(lQuickView, lArguments)
        ' Form.WndProc takes its Message ByRef, so Invoke copies the updated value back into the
        ' argument array, and the result is read from there.
        Assert.Equal(-1, CType(lArguments(0), Message).Result.ToInt32())
    End Sub

    <Fact>
    Public Sub TheQuickViewFollowsTheClipboardAndItsMenuSetsTopMostAndOpacity()
        CopyByOtherProgram("shown")
        Dim lMain As FormMain = Track(StartMain())
        Dim lQuickView As FormQuickView = OpenQuickView(lMain)
        Assert.Equal("shown", lQuickView.TextView.Text)
        CopyByOtherProgram("followed")
        Assert.True(WaitFor(Function() lQuickView.TextView.Text = "followed"))
        lQuickView.mnuQuickViewTopMost.PerformClick()
        ' One click must change the form and the stored form status together.
        Assert.False(lQuickView.TopMost)
        Assert.False(Settings.QuickViewFormStatus.TopMost)
        lQuickView.mnuQuickViewOpacity25.PerformClick()
        ' The form's Opacity is a fraction compared to two decimal places, while the setting keeps
        ' the percentage.
        Assert.Equal(0.25, lQuickView.Opacity, 2)
        Assert.Equal(25, Settings.QuickViewOpacity)
        lQuickView.mnuQuickViewClose.PerformClick()
        Assert.False(lQuickView.Visible)
        ' Close only hid the window: the tray menu shows the same instance again.
        lMain.mnuNotifyIconQuickView.PerformClick()
        Assert.True(lQuickView.Visible)
    End Sub

    <Fact>
    Public Sub TheQuickViewIsPutWhereItWasWhenRecordPositionIsOn()
        Settings.QuickViewFormStatus.SaveLocation = True
        ' Nothing recorded yet: the default size, at the bottom right.
        Dim lDefault As FormQuickView = OpenQuickView(Track(StartMain()))
        Dim lArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Assert.Equal(240, Math.Min(lDefault.Width, lDefault.Height))
        ' The default window sits flush with the right and bottom edges of the working area.
        Assert.Equal(New Point(lArea.Width - lDefault.Width, lArea.Height - lDefault.Height), lDefault.Location)
        With Settings.QuickViewFormStatus
            .Location = New Point(110, 120)
            .Size = New Size(300, 200)
        End With
        Dim lQuickView As FormQuickView = OpenQuickView(Track(StartMain()))
        Assert.Equal(New Point(110, 120), lQuickView.Location)
        Assert.Equal(New Size(300, 200), lQuickView.Size)
        lQuickView.Location = New Point(130, 140)
        ' Moving the form writes the new location to the settings straight away, without closing
        ' it.
        Assert.Equal(New Point(130, 140), Settings.QuickViewFormStatus.Location)
    End Sub

End Class
