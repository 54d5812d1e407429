Namespace Welmero.AppUnion
    Partial Class iPhoneUnInstallForm
        Inherits Welmero.Components.tbBaseGuiForm

        Friend WithEvents menuUnInInstalGrid As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents menuItemGetIdentifier As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tbSearch As Welmero.Components.tbSearch
        Friend WithEvents btnBackup As Welmero.Components.tbButton
        Friend WithEvents btnBackupList As Welmero.Components.tbButton
        Friend WithEvents pnlTop As System.Windows.Forms.Panel
    End Class
End Namespace
