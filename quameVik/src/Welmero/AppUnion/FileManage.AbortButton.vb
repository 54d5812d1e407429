' Part of the FileManage form class, contributing one button field to the shared base-form
' subclass.
Imports Welmero.Utils.Utility
Imports Welmero.MobileDev
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' WithEvents lets methods with Handles btnAbrot clauses receive this button's events.
    ''' </summary>
    Private WithEvents btnAbrot As Welmero.Components.tbButton
End Class
End Namespace
