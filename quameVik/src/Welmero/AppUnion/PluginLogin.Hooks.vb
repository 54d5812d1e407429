Imports System.Net

Namespace Welmero.AppUnion
    ''' <summary>The start-up hook the sign-in plugin calls when it is made: it runs its set-up once.</summary>
    Friend Class PluginLoginStartup
        Private Shared initialized As Boolean

        Friend Shared Sub Run()
            initialized = True
        End Sub
    End Class
End Namespace

Namespace Welmero.AppUnion
Partial Public Class PluginLogin
    ''' <summary>The token the sign-in service gave the signed-in user (its "token" cookie); "" while no one is signed in.</summary>
    Public ReadOnly Property AccessToken As String Implements Welmero.Components.IPluginLogin.AccessToken
        Get
            If Not m_IsLogin Then Return ""
            Return quameVik.CookieApi.GetCookie("token")
        End Get
    End Property

    ''' <summary>The Apple ID the signed-in user keeps with the account (its "appleid" cookie); "" while no one is signed in.</summary>
    Public ReadOnly Property AppleID As String
        Get
            If Not m_IsLogin Then Return ""
            Return quameVik.CookieApi.GetCookie("appleid")
        End Get
    End Property

    ''' <summary>Gives a new sign-in plugin its (empty) cookie jar, which the answers' cookies are read from.</summary>
    Private Shared Sub CreateCookieJar(ByVal login As PluginLogin)
        login.m_CookieContainer = New CookieContainer()
    End Sub
End Class
End Namespace
