' Declares a private delegate type whose signature takes a tbTreeNode and the Image to give it.
Imports System.ComponentModel
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmSite
    Inherits frmDeviceBase

    Private Delegate Sub SetTreeNodeImage(ByVal tn As tbTreeNode, ByVal img As Image)
End Class
End Namespace
