''' <summary>
''' Selects a Smooth or Block progress bar style, with Smooth as the zero default.
''' </summary>
Public Enum ProgressBarStyleEx
    Smooth
    Block
End Enum
