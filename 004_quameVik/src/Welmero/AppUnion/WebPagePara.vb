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

End Class
End Namespace
