Option Strict On

Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>Represents the clipboard data structure.</summary>
Public Class ClipboardItem
    Implements IDisposable

    ' --- field ---
    Protected iItem As IDataObject
    ''' <summary>
    ''' Set on every SetDataObject call. TimestampComparer sorts by this value.
    ''' </summary>
    Protected iTimestamp As DateTime
    ''' <summary>
    ''' SetDataObject resets this to 1. Raising it for repeated copies is left to the caller
    ''' through the Count setter.
    ''' </summary>
    Protected iCount As Integer

    ' --- constant ---
    Public Const HistoryDirectoryName As String = ""

    ''' <summary>
    ''' Leaves iItem as Nothing, so IsEmpty is true until SetDataObject is called.
    ''' </summary>
    Public Sub New()
        ' 何もしていない

    End Sub

    Public Sub New(ByVal aItem As IDataObject)
        Me.SetDataObject(aItem)
    End Sub

    Public Sub New(ByVal aItem As IDataObject, ByVal aTimestamp As DateTime)
        Me.SetDataObject(aItem, aTimestamp)
    End Sub

    ''' <summary>
    ''' The base type holds nothing to release. ClipboardItemBitmap overrides this to dispose
    ''' its image.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' 何もしていない() 
    End Sub

    ''' <summary>Returns a String that represents the current ClipboardItem.</summary>
    ''' <returns>A String that represents the current ClipboardItem.</returns>
    Public Overrides Function ToString() As String
        Return "<Not Supported>"
    End Function


    ''' <summary>Gets a data object of the item.</summary>
    ''' <returns>A data object of the item.</returns>
    Public Overridable Function GetDataObject() As IDataObject
        Return Me.iItem
    End Function

    ''' <summary>Sets a data object of the item.</summary>
    ''' <param name="aItem">The IDataObject which you want to set.</param>
    Public Sub SetDataObject(ByVal aItem As IDataObject)
        ' Uses the current time. Overloads with a timestamp let the caller keep the time of
        ' the clipboard notification.
        Me.SetDataObject(aItem, Date.Now)
    End Sub

    ''' <summary>Sets a data object of the item.</summary>
    ''' <param name="aItem">The IDataObject which you want to set.</param>
    ''' <param name="aTimestamp">The IDateTime which you want to set.</param>
    Public Sub SetDataObject(ByVal aItem As IDataObject, ByVal aTimestamp As DateTime)
        ' --- item ---
        Me.iItem = aItem
        Me.iTimestamp = aTimestamp
        Me.iCount = 1

        ' The base fields are assigned before the override runs, so DoSetDataObject can rely
        ' on iItem and Count already being set.
        Me.DoSetDataObject(aItem, aTimestamp)
    End Sub

    ''' <summary>Gets a text of the item.</summary>
    Public Overridable ReadOnly Property Text() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>Gets short text of the item.</summary>
    Public Overridable ReadOnly Property ShortText() As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>Gets an Image of the item.</summary>
    Public Overridable ReadOnly Property Image() As System.Drawing.Image
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>Gets a file drop list of the item.</summary>
    Public Overridable ReadOnly Property FileDrop() As String()
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>Gets a type of the item.</summary>
    Public Overridable ReadOnly Property Type() As ItemType
        Get
            Return ItemType.Unknown
        End Get
    End Property

    ''' <summary>Gets a timestamp of the item.</summary>
    Public ReadOnly Property Timestamp() As DateTime
        Get
            Return Me.iTimestamp
        End Get
    End Property

    ''' <summary>Gets the value of count.</summary>
    Public Property Count() As Integer
        Get
            Return Me.iCount
        End Get
        Set(ByVal aValue As Integer)
            Me.iCount = aValue
        End Set
    End Property

    ''' <summary>Sets ClipboardItem.</summary>
    ''' <param name="aItem">The IDataObject which you want to set.</param>
    ''' <param name="aTimestamp">The IDateTime which you want to set.</param>
    Protected Overridable Sub DoSetDataObject(ByVal aItem As IDataObject, ByVal aTimestamp As DateTime)
        ' 何もしていない

    End Sub

    ''' <summary>Save text content to file.</summary>
    ''' <param name="aSavePath">File path to save content.</param>
    ''' <remarks>The default implementation always throws Exception.</remarks>
    Public Overridable Sub Save(ByVal aSavePath As String)
        ' Save, DefaultExt, Filter and HistoryDirectory throw in the base type. Only the three
        ' subclasses support saving.
        Throw New Exception("このアイテムは、ファイル保存をサポートしていません。")
    End Sub

    ''' <summary>default file extension.</summary>
    ''' <remarks>The default implementation always throws Exception.</remarks>
    Public Overridable Function DefaultExt() As String
        Throw New Exception("このアイテムは、ファイル保存をサポートしていません。")
    End Function

    ''' <summary>Returns file type filter string.</summary>
    ''' <remarks>The default implementation always throws Exception.</remarks>
    Public Overridable Function Filter() As String
        Throw New Exception("このアイテムは、ファイル保存をサポートしていません。")
    End Function

    ''' <summary>Gets the history directory.</summary>
    ''' <returns>The history directory.</returns>
    ''' <remarks>The default implementation always throws Exception.</remarks>
    Public Overridable Function HistoryDirectory() As String
        Throw New Exception("このアイテムは、ファイル保存をサポートしていません。")
    End Function

    ''' <summary>Determines whether this instance and a specified object, which must also be a ClipboardItem object, have the same value.</summary>
    ''' <param name="obj">An ClipboardItem to compare to this instance.</param>
    ''' <returns>Returns true if the Types and Timestamps are the same; otherwise, false. Also, if obj is null (Nothing), the method returns false.</returns>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim lResult As Boolean = False
        If obj Is Nothing Then
            lResult = False
        ElseIf TypeOf obj Is ClipboardItem Then
            ' Compares the wrapped data objects with their own Equals. Subclasses replace this
            ' with a comparison of the content.
            lResult = Me.iItem.Equals(CType(obj, ClipboardItem).GetDataObject)
        Else
            lResult = False
        End If

        Return lResult

    End Function

    ''' <summary>Determines whether a specified object is equal to another specified object.</summary>
    ''' <param name="objA">The first object to compare.</param>
    ''' <param name="objB">The second object to compare.</param>
    ''' <returns>Returns true if objA and objB represent the same ClipboardItem object; otherwise, false.</returns>
    Public Overloads Shared Function Equals(ByVal objA As Object, ByVal objB As Object) As Boolean
        ' Unlike Object.Equals, two Nothing arguments return False here. Otherwise the
        ' instance Equals of whichever argument is not Nothing decides.
        Dim lResult As Boolean = False
        If objA IsNot Nothing Then
            lResult = objA.Equals(objB)
        ElseIf objB IsNot Nothing Then
            lResult = objB.Equals(objA)
        Else
            lResult = False
        End If

        Return lResult

    End Function

    ''' <summary>Indicates whether the clipboard data is empty.</summary>
    ''' <returns>true if the value of the current Data object is empty; otherwise, false.</returns>
    Public Overridable Function IsEmpty() As Boolean
        ' Subclasses test their extracted value instead of iItem.
        Return iItem Is Nothing
    End Function

    ''' <summary>Represents the type of data to be collected in the clipboard.</summary>
    Public Enum ItemType As Integer
        ''' <summary>No data is collected.</summary>
        Unknown = 0
        ''' <summary>Text data is collected.</summary>
        [Text] = 1
        ''' <summary>Bitmap data is collected.</summary>
        Bitmap = 2
        ''' <summary>File drop list or folder drop list data is collected.</summary>
        FileDrop = 3
    End Enum

    ''' <summary>Compares two ClipboardItem objects by Timestamp. The result specifies whether one is sorted before the other.</summary>
    Public Class TimestampComparer
        Implements IComparer, IComparer(Of ClipboardItem)

        ''' <summary>
        ''' Nothing sorts before any item and equals only another Nothing. The object overload
        ''' below applies the same rule.
        ''' </summary>
        Public Overridable Overloads Function Compare(ByVal x As ClipboardItem, ByVal y As ClipboardItem) As Integer Implements IComparer(Of ClipboardItem).Compare

            If x Is Nothing AndAlso y Is Nothing Then
                Return 0
            End If
            If x Is Nothing Then
                Return -1
            End If
            If y Is Nothing Then
                Return 1
            End If

            Return x.Timestamp.CompareTo(y.Timestamp)

        End Function

        Public Overridable Overloads Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            If x Is Nothing AndAlso y Is Nothing Then
                Return 0
            End If
            If x Is Nothing Then
                Return -1
            End If
            If y Is Nothing Then
                Return 1
            End If

            ' The null checks run first, so Nothing is ordered even when the other argument is
            ' not a ClipboardItem.
            If Not TypeOf x Is ClipboardItem OrElse Not TypeOf y Is ClipboardItem Then
                Throw New ArgumentException
            End If

            Return (CType(x, ClipboardItem).Timestamp.CompareTo(CType(y, ClipboardItem).Timestamp))

        End Function

    End Class

    ''' <summary>Compares two ClipboardItem objects by Timestamp (Reverse(by) sorting). The result specifies whether one is sorted before the other.</summary>
    Public Class TimestampReverseComparer
        Inherits TimestampComparer

        Public Overloads Overrides Function Compare(ByVal x As ClipboardItem, ByVal y As ClipboardItem) As Integer

            ' DateTime.CompareTo returns only -1, 0 or 1, so negating cannot overflow. The
            ' reversed order also puts Nothing last.
            Return (MyBase.Compare(x, y) * -1)

        End Function

        Public Overloads Overrides Function Compare(ByVal x As Object, ByVal y As Object) As Integer

            Return (MyBase.Compare(x, y) * -1)

        End Function

    End Class

    ''' <summary>Compares two ClipboardItem objects by Count. The result specifies whether one is sorted before the other.</summary>
    Public Class CountComparer
        Implements IComparer, IComparer(Of ClipboardItem)

        Public Overridable Overloads Function Compare(ByVal x As ClipboardItem, ByVal y As ClipboardItem) As Integer Implements IComparer(Of ClipboardItem).Compare

            If x Is Nothing AndAlso y Is Nothing Then
                Return 0
            End If
            If x Is Nothing Then
                Return -1
            End If
            If y Is Nothing Then
                Return 1
            End If

            Return x.Count.CompareTo(y.Count)

        End Function

        Public Overridable Overloads Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            If x Is Nothing AndAlso y Is Nothing Then
                Return 0
            End If
            If x Is Nothing Then
                Return -1
            End If
            If y Is Nothing Then
                Return 1
            End If

            If Not TypeOf x Is ClipboardItem OrElse Not TypeOf y Is ClipboardItem Then
                Throw New ArgumentException
            End If

            Return (CType(x, ClipboardItem).Count.CompareTo(CType(y, ClipboardItem).Count))

        End Function


    End Class

    ''' <summary>Compares two ClipboardItem objects by Count (Reverse(by) sorting). The result specifies whether one is sorted before the other.</summary>
    Public Class CountReverseComparer
        Inherits CountComparer

        Public Overloads Overrides Function Compare(ByVal x As ClipboardItem, ByVal y As ClipboardItem) As Integer

            ' Int32.CompareTo returns only -1, 0 or 1, so negating is safe. The item with the
            ' highest Count comes first.
            Return (MyBase.Compare(x, y) * -1)

        End Function

        Public Overloads Overrides Function Compare(ByVal x As Object, ByVal y As Object) As Integer

            Return (MyBase.Compare(x, y) * -1)

        End Function


    End Class


End Class

''' <summary>Represents the file drop list object.</summary>
Public Class ClipboardItemFileDrop
    Inherits ClipboardItem

    ' --- field ---
    Protected iValue As String
    ''' <summary>
    ''' The paths as read from the clipboard, including ones that may no longer exist. iValue
    ''' holds the same paths, each followed by CrLf.
    ''' </summary>
    Protected iValueArray As String()
    Protected iValueCount As Integer

    ' --- constant ---
    Public Const HistoryDirectoryName As String = "FileDrop\"

    Public Sub New()
        ' 何もしていない

    End Sub

    Public Sub New(ByVal aValue As String())
        Me.SetDataObject(aValue)
    End Sub

    Public Sub New(ByVal aValue As String(), ByVal aTimestamp As DateTime)
        Me.SetDataObject(aValue, aTimestamp)
    End Sub

    ''' <summary>Returns a String that represents the current ClipboardItemFileDrop.</summary>
    ''' <returns>A String that represents the current ClipboardItemFileDrop.</returns>
    Public Overrides Function ToString() As String
        ' Every path ends with CrLf, so the list keeps a trailing separator. For example
        ' {"C:\a", "C:\b"} gives "<FileDrop> C:\a, C:\b, ".
        Return "<FileDrop> " & Me.Text.Replace(Chr(13) & Chr(10), ", ")
    End Function

    ''' <summary>Gets a data object of the item.</summary>
    ''' <returns>A data object of the item.</returns>
    Public Overloads Overrides Function GetDataObject() As IDataObject
        Dim lIDataObj As IDataObject = New DataObject
        ' An item with no paths gives an empty DataObject.
        If Me.iValueCount > 0 Then
            'ファイルとして存在するか検索
            Dim lFileDrop(0) As String
            Dim i As Integer = 0

            ' Only paths that still exist as a file or a directory are put back. lFileDrop
            ' grows by one element for each match, so it holds exactly i entries.
            For Each lValue As String In Me.iValueArray
                If IO.File.Exists(lValue) OrElse IO.Directory.Exists(lValue) Then
                    '配列再定義で末尾要素へ追加
                    ReDim Preserve lFileDrop(i)
                    lFileDrop(i) = lValue
                    i += 1
                End If
            Next

            ' If none of the paths exist, the joined path text is offered as Text, so the
            ' clipboard still receives something.
            If i <= 0 Then
                'UNC等の実体の無いドロップ
                lIDataObj.SetData(DataFormats.Text, Me.iValue)
            Else
                lIDataObj.SetData(DataFormats.FileDrop, lFileDrop)
            End If
        End If
        Return lIDataObj

    End Function

    ''' <summary>Sets a data object of the item.</summary>
    ''' <param name="aValue">The IDataObject which you want to set.</param>
    Public Overloads Sub SetDataObject(ByVal aValue() As String)
        Me.SetDataObject(aValue, Date.Now)
    End Sub

    ''' <summary>Sets a data object of the item.</summary>
    ''' <param name="aValue">The IDataObject which you want to set.</param>
    ''' <param name="aTimestamp">The IDateTime which you want to set.</param>
    Public Overloads Sub SetDataObject(ByVal aValue() As String, ByVal aTimestamp As DateTime)
        MyBase.SetDataObject(New DataObject(DataFormats.FileDrop, aValue), aTimestamp)
    End Sub

    Public Overrides ReadOnly Property Text() As String
        Get
            Return Me.iValue
        End Get
    End Property

    Public Overrides ReadOnly Property FileDrop() As String()
        Get
            Return Me.iValueArray
        End Get
    End Property

    Public Overrides ReadOnly Property Type() As ItemType
        Get
            Return ItemType.FileDrop
        End Get
    End Property

    Protected Overrides Sub DoSetDataObject(ByVal aItem As IDataObject, ByVal aTimestamp As DateTime)

        ' Builds iValue from scratch each time. If the data has no FileDrop array, iValue
        ' stays "" and IsEmpty is true.
        Me.iValue = ""
        Me.iValueArray = CType(aItem.GetData(DataFormats.FileDrop), String())
        Me.iValueCount = 0
        If Me.iValueArray IsNot Nothing Then
            Me.iValueCount = Me.iValueArray.Length
            For Each lValue As String In Me.iValueArray
                Me.iValue &= lValue & vbCrLf
            Next
        End If
    End Sub

    Public Overrides Sub Save(ByVal aSavePath As String)
        Dim lStream As StreamWriter = Nothing
        Try
            ' The second argument True appends to an existing file instead of replacing it.
            lStream = New StreamWriter(aSavePath, True, System.Text.Encoding.UTF8)
            lStream.Write(Me.Text)

        Finally
            If lStream IsNot Nothing Then lStream.Close()

        End Try
    End Sub

    Public Overrides Function DefaultExt() As String
        Return ".lst"
    End Function

    Public Overrides Function Filter() As String
        Return "リストファイル (*.lst)|*.lst|全てのファイル (*.*)|*"
    End Function

    Public Overrides Function HistoryDirectory() As String
        Return HistoryDirectoryName
    End Function

    ''' <summary>Determines whether this instance and a specified object, which must also be a ClipboardItemFileDrop object, have the same value.</summary>
    ''' <param name="obj">An ClipboardItemFileDrop to compare to this instance.</param>
    ''' <returns>Returns true if the Types and Timestamps are the same; otherwise, false. Also, if obj is null (Nothing), the method returns false.</returns>
    Public Overrides Overloads Function Equals(ByVal obj As Object) As Boolean
        Dim lResult As Boolean = False
        If obj Is Nothing Then
            lResult = False
        ElseIf TypeOf obj Is ClipboardItemFileDrop Then
            ' Compares the joined path text, so the same paths in a different order count as
            ' different items.
            lResult = Me.iValue.Equals((CType(obj, ClipboardItemFileDrop)).iValue)
        Else
            lResult = False
        End If

        Return lResult

    End Function

    ''' <summary>Indicates the clipboard data is empty.</summary>
    ''' <returns>true if the value is empty; otherwise, false.</returns>
    Public Overrides Function IsEmpty() As Boolean
        Return Me.iValueArray Is Nothing
    End Function


End Class

''' <summary>Represents the bitmap object.</summary>
Public Class ClipboardItemBitmap
    Inherits ClipboardItem

    ' --- field ---
    Protected iValue As Image
    ''' <summary>
    ''' Uppercase hexadecimal MD5 of the image saved as BMP, 32 characters long, or "" when
    ''' there is no image. It is computed once in DoSetDataObject.
    ''' </summary>
    Protected iHashString As String

    ' --- constant ---
    Public Const HistoryDirectoryName As String = "Image\"

    Public Sub New()
        ' 何もしていない

    End Sub

    Public Sub New(ByVal aValue As Image)
        Me.SetDataObject(aValue)
    End Sub

    Public Sub New(ByVal aValue As Image, ByVal aTimestamp As DateTime)
        Me.SetDataObject(aValue, aTimestamp)
    End Sub

    ''' <summary>
    ''' The item owns its image. The Image property returns this same instance, so references
    ''' taken from it become unusable after Dispose.
    ''' </summary>
    Public Overrides Sub Dispose()

        If Me.iValue IsNot Nothing Then
            Me.iValue.Dispose()
        End If
        MyBase.Dispose()


    End Sub

    ''' <summary>Returns a String that represents the current ClipboardItemBitmap.</summary>
    ''' <returns>A String that represents the current ClipboardItemBitmap.</returns>
    Public Overrides Function ToString() As String
        If Me.iValue IsNot Nothing Then
            Return "<Bitmap> " & Me.iValue.Width.ToString & " x " & Me.iValue.Height.ToString
        Else
            Return "<Bitmap> unknown x unknown"
        End If
    End Function

    ''' <summary>Gets a data object of the item.</summary>
    ''' <returns>A data object of the item.</returns>
    Public Overrides Function GetDataObject() As IDataObject
        Return New DataObject(DataFormats.Bitmap, Me.iValue)
    End Function

    ''' <summary>Sets a data object of the item.</summary>
    ''' <param name="aValue">The IDataObject which you want to set.</param>
    Public Overloads Sub SetDataObject(ByVal aValue As Image)
        Me.SetDataObject(aValue, Date.Now)
    End Sub

    ''' <summary>Sets a data object of the item.</summary>
    ''' <param name="aValue">The IDataObject which you want to set.</param>
    ''' <param name="aTimestamp">The IDateTime which you want to set.</param>
    Public Overloads Sub SetDataObject(ByVal aValue As Image, ByVal aTimestamp As DateTime)
        MyBase.SetDataObject(New DataObject(DataFormats.Bitmap, aValue), aTimestamp)
    End Sub

    Public Overrides ReadOnly Property Image() As System.Drawing.Image
        Get
            Return Me.iValue
        End Get
    End Property

    Public ReadOnly Property HashString() As String
        Get
            Return Me.iHashString
        End Get
    End Property

    Public Overrides ReadOnly Property Type() As ItemType
        Get
            Return ItemType.Bitmap
        End Get
    End Property

    Protected Overrides Sub DoSetDataObject(ByVal aItem As IDataObject, ByVal aTimestamp As DateTime)
        ' TryCast gives Nothing when the data is not a Bitmap. IsEmpty then reports true and
        ' the hash is "".
        Me.iValue = TryCast(aItem.GetData(DataFormats.Bitmap), Bitmap)
        Me.iHashString = GetHashString()
    End Sub

    Public Overrides Sub Save(ByVal aSavePath As String)
        ' Written through a stream, so the path goes to the file system and not to GDI+, in the
        ' format that Image.Save(path) chooses.
        Using lStream As New FileStream(aSavePath, FileMode.Create)
            Me.iValue.Save(lStream, Me.iValue.RawFormat)
        End Using
    End Sub

    Public Overrides Function DefaultExt() As String
        Return ".bmp"
    End Function

    Public Overrides Function Filter() As String
        Return "ビットマップファイル (*.bmp)|*.bmp|全てのファイル (*.*)|*"
    End Function

    Public Overrides Function HistoryDirectory() As String
        Return HistoryDirectoryName
    End Function

    ''' <summary>Determines whether this instance and a specified object, which must also be a ClipboardItemBitmap object, have the same value.</summary>
    ''' <param name="obj">An ClipboardItemBitmap to compare to this instance.</param>
    ''' <returns>Returns true if the Types and Timestamps are the same; otherwise, false. Also, if obj is null (Nothing), the method returns false.</returns>
    Public Overrides Overloads Function Equals(ByVal obj As Object) As Boolean
        Dim lResult As Boolean = False
        If obj Is Nothing Then
            lResult = False
        ElseIf TypeOf obj Is ClipboardItemBitmap Then
            ' The hashes of both items are computed again on every call, which encodes both
            ' images again. Two items without an image compare equal, because both hashes are
            ' "".
            lResult = GetHashString.Equals(CType(obj, ClipboardItemBitmap).GetHashString)
        Else
            lResult = False
        End If

        Return lResult

    End Function

    ''' <summary>Indicates the clipboard data is empty.</summary>
    ''' <returns>true if the value of the current Data object is empty; otherwise, false.</returns>
    Public Overrides Function IsEmpty() As Boolean
        Return Me.iValue Is Nothing

    End Function

    Protected Function GetHashString() As String
        Dim lResult As String = String.Empty
        If Me.iValue Is Nothing Then
            Return lResult
        End If

        Dim lStream As New MemoryStream
        ' The image is hashed after encoding to BMP, so two images with identical pixels and
        ' size match whatever format they came from.
        Me.iValue.Save(lStream, Drawing.Imaging.ImageFormat.Bmp)
        Dim lTargetBytes() As Byte = lStream.ToArray()

        Dim lMd5 As New MD5CryptoServiceProvider()
        Dim lHashBytes() As Byte = lMd5.ComputeHash(lTargetBytes)
        Dim lBuilder As New System.Text.StringBuilder(lHashBytes.Length)
        For i As Integer = 0 To lHashBytes.Length - 1
            ' "X2" writes each byte as two uppercase hex digits. The 16 MD5 bytes therefore
            ' give 32 characters.
            lBuilder.Append(lHashBytes(i).ToString("X2"))
        Next
        Return lBuilder.ToString()
    End Function


End Class

''' <summary>Represents the text object.</summary>
Public Class ClipboardItemText
    Inherits ClipboardItem

    ''' <summary>
    ''' Read from ApplicationInfo once in each constructor. Changing the setting later does not
    ''' affect items that already exist.
    ''' </summary>
    Protected ReadOnly ShortTextLength As Integer

    ' --- field ---
    Protected iValue As String

    ' --- constant ---
    Public Const HistoryDirectoryName As String = "Text\"

    Public Sub New()
        Me.ShortTextLength = ApplicationInfo.GetInstance().TextLength
        ' 何もしていない

    End Sub

    Public Sub New(ByVal aValue As String)

        Me.ShortTextLength = ApplicationInfo.GetInstance().TextLength
        Me.SetDataObject(aValue)
    End Sub

    Public Sub New(ByVal aValue As String, ByVal aTimestamp As DateTime)
        Me.ShortTextLength = ApplicationInfo.GetInstance().TextLength
        Me.SetDataObject(aValue, aTimestamp)
    End Sub


    ''' <summary>Returns a String that represents the current ClipboardItemText.</summary>
    ''' <returns>A String that represents the current ClipboardItemText.</returns>
    Public Overrides Function ToString() As String
        ' Example with ShortTextLength 5: "a\tb  c\r\nd" becomes "a b  c  d", then "a b c d"
        ' (7 characters), then "a b c...".
        Dim lAns As String = If(Me.iValue, String.Empty)

        'Tabや連続スペースを影響のない、単一スペースへ置き換える
        lAns = Regex.Replace(lAns, "(\r|\n|\t)", " ")
        ' Runs after the replacement above, so a CrLf pair, which first becomes two spaces,
        ' ends up as a single space.
        lAns = Regex.Replace(lAns, " +", " ")

        lAns = lAns.Trim()

        'In the UI constraints, 
        If Me.ShortTextLength > 0 And (lAns.Length > Me.ShortTextLength) Then
            ' A ShortTextLength of zero or less turns the cut-off off. The "..." is added
            ' after the cut, so the result is three characters longer than the limit.
            lAns = lAns.Substring(0, Me.ShortTextLength) + "..."
        End If

        Return lAns
    End Function

    ''' <summary>Gets a data object of the item.</summary>
    ''' <returns>A data object of the item.</returns>
    Public Overloads Overrides Function GetDataObject() As IDataObject
        Return New DataObject(DataFormats.Text, Me.iValue)
    End Function

    ''' <summary>Sets a data object of the item.</summary>
    ''' <param name="aValue">The IDataObject which you want to set.</param>
    Public Overloads Sub SetDataObject(ByVal aValue As String)
        Me.SetDataObject(aValue, Date.Now)
    End Sub

    ''' <summary>Sets a data object of the item.</summary>
    ''' <param name="aValue">The IDataObject which you want to set.</param>
    ''' <param name="aTimestamp">The IDateTime which you want to set.</param>
    Public Overloads Sub SetDataObject(ByVal aValue As String, ByVal aTimestamp As DateTime)
        MyBase.SetDataObject(New DataObject(DataFormats.Text, aValue), aTimestamp)
    End Sub

    Public Overrides ReadOnly Property Text() As String
        Get
            Return Me.iValue
        End Get
    End Property

    Public Overrides ReadOnly Property ShortText() As String
        Get
            Return Me.ToString()
        End Get
    End Property

    Public Overrides ReadOnly Property Type() As ItemType
        Get
            Return ItemType.Text
        End Get
    End Property

    Protected Overrides Sub DoSetDataObject(ByVal aItem As IDataObject, ByVal aTimestamp As DateTime)
        ' TryCast leaves iValue as Nothing when the Text data is not a String.
        Me.iValue = TryCast(aItem.GetData(DataFormats.Text), String)
    End Sub

    Public Overrides Sub Save(ByVal aSavePath As String)
        Dim lStream As StreamWriter = Nothing
        Try
            ' Appends to an existing file, encoded as UTF-8.
            lStream = New StreamWriter(aSavePath, True, System.Text.Encoding.UTF8)
            lStream.Write(Me.Text)

        Finally
            If lStream IsNot Nothing Then lStream.Close()

        End Try
    End Sub

    Public Overrides Function DefaultExt() As String
        Return ".txt"
    End Function

    Public Overrides Function Filter() As String
        Return "テキストファイル (*.txt)|*.txt|全てのファイル (*.*)|*"
    End Function

    Public Overrides Function HistoryDirectory() As String
        Return HistoryDirectoryName
    End Function

    ''' <summary>Determines whether this instance and a specified object, which must also be a ClipboardItemText object, have the same value.</summary>
    ''' <param name="obj">An ClipboardItemText to compare to this instance.</param>
    ''' <returns>Returns true if the Types and Timestamps are the same; otherwise, false. Also, if obj is null (Nothing), the method returns false.</returns>
    Public Overrides Overloads Function Equals(ByVal obj As Object) As Boolean
        Dim lResult As Boolean = False
        If obj Is Nothing Then
            lResult = False
        ElseIf TypeOf obj Is ClipboardItemText Then
            ' String.Equals compares ordinally, so items that differ only in case or
            ' whitespace count as different.
            lResult = Me.iValue.Equals((CType(obj, ClipboardItemText)).iValue)
        Else
            lResult = False
        End If

        Return lResult

    End Function

    ''' <summary>Indicates the clipboard data is empty.</summary>
    ''' <returns>true if the value is empty; otherwise, false.</returns>
    Public Overrides Function IsEmpty() As Boolean
        ' In Visual Basic, Nothing = "" evaluates to True, so both a missing string and an
        ' empty one count as empty.
        Return Me.iValue = String.Empty

    End Function

End Class
