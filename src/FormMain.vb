''' <summary>
''' Keeps an in-memory clipboard history, newest first, fed by the ClipboardViewer component. It
''' shows the history in a list with a text or image preview and lets the user copy an entry back,
''' search, save or delete entries. Startup is deferred: Load only enables TimerBoot, whose first
''' tick calls Start; Start restores the layout from ApplicationInfo, applies the options through
''' Setting, may reload history files, then opens the viewer and sets iFormLoadComplete so layout
''' handlers begin recording. iClipboardItems holds the history, and ClipboardList_Refresh rebuilds
''' the list from it, so list positions match array indexes after each refresh. On close the history
''' folders are emptied and may be rewritten from the list, and then settings are saved.
''' </summary>
Public Class FormMain

	''' <summary>
	''' Shared settings object. Layout values written to MainFormStatus by the handlers below are
	''' persisted by the Save call in FormMain_Closed.
	''' </summary>
	Private ReadOnly iApplicationInfo As ApplicationInfo = ApplicationInfo.GetInstance
	''' <summary>
	''' Holds the ClipboardItem history with the newest item at index 0. List positions are used
	''' directly as indexes into this array (ClipboardList_ItemSelected,
	''' ClipboardList_GetSelectedItem), so the array and the list must be refreshed together.
	''' </summary>
	Private iClipboardItems As ArrayList
	''' <summary>
	''' Created on first use by ShowContextMenu, reused after that, and disposed in FormMain_Closed.
	''' </summary>
	Private iFormShowContextMenu As FormShowContextMenu
	''' <summary>
	''' Created in Start and disposed on close. The Tools menu handlers read it without a null
	''' check, so it must exist before those menus open.
	''' </summary>
	Private iFormQuickView As FormQuickView
	''' <summary>
	''' Stays False until Start finishes. Resize, Move, VisibleChanged and SplitterMoved skip their
	''' work until then, so layout changes made during startup are not recorded as user settings.
	''' </summary>
	Private iFormLoadComplete As Boolean = False
	''' <summary>
	''' Set by the Exit menu items so FormClosing treats the close as a real exit. Otherwise a user
	''' close may only minimize the window.
	''' </summary>
	Private iFormCloseSelect As Boolean = False
	Private iBeforeWindowState As FormWindowState = FormWindowState.Normal
	''' <summary>
	''' Last search text, shared by the search, next and previous handlers. An empty value means no
	''' search has been made yet.
	''' </summary>
	Private iSearchTarget As String = ""

	''' <summary>
	''' Maximum number of characters of an entry shown in a history menu item before it is cut and "
	''' .." is appended.
	''' </summary>
	Private ReadOnly ContextMenuMaxLength As Integer = ApplicationInfo.GetInstance.TextLength

	Public Sub New()
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub

	''' <summary>
	''' Runs once, from the first TimerBoot tick. The order matters: the saved size and splitter are
	''' applied before ResetSplit clamps them, and Setting runs after the window state is final so
	''' the tray icon mode sees that state. History files are loaded before the viewer opens and
	''' capture begins.
	''' </summary>
	Public Sub Start()

		iClipboardItems = New ArrayList
		Dim mPanel As StatusBarPanel

		' This spring panel fills the status bar and becomes Panels(0). ChangeClipboard writes the
		' text of the latest item into it.
		mPanel = New StatusBarPanel
		mPanel.AutoSize = StatusBarPanelAutoSize.Spring
		mPanel.Text = ""
		sbarMain.Panels.Add(mPanel)

		' The quick view gets a back reference to this form and starts hidden. The Tools menu and
		' the tray menu show it.
		iFormQuickView = New FormQuickView
		iFormQuickView.Icon = Me.Icon
		iFormQuickView.FormMain = Me
		iFormQuickView.Hide()

		' A saved minimized state is not applied here. ResetSplit does nothing while the window is
		' minimized, so minimizing waits until after the splitter has been clamped.
		If iApplicationInfo.WindowState <> FormWindowState.Minimized Then
			Me.WindowState = iApplicationInfo.WindowState
		End If

		If iApplicationInfo.MainFormStatus.SaveLocation Then
			Me.Location = iApplicationInfo.MainFormStatus.Location
			Me.Size = iApplicationInfo.MainFormStatus.Size
			SplitMain.SplitterDistance = iApplicationInfo.MainFormStatus.SplitterDistance
			Me.TopMost = iApplicationInfo.MainFormStatus.TopMost
		Else
			' With no saved layout, defaults are used and copied back into MainFormStatus, so the
			' next save holds a complete layout.
			Me.Location = New Point(60, 60)
			Me.Size = MinimumSize
			SplitMain.SplitterDistance = SplitMain.Panel1MinSize
			Me.TopMost = False
			iApplicationInfo.MainFormStatus.Location = Me.Location
			iApplicationInfo.MainFormStatus.Size = Me.Size
			iApplicationInfo.MainFormStatus.SplitterDistance = SplitMain.SplitterDistance
			iApplicationInfo.MainFormStatus.TopMost = Me.TopMost
		End If

		Me.ResetSplit()
		If iApplicationInfo.WindowState = FormWindowState.Minimized Then
			Me.WindowState = iApplicationInfo.WindowState
		End If

		Me.Setting()

		' Rebuilds the history from the files that SaveHistory wrote on the previous close.
		If iApplicationInfo.UseAutoSave Then
			Me.LoadHistory()
		End If

		ClipboardViewer.Open()

		' The manual history save and load menu items are hidden; their Click handlers remain
		' wired.
		mnuHistoryLine.Visible = False
		mnuHistorySave.Visible = False
		mnuHistoryLoad.Visible = False

		' From here on, the layout and visibility handlers record changes.
		iFormLoadComplete = True

	End Sub

	''' <summary>
	''' Applies the ApplicationInfo options to the running form; called at startup and after the
	''' options dialog returns OK. Tray icon modes: None hides the icon, Minimized shows it only
	''' while the window is minimized, Always always shows it. The hot key is registered or
	''' unregistered on every call, and the chain check settings are passed on to the viewer.
	''' </summary>
	Public Sub Setting()

		With iApplicationInfo
			Select Case .UseNotifyIcon
				Case ApplicationInfo.UseNotifyIconMode.None
					NotifyIcon.Visible = False
				Case ApplicationInfo.UseNotifyIconMode.Minimized
					If Me.WindowState = FormWindowState.Minimized Then
						NotifyIcon.Visible = True
					Else
						NotifyIcon.Visible = False
					End If
				Case ApplicationInfo.UseNotifyIconMode.Always
					NotifyIcon.Visible = True
			End Select
			' A minimized window with a visible tray icon is hidden, so it appears only in the
			' tray.
			If Me.WindowState = FormWindowState.Minimized And NotifyIcon.Visible Then
				Me.Hide()
			End If
			If .UseHotKey Then
				HotKey.RegisterHotKey(.GetHotKeyModifiers, .HotKeyCode)
			Else
				HotKey.UnregisterHotKey()
			End If
			ClipboardViewer.ClipboardChainCheckInterval = .ClipboardChainCheckInterval
			ClipboardViewer.UseClipboardChainCheck = .UseClipboardChainCheck
		End With

	End Sub

	''' <summary>
	''' Clamps the splitter distance to at most Width - Panel2MinSize and at least Panel1MinSize;
	''' Panel1MinSize wins when both limits cannot hold. Example: Width 300, Panel2MinSize 100 and
	''' Panel1MinSize 50 turn a distance of 280 into 200 and a distance of 20 into 50. The method
	''' does nothing while the window is minimized or hidden.
	''' </summary>
	Public Sub ResetSplit()

		If Me.WindowState = FormWindowState.Minimized Or Not Me.Visible Then
			Exit Sub
		End If

		Dim mDistance As Integer
		With SplitMain

			mDistance = .SplitterDistance

			If (mDistance > .Width) Then
				mDistance = .Width - .Panel2MinSize
			End If
			If mDistance > .Width - .Panel2MinSize Then
				mDistance = .Width - .Panel2MinSize
			End If
			If .Panel1MinSize > mDistance Then
				mDistance = .Panel1MinSize
			End If

			' A result of zero or less is not applied. This can happen when the control is
			' narrower than Panel2MinSize and Panel1MinSize is zero.
			If mDistance > 0 Then
				.SplitterDistance = mDistance
			End If

		End With

	End Sub

	Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Startup work waits for TimerBoot's first tick, so Start runs after Load has returned.
		TimerBoot.Enabled = True

	End Sub

	''' <summary>
	''' Decides whether closing needs a confirmation. A user close without iFormCloseSelect (the
	''' title bar button) minimizes instead and cancels the close when CloseIsMinimized is set. A
	''' close from an Exit menu item, or from an Application.Exit call, asks for confirmation only
	''' if ExitAlert is set. Owner, MDI, Task Manager, shutdown and unknown reasons close without a
	''' prompt.
	''' </summary>
	Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		Dim mConfirmExit As Boolean = False
		Select Case e.CloseReason
			Case CloseReason.ApplicationExitCall
				mConfirmExit = iApplicationInfo.ExitAlert
			Case CloseReason.UserClosing
				If iFormCloseSelect Then
					mConfirmExit = iApplicationInfo.ExitAlert
					' The flag is reset after one use, so a later title-bar close follows the
					' minimize rule again.
					iFormCloseSelect = False
				Else
					If iApplicationInfo.CloseIsMinimized Then
						Me.WindowState = FormWindowState.Minimized
						e.Cancel = True
					Else
						mConfirmExit = iApplicationInfo.ExitAlert
					End If
				End If
			Case CloseReason.FormOwnerClosing
			Case CloseReason.MdiFormClosing
			Case CloseReason.TaskManagerClosing
			Case CloseReason.WindowsShutDown
			Case CloseReason.None
		End Select

		' The dialog's default button is Cancel (Button2), and any answer other than OK cancels
		' the close.
		If mConfirmExit And Not e.Cancel Then
			If MessageBox.Show( _
				"終了します。よろしいですか。", _
				"終了確認 - ClipLister.NET", _
				MessageBoxButtons.OKCancel, _
				MessageBoxIcon.Question, _
				MessageBoxDefaultButton.Button2 _
				) <> Windows.Forms.DialogResult.OK Then
				e.Cancel = True
			End If
		End If

	End Sub

	''' <summary>
	''' Runs after the close is committed. The viewer and the hot key are released first, so no
	''' capture or hot key press reaches the form during teardown. The history folders are then
	''' emptied and rewritten from the current list if auto-save is on, so entries deleted from the
	''' list are not loaded again at the next start.
	''' </summary>
	Private Sub FormMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

		ClipboardViewer.Close()
		HotKey.UnregisterHotKey()
		DeleteHistory()
		If iApplicationInfo.UseAutoSave Then
			SaveHistory()
		End If
		' The layout and quick view settings kept since the start are written with the rest.
		iApplicationInfo.Save()

		iClipboardItems.Clear()
		iClipboardItems = Nothing
		If iFormShowContextMenu IsNot Nothing Then
			iFormShowContextMenu.Dispose()
			iFormShowContextMenu = Nothing
		End If
		If iFormQuickView IsNot Nothing Then
			iFormQuickView.Dispose()
			iFormQuickView = Nothing
		End If

	End Sub

	''' <summary>
	''' While the window is minimized and the tray mode is not None, the form is hidden so it shows
	''' only in the tray. The size is recorded only in Normal state, so the saved size is the
	''' restored size rather than a maximized one.
	''' </summary>
	Private Sub FormMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		If iFormLoadComplete Then
			Me.Visible = iApplicationInfo.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.None Or Not (Me.WindowState = FormWindowState.Minimized)
			If Me.WindowState = FormWindowState.Normal Then
				iApplicationInfo.MainFormStatus.Size = Me.Size
			End If
			Me.ResetSplit()
		End If
	End Sub

	Private Sub FormMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
		If iFormLoadComplete Then
			If Me.WindowState = FormWindowState.Normal Then
				' The location is recorded only in Normal state, for the same reason as the size.
				iApplicationInfo.MainFormStatus.Location = Me.Location
			End If
		End If
	End Sub

	Private Sub FormMain_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If iFormLoadComplete Then
			If Me.Visible Then
				' A hidden window always shows the tray icon, so it can be brought back. A visible
				' window shows the icon only in Always mode.
				NotifyIcon.Visible = iApplicationInfo.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.Always
			Else
				NotifyIcon.Visible = True
			End If
		End If
	End Sub

	''' <summary>
	''' Adds a captured value to the top of the history. An equal item (by Equals) already in the
	''' list is removed and its Count is carried over plus one, so duplicates never build up and a
	''' repeated copy moves to the front. Example: history [B, A] with A.Count 1; copying A again
	''' gives the new A a Count of 2 and the history [A, B]. An empty or Nothing value leaves the
	''' history untouched and only clears the status text and the selection. In both cases the quick
	''' view receives the value.
	''' </summary>
	Private Sub ClipboardViewer_ChangeClipboard(ByVal sender As Object, ByVal value As ClipboardItem) Handles ClipboardViewer.ChangeClipboard

		If value Is Nothing OrElse value.IsEmpty() Then
			sbarMain.Panels(0).Text = ""
			ClipboardList.SelectedIndex = -1
		Else
			For Each mItem As ClipboardItem In iClipboardItems
				If value.Equals(mItem) Then
					value.Count = mItem.Count + 1
					' Removing inside For Each works only because the loop exits right after;
					' continuing the enumeration would throw.
					iClipboardItems.Remove(mItem)
					Exit For
				End If
			Next
			iClipboardItems.Insert(0, value)
			ClipboardList_Refresh()
			sbarMain.Panels(0).Text = value.ToString
			' Selecting index 0 raises SelectedIndexChanged, which shows the new item in the
			' preview.
			ClipboardList.SelectedIndex = 0
		End If

		If iFormQuickView IsNot Nothing Then
			iFormQuickView.SetValue(value)
		End If

		GC.Collect()

	End Sub

	Private Sub ClipboardViewer_GetClipboardError(ByVal sender As Object, ByVal ex As Exception) Handles ClipboardViewer.GetClipboardError
		' A read error is handled like an empty clipboard.
		ClipboardViewer_ChangeClipboard(sender, Nothing)
	End Sub

	Private Sub HotKey_HotKeyPress(ByVal sender As Object, ByVal e As manalyLibrary.HotKey.HotKeyEventArgs) Handles HotKey.HotKeyPress
		' Opens the history menu at the cursor position.
		ShowContextMenu(cmuClipList)
	End Sub

	''' <summary>
	''' Replaces all list items with the current array contents; BeginUpdate and EndUpdate suppress
	''' redrawing while the items are swapped. Clearing the items also drops the selection.
	''' </summary>
	Private Sub ClipboardList_Refresh()
		With ClipboardList
			.BeginUpdate()
			.Items.Clear()
			.Items.AddRange(iClipboardItems.ToArray())
			.EndUpdate()
		End With
	End Sub

	Private Sub ClipboardList_ItemSelected(ByVal aSelectIndex As Integer)
		' aSelectIndex is a list position. It is valid as an array index only because the list
		' mirrors iClipboardItems, and the item is written back to the clipboard.
		ClipboardViewer.SetClipboardItem(CType(iClipboardItems.Item(aSelectIndex), ClipboardItem))
	End Sub

	Private Function ClipboardList_GetSelectedItem() As ClipboardItem
		Dim mSelectIndex As Integer = ClipboardList.SelectedIndex
		' Returns Nothing when no item is selected.
		If mSelectIndex < 0 Then
			Return Nothing
		End If
		Return TryCast(iClipboardItems(mSelectIndex), ClipboardItem)
	End Function

	Private Sub ClipboardList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClipboardList.DoubleClick
		With ClipboardList
			If .SelectedIndex >= 0 Then
				Me.ClipboardList_ItemSelected(.SelectedIndex)
			End If
		End With
	End Sub

	''' <summary>
	''' Clears and hides both views when nothing is selected. An item with an image shows the
	''' picture; any other item shows its text.
	''' </summary>
	Private Sub ClipboardList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClipboardList.SelectedIndexChanged
		Dim mItem As ClipboardItem = ClipboardList_GetSelectedItem()
		If mItem Is Nothing Then
			ViewImage.Visible = False
			ViewImage.Image = Nothing
			ViewText.Visible = False
			ViewText.Text = String.Empty
		Else
			ViewText.Text = mItem.Text
			ViewImage.Image = mItem.Image
			If mItem.Image Is Nothing Then
				ViewText.Visible = True
				ViewImage.Visible = False
			Else
				ViewText.Visible = False
				ViewImage.Visible = True
			End If
		End If
	End Sub

	''' <summary>個別ファイル保存</summary>
	Private Sub SaveHistory()

		' Writes each list item, newest first, to its own file in a subfolder chosen by the item.
		' AutoSaveCount caps the number of files written, and a negative value means no cap. Items
		' whose type has auto-save turned off are skipped and not counted. Example: AutoSaveCount
		' 2 with items [text, image, text] and image saving off writes both text items.
		Dim mBasePath As String = MyApplication.AppPath() & MyApplication.HistoryDirectory
		Dim mCount As Integer = 0
		For Each mItem As ClipboardItem In ClipboardList.Items
			Try
				' Exit Sub leaves the whole method once the cap is reached, not just the current
				' item.
				If iApplicationInfo.AutoSaveCount >= 0 AndAlso mCount >= iApplicationInfo.AutoSaveCount Then
					Exit Sub
				End If
				Dim mTargetCheck As Boolean = False
				' Types other than the three listed leave mTargetCheck False and are skipped.
				Select Case mItem.Type
					Case ClipboardItem.ItemType.Text
						mTargetCheck = iApplicationInfo.UseAutoSaveText
					Case ClipboardItem.ItemType.FileDrop
						mTargetCheck = iApplicationInfo.UseAutoSaveFileDrop
					Case ClipboardItem.ItemType.Bitmap
						mTargetCheck = iApplicationInfo.UseAutoSaveBitmap
				End Select
				If Not mTargetCheck Then
					Continue For
				End If
				Dim mDirectory As String = mBasePath & mItem.HistoryDirectory
				Dim mFilename As String
				Dim mCounter As Integer
				IO.Directory.CreateDirectory(mDirectory)
				' The name is the item's timestamp to the second plus the item's extension. Items
				' from the same second get _1, _2 and so on: two items stamped at 12:00:05 produce
				' ...120005 and ...120005_1.
				mFilename = mDirectory & mItem.Timestamp.ToString("yyyyMMddHHmmss") & mItem.DefaultExt
				mCounter = 0
				Do While IO.File.Exists(mFilename)
					mCounter += 1
					mFilename = mDirectory & mItem.Timestamp.ToString("yyyyMMddHHmmss") & "_" & mCounter.ToString & mItem.DefaultExt
				Loop
				mItem.Save(mFilename)
				' The file times are set to the item's timestamp because the Load methods rebuild
				' each item's timestamp from the file's last write time.
				IO.File.SetCreationTime(mFilename, mItem.Timestamp)
				IO.File.SetLastWriteTime(mFilename, mItem.Timestamp)
				IO.File.SetLastAccessTime(mFilename, DateTime.Now)
				If iApplicationInfo.AutoSaveCount >= 0 Then
					mCount += 1
				End If
			Catch ex As Exception
				' The folders were emptied before saving, so a lost entry is recorded in the log.
				MyApplication.ErrorLogOutPut(ex)
			End Try
		Next

	End Sub

	''' <summary>
	''' Deletes every file in the three history folders. An error stops the deletion for that folder
	''' only, and the other folders are still processed. The paths are written out here, while
	''' SaveHistory builds them from HistoryDirectory, so both must name the same folders for old
	''' files to be removed.
	''' </summary>
	Private Sub DeleteHistory()
		Dim mFileSearchPaths() As String = New String() { _
		 MyApplication.AppPath() & "History\Text\", _
		 MyApplication.AppPath() & "History\FileDrop\", _
		 MyApplication.AppPath() & "History\Image\"}
		For Each mSearchPath As String In mFileSearchPaths
			If IO.Directory.Exists(mSearchPath) Then
				Try
					Dim mFiles() As String = IO.Directory.GetFiles(mSearchPath)
					For Each mFilename As String In mFiles
						IO.File.Delete(mFilename)
					Next
				Catch ex As Exception
				End Try
			End If
		Next
	End Sub

	''' <summary>個別ファイルから履歴を読み込み</summary>
	Private Sub LoadHistory()

		' Loads each enabled type, then sorts the whole history newest first with
		' TimestampReverseComparer, so the three types interleave by time. Items already in the
		' history stay and are sorted in with the loaded ones.
		If iApplicationInfo.UseAutoSaveBitmap Then LoadHistoryBitmap()
		If iApplicationInfo.UseAutoSaveFileDrop Then LoadHistoryFileDrop()
		If iApplicationInfo.UseAutoSaveText Then LoadHistoryText()
		iClipboardItems.Sort(New ClipboardItem.TimestampReverseComparer)
		ClipboardList_Refresh()

	End Sub

	''' <summary>個別ファイルから履歴を読み込み(テキスト)</summary>
	Private Sub LoadHistoryText()
		' Each file becomes one text item holding its whole UTF-8 content, with the file's last
		' write time as its timestamp. A file that fails to read is skipped silently, and Finally
		' closes the reader in either case.
		Dim mSearchPath As String = MyApplication.AppPath() & "History\Text\"
		If Not IO.Directory.Exists(mSearchPath) Then
			Exit Sub
		End If
		Dim mFiles() As String = IO.Directory.GetFiles(mSearchPath)
		For Each mFilename As String In mFiles
			Dim mReader As IO.StreamReader = Nothing
			Try
				mReader = New IO.StreamReader(mFilename, System.Text.Encoding.UTF8)
				Dim mValue As String = mReader.ReadToEnd
				Dim mTimestamp As DateTime = System.IO.File.GetLastWriteTime(mFilename)
				Dim mItem As New ClipboardItemText(mValue, mTimestamp)
				iClipboardItems.Insert(0, mItem)
			Catch ex As Exception
			Finally
				If mReader IsNot Nothing Then
					mReader.Close()
					mReader = Nothing
				End If
			End Try
		Next
	End Sub

	''' <summary>個別ファイルから履歴を読み込み(ファイルドロップ)</summary>
	Private Sub LoadHistoryFileDrop()
		' Each line of a file is one trimmed path. Only paths that still exist as a file or a
		' folder are kept, and a file with none left produces no item.
		Dim mSearchPath As String = MyApplication.AppPath() & "History\FileDrop\"
		If Not IO.Directory.Exists(mSearchPath) Then
			Exit Sub
		End If
		Dim mFiles() As String = IO.Directory.GetFiles(mSearchPath)
		For Each mFilename As String In mFiles
			Dim mReader As IO.StreamReader = Nothing
			Try
				mReader = New IO.StreamReader(mFilename, System.Text.Encoding.UTF8)
				Dim mFiledrops As New ArrayList
				Dim mDataOne As String
				Do While Not mReader.EndOfStream
					mDataOne = Trim(mReader.ReadLine)
					If IO.File.Exists(mDataOne) Or IO.Directory.Exists(mDataOne) Then
						mFiledrops.Add(mDataOne)
					End If
				Loop
				If mFiledrops.Count > 0 Then
					' The ArrayList is copied into a String array sized exactly to the kept paths,
					' the form ClipboardItemFileDrop takes.
					Dim mDatas(mFiledrops.Count - 1) As String
					Dim mIndex As Integer = 0
					For Each mFile As String In mFiledrops
						mDatas(mIndex) = mFile
						mIndex += 1
					Next
					Dim mTimestamp As DateTime = System.IO.File.GetLastWriteTime(mFilename)
					Dim mItem As New ClipboardItemFileDrop(mDatas, mTimestamp)
					iClipboardItems.Insert(0, mItem)
				End If
			Catch ex As Exception
			Finally
				If mReader IsNot Nothing Then
					mReader.Close()
					mReader = Nothing
				End If
			End Try
		Next
	End Sub

	''' <summary>個別ファイルから履歴を読み込み(ビットマップ)</summary>
	Private Sub LoadHistoryBitmap()
		' Each image file is decoded from a read-only stream into a bitmap item timestamped by its
		' last write time. Unreadable or undecodable files are skipped.
		Dim mSearchPath As String = MyApplication.AppPath() & "History\Image\"
		If Not IO.Directory.Exists(mSearchPath) Then
			Exit Sub
		End If
		Dim mFiles() As String = IO.Directory.GetFiles(mSearchPath)
		For Each mFilename As String In mFiles
			Dim mReader As IO.FileStream = Nothing
			Try
				mReader = New IO.FileStream(mFilename, IO.FileMode.Open, IO.FileAccess.Read)
				Dim mValue As Drawing.Image = Drawing.Image.FromStream(mReader)
				Dim mTimestamp As DateTime = System.IO.File.GetLastWriteTime(mFilename)
				Dim mItem As New ClipboardItemBitmap(mValue, mTimestamp)
				iClipboardItems.Insert(0, mItem)
			Catch ex As Exception
			Finally
				If mReader IsNot Nothing Then
					mReader.Close()
					mReader = Nothing
				End If
			End Try
		Next
	End Sub

	''' <summary>
	''' Saves the selected item through the save dialog. The default name comes from the timestamp,
	''' and the extension and filter come from the item. Any exception is reported with its message.
	''' </summary>
	Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
		Dim mItem As ClipboardItem = ClipboardList_GetSelectedItem()
		If mItem Is Nothing Then
			MessageBox.Show( _
				"保存対象を選択してください。", _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Information _
			)
			Exit Sub
		End If
		Try
			sfdClipboardSave.FileName = mItem.Timestamp.ToString("yyyyMMddHHmmss")
			sfdClipboardSave.DefaultExt = mItem.DefaultExt
			sfdClipboardSave.Filter = mItem.Filter
			If sfdClipboardSave.ShowDialog(Me) = DialogResult.OK Then
				mItem.Save(sfdClipboardSave.FileName)
				MessageBox.Show( _
					"ファイルを保存しました。", _
					"ClipLister.NET", _
					MessageBoxButtons.OK, _
					MessageBoxIcon.Information _
				)
			End If
		Catch ex As Exception
			MessageBox.Show( _
				"ファイルの保存に失敗しました。" & vbCrLf & ex.Message, _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Error _
			)
		End Try

	End Sub

	''' <summary>
	''' Saves every list item into the chosen folder, using the same timestamp naming and numeric
	''' suffixes as SaveHistory.
	''' </summary>
	Private Sub mnuFileSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSaveAll.Click

		fbdClipboardAllSave.Description = _
			"アイテムを保存するフォルダを選択してください。" & vbCrLf & vbCrLf & _
			"※ 履歴一覧にある全てのアイテムが保存されます。"
		If fbdClipboardAllSave.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
			Exit Sub
		End If
		Dim mSavePath As String = fbdClipboardAllSave.SelectedPath
		' Adds a trailing backslash so folder and file name join correctly; a drive root already
		' ends with one.
		If mSavePath.Substring(mSavePath.Length - 1, 1) <> "\" Then
			mSavePath &= "\"
		End If
		Dim mSuccess As Integer = 0
		Dim mFail As Integer = 0

		For Each mItem As ClipboardItem In ClipboardList.Items
			' mFail counts attempts, not failures. It rises before each try, so at the end it
			' holds the total, and the message shows saved/total. Example: 5 items with 4 saved
			' shows 4/5 with the partial warning. An empty list gives 0/0, which takes the success
			' branch because the two numbers are equal.
			mFail += 1
			Try
				Dim mFilename As String
				Dim mCounter As Integer
				mFilename = mSavePath & mItem.Timestamp.ToString("yyyyMMddHHmmss") & mItem.DefaultExt
				mCounter = 0
				Do While IO.File.Exists(mFilename)
					mCounter += 1
					mFilename = mSavePath & mItem.Timestamp.ToString("yyyyMMddHHmmss") & "_" & mCounter.ToString & mItem.DefaultExt
				Loop
				mItem.Save(mFilename)
				mSuccess += 1
			Catch ex As Exception
			End Try
		Next

		If mFail = mSuccess Then
			MessageBox.Show( _
				"ファイルを保存しました。 (" & mSuccess.ToString & "/" & mFail.ToString & ")", _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Information _
			)
		ElseIf mSuccess = 0 Then
			MessageBox.Show( _
				"ファイルの保存に失敗しました。 (" & mSuccess.ToString & "/" & mFail.ToString & ")", _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Error _
			)
		Else
			MessageBox.Show( _
				"一部アイテムの保存に失敗しました。 (" & mSuccess.ToString & "/" & mFail.ToString & ")", _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Exclamation _
			)
		End If

	End Sub

	Private Sub mnuHistorySave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHistorySave.Click
		Try
			' Old files are not deleted first, so earlier files stay next to the new ones. Errors
			' for single items are logged inside SaveHistory and do not reach this Catch.
			SaveHistory()
			MessageBox.Show( _
				"履歴を保存しました。", _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Information _
			)
		Catch ex As Exception
			MessageBox.Show( _
				"履歴の保存に失敗しました。" & vbCrLf & ex.Message, _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Error _
			)
		End Try

	End Sub

	Private Sub mnuHistoryLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHistoryLoad.Click
		Try
			' Loaded items are added to the current history and sorted in; nothing is removed
			' first.
			LoadHistory()
			MessageBox.Show( _
				"履歴を取得しました。", _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Information _
			)
		Catch ex As Exception
			MessageBox.Show( _
				"履歴の取得に失敗しました。" & vbCrLf & ex.Message, _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Error _
			)
		End Try
	End Sub

	Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
		' Marks the close as an explicit exit, so FormClosing does not turn it into a minimize.
		iFormCloseSelect = True
		Me.Close()
	End Sub

	Private Sub mnuEdit_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Popup
		' The check mark means capture is paused, that is, the viewer is disabled.
		mnuEditAutoRefresh.Checked = Not ClipboardViewer.Enabled
	End Sub

	''' <summary>
	''' Opens the editor on the current clipboard text, or on an empty text if the clipboard cannot
	''' be read as an item. On OK the edited text is written to the clipboard as a new text item.
	''' </summary>
	Private Sub mnuEditClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditClip.Click, mnuClipListEditClip.Click

		Dim mFormEdit As FormClipboardEdit = Nothing
		Try
			mFormEdit = New FormClipboardEdit
			mFormEdit.Icon = Me.Icon
			Try
				Dim mItem As ClipboardItem = ClipboardViewer.GetClipboardItem(Now())
				mFormEdit.Value = mItem.Text
			Catch ex As ClipboardViewerException
				mFormEdit.Value = String.Empty
			End Try
			If mFormEdit.ShowDialog(Me) = DialogResult.OK Then
				ClipboardViewer.SetClipboardItem(New ClipboardItemText(mFormEdit.Value))
			End If
		Finally
			If mFormEdit IsNot Nothing Then
				mFormEdit.Dispose()
				mFormEdit = Nothing
			End If
		End Try

	End Sub

	Private Sub mnuEditClipCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditClipCopy.Click
		With ClipboardList
			If .SelectedIndex >= 0 Then
				' Same action as a double-click on the list: copies the selected entry back to the
				' clipboard.
				Me.ClipboardList_ItemSelected(.SelectedIndex)
			End If
		End With
	End Sub

	Private Sub mnuEditClipAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditClipAdd.Click
		Try
			' Reads the clipboard now and passes the result through the capture path, so a
			' duplicate is merged rather than added twice. An unsupported format gets its own
			' message.
			ClipboardViewer_ChangeClipboard(sender, ClipboardViewer.GetClipboardItem(Now()))
		Catch ex As ClipboardViewerNotSupportedException
			MessageBox.Show( _
				"対象外の形式のため、値を履歴管理できません。", _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Error _
			)
		Catch ex As Exception
			MessageBox.Show( _
				"クリップボードの値取得に失敗しました。", _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Error _
			)
		End Try
	End Sub

	Private Sub mnuEditClipClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditClipClear.Click
		ClipboardViewer.ClearClipboardItem()
	End Sub

	''' <summary>
	''' Removes the selected object from the array (ArrayList.Remove matches by Equals) and rebuilds
	''' the list, which clears the selection.
	''' </summary>
	Private Sub mnuEditListDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditListDel.Click
		With ClipboardList
			If .SelectedIndex >= 0 Then
				iClipboardItems.Remove(.SelectedItem)
			End If
		End With
		ClipboardList_Refresh()

	End Sub

	Private Sub mnuEditListClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditListClear.Click, mnuClipListClear.Click
		iClipboardItems.Clear()
		ClipboardList_Refresh()
	End Sub

	''' <summary>
	''' Searches starting just past aLastIndex in the chosen direction, wrapping around and ending
	''' at aLastIndex itself, so each item is checked once and the current item last. An aLastIndex
	''' out of range, such as -1 with nothing selected, searches the whole list from the first item
	''' forward or from the last backward. The first match is selected and True is returned.
	''' Example: 5 items, aLastIndex 3, forward checks 4, 0, 1, 2, 3.
	''' </summary>
	Private Function ValueSearch(ByVal aTargetString As String, Optional ByVal aLastIndex As Integer = 0, Optional ByVal aBackSearch As Boolean = False) As Boolean

		Dim mCurrentIndex As Integer, mStartIndex As Integer, mEndIndex As Integer, mSearchWay As Integer
		Dim mExactlyCheck As Boolean = False

		' The text is stored even when the list is empty, so next and previous reuse it.
		iSearchTarget = aTargetString
		If ClipboardList.Items.Count <= 0 Then
			Return False
		End If

		If aBackSearch Then
			mSearchWay = -1
		Else
			mSearchWay = 1
		End If

		If aLastIndex < 0 Or aLastIndex >= ClipboardList.Items.Count Then
			If mSearchWay >= 0 Then
				mStartIndex = 0
				mEndIndex = ClipboardList.Items.Count - 1
			Else
				mStartIndex = ClipboardList.Items.Count - 1
				mEndIndex = 0
			End If
		Else
			mStartIndex = aLastIndex + mSearchWay
			mEndIndex = aLastIndex
			If mStartIndex < 0 Then
				mStartIndex = ClipboardList.Items.Count - 1
			ElseIf mStartIndex >= ClipboardList.Items.Count Then
				mStartIndex = 0
			End If
		End If

		mCurrentIndex = mStartIndex

		Do
			If mExactlyCheck Then
				If CType(ClipboardList.Items(mCurrentIndex), ClipboardItem).Text.Equals(aTargetString) Then
					ClipboardList.SelectedIndex = mCurrentIndex
					Return True
				End If
			Else
				' The text goes into a Like pattern, so *, ?, # and [ ] in it act as wildcards. A
				' pattern that Like rejects, such as an unclosed [, matches nothing.
				Try
					If CType(ClipboardList.Items(mCurrentIndex), ClipboardItem).Text Like "*" & aTargetString & "*" Then
						ClipboardList.SelectedIndex = mCurrentIndex
						Return True
					End If
				Catch ex As ArgumentException
					Return False
				End Try
			End If
			If mCurrentIndex = mEndIndex Then
				Exit Do
			End If
			mCurrentIndex += mSearchWay
			' Wraps the index past either end. The inner checks stop the loop if the count cannot
			' bring the index back into range.
			If mCurrentIndex < 0 Then
				mCurrentIndex += ClipboardList.Items.Count
				If mCurrentIndex < 0 Then
					Exit Do
				End If
			ElseIf mCurrentIndex >= ClipboardList.Items.Count Then
				mCurrentIndex -= ClipboardList.Items.Count
				If mCurrentIndex >= ClipboardList.Items.Count Then
					Exit Do
				End If
			End If
		Loop

		Return False

	End Function

	Private Sub mnuEditSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditSearch.Click
		' The input box is prefilled with the last search. Cancel and an empty entry both return
		' an empty string and end the search.
		Dim mTargetString As String = InputBox( _
																				 "検索する値を入力してください。", _
																				 "ClipLister.NET", _
																				 iSearchTarget _
		)
		If mTargetString = String.Empty Then
			Exit Sub
		End If

		iSearchTarget = mTargetString
		If Not ValueSearch(iSearchTarget, ClipboardList.SelectedIndex, False) Then
			MsgBox( _
							"該当する文字列は見つかりませんでした。", _
							MsgBoxStyle.Information)
		End If
	End Sub

	Private Sub mnuEditSearchPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditSearchPrevious.Click
		' With no earlier search this asks for text first. Unlike the search dialog, next and
		' previous show no message when nothing is found.
		If iSearchTarget = String.Empty Then
			mnuEditSearch_Click(sender, e)
		Else
			ValueSearch(iSearchTarget, ClipboardList.SelectedIndex, True)
		End If
	End Sub

	Private Sub mnuEditSearchNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditSearchNext.Click
		If iSearchTarget = String.Empty Then
			mnuEditSearch_Click(sender, e)
		Else
			ValueSearch(iSearchTarget, ClipboardList.SelectedIndex, False)
		End If
	End Sub

	Private Sub mnuEditAutoRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditAutoRefresh.Click, mnuClipListAutoRefresh.Click

		' The menu check means capture is paused. Resuming first records the current clipboard, so
		' only the latest change made during the pause is added. A clipboard that can't be read
		' (empty or unsupported) is taken as empty, as a read error is.
		If ClipboardViewer.Enabled Then
		Else
			Dim mItem As ClipboardItem = Nothing
			Try
				mItem = ClipboardViewer.GetClipboardItem(Now())
			Catch ex As ClipboardViewerException
			End Try
			ClipboardViewer_ChangeClipboard(sender, mItem)
		End If
		ClipboardViewer.Enabled = Not ClipboardViewer.Enabled

	End Sub

	Private Sub mnuTool_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTool.Popup
		' The tray item is enabled only when a tray icon mode is set, and the check marks mirror
		' the quick view's visibility and the preview pane.
		mnuToolTasktray.Enabled = iApplicationInfo.UseNotifyIcon <> ApplicationInfo.UseNotifyIconMode.None
		mnuToolQuickView.Checked = iFormQuickView.Visible
		mnuToolPreview.Checked = Not SplitMain.Panel2Collapsed
	End Sub

	Private Sub mnuToolTasktray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolTasktray.Click
		Me.WindowState = FormWindowState.Minimized
	End Sub

	''' <summary>
	''' Toggles the quick view. Before it is shown, it is filled with the current clipboard; any
	''' read failure shows it empty.
	''' </summary>
	Private Sub mnuToolQuickView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolQuickView.Click
		With iFormQuickView
			If .Visible Then
				.Hide()
			Else
				Try
					.SetValue(ClipboardViewer.GetClipboardItem(Now()))
				Catch ex As Exception
					.SetValue(Nothing)
				End Try
				.Show()
			End If
		End With
	End Sub

	Private Sub mnuToolPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolPreview.Click
		SplitMain.Panel2Collapsed = Not SplitMain.Panel2Collapsed
	End Sub

	''' <summary>
	''' Shows the options dialog in a loop. Retry switches between the plain and the extended dialog
	''' and reopens it, OK applies the options through Setting, and any other result ends the loop.
	''' The quick view's TopMost is turned off while the modal dialog is open and restored in
	''' Finally; exceptions are swallowed.
	''' </summary>
	Private Sub mnuToolOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolOption.Click
		Dim mTopMost As Boolean
		Try
			If Not IsNothing(iFormQuickView) Then
				mTopMost = iFormQuickView.TopMost
				iFormQuickView.TopMost = False
			End If

			Dim mDialogResult As System.Windows.Forms.DialogResult = DialogResult.None
			Dim mUseExtraMode As Boolean = iApplicationInfo.UseExtraMode

			Do While True
				If mUseExtraMode Then
					Dim mFormOptionEx As FormOptionEx
					mFormOptionEx = New FormOptionEx
					With mFormOptionEx
						.Icon = Me.Icon
						.Location = Me.Location
						mDialogResult = .ShowDialog(Me)
						.Dispose()
					End With
					mFormOptionEx = Nothing
				Else
					Dim mFormOption As FormOption
					mFormOption = New FormOption
					With mFormOption
						.Icon = Me.Icon
						.Location = Me.Location
						mDialogResult = .ShowDialog(Me)
						.Dispose()
					End With
					mFormOption = Nothing
				End If
				Select Case mDialogResult
					Case DialogResult.OK
						Me.Setting()
						Exit Do
					Case DialogResult.Retry
						mUseExtraMode = Not mUseExtraMode
					Case DialogResult.Cancel, DialogResult.Abort
						Exit Do
					Case Else
						Exit Do
				End Select
			Loop
		Catch ex As Exception
		Finally
			If Not IsNothing(iFormQuickView) Then
				iFormQuickView.TopMost = mTopMost
			End If
		End Try

	End Sub

	Private Sub mnuHelpReadMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpReadMe.Click
		' The file is opened with Process.Start, so the shell's file association decides which
		' program shows it.
		Dim mReadMe As String = MyApplication.AppPath() & MyApplication.ReadMeFileName
		If Not IO.File.Exists(mReadMe) Then
			MessageBox.Show( _
				"ReadMeファイルが見つかりません。", _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Exclamation _
			)
			Exit Sub
		End If
		Try
			Process.Start(mReadMe)
		Catch ex As Exception
			MessageBox.Show( _
				"ReadMe 表示時にエラーが発生しました。" & vbCrLf & vbCrLf & ex.Message, _
				"ClipLister.NET", _
				MessageBoxButtons.OK, _
				MessageBoxIcon.Error _
			)
		End Try
	End Sub

	Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
		Dim mFormAbout As New FormAbout()
		With mFormAbout
			Call .ShowDialog(Me)
			.Dispose()
		End With
		mFormAbout = Nothing
	End Sub

	Private Sub NotifyIcon_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon.MouseDown
		' A left click opens the history menu, a right click the tray menu, and other buttons do
		' nothing.
		Dim mShowContextMenu As ContextMenu
		Select Case e.Button
			Case Windows.Forms.MouseButtons.Left
				mShowContextMenu = Me.cmuClipList
			Case Windows.Forms.MouseButtons.Right
				mShowContextMenu = Me.cmuNotifyIcon
			Case Else
				mShowContextMenu = Nothing
		End Select
		ShowContextMenu(mShowContextMenu)
	End Sub

	''' <summary>
	''' Shows a context menu through a helper form that is shown and activated first, so the menu
	''' has a foreground owner. The cursor position is converted to that form's client coordinates.
	''' ContextMenu.Show returns once the menu closes, and the helper is then hidden again.
	''' </summary>
	Private Sub ShowContextMenu(ByVal aShowContextMenu As ContextMenu)
		If aShowContextMenu Is Nothing Then
			Exit Sub
		End If
		If iFormShowContextMenu Is Nothing Then
			iFormShowContextMenu = New FormShowContextMenu
			iFormShowContextMenu.Icon = Me.Icon
		End If
		With iFormShowContextMenu
			.Show()
			.Activate()
			.ContextMenu = aShowContextMenu
			.ContextMenu.Show(iFormShowContextMenu, .PointToClient(Cursor.Position))
			.Hide()
		End With

	End Sub

	Private Sub NotifyIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon.DoubleClick
		' A double-click toggles the window, like the tray menu's restore item.
		mnuNotifyIconReView_Click(sender, e)
	End Sub

	Private Sub cmuNotifyIcon_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuNotifyIcon.Popup
		' The item label switches between sending the window to the tray and restoring it,
		' depending on whether the window is visible.
		If Me.Visible Then
			mnuNotifyIconReView.Text = "タスクトレイに格納"
		Else
			mnuNotifyIconReView.Text = "元のサイズに戻す"
		End If
	End Sub

	''' <summary>
	''' Rebuilds the history submenu each time it opens. It lists up to NotifyIconHistory of the
	''' newest entries, numbered from 00, each trimmed and cut to ContextMenuMaxLength. An empty
	''' list, or a NotifyIconHistory of zero or less, shows one disabled placeholder instead. A
	''' separator and the view-window item always follow.
	''' </summary>
	Private Sub cmuClipList_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuClipList.Popup

		mnuClipListAutoRefresh.Checked = Not ClipboardViewer.Enabled

		mnuClipListItems.MenuItems.Clear()
		If ClipboardList.Items.Count <= 0 Or iApplicationInfo.NotifyIconHistory <= 0 Then
			Dim mCMs(0) As MenuItem
			mCMs(0) = New MenuItem("履歴はありません")
			mCMs(0).Enabled = False
			mnuClipListItems.MenuItems.AddRange(mCMs)
		Else
			Dim mCMs() As MenuItem
			' The array size is the smaller of the item count and NotifyIconHistory. Example: 30
			' items with a setting of 10 give entries 00 through 09.
			If ClipboardList.Items.Count >= iApplicationInfo.NotifyIconHistory Then
				ReDim mCMs(iApplicationInfo.NotifyIconHistory - 1)
			Else
				ReDim mCMs(ClipboardList.Items.Count - 1)
			End If
			For Index As Integer = 0 To iApplicationInfo.NotifyIconHistory - 1
				If Index >= ClipboardList.Items.Count Then
					Exit For
				End If
				mCMs(Index) = New MenuItem
				AddHandler mCMs(Index).Click, AddressOf mnuClipListItem_Click
				AddHandler mCMs(Index).Select, AddressOf mnuClipListItem_Select
				Dim mString As String = CType(ClipboardList.Items(Index), ClipboardItem).ToString.Trim
				If mString.Length > ContextMenuMaxLength Then
					mString = mString.Substring(0, ContextMenuMaxLength) & " .."
				End If
				mString = Index.ToString("00") & ". " & mString
				mCMs(Index).Text = mString

			Next
			mnuClipListItems.MenuItems.AddRange(mCMs)
		End If

		Dim mMCs(1) As MenuItem
		mMCs(0) = New MenuItem("-")

		' The same view-window item is added back each time, because the Clear above removed it
		' from the submenu.
		mMCs(1) = mnuClipListItemViewWindow
		mnuClipListItems.MenuItems.AddRange(mMCs)

	End Sub

	Private Sub mnuClipListItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		' A menu item's Index is its position in the submenu. The history entries are added first
		' from index 0, so this position equals the list index.
		Me.ClipboardList_ItemSelected(CType(sender, MenuItem).Index)
	End Sub

	Private Sub mnuClipListItem_Select(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim mItem As ClipboardItem = CType(ClipboardList.Items(CType(sender, MenuItem).Index), ClipboardItem)
		Dim mText As String = mItem.ToString
	End Sub

	Private Sub mnuClipListItemViewWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClipListItemViewWindow.Click
		' A visible window is only activated, and a hidden minimized window is restored. A hidden
		' window that is not minimized is minimized, and its visibility then follows the same tray
		' rule as Resize.
		If Me.Visible Then
			Me.Activate()
		ElseIf Me.WindowState = FormWindowState.Minimized Then
			Me.Visible = True
			Me.WindowState = FormWindowState.Normal
			Me.Activate()
		Else
			Me.WindowState = FormWindowState.Minimized
			Me.Visible = iApplicationInfo.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.None Or Not (Me.WindowState = FormWindowState.Minimized)
		End If
	End Sub

	Private Sub mnuNotifyIconReView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotifyIconReView.Click

		' Restores a minimized window. Otherwise it minimizes the window and hides it when a tray
		' icon mode is set.
		If Me.WindowState = FormWindowState.Minimized Then
			Me.Visible = True
			Me.WindowState = FormWindowState.Normal
			Me.Activate()
		Else
			Me.WindowState = FormWindowState.Minimized
			Me.Visible = iApplicationInfo.UseNotifyIcon = ApplicationInfo.UseNotifyIconMode.None Or Not (Me.WindowState = FormWindowState.Minimized)
		End If

	End Sub

	Private Sub mnuNotifyIconQuickView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotifyIconQuickView.Click
		mnuToolQuickView_Click(sender, e)
	End Sub

	Private Sub mnuNotifyIconExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotifyIconExit.Click
		iFormCloseSelect = True
		Me.Close()
	End Sub

	Private Sub TimerBoot_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerBoot.Tick
		' The timer is disabled before Start runs, so startup happens only once.
		TimerBoot.Enabled = False
		Me.Start()
	End Sub

	Private Sub SplitMain_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitMain.SplitterMoved
		' Records the splitter distance the user sets, but only once startup has finished.
		If iFormLoadComplete Then
			iApplicationInfo.MainFormStatus.SplitterDistance = SplitMain.SplitterDistance
		End If
	End Sub

End Class
