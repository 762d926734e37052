' Stand-in for HongliangSoft.Utilities.Gui's KeyboardHook, a global Windows keyboard hook. This one
' sees the keys that reach this program's own windows: a message filter turns their key messages
' into KeyboardHooked events, naming Shift, Ctrl and Alt as the left keys as a low-level hook does.
Namespace HongliangSoft.Utilities.Gui

    Public Enum KeyboardUpDown
        DownKeyDown
        UpKeyUp
    End Enum

    Public Class KeyboardHookedEventArgs
        Inherits EventArgs
        Public ReadOnly KeyCode As Keys
        Public ReadOnly UpDown As KeyboardUpDown

        Public Sub New(ByVal keyCode As Keys, ByVal upDown As KeyboardUpDown)
            Me.KeyCode = keyCode
            Me.UpDown = upDown
        End Sub
    End Class

    Public Class KeyboardHook
        Implements IMessageFilter, IDisposable

        Private Const WM_KEYDOWN As Integer = &H100
        Private Const WM_KEYUP As Integer = &H101
        Private Const WM_SYSKEYDOWN As Integer = &H104
        Private Const WM_SYSKEYUP As Integer = &H105

        Public Event KeyboardHooked(ByVal sender As Object, ByVal e As KeyboardHookedEventArgs)

        Public Sub New()
            Application.AddMessageFilter(Me)
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Dim upDown As KeyboardUpDown
            Select Case m.Msg
                Case WM_KEYDOWN, WM_SYSKEYDOWN
                    upDown = KeyboardUpDown.DownKeyDown
                Case WM_KEYUP, WM_SYSKEYUP
                    upDown = KeyboardUpDown.UpKeyUp
                Case Else
                    Return False
            End Select
            Dim key As Keys = CType(m.WParam.ToInt32() And &HFFFF, Keys)
            Select Case key
                Case Keys.ShiftKey
                    key = Keys.LShiftKey
                Case Keys.ControlKey
                    key = Keys.LControlKey
                Case Keys.Menu
                    key = Keys.LMenu
            End Select
            RaiseEvent KeyboardHooked(Me, New KeyboardHookedEventArgs(key, upDown))
            ' The message goes on to the window, as it does past a hook.
            Return False
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Application.RemoveMessageFilter(Me)
        End Sub
    End Class
End Namespace
