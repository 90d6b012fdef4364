''' <summary>
''' Drives the hot key through real keystrokes. With UseHotKey on, Ctrl+Shift+C opens the pick menu,
''' and the entry picked there becomes both the newest history item and what another program reads
''' from the clipboard. Changing the key in the tabbed options dialog is checked by counting popups
''' of the clip list menu: the old combination must open none and the new one exactly one.
''' </summary>
Public Class HotKeyTests
    Inherits UiTest

    <Fact>
    Public Sub HotKeyOpensThePickMenuAndTheChosenEntryGoesToTheClipboard()
        Settings.UseHotKey = True
        Dim lMain As FormMain = Track(StartMain())
        CopyByOtherProgram("alpha")
        ' Each copy is awaited before the next, so "alpha" is already in the history when "beta"
        ' arrives and pushes it to the second entry.
        Assert.True(WaitFor(Function() TopText(lMain) = "alpha"))
        CopyByOtherProgram("beta")
        Assert.True(WaitFor(Function() TopText(lMain) = "beta"))
        ' Pick menu: the history submenu, then its second entry, "01. alpha".
        TypeKeys("key ctrl+shift+c sleep 1 key Down Down Right Down Return")
        Assert.True(WaitFor(Function() TopText(lMain) = "alpha", 10))
        Assert.Equal("alpha", ReadByOtherProgram())
    End Sub

    <Fact>
    Public Sub OptionsOkMovesTheHotKeyAndTheOldKeyDoesNothing()
        Settings.UseHotKey = True
        Settings.UseExtraMode = True
        Dim lMain As FormMain = Track(StartMain())
        Dim lMenus As Integer = 0
        AddHandler lMain.cmuClipList.Popup, Sub() lMenus += 1
        Using New DialogAnswerer(Sub(aForm)
                                     CType(aForm, FormOptionEx).HotKeyCode.SelectedItem = Keys.D
                                     CType(aForm, FormOptionEx).btnOK.PerformClick()
                                 End Sub)
            lMain.mnuToolOption.PerformClick()
        End Using
        Assert.Equal(Keys.D, Settings.HotKeyCode)
        TypeKeys("key ctrl+shift+c sleep 0.5 key Escape")
        ' Escape closes whatever menu the keystroke might have opened, so the count stays clean
        ' for the next check.
        Assert.False(WaitFor(Function() lMenus > 0, 2))
        TypeKeys("key ctrl+shift+d sleep 0.5 key Escape")
        Assert.True(WaitFor(Function() lMenus = 1))
    End Sub

End Class
