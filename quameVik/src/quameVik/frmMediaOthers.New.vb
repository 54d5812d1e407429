Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmMediaOthers

    ''' <summary>The page without a device yet (its kinds, e.g. frmRingtone, make it so); the designer's controls are made.</summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>The device's media of one kind (the More page's discovery buttons open it for iTunes U, podcasts, music videos, TV shows, audiobooks and voice memos).</summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice, ByVal type As MediaType)
        MyBase.New(application, device)
        InitializeComponent()
        Me.mType = type
    End Sub

End Class
End Namespace
