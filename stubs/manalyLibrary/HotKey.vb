' Stand-in for manalyLibrary.HotKey, a library the program uses but does not ship; written from
' its callers (FormMain, ApplicationInfo). It registers one system-wide hotkey through user32.
Imports System.Runtime.InteropServices

Namespace Global.manalyLibrary

    ''' <summary>
    ''' A hidden control that owns one system-wide hotkey and raises HotKeyPress when it is pressed.
    ''' </summary>
    Public Class HotKey
        Inherits Control

        ''' <summary>Modifier keys, with the values of the Windows MOD_ constants.</summary>
        <Flags()> _
        Public Enum Modifiers As Integer
            ALT = 1
            CONTROL = 2
            SHIFT = 4
        End Enum

        Public Class HotKeyEventArgs
            Inherits EventArgs
        End Class

        Public Event HotKeyPress(ByVal sender As Object, ByVal e As HotKeyEventArgs)

        Private Const WM_HOTKEY As Integer = &H312
        Private Const HotKeyId As Integer = 1
        Private iRegistered As Boolean = False

        ''' <summary>
        ''' Registers the key for this control's window. A key already held is released first, so
        ''' only the newest registration stays. Returns False when the key cannot be had.
        ''' </summary>
        Public Function RegisterHotKey(ByVal aModifiers As Modifiers, ByVal aKey As Keys) As Boolean
            UnregisterHotKey()
            iRegistered = RegisterHotKey(Me.Handle, HotKeyId, aModifiers, aKey) <> 0
            Return iRegistered
        End Function

        ''' <summary>Releases the registered key, if any.</summary>
        Public Sub UnregisterHotKey()
            If iRegistered Then
                UnregisterHotKey(Me.Handle, HotKeyId)
                iRegistered = False
            End If
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            If m.Msg = WM_HOTKEY AndAlso m.WParam.ToInt32() = HotKeyId Then
                RaiseEvent HotKeyPress(Me, New HotKeyEventArgs)
            End If
        End Sub

        <DllImport("user32.dll", SetLastError:=True)> _
        Private Shared Function RegisterHotKey(ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
        End Function

        <DllImport("user32.dll", SetLastError:=True)> _
        Private Shared Function UnregisterHotKey(ByVal hWnd As IntPtr, ByVal id As Integer) As Integer
        End Function

    End Class

End Namespace
