Namespace Welmero.AppUnion
Partial Class PageSoftware
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents btnViewOniTunes As Welmero.Components.tbButton
    Friend WithEvents menuItemGetIdentifier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuInstall As System.Windows.Forms.ContextMenuStrip

End Class
End Namespace
