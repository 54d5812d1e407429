Imports System.IO
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Public Class LiveUpdateHelper

        Public Shared Sub StartLiveUpdateExe(zipFile As String, upgradeFolder As String, softPath As String, softVersion As String)
            '解压缩包
            Utility.unzip(zipFile, upgradeFolder)

            Dim upExe As String = ""
            For Each itemFile As String In Directory.GetFiles(upgradeFolder, "xhup*.exe", SearchOption.TopDirectoryOnly)
                If Path.GetFileName(itemFile).ToLower() = "xhup2.exe" Then
                    upExe = itemFile
                    Exit For
                End If
            Next

            Dim app As String = Path.Combine(upgradeFolder, "xhup2.exe")

            Dim cmd As String = " """ & softPath & """ 0 """ & app & """ " & softVersion & " 1032012 "

            If upExe.Length > 0 Then
                If File.Exists(upExe) Then
                    '需要检测版本信息，使用xhup2.exe进行更新
                    Process.Start(upExe, cmd)
                End If
            End If
        End Sub

    End Class
End Namespace
