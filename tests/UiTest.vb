''' <summary>
''' Base of the tests: each starts from the default settings and no history folder, and the
''' windows it opens are closed after it, without exit confirmation.
''' </summary>
Public MustInherit Class UiTest
    Implements IDisposable

    Private ReadOnly iForms As New List(Of Form)

    Protected ReadOnly Property Settings() As ApplicationInfo
        Get
            Return ApplicationInfo.GetInstance()
        End Get
    End Property

    Protected Sub New()
        IO.File.Delete(MyApplication.AppPath() & MyApplication.XMLFileName)
        Settings.Reload()
        If IO.Directory.Exists(AppFolder("History")) Then
            IO.Directory.Delete(AppFolder("History"), True)
        End If
    End Sub

    Protected Function Track(Of T As Form)(ByVal aForm As T) As T
        iForms.Add(aForm)
        Return aForm
    End Function

    ''' <summary>A main window whose history holds, newest first: the clipboard at start ("start"), then the texts given, read from the history folder.</summary>
    Protected Function StartWithTexts(ByVal ParamArray aTexts() As String) As FormMain
        Settings.UseAutoSave = True
        For lIndex As Integer = 0 To aTexts.Length - 1
            WriteHistory("Text", lIndex & ".txt", aTexts(lIndex), New Date(2020, 1, 1).AddMinutes(-lIndex))
        Next
        CopyByOtherProgram("start")
        Dim lMain As FormMain = Track(StartMain())
        WaitFor(Function() TopText(lMain) = "start")
        Return lMain
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Settings.ExitAlert = False
        Settings.CloseIsMinimized = False
        For Each lForm As Form In iForms
            If Not lForm.IsDisposed Then lForm.Close()
        Next
        Pump(0.1)
    End Sub

End Class
