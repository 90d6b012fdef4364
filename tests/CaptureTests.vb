Imports System.Runtime.InteropServices

''' <summary>
''' Each test copies text through xsel and waits for the main window's list to follow, so a pass
''' needs the window to see changes made by another process on the X clipboard, not only its own.
''' </summary>
Public Class CaptureTests
    Inherits UiTest

    <Fact>
    Public Sub TextCopiedByAnotherProgramLandsOnTopAndARepeatRaisesItsCount()
        ' The copy is made before the window opens, so the first wait passes only if the window
        ' reads the clipboard as it starts.
        CopyByOtherProgram("first")
        Dim lMain As FormMain = Track(StartMain())
        Assert.True(WaitFor(Function() TopText(lMain) = "first"))
        CopyByOtherProgram("second")
        Assert.True(WaitFor(Function() TopText(lMain) = "second"))
        Assert.Equal("second", lMain.sbarMain.Panels(0).Text)
        ' Copying "first" again moves the old entry back to the top instead of adding one, which
        ' is why the list stays at two and that entry's Count becomes 2.
        CopyByOtherProgram("first")
        Assert.True(WaitFor(Function() TopText(lMain) = "first"))
        Assert.Equal(2, lMain.ClipboardList.Items.Count)
        Assert.Equal(2, CType(lMain.ClipboardList.Items(0), ClipboardItem).Count)
    End Sub

    <Fact>
    Public Sub PausedCaptureIgnoresChangesUntilAddedByHandOrResumed()
        CopyByOtherProgram("before")
        Dim lMain As FormMain = Track(StartMain())
        Assert.True(WaitFor(Function() TopText(lMain) = "before"))
        lMain.mnuEditAutoRefresh.PerformClick()
        CopyByOtherProgram("while paused")
        ' With a one-second limit, WaitFor returns False only if the top stayed "before" for the
        ' whole second, so the pause is checked over that span rather than at one instant.
        Assert.False(WaitFor(Function() TopText(lMain) <> "before", 1))
        ' Adding by hand reads the clipboard at once, so no wait is needed before the assertion.
        lMain.mnuEditClipAdd.PerformClick()
        Assert.Equal("while paused", TopText(lMain))
        CopyByOtherProgram("on resume")
        ' Resuming takes up the text copied while paused, and again the assertion needs no wait.
        lMain.mnuEditAutoRefresh.PerformClick()
        Assert.Equal("on resume", TopText(lMain))
        CopyByOtherProgram("after")
        Assert.True(WaitFor(Function() TopText(lMain) = "after"))
        ' Resuming on an emptied clipboard, which can't be read.
        lMain.mnuEditAutoRefresh.PerformClick()
        lMain.mnuEditClipClear.PerformClick()
        ' This is the second click of the pair, which switches capture back on after the clear.
        ' The copy that follows must still reach the list.
        lMain.mnuEditAutoRefresh.PerformClick()
        CopyByOtherProgram("after empty")
        Assert.True(WaitFor(Function() TopText(lMain) = "after empty"))
    End Sub

    <Fact>
    Public Sub ClearingTheClipboardLeavesTheHistoryAndAddingAnUnreadableOrUnsupportedOneSaysSo()
        CopyByOtherProgram("kept")
        Dim lMain As FormMain = Track(StartMain())
        Assert.True(WaitFor(Function() TopText(lMain) = "kept"))
        lMain.mnuEditClipClear.PerformClick()
        ' Pumping for half a second keeps the window answering messages before xclip reads the
        ' cleared clipboard.
        Pump(0.5)
        Assert.Equal("", ReadByOtherProgram())
        Assert.Equal({"kept"}, ItemTexts(lMain))
        Assert.Equal("", lMain.sbarMain.Panels(0).Text)
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Press("OK"))
            ' The first add meets the emptied clipboard and the second a custom format, and each
            ' shows one message box, answered with OK. The two texts are recorded in that order,
            ' and neither add changes the list.
            lMain.mnuEditClipAdd.PerformClick()
            Clipboard.SetDataObject(New DataObject("ClipLister.NET.Tests.Custom", "custom"), True)
            lMain.mnuEditClipAdd.PerformClick()
            Assert.Equal({"クリップボードの値取得に失敗しました。", "対象外の形式のため、値を履歴管理できません。"}, lDialogs.Shown)
        End Using
        Assert.Equal({"kept"}, ItemTexts(lMain))
    End Sub

    ''' <summary>Another viewer that takes the head of the chain and passes nothing on.</summary>
    <DllImport("user32.dll")>
    Private Shared Function SetClipboardViewer(ByVal hWndNewViewer As IntPtr) As IntPtr
    End Function

    <Fact>
    Public Sub TheChainCheckRegistersAgainWhenAChangeWentUnseen()
        ' This is set before StartMain, unlike UseClipboardChainCheck below, which is changed on a
        ' running window and so is followed by lMain.Setting().
        Settings.ClipboardChainCheckInterval = 300
        Dim lMain As FormMain = Track(StartMain())
        Dim lOther As Control = Track(New Form)
        ' The other form takes the head of the viewer chain and passes nothing on, so the copy
        ' below reaches the list only because the chain check registers the window again.
        SetClipboardViewer(lOther.Handle)
        CopyByOtherProgram("unseen")
        Assert.True(WaitFor(Function() TopText(lMain) = "unseen"))
        Settings.UseClipboardChainCheck = False
        lMain.Setting()
        SetClipboardViewer(lOther.Handle)
        CopyByOtherProgram("lost")
        ' With the check off, the same takeover leaves the change unseen for the whole 1.5
        ' seconds.
        Assert.False(WaitFor(Function() TopText(lMain) = "lost", 1.5))
    End Sub

End Class
