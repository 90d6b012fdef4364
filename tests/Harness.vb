''' <summary>
''' Drives the program as a user would under X: the main window started as the program starts it,
''' the X clipboard written and read by other programs (xsel, xclip), and modal dialogs answered.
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

    ''' <summary>Starts a program with its own pipes, so that a copy it leaves behind holds none of the runner's.</summary>
    Public Function Run(ByVal aProgram As String, ByVal aArguments As String) As Process
        Dim lInfo As New ProcessStartInfo(aProgram, aArguments)
        lInfo.UseShellExecute = False
        lInfo.RedirectStandardInput = True
        lInfo.RedirectStandardOutput = True
        lInfo.RedirectStandardError = True
        Return Process.Start(lInfo)
    End Function

    ''' <summary>Runs a clipboard tool (xsel, xclip), pumping messages until it returns.</summary>
    Private Function Clip(ByVal aProgram As String, ByVal aArguments As String, Optional ByVal aInput As String = Nothing) As String
        Using lProcess As Process = Run(aProgram, aArguments)
            If aInput IsNot Nothing Then lProcess.StandardInput.Write(aInput)
            lProcess.StandardInput.Close()
            ' Messages are pumped meanwhile: the program may be the clipboard's owner and must answer.
            ' Taking the clipboard leaves a copy behind that serves it, and returns once it has.
            WaitFor(Function() lProcess.HasExited)
            If aInput IsNot Nothing Then Return Nothing
            Return lProcess.StandardOutput.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Another program (xsel) takes the X clipboard with this text. xsel offers only the formats it
    ''' has; xclip answers any, also Mono's own serialized one, which Mono then fails to read.
    ''' </summary>
    Public Sub CopyByOtherProgram(ByVal aText As String)
        Clip("xsel", "-b -i", aText)
    End Sub

    ''' <summary>What another program reads from the X clipboard.</summary>
    Public Function ReadByOtherProgram() As String
        Return Clip("xclip", "-o -selection clipboard")
    End Function

    ''' <summary>Keys typed through the X server (xdotool's words), while the caller pumps messages.</summary>
    Public Sub TypeKeys(ByVal aXdotoolArguments As String)
        Run("xdotool", aXdotoolArguments).Dispose()
    End Sub

    ''' <summary>The main window, shown and started as the program's start shows it.</summary>
    Public Function StartMain() As FormMain
        Dim lForm As New FormMain
        lForm.Show()
        WaitFor(Function() lForm.sbarMain.Panels.Count > 0)
        Pump(0.3)
        Return lForm
    End Function

    ''' <summary>Opens the quick view through the main window's menu.</summary>
    Public Function OpenQuickView(ByVal aMain As FormMain) As FormQuickView
        aMain.mnuToolQuickView.PerformClick()
        Return Linq.Enumerable.Last(Linq.Enumerable.OfType(Of FormQuickView)(Application.OpenForms))
    End Function

    ''' <summary>A folder beside the program, as the program names it.</summary>
    Public Function AppFolder(ByVal ParamArray aNames() As String) As String
        Return IO.Path.Combine(IO.Path.GetDirectoryName(GetType(FormMain).Assembly.Location), IO.Path.Combine(aNames))
    End Function

    ''' <summary>Writes a history file as the program keeps it (History\Text, \FileDrop), with this file time.</summary>
    Public Function WriteHistory(ByVal aKind As String, ByVal aName As String, ByVal aContent As String, ByVal aTime As Date) As String
        Dim lPath As String = AppFolder("History", aKind, aName)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(lPath))
        IO.File.WriteAllText(lPath, aContent)
        IO.File.SetLastWriteTime(lPath, aTime)
        Return lPath
    End Function

    Public Function ItemTexts(ByVal aMain As FormMain) As List(Of String)
        Return Linq.Enumerable.ToList(Linq.Enumerable.Select(Linq.Enumerable.OfType(Of ClipboardItem)(aMain.ClipboardList.Items), Function(aItem) aItem.Text))
    End Function

    Public Function TopText(ByVal aForm As FormMain) As String
        If aForm.ClipboardList.Items.Count = 0 Then Return Nothing
        Return CType(aForm.ClipboardList.Items(0), ClipboardItem).Text
    End Function

End Module

''' <summary>
''' Answers each modal dialog that shows while it lives: records the dialog's message (a message
''' box's text, else its caption) in Shown and hands the dialog to the answer, which closes it.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly iAnswer As Action(Of Form)
    Private ReadOnly iSeen As New List(Of Form)
    Private WithEvents iTimer As New Timer With {.Interval = 100}

    Public Sub New(ByVal aAnswer As Action(Of Form))
        iAnswer = aAnswer
        iTimer.Start()
    End Sub

    Private Sub iTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles iTimer.Tick
        For Each lForm As Form In Linq.Enumerable.ToArray(Linq.Enumerable.OfType(Of Form)(Application.OpenForms))
            If lForm.Modal AndAlso lForm.Visible AndAlso Not iSeen.Contains(lForm) Then
                iSeen.Add(lForm)
                Dim lText As Reflection.FieldInfo = lForm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Shown.Add(If(lText Is Nothing, lForm.Text, CStr(lText.GetValue(lForm))))
                ' Answered after this tick, so that a dialog the answer opens gets a tick of its own.
                Dim lDialog As Form = lForm
                lForm.BeginInvoke(New MethodInvoker(Sub() iAnswer(lDialog)))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        iTimer.Dispose()
    End Sub

    ''' <summary>An answer that clicks the dialog's button with this text.</summary>
    Public Shared Function Press(ByVal aButtonText As String) As Action(Of Form)
        Return Sub(aForm) FindControl(Of Button)(aForm, Function(b) b.Text = aButtonText).PerformClick()
    End Function

    ''' <summary>An answer that types the text into the dialog's first text box (or editable list) and clicks the button.</summary>
    Public Shared Function Enter(ByVal aText As String, ByVal aButtonText As String) As Action(Of Form)
        Return Sub(aForm)
                   FindControl(Of Control)(aForm, Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList)).Text = aText
                   Press(aButtonText)(aForm)
               End Sub
    End Function

    Private Shared Function FindControl(Of T As Control)(ByVal aParent As Control, ByVal aMatch As Func(Of T, Boolean)) As T
        For Each lChild As Control In aParent.Controls
            If TypeOf lChild Is T AndAlso aMatch(CType(lChild, T)) Then Return CType(lChild, T)
            Dim lFound As T = FindControl(lChild, aMatch)
            If lFound IsNot Nothing Then Return lFound
        Next
        Return Nothing
    End Function

End Class
