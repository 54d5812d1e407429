Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class frmImportMusic
    Inherits tbBaseGuiForm

#Region "控件事件"

#End Region

End Class
End Namespace
