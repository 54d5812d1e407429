' Carries the result of a download check as event data: an identifier, a version, an optional
' multi-thread download item and an error state. Both constructors end in the four-argument one,
' and every value stays writable afterwards through its property.
Imports Welmero.CoreFoundation

Namespace quameVik
Public Class CheckDownloadArgs
    Inherits EventArgs

    ''' <summary>
    ''' Fields first get empty strings, Nothing and Already, then the arguments replace them, so a
    ''' Nothing identifier or version ends as Nothing, not String.Empty.
    ''' </summary>
    Sub New(ByVal identifier As String, ByVal version As String, ByVal downInfo As MultiThreadDownloadItemInfo, ByVal state As SoftDownloadErrorState)
        mIdentifier = String.Empty
        mVersion = String.Empty
        mDownloadInfo = Nothing
        mState = SoftDownloadErrorState.Already
        mIdentifier = identifier
        mVersion = version
        mState = state
        mDownloadInfo = downInfo
    End Sub

    ''' <summary>A state with no download item behind it (the item is Nothing).</summary>
    Sub New(ByVal identifier As String, ByVal version As String, ByVal state As SoftDownloadErrorState)
        Me.New(identifier, version, Nothing, state)
    End Sub

    Public Property Identifier As String
        Get
            Return mIdentifier
        End Get
        Set(value As String)
            mIdentifier = value
        End Set
    End Property

    Public Property Version As String
        Get
            Return mVersion
        End Get
        Set(value As String)
            mVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing after the three-argument constructor unless set later.
    ''' </summary>
    Public Property DownloadInfo As MultiThreadDownloadItemInfo
        Get
            Return mDownloadInfo
        End Get
        Set(value As MultiThreadDownloadItemInfo)
            mDownloadInfo = value
        End Set
    End Property

    Public Property State As SoftDownloadErrorState
        Get
            Return mState
        End Get
        Set(value As SoftDownloadErrorState)
            mState = value
        End Set
    End Property

    ''' <summary>
    ''' Setters store values here without any checks.
    ''' </summary>
    Private mIdentifier As String
    Private mVersion As String
    Private mDownloadInfo As MultiThreadDownloadItemInfo
    Private mState As SoftDownloadErrorState
End Class
End Namespace
