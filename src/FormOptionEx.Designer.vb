<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOptionEx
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkSaveWindowLocation = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.OptionBasic = New System.Windows.Forms.TabPage
        Me.chkCloseIsMinimized = New System.Windows.Forms.CheckBox
        Me.chkExitAlert = New System.Windows.Forms.CheckBox
        Me.chkOpenMinimized = New System.Windows.Forms.CheckBox
        Me.chkSaveQuickViewLocation = New System.Windows.Forms.CheckBox
        Me.UseHotKeyAlt = New System.Windows.Forms.CheckBox
        Me.OptionTab = New System.Windows.Forms.TabControl
        Me.OptionQuickView = New System.Windows.Forms.TabPage
        Me.QuickViewMouseTransparentMode = New System.Windows.Forms.CheckBox
        Me.grpQuickViewOpacity = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.QuickViewOpacityValue = New System.Windows.Forms.NumericUpDown
        Me.QuickViewOpacityBar = New System.Windows.Forms.TrackBar
        Me.OptionHotKey = New System.Windows.Forms.TabPage
        Me.UseHotKey = New System.Windows.Forms.CheckBox
        Me.grpHotKey = New System.Windows.Forms.GroupBox
        Me.HotKeyCode = New System.Windows.Forms.ComboBox
        Me.UseHotKeyShift = New System.Windows.Forms.CheckBox
        Me.UseHotKeyCtrl = New System.Windows.Forms.CheckBox
        Me.OptionTaskTray = New System.Windows.Forms.TabPage
        Me.optUseNotifyIconNone = New System.Windows.Forms.RadioButton
        Me.lblHistory = New System.Windows.Forms.Label
        Me.lblHistoryRange = New System.Windows.Forms.Label
        Me.optUseNotifyIconAlways = New System.Windows.Forms.RadioButton
        Me.txtHistory = New System.Windows.Forms.TextBox
        Me.optUseNotifyIconMinimized = New System.Windows.Forms.RadioButton
        Me.OptionAutoSave = New System.Windows.Forms.TabPage
        Me.UseAutoSave = New System.Windows.Forms.CheckBox
        Me.AutoSaveDetail = New System.Windows.Forms.GroupBox
        Me.AutoSaveCountTitle = New System.Windows.Forms.Label
        Me.AutoSaveCountGuide = New System.Windows.Forms.Label
        Me.AutoSaveCount = New System.Windows.Forms.TextBox
        Me.UseAutoSaveBitmap = New System.Windows.Forms.CheckBox
        Me.UseAutoSaveFileDrop = New System.Windows.Forms.CheckBox
        Me.UseAutoSaveText = New System.Windows.Forms.CheckBox
        Me.OptionStartUp = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.ReregistStartUp = New System.Windows.Forms.Button
        Me.UnregistStartUp = New System.Windows.Forms.Button
        Me.RegistStartUp = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SimpleMode = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.UseClipboardChainCheck = New System.Windows.Forms.CheckBox
        Me.OptionBasic.SuspendLayout()
        Me.OptionTab.SuspendLayout()
        Me.OptionQuickView.SuspendLayout()
        Me.grpQuickViewOpacity.SuspendLayout()
        CType(Me.QuickViewOpacityValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuickViewOpacityBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionHotKey.SuspendLayout()
        Me.grpHotKey.SuspendLayout()
        Me.OptionTaskTray.SuspendLayout()
        Me.OptionAutoSave.SuspendLayout()
        Me.AutoSaveDetail.SuspendLayout()
        Me.OptionStartUp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkSaveWindowLocation
        '
        Me.chkSaveWindowLocation.AutoSize = True
        Me.chkSaveWindowLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSaveWindowLocation.Location = New System.Drawing.Point(24, 109)
        Me.chkSaveWindowLocation.Name = "chkSaveWindowLocation"
        Me.chkSaveWindowLocation.Size = New System.Drawing.Size(175, 17)
        Me.chkSaveWindowLocation.TabIndex = 3
        Me.chkSaveWindowLocation.Text = "画面の位置・サイズを保存する"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(238, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "設定"
        '
        'OptionBasic
        '
        Me.OptionBasic.Controls.Add(Me.UseClipboardChainCheck)
        Me.OptionBasic.Controls.Add(Me.chkSaveWindowLocation)
        Me.OptionBasic.Controls.Add(Me.chkCloseIsMinimized)
        Me.OptionBasic.Controls.Add(Me.chkExitAlert)
        Me.OptionBasic.Controls.Add(Me.chkOpenMinimized)
        Me.OptionBasic.Location = New System.Drawing.Point(4, 22)
        Me.OptionBasic.Name = "OptionBasic"
        Me.OptionBasic.Size = New System.Drawing.Size(406, 211)
        Me.OptionBasic.TabIndex = 0
        Me.OptionBasic.Text = "基本設定"
        Me.OptionBasic.UseVisualStyleBackColor = True
        '
        'chkCloseIsMinimized
        '
        Me.chkCloseIsMinimized.AutoSize = True
        Me.chkCloseIsMinimized.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCloseIsMinimized.Location = New System.Drawing.Point(24, 47)
        Me.chkCloseIsMinimized.Name = "chkCloseIsMinimized"
        Me.chkCloseIsMinimized.Size = New System.Drawing.Size(152, 17)
        Me.chkCloseIsMinimized.TabIndex = 1
        Me.chkCloseIsMinimized.Text = "閉じるボタンで最小化する"
        '
        'chkExitAlert
        '
        Me.chkExitAlert.AutoSize = True
        Me.chkExitAlert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExitAlert.Location = New System.Drawing.Point(24, 78)
        Me.chkExitAlert.Name = "chkExitAlert"
        Me.chkExitAlert.Size = New System.Drawing.Size(127, 17)
        Me.chkExitAlert.TabIndex = 2
        Me.chkExitAlert.Text = "終了時に確認を行う"
        '
        'chkOpenMinimized
        '
        Me.chkOpenMinimized.AutoSize = True
        Me.chkOpenMinimized.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOpenMinimized.Location = New System.Drawing.Point(24, 16)
        Me.chkOpenMinimized.Name = "chkOpenMinimized"
        Me.chkOpenMinimized.Size = New System.Drawing.Size(130, 17)
        Me.chkOpenMinimized.TabIndex = 0
        Me.chkOpenMinimized.Text = "起動時に最小化する"
        '
        'chkSaveQuickViewLocation
        '
        Me.chkSaveQuickViewLocation.AutoSize = True
        Me.chkSaveQuickViewLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSaveQuickViewLocation.Location = New System.Drawing.Point(24, 134)
        Me.chkSaveQuickViewLocation.Name = "chkSaveQuickViewLocation"
        Me.chkSaveQuickViewLocation.Size = New System.Drawing.Size(175, 17)
        Me.chkSaveQuickViewLocation.TabIndex = 4
        Me.chkSaveQuickViewLocation.Text = "画面の位置・サイズを保存する"
        '
        'UseHotKeyAlt
        '
        Me.UseHotKeyAlt.AutoSize = True
        Me.UseHotKeyAlt.Location = New System.Drawing.Point(177, 23)
        Me.UseHotKeyAlt.Name = "UseHotKeyAlt"
        Me.UseHotKeyAlt.Size = New System.Drawing.Size(39, 16)
        Me.UseHotKeyAlt.TabIndex = 2
        Me.UseHotKeyAlt.Text = "Alt"
        '
        'OptionTab
        '
        Me.OptionTab.Controls.Add(Me.OptionBasic)
        Me.OptionTab.Controls.Add(Me.OptionQuickView)
        Me.OptionTab.Controls.Add(Me.OptionHotKey)
        Me.OptionTab.Controls.Add(Me.OptionTaskTray)
        Me.OptionTab.Controls.Add(Me.OptionAutoSave)
        Me.OptionTab.Controls.Add(Me.OptionStartUp)
        Me.OptionTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionTab.Location = New System.Drawing.Point(0, 0)
        Me.OptionTab.Name = "OptionTab"
        Me.OptionTab.SelectedIndex = 0
        Me.OptionTab.Size = New System.Drawing.Size(414, 237)
        Me.OptionTab.TabIndex = 0
        '
        'OptionQuickView
        '
        Me.OptionQuickView.Controls.Add(Me.chkSaveQuickViewLocation)
        Me.OptionQuickView.Controls.Add(Me.QuickViewMouseTransparentMode)
        Me.OptionQuickView.Controls.Add(Me.grpQuickViewOpacity)
        Me.OptionQuickView.Location = New System.Drawing.Point(4, 22)
        Me.OptionQuickView.Name = "OptionQuickView"
        Me.OptionQuickView.Size = New System.Drawing.Size(406, 211)
        Me.OptionQuickView.TabIndex = 3
        Me.OptionQuickView.Text = "クイックビュー"
        Me.OptionQuickView.UseVisualStyleBackColor = True
        '
        'QuickViewMouseTransparentMode
        '
        Me.QuickViewMouseTransparentMode.AutoSize = True
        Me.QuickViewMouseTransparentMode.Location = New System.Drawing.Point(24, 166)
        Me.QuickViewMouseTransparentMode.Name = "QuickViewMouseTransparentMode"
        Me.QuickViewMouseTransparentMode.Size = New System.Drawing.Size(127, 16)
        Me.QuickViewMouseTransparentMode.TabIndex = 1
        Me.QuickViewMouseTransparentMode.Text = "マウス操作を透過する"
        Me.QuickViewMouseTransparentMode.Visible = False
        '
        'grpQuickViewOpacity
        '
        Me.grpQuickViewOpacity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpQuickViewOpacity.Controls.Add(Me.Label1)
        Me.grpQuickViewOpacity.Controls.Add(Me.Label2)
        Me.grpQuickViewOpacity.Controls.Add(Me.Label3)
        Me.grpQuickViewOpacity.Controls.Add(Me.QuickViewOpacityValue)
        Me.grpQuickViewOpacity.Controls.Add(Me.QuickViewOpacityBar)
        Me.grpQuickViewOpacity.Location = New System.Drawing.Point(20, 16)
        Me.grpQuickViewOpacity.Name = "grpQuickViewOpacity"
        Me.grpQuickViewOpacity.Size = New System.Drawing.Size(363, 96)
        Me.grpQuickViewOpacity.TabIndex = 0
        Me.grpQuickViewOpacity.TabStop = False
        Me.grpQuickViewOpacity.Text = "クイックビューの透過度"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(169, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "50%"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "0%"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(308, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "100%"
        '
        'QuickViewOpacityValue
        '
        Me.QuickViewOpacityValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QuickViewOpacityValue.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.QuickViewOpacityValue.Location = New System.Drawing.Point(297, 16)
        Me.QuickViewOpacityValue.Name = "QuickViewOpacityValue"
        Me.QuickViewOpacityValue.ReadOnly = True
        Me.QuickViewOpacityValue.Size = New System.Drawing.Size(48, 19)
        Me.QuickViewOpacityValue.TabIndex = 4
        Me.QuickViewOpacityValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'QuickViewOpacityBar
        '
        Me.QuickViewOpacityBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QuickViewOpacityBar.Location = New System.Drawing.Point(16, 40)
        Me.QuickViewOpacityBar.Maximum = 100
        Me.QuickViewOpacityBar.Name = "QuickViewOpacityBar"
        Me.QuickViewOpacityBar.Size = New System.Drawing.Size(329, 45)
        Me.QuickViewOpacityBar.TabIndex = 0
        Me.QuickViewOpacityBar.TickFrequency = 5
        Me.QuickViewOpacityBar.TickStyle = System.Windows.Forms.TickStyle.None
        Me.QuickViewOpacityBar.Value = 75
        '
        'OptionHotKey
        '
        Me.OptionHotKey.Controls.Add(Me.UseHotKey)
        Me.OptionHotKey.Controls.Add(Me.grpHotKey)
        Me.OptionHotKey.Location = New System.Drawing.Point(4, 22)
        Me.OptionHotKey.Name = "OptionHotKey"
        Me.OptionHotKey.Size = New System.Drawing.Size(406, 211)
        Me.OptionHotKey.TabIndex = 1
        Me.OptionHotKey.Text = "ホットキー"
        Me.OptionHotKey.UseVisualStyleBackColor = True
        '
        'UseHotKey
        '
        Me.UseHotKey.AutoSize = True
        Me.UseHotKey.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseHotKey.Location = New System.Drawing.Point(24, 16)
        Me.UseHotKey.Name = "UseHotKey"
        Me.UseHotKey.Size = New System.Drawing.Size(127, 17)
        Me.UseHotKey.TabIndex = 0
        Me.UseHotKey.Text = "ホットキーを使用する"
        '
        'grpHotKey
        '
        Me.grpHotKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHotKey.Controls.Add(Me.HotKeyCode)
        Me.grpHotKey.Controls.Add(Me.UseHotKeyAlt)
        Me.grpHotKey.Controls.Add(Me.UseHotKeyShift)
        Me.grpHotKey.Controls.Add(Me.UseHotKeyCtrl)
        Me.grpHotKey.Enabled = False
        Me.grpHotKey.Location = New System.Drawing.Point(20, 16)
        Me.grpHotKey.Name = "grpHotKey"
        Me.grpHotKey.Size = New System.Drawing.Size(363, 61)
        Me.grpHotKey.TabIndex = 1
        Me.grpHotKey.TabStop = False
        '
        'HotKeyCode
        '
        Me.HotKeyCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HotKeyCode.Location = New System.Drawing.Point(244, 21)
        Me.HotKeyCode.Name = "HotKeyCode"
        Me.HotKeyCode.Size = New System.Drawing.Size(80, 20)
        Me.HotKeyCode.TabIndex = 3
        '
        'UseHotKeyShift
        '
        Me.UseHotKeyShift.AutoSize = True
        Me.UseHotKeyShift.Location = New System.Drawing.Point(24, 23)
        Me.UseHotKeyShift.Name = "UseHotKeyShift"
        Me.UseHotKeyShift.Size = New System.Drawing.Size(48, 16)
        Me.UseHotKeyShift.TabIndex = 0
        Me.UseHotKeyShift.Text = "Shift"
        '
        'UseHotKeyCtrl
        '
        Me.UseHotKeyCtrl.AutoSize = True
        Me.UseHotKeyCtrl.Location = New System.Drawing.Point(104, 23)
        Me.UseHotKeyCtrl.Name = "UseHotKeyCtrl"
        Me.UseHotKeyCtrl.Size = New System.Drawing.Size(43, 16)
        Me.UseHotKeyCtrl.TabIndex = 1
        Me.UseHotKeyCtrl.Text = "Ctrl"
        '
        'OptionTaskTray
        '
        Me.OptionTaskTray.Controls.Add(Me.optUseNotifyIconNone)
        Me.OptionTaskTray.Controls.Add(Me.lblHistory)
        Me.OptionTaskTray.Controls.Add(Me.lblHistoryRange)
        Me.OptionTaskTray.Controls.Add(Me.optUseNotifyIconAlways)
        Me.OptionTaskTray.Controls.Add(Me.txtHistory)
        Me.OptionTaskTray.Controls.Add(Me.optUseNotifyIconMinimized)
        Me.OptionTaskTray.Location = New System.Drawing.Point(4, 22)
        Me.OptionTaskTray.Name = "OptionTaskTray"
        Me.OptionTaskTray.Size = New System.Drawing.Size(406, 211)
        Me.OptionTaskTray.TabIndex = 2
        Me.OptionTaskTray.Text = "タスクトレイ"
        Me.OptionTaskTray.UseVisualStyleBackColor = True
        '
        'optUseNotifyIconNone
        '
        Me.optUseNotifyIconNone.AutoSize = True
        Me.optUseNotifyIconNone.Checked = True
        Me.optUseNotifyIconNone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optUseNotifyIconNone.Location = New System.Drawing.Point(24, 16)
        Me.optUseNotifyIconNone.Name = "optUseNotifyIconNone"
        Me.optUseNotifyIconNone.Size = New System.Drawing.Size(82, 17)
        Me.optUseNotifyIconNone.TabIndex = 0
        Me.optUseNotifyIconNone.TabStop = True
        Me.optUseNotifyIconNone.Text = "使用しない"
        '
        'lblHistory
        '
        Me.lblHistory.AutoSize = True
        Me.lblHistory.Location = New System.Drawing.Point(38, 117)
        Me.lblHistory.Name = "lblHistory"
        Me.lblHistory.Size = New System.Drawing.Size(65, 12)
        Me.lblHistory.TabIndex = 3
        Me.lblHistory.Text = "履歴表示数"
        Me.lblHistory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHistoryRange
        '
        Me.lblHistoryRange.AutoSize = True
        Me.lblHistoryRange.Location = New System.Drawing.Point(179, 117)
        Me.lblHistoryRange.Name = "lblHistoryRange"
        Me.lblHistoryRange.Size = New System.Drawing.Size(53, 12)
        Me.lblHistoryRange.TabIndex = 5
        Me.lblHistoryRange.Text = "( 0 - 99 )"
        Me.lblHistoryRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optUseNotifyIconAlways
        '
        Me.optUseNotifyIconAlways.AutoSize = True
        Me.optUseNotifyIconAlways.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optUseNotifyIconAlways.Location = New System.Drawing.Point(24, 78)
        Me.optUseNotifyIconAlways.Name = "optUseNotifyIconAlways"
        Me.optUseNotifyIconAlways.Size = New System.Drawing.Size(74, 17)
        Me.optUseNotifyIconAlways.TabIndex = 2
        Me.optUseNotifyIconAlways.Text = "常に使用"
        '
        'txtHistory
        '
        Me.txtHistory.Location = New System.Drawing.Point(120, 114)
        Me.txtHistory.MaxLength = 2
        Me.txtHistory.Name = "txtHistory"
        Me.txtHistory.Size = New System.Drawing.Size(36, 19)
        Me.txtHistory.TabIndex = 4
        Me.txtHistory.Text = "20"
        Me.txtHistory.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optUseNotifyIconMinimized
        '
        Me.optUseNotifyIconMinimized.AutoSize = True
        Me.optUseNotifyIconMinimized.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optUseNotifyIconMinimized.Location = New System.Drawing.Point(24, 47)
        Me.optUseNotifyIconMinimized.Name = "optUseNotifyIconMinimized"
        Me.optUseNotifyIconMinimized.Size = New System.Drawing.Size(122, 17)
        Me.optUseNotifyIconMinimized.TabIndex = 1
        Me.optUseNotifyIconMinimized.Text = "最小化時のみ使用"
        '
        'OptionAutoSave
        '
        Me.OptionAutoSave.Controls.Add(Me.UseAutoSave)
        Me.OptionAutoSave.Controls.Add(Me.AutoSaveDetail)
        Me.OptionAutoSave.Location = New System.Drawing.Point(4, 22)
        Me.OptionAutoSave.Name = "OptionAutoSave"
        Me.OptionAutoSave.Padding = New System.Windows.Forms.Padding(3)
        Me.OptionAutoSave.Size = New System.Drawing.Size(406, 211)
        Me.OptionAutoSave.TabIndex = 5
        Me.OptionAutoSave.Text = "自動保存"
        Me.OptionAutoSave.UseVisualStyleBackColor = True
        '
        'UseAutoSave
        '
        Me.UseAutoSave.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UseAutoSave.AutoSize = True
        Me.UseAutoSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseAutoSave.Location = New System.Drawing.Point(24, 16)
        Me.UseAutoSave.Name = "UseAutoSave"
        Me.UseAutoSave.Size = New System.Drawing.Size(185, 17)
        Me.UseAutoSave.TabIndex = 9
        Me.UseAutoSave.Text = "終了時に現在の履歴を保存する"
        '
        'AutoSaveDetail
        '
        Me.AutoSaveDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AutoSaveDetail.Controls.Add(Me.AutoSaveCountTitle)
        Me.AutoSaveDetail.Controls.Add(Me.AutoSaveCountGuide)
        Me.AutoSaveDetail.Controls.Add(Me.AutoSaveCount)
        Me.AutoSaveDetail.Controls.Add(Me.UseAutoSaveBitmap)
        Me.AutoSaveDetail.Controls.Add(Me.UseAutoSaveFileDrop)
        Me.AutoSaveDetail.Controls.Add(Me.UseAutoSaveText)
        Me.AutoSaveDetail.Enabled = False
        Me.AutoSaveDetail.Location = New System.Drawing.Point(20, 16)
        Me.AutoSaveDetail.Name = "AutoSaveDetail"
        Me.AutoSaveDetail.Size = New System.Drawing.Size(363, 169)
        Me.AutoSaveDetail.TabIndex = 10
        Me.AutoSaveDetail.TabStop = False
        '
        'AutoSaveCountTitle
        '
        Me.AutoSaveCountTitle.AutoSize = True
        Me.AutoSaveCountTitle.Location = New System.Drawing.Point(37, 120)
        Me.AutoSaveCountTitle.Name = "AutoSaveCountTitle"
        Me.AutoSaveCountTitle.Size = New System.Drawing.Size(65, 12)
        Me.AutoSaveCountTitle.TabIndex = 13
        Me.AutoSaveCountTitle.Text = "最大保存数"
        Me.AutoSaveCountTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AutoSaveCountGuide
        '
        Me.AutoSaveCountGuide.AutoSize = True
        Me.AutoSaveCountGuide.Location = New System.Drawing.Point(160, 120)
        Me.AutoSaveCountGuide.Name = "AutoSaveCountGuide"
        Me.AutoSaveCountGuide.Size = New System.Drawing.Size(180, 12)
        Me.AutoSaveCountGuide.TabIndex = 15
        Me.AutoSaveCountGuide.Text = "( 無限に保存する場合は -1 を指定)"
        Me.AutoSaveCountGuide.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AutoSaveCount
        '
        Me.AutoSaveCount.Location = New System.Drawing.Point(113, 117)
        Me.AutoSaveCount.MaxLength = 4
        Me.AutoSaveCount.Name = "AutoSaveCount"
        Me.AutoSaveCount.Size = New System.Drawing.Size(36, 19)
        Me.AutoSaveCount.TabIndex = 14
        Me.AutoSaveCount.Text = "20"
        Me.AutoSaveCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UseAutoSaveBitmap
        '
        Me.UseAutoSaveBitmap.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UseAutoSaveBitmap.AutoSize = True
        Me.UseAutoSaveBitmap.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseAutoSaveBitmap.Location = New System.Drawing.Point(24, 85)
        Me.UseAutoSaveBitmap.Name = "UseAutoSaveBitmap"
        Me.UseAutoSaveBitmap.Size = New System.Drawing.Size(78, 17)
        Me.UseAutoSaveBitmap.TabIndex = 12
        Me.UseAutoSaveBitmap.Text = "ビットマップ"
        '
        'UseAutoSaveFileDrop
        '
        Me.UseAutoSaveFileDrop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UseAutoSaveFileDrop.AutoSize = True
        Me.UseAutoSaveFileDrop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseAutoSaveFileDrop.Location = New System.Drawing.Point(24, 54)
        Me.UseAutoSaveFileDrop.Name = "UseAutoSaveFileDrop"
        Me.UseAutoSaveFileDrop.Size = New System.Drawing.Size(132, 17)
        Me.UseAutoSaveFileDrop.TabIndex = 11
        Me.UseAutoSaveFileDrop.Text = "ファイル/フォルダコピー"
        '
        'UseAutoSaveText
        '
        Me.UseAutoSaveText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UseAutoSaveText.AutoSize = True
        Me.UseAutoSaveText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseAutoSaveText.Location = New System.Drawing.Point(24, 23)
        Me.UseAutoSaveText.Name = "UseAutoSaveText"
        Me.UseAutoSaveText.Size = New System.Drawing.Size(66, 17)
        Me.UseAutoSaveText.TabIndex = 10
        Me.UseAutoSaveText.Text = "テキスト"
        '
        'OptionStartUp
        '
        Me.OptionStartUp.Controls.Add(Me.Label4)
        Me.OptionStartUp.Controls.Add(Me.ReregistStartUp)
        Me.OptionStartUp.Controls.Add(Me.UnregistStartUp)
        Me.OptionStartUp.Controls.Add(Me.RegistStartUp)
        Me.OptionStartUp.Location = New System.Drawing.Point(4, 22)
        Me.OptionStartUp.Name = "OptionStartUp"
        Me.OptionStartUp.Size = New System.Drawing.Size(406, 211)
        Me.OptionStartUp.TabIndex = 4
        Me.OptionStartUp.Text = "スタートアップ"
        Me.OptionStartUp.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(150, 200)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(241, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "※スタートアップ情報は、レジストリに登録されます。"
        '
        'ReregistStartUp
        '
        Me.ReregistStartUp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReregistStartUp.Location = New System.Drawing.Point(24, 84)
        Me.ReregistStartUp.Name = "ReregistStartUp"
        Me.ReregistStartUp.Size = New System.Drawing.Size(366, 40)
        Me.ReregistStartUp.TabIndex = 1
        Me.ReregistStartUp.Text = "スタートアップに再登録する"
        '
        'UnregistStartUp
        '
        Me.UnregistStartUp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UnregistStartUp.Location = New System.Drawing.Point(24, 144)
        Me.UnregistStartUp.Name = "UnregistStartUp"
        Me.UnregistStartUp.Size = New System.Drawing.Size(366, 40)
        Me.UnregistStartUp.TabIndex = 2
        Me.UnregistStartUp.Text = "スタートアップから削除する"
        '
        'RegistStartUp
        '
        Me.RegistStartUp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RegistStartUp.Location = New System.Drawing.Point(24, 24)
        Me.RegistStartUp.Name = "RegistStartUp"
        Me.RegistStartUp.Size = New System.Drawing.Size(366, 40)
        Me.RegistStartUp.TabIndex = 0
        Me.RegistStartUp.Text = "スタートアップに登録する"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SimpleMode)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 237)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(414, 48)
        Me.Panel1.TabIndex = 1
        '
        'SimpleMode
        '
        Me.SimpleMode.Location = New System.Drawing.Point(16, 10)
        Me.SimpleMode.Name = "SimpleMode"
        Me.SimpleMode.Size = New System.Drawing.Size(75, 23)
        Me.SimpleMode.TabIndex = 2
        Me.SimpleMode.TabStop = False
        Me.SimpleMode.Text = "簡易設定"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(326, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "キャンセル"
        '
        'UseClipboardChainCheck
        '
        Me.UseClipboardChainCheck.AutoSize = True
        Me.UseClipboardChainCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseClipboardChainCheck.Location = New System.Drawing.Point(24, 141)
        Me.UseClipboardChainCheck.Name = "UseClipboardChainCheck"
        Me.UseClipboardChainCheck.Size = New System.Drawing.Size(159, 17)
        Me.UseClipboardChainCheck.TabIndex = 3
        Me.UseClipboardChainCheck.Text = "ClipboardChainを監視する"
        '
        'FormOptionEx
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(414, 285)
        Me.Controls.Add(Me.OptionTab)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOptionEx"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ClipboardLister.NET -Option-"
        Me.OptionBasic.ResumeLayout(False)
        Me.OptionBasic.PerformLayout()
        Me.OptionTab.ResumeLayout(False)
        Me.OptionQuickView.ResumeLayout(False)
        Me.OptionQuickView.PerformLayout()
        Me.grpQuickViewOpacity.ResumeLayout(False)
        Me.grpQuickViewOpacity.PerformLayout()
        CType(Me.QuickViewOpacityValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuickViewOpacityBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionHotKey.ResumeLayout(False)
        Me.OptionHotKey.PerformLayout()
        Me.grpHotKey.ResumeLayout(False)
        Me.grpHotKey.PerformLayout()
        Me.OptionTaskTray.ResumeLayout(False)
        Me.OptionTaskTray.PerformLayout()
        Me.OptionAutoSave.ResumeLayout(False)
        Me.OptionAutoSave.PerformLayout()
        Me.AutoSaveDetail.ResumeLayout(False)
        Me.AutoSaveDetail.PerformLayout()
        Me.OptionStartUp.ResumeLayout(False)
        Me.OptionStartUp.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents chkSaveWindowLocation As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents OptionBasic As System.Windows.Forms.TabPage
    Friend WithEvents chkCloseIsMinimized As System.Windows.Forms.CheckBox
    Friend WithEvents chkExitAlert As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpenMinimized As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveQuickViewLocation As System.Windows.Forms.CheckBox
    Friend WithEvents UseHotKeyAlt As System.Windows.Forms.CheckBox
    Friend WithEvents OptionTab As System.Windows.Forms.TabControl
    Friend WithEvents OptionQuickView As System.Windows.Forms.TabPage
    Friend WithEvents QuickViewMouseTransparentMode As System.Windows.Forms.CheckBox
    Friend WithEvents grpQuickViewOpacity As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents QuickViewOpacityValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents QuickViewOpacityBar As System.Windows.Forms.TrackBar
    Friend WithEvents OptionHotKey As System.Windows.Forms.TabPage
    Friend WithEvents UseHotKey As System.Windows.Forms.CheckBox
    Friend WithEvents grpHotKey As System.Windows.Forms.GroupBox
    Friend WithEvents HotKeyCode As System.Windows.Forms.ComboBox
    Friend WithEvents UseHotKeyShift As System.Windows.Forms.CheckBox
    Friend WithEvents UseHotKeyCtrl As System.Windows.Forms.CheckBox
    Friend WithEvents OptionTaskTray As System.Windows.Forms.TabPage
    Friend WithEvents optUseNotifyIconNone As System.Windows.Forms.RadioButton
    Friend WithEvents lblHistory As System.Windows.Forms.Label
    Friend WithEvents lblHistoryRange As System.Windows.Forms.Label
    Friend WithEvents optUseNotifyIconAlways As System.Windows.Forms.RadioButton
    Friend WithEvents txtHistory As System.Windows.Forms.TextBox
    Friend WithEvents optUseNotifyIconMinimized As System.Windows.Forms.RadioButton
    Friend WithEvents OptionStartUp As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ReregistStartUp As System.Windows.Forms.Button
    Friend WithEvents UnregistStartUp As System.Windows.Forms.Button
    Friend WithEvents RegistStartUp As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SimpleMode As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OptionAutoSave As System.Windows.Forms.TabPage
    Friend WithEvents UseAutoSave As System.Windows.Forms.CheckBox
    Friend WithEvents AutoSaveDetail As System.Windows.Forms.GroupBox
    Friend WithEvents UseAutoSaveBitmap As System.Windows.Forms.CheckBox
    Friend WithEvents UseAutoSaveFileDrop As System.Windows.Forms.CheckBox
    Friend WithEvents UseAutoSaveText As System.Windows.Forms.CheckBox
    Friend WithEvents AutoSaveCountTitle As System.Windows.Forms.Label
    Friend WithEvents AutoSaveCountGuide As System.Windows.Forms.Label
    Friend WithEvents AutoSaveCount As System.Windows.Forms.TextBox
    Friend WithEvents UseClipboardChainCheck As System.Windows.Forms.CheckBox
End Class
