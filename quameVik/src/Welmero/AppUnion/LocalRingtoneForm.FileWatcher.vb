Imports System.IO

Namespace Welmero.AppUnion
Partial Public Class LocalRingtoneForm

    Private Shared sShownList As LocalRingtoneForm
    Private Shared ReadOnly sIdleWatcher As New FileSystemWatcher()

    ''' <summary>
    ''' The watcher of the ringtone folder of the ringtone list shown last (an idle one while no list
    ''' watches): the other version's settings window (quameVik frmSetting) points it at the
    ''' ringtone folder the user chose.
    ''' </summary>
    Public Shared ReadOnly Property FileWatcher() As FileSystemWatcher
        Get
            Dim list As LocalRingtoneForm = sShownList
            If list IsNot Nothing AndAlso Not list.IsDisposed AndAlso list.mfileWatcher IsNot Nothing Then
                Return list.mfileWatcher
            End If
            Return sIdleWatcher
        End Get
    End Property

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        sShownList = Me
    End Sub

End Class
End Namespace
