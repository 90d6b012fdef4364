<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOption
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ExtraMode = New System.Windows.Forms.Button
        Me.txtHistory = New System.Windows.Forms.TextBox
        Me.chkCloseIsMinimized = New System.Windows.Forms.CheckBox
        Me.chkExitAlert = New System.Windows.Forms.CheckBox
        Me.lblHistory = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.optUseNotifyIconNone = New System.Windows.Forms.RadioButton
        Me.RegistStartUp = New System.Windows.Forms.Button
        Me.optUseNotifyIconMinimized = New System.Windows.Forms.RadioButton
        Me.grpUseNotifyIcon = New System.Windows.Forms.GroupBox
        Me.optUseNotifyIconAlways = New System.Windows.Forms.RadioButton
        Me.lblHistoryRange = New System.Windows.Forms.Label
        Me.chkOpenMinimized = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.chkUseAutoSave = New System.Windows.Forms.CheckBox
        Me.grpUseNotifyIcon.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExtraMode
        '
        Me.ExtraMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ExtraMode.Location = New System.Drawing.Point(10, 255)
        Me.ExtraMode.Name = "ExtraMode"
        Me.ExtraMode.Size = New System.Drawing.Size(75, 23)
        Me.ExtraMode.TabIndex = 7
        Me.ExtraMode.TabStop = False
        Me.ExtraMode.Text = "詳細設定"
        '
        'txtHistory
        '
        Me.txtHistory.Location = New System.Drawing.Point(112, 77)
        Me.txtHistory.MaxLength = 2
        Me.txtHistory.Name = "txtHistory"
        Me.txtHistory.Size = New System.Drawing.Size(36, 19)
        Me.txtHistory.TabIndex = 4
        Me.txtHistory.Text = "20"
        Me.txtHistory.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkCloseIsMinimized
        '
        Me.chkCloseIsMinimized.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCloseIsMinimized.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCloseIsMinimized.Location = New System.Drawing.Point(12, 35)
        Me.chkCloseIsMinimized.Name = "chkCloseIsMinimized"
        Me.chkCloseIsMinimized.Size = New System.Drawing.Size(260, 17)
        Me.chkCloseIsMinimized.TabIndex = 1
        Me.chkCloseIsMinimized.Text = "閉じるボタンで最小化する"
        '
        'chkExitAlert
        '
        Me.chkExitAlert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExitAlert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExitAlert.Location = New System.Drawing.Point(12, 58)
        Me.chkExitAlert.Name = "chkExitAlert"
        Me.chkExitAlert.Size = New System.Drawing.Size(260, 17)
        Me.chkExitAlert.TabIndex = 2
        Me.chkExitAlert.Text = "終了時に確認を行う"
        '
        'lblHistory
        '
        Me.lblHistory.AutoSize = True
        Me.lblHistory.Location = New System.Drawing.Point(26, 80)
        Me.lblHistory.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHistory.Name = "lblHistory"
        Me.lblHistory.Size = New System.Drawing.Size(65, 12)
        Me.lblHistory.TabIndex = 3
        Me.lblHistory.Text = "履歴表示数"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(118, 255)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "設定"
        '
        'optUseNotifyIconNone
        '
        Me.optUseNotifyIconNone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optUseNotifyIconNone.Checked = True
        Me.optUseNotifyIconNone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optUseNotifyIconNone.Location = New System.Drawing.Point(12, 16)
        Me.optUseNotifyIconNone.Margin = New System.Windows.Forms.Padding(2)
        Me.optUseNotifyIconNone.Name = "optUseNotifyIconNone"
        Me.optUseNotifyIconNone.Size = New System.Drawing.Size(234, 17)
        Me.optUseNotifyIconNone.TabIndex = 0
        Me.optUseNotifyIconNone.TabStop = True
        Me.optUseNotifyIconNone.Text = "使用しない"
        '
        'RegistStartUp
        '
        Me.RegistStartUp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RegistStartUp.Location = New System.Drawing.Point(10, 222)
        Me.RegistStartUp.Name = "RegistStartUp"
        Me.RegistStartUp.Size = New System.Drawing.Size(264, 24)
        Me.RegistStartUp.TabIndex = 4
        Me.RegistStartUp.Text = "スタートアップに登録する"
        '
        'optUseNotifyIconMinimized
        '
        Me.optUseNotifyIconMinimized.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optUseNotifyIconMinimized.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optUseNotifyIconMinimized.Location = New System.Drawing.Point(12, 37)
        Me.optUseNotifyIconMinimized.Margin = New System.Windows.Forms.Padding(2)
        Me.optUseNotifyIconMinimized.Name = "optUseNotifyIconMinimized"
        Me.optUseNotifyIconMinimized.Size = New System.Drawing.Size(234, 17)
        Me.optUseNotifyIconMinimized.TabIndex = 1
        Me.optUseNotifyIconMinimized.Text = "最小化時のみ使用"
        '
        'grpUseNotifyIcon
        '
        Me.grpUseNotifyIcon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpUseNotifyIcon.Controls.Add(Me.txtHistory)
        Me.grpUseNotifyIcon.Controls.Add(Me.lblHistory)
        Me.grpUseNotifyIcon.Controls.Add(Me.optUseNotifyIconNone)
        Me.grpUseNotifyIcon.Controls.Add(Me.optUseNotifyIconMinimized)
        Me.grpUseNotifyIcon.Controls.Add(Me.optUseNotifyIconAlways)
        Me.grpUseNotifyIcon.Controls.Add(Me.lblHistoryRange)
        Me.grpUseNotifyIcon.Location = New System.Drawing.Point(12, 107)
        Me.grpUseNotifyIcon.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.grpUseNotifyIcon.Name = "grpUseNotifyIcon"
        Me.grpUseNotifyIcon.Size = New System.Drawing.Size(260, 107)
        Me.grpUseNotifyIcon.TabIndex = 3
        Me.grpUseNotifyIcon.TabStop = False
        Me.grpUseNotifyIcon.Text = "タスクトレイの使用"
        '
        'optUseNotifyIconAlways
        '
        Me.optUseNotifyIconAlways.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optUseNotifyIconAlways.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optUseNotifyIconAlways.Location = New System.Drawing.Point(12, 58)
        Me.optUseNotifyIconAlways.Margin = New System.Windows.Forms.Padding(2)
        Me.optUseNotifyIconAlways.Name = "optUseNotifyIconAlways"
        Me.optUseNotifyIconAlways.Size = New System.Drawing.Size(234, 17)
        Me.optUseNotifyIconAlways.TabIndex = 2
        Me.optUseNotifyIconAlways.Text = "常に使用"
        '
        'lblHistoryRange
        '
        Me.lblHistoryRange.AutoSize = True
        Me.lblHistoryRange.Location = New System.Drawing.Point(167, 80)
        Me.lblHistoryRange.Name = "lblHistoryRange"
        Me.lblHistoryRange.Size = New System.Drawing.Size(53, 12)
        Me.lblHistoryRange.TabIndex = 5
        Me.lblHistoryRange.Text = "( 0 - 99 )"
        '
        'chkOpenMinimized
        '
        Me.chkOpenMinimized.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOpenMinimized.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOpenMinimized.Location = New System.Drawing.Point(12, 12)
        Me.chkOpenMinimized.Name = "chkOpenMinimized"
        Me.chkOpenMinimized.Size = New System.Drawing.Size(260, 17)
        Me.chkOpenMinimized.TabIndex = 0
        Me.chkOpenMinimized.Text = "起動時に最小化する"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(199, 255)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "キャンセル"
        '
        'chkUseAutoSave
        '
        Me.chkUseAutoSave.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUseAutoSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseAutoSave.Location = New System.Drawing.Point(12, 81)
        Me.chkUseAutoSave.Name = "chkUseAutoSave"
        Me.chkUseAutoSave.Size = New System.Drawing.Size(260, 18)
        Me.chkUseAutoSave.TabIndex = 8
        Me.chkUseAutoSave.Text = "終了時に現在の履歴を保存する"
        '
        'FormOption
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(284, 285)
        Me.Controls.Add(Me.chkUseAutoSave)
        Me.Controls.Add(Me.chkExitAlert)
        Me.Controls.Add(Me.ExtraMode)
        Me.Controls.Add(Me.chkCloseIsMinimized)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.RegistStartUp)
        Me.Controls.Add(Me.grpUseNotifyIcon)
        Me.Controls.Add(Me.chkOpenMinimized)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ClipboardLister.NET -Option-"
        Me.grpUseNotifyIcon.ResumeLayout(False)
        Me.grpUseNotifyIcon.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExtraMode As System.Windows.Forms.Button
    Friend WithEvents txtHistory As System.Windows.Forms.TextBox
    Friend WithEvents chkCloseIsMinimized As System.Windows.Forms.CheckBox
    Friend WithEvents chkExitAlert As System.Windows.Forms.CheckBox
    Friend WithEvents lblHistory As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents optUseNotifyIconNone As System.Windows.Forms.RadioButton
    Friend WithEvents RegistStartUp As System.Windows.Forms.Button
    Friend WithEvents optUseNotifyIconMinimized As System.Windows.Forms.RadioButton
    Friend WithEvents grpUseNotifyIcon As System.Windows.Forms.GroupBox
    Friend WithEvents optUseNotifyIconAlways As System.Windows.Forms.RadioButton
    Friend WithEvents lblHistoryRange As System.Windows.Forms.Label
    Friend WithEvents chkOpenMinimized As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkUseAutoSave As System.Windows.Forms.CheckBox
End Class
