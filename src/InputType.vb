''' <summary>
''' Tags an input's source as keyboard or joystick, with Unknown as the zero default.
''' </summary>
Public Enum InputType
    Unknown
    Keyboard
    Joystick
End Enum
