Public Class CaptureTests
    Inherits UiTest

    <Fact>
    Public Sub TextCopiedByAnotherProgramLandsOnTopAndARepeatRaisesItsCount()
        CopyByOtherProgram("first")
        Dim lMain As FormMain = Track(StartMain())
        Assert.True(WaitFor(Function() TopText(lMain) = "first"))
        CopyByOtherProgram("second")
        Assert.True(WaitFor(Function() TopText(lMain) = "second"))
        Assert.Equal("second", lMain.sbarMain.Panels(0).Text)
        CopyByOtherProgram("first")
        Assert.True(WaitFor(Function() TopText(lMain) = "first"))
        Assert.Equal(2, lMain.ClipboardList.Items.Count)
        Assert.Equal(2, CType(lMain.ClipboardList.Items(0), ClipboardItem).Count)
    End Sub

End Class
