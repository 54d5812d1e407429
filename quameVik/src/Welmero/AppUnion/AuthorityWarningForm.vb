' Sets up a close-only warning dialog whose title, message and button label depend on a language
' choice. On load, the language comes from IniSetting.GetLanguage(), and an empty result falls
' back to the system locale through GetDefaultLanguage. The three texts are then written once to
' the form caption, btnClose and lbl_Info.
Imports System.Runtime.InteropServices

Namespace Welmero.AppUnion
Public Class AuthorityWarningForm

#Region "DllImport"
    ''' <summary>
    ''' Win32 call that returns the system default locale identifier as an integer; only
    ''' GetDefaultLanguage uses it.
    ''' </summary>
    Public Declare Function GetSystemDefaultLCID Lib "kernel32" () As Integer
#End Region


    ''' <summary>
    ''' The dialog has no other action, so closing is its only outcome.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub AuthorityWarningForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim tempTitle As String, tempMessage As String, tempBtnText As String, tempLanguage As String

        ' These defaults are set before the Select so that the empty "中文" branch keeps them,
        ' including the "关闭" button label.
        tempTitle = "存储授权警告"
        tempMessage = "目前，授权主机上授权用户的Apple ID 认证还不支持通过 Windows 本机模拟的方式登入 iCloud 账户." & Chr(13) & Chr(13) & _
        "解决此问题的唯一方法，是使用您的设备来授权认证所需的用户账户." & Chr(13) & Chr(13) & _
        "如果未授权 iPad/iPhone/iPod(或Apple TV)与这台计算机，请授权它们.或者，您可以授权新的用户账户，即在您的设备上使用 iCloud 登入 Apple ID 后，便可以使用存储空间." & Chr(13) & Chr(13) & _
        "了解 iCloud 设备容量和授权 请 咨询客服."
        tempBtnText = "关闭"
        ' A stored setting takes precedence; an empty string means no preference and triggers the
        ' locale fallback.
        tempLanguage = IniSetting.GetLanguage()
        If tempLanguage.Length = 0 Then
            tempLanguage = GetDefaultLanguage()
        End If

        ' Matching is by exact string, so any value other than the two Chinese names, such as
        ' "English", gets the English texts.
        Select Case tempLanguage
            Case "中文"
            Case "繁體中文"
                tempTitle = "存储授权警告"
                tempMessage = "目前，授权主机上授权用户的Apple ID 认证还不支持通过 Windows 本机模拟的方式登入 iCloud 账户." & Chr(13) & Chr(13) & _
                "解决此问题的唯一方法，是使用您的设备来授权认证所需的用户账户." & Chr(13) & Chr(13) & _
                "如果未授权 iPad/iPhone/iPod(或Apple TV)与这台计算机，请授权它们.或者，您可以授权新的用户账户，即在您的设备上使用 iCloud 登入 Apple ID 后，便可以使用存储空间." & Chr(13) & Chr(13) & _
                "了解 iCloud 设备容量和授权 请 咨询客服."
                ' Same title and message as the defaults, but a different button label.
                tempBtnText = "确定"
            Case Else
                tempTitle = "Authorization Storage Warning"
                tempMessage = "Apple ID authentication for Authorized Users on an Authorizing Host is not currently " & Chr(13) & _
                "supported through local Windows imitation of logging in to the iCloud account. " & Chr(13) & Chr(13) & _
                "The only solution to this problem is to use your device to authorize the user accounts " & Chr(13) & _
                "needed for authentication. " & Chr(13) & Chr(13) & _
                "If your iPad, iPhone, iPod or Apple TV has not been authorized with this computer, please " & Chr(13) & _
                "authorize it. Alternatively, you can authorize a new user account by using your device to " & Chr(13) & _
                "log in to the iCloud account of an Apple ID. Then, you can use this storage. " & Chr(13) & Chr(13) & _
                "Learn More about iCloud device capacity and authorization requirements. Please consult customer service."
                tempBtnText = "OK"
        End Select

        Me.Text = tempTitle
        btnClose.Text = tempBtnText
        lbl_Info.Text = tempMessage
    End Sub

    Private Function GetDefaultLanguage() As String
        Dim lcid As Integer
        Dim strLanguage As String = ""

        lcid = GetSystemDefaultLCID()
        ' For example, LCID 2052 yields "中文", 1028 yields "繁體中文", and 1033 falls through to
        ' "English".
        Select Case lcid
            Case 1028
                strLanguage = "繁體中文"
            Case 2052
                strLanguage = "中文"
            Case Else
                strLanguage = "English"
        End Select

        Return strLanguage
    End Function
End Class
End Namespace
