Imports Welmero.Components

Namespace quameVik
Partial Class frmContact
    Inherits quameVik.frmDeviceBase

    Protected WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Protected WithEvents pgbProgress As Welmero.Components.tbControlBar
    Protected WithEvents lblCurrentFile As Welmero.Components.tbLabel
    Protected WithEvents btnAbrot As Welmero.Components.tbButton
    Public WithEvents Spliter1 As tbTreeView
    Protected WithEvents pnlBaseTop As Panel
End Class
End Namespace
