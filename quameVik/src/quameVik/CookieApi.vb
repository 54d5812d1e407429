' Reads, writes and expires cookies held by the Windows WinINet library through its imported
' functions. Each overload without a URL passes the shared root URL field on to the overload that
' takes one. ClearCookie is SetCookie with an empty value and a past expiry.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace quameVik
    Public Class CookieApi
        ''' <summary>
        ''' This is the default URL for every overload that takes none.
        ''' </summary>
        Public Shared WelmeroRootUrl As String = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(83392)

        <DllImport("wininet.dll", EntryPoint:="InternetSetCookie", CharSet:=CharSet.Auto, SetLastError:=True)> _
        Private Shared Function InternetSetCookie(ByVal lpszUrlName As String, ByVal lbszCookieName As String, ByVal lpszCookieData As String) As Boolean
        End Function

        <DllImport("wininet.dll", EntryPoint:="InternetGetCookie", CharSet:=CharSet.Auto, SetLastError:=True)> _
        Private Shared Function InternetGetCookie(ByVal lpszUrlName As String, ByVal lbszCookieName As String, ByVal lpszCookieData As StringBuilder, ByRef lpdwSize As Integer) As Boolean
        End Function

        <DllImport("wininet.dll", EntryPoint:="InternetSetOption", CharSet:=CharSet.Auto, SetLastError:=True)> _
        Private Shared Function InternetSetOption(ByVal hInternet As IntPtr, ByVal dwOption As Integer, ByVal lpBuffer As IntPtr, ByVal dwBufferLength As Integer) As Boolean
        End Function

        Private Const INTERNET_OPTION_REFRESH As Integer = 37
        Private Const INTERNET_OPTION_SETTINGS_CHANGED As Integer = 39

        ''' <summary>
        ''' Makes the Internet library take up the cookies just set: it takes up its changed
        ''' settings and, with isRefresh, reloads its cookies too.
        ''' </summary>
        Public Shared Function RefreshCookies(ByVal isRefresh As Boolean) As Boolean
            Dim blnSuc As Boolean = InternetSetOption(IntPtr.Zero, INTERNET_OPTION_SETTINGS_CHANGED, IntPtr.Zero, 0)
            If isRefresh Then
                ' The refresh call sits to the left of AndAlso, so it runs even when the first
                ' call failed, and the result is True only when both calls succeed.
                blnSuc = InternetSetOption(IntPtr.Zero, INTERNET_OPTION_REFRESH, IntPtr.Zero, 0) AndAlso blnSuc
            End If
            Return blnSuc
        End Function

        Public Shared Function GetCookie(ByVal lbszCookieName As String) As String
            Return GetCookie(WelmeroRootUrl, lbszCookieName)
        End Function

        Public Shared Function GetCookie(ByVal lpszUrlName As String, ByVal lbszCookieName As String) As String
            ' This value is the buffer's capacity and, passed ByRef, receives the size reported
            ' back by the call.
            Dim dwSize As Integer = 1024
            Dim sb As New StringBuilder(dwSize)
            Dim blnSuc As Boolean = False
            Dim value As String = ""
            blnSuc = InternetGetCookie(lpszUrlName, lbszCookieName, sb, dwSize)
            value = sb.ToString
            Dim cookies() As String = value.Split(New Char() {";"c}) ' 将Cookie数据分割成一个个的数组  
            ' Every ';'-separated part is examined for one that starts with the name followed by '=',
            ' and the value is cut after that prefix.
            Dim intI As Integer = -1
            ' For example, raw data "a=1; sid=xyz" with the name "sid" matches the second part
            ' once its leading space is trimmed.
            For k As Integer = 0 To cookies.Length - 1
                If cookies(k).TrimStart().StartsWith(lbszCookieName & "=", StringComparison.Ordinal) Then
                    intI = k
                    Exit For
                End If
            Next
            ' The loop runs at most once and serves as an If: " sid=xyz" yields "xyz". When no
            ' part matches, the whole string the call returned is returned.
            Do While intI >= 0 ' 判断当前值是否存在
                value = cookies(intI).TrimStart().Substring(lbszCookieName.Length + 1) ' 得到对应的值
                Exit Do
            Loop
            Return value
        End Function

        Public Shared Function ClearCookie(ByVal strName As String) As Boolean
            Return ClearCookie(WelmeroRootUrl, strName)
        End Function

        Public Shared Function ClearCookie(ByVal strUrl As String, ByVal strName As String) As Boolean
            ' An empty value with an expiry a hundred years in the past leaves the stored cookie
            ' already expired.
            Return SetCookie(strUrl, strName, "", Date.Now.AddYears(-100))
        End Function

        Public Shared Function SetCookie(ByVal strName As String, ByVal strValue As String, ByVal dtExpires As Date) As Boolean
            Return SetCookie(WelmeroRootUrl, strName, strValue, dtExpires)
        End Function

        Public Shared Function SetCookie(ByVal strUrl As String, ByVal strName As String, ByVal strValue As String, ByVal dtExpires As Date) As Boolean
            Dim InternetString As String = "{0}; expires={1}"
            ' The cookie data is the value followed by an expires attribute, and the name is
            ' passed as its own argument.
            Dim cookieString As String = String.Format(InternetString, strValue, dtExpires.ToString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(83466)))

            Return InternetSetCookie(strUrl, strName, cookieString)

        End Function


    End Class


End Namespace
