Public Class HelpTests
    Inherits UiTest

    <Fact>
    Public Sub ReadMeShipsBesideTheProgramAndF1HandsItOnElseSaysItIsMissing()
        Dim lMain As FormMain = Track(StartMain())
        Dim lReadMe As String = AppFolder(MyApplication.ReadMeFileName)
        Assert.True(IO.File.Exists(lReadMe))
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Press("OK"))
            lMain.mnuHelpReadMe.PerformClick()
            Pump(0.5)
            Assert.DoesNotContain("ReadMeファイルが見つかりません。", lDialogs.Shown)
            IO.File.Move(lReadMe, lReadMe & ".moved")
            Try
                lMain.mnuHelpReadMe.PerformClick()
            Finally
                IO.File.Move(lReadMe & ".moved", lReadMe)
            End Try
            Assert.Equal("ReadMeファイルが見つかりません。", lDialogs.Shown.Last())
        End Using
    End Sub

End Class
