Namespace Welmero.AppUnion
''' <summary>
''' WebPage参数类
''' </summary>
Public Class WebPagePara
    ''' <summary>
    ''' 页面的地址
    ''' </summary>
    Public Property URL As String
    ''' <summary>
    ''' 页面的标题
    ''' </summary>
    Public Property Title As String
    ''' <summary>
    ''' 是否可以关闭Tab
    ''' </summary>
    Public Property CanClose As Boolean
    ''' <summary>
    ''' 是否选中Tab
    ''' </summary>
    Public Property IsSelect As Boolean

    ''' <summary>
    ''' Defaults to False when not set, as do the other Boolean flags here.
    ''' </summary>
    Public Property IsShowScripError As Boolean

    Public Property PageKey As String

    Public Property Target As String
    ''' <summary>
    ''' Set independently of DeviceId; nothing in this class keeps the two consistent.
    ''' </summary>
    Public Property DeviceSerial As String
    Public Property IsFamilySharing As Boolean

    Public Property DeviceId As String

    ''' <summary>The page wants the connected devices' serials in its address.</summary>
    Public Property NeedDeviceInfo As Boolean

    ''' <summary>The picture of the page's tab.</summary>
    Public Property Icon As Image

    Public Sub New()
    End Sub

    ''' <summary>A page of the sites the server lists (SoftwareForm's site and family-sharing nodes).</summary>
    Public Sub New(ByVal url As String, ByVal title As String, ByVal canClose As Boolean, ByVal isSelect As Boolean, ByVal isShowScripError As Boolean, ByVal pageKey As String, ByVal target As String, ByVal deviceSerial As String, ByVal isFamilySharing As Boolean, ByVal deviceId As String)
        Me.URL = url
        Me.Title = title
        Me.CanClose = canClose
        Me.IsSelect = isSelect
        Me.IsShowScripError = isShowScripError
        Me.PageKey = pageKey
        Me.Target = target
        Me.DeviceSerial = deviceSerial
        Me.IsFamilySharing = isFamilySharing
        Me.DeviceId = deviceId
    End Sub

End Class
End Namespace
