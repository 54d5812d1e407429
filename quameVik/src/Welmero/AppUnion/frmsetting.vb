Imports Welmero.Components
Imports Welmero.AppUnion.Components
Imports Microsoft.VisualBasic
Imports Welmero.Components.MyPackageManager
Imports Welmero.Components.MyExpress
Imports System.Security.Cryptography

Imports Welmero.AppUnion.Components.tbWelmeroHelper

Namespace Welmero.AppUnion
Partial Public Class frmsetting
    Inherits tbBaseGuiForm

End Class

End Namespace
