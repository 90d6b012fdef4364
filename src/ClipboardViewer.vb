Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows.Forms


''' <summary>The exception that is thrown when the clipboard data is not able to be acquired for some reason.</summary>
Public Class ClipboardViewerException
    Inherits ApplicationException

    ''' <summary>Default message value.</summary>
    Public Const DefaultMessage As String = "Clipboard data is not able to be acquired."

    ''' <summary>Initializes a new instance of the ClipboardViewerException class.</summary>
    Public Sub New()
        ' Both custom constructors chain to ApplicationException with DefaultMessage, so an
        ' exception created without arguments still carries a readable text.
        MyBase.New(DefaultMessage)
    End Sub

    ''' <summary>Initializes a new instance of the ClipboardViewerException class with a specified error message.</summary>
    ''' <param name="message">The message that describes the error.</param>
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    ''' <summary>Initializes a new instance of the ClipboardViewerException class with a specified error message and a reference to the inner exception that is the cause of this exception.</summary>
    ''' <param name="message">The error message that explains the reason for the exception.</param>
    ''' <param name="innerException">The exception that is the cause of the current exception, or a null reference (Nothing in Visual Basic) if no inner exception is specified.</param>
    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

End Class

''' <summary>The exception that is thrown when the clipboard data is not supported.</summary>
Public Class ClipboardViewerNotSupportedException
    Inherits ClipboardViewerException

    ''' <summary>Default message value.</summary>
    Public Const DefaultMessage As String = "Clipboard data is not supported."

    ''' <summary>Initializes a new instance of the ClipboardViewerNotSupportedException class.</summary>
    Public Sub New()
        ' Derives from ClipboardViewerException, so a Catch for the base type also catches
        ' unsupported-format failures.
        MyBase.New(DefaultMessage)
    End Sub

    ''' <summary>Initializes a new instance of the ClipboardViewerNotSupportedException class with a specified error message.</summary>
    ''' <param name="message">The message that describes the error.</param>
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    ''' <summary>Initializes a new instance of the ClipboardViewerNotSupportedException class with a specified error message and a reference to the inner exception that is the cause of this exception.</summary>
    ''' <param name="message">The error message that explains the reason for the exception.</param>
    ''' <param name="innerException">The exception that is the cause of the current exception, or a null reference (Nothing in Visual Basic) if no inner exception is specified.</param>
    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

End Class

''' <summary>Represents the Windows Clipboard Viewer (not the survey of clipboard data, but the notice code for the clipboard data change.).</summary>
''' <remarks>This class calls special Windows API. Calling of Open() and Close() frequently, some systems cause a malfunction.</remarks>
Public Class ClipboardViewer
    Inherits Control

    ' --- type definitions ---
    ''' <summary>Represents the method that will handle the ChangeClipboard event of a ClipboardViewer.</summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="value">The object that contains the event data.</param>
    Public Delegate Sub ChangeClipboardEventHandler(ByVal sender As Object, ByVal value As ClipboardItem)

    ''' <summary>Represents the method that will handle the GetClipboardError event of a ClipboardViewer.</summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="ex">The object that contains the error event data.</param>
    Public Delegate Sub GetClipboardErrorEventHandler(ByVal sender As Object, ByVal ex As Exception)

    ''' <summary>Represents the method that will handle the SetClipboardError event of a ClipboardViewer.</summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="ex">The object that contains the error event data.</param>
    Public Delegate Sub SetClipboardErrorEventHandler(ByVal sender As Object, ByVal ex As Exception)


    ' --- constant ---
    Private Const WM_CHANGECBCHAIN As Integer = &H30D
    Private Const WM_DRAWCLIPBOARD As Integer = &H308

    ''' <summary>
    ''' The retry loop runs 0 To iRetryCount, so this value gives up to four attempts, not
    ''' three.
    ''' </summary>
    Private Const iRetryCount As Integer = 3        'Win API(GetDataObject) 試行回数
    Private Const iRetryWaitTime As Integer = 100   'Win API(GetDataObject) 試行間隔 [ms]

    Private Const iSupportOnly As Boolean = True    '非サポートアイテムの無効化

    ' --- domain ---
    Private iLastClipboardItem As ClipboardItem = Nothing   '前回のClipboardItem

    ''' <summary>
    ''' Handle of the viewer that follows this window in the clipboard chain; notifications are
    ''' passed on to it. Zero when this window is last in the chain or not registered.
    ''' </summary>
    Private iNextWindow As IntPtr = IntPtr.Zero

    Private iClipboardViewerLock As New Object


    ' --- structure ---
    ''' <summary>This event occurs when clipboard data is changed.</summary>
    Public Event ChangeClipboard As ChangeClipboardEventHandler

    ''' <summary>This event occurs when API acquires the error of clipboard data.</summary>
    Public Event GetClipboardError As GetClipboardErrorEventHandler

    ''' <summary>This event occurs when API sets the error of clipboard data.</summary>
    Public Event SetClipboardError As SetClipboardErrorEventHandler

    ''' <summary>
    ''' Guards Open and Close against double registration. A second SetClipboardViewer call
    ''' would return this window's own handle as its successor, so forwarded messages would come
    ''' back to this window.
    ''' </summary>
    Protected iClipboardViewerOpenState As Boolean = False                  'クリップボードの監視有効状態(実状態)

    Protected iUseClipboardChainCheck As Boolean = True                    'ClipboardViewer再接続状況のチェックを行うか否か
    Private WithEvents iChainCheckTimer As System.Windows.Forms.Timer

    ''' <summary>Creates the clipboard viewer.</summary>
    Public Sub New()
        MyBase.New()

        iChainCheckTimer = New System.Windows.Forms.Timer
        ' Interval is in milliseconds: 10,000,000 ms is about 2 hours 47 minutes. The timer
        ' only starts in Open or in UseClipboardChainCheck.
        iChainCheckTimer.Interval = 10000000
        iChainCheckTimer.Enabled = False
    End Sub

    ''' <summary>Establishes the clipboard viewer.</summary>
    Public Sub Open()
        ' Me.Handle creates the window handle if it does not exist yet. SetClipboardViewer
        ' returns the previous head of the chain, which becomes iNextWindow.
        If Not iClipboardViewerOpenState Then
            'StartClipboardWatch
            iNextWindow = SetClipboardViewer(Me.Handle)
            iClipboardViewerOpenState = True

            If iUseClipboardChainCheck Then
                iChainCheckTimer.Start()
            End If
        End If
    End Sub
    'ClipboardViewer は、SetClipboardViewer によって WM_DRAWCLIPBOARD メッセージを受け取る
    'クリップボードAPIは、別のウィンドウが設定された場合、最新を常に優先する
    'https://docs.microsoft.com/ja-jp/windows/win32/dataxchg/clipboard-viewers

    ''' <summary>Close the clipboard viewer.</summary>
    Public Sub Close()
        If iClipboardViewerOpenState Then
            ' The timer stops first so that a Tick cannot run CheckChain, which calls Close
            ' and Open, in the middle of leaving the chain.
            iChainCheckTimer.Stop()

            'StopOpenClipboardWatch
            Dim lNextWin As IntPtr = GetClipboardViewer()
            ' ChangeClipboardChain is skipped only when the system reports no viewer at all.
            ' Otherwise this window is removed and the system links its predecessor to
            ' iNextWindow.
            If Not IntPtr.Equals(lNextWin, IntPtr.Zero) Then
                '自身がビューアのウィンドウとして先頭にある場合
                ChangeClipboardChain(Me.Handle, iNextWindow)
                ' Cleared so that a later Open takes its successor from a fresh
                ' SetClipboardViewer call, not from a stale handle.
                iNextWindow = IntPtr.Zero
            End If
            iClipboardViewerOpenState = False
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The base handler runs first for every message. The two clipboard messages are
        ' handled in addition to it and are not consumed.
        MyBase.WndProc(m)

        Select Case m.Msg

            ' WParam is the window leaving the chain and LParam is that window's successor. If
            ' the leaving window is this window's successor, its successor is linked in
            ' directly. Otherwise the message belongs further down the chain and is forwarded.
            Case WM_CHANGECBCHAIN
                '別のウィンドウの再設定時、次のビューアが削除された場合に実行
                If IntPtr.Equals(iNextWindow, m.WParam) Then
                    ' 如果被移除的窗口是接在本窗口之后的窗口,
                    ' 则将消息中指出的 接在本窗口之后的新窗口句柄 保存下来
                    iNextWindow = m.LParam
                Else
                    '被当作消息在链中传送,将消息传给 下一个 了解剪贴板变化的窗口
                    SendMessage(iNextWindow, m.Msg, m.WParam, m.LParam)
                End If

            ' The notification is forwarded before the Enabled check. A disabled viewer
            ' therefore still passes changes on to the viewers after it.
            Case WM_DRAWCLIPBOARD
                '開始されているクリップボードビューアの更新

                If Not IntPtr.Equals(iNextWindow, IntPtr.Zero) Then
                    '将 WM_DRAWCLIPBOARD 消息传送到下一个了解剪贴板变化的窗口
                    SendMessage(iNextWindow, m.Msg, m.WParam, m.LParam)
                End If

                If Not Enabled Then
                    '无效にされていれば以降の処理は行わずに終了する
                    Return
                End If

                ' The time is taken before waiting on the lock, so the item carries the time
                ' of the notification.
                Dim lTimestamp As Date = DateTime.Now
                Dim lClipboardItem As ClipboardItem

                'ロックを要求
                SyncLock Me.iClipboardViewerLock
                    Try

                        lClipboardItem = GetClipboardItem(lTimestamp)

                        ' ChangeClipboard is raised only when the content differs from the
                        ' last reported item, using the type-specific Equals.
                        ' iLastClipboardItem is updated after the event, so if a handler
                        ' throws, the item is not recorded.
                        If iLastClipboardItem Is Nothing OrElse Not iLastClipboardItem.Equals(lClipboardItem) Then
                            RaiseEvent ChangeClipboard(Me, lClipboardItem)
                            iLastClipboardItem = lClipboardItem
                        End If

                    Catch ex As Exception
                        ' Handler exceptions end up here as well. Resetting the last item
                        ' makes the next change always raise ChangeClipboard, even if it
                        ' equals the item reported before the error.
                        RaiseEvent GetClipboardError(Me, ex)
                        iLastClipboardItem = Nothing
                    End Try
                    '----------------------------------------------------
                    '処理（共有オブジェクトへのアクセス）
                    '----------------------------------------------------
                End SyncLock
                'ロックを解除
        End Select

    End Sub

    ''' <summary>Gets a value of the clipboard.</summary>
    ''' <param name="aTimestamp">The time which is used for individual.</param>
    ''' <returns>An object that represents the contents of the clipboard. Returns Null if the clipboard contains no data in a supported format at the time it is accessed (when GetClipboardItem is called).</returns>
    ''' <exception cref="Global.System.Exception">Exception base class.</exception>
    ''' <exception cref="global.ClipLister.NET.ClipboardViewerException">Clipboard data is not able to be acquired.</exception>
    ''' <exception cref="global.ClipLister.NET.ClipboardViewerNotSupportedException">Clipboard data is not supported.</exception>
    Public Function GetClipboardItem(ByVal aTimestamp As DateTime) As ClipboardItem
        Dim lDataObject As IDataObject = Nothing
        Dim lClipboardItem As ClipboardItem

        '呼出し元でエラーはExceptionで拾う
        '0.1秒毎に3回まで再試行
        For i As Integer = 0 To iRetryCount
            ' Clipboard.GetDataObject throws while another process holds the clipboard open.
            ' Each failure sleeps 100 ms, including the last one, so a clipboard that stays
            ' locked blocks this thread for about 400 ms before the method gives up.
            Try
                lDataObject = Clipboard.GetDataObject()
                Exit For
            Catch ex As Exception
                Thread.Sleep(iRetryWaitTime)
            End Try
        Next

        ' From here on the method never returns Nothing. A missing data object throws
        ' ClipboardViewerException, and an unknown format throws
        ' ClipboardViewerNotSupportedException.
        If lDataObject Is Nothing Then
            Throw New ClipboardViewerException()
        End If

        lClipboardItem = Nothing
        If lDataObject IsNot Nothing Then
            ' The first format present wins, in the order Text, Bitmap, FileDrop. Data that
            ' offers both text and a file list is recorded as text.
            Select Case True

                Case lDataObject.GetDataPresent(DataFormats.Text)
                    lClipboardItem = New ClipboardItemText()

                Case lDataObject.GetDataPresent(DataFormats.Bitmap)
                    lClipboardItem = New ClipboardItemBitmap()

                Case lDataObject.GetDataPresent(DataFormats.FileDrop)
                    lClipboardItem = New ClipboardItemFileDrop()

                Case Else
                    Throw New ClipboardViewerNotSupportedException()
            End Select

            ' The timestamp of the notification is passed on, so Timestamp comparers order
            ' items by when the change was seen.
            lClipboardItem.SetDataObject(lDataObject, aTimestamp)
        End If

        Return lClipboardItem

    End Function

    ''' <summary>Sets an item to the clipboard.</summary>
    ''' <param name="aClipboardItem">The ClipboardItem which you want to set.</param>
    ''' <exception cref="Global.System.Exception">Exception base class.</exception>
    Public Sub SetClipboardItem(ByVal aClipboardItem As ClipboardItem)
        Try
            ' Passing True to SetDataObject keeps the data on the clipboard after this process
            ' exits. Writing the clipboard also sends WM_DRAWCLIPBOARD to this window, so
            ' ChangeClipboard follows unless the item equals the last reported one. Failures,
            ' including a Nothing item, are reported through SetClipboardError and are not
            ' thrown.
            Clipboard.SetDataObject(aClipboardItem.GetDataObject, True)
        Catch ex As Exception
            RaiseEvent SetClipboardError(Me, ex)
        End Try
    End Sub

    ''' <summary>Clear the clipboard.</summary>
    ''' <exception cref="Global.System.Exception">Exception base class.</exception>
    Public Sub ClearClipboardItem()
        Try
            ' An empty DataObject has no supported format. The resulting notification
            ' therefore reaches GetClipboardError as ClipboardViewerNotSupportedException, and
            ' the last item is reset.
            Clipboard.SetDataObject(New DataObject(), True)
        Catch ex As Exception
            RaiseEvent SetClipboardError(Me, ex)
        End Try
    End Sub

    ''' <summary>Gets or sets the value to check ClipboardView in reconnected state.</summary>
    Public Property UseClipboardChainCheck() As Boolean
        Get
            Return iUseClipboardChainCheck
        End Get
        Set(ByVal aValue As Boolean)
            iUseClipboardChainCheck = aValue

            ' The timer changes only while the viewer is open. When closed, the flag is only
            ' stored, and Open starts the timer later.
            If iClipboardViewerOpenState Then
                If aValue Then
                    iChainCheckTimer.Start()
                Else
                    iChainCheckTimer.Stop()
                End If
            End If
        End Set
    End Property

    ''' <summary>Gets or sets the number of milliseconds that should elapse between ClipboardView status check.</summary>
    Public Property ClipboardChainCheckInterval() As Integer
        Get
            Return iChainCheckTimer.Interval()
        End Get
        Set(ByVal aValue As Integer)
            ' Timer.Interval rejects values of zero or less with ArgumentOutOfRangeException.
            iChainCheckTimer.Interval = aValue
        End Set
    End Property

    Private Sub iChainCheckTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles iChainCheckTimer.Tick

        Me.CheckChain()

    End Sub

    ''' <summary>Reconnect check for the clipboard viewer chain.</summary>
    ''' <remarks>This method calls special Windows API. Calling of Open() and Close() frequently, some systems cause a malfunction.</remarks>
    Public Sub CheckChain()
        If Not iClipboardViewerOpenState Then
            Return
        End If
        Try
            'Closed状態の再接続
            Dim lClipboardItem As ClipboardItem = Me.GetClipboardItem(DateTime.Now)

            ' If the current clipboard content differs from the last reported item, the viewer
            ' assumes it missed a notification because the chain dropped it. No event is
            ' raised here. If the last item is Nothing, any readable content counts as
            ' different.
            If lClipboardItem IsNot Nothing AndAlso Not lClipboardItem.Equals(Me.iLastClipboardItem) Then
                ' Close followed by Open puts this window back at the head of the chain.
                Me.Close()
                Me.Open()
            End If

        Catch ex1 As ClipboardViewerException
            ' A locked or unsupported clipboard skips this check until the next Tick.
            Exit Sub

        Catch ex2 As Exception
            Exit Sub

        End Try
    End Sub

    ''' <summary>Win API.</summary>
    <DllImport("user32.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function SetClipboardViewer(ByVal hWndNewViewer As IntPtr) As IntPtr
    End Function

    ''' <summary>Win API.</summary>
    <DllImport("user32.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function GetClipboardViewer() As IntPtr
    End Function

    ''' <summary>Win API.</summary>
    <DllImport("user32.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function ChangeClipboardChain(ByVal hWndRemove As IntPtr, ByVal hWndNewNext As IntPtr) As Integer
    End Function

    ''' <summary>Win API.</summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageA", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
    End Function

End Class
