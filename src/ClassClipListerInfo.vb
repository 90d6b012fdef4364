''' <summary>
''' Holds the application's settings (tray-icon mode, history count, window state, size and
''' position, close and exit behaviour, and a text length) and saves or loads them as XML at
''' XMLFilePath. XMLWrite serializes this instance whole. XMLRead deserializes a fresh instance and
''' copies its values into this one, so XMLFilePath must be set before either call. Both report
''' failure through a False result.
''' </summary>
Public Class ClassClipListerInfo
  Public Enum UseNotifyIconMode
    None = 0
    Minimized = 1
    Always = 2
  End Enum

  ' Windows.NotifyIcon.ContextMenu を使うか否か.
  Private _useNotifyIcon As UseNotifyIconMode = UseNotifyIconMode.None
  ' 記憶する個数
  Private _notifyIconHistory As Integer = 20

  ' ウィンドウステータス.WindowState
  Private _windowState As System.Windows.Forms.FormWindowState = FormWindowState.Normal
  ' ウィンドウステータス.Size
  Private _windowSize As New Size
  ' ウィンドウステータス.Location
  Private _windowLocation As New Point
  Private _closeIsMinimized As Boolean = False
  Private _exitAlert As Boolean = False

  Private _textLength As Integer = 0
  Private _xmlFilePath As String = ""

  ''' <summary>
  ''' XmlSerializer needs a public parameterless constructor to build the instance that XMLRead
  ''' copies from.
  ''' </summary>
  Public Sub New()
  End Sub

  ' Windows.NotifyIcon.ContextMenu を使うか否か.
  Public Property UseNotifyIcon() As UseNotifyIconMode
    Get
      Return _useNotifyIcon
    End Get
    Set(ByVal Value As UseNotifyIconMode)
      _useNotifyIcon = Value
    End Set
  End Property

  ' 記憶する個数
  Public Property NotifyIconHistory() As Integer
    Get
      Return _notifyIconHistory
    End Get
    Set(ByVal Value As Integer)
      _notifyIconHistory = Value
    End Set
  End Property

  ' ウィンドウステータス.WindowState
  Public Property WindowState() As System.Windows.Forms.FormWindowState
    Get
      Return _windowState
    End Get
    Set(ByVal Value As System.Windows.Forms.FormWindowState)
      _windowState = Value
    End Set
  End Property

  ' ウィンドウステータス.Size
  Public Property WindowSize() As Size
    Get
      Return _windowSize
    End Get
    Set(ByVal Value As Size)
      _windowSize = Value
    End Set
  End Property

  ' ウィンドウステータス.Location
  Public Property WindowLocation() As Point
    Get
      Return _windowLocation
    End Get
    Set(ByVal Value As Point)
      _windowLocation = Value
    End Set
  End Property

  ' 閉じるボタンで最小化
  Public Property CloseIsMinimized() As Boolean
    Get
      Return _closeIsMinimized
    End Get
    Set(ByVal Value As Boolean)
      _closeIsMinimized = Value
    End Set
  End Property

  ' 終了前に警告を出す
  Public Property ExitAlert() As Boolean
    Get
      Return _exitAlert
    End Get
    Set(ByVal Value As Boolean)
      _exitAlert = Value
    End Set
  End Property

  Public Property TextLength() As Integer
    Get
      Return _textLength
    End Get
    Set(ByVal Value As Integer)
      _textLength = Value
    End Set
  End Property

  ''' <summary>
  ''' XmlIgnore keeps the path out of the saved XML, and XMLRead does not copy it, so the caller
  ''' must set it each run before reading or writing.
  ''' </summary>
  <System.Xml.Serialization.XmlIgnore()> _
  Public Property XMLFilePath() As String
    Get
      Return _xmlFilePath
    End Get
    Set(ByVal Value As String)
      _xmlFilePath = Value
    End Set
  End Property

  '----------------------------------------------------------------------------
  Public Function XMLRead() As Boolean
    ' ファイルの存在チェック
    Dim fileInfo As New System.IO.FileInfo(_xmlFilePath)
    Dim ret As Boolean = True

    ' なければ初期値を返す
    If fileInfo.Exists = False Then
      ' A missing file is not treated as an error. Every field keeps its default, and the False
      ' result tells the caller that nothing was loaded.
      Return False
    End If

    ' XMLファイルを読む
    Dim fs As System.IO.FileStream = Nothing
    Try
      Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(ClassClipListerInfo))

      ' 読み込むXMLファイルを開く.
      fs = New System.IO.FileStream(_xmlFilePath, System.IO.FileMode.Open)

      ' A malformed file throws here, before any copying starts, so a failed read leaves every
      ' field as it was.
      Dim obj As ClassClipListerInfo = serializer.Deserialize(fs)
      If IsNothing(obj) = False Then
        ' コピー
        With obj
          UseNotifyIcon = .UseNotifyIcon
          WindowLocation = .WindowLocation
          WindowSize = .WindowSize
          WindowState = .WindowState
          ' The history count is clamped to 0..99 whatever the file holds: 150 becomes 99, -5
          ' becomes 0, and 20 stays 20.
          Select Case .NotifyIconHistory
            Case Is > 99
              NotifyIconHistory = 99
            Case Is < 0
              NotifyIconHistory = 0
            Case Else
              NotifyIconHistory = .NotifyIconHistory
          End Select
          CloseIsMinimized = .CloseIsMinimized
          ExitAlert = .ExitAlert
          TextLength = .TextLength
        End With
      End If
    Catch e As Exception
      ' Any read or parse error surfaces only as the False result.
      ret = False
    Finally
      ' 確実にXMLファイルを閉じる.
      If IsNothing(fs) = False Then
        fs.Close()
      End If
    End Try

    Return ret
  End Function


  Public Function XMLWrite() As Boolean
    Dim ret As Boolean = True
    Dim fs As System.IO.FileStream = Nothing
    Try
      'XmlSerializerオブジェクトを作成
      Dim serializer As _
        New System.Xml.Serialization.XmlSerializer(GetType(ClassClipListerInfo))

      ' FileMode.Create replaces an existing file, so the XML holds only the current values.
      fs = New System.IO.FileStream(_xmlFilePath, System.IO.FileMode.Create)
      'シリアル化し、XMLファイルに保存する
      serializer.Serialize(fs, Me)
    Catch e As System.Exception
      ret = False
    Finally
      ' 確実にXMLファイルを閉じる.
      If IsNothing(fs) = False Then
        fs.Close()
      End If
    End Try
    Return ret
  End Function

End Class
