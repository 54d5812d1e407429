' Five download choices numbered 0 to 4, so an unassigned value reads as Telecom.
Namespace Welmero.AppUnion
Public Enum Download115Type
    Telecom = 0
    Unicom = 1
    Backup = 2
    CNC=3
    UDown =4 
End Enum
End Namespace
