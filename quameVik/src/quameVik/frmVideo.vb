Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' A media page of the device's library for one kind of media (frmEBook, the books' page, is one):
''' all its list, tree, import, export and sync work is frmMediaBase's.
''' </summary>
Public Class frmVideo
    Inherits frmMediaBase

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
    End Sub

    ''' <summary>The page's tree of kinds (frmFile locks it during a transfer).</summary>
    Public ReadOnly Property tvwVideo As tbTreeView
        Get
            Return tvwDevice
        End Get
    End Property

End Class

End Namespace
