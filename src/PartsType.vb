''' <summary>
''' Kind of part; None is the default a new Parts starts with.
''' </summary>
Public Enum PartsType
    None
    Wepon
    Armar
    Cuff
End Enum
