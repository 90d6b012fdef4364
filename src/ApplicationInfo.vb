''' <summary>
''' Holds the application's user settings as one shared object that is loaded lazily from an XML
''' file and written back on demand. GetInstance reads the file once through XmlSerializer, which
''' fills the public read-write properties, and keeps the result in a shared field; if the read
''' fails, the field-initializer defaults stay in place. Save serializes the object it is called on
''' over that file, and Reload reads the file again and copies each value into the existing shared
''' object. Placement for the main and quick-view forms lives in nested FormStatus objects, and
''' GetHotKeyModifiers turns the hot-key flags into one modifier mask.
''' </summary>
Public Class ApplicationInfo
    '--------------------------------------------------------------------------------
    ' シングルトンパターンにする
    '--------------------------------------------------------------------------------
    Private Shared iApplicationInfo As ApplicationInfo

    ''' <summary>
    ''' Only the first call creates the object, and later calls return the same one, so a value set
    ''' through one caller is seen by every other caller until Reload or a restart.
    ''' </summary>
    Public Shared Function GetInstance() As ApplicationInfo

        If iApplicationInfo Is Nothing Then
            ' XMLRead never returns Nothing, because it substitutes a default object. After this
            ' line the shared field is set, and GetInstance does not read the file again.
            iApplicationInfo = XMLRead()
        End If

        Return iApplicationInfo
    End Function

    '--------------------------------------------------------------------------------
    ' コンストラクタ
    '--------------------------------------------------------------------------------
    Private Sub New()
        'iApplicationInfoはGetInstance以外からインスタンス化されない
    End Sub

    '--------------------------------------------------------------------------------
    ' XMLファイルへの読込・書込用関数
    '--------------------------------------------------------------------------------
    Private Shared Function XMLRead() As ApplicationInfo
        'NET Serializable
        Dim AInfo As ApplicationInfo = Nothing

        ' The two parts are concatenated with no separator inserted. XMLWrite builds the path with
        ' the same expression, so reads and writes target one file.
        Dim XMLPath As String = MyApplication.AppPath() + MyApplication.XMLFileName
        Dim FileInformation As New System.IO.FileInfo(XMLPath)
        ' A missing file skips deserialization and falls through to the default object below.
        If FileInformation.Exists = True Then
            Dim XMLSerializer As System.Xml.Serialization.XmlSerializer = Nothing
            Dim FileStream As System.IO.FileStream = Nothing
            Try
                XMLSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ApplicationInfo))
                ' Opened for reading only, so a read-only file is read too. A locked file fails
                ' here and falls back to defaults.
                FileStream = New System.IO.FileStream(XMLPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                ' The serializer builds a new ApplicationInfo and sets only the properties present
                ' in the XML. Properties missing from the file keep their field defaults; for
                ' example, a file without AutoSaveCount yields 10.
                AInfo = CType(XMLSerializer.Deserialize(FileStream), ApplicationInfo)
            Catch ex As Exception
                'NO process
            Finally
                ' Closing in Finally releases the file whether deserialization succeeded or threw,
                ' so a later Save can open it for writing.
                If FileStream IsNot Nothing Then
                    FileStream.Close()
                End If
            End Try
        End If

        'ファイルが見つからない場合新規作成
        If AInfo Is Nothing Then
            ' This is reached when the file is missing, unreadable or malformed, or when
            ' deserialization yields Nothing. Every setting then has the default given by its
            ' field initializer.
            AInfo = New ApplicationInfo
        End If

        Return AInfo
    End Function

    ''' <summary>
    ''' This method serializes Me rather than the shared field, so it writes whichever instance Save
    ''' was called on. Any exception is turned into a False result instead of propagating.
    ''' </summary>
    Private Function XMLWrite() As Boolean
        Dim ReturnValue As Boolean = True

        Dim XMLPath As String = MyApplication.AppPath() + MyApplication.XMLFileName

        Dim XMLSerializer As System.Xml.Serialization.XmlSerializer = Nothing
        Dim FileStream As System.IO.FileStream = Nothing
        Try
            XMLSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ApplicationInfo))
            ' FileMode.Create creates the file or truncates an existing one, so the new XML
            ' replaces the old content instead of being appended.
            FileStream = New System.IO.FileStream(XMLPath, System.IO.FileMode.Create)
            ' The serializer writes the public read-write properties, including the nested
            ' FormStatus objects, so a new public property is persisted without changes here.
            XMLSerializer.Serialize(FileStream, Me)
        Catch ex As Exception
            ReturnValue = False
        Finally
            If FileStream IsNot Nothing Then
                FileStream.Close()
            End If
        End Try

        Return ReturnValue
    End Function

    '--------------------------------------------------------------------------------
    ' 再読込用関数
    '--------------------------------------------------------------------------------
    Public Sub Reload()
        ' Values are copied into the shared instance rather than replacing it, so objects
        ' already obtained from GetInstance stay current. A new setting must be added here
        ' too. Otherwise Reload leaves its in-memory value untouched.
        Dim RAI As ApplicationInfo = XMLRead()
        ' RAI comes from XMLRead, so any setting the file lacks carries its default here and that
        ' default overwrites the current value. A missing file therefore resets every setting
        ' listed below to its default.
        With RAI
            iApplicationInfo.CloseIsMinimized = .CloseIsMinimized
            iApplicationInfo.ExitAlert = .ExitAlert
            iApplicationInfo.HotKeyCode = .HotKeyCode

            ' FormStatus members are copied one by one instead of swapping the nested objects. A
            ' FormStatus reference held elsewhere therefore sees the reloaded values.
            iApplicationInfo.MainFormStatus.Location = .MainFormStatus.Location
            iApplicationInfo.MainFormStatus.SaveLocation = .MainFormStatus.SaveLocation
            iApplicationInfo.MainFormStatus.Size = .MainFormStatus.Size
            iApplicationInfo.MainFormStatus.TopMost = .MainFormStatus.TopMost
            iApplicationInfo.MainFormStatus.SplitterDistance = .MainFormStatus.SplitterDistance

            iApplicationInfo.NotifyIconHistory = .NotifyIconHistory

            iApplicationInfo.QuickViewFormStatus.Location = .QuickViewFormStatus.Location
            iApplicationInfo.QuickViewFormStatus.SaveLocation = .QuickViewFormStatus.SaveLocation
            iApplicationInfo.QuickViewFormStatus.Size = .QuickViewFormStatus.Size
            iApplicationInfo.QuickViewFormStatus.TopMost = .QuickViewFormStatus.TopMost
            iApplicationInfo.QuickViewFormStatus.SplitterDistance = .QuickViewFormStatus.SplitterDistance

            iApplicationInfo.QuickViewMouseTransparentMode = .QuickViewMouseTransparentMode
            iApplicationInfo.QuickViewOpacity = .QuickViewOpacity

            iApplicationInfo.TextLength = .TextLength
            iApplicationInfo.UseExtraMode = .UseExtraMode
            iApplicationInfo.UseHotKey = .UseHotKey
            iApplicationInfo.UseHotKeyAlt = .UseHotKeyAlt
            iApplicationInfo.UseHotKeyCtrl = .UseHotKeyCtrl
            iApplicationInfo.UseHotKeyShift = .UseHotKeyShift
            iApplicationInfo.UseNotifyIcon = .UseNotifyIcon
            iApplicationInfo.WindowState = .WindowState

            iApplicationInfo.UseAutoSave = .UseAutoSave
            iApplicationInfo.UseAutoSaveText = .UseAutoSaveText
            iApplicationInfo.UseAutoSaveFileDrop = .UseAutoSaveFileDrop
            iApplicationInfo.UseAutoSaveBitmap = .UseAutoSaveBitmap
            iApplicationInfo.AutoSaveCount = .AutoSaveCount

            iApplicationInfo.UseClipboardChainCheck = .UseClipboardChainCheck
            iApplicationInfo.ClipboardChainCheckInterval = .ClipboardChainCheckInterval
        End With
        RAI = Nothing
    End Sub

    '--------------------------------------------------------------------------------
    ' 保存用関数
    '--------------------------------------------------------------------------------
    Public Function Save() As Boolean
        ' This writes to the same path GetInstance reads from. The caller gets False when the file
        ' could not be created or written.
        Return XMLWrite()
    End Function

    '--------------------------------------------------------------------------------
    ' 各プロパティクラス
    '--------------------------------------------------------------------------------
    Public Class FormStatus
        ''' <summary>
        ''' FormStatus is a plain value holder for one form's placement and applies nothing to a
        ''' form itself. The SaveLocation flag is stored next to Location, but nothing in this class
        ''' acts on it.
        ''' </summary>
        Private iSaveLocation As Boolean
        ''' <summary>
        ''' Point and Size are structures, so the getters return copies. To change one coordinate,
        ''' assign a whole new Point or Size to the property.
        ''' </summary>
        Private iLocation As System.Drawing.Point
        Private iSize As System.Drawing.Size
        Private iTopMost As Boolean
        Private iSplitterDistance As Integer

        Public Property SaveLocation() As Boolean
            Get
                Return iSaveLocation
            End Get
            Set(ByVal value As Boolean)
                iSaveLocation = value
            End Set
        End Property

        Public Property Location() As System.Drawing.Point
            Get
                Return iLocation
            End Get
            Set(ByVal value As System.Drawing.Point)
                iLocation = value
            End Set
        End Property

        Public Property Size() As System.Drawing.Size
            Get
                Return iSize
            End Get
            Set(ByVal value As System.Drawing.Size)
                iSize = value
            End Set
        End Property

        Public Property TopMost() As Boolean
            Get
                Return iTopMost
            End Get
            Set(ByVal value As Boolean)
                iTopMost = value
            End Set
        End Property

        Public Property SplitterDistance() As Integer
            Get
                Return iSplitterDistance
            End Get
            Set(ByVal value As Integer)
                iSplitterDistance = value
            End Set
        End Property
    End Class

    '--------------------------------------------------------------------------------
    ' 各プロパティ
    '--------------------------------------------------------------------------------

    Public Enum UseNotifyIconMode As Integer
        ''' <summary>
        ''' The members take the implicit values 0, 1 and 2, so a field that is never set means
        ''' None. XmlSerializer stores the member name, not the number.
        ''' </summary>
        None
        Minimized
        Always
    End Enum

    '■---全般
    Private iUseExtraMode As Boolean = False
    Public Property UseExtraMode() As Boolean
        Get
            Return iUseExtraMode
        End Get
        Set(ByVal value As Boolean)
            iUseExtraMode = value
        End Set
    End Property

    ''' <summary>
    ''' Protected fields are not serialized themselves; the XML goes through the public properties
    ''' that wrap them.
    ''' </summary>
    Protected iUseNotifyIcon As UseNotifyIconMode = UseNotifyIconMode.None
    ''' <summary>
    ''' The default is 20, and neither this field nor its property enforces a range.
    ''' </summary>
    Protected iNotifyIconHistory As Integer = 20
    Public Property UseNotifyIcon() As UseNotifyIconMode
        Get
            Return iUseNotifyIcon
        End Get
        Set(ByVal value As UseNotifyIconMode)
            iUseNotifyIcon = value
        End Set
    End Property
    Public Property NotifyIconHistory() As Integer
        Get
            Return iNotifyIconHistory
        End Get
        Set(ByVal value As Integer)
            iNotifyIconHistory = value
        End Set
    End Property

    'メインフォーム
    Private iMainFormStatus As New FormStatus
    ''' <summary>
    ''' Normal is the default until a saved value is read. The value is only stored here and applies
    ''' nothing to a window.
    ''' </summary>
    Protected iWindowState As System.Windows.Forms.FormWindowState = FormWindowState.Normal
    Protected iCloseIsMinimized As Boolean = False
    Protected iExitAlert As Boolean = False
    ''' <summary>
    ''' The default is 50, and the setter accepts any integer, including zero or negatives.
    ''' </summary>
    Private iTextLength As Integer = 50

    Public Property MainFormStatus() As FormStatus
        Get
            Return iMainFormStatus
        End Get
        Set(ByVal value As FormStatus)
            iMainFormStatus = value
        End Set
    End Property
    Public Property WindowState() As System.Windows.Forms.FormWindowState
        Get
            Return iWindowState
        End Get
        Set(ByVal value As System.Windows.Forms.FormWindowState)
            iWindowState = value
        End Set
    End Property
    Public Property CloseIsMinimized() As Boolean
        Get
            Return iCloseIsMinimized
        End Get
        Set(ByVal value As Boolean)
            iCloseIsMinimized = value
        End Set
    End Property
    Public Property ExitAlert() As Boolean
        Get
            Return iExitAlert
        End Get
        Set(ByVal value As Boolean)
            iExitAlert = value
        End Set
    End Property
    Public Property TextLength() As Integer
        Get
            Return iTextLength
        End Get
        Set(ByVal value As Integer)
            iTextLength = value
        End Set
    End Property

    '簡易表示モード
    Private iQuickViewFormStatus As New FormStatus
    ''' <summary>
    ''' The default is 70. It is kept as an integer, and no range or conversion is applied here.
    ''' </summary>
    Private iQuickViewOpacity As Integer = 70
    Private iQuickViewMouseTransparentMode As Boolean = False

    Public Property QuickViewFormStatus() As FormStatus
        Get
            Return iQuickViewFormStatus
        End Get
        Set(ByVal value As FormStatus)
            iQuickViewFormStatus = value
        End Set
    End Property
    Public Property QuickViewOpacity() As Integer
        Get
            Return iQuickViewOpacity
        End Get
        Set(ByVal value As Integer)
            iQuickViewOpacity = value
        End Set
    End Property
    Public Property QuickViewMouseTransparentMode() As Boolean
        Get
            Return iQuickViewMouseTransparentMode
        End Get
        Set(ByVal value As Boolean)
            iQuickViewMouseTransparentMode = value
        End Set
    End Property

    'ホットキー
    Private iUseHotKey As Boolean = False
    ''' <summary>
    ''' The defaults describe Ctrl+Shift+C with UseHotKey off, so no hot key is in use until it is
    ''' enabled.
    ''' </summary>
    Private iUseHotKeyShift As Boolean = True
    Private iUseHotKeyCtrl As Boolean = True
    Private iUseHotKeyAlt As Boolean = False
    Private iHotKeyCode As Keys = Keys.C

    Public Property UseHotKey() As Boolean
        Get
            Return iUseHotKey
        End Get
        Set(ByVal value As Boolean)
            iUseHotKey = value
        End Set
    End Property
    Public Property UseHotKeyShift() As Boolean
        Get
            Return iUseHotKeyShift
        End Get
        Set(ByVal value As Boolean)
            iUseHotKeyShift = value
        End Set
    End Property
    Public Property UseHotKeyCtrl() As Boolean
        Get
            Return iUseHotKeyCtrl
        End Get
        Set(ByVal value As Boolean)
            iUseHotKeyCtrl = value
        End Set
    End Property
    Public Property UseHotKeyAlt() As Boolean
        Get
            Return iUseHotKeyAlt
        End Get
        Set(ByVal value As Boolean)
            iUseHotKeyAlt = value
        End Set
    End Property
    Public Property HotKeyCode() As Keys
        Get
            Return iHotKeyCode
        End Get
        Set(ByVal value As Keys)
            iHotKeyCode = value
        End Set
    End Property

    '保存用の数値を返す（フォーム側の責務)
    Public Function GetHotKeyModifiers() As manalyLibrary.HotKey.Modifiers
        ' The mask starts at zero, so with all three flags off the result carries no modifier
        ' bits. UseHotKey and HotKeyCode are not consulted here.
        Dim retModifiers As manalyLibrary.HotKey.Modifiers = Nothing
        If iUseHotKeyShift = True Then
            ' Each flag ORs in its own bit independently. With the defaults, Shift and Ctrl are
            ' on, so the result is SHIFT Or CONTROL.
            retModifiers = retModifiers Or manalyLibrary.HotKey.Modifiers.SHIFT
        End If
        If iUseHotKeyCtrl = True Then
            retModifiers = retModifiers Or manalyLibrary.HotKey.Modifiers.CONTROL
        End If
        If iUseHotKeyAlt = True Then
            retModifiers = retModifiers Or manalyLibrary.HotKey.Modifiers.ALT
        End If
        Return retModifiers
    End Function

    '自動保存モード
    Protected iUseAutoSave As Boolean = False
    Protected iUseAutoSaveText As Boolean = True
    Protected iUseAutoSaveFileDrop As Boolean = False
    Protected iUseAutoSaveBitmap As Boolean = False

    Protected iAutoSaveCount As Integer = 10 '-1は無制限を示す(通常時は10)

    Public Property UseAutoSave() As Boolean
        Get
            Return iUseAutoSave
        End Get
        Set(ByVal value As Boolean)
            iUseAutoSave = value
        End Set
    End Property
    Public Property UseAutoSaveText() As Boolean
        Get
            Return iUseAutoSaveText
        End Get
        Set(ByVal value As Boolean)
            iUseAutoSaveText = value
        End Set
    End Property
    Public Property UseAutoSaveFileDrop() As Boolean
        Get
            Return iUseAutoSaveFileDrop
        End Get
        Set(ByVal value As Boolean)
            iUseAutoSaveFileDrop = value
        End Set
    End Property
    Public Property UseAutoSaveBitmap() As Boolean
        Get
            Return iUseAutoSaveBitmap
        End Get
        Set(ByVal value As Boolean)
            iUseAutoSaveBitmap = value
        End Set
    End Property
    Public Property AutoSaveCount() As Integer
        Get
            Return iAutoSaveCount
        End Get
        Set(ByVal value As Integer)
            ' Any negative input collapses to -1; for example, -5 is stored as -1, so -1 is the
            ' only negative value held. Zero and positive values pass through unchanged. Values
            ' read from XML also pass through this setter during deserialization.
            If value < 0 Then
                iAutoSaveCount = -1
            Else
                iAutoSaveCount = value
            End If
        End Set
    End Property

    '確認処理
    Protected iUseClipboardChainCheck As Boolean = True
    ''' <summary>
    ''' The default is 10000000, and neither this field nor its property performs a range check or
    ''' unit conversion.
    ''' </summary>
    Protected iClipboardChainCheckInterval As Integer = 10000000


    Public Property UseClipboardChainCheck() As Boolean
        Get
            Return iUseClipboardChainCheck
        End Get
        Set(ByVal value As Boolean)
            iUseClipboardChainCheck = value
        End Set
    End Property
    Public Property ClipboardChainCheckInterval() As Integer
        Get
            Return iClipboardChainCheckInterval
        End Get
        Set(ByVal value As Integer)
            iClipboardChainCheckInterval = value
        End Set
    End Property
End Class
