Imports Welmero.Device

Namespace Welmero.AppUnion

    Partial Public Class ContactHelper

    End Class

End Namespace
