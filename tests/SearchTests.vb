''' <summary>
''' Tests searching the history list. Every search starts from a main window whose history comes
''' from files with ordered dates. The entered text acts as a Like pattern, and Next and Previous
''' reuse it and wrap around the list. An empty, cancelled or unmatched search leaves the selection
''' where it was.
''' </summary>
Public Class SearchTests
    Inherits UiTest

    ''' <summary>History, newest first: start, apple, banana, cherry, apricot.</summary>
    Private Function StartWithFruit() As FormMain
        Return StartWithTexts("apple", "banana", "cherry", "apricot")
    End Function

    <Fact>
    Public Sub SearchFindsTheNextMatchAndSaysWhenThereIsNone()
        Dim lMain As FormMain = StartWithFruit()
        ' With no selection, the search starts from the top, so "ap" first finds apple at index 1.
        lMain.ClipboardList.SelectedIndex = -1
        Dim lTexts As New Queue(Of String)({"ap", "melon", "[ap"})
        ' A plain Form is the text prompt, and each prompt takes the next queued text. Any other
        ' dialog is a message answered with OK.
        Using lDialogs As New DialogAnswerer(Sub(aForm) If aForm.GetType() Is GetType(Form) Then DialogAnswerer.Enter(lTexts.Dequeue(), "OK")(aForm) Else DialogAnswerer.Press("OK")(aForm))
            lMain.mnuEditSearch.PerformClick()
            Assert.Equal(1, lMain.ClipboardList.SelectedIndex)
            lMain.mnuEditSearch.PerformClick()
            Assert.Equal("該当する文字列は見つかりませんでした。", lDialogs.Shown.Last())
            Assert.Equal(1, lMain.ClipboardList.SelectedIndex)
            ' An unclosed [ is no Like pattern: nothing matches.
            lMain.mnuEditSearch.PerformClick()
            Assert.Equal("該当する文字列は見つかりませんでした。", lDialogs.Shown.Last())
            Assert.Equal(1, lMain.ClipboardList.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub NextAndPreviousWrapAroundWithTheTextAsALikePattern()
        Dim lMain As FormMain = StartWithFruit()
        Using New DialogAnswerer(DialogAnswerer.Enter("a[pq]", "OK"))
            ' Starting at cherry (index 3), the forward search skips it and lands on apricot at 4.
            lMain.ClipboardList.SelectedIndex = 3
            lMain.mnuEditSearch.PerformClick()
        End Using
        Assert.Equal(4, lMain.ClipboardList.SelectedIndex)
        lMain.mnuEditSearchNext.PerformClick()
        ' Next runs past the end and wraps to apple at 1. Previous wraps back the other way to 4.
        Assert.Equal(1, lMain.ClipboardList.SelectedIndex)
        lMain.mnuEditSearchPrevious.PerformClick()
        Assert.Equal(4, lMain.ClipboardList.SelectedIndex)
        lMain.ClipboardList.SelectedIndex = -1
        ' With the selection cleared, Next again starts from the top.
        lMain.mnuEditSearchNext.PerformClick()
        Assert.Equal(1, lMain.ClipboardList.SelectedIndex)
    End Sub

    <Fact>
    Public Sub AnEmptyOrCancelledSearchDoesNothing()
        Dim lMain As FormMain = StartWithFruit()
        lMain.ClipboardList.SelectedIndex = 2
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Enter("", "OK"))
            lMain.mnuEditSearch.PerformClick()
            ' The prompt is the only dialog: empty text produces no not-found message.
            Assert.Equal(1, lDialogs.Shown.Count)
        End Using
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Enter("cherry", "Cancel"))
            ' With no earlier search in this window, Next asks for the text first, and Cancel
            ' there stops it.
            lMain.mnuEditSearchNext.PerformClick()
            Assert.Equal(1, lDialogs.Shown.Count)
        End Using
        Assert.Equal(2, lMain.ClipboardList.SelectedIndex)
    End Sub

End Class
