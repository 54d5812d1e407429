' Defines event argument types for install operations. InstallArgs reports either one package,
' with its state, native install arguments and error text, or a batch of packages with one shared
' state. TransferProgress, Cancel and PackageInfo stay writable after construction, while the rest
' are fixed by whichever constructor was used.
Namespace Welmero.AppUnion

Public Class UpdateInstallCountArgs
    Inherits EventArgs

    Private _installCount As Integer

    Public ReadOnly Property InstallCount() As Integer
        Get
            Return Me._installCount
        End Get
    End Property
End Class
Public Class InstallArgs
    Inherits EventArgs

    ''' <summary>
    ''' Stays empty unless the single-package constructor receives a non-null package, in which case
    ''' it holds that package's path.
    ''' </summary>
    Private _strFailFilePath As String = ""
    Private _installState As InstallState = InstallState.Nomal
    Private _blnNeedLicense As Boolean = False

    Private _args As Device.InstallApplicationEventArgs = Nothing
    Private _transferProgress As Integer = 0
    ''' <summary>
    ''' Starts False and is publicly writable, so any code holding the same instance can flip it.
    ''' </summary>
    Private _blnCancel As Boolean = False
    Private _strErrorMsg As String = ""
    Private _packageInfo As CoreFoundation.PackageInfo = Nothing
    ''' <summary>
    ''' Starts as an empty list; the batch constructor replaces it with the caller's list reference,
    ''' which may be Nothing.
    ''' </summary>
    Private _lstPackageInfos As List(Of CoreFoundation.PackageInfo) = New List(Of CoreFoundation.PackageInfo)
    Private _checkFamilySharingStatus As CheckFamilySharingStatus

    Public ReadOnly Property FailFilePath() As String
        Get
            Return Me._strFailFilePath
        End Get
    End Property
    Public ReadOnly Property InstallState() As InstallState
        Get
            Return Me._installState
        End Get
    End Property
    Public ReadOnly Property InstallApplicationEventArgs() As Device.InstallApplicationEventArgs
        Get
            Return Me._args
        End Get
    End Property
    Public ReadOnly Property ErrorMsg() As String
        Get
            Try
                ' A message passed to the constructor takes priority. For example, "timeout" is
                ' returned even when the install arguments carry their own LastErrMsg.
                If Not String.IsNullOrEmpty(Me._strErrorMsg) Then
                    Return Me._strErrorMsg
                ElseIf Me.InstallApplicationEventArgs IsNot Nothing Then
                    Return Me.InstallApplicationEventArgs.LastErrMsg
                End If
            Catch : End Try
            Return Me._strErrorMsg
        End Get
    End Property
    Public Property TransferProgress() As Integer
        Get
            Return Me._transferProgress
        End Get
        Set(ByVal Value As Integer)
            Me._transferProgress = Value
        End Set
    End Property
    Public Property Cancel() As Boolean
        Get
            Return Me._blnCancel
        End Get
        Set(ByVal Value As Boolean)
            Me._blnCancel = Value
        End Set
    End Property
    Public Property PackageInfo() As CoreFoundation.PackageInfo
        Get
            Return Me._packageInfo
        End Get
        Set(ByVal Value As CoreFoundation.PackageInfo)
            Me._packageInfo = Value
        End Set
    End Property
    Public ReadOnly Property LstPackageInfos() As List(Of CoreFoundation.PackageInfo)
        Get
            Return Me._lstPackageInfos
        End Get
    End Property
    Public ReadOnly Property CheckFamilySharingStatus() As CheckFamilySharingStatus
        Get
            Return Me._checkFamilySharingStatus
        End Get
    End Property

    Public Sub New(ByVal state As InstallState, ByVal info As CoreFoundation.PackageInfo, ByVal args As Device.InstallApplicationEventArgs, ByVal strErrorMsg As String)
        ' Without this check a null package would throw here; FailFilePath then keeps its empty
        ' default.
        If info IsNot Nothing Then
            Me._strFailFilePath = info.PackagePath
        End If
        Me._installState = state
        Me._packageInfo = info
        Me._args = args
        Me._strErrorMsg = strErrorMsg
    End Sub

    ''' <summary>
    ''' Leaves PackageInfo, the install arguments and the error text at their defaults, so ErrorMsg
    ''' returns the empty string.
    ''' </summary>
    Public Sub New(ByVal lstInfo As List(Of CoreFoundation.PackageInfo), ByVal state As InstallState)
        MyBase.New()
        Me._lstPackageInfos = lstInfo
        Me._installState = state
    End Sub

End Class

End Namespace
