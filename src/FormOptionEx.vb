' This options dialog copies settings from the shared ApplicationInfo instance into its controls
' on load, lets the user edit them under per-control validation and enabling rules, and on OK
' writes every value back and calls Save. Load must fill the hot key list before Clear selects the
' stored key, so that the key can be matched among the listed items. Paired controls are kept in
' step: the opacity track bar with its numeric box, and each option group with the check box or
' radio buttons that govern it. The startup tab checks, adds, re-adds or removes the
' "ClipLister.NET" startup entry through StartUpManager and refreshes its three buttons after each
' action.
Imports selrifenLibrary
Public Class FormOptionEx
    ''' <summary>
    ''' Clear reads from and btnOK writes to this same shared instance, so OK changes the live
    ''' settings directly, while closing any other way leaves them untouched.
    ''' </summary>
    Private iApplicationInfo As ApplicationInfo = ApplicationInfo.GetInstance

#Region "Clear Procedure"
    ''' <summary>
    ''' Loads the stored settings into the controls; it does not reset the settings themselves. Only
    ''' a stored Minimized state checks the box, and any other window state leaves it unchecked.
    ''' </summary>
    Private Sub Clear()
        Dim ai As ApplicationInfo = iApplicationInfo
        ' 起動時タスクトレイへ最小化
        Me.chkOpenMinimized.Checked = ai.WindowState = FormWindowState.Minimized
        ' 閉じるボタンで最小化する
        Me.chkCloseIsMinimized.Checked = ai.CloseIsMinimized
        ' 終了時に確認する
        Me.chkExitAlert.Checked = ai.ExitAlert
        ' メイン画面の位置・サイズを記録
        Me.chkSaveWindowLocation.Checked = ai.MainFormStatus.SaveLocation
        ' Clipboardの監視
        Me.UseClipboardChainCheck.Checked = ai.UseClipboardChainCheck

        ' タスクトレイアイコンの使用用件
        Select Case ai.UseNotifyIcon
            ' The stored mode picks one of the three radio buttons.
            Case ApplicationInfo.UseNotifyIconMode.Minimized
                Me.optUseNotifyIconMinimized.Checked = True

            Case ApplicationInfo.UseNotifyIconMode.Always
                Me.optUseNotifyIconAlways.Checked = True

            ' None and any other value both fall back to the no-icon option.
            Case Else
                Me.optUseNotifyIconNone.Checked = True
        End Select

        ' 通知アイコン時の履歴表示数
        Me.txtHistory.Text = ai.NotifyIconHistory.ToString

        ' クイックビューの透過度
        Me.QuickViewOpacityBar.Value = ai.QuickViewOpacity
        ' Both controls get the same value, and each must accept it within its range or the
        ' assignment throws. This assignment also raises ValueChanged, which writes the same value
        ' back to the bar.
        Me.QuickViewOpacityValue.Value = ai.QuickViewOpacity
        ' クイックビュー用のマウス操作透過モード
        Me.QuickViewMouseTransparentMode.Checked = ai.QuickViewMouseTransparentMode
        ' クイックビューウィンドの位置・サイズを記録
        Me.chkSaveQuickViewLocation.Checked = ai.QuickViewFormStatus.SaveLocation

        ' ホットキーを使用する
        Me.UseHotKey.Checked = ai.UseHotKey
        ' Shiftキーを使用する。
        Me.UseHotKeyShift.Checked = ai.UseHotKeyShift
        ' Ctrlキーを使用する。
        Me.UseHotKeyCtrl.Checked = ai.UseHotKeyCtrl
        ' Altキーを使用する。
        Me.UseHotKeyAlt.Checked = ai.UseHotKeyAlt
        ' キーコードを選択する。
        Me.HotKeyCode.SelectedItem = ai.HotKeyCode

        ' 現在の履歴を自動的に保存する
        Me.UseAutoSave.Checked = ai.UseAutoSave
        ' テキストを保存する
        Me.UseAutoSaveText.Checked = ai.UseAutoSaveText
        ' ファイル/フォルダをコピーする
        Me.UseAutoSaveFileDrop.Checked = ai.UseAutoSaveFileDrop
        ' ビットマップを保存する
        Me.UseAutoSaveBitmap.Checked = ai.UseAutoSaveBitmap
        ' データ毎の最大保存数
        Me.AutoSaveCount.Text = ai.AutoSaveCount.ToString

        ' Clears only the local alias; the field still holds the instance.
        ai = Nothing
    End Sub

    ''' <summary>
    ''' Fills the key combo with a fixed set of candidate keys: letters, top-row digits, NumLock and
    ''' keypad digits, F1 to F12, and editing and navigation keys. BeginUpdate and EndUpdate hold
    ''' off repainting while the items are added.
    ''' </summary>
    Private Sub CreateHotKeyCodes()
        With Me.HotKeyCode
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(Keys.A)
            .Items.Add(Keys.B)
            .Items.Add(Keys.C)
            .Items.Add(Keys.D)
            .Items.Add(Keys.E)
            .Items.Add(Keys.F)
            .Items.Add(Keys.G)
            .Items.Add(Keys.H)
            .Items.Add(Keys.I)
            .Items.Add(Keys.J)
            .Items.Add(Keys.K)
            .Items.Add(Keys.L)
            .Items.Add(Keys.M)
            .Items.Add(Keys.N)
            .Items.Add(Keys.O)
            .Items.Add(Keys.P)
            .Items.Add(Keys.Q)
            .Items.Add(Keys.R)
            .Items.Add(Keys.S)
            .Items.Add(Keys.T)
            .Items.Add(Keys.U)
            .Items.Add(Keys.V)
            .Items.Add(Keys.W)
            .Items.Add(Keys.X)
            .Items.Add(Keys.Y)
            .Items.Add(Keys.Z)
            .Items.Add(Keys.D0)
            .Items.Add(Keys.D1)
            .Items.Add(Keys.D2)
            .Items.Add(Keys.D3)
            .Items.Add(Keys.D4)
            .Items.Add(Keys.D5)
            .Items.Add(Keys.D6)
            .Items.Add(Keys.D7)
            .Items.Add(Keys.D8)
            .Items.Add(Keys.D9)
            .Items.Add(Keys.NumLock)
            .Items.Add(Keys.NumPad0)
            .Items.Add(Keys.NumPad1)
            .Items.Add(Keys.NumPad2)
            .Items.Add(Keys.NumPad3)
            .Items.Add(Keys.NumPad4)
            .Items.Add(Keys.NumPad5)
            .Items.Add(Keys.NumPad6)
            .Items.Add(Keys.NumPad7)
            .Items.Add(Keys.NumPad8)
            .Items.Add(Keys.NumPad9)
            .Items.Add(Keys.F1)
            .Items.Add(Keys.F2)
            .Items.Add(Keys.F3)
            .Items.Add(Keys.F4)
            .Items.Add(Keys.F5)
            .Items.Add(Keys.F6)
            .Items.Add(Keys.F7)
            .Items.Add(Keys.F8)
            .Items.Add(Keys.F9)
            .Items.Add(Keys.F10)
            .Items.Add(Keys.F11)
            .Items.Add(Keys.F12)
            .Items.Add(Keys.Enter)
            .Items.Add(Keys.Back)
            .Items.Add(Keys.Delete)
            .Items.Add(Keys.Insert)
            .Items.Add(Keys.Space)
            .Items.Add(Keys.Apps)
            .Items.Add(Keys.Escape)
            .Items.Add(Keys.Tab)
            .Items.Add(Keys.CapsLock)
            .Items.Add(Keys.Up)
            .Items.Add(Keys.Down)
            .Items.Add(Keys.Left)
            .Items.Add(Keys.Right)
            .Items.Add(Keys.PageUp)
            .Items.Add(Keys.PageDown)
            .Items.Add(Keys.Home)
            .Items.Add(Keys.End)
            .EndUpdate()

            ' Clear selects the stored key again right after this, during Load.
            .SelectedItem = Me.iApplicationInfo.HotKeyCode
        End With
    End Sub
#End Region

#Region "Event Procedure - Form"
    ''' <summary>
    ''' The list has to exist before Clear sets the selection.
    ''' </summary>
    Private Sub FormOptionEx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.CreateHotKeyCodes()
        Me.Clear()
    End Sub

    ''' <summary>
    ''' Writes each control back into the shared settings, then persists them.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ai As ApplicationInfo = Me.iApplicationInfo
        ' 起動時タスクトレイへ最小化
        If Me.chkOpenMinimized.Checked Then
            ' Only two states come out of the check box, so a stored state other than Minimized or
            ' Normal is saved as Normal after OK.
            ai.WindowState = FormWindowState.Minimized
        Else
            ai.WindowState = FormWindowState.Normal
        End If
        ' 閉じるボタンで最小化する
        ai.CloseIsMinimized = Me.chkCloseIsMinimized.Checked
        ' 終了時に確認する
        ai.ExitAlert = Me.chkExitAlert.Checked
        ' メイン画面の位置・サイズを記録
        ai.MainFormStatus.SaveLocation = Me.chkSaveWindowLocation.Checked
        ' ClipboardChain監視
        ai.UseClipboardChainCheck = Me.UseClipboardChainCheck.Checked

        ' タスクトレイアイコンの使用用件
        Select Case True
            ' Select Case True takes the first checked radio button; if neither of these two is
            ' checked, the mode becomes None.
            Case Me.optUseNotifyIconMinimized.Checked
                ai.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.Minimized

            Case Me.optUseNotifyIconAlways.Checked
                ai.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.Always

            Case Else
                ai.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.None
        End Select

        ' 通知アイコン時の履歴表示数
        Integer.TryParse(Me.txtHistory.Text, ai.NotifyIconHistory)

        ' クイックビューの透過度
        ai.QuickViewOpacity = Me.QuickViewOpacityBar.Value
        ' クイックビュー用のマウス操作透過モード
        ai.QuickViewMouseTransparentMode = Me.QuickViewMouseTransparentMode.Checked
        ' クイックビューウィンドの位置・サイズを記録
        ai.QuickViewFormStatus.SaveLocation = Me.chkSaveQuickViewLocation.Checked

        ' ホットキーを使用する
        ai.UseHotKey = Me.UseHotKey.Checked
        ' Shiftキーを使用する。
        ai.UseHotKeyShift = Me.UseHotKeyShift.Checked
        ' Ctrlキーを使用する。
        ai.UseHotKeyCtrl = Me.UseHotKeyCtrl.Checked
        ' Altキーを使用する。
        ai.UseHotKeyAlt = Me.UseHotKeyAlt.Checked
        ' キーコードを選択する。
        ai.HotKeyCode = Me.HotKeyCode.SelectedItem

        ' 現在の履歴を自動的に保存する
        ai.UseAutoSave = Me.UseAutoSave.Checked
        ' テキストを保存する
        ai.UseAutoSaveText = Me.UseAutoSaveText.Checked
        ' ファイル/フォルダをコピーする
        ai.UseAutoSaveFileDrop = Me.UseAutoSaveFileDrop.Checked
        ' ビットマップを保存する
        ai.UseAutoSaveBitmap = Me.UseAutoSaveBitmap.Checked
        ' データ毎の最大保存数
        Integer.TryParse(Me.AutoSaveCount.Text, ai.AutoSaveCount)

        ' Saving from this dialog always records the extra mode as on.
        ai.UseExtraMode = True

        ' Save persists every value assigned above in a single call.
        ai.Save()

        ai = Nothing
    End Sub

#End Region

#Region "Control event"
    Private Sub SimpleMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleMode.Click
        ' Closes with Retry without writing any settings, leaving the caller to act on that
        ' result.
        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons. It also runs when Clear checks one, so the
    ''' history controls match the loaded mode.
    ''' </summary>
    Private Sub optUseNotifyIconNone_CheckedChanged( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles optUseNotifyIconAlways.CheckedChanged, _
                optUseNotifyIconMinimized.CheckedChanged, _
                optUseNotifyIconNone.CheckedChanged
        ' The history count matters only when a tray icon is in use, so its controls are enabled
        ' only for the Minimized or Always mode.
        Dim blnCheck As Boolean = (Me.optUseNotifyIconMinimized.Checked Or Me.optUseNotifyIconAlways.Checked)

        Me.lblHistory.Enabled = blnCheck
        Me.txtHistory.Enabled = blnCheck
        Me.lblHistoryRange.Enabled = blnCheck

    End Sub

    Private Sub txtHistory_Validating( _
        ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles txtHistory.Validating
        Dim iv As Integer
        If Integer.TryParse(Me.txtHistory.Text, iv) Then
            ' Accepts 0 to 99 inclusive and rewrites the text in normal form, e.g. " 007" parses
            ' to 7 and is shown as "7".
            If 0 <= iv And iv <= 99 Then
                Me.txtHistory.Text = iv.ToString
            Else
                MessageBox.Show( _
                    "0 - 99 の実数を入力してください。", _
                    "履歴表示数入力エラー - ClipLister.NET", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
                ' Cancelling keeps focus in the box until the input passes.
                e.Cancel = True
            End If
        Else
            MessageBox.Show( _
                "0 - 99 の実数を入力してください。", _
                "履歴表示数入力エラー - ClipLister.NET", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
            ' Text that does not parse as an integer, such as "abc", gets the same message and
            ' also keeps focus.
            e.Cancel = True
        End If
    End Sub

    Private Sub QuickViewOpacityValue_ValueChanged( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles QuickViewOpacityValue.ValueChanged
        ' Decimal.ToInt32 truncates toward zero, so 45.7 moves the bar to 45. Setting the bar in
        ' code does not raise its Scroll event, so the two handlers do not loop.
        Me.QuickViewOpacityBar.Value = Decimal.ToInt32(Me.QuickViewOpacityValue.Value)
    End Sub

    Private Sub QuickViewOpacityBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickViewOpacityBar.Scroll
        ' Scroll is raised only by the user moving the bar. The ValueChanged it triggers then
        ' writes the same value back.
        Me.QuickViewOpacityValue.Value = Me.QuickViewOpacityBar.Value
    End Sub

    Private Sub UseHotKey_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseHotKey.CheckedChanged
        ' The modifier and key controls are usable only while the hot key is turned on.
        Me.grpHotKey.Enabled = Me.UseHotKey.Checked
    End Sub

    Private Sub UseAutoSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseAutoSave.CheckedChanged
        ' The auto-save detail options are usable only while auto-save is turned on.
        Me.AutoSaveDetail.Enabled = Me.UseAutoSave.Checked
    End Sub

    Private Sub AutoSaveCount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AutoSaveCount.Validating
        Dim iv As Integer
        If Integer.TryParse(Me.AutoSaveCount.Text, iv) Then
            ' Zero and positive counts are kept and rewritten in normal form, e.g. "+12" becomes
            ' "12".
            If 0 <= iv Then
                Me.AutoSaveCount.Text = iv.ToString
            Else
                ' Any negative count, e.g. -5, is replaced with "-1" and the input is accepted.
                Me.AutoSaveCount.Text = "-1"
            End If
        Else
            MessageBox.Show( _
                "実数を入力してください。", _
                "最大保存数入力エラー - ClipLister.NET", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
            ' Only text that fails to parse is rejected and keeps focus.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The startup entry is checked each time its tab is opened, not on load.
    ''' </summary>
    Private Sub OptionTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionTab.SelectedIndexChanged
        If Me.OptionTab.SelectedTab Is Me.OptionStartUp Then
            Me.CheckStartUpExists()
        End If
    End Sub
#End Region

#Region "Control Methods - StartUp"
    ''' <summary>
    ''' Register is enabled only while no entry exists, and re-register and unregister only while
    ''' one does.
    ''' </summary>
    Private Sub CheckStartUpExists()
        If StartUpManager.Exists("ClipLister.NET") Then
            Me.RegistStartUp.Enabled = False
            Me.ReregistStartUp.Enabled = True
            Me.UnregistStartUp.Enabled = True
        Else
            Me.RegistStartUp.Enabled = True
            Me.ReregistStartUp.Enabled = False
            Me.UnregistStartUp.Enabled = False
        End If
    End Sub

    Private Sub RegistStartUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistStartUp.Click
        ' Regist reports success as a Boolean, and that result picks the message shown.
        If StartUpManager.Regist("ClipLister.NET", Application.ExecutablePath) Then
            MessageBox.Show( _
                "スタートアップ登録が完了しました", _
                "ClipLister.NET", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
        Else
            MessageBox.Show( _
                "スタートアップ登録に失敗しました" & vbCrLf & _
                "ユーザ権限に問題がないか確認の上、再実行してください。", _
                "ClipLister.NET", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End If
        ' The buttons are refreshed whether or not registration succeeded.
        Me.CheckStartUpExists()
    End Sub

    Private Sub ReregistStartUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReregistStartUp.Click
        ' Re-registering calls the same Regist as the first registration, with the current
        ' executable path.
        If StartUpManager.Regist("ClipLister.NET", Application.ExecutablePath) Then
            MessageBox.Show( _
                "スタートアップ再登録が完了しました", _
                "ClipLister.NET", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
        Else
            MessageBox.Show( _
                "スタートアップ再登録に失敗しました" & vbCrLf & _
                "ユーザ権限に問題がないか確認の上、再実行してください。", _
                "ClipLister.NET", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End If
        ' The buttons are refreshed after every attempt, as with the first registration.
        Me.CheckStartUpExists()
    End Sub

    Private Sub UnregistStartUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnregistStartUp.Click
        ' Unregist removes the entry by the same name that Exists and Regist use.
        If StartUpManager.Unregist("ClipLister.NET") Then
            MessageBox.Show( _
                "スタートアップ情報を削除しました。", _
                "ClipLister.NET", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
        Else
            MessageBox.Show( _
                "スタートアップ情報の削除に失敗しました" & vbCrLf & _
                "ユーザ権限に問題がないか確認の上、再実行してください。", _
                "ClipLister.NET", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End If
        ' After a successful removal this brings back the register button and disables the other
        ' two.
        Me.CheckStartUpExists()
    End Sub
#End Region

End Class
