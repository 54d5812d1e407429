Namespace quameVik
Partial Public Class InstallArgs

    ''' <summary>Another name of InstallApplicationEventArgs (frmLocalApp.FavouritesAndCounts).</summary>
    Public ReadOnly Property InstallEventArgs() As Welmero.Device.InstallApplicationEventArgs
        Get
            Return Me.InstallApplicationEventArgs
        End Get
    End Property

End Class
End Namespace
