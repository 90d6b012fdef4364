<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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

	'この手順はWindows フォーム デザイナで必要です。    
	'修正には Windows フォーム デザイナを使用してください。
	'コード エディタを使用して修正しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
		Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
		Me.cmuNotifyIcon = New System.Windows.Forms.ContextMenu
		Me.mnuNotifyIconReView = New System.Windows.Forms.MenuItem
		Me.mnuNotifyIconQuickView = New System.Windows.Forms.MenuItem
		Me.mnuNotifyIconLine01 = New System.Windows.Forms.MenuItem
		Me.mnuNotifyIconExit = New System.Windows.Forms.MenuItem
		Me.mnuHelpLine01 = New System.Windows.Forms.MenuItem
		Me.mnuHelpReadMe = New System.Windows.Forms.MenuItem
		Me.mnuHelpHelp = New System.Windows.Forms.MenuItem
		Me.mnuToolPreview = New System.Windows.Forms.MenuItem
		Me.mnuToolLine02 = New System.Windows.Forms.MenuItem
		Me.mnuToolOption = New System.Windows.Forms.MenuItem
		Me.mnuHelp = New System.Windows.Forms.MenuItem
		Me.mnuClipListClear = New System.Windows.Forms.MenuItem
		Me.mnuClipListAutoRefresh = New System.Windows.Forms.MenuItem
		Me.sfdClipboardSave = New System.Windows.Forms.SaveFileDialog
		Me.mnuClipListLine02 = New System.Windows.Forms.MenuItem
		Me.mnuClipListItemViewWindow = New System.Windows.Forms.MenuItem
		Me.mnuClipListItems = New System.Windows.Forms.MenuItem
		Me.cmuClipList = New System.Windows.Forms.ContextMenu
		Me.mnuClipListEditClip = New System.Windows.Forms.MenuItem
		Me.mnuClipListLine01 = New System.Windows.Forms.MenuItem
		Me.mnuToolQuickView = New System.Windows.Forms.MenuItem
		Me.mnuToolLine01 = New System.Windows.Forms.MenuItem
		Me.mnuEdit = New System.Windows.Forms.MenuItem
		Me.mnuEditClip = New System.Windows.Forms.MenuItem
		Me.mnuEditLine01 = New System.Windows.Forms.MenuItem
		Me.mnuEditClipCopy = New System.Windows.Forms.MenuItem
		Me.mnuEditClipAdd = New System.Windows.Forms.MenuItem
		Me.mnuEditClipClear = New System.Windows.Forms.MenuItem
		Me.mnuEditLine02 = New System.Windows.Forms.MenuItem
		Me.mnuEditListDel = New System.Windows.Forms.MenuItem
		Me.mnuEditListClear = New System.Windows.Forms.MenuItem
		Me.mnuEditLine03 = New System.Windows.Forms.MenuItem
		Me.mnuEditSearch = New System.Windows.Forms.MenuItem
		Me.mnuEditSearchPrevious = New System.Windows.Forms.MenuItem
		Me.mnuEditSearchNext = New System.Windows.Forms.MenuItem
		Me.mnuEditLine04 = New System.Windows.Forms.MenuItem
		Me.mnuEditAutoRefresh = New System.Windows.Forms.MenuItem
		Me.mnuExit = New System.Windows.Forms.MenuItem
		Me.mnuHistoryLine = New System.Windows.Forms.MenuItem
		Me.mnuFileSaveAll = New System.Windows.Forms.MenuItem
		Me.mmuMain = New System.Windows.Forms.MainMenu(Me.components)
		Me.mnuFile = New System.Windows.Forms.MenuItem
		Me.mnuFileSave = New System.Windows.Forms.MenuItem
		Me.mnuHistorySave = New System.Windows.Forms.MenuItem
		Me.mnuHistoryLoad = New System.Windows.Forms.MenuItem
		Me.mnuExitLine = New System.Windows.Forms.MenuItem
		Me.mnuTool = New System.Windows.Forms.MenuItem
		Me.mnuToolTasktray = New System.Windows.Forms.MenuItem
		Me.fbdClipboardAllSave = New System.Windows.Forms.FolderBrowserDialog
		Me.sbarMain = New System.Windows.Forms.StatusBar
		Me.HotKey = New manalyLibrary.HotKey
		Me.ClipboardViewer = New ClipLister.NET.ClipboardViewer
		Me.TimerBoot = New System.Windows.Forms.Timer(Me.components)
		Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.SplitMain = New System.Windows.Forms.SplitContainer
		Me.ClipboardList = New System.Windows.Forms.ListBox
		Me.ViewImage = New manalyLibrary.PictureBoxEx
		Me.ViewText = New System.Windows.Forms.TextBox
		Me.SplitMain.Panel1.SuspendLayout()
		Me.SplitMain.Panel2.SuspendLayout()
		Me.SplitMain.SuspendLayout()
		Me.SuspendLayout()
		'
		'mnuHelpAbout
		'
		Me.mnuHelpAbout.Index = 3
		Me.mnuHelpAbout.Text = "バージョン情報...(&A)"
		'
		'cmuNotifyIcon
		'
		Me.cmuNotifyIcon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNotifyIconReView, Me.mnuNotifyIconQuickView, Me.mnuNotifyIconLine01, Me.mnuNotifyIconExit})
		'
		'mnuNotifyIconReView
		'
		Me.mnuNotifyIconReView.DefaultItem = True
		Me.mnuNotifyIconReView.Index = 0
		Me.mnuNotifyIconReView.Text = "元のサイズに戻す(&W)"
		'
		'mnuNotifyIconQuickView
		'
		Me.mnuNotifyIconQuickView.Index = 1
		Me.mnuNotifyIconQuickView.Text = "クイックビュー表示(&Q)"
		'
		'mnuNotifyIconLine01
		'
		Me.mnuNotifyIconLine01.Index = 2
		Me.mnuNotifyIconLine01.Text = "-"
		'
		'mnuNotifyIconExit
		'
		Me.mnuNotifyIconExit.Index = 3
		Me.mnuNotifyIconExit.Text = "終了(&X)"
		'
		'mnuHelpLine01
		'
		Me.mnuHelpLine01.Index = 2
		Me.mnuHelpLine01.Text = "-"
		'
		'mnuHelpReadMe
		'
		Me.mnuHelpReadMe.Index = 1
		Me.mnuHelpReadMe.Shortcut = System.Windows.Forms.Shortcut.F1
		Me.mnuHelpReadMe.Text = "ReadMeを表示(&R)"
		'
		'mnuHelpHelp
		'
		Me.mnuHelpHelp.Enabled = False
		Me.mnuHelpHelp.Index = 0
		Me.mnuHelpHelp.Text = "ヘルプ(&H)"
		Me.mnuHelpHelp.Visible = False
		'
		'mnuToolPreview
		'
		Me.mnuToolPreview.Index = 3
		Me.mnuToolPreview.Shortcut = System.Windows.Forms.Shortcut.CtrlP
		Me.mnuToolPreview.Text = "プレビュー表示(&P)"
		'
		'mnuToolLine02
		'
		Me.mnuToolLine02.Index = 4
		Me.mnuToolLine02.Text = "-"
		'
		'mnuToolOption
		'
		Me.mnuToolOption.Index = 5
		Me.mnuToolOption.Shortcut = System.Windows.Forms.Shortcut.F12
		Me.mnuToolOption.Text = "オプション(&O)"
		'
		'mnuHelp
		'
		Me.mnuHelp.Index = 3
		Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpHelp, Me.mnuHelpReadMe, Me.mnuHelpLine01, Me.mnuHelpAbout})
		Me.mnuHelp.Text = "ヘルプ(&H)"
		'
		'mnuClipListClear
		'
		Me.mnuClipListClear.Index = 4
		Me.mnuClipListClear.Text = "全履歴を削除(&A)"
		'
		'mnuClipListAutoRefresh
		'
		Me.mnuClipListAutoRefresh.Index = 5
		Me.mnuClipListAutoRefresh.Text = "自動更新を行わない(&R)"
		'
		'mnuClipListLine02
		'
		Me.mnuClipListLine02.Index = 3
		Me.mnuClipListLine02.Text = "-"
		'
		'mnuClipListItemViewWindow
		'
		Me.mnuClipListItemViewWindow.Index = 0
		Me.mnuClipListItemViewWindow.Text = "メインウィンドウを表示"
		'
		'mnuClipListItems
		'
		Me.mnuClipListItems.Index = 2
		Me.mnuClipListItems.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuClipListItemViewWindow})
		Me.mnuClipListItems.Text = "履歴から選択"
		'
		'cmuClipList
		'
		Me.cmuClipList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuClipListEditClip, Me.mnuClipListLine01, Me.mnuClipListItems, Me.mnuClipListLine02, Me.mnuClipListClear, Me.mnuClipListAutoRefresh})
		'
		'mnuClipListEditClip
		'
		Me.mnuClipListEditClip.Index = 0
		Me.mnuClipListEditClip.Text = "クリップボードを編集(&E)"
		'
		'mnuClipListLine01
		'
		Me.mnuClipListLine01.Index = 1
		Me.mnuClipListLine01.Text = "-"
		'
		'mnuToolQuickView
		'
		Me.mnuToolQuickView.Index = 2
		Me.mnuToolQuickView.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
		Me.mnuToolQuickView.Text = "クイックビュー表示(&Q)"
		'
		'mnuToolLine01
		'
		Me.mnuToolLine01.Index = 1
		Me.mnuToolLine01.Text = "-"
		'
		'mnuEdit
		'
		Me.mnuEdit.Index = 1
		Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEditClip, Me.mnuEditLine01, Me.mnuEditClipCopy, Me.mnuEditClipAdd, Me.mnuEditClipClear, Me.mnuEditLine02, Me.mnuEditListDel, Me.mnuEditListClear, Me.mnuEditLine03, Me.mnuEditSearch, Me.mnuEditSearchPrevious, Me.mnuEditSearchNext, Me.mnuEditLine04, Me.mnuEditAutoRefresh})
		Me.mnuEdit.Text = "編集(&E)"
		'
		'mnuEditClip
		'
		Me.mnuEditClip.Index = 0
		Me.mnuEditClip.Shortcut = System.Windows.Forms.Shortcut.CtrlE
		Me.mnuEditClip.Text = "クリップボードを編集(&E)"
		'
		'mnuEditLine01
		'
		Me.mnuEditLine01.Index = 1
		Me.mnuEditLine01.Text = "-"
		'
		'mnuEditClipCopy
		'
		Me.mnuEditClipCopy.Index = 2
		Me.mnuEditClipCopy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
		Me.mnuEditClipCopy.Text = "クリップボードへコピー(&C)"
		'
		'mnuEditClipAdd
		'
		Me.mnuEditClipAdd.Index = 3
		Me.mnuEditClipAdd.Shortcut = System.Windows.Forms.Shortcut.CtrlV
		Me.mnuEditClipAdd.Text = "クリップボードを履歴に追加(&V)"
		'
		'mnuEditClipClear
		'
		Me.mnuEditClipClear.Index = 4
		Me.mnuEditClipClear.Text = "クリップボードをクリア(&N)"
		'
		'mnuEditLine02
		'
		Me.mnuEditLine02.Index = 5
		Me.mnuEditLine02.Text = "-"
		'
		'mnuEditListDel
		'
		Me.mnuEditListDel.Index = 6
		Me.mnuEditListDel.Shortcut = System.Windows.Forms.Shortcut.Del
		Me.mnuEditListDel.Text = "選択された履歴を削除(&D)"
		'
		'mnuEditListClear
		'
		Me.mnuEditListClear.Index = 7
		Me.mnuEditListClear.Text = "全履歴を削除(&A)"
		'
		'mnuEditLine03
		'
		Me.mnuEditLine03.Index = 8
		Me.mnuEditLine03.Text = "-"
		'
		'mnuEditSearch
		'
		Me.mnuEditSearch.Index = 9
		Me.mnuEditSearch.Shortcut = System.Windows.Forms.Shortcut.CtrlF
		Me.mnuEditSearch.Text = "検索(&F)"
		'
		'mnuEditSearchPrevious
		'
		Me.mnuEditSearchPrevious.Index = 10
		Me.mnuEditSearchPrevious.Shortcut = System.Windows.Forms.Shortcut.ShiftF3
		Me.mnuEditSearchPrevious.Text = "前を検索(&P)"
		'
		'mnuEditSearchNext
		'
		Me.mnuEditSearchNext.Index = 11
		Me.mnuEditSearchNext.Shortcut = System.Windows.Forms.Shortcut.F3
		Me.mnuEditSearchNext.Text = "次を検索(&N)"
		'
		'mnuEditLine04
		'
		Me.mnuEditLine04.Index = 12
		Me.mnuEditLine04.Text = "-"
		'
		'mnuEditAutoRefresh
		'
		Me.mnuEditAutoRefresh.Index = 13
		Me.mnuEditAutoRefresh.Text = "自動更新を行わない(&R)"
		'
		'mnuExit
		'
		Me.mnuExit.Index = 6
		Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
		Me.mnuExit.Text = "終了(&X)"
		'
		'mnuHistoryLine
		'
		Me.mnuHistoryLine.Index = 2
		Me.mnuHistoryLine.Text = "-"
		'
		'mnuFileSaveAll
		'
		Me.mnuFileSaveAll.Index = 1
		Me.mnuFileSaveAll.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
		Me.mnuFileSaveAll.Text = "すべてをファイル保存"
		'
		'mmuMain
		'
		Me.mmuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuTool, Me.mnuHelp})
		'
		'mnuFile
		'
		Me.mnuFile.Index = 0
		Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileSave, Me.mnuFileSaveAll, Me.mnuHistoryLine, Me.mnuHistorySave, Me.mnuHistoryLoad, Me.mnuExitLine, Me.mnuExit})
		Me.mnuFile.Text = "ファイル(&F)"
		'
		'mnuFileSave
		'
		Me.mnuFileSave.Index = 0
		Me.mnuFileSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
		Me.mnuFileSave.Text = "ファイル保存(&S)"
		'
		'mnuHistorySave
		'
		Me.mnuHistorySave.Index = 3
		Me.mnuHistorySave.Text = "履歴保存"
		'
		'mnuHistoryLoad
		'
		Me.mnuHistoryLoad.Index = 4
		Me.mnuHistoryLoad.Text = "履歴取得"
		'
		'mnuExitLine
		'
		Me.mnuExitLine.Index = 5
		Me.mnuExitLine.Text = "-"
		'
		'mnuTool
		'
		Me.mnuTool.Index = 2
		Me.mnuTool.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuToolTasktray, Me.mnuToolLine01, Me.mnuToolQuickView, Me.mnuToolPreview, Me.mnuToolLine02, Me.mnuToolOption})
		Me.mnuTool.Text = "ツール(&T)"
		'
		'mnuToolTasktray
		'
		Me.mnuToolTasktray.Index = 0
		Me.mnuToolTasktray.Shortcut = System.Windows.Forms.Shortcut.F9
		Me.mnuToolTasktray.Text = "タスクトレイに格納(&K)"
		'
		'sbarMain
		'
		Me.sbarMain.Location = New System.Drawing.Point(0, 243)
		Me.sbarMain.Name = "sbarMain"
		Me.sbarMain.ShowPanels = True
		Me.sbarMain.Size = New System.Drawing.Size(464, 18)
		Me.sbarMain.TabIndex = 6
		Me.sbarMain.Text = "h"
		'
		'HotKey
		'
		Me.HotKey.Location = New System.Drawing.Point(-10, -10)
		Me.HotKey.Name = "HotKey"
		Me.HotKey.Size = New System.Drawing.Size(10, 10)
		Me.HotKey.TabIndex = 8
		Me.HotKey.Text = "HotKey1"
		Me.HotKey.Visible = False
		'
		'ClipboardViewer
		'
		Me.ClipboardViewer.Location = New System.Drawing.Point(-10, -10)
		Me.ClipboardViewer.Name = "ClipboardViewer"
		Me.ClipboardViewer.Size = New System.Drawing.Size(10, 10)
		Me.ClipboardViewer.TabIndex = 9
		Me.ClipboardViewer.Text = "ClipboardViewer"
		Me.ClipboardViewer.Visible = False
		'
		'TimerBoot
		'
		Me.TimerBoot.Interval = 10
		'
		'NotifyIcon
		'
		Me.NotifyIcon.Icon = CType(resources.GetObject("NotifyIcon.Icon"), System.Drawing.Icon)
		Me.NotifyIcon.Text = "ClipLister.NET"
		'
		'SplitMain
		'
		Me.SplitMain.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
		Me.SplitMain.Location = New System.Drawing.Point(0, 0)
		Me.SplitMain.Name = "SplitMain"
		'
		'SplitMain.Panel1
		'
		Me.SplitMain.Panel1.Controls.Add(Me.ClipboardList)
		Me.SplitMain.Panel1MinSize = 120
		'
		'SplitMain.Panel2
		'
		Me.SplitMain.Panel2.Controls.Add(Me.ViewImage)
		Me.SplitMain.Panel2.Controls.Add(Me.ViewText)
		Me.SplitMain.Size = New System.Drawing.Size(464, 243)
		Me.SplitMain.SplitterDistance = 120
		Me.SplitMain.TabIndex = 10
		'
		'ClipboardList
		'
		Me.ClipboardList.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ClipboardList.IntegralHeight = False
		Me.ClipboardList.ItemHeight = 12
		Me.ClipboardList.Location = New System.Drawing.Point(0, 0)
		Me.ClipboardList.Name = "ClipboardList"
		Me.ClipboardList.Size = New System.Drawing.Size(120, 243)
		Me.ClipboardList.TabIndex = 1
		'
		'ViewImage
		'
		Me.ViewImage.AutoRedraw = True
		Me.ViewImage.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ViewImage.DrawEnabled = True
		Me.ViewImage.Image = Nothing
		Me.ViewImage.ImageAlign = manalyLibrary.PictureBoxEx.ImageHorizonAlign.Center
		Me.ViewImage.ImageLocation = Nothing
		Me.ViewImage.ImageVAlign = manalyLibrary.PictureBoxEx.ImageVerticalAlign.Center
		Me.ViewImage.Location = New System.Drawing.Point(0, 0)
		Me.ViewImage.Name = "ViewImage"
		Me.ViewImage.SaveAspectRatio = True
		Me.ViewImage.Size = New System.Drawing.Size(340, 243)
		Me.ViewImage.TabIndex = 1
		Me.ViewImage.Text = "PictureBoxEx1"
		Me.ViewImage.UseAnimation = False
		Me.ViewImage.ZoomRatio = 0.0!
		'
		'ViewText
		'
		Me.ViewText.BackColor = System.Drawing.SystemColors.Window
		Me.ViewText.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ViewText.Location = New System.Drawing.Point(0, 0)
		Me.ViewText.Multiline = True
		Me.ViewText.Name = "ViewText"
		Me.ViewText.ReadOnly = True
		Me.ViewText.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.ViewText.Size = New System.Drawing.Size(340, 243)
		Me.ViewText.TabIndex = 0
		Me.ViewText.WordWrap = False
		'
		'FormMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(464, 261)
		Me.Controls.Add(Me.SplitMain)
		Me.Controls.Add(Me.ClipboardViewer)
		Me.Controls.Add(Me.HotKey)
		Me.Controls.Add(Me.sbarMain)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(-2000, -2000)
		Me.Menu = Me.mmuMain
		Me.MinimumSize = New System.Drawing.Size(360, 240)
		Me.Name = "FormMain"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "ClipLister.NET"
		Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
		Me.SplitMain.Panel1.ResumeLayout(False)
		Me.SplitMain.Panel2.ResumeLayout(False)
		Me.SplitMain.Panel2.PerformLayout()
		Me.SplitMain.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
	Friend WithEvents cmuNotifyIcon As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuNotifyIconReView As System.Windows.Forms.MenuItem
	Friend WithEvents mnuNotifyIconQuickView As System.Windows.Forms.MenuItem
	Friend WithEvents mnuNotifyIconLine01 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuNotifyIconExit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpLine01 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpReadMe As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuToolPreview As System.Windows.Forms.MenuItem
	Friend WithEvents mnuToolLine02 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuToolOption As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuClipListClear As System.Windows.Forms.MenuItem
	Friend WithEvents mnuClipListAutoRefresh As System.Windows.Forms.MenuItem
	Friend WithEvents sfdClipboardSave As System.Windows.Forms.SaveFileDialog
	Friend WithEvents mnuClipListLine02 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuClipListItemViewWindow As System.Windows.Forms.MenuItem
	Friend WithEvents mnuClipListItems As System.Windows.Forms.MenuItem
	Friend WithEvents cmuClipList As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuClipListEditClip As System.Windows.Forms.MenuItem
	Friend WithEvents mnuClipListLine01 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuToolQuickView As System.Windows.Forms.MenuItem
	Friend WithEvents mnuToolLine01 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditClip As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditLine01 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditClipCopy As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditClipAdd As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditClipClear As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditLine02 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditListDel As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditListClear As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditLine03 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditSearch As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditSearchPrevious As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditSearchNext As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditLine04 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuEditAutoRefresh As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHistoryLine As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFileSaveAll As System.Windows.Forms.MenuItem
	Friend WithEvents mmuMain As System.Windows.Forms.MainMenu
	Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFileSave As System.Windows.Forms.MenuItem
	Friend WithEvents mnuTool As System.Windows.Forms.MenuItem
	Friend WithEvents mnuToolTasktray As System.Windows.Forms.MenuItem
	Friend WithEvents fbdClipboardAllSave As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents sbarMain As System.Windows.Forms.StatusBar
	Friend WithEvents HotKey As manalyLibrary.HotKey
	Friend WithEvents ClipboardViewer As ClipLister.NET.ClipboardViewer
	Friend WithEvents TimerBoot As System.Windows.Forms.Timer
	Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
	Friend WithEvents SplitMain As System.Windows.Forms.SplitContainer
	Friend WithEvents ClipboardList As System.Windows.Forms.ListBox
	Friend WithEvents ViewImage As manalyLibrary.PictureBoxEx
	Friend WithEvents ViewText As System.Windows.Forms.TextBox
	Friend WithEvents mnuHistorySave As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHistoryLoad As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExitLine As System.Windows.Forms.MenuItem

End Class
