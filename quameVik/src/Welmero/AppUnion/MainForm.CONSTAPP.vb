Namespace Welmero.AppUnion
Partial Public Class MainForm

    ''' <summary>The name (AccessibleName) of the window's app button, as the other version's window holds it (quameVik/MainForm.WindowButtons.vb).</summary>
    Public Shared CONSTAPP As String = "1000iT"

End Class
End Namespace
