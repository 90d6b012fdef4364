' Edits the settings held by the object from ApplicationInfo.GetInstance. Clear copies those
' settings into the controls on load, and btnOK_Click writes the controls back and calls Save. The
' three notify-icon radio buttons share one handler, which enables the history inputs only when an
' icon mode is chosen. txtHistory's Validating handler keeps the count between 0 and 99. The
' startup button toggles an entry under a fixed name and relabels itself afterwards.
Imports System.ComponentModel
Imports selrifenLibrary
Public Class FormOption
    Private iApplicationInfo As ApplicationInfo = ApplicationInfo.GetInstance

    Private Sub Clear()
        With iApplicationInfo
            ' Only a stored Minimized state ticks the box, so any other state shows unchecked and
            ' is saved back as Normal by btnOK_Click.
            chkOpenMinimized.Checked = (.WindowState = FormWindowState.Minimized)
            chkCloseIsMinimized.Checked = .CloseIsMinimized
            chkExitAlert.Checked = .ExitAlert
            chkUseAutoSave.Checked = .UseAutoSave
            Select Case .UseNotifyIcon
                Case ApplicationInfo.UseNotifyIconMode.Minimized
                    optUseNotifyIconMinimized.Checked = True
                Case ApplicationInfo.UseNotifyIconMode.Always
                    optUseNotifyIconAlways.Checked = True
                ' Any mode other than Minimized or Always selects None, which matches the fallback
                ' in btnOK_Click.
                Case Else
                    optUseNotifyIconNone.Checked = True
            End Select
            txtHistory.Text = .NotifyIconHistory.ToString
        End With
        ' This is called directly because CheckedChanged does not fire when a button was already
        ' checked, and the history controls still need their enabled state set.
        Call optUseNotifyIconNone_CheckedChanged(Me, EventArgs.Empty)
        Call CheckStartUpExists()
    End Sub

    Private Sub FormOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Clear()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With iApplicationInfo
            If chkOpenMinimized.Checked Then .WindowState = FormWindowState.Minimized Else .WindowState = FormWindowState.Normal
            .CloseIsMinimized = chkCloseIsMinimized.Checked
            .ExitAlert = chkExitAlert.Checked
            .UseAutoSave = chkUseAutoSave.Checked
            Select Case True
                Case optUseNotifyIconMinimized.Checked
                    .UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.Minimized
                Case optUseNotifyIconAlways.Checked
                    .UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.Always
                Case Else
                    .UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.None
            End Select
            ' If the text does not parse, TryParse writes 0, so NotifyIconHistory becomes 0 rather
            ' than keeping its previous value.
            Integer.TryParse(txtHistory.Text, .NotifyIconHistory)
            ' Every OK clears UseExtraMode before saving, whatever its earlier value.
            .UseExtraMode = False
            .Save()
        End With
    End Sub

    Private Sub ExtraMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtraMode.Click
        ' Retry marks this exit as distinct from an ordinary close, so the caller can tell the two
        ' apart.
        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.Close()
    End Sub

    Private Sub optUseNotifyIconNone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optUseNotifyIconNone.CheckedChanged, optUseNotifyIconMinimized.CheckedChanged, optUseNotifyIconAlways.CheckedChanged
        ' The history controls are enabled only for Minimized or Always, so None greys them out.
        Dim lUseNotifyIcon As Boolean = optUseNotifyIconMinimized.Checked Or optUseNotifyIconAlways.Checked
        lblHistory.Enabled = lUseNotifyIcon
        txtHistory.Enabled = lUseNotifyIcon
        lblHistoryRange.Enabled = lUseNotifyIcon
    End Sub

    Private Sub txtHistory_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtHistory.Validating
        Dim Number As Integer
        Try
            ' CInt throws on non-numeric text, which lands in the Catch. It rounds fractions, so
            ' "3.6" becomes 4, and writing the number back normalizes "07" to "7".
            Number = CInt(txtHistory.Text)
            If (Number >= 0) And (Number <= 99) Then
                txtHistory.Text = Number.ToString
            Else
                MessageBox.Show("0 - 99 の実数を入力してください。", "履歴表示数入力エラー - ClipLister.NET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Cancelling keeps focus in the box until a value from 0 to 99 is entered.
                e.Cancel = True
            End If
        Catch Exp As Exception
            MessageBox.Show("0 - 99 の実数を入力してください。", "履歴表示数入力エラー - ClipLister.NET", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End Try
    End Sub

    Private Sub CheckStartUpExists()
        ' The same name is used by Exists, Unregist and Regist, so the label reflects the entry
        ' this button manages.
        If StartUpManager.Exists("ClipLister.NET") Then
            RegistStartUp.Text = "スタートアップから削除する"
        Else
            RegistStartUp.Text = "スタートアップに登録する"
        End If
    End Sub

    Private Sub RegistStartUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegistStartUp.Click
        If StartUpManager.Exists("ClipLister.NET") Then
            If StartUpManager.Unregist("ClipLister.NET") Then
                MessageBox.Show("スタートアップ情報を削除しました。", "ClipLister.NET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("スタートアップ情報の削除に失敗しました" & vbCrLf & "ユーザ権限に問題がないか確認の上、再実行してください。", "ClipLister.NET", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' The current executable's path is registered under that name.
            If StartUpManager.Regist("ClipLister.NET", Application.ExecutablePath) Then
                MessageBox.Show("スタートアップ登録が完了しました", "ClipLister.NET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("スタートアップ登録に失敗しました" & vbCrLf & "ユーザ権限に問題がないか確認の上、再実行してください。", "ClipLister.NET", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        ' The label is refreshed after either outcome, so it follows the actual state rather than
        ' the attempted one.
        Call CheckStartUpExists() '再チェック
    End Sub
End Class
