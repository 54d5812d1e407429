Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Microsoft.VisualBasic
Imports Welmero.Common
Namespace Welmero.AppUnion
Partial Public Class PageDownload
    Inherits Welmero.Components.tbBaseGuiForm

End Class
End Namespace
