''' <summary>
''' These tests check what can be done with entries of the main list: previewing, copying back,
''' editing, deleting, how text is cut for display, and how entries compare. Most of the tests start
''' the window with StartWithTexts, click menu items with PerformClick and answer dialogs with
''' DialogAnswerer. Index 0 then holds the current clipboard text "start", which the edit test reads
''' back. The rest build ClipboardItemText and ClipboardItemFileDrop directly and check ToString,
''' GetDataObject, Equals and the four comparers. Settings such as TextLength are set before the
''' objects whose output they shape are built.
''' </summary>
Public Class EntryTests
    Inherits UiTest

    <Fact>
    Public Sub SelectingAnEntryPreviewsItsTextOrImageAndCtrlPHidesThePane()
        Settings.UseAutoSaveBitmap = True
        IO.Directory.CreateDirectory(AppFolder("History", "Image"))
        ' PNG bytes are written under a .bmp name. The preview then shows a 4 x 3 image, so the
        ' history loader reads the file whatever its extension.
        Using lImage As New Bitmap(4, 3), lFile As New IO.FileStream(AppFolder("History", "Image", "a.bmp"), IO.FileMode.Create)
            lImage.Save(lFile, Imaging.ImageFormat.Png)
        End Using
        ' The 2019 file time makes the image older than the text entries, so it lands at index 2,
        ' after "some text" at index 1.
        IO.File.SetLastWriteTime(AppFolder("History", "Image", "a.bmp"), New Date(2019, 1, 1))
        Dim lMain As FormMain = StartWithTexts("some text")
        lMain.ClipboardList.SelectedIndex = 1
        Assert.True(lMain.ViewText.Visible)
        Assert.False(lMain.ViewImage.Visible)
        Assert.Equal("some text", lMain.ViewText.Text)
        lMain.ClipboardList.SelectedIndex = 2
        Assert.True(lMain.ViewImage.Visible)
        Assert.False(lMain.ViewText.Visible)
        Assert.Equal(New Size(4, 3), lMain.ViewImage.Image.Size)
        ' The same menu item both collapses and restores the preview pane, so two clicks return it
        ' to where it started.
        lMain.mnuToolPreview.PerformClick()
        Assert.True(lMain.SplitMain.Panel2Collapsed)
        lMain.mnuToolPreview.PerformClick()
        Assert.False(lMain.SplitMain.Panel2Collapsed)
    End Sub

    <Fact>
    Public Sub CopyBackPutsTheSelectedEntryOnTheClipboard()
        Dim lMain As FormMain = StartWithTexts("older")
        lMain.ClipboardList.SelectedIndex = 1
        ' Copying back changes the clipboard, which the window then takes up as a repeat. That
        ' moves "older" to the top and leaves the count at 2.
        lMain.mnuEditClipCopy.PerformClick()
        Assert.Equal("older", ReadByOtherProgram())
        Assert.True(WaitFor(Function() TopText(lMain) = "older"))
        Assert.Equal(2, lMain.ClipboardList.Items.Count)
    End Sub

    <Fact>
    Public Sub EditingTheClipboardShowsItsTextAndOkSetsTheNewText()
        Dim lMain As FormMain = StartWithTexts()
        Dim lEdited As String = Nothing
        ' The answer first records the dialog's starting Value, which is the clipboard text
        ' "start". It then replaces the Value and clicks OK.
        Using New DialogAnswerer(Sub(aForm)
                                     lEdited = CType(aForm, FormClipboardEdit).Value
                                     CType(aForm, FormClipboardEdit).Value = "edited"
                                     CType(aForm, FormClipboardEdit).btnOK.PerformClick()
                                 End Sub)
            lMain.mnuEditClip.PerformClick()
        End Using
        Assert.Equal("start", lEdited)
        Assert.Equal("edited", ReadByOtherProgram())
        Assert.True(WaitFor(Function() TopText(lMain) = "edited"))
        ' The second edit, opened from the list's context menu, types new text but presses the
        ' cancel button, so the clipboard keeps "edited".
        Using New DialogAnswerer(DialogAnswerer.Enter("cancelled", "キャンセル"))
            lMain.mnuClipListEditClip.PerformClick()
        End Using
        Assert.Equal("edited", ReadByOtherProgram())
    End Sub

    <Fact>
    Public Sub DelRemovesTheSelectedEntryAndDeleteAllEmptiesTheList()
        Dim lMain As FormMain = StartWithTexts("a", "b")
        lMain.ClipboardList.SelectedIndex = 1
        ' Index 1 is "a", the entry just below the current clipboard text "start".
        lMain.mnuEditListDel.PerformClick()
        Assert.Equal({"start", "b"}, ItemTexts(lMain))
        lMain.mnuEditListClear.PerformClick()
        Assert.Empty(ItemTexts(lMain))
    End Sub

    <Fact>
    Public Sub TextEntriesShowOnOneLineCutToTheTextLength()
        Settings.TextLength = 5
        ' A worked case: " a", tab, "b  c", CRLF, "d " becomes "a b c d", with every run of white
        ' space turned into one space and the ends trimmed. That is cut to 5 characters, "a b c",
        ' and "..." is appended.
        Assert.Equal("a b c...", New ClipboardItemText(" a" & vbTab & "b  c" & vbCrLf & "d ").ToString)
        ' "a b" is 3 characters, within the limit of 5, so no "..." is added.
        Assert.Equal("a b", New ClipboardItemText("a" & vbLf & "b").ToString)
        Settings.TextLength = 0
        ' A TextLength of 0 turns cutting off.
        Assert.Equal("a b c d", New ClipboardItemText("a" & vbTab & "b  c" & vbCrLf & "d").ToString)
    End Sub

    <Fact>
    Public Sub AFileListPutsBackOnlyPathsThatStillExistElseItsText()
        Dim lExisting As String = IO.Path.GetTempFileName()
        Dim lGone As String = lExisting & ".gone"
        ' Only the path that still exists goes into FileDrop. When none remain, FileDrop is left
        ' out and Text holds every original path, each followed by CRLF.
        Dim lData As IDataObject = New ClipboardItemFileDrop({lGone, lExisting}).GetDataObject()
        Assert.Equal({lExisting}, CType(lData.GetData(DataFormats.FileDrop), String()))
        lData = New ClipboardItemFileDrop({lGone}).GetDataObject()
        Assert.False(lData.GetDataPresent(DataFormats.FileDrop))
        Assert.Equal(lGone & vbCrLf, lData.GetData(DataFormats.Text))
        IO.File.Delete(lExisting)
    End Sub

    <Fact>
    Public Sub EntriesWithTheSameContentAreEqualAlsoInSharedEqualsAndLists()
        Dim lItems As New ArrayList From {New ClipboardItemText("same")}
        ' Equality goes by content. ArrayList.Contains calls Equals, so a new entry with the same
        ' text is found in the list.
        Assert.True(ClipboardItem.Equals(New ClipboardItemText("same"), lItems(0)))
        Assert.True(lItems.Contains(New ClipboardItemText("same")))
        Assert.False(lItems.Contains(New ClipboardItemText("other")))
    End Sub

    <Fact>
    Public Sub ComparersOrderByTimeOrCountWithNothingFirstOrLast()
        Dim lOld As New ClipboardItemText("old", New Date(2020, 1, 1))
        Dim lNew As New ClipboardItemText("new", New Date(2021, 1, 1))
        lOld.Count = 3
        Dim lItems As New ArrayList From {lOld, Nothing, lNew}
        ' Traced: TimestampReverseComparer gives 2021, then 2020, then Nothing. TimestampComparer
        ' puts Nothing first. CountReverseComparer puts lOld, with Count 3, ahead of lNew and
        ' leaves Nothing last.
        lItems.Sort(New ClipboardItem.TimestampReverseComparer)
        Assert.Equal(New Object() {lNew, lOld, Nothing}, lItems.ToArray())
        lItems.Sort(New ClipboardItem.TimestampComparer)
        Assert.Equal(New Object() {Nothing, lOld, lNew}, lItems.ToArray())
        lItems.Sort(New ClipboardItem.CountReverseComparer)
        Assert.Equal(New Object() {lOld, lNew, Nothing}, lItems.ToArray())
        Dim lMixed As New ArrayList From {lOld, "text"}
        ' An element that is not a ClipboardItem makes the comparer fail. ArrayList.Sort reports
        ' that as InvalidOperationException.
        Assert.Throws(Of InvalidOperationException)(Sub() lMixed.Sort(New ClipboardItem.CountComparer))
    End Sub

End Class
