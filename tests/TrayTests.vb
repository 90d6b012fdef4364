''' <summary>
''' Tests the tray icon. It stays visible as configured while the window is hidden and disappears
''' when the setting is cleared and applied through Setting. A left click opens the pick menu, whose
''' entries are numbered, cut to TextLength and limited to NotifyIconHistory entries.
''' </summary>
Public Class TrayTests
    Inherits UiTest

    <Fact>
    Public Sub TheIconShowsAsSetAndStaysWhileTheWindowIsHidden()
        Settings.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.Always
        Dim lMain As FormMain = Track(StartMain())
        Assert.True(lMain.NotifyIcon.Visible)
        lMain.Hide()
        Assert.True(lMain.NotifyIcon.Visible)
        Settings.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.None
        lMain.Setting()
        Assert.False(lMain.NotifyIcon.Visible)
    End Sub

    <Fact>
    Public Sub ALeftClickOnTheIconOpensThePickMenuWithNumberedCutEntries()
        Settings.UseAutoSave = True
        Settings.TextLength = 5
        Settings.NotifyIconHistory = 2
        ' TextLength 5 cuts "hello world" to "hello ..". NotifyIconHistory 2 keeps only start and
        ' this newer file, so b.txt stays out of the menu.
        WriteHistory("Text", "a.txt", "hello world", New Date(2020, 1, 2))
        WriteHistory("Text", "b.txt", "not shown", New Date(2020, 1, 1))
        CopyByOtherProgram("start")
        Dim lMain As FormMain = Track(StartMain())
        WaitFor(Function() TopText(lMain) = "start")
        Dim lMouseDown As Reflection.MethodInfo = GetType(FormMain).GetMethod("NotifyIcon_MouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The keystrokes are sent before the click so that, after the pause, Escape closes the
        ' menu the click opens.
        TypeKeys("sleep 1 key Escape")
        lMouseDown.Invoke(lMain, {lMain.NotifyIcon, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Dim lLabels As New List(Of String)
        For Each lItem As MenuItem In lMain.mnuClipListItems.MenuItems
            lLabels.Add(lItem.Text)
        Next
        ' Past the two history entries come a separator and the item that shows the main window.
        Assert.Equal({"00. start", "01. hello ..", "-", "メインウィンドウを表示"}, lLabels)
    End Sub

End Class
