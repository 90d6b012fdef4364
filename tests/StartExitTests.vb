Public Class StartExitTests
    Inherits UiTest

    <Fact>
    Public Sub TheLayoutIsSavedAtExitAndRestoredAtTheNextStart()
        Dim lMain As FormMain = StartMain()
        Settings.MainFormStatus.SaveLocation = True
        lMain.Location = New Point(321, 123)
        lMain.Size = New Size(480, 320)
        Pump(0.3)
        lMain.mnuExit.PerformClick()
        Settings.Reload()
        Dim lNext As FormMain = Track(StartMain())
        Assert.Equal(New Point(321, 123), lNext.Location)
        Assert.Equal(New Size(480, 320), lNext.Size)
    End Sub

End Class
