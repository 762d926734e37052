''' <summary>
''' Lists ailment kinds, with None as the first member and so the default zero value.
''' </summary>
Public Enum AilmentType
    None
    Poison
    Paralysis
    Sleep
    Stan
End Enum
