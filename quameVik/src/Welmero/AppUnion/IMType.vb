Namespace Welmero.Device
''' <summary>
''' Numbering starts at 1; an unassigned IMType (0) is None.
''' </summary>
Public Enum IMType
    None = 0
    AIM = 1
    Yahoo = 2
    MSN = 3
    ICQ = 4
    Jabber = 5
    GaduGadu = 6
    GoogleTalk = 7
    GOOGLE_TALK = 7
    QQ = 8
    Facebook = 9
    Skype = 10
    MS_LIVE = 11
    Custom = 12
    IMOther = 13
    Other = 13
End Enum
End Namespace
