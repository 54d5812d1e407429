' Shows a notice that the current user lacks administrator rights. On load it chooses the title,
' message and button text from the saved language setting, or from the system default locale when
' no language is saved. The button closes the form.
Imports System.Runtime.InteropServices
Namespace quameVik
Public Class AuthorityWarningForm
    ''' <summary>
    ''' The empty body is a P/Invoke stub; calls go to the kernel32 export, which returns the
    ''' system's default locale identifier.
    ''' </summary>
    <DllImport("kernel32", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function GetSystemDefaultLCID() As Int32

    End Function
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()
    End Sub

    Private Sub More_AuthorityWarningWnd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTitle, Info, strBtnText, strLanguage As String

        Me.Icon = My.Resources.quameVik
        strTitle = "quameVik"
        Info = "您现在的用户没有管理员权限，quameVik 需要在管理员权限下才能正常使用，请使用管理员账户登录后再运行 quameVik。"
        strBtnText = "确定"
        strLanguage = IniSetting.GetLanguage()
        ' GetRegionLanguage can also return an empty string, which falls through to the English
        ' Case Else branch.
        If strLanguage.Length = 0 Then
            strLanguage = GetRegionLanguage()
        End If

        If Welmero.CoreFoundation.Common.RunInChina Then
            Info = Info.Replace("{AppName}", "quameVik")
        End If

        Select Case strLanguage
            ' Simplified Chinese keeps the default strings assigned above.
            Case "zh-CHS"

            Case "zh-CHT"
                strTitle = "quameVik"
                Info = "您現在的用戶沒有管理員權限，quameVik 需要在管理員權限下才能正常使用，請使用管理員賬戶登錄后再運行 quameVik。"
                If Welmero.CoreFoundation.Common.RunInChina Then
                    Info = Info.Replace("{AppName}", "quameVik")
                End If
                strBtnText = "確定"
            Case "en-US"
                strTitle = "quameVik"
                Info = "You do not have administrator privileges, quameVik need to be logined in as an administrator."
                strBtnText = "OK"
            Case Else
                strTitle = "quameVik"
                Info = "You do not have administrator privileges, quameVik need to be logined in as an administrator."
                strBtnText = "OK"
        End Select

        Me.Text = strTitle
        btnClose.Text = strBtnText
        lbl_Info.Text = Info

    End Sub
    Private Function GetRegionLanguage() As String
        ' 2052 maps to zh-CHS and 1028 to zh-CHT; any other locale yields an empty string.
        Select Case GetSystemDefaultLCID()
            Case 2052
                Return "zh-CHS"
            Case 1028
                Return "zh-CHT"
            Case Else
                Return ""
        End Select
    End Function

End Class
End Namespace
