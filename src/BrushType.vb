''' <summary>
''' Chooses between a Solid and a Gradient brush kind, with Solid as the default zero value.
''' </summary>
Public Enum BrushType
    Solid
    Gradient
End Enum
