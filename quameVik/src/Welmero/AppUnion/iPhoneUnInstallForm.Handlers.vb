Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' The joining of the installed-applications page: its constructor, the one grid and device all
''' its pieces work on, the events the application page hears and the states of a row.
''' </summary>
Partial Public Class iPhoneUnInstallForm

    ''' <summary>An application was removed from the device (its identifier and version).</summary>
    Friend Delegate Sub AppUninstalledEventHandler(ByVal identifier As String, ByVal version As String)
    Friend Delegate Sub UninstallStateChangedEventHandler(ByVal identifier As String, ByVal state As UnInstallState)
    Public Delegate Sub AddedEventHandler(ByVal count As Integer)
    ''' <summary>The number of applications in the list changed.</summary>
    Public Delegate Sub ItemCountChangedHandler(ByVal count As Integer)
    Friend Delegate Sub UpdateHandler(ByVal row As DataGridViewRow, ByVal progress As Integer)
    Friend Delegate Sub FinishHandler(ByVal row As DataGridViewRow, ByVal succeeded As Boolean)

    ' The page's workers wait for its window before they marshal to it. On Mono a window's handle
    ' shows before the window knows its thread (InvokeRequired is False until its creation ends),
    ' so a worker would touch the controls while they are being made: the page's window counts as
    ' made for a worker once it marshals, for the page's own thread at once.
    Private ReadOnly mPageThread As Threading.Thread = Threading.Thread.CurrentThread
    Private Shadows ReadOnly Property IsHandleCreated() As Boolean
        Get
            Return MyBase.IsHandleCreated AndAlso (MyBase.InvokeRequired OrElse Threading.Thread.CurrentThread Is mPageThread)
        End Get
    End Property

    ''' <summary>What a row's backup button shows.</summary>
    Friend Enum BackupCellState
        Waiting
        Running
        Deleted
        Succeed
    End Enum

    ''' <summary>Where the removal (and backup) of a row stands.</summary>
    Friend Enum UnInstallState
        Waiting
        Preparing
        Analysing
        BackingUp
        BackupCompleted
        BackupFailed
        CopyFailed
        UnInstalling
        Succeeded
        Failed
        NotInstalled
    End Enum

End Class
End Namespace
