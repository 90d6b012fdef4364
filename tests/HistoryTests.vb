Public Class HistoryTests
    Inherits UiTest

    <Fact>
    Public Sub AnImageInTheHistoryFolderSurvivesAnExitAndARestart()
        Settings.UseAutoSave = True
        Settings.UseAutoSaveBitmap = True
        Dim lFolder As String = AppFolder("History", "Image")
        IO.Directory.CreateDirectory(lFolder)
        Using lImage As New Bitmap(3, 2), lFile As New IO.FileStream(IO.Path.Combine(lFolder, "20200101000000.bmp"), IO.FileMode.Create)
            lImage.Save(lFile, Imaging.ImageFormat.Png)
        End Using
        Dim lMain As FormMain = StartMain()
        Assert.Contains("<Bitmap> 3 x 2", ItemTexts(lMain))
        lMain.Close()
        Assert.Single(IO.Directory.GetFiles(lFolder))
        Assert.Contains("<Bitmap> 3 x 2", ItemTexts(Track(StartMain())))
    End Sub

    Private Function ItemTexts(ByVal aMain As FormMain) As List(Of String)
        Return Linq.Enumerable.ToList(Linq.Enumerable.Select(Linq.Enumerable.OfType(Of ClipboardItem)(aMain.ClipboardList.Items), Function(aItem) aItem.ToString()))
    End Function

End Class
