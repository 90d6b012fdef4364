Public Class HelpTests
    Inherits UiTest

    <Fact>
    Public Sub ReadMeShipsBesideTheProgramAndF1HandsItOnElseSaysItIsMissing()
        Dim lMain As FormMain = Track(StartMain())
        Dim lReadMe As String = AppFolder(MyApplication.ReadMeFileName)
        Assert.True(IO.File.Exists(lReadMe))
        Using lDialogs As New DialogAnswerer(DialogAnswerer.Press("OK"))
            lMain.mnuHelpReadMe.PerformClick()
            ' Pumping gives any message box time to appear, so its absence means the first click
            ' found the file.
            Pump(0.5)
            Assert.DoesNotContain("ReadMeファイルが見つかりません。", lDialogs.Shown)
            ' The file is put back in Finally, so a failing click cannot leave the ReadMe missing
            ' for later tests.
            IO.File.Move(lReadMe, lReadMe & ".moved")
            Try
                lMain.mnuHelpReadMe.PerformClick()
            Finally
                IO.File.Move(lReadMe & ".moved", lReadMe)
            End Try
            Assert.Equal("ReadMeファイルが見つかりません。", lDialogs.Shown.Last())
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndTheCopyright()
        Dim lMain As FormMain = Track(StartMain())
        Dim lShown() As String = Nothing
        Using New DialogAnswerer(Sub(aForm)
                                     With CType(aForm, FormAbout)
                                         lShown = {.AppVer.Text, .Copyright1.Text, .LinkWeb.Text, .LinkMail.Text}
                                         .ButtonOK.PerformClick()
                                     End With
                                 End Sub)
            lMain.mnuHelpAbout.PerformClick()
        End Using
        Assert.Equal({MyApplication.GetVersion(), "Copyright (c) 2004-2009 selrifen", "http://cliptool.example/author/", "author@cliptool.example"}, lShown)
    End Sub

End Class
