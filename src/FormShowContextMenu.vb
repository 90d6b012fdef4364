''' <summary>
''' Hidden helper for context menus, placed off-screen at zero opacity.
''' </summary>
Public Class FormShowContextMenu

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

End Class
