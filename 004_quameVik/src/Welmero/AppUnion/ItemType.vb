Namespace Welmero.AppUnion
''' <summary>
''' None is 7, not 0, so an unassigned ItemType reads as Address.
''' </summary>
Public Enum ItemType
    Address = 0
    IM = 1
    Email = 2
    PhoneNumber = 3
    URL = 4
    Birthday = 5
    [Date] = 6
    None = 7
End Enum
End Namespace
