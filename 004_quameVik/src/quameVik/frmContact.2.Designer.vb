Imports quameVik.Components

Namespace quameVik
Partial Class frmContact
    Inherits quameVik.frmDeviceBase

    Protected WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Protected WithEvents pgbProgress As quameVik.Components.tbControlBar
    Protected WithEvents lblCurrentFile As quameVik.Components.tbLabel
    Protected WithEvents btnAbrot As quameVik.Components.tbButton
    Public WithEvents Spliter1 As tbTreeView
    Protected WithEvents pnlBaseTop As Panel
End Class
End Namespace
