' Stand-in for JoystickUtils, which watches a joystick's buttons. No joystick exists here, so this
' watcher raises no event; the names of the buttons are real.
Imports System.ComponentModel

Namespace JoystickUtils

    ' Button 1 is value 0.
    Public Enum Buttons
        Button1
        Button2
        Button3
        Button4
        Button5
        Button6
        Button7
        Button8
        Button9
        Button10
        Button11
        Button12
        Button13
        Button14
        Button15
        Button16
    End Enum

    Public Class ButtonsConverter
        Inherits EnumConverter

        Public Sub New()
            MyBase.New(GetType(Buttons))
        End Sub
    End Class

    Public Class ButtonEventArgs
        Inherits EventArgs
        Public ReadOnly Button As Buttons

        Public Sub New(ByVal button As Buttons)
            Me.Button = button
        End Sub
    End Class

    Public Class JoystickWatcher
        Implements IDisposable

        Public Event ButtonPushed(ByVal sender As Object, ByVal e As ButtonEventArgs)
        Public Event ButtonReleased(ByVal sender As Object, ByVal e As ButtonEventArgs)

        Public Sub New(ByVal handle As IntPtr)
        End Sub

        Public Sub Start()
        End Sub

        Public Sub [Stop]()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
