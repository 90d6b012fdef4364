Public Class SearchTests
    Inherits UiTest

    ''' <summary>History, newest first: start, apple, banana, cherry, apricot.</summary>
    Private Function StartWithFruit() As FormMain
        Settings.UseAutoSave = True
        Dim lFruit() As String = {"apple", "banana", "cherry", "apricot"}
        For lIndex As Integer = 0 To lFruit.Length - 1
            WriteHistory("Text", lFruit(lIndex) & ".txt", lFruit(lIndex), New Date(2020, 1, 1).AddMinutes(-lIndex))
        Next
        CopyByOtherProgram("start")
        Dim lMain As FormMain = Track(StartMain())
        WaitFor(Function() TopText(lMain) = "start")
        Return lMain
    End Function

    <Fact>
    Public Sub SearchFindsTheNextMatchAndSaysWhenThereIsNone()
        Dim lMain As FormMain = StartWithFruit()
        lMain.ClipboardList.SelectedIndex = -1
        Dim lTexts As New Queue(Of String)({"ap", "melon"})
        Using lDialogs As New DialogAnswerer(Sub(aForm) If aForm.GetType() Is GetType(Form) Then DialogAnswerer.Enter(lTexts.Dequeue(), "OK")(aForm) Else DialogAnswerer.Press("OK")(aForm))
            lMain.mnuEditSearch.PerformClick()
            Assert.Equal(1, lMain.ClipboardList.SelectedIndex)
            lMain.mnuEditSearch.PerformClick()
            Assert.Equal("該当する文字列は見つかりませんでした。", lDialogs.Shown.Last())
            Assert.Equal(1, lMain.ClipboardList.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub NextAndPreviousWrapAroundWithTheTextAsALikePattern()
        Dim lMain As FormMain = StartWithFruit()
        Using New DialogAnswerer(DialogAnswerer.Enter("a[pq]", "OK"))
            lMain.ClipboardList.SelectedIndex = 3
            lMain.mnuEditSearch.PerformClick()
        End Using
        Assert.Equal(4, lMain.ClipboardList.SelectedIndex)
        lMain.mnuEditSearchNext.PerformClick()
        Assert.Equal(1, lMain.ClipboardList.SelectedIndex)
        lMain.mnuEditSearchPrevious.PerformClick()
        Assert.Equal(4, lMain.ClipboardList.SelectedIndex)
        lMain.ClipboardList.SelectedIndex = -1
        lMain.mnuEditSearchNext.PerformClick()
        Assert.Equal(1, lMain.ClipboardList.SelectedIndex)
    End Sub

    <Fact>
    Public Sub AnEmptyOrCancelledSearchDoesNothing()
        Dim lMain As FormMain = StartWithFruit()
        lMain.ClipboardList.SelectedIndex = 2
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Enter("", "OK"))
            lMain.mnuEditSearch.PerformClick()
            Assert.Equal(1, lDialogs.Shown.Count)
        End Using
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Enter("cherry", "Cancel"))
            lMain.mnuEditSearchNext.PerformClick()
            Assert.Equal(1, lDialogs.Shown.Count)
        End Using
        Assert.Equal(2, lMain.ClipboardList.SelectedIndex)
    End Sub

End Class
