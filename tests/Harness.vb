''' <summary>
''' Drives the program as a user would under X: the main window started as the program starts it,
''' the X clipboard written and read by another program (xclip), and modal dialogs answered.
''' </summary>
Friend Module Harness

    ''' <summary>Pumps window messages until the condition holds or the time runs out.</summary>
    Public Function WaitFor(ByVal aCondition As Func(Of Boolean), Optional ByVal aSeconds As Double = 5) As Boolean
        Dim lEnd As Date = Now.AddSeconds(aSeconds)
        Do
            Application.DoEvents()
            If aCondition() Then Return True
            Threading.Thread.Sleep(10)
        Loop While Now < lEnd
        Return aCondition()
    End Function

    Public Sub Pump(ByVal aSeconds As Double)
        WaitFor(Function() False, aSeconds)
    End Sub

    ''' <summary>Runs xclip; its own output goes to pipes so that the copy it leaves behind holds none of the runner's.</summary>
    Private Function Xclip(ByVal aArguments As String, Optional ByVal aInput As String = Nothing) As String
        Dim lInfo As New ProcessStartInfo("xclip", aArguments)
        lInfo.UseShellExecute = False
        lInfo.RedirectStandardInput = True
        lInfo.RedirectStandardOutput = True
        lInfo.RedirectStandardError = True
        Using lProcess As Process = Process.Start(lInfo)
            If aInput IsNot Nothing Then lProcess.StandardInput.Write(aInput)
            lProcess.StandardInput.Close()
            If aInput IsNot Nothing Then Return Nothing
            Dim lOutput As String = lProcess.StandardOutput.ReadToEnd()
            lProcess.WaitForExit()
            Return lOutput
        End Using
    End Function

    ''' <summary>Another program takes the X clipboard with this text.</summary>
    Public Sub CopyByOtherProgram(ByVal aText As String)
        Xclip("-selection clipboard", aText)
    End Sub

    ''' <summary>What another program reads from the X clipboard.</summary>
    Public Function ReadByOtherProgram() As String
        Return Xclip("-o -selection clipboard")
    End Function

    ''' <summary>The main window, shown and started as the program's start shows it.</summary>
    Public Function StartMain() As FormMain
        Dim lForm As New FormMain
        lForm.Show()
        WaitFor(Function() lForm.sbarMain.Panels.Count > 0)
        Pump(0.3)
        Return lForm
    End Function

    Public Function TopText(ByVal aForm As FormMain) As String
        If aForm.ClipboardList.Items.Count = 0 Then Return Nothing
        Return CType(aForm.ClipboardList.Items(0), ClipboardItem).Text
    End Function

End Module
