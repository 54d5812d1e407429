Namespace Welmero.AppUnion
''' <summary>
''' Numbering starts at 1, so an unassigned LabelType (0) is not None.
''' </summary>
Public Enum LabelType
    Anniversary = 1
    Birthday = 2
    Mobile = 3
    iPhone = 4
    HomePage = 5
    Home = 6
    Work = 7
    Main = 8
    HomeFax = 9
    WorkFax = 10
    Pager = 11
    Other = 12
    Custom = 13
    None = 14
End Enum
End Namespace
