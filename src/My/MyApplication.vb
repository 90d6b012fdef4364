Namespace My
    Partial Class MyApplication

        ''' <summary>
        ''' With IsSingleInstance set, a second launch raises this event in the running instance and
        ''' the second process ends. This handler leaves the running window as it is.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' The exception is logged before the dialog, so it is recorded whichever answer the
            ' user gives.
            ClipLister.NET.MyApplication.ErrorLogOutPut(e.Exception)

            Dim DR As DialogResult = MessageBox.Show("予期せぬエラーが発生致しました。" & vbCrLf & _
                                                     "ClipLister.NETを再起動しますか？", _
                                                     "ClipLister.NET", _
                                                     MessageBoxButtons.YesNo, _
                                                     MessageBoxIcon.Error, _
                                                     MessageBoxDefaultButton.Button1)
            ' On No, ExitApplication keeps its default of True and the application ends after this
            ' handler.
            If DR = Windows.Forms.DialogResult.Yes Then
                ' A new main form takes the place of the old one before it closes, so the
                ' application goes on with the new one.
                Dim mOldForm As Form = MainForm
                MainForm = New FormMain
                mOldForm.Close()
                ' A close that the form cancels (minimize on close, exit confirmation) keeps it.
                If Not mOldForm.IsDisposed Then MainForm = mOldForm
                MainForm.Show()
                ' Setting this to False keeps the process alive after the unhandled exception.
                e.ExitApplication = False
            End If
        End Sub

    End Class
End Namespace
