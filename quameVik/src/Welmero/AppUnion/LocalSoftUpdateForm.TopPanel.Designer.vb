Namespace Welmero.AppUnion
Partial Class LocalSoftUpdateForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents pnlTop As System.Windows.Forms.Panel

End Class
End Namespace
