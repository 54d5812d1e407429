Namespace quameVik
''' <summary>The names the other version's app pages read (frmUpdate.DownloadEvents, frmLocalApp.FavouritesAndCounts).</summary>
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

    ''' <summary>The program's install step as the other version's, Nothing for a state it has no name for.</summary>
    Public Shared Function FromProgram(ByVal args As Welmero.AppUnion.InstallArgs) As InstallArgs
        Dim state As InstallState
        If Not [Enum].TryParse(args.InstallState.ToString(), state) Then
            Return Nothing
        End If
        Dim converted As New InstallArgs(state, args.PackageInfo, args.InstallApplicationEventArgs, args.ErrorMsg)
        converted.TransferProgress = args.TransferProgress
        Return converted
    End Function

End Class
End Namespace
