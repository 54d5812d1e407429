Imports System.IO
Imports System.Web
Imports System.Diagnostics
Imports System.Windows.Forms
Namespace quameVik
Public Class LiveUpdateHelper

    Public Shared Sub StartLiveUpdateExe(ByVal zipFile As String, ByVal upgradeFolder As String, ByVal softPath As String, ByVal softVersion As String)
        Dim exeFile As String

        '更改：因为更新后部分版本程序文件有改变，不能复制文件了，需要使用zip文件
        Welmero.CoreFoundation.Utility.unzip(zipFile, upgradeFolder)

        exeFile = "LeopardBox.exe"

        Dim tempExe As String
        tempExe = ""
        Dim tempExtLower As String
        Dim exe As String
        Dim temp As String()
        temp = Directory.GetFiles(upgradeFolder, "*.exe", System.IO.SearchOption.TopDirectoryOnly)
        For Each exe In temp
            tempExtLower = Path.GetFileName(exe).ToLower()
            If String.Compare(tempExtLower, exeFile.ToLower(), False) = 0 Then
                tempExe = exe
                Exit For
            End If
        Next
        exeFile = Path.Combine(upgradeFolder, exeFile)
        Dim cmd As String
        cmd = "/softPath """ & softPath & """ /zipFile """ & zipFile & """ /version """ & softVersion & """"

        If tempExe.Length > 0 Then
            If File.Exists(tempExe) Then
                '存在自身名称的文件，使用转移更新
                Process.Start(tempExe, cmd)
            End If
        End If

    End Sub
End Class
End Namespace
