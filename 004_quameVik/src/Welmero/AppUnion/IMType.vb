Namespace Welmero.AppUnion
''' <summary>
''' Numbering starts at 1, so an unassigned IMType (0) matches no member.
''' </summary>
Public Enum IMType
    AIM = 1
    Yahoo = 2
    MSN = 3
    ICQ = 4
    Jabber = 5
End Enum
End Namespace
