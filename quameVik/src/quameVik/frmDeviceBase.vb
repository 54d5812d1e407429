Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' Base of the device screens: holds the program and the phone (or the phone in recovery mode)
''' the screen shows, and is told when a phone connects, goes, or connects in recovery mode.
''' When the screen loads it builds its tree (InitTreeView) and then fills itself for the phone
''' it has (CheckInit); a phone that connects later fills it again. The title buttons btn_close,
''' btn_normal and btn_minimize are made here (the screens' designers place them) and work when
''' the screen is a window of its own.
''' </summary>
Public Class frmDeviceBase
    Inherits tbBaseGuiForm

    Friend WithEvents btn_close As tbButton
    Friend WithEvents btn_normal As tbButton
    Friend WithEvents btn_minimize As tbButton

    Protected Friend mApplication As IApplication
    Protected Friend mDevice As iPhoneDevice
    Protected Friend mDeviceRecovery As iPhoneRecoveryDevice

    ' Set once the screen has loaded and run its first CheckInit.
    Private mLoaded As Boolean

    Public Sub New()
        MyBase.New()
        btn_close = NewTitleButton("btn_close", My.Resources.btn_close)
        btn_normal = NewTitleButton("btn_normal", My.Resources.btn_max)
        btn_minimize = NewTitleButton("btn_minimize", My.Resources.btn_min)
    End Sub

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        Me.New()
        mApplication = application
        mDevice = device
    End Sub

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneRecoveryDevice)
        Me.New()
        mApplication = application
        mDeviceRecovery = device
    End Sub

    ''' <summary>The phone the screen shows (Nothing while none is connected).</summary>
    Public ReadOnly Property Device As iPhoneDevice
        Get
            Return mDevice
        End Get
    End Property

    ''' <summary>Whether the screen has loaded: its controls, tree and first CheckInit are done.</summary>
    Protected ReadOnly Property InitCompleted As Boolean
        Get
            Return mLoaded
        End Get
    End Property

    Private Function NewTitleButton(ByVal name As String, ByVal image As Image) As tbButton
        Dim btn As New tbButton()
        btn.Name = name
        btn.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btn.BackColor = Color.Transparent
        btn.Size = New Size(24, 24)
        btn.TabStop = False
        btn.tbBackgroundImage = image
        btn.tbBackgroundImageState = ImageState.Hovered
        btn.Location = New Point(Me.ClientSize.Width - 24, 0)
        Me.Controls.Add(btn)
        Return btn
    End Function

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The title buttons belong to a screen shown as a window of its own; a screen placed in
        ' the main window's panel has none.
        btn_close.Visible = Me.TopLevel
        btn_normal.Visible = Me.TopLevel
        btn_minimize.Visible = Me.TopLevel
        MyBase.OnLoad(e)
        InitTreeView()
        CheckInit()
        mLoaded = True
    End Sub

    ''' <summary>Fills the screen for the phone it has now; runs on load and on each connect.</summary>
    Protected Overridable Sub CheckInit()
    End Sub

    ''' <summary>Builds the screen's tree; runs once, when the screen loads.</summary>
    Protected Overridable Sub InitTreeView()
    End Sub

    ''' <summary>A phone is being connected (before OnConnect); a screen may show it is waiting.</summary>
    Public Overridable Sub OnConnecting()
    End Sub

    Public Overridable Sub OnConnect(ByVal device As iPhoneDevice)
        mDevice = device
        mDeviceRecovery = Nothing
        If mLoaded AndAlso Not Me.IsDisposed Then
            CheckInit()
            SetInterface()
        End If
    End Sub

    Public Overridable Sub OnDisconnect(ByVal device As iPhoneDevice)
        mDevice = Nothing
    End Sub

    Public Overridable Sub OnRecoverConnect(ByVal device As iPhoneRecoveryDevice)
        mDeviceRecovery = device
        mDevice = Nothing
        If mLoaded AndAlso Not Me.IsDisposed Then
            CheckInit()
            SetInterface()
        End If
    End Sub

    Public Overridable Sub OnRecoverDisconnect(ByVal device As iPhoneRecoveryDevice)
        mDeviceRecovery = Nothing
    End Sub

    ''' <summary>Asked to show the local page of the action; a screen with such a page selects it.</summary>
    Public Overridable Sub GoToLocalNode(ByVal actType As ActionFuncType)
    End Sub

End Class

End Namespace
