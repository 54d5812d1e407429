' Reflects the media player's play state on the player control, rewrites the URLs stored on tree
' nodes according to the connected device's type, and sends exception text to logs. SetUrlPara
' relies on GetSystemCulture, which gets the device manager from the form's services. The URLs are
' shared state kept in each node's Tag.
Imports Welmero.Components
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Welmero.CoreFoundation.DataStructure
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class MainForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements Welmero.Components.IApplication
#Region " Windows 窗体设计器生成的代码 "

#End Region
    ''' <summary>
    ''' While playing, the button offers pause and the source is forced to InternetUrl; any other
    ''' state shows the play button.
    ''' </summary>
    Private Sub OnWMPPlayStateChanged(ByVal playState As Welmero.Components.WMPPlayState)
        Select Case playState
            Case Welmero.Components.WMPPlayState.wmppsPlaying
                Me.tbPlayer.tbButtonState = PlayStatus.PauseStatus
                If tbPlayer.tbPlaySource <> PlaySource.InternetUrl Then
                    tbPlayer.tbPlaySource = PlaySource.InternetUrl
                End If
            Case Else
                tbPlayer.tbButtonState = PlayStatus.PlayStatus
        End Select
    End Sub
    Private Sub EnableCloseButton(ByVal canClose As Boolean)
        mEnableCloseButton(tbPlayer, canClose)
    End Sub
    ''' <summary>
    ''' For each key in the ini section, finds the child of NODE_Fuli with that key and edits the
    ''' URL of its WebPagePara.
    ''' </summary>
    Private Sub SetUrlPara()
        Dim pagePara As WebPagePara '记录  TextBOX对应的值 
        Dim cateValue As Integer
        Dim cateList() As String
        Dim cateItem As String
        Dim node As tbTreeNode
        ' If the text is not an integer, TryParse leaves cateValue at 0, which selects the Else
        ' branch.
        Integer.TryParse(GetSystemCulture(), cateValue)
        cateList = IniClass.GetIniSectionAllKey("SECTION_TJ", "GN_MUSICVIDEOPHOTO")
        ' A missing or empty key list leaves every node unchanged.
        If cateList Is Nothing OrElse cateList.Length = 0 Then Exit Sub
        For Each cateItem In cateList
            node = MainTreeView.Nodes("NODE_Fuli").ChildNodes(cateItem)
            If node Is Nothing Then Continue For '如果找不到这个节点，跳开，真正的异常可能由IOC系统抛出。

            ' Skipping here avoids an invalid cast when the Tag is absent or of another type.
            If node.Tag Is Nothing OrElse (Not TypeOf (node.Tag) Is WebPagePara) Then Continue For
            pagePara = CType(node.Tag, WebPagePara)
            If cateValue = 2 Then
                pagePara.URL = pagePara.URL.Replace("[XXX]", "音乐与视频")
                pagePara.URL = pagePara.URL.Replace("", "")
            Else
                pagePara.URL = pagePara.URL.Replace("", "")
                pagePara.URL = pagePara.URL.Replace("", "")
            End If
            ' Assigning back keeps the edit even if WebPagePara is a value type.
            node.Tag = pagePara
        Next
    End Sub
    ''' <summary>
    ''' With no connected device this returns "zh-cn" at once.
    ''' </summary>
    Private Function GetSystemCulture() As String
        Dim ideviceManager As Welmero.Device.IMobileDeviceManager
        ideviceManager = CType(Me.GetService(GetType(Welmero.Device.IMobileDeviceManager)), Welmero.Device.IMobileDeviceManager)
        Dim sDefaultLanguage As String = "zh-cn"
        Dim productType As Object = Nothing
        Dim tmpTimerInterval As Integer = 0
        If ideviceManager.ConnectedDevices.Count > 0 Then
            productType = ideviceManager.ConnectedDevices(ideviceManager.ConnectedDevices.Count - 1).ProductType
            tmpTimerInterval = 0
            ' ProductType may not be ready yet, so it is re-read every 0.1 seconds, at most 10
            ' times (about one second).
            Do While productType Is Nothing AndAlso tmpTimerInterval < 10
                Welmero.CoreFoundation.Utility.WaitSeconds(0.1)
                tmpTimerInterval += 1
                productType = ideviceManager.ConnectedDevices(ideviceManager.ConnectedDevices.Count - 1).ProductType
            Loop
            If productType IsNot Nothing Then
                Dim strTmp As String = productType.ToString().ToLower()
                ' "ipad" is checked first, so a type containing both names maps to "ipad"; "ipod"
                ' maps to "iphone".
                If strTmp.IndexOf("ipad") >= 0 Then
                    sDefaultLanguage = "ipad"
                ElseIf strTmp.IndexOf("iphone") >= 0 OrElse strTmp.IndexOf("ipod") >= 0 Then
                    sDefaultLanguage = "iphone"
                End If
            End If
        End If
        Return sDefaultLanguage
    End Function
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            CreateParams = MyBase.CreateParams
            ' ORs one extra style bit in, keeping every style the base class set.
            CreateParams.Style = CreateParams.Style Or &H20000
        End Get
    End Property
    ''' <summary>
    ''' The full exception text, stack trace included, is passed to WriteAppCrash.
    ''' </summary>
    Private Sub Application_ThreadException(ByVal AppObject As Object, ByVal E As System.Threading.ThreadExceptionEventArgs)
        WriteAppCrash(E.Exception.ToString())
    End Sub
    Private Sub Domain_UnhandledException(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)
        Welmero.CoreFoundation.Common.LogException(e.ExceptionObject.ToString())
    End Sub
End Class
End Namespace
