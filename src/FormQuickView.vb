''' <summary>
''' A borderless-style viewer that shows one clipboard item as either text or an image, with its
''' placement, opacity and always-on-top state kept in the shared ApplicationInfo instance. Load
''' calls Reset, which applies the stored or computed size and location and then sets
''' iFormLoadComplete. After that, the Resize and Move handlers write the normal-state bounds back.
''' WndProc and the child controls' DoWndProc together answer hit-tests so the window can be dragged
''' from its content, or made click-through. The context menu toggles maximize and topmost, picks an
''' opacity, brings up the main form or hides this one.
''' </summary>
Public Class FormQuickView

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#Region " 定数 "

#End Region

#Region " 変数 "
    ''' <summary>
    ''' Shared settings object; Reset reads placement from it, and the event handlers write user
    ''' changes back into it.
    ''' </summary>
    Private iApplicationInfo As ApplicationInfo = ApplicationInfo.GetInstance
    ''' <summary>
    ''' Stays False until Reset finishes, so the Resize and Move events raised while the first
    ''' placement is applied do not overwrite the stored bounds.
    ''' </summary>
    Private iFormLoadComplete As Boolean = False
#End Region

#Region " プロパティ "
    Private _formMain As FormMain
    Public Property FormMain() As FormMain
        Get
            Return _formMain
        End Get
        Set(ByVal Value As FormMain)
            _formMain = Value
        End Set
    End Property

    Private iClipboardItem As ClipboardItem
    Public ReadOnly Property ClipboardValue() As ClipboardItem
        Get
            Return iClipboardItem
        End Get
    End Property

    ''' <summary>
    ''' Read on every hit-test in WndProc; when True the whole window reports itself transparent to
    ''' the mouse.
    ''' </summary>
    Private _mouseTransparentMode As Boolean = False
    Public Property MouseTransparentMode() As Boolean
        Get
            Return _mouseTransparentMode
        End Get

        Set(ByVal Value As Boolean)
            _mouseTransparentMode = Value
        End Set
    End Property
#End Region

#Region " メソッド "
    Public Sub Reset()
        ' With no settings object, only size and location are defaulted, and opacity and TopMost
        ' keep their designer values.
        If iApplicationInfo Is Nothing = False Then
            With iApplicationInfo
                If .QuickViewFormStatus.SaveLocation Then
                    Me.StartPosition = FormStartPosition.Manual

                    ' A size never recorded (0x0) is not applied: the default size and place are used.
                    If .QuickViewFormStatus.Size.IsEmpty = False Then
                        Me.Size = .QuickViewFormStatus.Size
                        Me.Location = .QuickViewFormStatus.Location
                    Else
                        ' Size must be set before Location, because GetDefaultLocation subtracts
                        ' the current Width and Height from the working area.
                        Me.Size = GetDefaultSize(System.Windows.Forms.Screen.PrimaryScreen)
                        Me.Location = GetDefaultLocation(System.Windows.Forms.Screen.PrimaryScreen)
                    End If
                    Me.TopMost = iApplicationInfo.QuickViewFormStatus.TopMost
                Else
                    Me.Size = GetDefaultSize(System.Windows.Forms.Screen.PrimaryScreen)
                    Me.Location = GetDefaultLocation(System.Windows.Forms.Screen.PrimaryScreen)
                    Me.TopMost = True
                End If

                ' The setting is a percentage, so a stored 75 becomes an Opacity of 0.75.
                Me.Opacity = .QuickViewOpacity / 100
                Me.MouseTransparentMode = .QuickViewMouseTransparentMode
                ' Written back so the stored flag matches what was applied, which makes it True
                ' after the non-saving branch.
                iApplicationInfo.QuickViewFormStatus.TopMost = TopMost
            End With
        Else
            Me.Size = GetDefaultSize(System.Windows.Forms.Screen.PrimaryScreen)
            Me.Location = GetDefaultLocation(System.Windows.Forms.Screen.PrimaryScreen)
        End If

        iFormLoadComplete = True
    End Sub

    ''' <summary>
    ''' Keeps the shorter side at 240 and scales the longer side to the screen's aspect ratio. For
    ''' example, 1920x1080 gives 1080/240 = 4.5 and 1920/4.5 ≈ 426.7, so the size is 427x240. A
    ''' square screen gives 240x240.
    ''' </summary>
    Private Function GetDefaultSize(ByVal aScreen As System.Windows.Forms.Screen) As System.Drawing.Size
        Dim lWidth As Integer = 240
        Dim lHeight As Integer = 240
        With aScreen
            If .Bounds.Width > .Bounds.Height Then
                lWidth = CType(.Bounds.Width / (.Bounds.Height / 240), Integer)
            ElseIf .Bounds.Width < .Bounds.Height Then
                lHeight = CType(.Bounds.Height / (.Bounds.Width / 240), Integer)
            End If
        End With

        Return New System.Drawing.Size(lWidth, lHeight)
    End Function

    ''' <summary>
    ''' Places the window flush with the right and bottom edges of the working area.
    ''' </summary>
    Private Function GetDefaultLocation(ByVal aScreen As System.Windows.Forms.Screen) As System.Drawing.Point
        Return New System.Drawing.Point( _
                (aScreen.WorkingArea.Right - Me.Width), _
                (aScreen.WorkingArea.Bottom - Me.Height) _
                )
    End Function

    ''' <summary>
    ''' An item with an image shows only the image, though its text is still loaded into TextView.
    ''' Nothing hides both views. The item is kept for ClipboardValue either way.
    ''' </summary>
    Public Sub SetValue(ByVal aClipboardItem As ClipboardItem)
        If aClipboardItem Is Nothing Then
            TextView.Visible = False
            ImageView.Visible = False
        Else
            TextView.Text = aClipboardItem.Text
            ImageView.Image = aClipboardItem.Image

            If aClipboardItem.Image Is Nothing Then
                TextView.Visible = True
                ImageView.Visible = False
            Else
                TextView.Visible = False
                ImageView.Visible = True
            End If
        End If

        iClipboardItem = aClipboardItem
    End Sub


#End Region

#Region " イベント "
    ''' <summary>
    ''' The base handler runs first so its hit-test answer can be inspected and replaced. &amp;H84
    ''' is WM_NCHITTEST.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)

        Select Case m.Msg
            Case &H84
                If _mouseTransparentMode Then
                    ' -1 (HTTRANSPARENT) passes mouse input through to whatever lies beneath the
                    ' window.
                    m.Result = New IntPtr(-1)
                Else
                    ' When the point is in the client area (1), the left button is currently down
                    ' (high bit &H8000) and the window is not maximized, the hit-test is reported
                    ' as the caption (2). This lets a press anywhere on the content drag the
                    ' window.
                    If m.Result.ToInt32() = 1 And _
                            Convert.ToBoolean(GetAsyncKeyState(Keys.LButton) And &H8000) And _
                            Me.WindowState = FormWindowState.Normal Then
                        m.Result = New IntPtr(2)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The text and image views answer every hit-test as transparent, so the mouse falls through to
    ''' this form, where WndProc decides between dragging and click-through.
    ''' </summary>
    Private Sub DoWndProc(ByRef m As System.Windows.Forms.Message) Handles TextView.DoWndProc, ImageView.DoWndProc
        Select Case m.Msg
            Case &H84 'マウスの解除
                m.Result = New IntPtr(-1)
        End Select

    End Sub

    Protected Declare Function GetAsyncKeyState Lib "user32.dll" (ByVal vKey As Integer) As Integer

    Private Sub FormQuickView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ContextMenu = Me.cmuQuickView 'プロパティ ダイアログのエラーを回避するため、コード内で指定

        ' Placement is applied at load, after the handle exists, so the restored size and location
        ' take effect.
        Reset()
    End Sub

    Private Sub FormQuickView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Only the normal-state size is recorded, so a maximized window never replaces the saved
        ' bounds.
        If iFormLoadComplete AndAlso Me.WindowState = FormWindowState.Normal Then
            iApplicationInfo.QuickViewFormStatus.Size = Me.Size
        End If
    End Sub

    Private Sub FormQuickView_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        If iFormLoadComplete AndAlso Me.WindowState = FormWindowState.Normal Then
            iApplicationInfo.QuickViewFormStatus.Location = Me.Location
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the form or either view toggles between maximized and normal.
    ''' </summary>
    Private Sub FormQuickView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick, TextView.DoubleClick, ImageView.DoubleClick
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub cmuQuickView_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmuQuickView.Popup
        If Me.WindowState = FormWindowState.Normal Then
            ' The label names the action the item will perform: maximize when normal, restore
            ' otherwise.
            mnuQuickViewWindowState.Text = "最大化"
        Else
            mnuQuickViewWindowState.Text = "元のサイズに戻す"
        End If

        mnuQuickViewTopMost.Checked = Me.TopMost
    End Sub

    Private Sub mnuQuickViewTopMost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuickViewTopMost.Click
        ' Flips the current state and stores it, so the next Reset restores the same choice.
        Me.TopMost = Not (Me.TopMost)
        Me.iApplicationInfo.QuickViewFormStatus.TopMost = Me.TopMost
    End Sub

    Private Sub mnuQuickViewWindowState_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuickViewWindowState.Click
        If Me.WindowState = FormWindowState.Normal Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub mnuQuickViewOpacity_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuickViewOpacity.Popup
        Me.mnuQuickViewOpacity25.Checked = False
        Me.mnuQuickViewOpacity50.Checked = False
        Me.mnuQuickViewOpacity75.Checked = False
        Me.mnuQuickViewOpacity100.Checked = False

        ' Only the four menu values are recognized; any other stored percentage leaves every item
        ' unchecked.
        Select Case iApplicationInfo.QuickViewOpacity
            Case 25 : Me.mnuQuickViewOpacity25.Checked = True
            Case 50 : Me.mnuQuickViewOpacity50.Checked = True
            Case 75 : Me.mnuQuickViewOpacity75.Checked = True
            Case 100 : Me.mnuQuickViewOpacity100.Checked = True
        End Select
    End Sub

    Private Sub mnuQuickViewOpacity25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuickViewOpacity25.Click
        Me.Opacity = 0.25
        ' Converts the fraction back to a percentage, so 0.25 is stored as 25, the same unit Reset
        ' divides by 100.
        iApplicationInfo.QuickViewOpacity = CType(Me.Opacity * 100, Integer)
    End Sub

    Private Sub mnuQuickViewOpacity50_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuickViewOpacity50.Click
        Me.Opacity = 0.5
        iApplicationInfo.QuickViewOpacity = CType(Me.Opacity * 100, Integer)
    End Sub

    Private Sub mnuQuickViewOpacity75_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuickViewOpacity75.Click
        Me.Opacity = 0.75
        iApplicationInfo.QuickViewOpacity = CType(Me.Opacity * 100, Integer)
    End Sub

    Private Sub mnuQuickViewOpacity100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuickViewOpacity100.Click
        Me.Opacity = 1
        iApplicationInfo.QuickViewOpacity = CType(Me.Opacity * 100, Integer)
    End Sub

    Private Sub mnuQuickViewShowMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuickViewShowMain.Click
        ' Unhides and restores the main form if needed before activating it, so it comes to the
        ' front from either the hidden or the minimized state.
        If _formMain Is Nothing = False Then
            With _formMain
                If .Visible = False Then
                    .Visible = True
                End If

                If .WindowState = FormWindowState.Minimized Then
                    .WindowState = FormWindowState.Normal
                End If

                .Activate()
            End With
        End If
    End Sub

    Private Sub mnuQuickViewClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuickViewClose.Click
        ' Hides rather than closes, so the form instance and its current item remain available to
        ' be shown again.
        Me.Hide()
    End Sub
#End Region

End Class
