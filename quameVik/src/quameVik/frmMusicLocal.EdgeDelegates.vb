' Declares four private single-argument delegate types inside the frmMusicLocal partial class: one
' takes a String, and three take a Boolean.
Imports Welmero.Components
Imports quameVik.Android
Imports Welmero.CoreFoundation
Imports SharePodLib

Namespace quameVik
Partial Public Class frmMusicLocal : Inherits frmDeviceBase

    Private Delegate Sub EdgePrev(ByVal p0 As String)
    ''' <summary>
    ''' These three share one signature but are still separate delegate types.
    ''' </summary>
    Private Delegate Sub EdgeFlag(ByVal p0 As Boolean)
    Private Delegate Sub EdgeAllMusicFlag(ByVal p0 As Boolean)
    Private Delegate Sub EdgeDeleteFlag(ByVal p0 As Boolean)
End Class
End Namespace
