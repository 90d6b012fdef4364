''' <summary>
''' These tests check the history kept in folders beside the program, per kind (Text, FileDrop,
''' Image). It is read at start, newest first, and written at exit as the auto-save settings allow.
''' Each test writes files with chosen file times, starts the window, and then checks either the
''' list or the folder after Close.
''' </summary>
Public Class HistoryTests
    Inherits UiTest

    <Fact>
    Public Sub AnImageInTheHistoryFolderSurvivesAnExitAndARestart()
        Settings.UseAutoSave = True
        Settings.UseAutoSaveBitmap = True
        Dim lFolder As String = AppFolder("History", "Image")
        IO.Directory.CreateDirectory(lFolder)
        ' PNG bytes go under a name made of a time and .bmp, as the program names its saved
        ' images.
        Using lImage As New Bitmap(3, 2), lFile As New IO.FileStream(IO.Path.Combine(lFolder, "20200101000000.bmp"), IO.FileMode.Create)
            lImage.Save(lFile, Imaging.ImageFormat.Png)
        End Using
        Dim lMain As FormMain = StartMain()
        Assert.Contains("<Bitmap> 3 x 2", Shown(lMain))
        ' This window is closed here and so not tracked; only the second start is.
        lMain.Close()
        ' A single file after exit means the image read at start is not written again beside the
        ' first.
        Assert.Single(IO.Directory.GetFiles(lFolder))
        Assert.Contains("<Bitmap> 3 x 2", Shown(Track(StartMain())))
    End Sub

    <Fact>
    Public Sub ExitSavesTheSwitchedOnTypesUpToTheCountWithSuffixesAndEntryTimes()
        Settings.UseAutoSave = True
        Settings.UseAutoSaveFileDrop = True
        Settings.AutoSaveCount = 3
        Dim lStamp As New Date(2020, 1, 2, 3, 4, 5)
        WriteHistory("Text", "a.txt", "one", lStamp)
        WriteHistory("Text", "b.txt", "two", lStamp)
        WriteHistory("Text", "c.txt", "older", lStamp.AddDays(-1))
        ' The file list holds the History folder's path, which exists, so the entry is kept. Its
        ' later time puts it above the texts.
        WriteHistory("FileDrop", "d.lst", AppFolder("History"), lStamp.AddDays(1))
        CopyByOtherProgram("start")
        Dim lMain As FormMain = StartMain()
        WaitFor(Function() TopText(lMain) = "start")
        Assert.Equal(5, lMain.ClipboardList.Items.Count)
        ' Switching FileDrop saving off just before Close empties that folder at exit.
        Settings.UseAutoSaveFileDrop = False
        lMain.Close()
        Dim lFiles As List(Of String) = Linq.Enumerable.ToList(Linq.Enumerable.Select(IO.Directory.GetFiles(AppFolder("History", "Text")), Function(aPath) IO.Path.GetFileName(aPath)))
        Assert.Equal(3, lFiles.Count)
        Assert.Contains("20200102030405.txt", lFiles)
        Assert.Contains("20200102030405_1.txt", lFiles)
        ' The saved file takes the entry's time as its file time, not the time of exit.
        Assert.Equal(lStamp, IO.File.GetLastWriteTime(AppFolder("History", "Text", "20200102030405.txt")))
        Assert.Empty(IO.Directory.GetFiles(AppFolder("History", "FileDrop")))
    End Sub

    <Fact>
    Public Sub StartReadsTheHistoryNewestFirstKeepingOnlyPathsThatStillExist()
        Settings.UseAutoSave = True
        Settings.UseAutoSaveFileDrop = True
        Dim lExisting As String = AppFolder("ClipLister.NET.exe")
        WriteHistory("Text", "old.txt", "old", New Date(2020, 1, 1))
        ' kept.lst names one existing path and one gone path, so only the first survives, shown as
        ' that path plus CRLF. gone.lst names only a gone path and yields no entry.
        WriteHistory("FileDrop", "kept.lst", lExisting & vbCrLf & lExisting & ".gone" & vbCrLf, New Date(2020, 1, 2))
        WriteHistory("FileDrop", "gone.lst", lExisting & ".gone", New Date(2020, 1, 3))
        WriteHistory("Text", "new.txt", "new", New Date(2020, 1, 4))
        CopyByOtherProgram("start")
        Dim lMain As FormMain = Track(StartMain())
        WaitFor(Function() TopText(lMain) = "start")
        ' Below the live "start", the order follows the file times, newest first: new (Jan 4),
        ' then kept.lst (Jan 2), then old (Jan 1).
        Assert.Equal({"start", "new", lExisting & vbCrLf, "old"}, ItemTexts(lMain))
    End Sub

    ''' <summary>
    ''' These are the entries' display strings, such as "&lt;Bitmap&gt; 3 x 2" for the image.
    ''' </summary>
    Private Function Shown(ByVal aMain As FormMain) As List(Of String)
        Return Linq.Enumerable.ToList(Linq.Enumerable.Select(Linq.Enumerable.OfType(Of ClipboardItem)(aMain.ClipboardList.Items), Function(aItem) aItem.ToString()))
    End Function

End Class
