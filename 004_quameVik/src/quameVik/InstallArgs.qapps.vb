Namespace quameVik
''' <summary>The names the other version's app pages read (frmUpdate.9, frmLocalApp.9).</summary>
Partial Public Class InstallArgs

    ''' <summary>Another name of InstallState.</summary>
    Public ReadOnly Property State() As InstallState
        Get
            Return Me.InstallState
        End Get
    End Property

    ''' <summary>Another name of TransferProgress.</summary>
    Public ReadOnly Property Progress() As Integer
        Get
            Return Me.TransferProgress
        End Get
    End Property

End Class
End Namespace
