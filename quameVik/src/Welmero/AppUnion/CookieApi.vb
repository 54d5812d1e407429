Imports System.Text

Namespace Welmero.AppUnion
    Public Class CookieApi
        Public Shared WelmeroRootUrl As String = "http://www.welmero.com/"
        Private Declare Auto Function InternetSetCookie Lib "wininet.dll" _
           (ByVal lpszUrl As String, _
           ByVal lpszCookieName As String, ByVal lpszCookieData As String) As Boolean

        Private Declare Auto Function InternetGetCookie Lib "wininet.dll" _
 (ByVal lpszUrl As String, _
 ByVal lpszCookieName As String, ByVal lpszCookieData As StringBuilder, ByRef lpdwSize As Integer) As Boolean


        Public Shared Function GetCookie(lbszCookieName As String) As String
            Return GetCookie(WelmeroRootUrl, lbszCookieName)
        End Function

        Public Shared Function GetCookie(lpszUrlName As String, lbszCookieName As String) As String

            Const iLen As Integer = 1024

            Dim rc As Boolean = False

            Dim strReturn As String = ""

            Dim dwSize As Integer = iLen

            Dim p As New StringBuilder(dwSize)
            rc = InternetGetCookie(lpszUrlName, lbszCookieName, p, dwSize)
            strReturn = p.ToString()

            '通用方法
            Dim arr As String() = strReturn.Split(New Char() {";"c})
            For Each item As String In arr
                Dim t As String = item.Trim()
                If t.StartsWith(lbszCookieName & "=", StringComparison.Ordinal) Then
                    strReturn = t.Substring(lbszCookieName.Length + 1)
                    Exit For
                End If
            Next
            Return strReturn
        End Function


        Public Shared Function ClearCookie(strName As String) As Boolean
            Return ClearCookie(WelmeroRootUrl, strName)
        End Function

        Public Shared Function ClearCookie(strUrl As String, strName As String) As Boolean
            Return SetCookie(strUrl, strName, "", DateTime.Now.AddYears(-100))
        End Function

        Public Shared Function SetCookie(strName As String, strValue As String, dtExpires As DateTime) As Boolean
            Return SetCookie(WelmeroRootUrl, strName, strValue, dtExpires)
        End Function

        Public Shared Function SetCookie(strUrl As String, strName As String, strValue As String, dtExpires As DateTime) As Boolean
            Dim strCookie As String = String.Format("{0};domain=welmero.com;expires={1};path=/", strValue, dtExpires.ToString("R"))
            Dim bResult As Boolean = False
            bResult = InternetSetCookie(strUrl, strName, strCookie)
            Return bResult
        End Function


    End Class
End Namespace
