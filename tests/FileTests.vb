''' <summary>
''' These tests cover saving entries to files: one selected entry through the save dialog, and every
''' entry into a folder chosen by the folder dialog. Each test instance gets its own temporary
''' folder, named with a new GUID and created in the constructor. Message boxes and the save dialog
''' are answered by DialogAnswerer and told apart by their caption.
''' </summary>
Public Class FileTests
    Inherits UiTest

    ''' <summary>
    ''' xUnit builds a new instance for each test, so no two tests share this folder.
    ''' </summary>
    Private ReadOnly iFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ClipLister.NET.Tests." & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(iFolder)
    End Sub

    <Fact>
    Public Sub SaveAskedWithNothingSelectedSaysSoElseWritesTheEntryWhereTheDialogSays()
        CopyByOtherProgram("to file")
        Dim lMain As FormMain = Track(StartMain())
        WaitFor(Function() TopText(lMain) = "to file")
        Dim lPath As String = IO.Path.Combine(iFolder, "saved.txt")
        ' Dialogs captioned "ClipLister.NET" are message boxes and get OK. Any other dialog, here
        ' the one captioned "Save As", gets the path typed in and "Save" pressed.
        Using lDialogs As New DialogAnswerer(Sub(aForm) If aForm.Text <> "ClipLister.NET" Then DialogAnswerer.Enter(lPath, "Save")(aForm) Else DialogAnswerer.Press("OK")(aForm))
            ' With nothing selected, only the message shows and no save dialog opens. With index 0
            ' selected, the save dialog and then the confirmation follow.
            lMain.ClipboardList.SelectedIndex = -1
            lMain.mnuFileSave.PerformClick()
            lMain.ClipboardList.SelectedIndex = 0
            lMain.mnuFileSave.PerformClick()
            Assert.Equal({"保存対象を選択してください。", "Save As", "ファイルを保存しました。"}, lDialogs.Shown)
        End Using
        Assert.Equal("to file", IO.File.ReadAllText(lPath))
        Assert.StartsWith("テキストファイル (*.txt)|*.txt", lMain.sfdClipboardSave.Filter)
    End Sub

    <Fact>
    Public Sub SaveAllWritesEveryEntryIntoTheChosenFolderAndCountsThem()
        Settings.UseAutoSave = True
        ' Both files carry the same time, 2020-01-02 03:04:05. The saved names are that time as
        ' yyyyMMddHHmmss, "20200102030405", and the second of the pair gets "_1".
        WriteHistory("Text", "a.txt", "same time", New Date(2020, 1, 2, 3, 4, 5))
        WriteHistory("Text", "b.txt", "same time too", New Date(2020, 1, 2, 3, 4, 5))
        CopyByOtherProgram("now")
        Dim lMain As FormMain = Track(StartMain())
        WaitFor(Function() TopText(lMain) = "now")
        lMain.fbdClipboardAllSave.SelectedPath = iFolder
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Press("OK"))
            lMain.mnuFileSaveAll.PerformClick()
            ' The message ends with saved/total, 3 of 3 entries here: the two history texts and
            ' "now".
            Assert.Equal("ファイルを保存しました。 (3/3)", lDialogs.Shown.Last())
        End Using
        Assert.Equal(3, IO.Directory.GetFiles(iFolder).Length)
        Assert.True(IO.File.Exists(IO.Path.Combine(iFolder, "20200102030405_1.txt")))
    End Sub

End Class
