Imports Welmero.Components
Imports LibDataStruct
Imports Welmero.Utilities
Imports Welmero.SyncService
Imports WeifenLuo.WinFormsUI.Docking
Imports Welmero.Work
Imports Welmero.Utilities.UI
Imports Welmero.Utilities.CustomMessageBoxRes

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits tbBaseGuiForm

End Class
End Namespace
