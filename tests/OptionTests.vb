Imports selrifenLibrary

''' <summary>
''' Each test opens the options from the main menu and answers every dialog through a DialogAnswerer
''' callback that branches on the form's type: FormOption is the simple dialog, FormOptionEx the
''' tabbed one, and any other form is a message box that is acknowledged with OK.
''' </summary>
Public Class OptionTests
    Inherits UiTest

    <Fact>
    Public Sub F12OpensTheSimpleOptionsWhoseButtonSwitchesToTheTabsWhereOkSavesAndApplies()
        Dim lMain As FormMain = Track(StartMain())
        Dim lOpened As New List(Of String)
        Using New DialogAnswerer(Sub(aForm)
                                     lOpened.Add(aForm.GetType().Name)
                                     If TypeOf aForm Is FormOption Then
                                         ' The ExtraMode button is what leads to FormOptionEx
                                         ' opening next, as the recorded type names show. The
                                         ' simple dialog itself is never confirmed here.
                                         CType(aForm, FormOption).ExtraMode.PerformClick()
                                     Else
                                         CType(aForm, FormOptionEx).optUseNotifyIconAlways.Checked = True
                                         CType(aForm, FormOptionEx).btnOK.PerformClick()
                                     End If
                                 End Sub)
            lMain.mnuToolOption.PerformClick()
        End Using
        ' One menu click produced both dialogs, in this order.
        Assert.Equal({"FormOption", "FormOptionEx"}, lOpened)
        Assert.True(lMain.NotifyIcon.Visible)
        ' Clearing the value in memory and then reloading proves that Always came from the
        ' settings file written on OK, not from the object the dialog touched.
        Settings.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.None
        Settings.Reload()
        Assert.Equal(ApplicationInfo.UseNotifyIconMode.Always, Settings.UseNotifyIcon)
        ' Switching through the button also stored UseExtraMode as on.
        Assert.True(Settings.UseExtraMode)
    End Sub

    <Fact>
    Public Sub TheCountsAreCheckedBeforeOk()
        Dim lMain As FormMain = Track(StartMain())
        Dim lTexts As New List(Of String)
        Using lDialogs As New DialogAnswerer(Sub(aForm)
                                                 If TypeOf aForm Is FormOption Then
                                                     With CType(aForm, FormOption)
                                                         .optUseNotifyIconAlways.Checked = True
                                                         .txtHistory.Text = "100"
                                                         ' "100" is left in the box as typed, but validating
                                                         ' it raises a message box, which the fallback branch
                                                         ' answers.
                                                         .ValidateChildren()
                                                         lTexts.Add(.txtHistory.Text)
                                                         ' The leading zero of "05" is dropped on validation,
                                                         ' giving "5".
                                                         .txtHistory.Text = "05"
                                                         .ValidateChildren()
                                                         lTexts.Add(.txtHistory.Text)
                                                         .btnOK.PerformClick()
                                                     End With
                                                 ElseIf TypeOf aForm Is FormOptionEx Then
                                                     With CType(aForm, FormOptionEx)
                                                         .UseAutoSave.Checked = True
                                                         ' Validating a negative count rewrites it to -1,
                                                         ' whatever its size.
                                                         .AutoSaveCount.Text = "-5"
                                                         .ValidateChildren()
                                                         lTexts.Add(.AutoSaveCount.Text)
                                                         .btnOK.PerformClick()
                                                     End With
                                                 Else
                                                     DialogAnswerer.Press("OK")(aForm)
                                                 End If
                                             End Sub)
            lMain.mnuToolOption.PerformClick()
            ' The first click opened the simple dialog. With UseExtraMode on, the second click
            ' opens the tabbed one, so one test covers the count fields of both.
            Settings.UseExtraMode = True
            lMain.mnuToolOption.PerformClick()
            ' The dialog recorded second is the message raised by the "100" entry in the simple
            ' dialog.
            Assert.Equal("0 - 99 の実数を入力してください。", lDialogs.Shown(1))
        End Using
        ' Trace: "100" stays as typed, "05" becomes "5", and "-5" becomes "-1".
        Assert.Equal({"100", "5", "-1"}, lTexts)
        ' OK saved the last valid values from each dialog.
        Assert.Equal(5, Settings.NotifyIconHistory)
        Assert.Equal(-1, Settings.AutoSaveCount)
    End Sub

    <Fact>
    Public Sub BothOptionDialogsPutTheProgramInTheStartupListAndTakeItOut()
        ' The test starts with no startup entry, so the first Exists check shows that the simple
        ' dialog's button created it.
        StartUpManager.Unregist("ClipLister.NET")
        Dim lMain As FormMain = Track(StartMain())
        Dim lExists As New List(Of Boolean)
        Using lDialogs As New DialogAnswerer(Sub(aForm)
                                                 If TypeOf aForm Is FormOption Then
                                                     CType(aForm, FormOption).RegistStartUp.PerformClick()
                                                     lExists.Add(StartUpManager.Exists("ClipLister.NET"))
                                                     CType(aForm, FormOption).ExtraMode.PerformClick()
                                                 ElseIf TypeOf aForm Is FormOptionEx Then
                                                     With CType(aForm, FormOptionEx)
                                                         .OptionTab.SelectedTab = .OptionStartUp
                                                         ' This enabled state records that the tabbed dialog
                                                         ' sees the entry made in the simple one.
                                                         lExists.Add(.ReregistStartUp.Enabled)
                                                         .ReregistStartUp.PerformClick()
                                                         .UnregistStartUp.PerformClick()
                                                         lExists.Add(StartUpManager.Exists("ClipLister.NET"))
                                                         lExists.Add(.RegistStartUp.Enabled)
                                                         ' Cancel is enough here, because each startup button
                                                         ' acts at once, as the Exists checks taken before
                                                         ' closing show.
                                                         .btnCancel.PerformClick()
                                                     End With
                                                 Else
                                                     DialogAnswerer.Press("OK")(aForm)
                                                 End If
                                             End Sub)
            lMain.mnuToolOption.PerformClick()
            ' The recorded texts are filtered to those sharing the prefix of the startup messages.
            ' Each button press reports one message, and they appear in click order: register,
            ' re-register, delete.
            Assert.Equal({"スタートアップ登録が完了しました", "スタートアップ再登録が完了しました", "スタートアップ情報を削除しました。"},
                         Linq.Enumerable.ToArray(Linq.Enumerable.Where(lDialogs.Shown, Function(aText) aText.StartsWith("スタートアップ"))))
        End Using
        ' Trace: registered by the simple dialog, Re-register enabled, entry gone after
        ' Unregister, Register enabled again.
        Assert.Equal({True, True, False, True}, lExists)
    End Sub

End Class
