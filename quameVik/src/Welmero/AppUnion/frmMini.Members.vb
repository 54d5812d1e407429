Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Class frmMini
    ''' <summary>The lyrics check box (the main window sets it when it switches to this window).</summary>
    Public ReadOnly Property chkLRC() As tbImageCheckBox
        Get
            Return Me.cbxShowLyric
        End Get
    End Property

    ''' <summary>
    ''' The volume the main window's player bar set (0 to 100): the slider follows it and the
    ''' sound level is set to it.
    ''' </summary>
    Public WriteOnly Property ProgressValue() As Integer
        Set(ByVal value As Integer)
            Me.proVoice.tbPlayValue = value
            VolumeControl.SetVolume(value)
        End Set
    End Property
End Class
End Namespace
