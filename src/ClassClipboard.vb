' Watches the clipboard by polling and reports each new content as a ClassClipboardItem. On every
' tick of its timer, ClassClipboard calls GetClipboardValue, which snapshots text, a bitmap or a
' file-drop list into a new item. Compare checks that item against the last stored one, and only
' when they differ is Change raised and the new item kept. ClassClipboardItem holds one snapshot
' with its type, capture time and, for bitmaps, an MD5 hex string used for comparison. It can turn
' the snapshot back into a DataObject that SetClipboardValue puts onto the clipboard. Polling
' starts only once TimerEnabled is set.
Option Explicit On

''' <summary>
''' One captured clipboard value. ValueType decides how Value is read: a String, a Bitmap, or a
''' Collection of path strings for IsFile.
''' </summary>
Public Class ClassClipboardItem
  Public Enum EnumValueType
    IsEmpty
    IsUnknown
    IsString
    IsImage
    IsFile
  End Enum

  Private _valueType As EnumValueType = EnumValueType.IsEmpty
  Private _value As Object = Nothing
  Private _valueTime As Date
  Private _textMaxLength As Integer = 0
  Private _hashString As String = ""

  Public Sub New()
    Clear()
  End Sub

  Public Sub Clear()
    _value = Nothing
    _valueType = EnumValueType.IsEmpty
    GC.Collect()
  End Sub

  Public Property Value() As Object
    Get
      Return _value
    End Get
    Set(ByVal Value As Object)
      ' Only Nothing resets the type. A real value leaves ValueType untouched, so callers set
      ' Value first and ValueType after, as GetClipboardValue does. Every assignment also stamps
      ' ValueTime with the current time.
      If Value Is Nothing Then
        _valueType = EnumValueType.IsEmpty
      End If
      _value = Value
      ValueTime = Now()
    End Set
  End Property

  Public Property ValueType() As EnumValueType
    Get
      ValueType = _valueType
    End Get
    Set(ByVal Value As EnumValueType)
      _valueType = Value
    End Set
  End Property

  Public Property ValueTime() As Date
    Get
      ValueTime = _valueTime
    End Get
    Set(ByVal Value As Date)
      _valueTime = Value
    End Set
  End Property

  Public Function ShortText() As String
    Dim ret As String = String.Empty

    Select Case _valueType
      Case EnumValueType.IsString
        ' -----------------------------------------------------------------------
        If _value Is Nothing Then
          ret = ""
        ElseIf _textMaxLength > 0 And _value.Length > _textMaxLength Then
          ret = _value.Substring(0, _textMaxLength) & " .."
        Else
          ret = CType(_value, String)
        End If

      Case EnumValueType.IsImage
        ' -----------------------------------------------------------------------
        ret = "< value is Image >"

      Case EnumValueType.IsFile
        ' -----------------------------------------------------------------------
        ret = "< value is File >"

      Case Else
        ' その他
        ' -----------------------------------------------------------------------
        ret = String.Empty
    End Select

    Return ret
  End Function

  Public Function [Text]() As String
    Dim ret As String = String.Empty
    Dim fname As String

    Select Case _valueType
      Case EnumValueType.IsString
        ' -----------------------------------------------------------------------
        ret = CType(_value, String)

      Case EnumValueType.IsImage
        ' -----------------------------------------------------------------------
        ret = String.Empty

      Case EnumValueType.IsFile
        ' -----------------------------------------------------------------------
        For Each fname In CType(_value, IEnumerable)
          ret += fname + vbCrLf
        Next

      Case Else
        ' その他
        ' -----------------------------------------------------------------------
        ret = String.Empty
    End Select

    Return ret
  End Function

  Public Property TextMaxLength() As Integer
    Get
      Return _textMaxLength
    End Get
    Set(ByVal Value As Integer)
      _textMaxLength = Value
    End Set
  End Property

  Public Property HashString() As String
    Get
      Return _hashString
    End Get
    Set(ByVal Value As String)
      _hashString = Value
    End Set
  End Property

  Public Overrides Function ToString() As String
    Return ShortText()
  End Function

  Public Function GetDataObject() As DataObject
    Select Case _valueType
      Case ClassClipboardItem.EnumValueType.IsString
        Return New DataObject(DataFormats.Text, _value)

      Case ClassClipboardItem.EnumValueType.IsImage
        Return New DataObject(DataFormats.Bitmap, _value)

      Case ClassClipboardItem.EnumValueType.IsFile
        ' Paths that no longer exist as a file or folder are dropped, so the FileDrop data lists
        ' only existing entries. The array grows by one slot per kept path.
        If _value.Count > 0 Then
          Dim ret(0) As String
          Dim fileLength As Integer = 0
          Dim fname As String
          For Each fname In CType(_value, IEnumerable)
            ' ファイル名存在確認
            Dim fileInfo As New System.IO.FileInfo(fname)
            If fileInfo.Exists Then
              ReDim Preserve ret(fileLength)
              ret(fileLength) = fname
              fileLength += 1
            Else
              ' ディレクトリ存在確認
              Dim dirInfo As New System.IO.DirectoryInfo(fname)
              If dirInfo.Exists Then
                ReDim Preserve ret(fileLength)
                ret(fileLength) = fname
                fileLength += 1
              End If
            End If
            fileInfo = Nothing
          Next

          If fileLength > 0 Then
            Return New DataObject(DataFormats.FileDrop, ret)
          Else
            ' どのファイルも存在しなかった.
            Return New DataObject(DataFormats.Text, Text())
          End If

        Else
          ' An empty file list, and any empty or unknown item, yields Nothing, so callers must
          ' check the result.
          Return Nothing
        End If

      Case Else
        Return Nothing
    End Select
  End Function

End Class

Public Class ClassClipboard
  Implements IDisposable

  Public Event Change(ByVal sender As ClassClipboard, ByVal value As ClassClipboardItem)

  Public Const DefaultInterval As Integer = 100

  ''' <summary>
  ''' Declared WithEvents, so assigning a new Timer in Clear moves the Tick handler onto it.
  ''' </summary>
  WithEvents TimerClipCheck As System.Windows.Forms.Timer
  Private _classClipboardItem As ClassClipboardItem
  Private _textMaxLength As Integer = 0

  Public Sub New()
    Clear()
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    TimerClipCheck.Dispose()
  End Sub

  Public Sub Clear()
    TimerClipCheck = New System.Windows.Forms.Timer
    TimerClipCheck.Enabled = False
    TimerClipCheck.Interval = DefaultInterval
    _classClipboardItem = New ClassClipboardItem
  End Sub

  Public ReadOnly Property Item() As ClassClipboardItem
    Get
      Return _classClipboardItem
    End Get
  End Property

  Public Function GetClipboardValue(Optional ByVal ErrCnt As Integer = 0) As ClassClipboardItem
    ' The timer is paused while reading so that no Tick starts another read in the meantime. The
    ' saved state is restored before returning.
    Dim isEnable As Boolean = TimerClipCheck.Enabled
    TimerClipCheck.Enabled = False

    Dim ret As New ClassClipboardItem
    Dim cbdata As IDataObject = Nothing
    Try
      cbdata = Clipboard.GetDataObject
    Catch ex As Exception
      ' Up to three retries follow a failed read. If all of them fail, cbdata stays Nothing and
      ' the item comes back as IsEmpty.
      If ErrCnt < 3 Then
        ' The timer is set back first, as the retry reads and restores it itself.
        TimerClipCheck.Enabled = isEnable
        Return GetClipboardValue(ErrCnt + 1)
      End If

    End Try
    If cbdata IsNot Nothing Then
      ' -----------------------------------------------------------------------
      ' テキストの場合
      ' -----------------------------------------------------------------------
      With cbdata
        ' Select Case True tests the formats in order. Content offered as both text and bitmap is
        ' captured as text, and a bitmap wins over a file list.
        Select Case True
          Case _
            .GetDataPresent(DataFormats.Text)
            ret.Value = cbdata.GetData(DataFormats.Text)
            ret.ValueType = ClassClipboardItem.EnumValueType.IsString
          Case _
            .GetDataPresent(DataFormats.Bitmap)
            ret.Value = cbdata.GetData(DataFormats.Bitmap)
            ret.ValueType = ClassClipboardItem.EnumValueType.IsImage
            ' Bitmaps are compared by this hash rather than by reference, because each read yields
            ' a new Bitmap object.
            ret.HashString = GetHashString(CType(ret.Value, Bitmap))
          Case _
            .GetDataPresent(DataFormats.FileDrop)
            Dim filesAL As New Collection
            Dim fileItem As String
            Dim files() As String = CType(cbdata.GetData(DataFormats.FileDrop), String())

            If files Is Nothing Then
              filesAL = Nothing
            Else
              For Each fileItem In files
                filesAL.Add(fileItem)
              Next
            End If

            ' The String array is copied into a Collection, which Compare, Text and GetDataObject
            ' iterate. A missing array leaves Value as Nothing, and so IsEmpty below.
            ret.Value = filesAL
            ret.ValueType = ClassClipboardItem.EnumValueType.IsFile
          Case Else
            ret.ValueType = ClassClipboardItem.EnumValueType.IsUnknown
        End Select
      End With
      cbdata = Nothing
    End If
    If ret.Value Is Nothing Then
      ret.ValueType = ClassClipboardItem.EnumValueType.IsEmpty
    End If

    ' Each snapshot takes the watcher's current limit, so ShortText truncates at the value that
    ' was set when the item was taken.
    ret.TextMaxLength = TextMaxLength

    TimerClipCheck.Enabled = isEnable
    Return ret
  End Function

  Public Function SetClipboardValue(ByVal aNewValue As DataObject) As Boolean

    Dim isEnable As Boolean = TimerClipCheck.Enabled
    TimerClipCheck.Enabled = False

    Dim ret As Boolean = True

    Try
      ' With the copy flag True, the data stays on the clipboard after this process exits. The
      ' next Tick reads it back and raises Change if it differs from the stored item.
      System.Windows.Forms.Clipboard.SetDataObject(aNewValue, True)
    Catch ex As System.Exception
      ret = False
    End Try

    TimerClipCheck.Enabled = isEnable

    Return ret
  End Function

  Public Property TimerEnabled() As Boolean
    Get
      Return TimerClipCheck.Enabled
    End Get
    Set(ByVal Value As Boolean)
      TimerClipCheck.Enabled = Value
    End Set
  End Property
  Public Property TimerInterval() As Integer
    Get
      Return TimerClipCheck.Interval
    End Get
    Set(ByVal Value As Integer)
      TimerClipCheck.Interval = Value
    End Set
  End Property

  ' テキストの長さがこの値を超えるとき、その値で切り取った値が返される.
  Public Property TextMaxLength() As Integer
    Get
      Return _textMaxLength
    End Get
    Set(ByVal Value As Integer)
      _textMaxLength = Value
    End Set
  End Property

  Private Sub TimerClipCheck_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerClipCheck.Tick
    ' Timer でクリップボードを参照している間に、ユーザーは ClassClipboardItem を
    ' 変更してはならない.
    SyncLock Me
      ' After this line the timer is off, so the nested GetClipboardValue saves and restores
      ' False. The outer state comes back only at the end, after the Change handlers have run.
      Dim isEnable As Boolean = TimerClipCheck.Enabled
      TimerClipCheck.Enabled = False

      If IsNothing(_classClipboardItem) Then _classClipboardItem = New ClassClipboardItem
      Dim cbi As ClassClipboardItem = GetClipboardValue()

      If Compare(_classClipboardItem, cbi) Then
        ' The unchanged read is dropped; a bitmap read anew is released at once.
        If TypeOf cbi.Value Is IDisposable Then CType(cbi.Value, IDisposable).Dispose()
        cbi.Clear()
        cbi = Nothing
      Else
        ' 値が変更されていた場合、イベントを発生する.
        RaiseEvent Change(Me, cbi)
        _classClipboardItem = cbi
      End If

      TimerClipCheck.Enabled = isEnable
    End SyncLock
  End Sub

  Public Function Compare(ByVal aValue As ClassClipboardItem, ByVal aNewValue As ClassClipboardItem) As Boolean
    ' 型が一致しない場合は、比較の必要なし.
    If aValue.ValueType <> aNewValue.ValueType Then
      Return False
    End If

    Select Case aValue.ValueType
      Case ClassClipboardItem.EnumValueType.IsString
        ' -----------------------------------------------------------------------
        If aValue.Value = aNewValue.Value Then
          Return True
        Else
          Return False
        End If
      Case ClassClipboardItem.EnumValueType.IsImage
        ' -----------------------------------------------------------------------
        If aValue.HashString = aNewValue.HashString Then
          Return True
        Else
          Return False
        End If
      Case ClassClipboardItem.EnumValueType.IsFile
        ' -----------------------------------------------------------------------
        If aValue.Value.Count = aNewValue.Value.Count Then
          Dim oldPath As String
          Dim found As Boolean
          For Each oldPath In aValue.Value
            found = False
            For Each newPath As String In aNewValue.Value
              If oldPath = newPath Then
                found = True
                Exit For
              End If
            Next
            If found = False Then
              Return False
            End If
          Next
          Return True
        Else
          Return False
        End If

      ' Two empty or two unknown items count as equal, so an empty clipboard raises Change only on
      ' the first tick that sees it.
      Case Else
        ' -----------------------------------------------------------------------
        Return True
    End Select
  End Function

  Protected Function GetHashString(ByVal aBitmap As System.Drawing.Bitmap) As String
    '画像をバイト配列に変換する
    Dim ms As New System.IO.MemoryStream()
    ' The bitmap is encoded as BMP in memory, and that byte stream is hashed. The 16-byte MD5
    ' digest becomes 32 upper-case hex characters through the X2 format.
    aBitmap.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
    Dim imgBin As Byte() = ms.ToArray()
    'MD5のハッシュ値を求める
    Dim md5 As System.Security.Cryptography.MD5CryptoServiceProvider = _
      New System.Security.Cryptography.MD5CryptoServiceProvider()
    Dim bs As Byte() = md5.ComputeHash(imgBin)
    'Byte配列を文字列に変換する
    Dim result As New System.Text.StringBuilder(bs.Length)
    Dim i As Integer
    For i = 0 To bs.Length - 1
      result.Append(bs(i).ToString("X2"))
    Next i
    Return result.ToString
  End Function

End Class
