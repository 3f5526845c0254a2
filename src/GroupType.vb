''' <summary>
''' Group category for a part; None is the default that Parts starts with.
''' </summary>
Public Enum GroupType
    None
    [Event]
    Goods
    Package
    Payment
    NetCafe
End Enum
