' Background job that empties a device's storage area through the AFC file calls. It clears the
' application cache, then deletes the entries listed under the root, removing a matching archive
' whenever a .c2 file is met. It then sweeps the root and /Library again with CleanSubUI. Progress
' goes out through OnProgressChanged, and e.Result reports whether the job succeeded.
Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Public Class ClearRubbish
    Inherits tbBackgroundWorker

    Public Sub New(ByVal app As IApplication, ByVal device As iPhoneDevice, ByVal item As tbButton)
        MyBase.New(app, device, item)
    End Sub

    Protected Overrides Sub OnDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim dicBlackLst As Dictionary(Of Object, Object)
        Dim sRelativeFile As String
        Dim sFilePath As String
        Dim existWhiteFl As String
        Dim iAllCount As Integer

        MyBase.OnDoWork(e)
        iAllCount = 0
        Try
            OnProgressChanged(New ProgressChangedEventArgs(10, "正在处理数据，可能需要几分钟，请等待"))
            mDevice.ApplicationCacheClear()

            ' Errors in this first pass are swallowed, so the CleanSubUI sweeps still run after a
            ' listing or deletion failure.
            Try
                Dim strFolder As String = "/"
                ' The archive table is fetched once before deletion, and its keys are compared
                ' with names derived from .c2 files.
                dicBlackLst = mDevice.LookupArchive
                Dim arrFiles As String() = mDevice.GetFilesByAFC(strFolder, True)

                For i As Integer = 0 To arrFiles.Length - 1
                    sRelativeFile = arrFiles(i)
                    sFilePath = strFolder & sRelativeFile
                    If (mDevice.IsDirectoryByAFC(sFilePath)) Then
                        mDevice.DeleteDirectoryByAFC(sFilePath, True)
                    Else
                        existWhiteFl = ""
                        If sRelativeFile.ToLower.EndsWith(".c2") Then
                            ' The key is the file name with ".c2" and ".plist" removed, so
                            ' "abc.plist.c2" becomes "abc". The archive is removed only when that
                            ' key is present.
                            existWhiteFl = sRelativeFile.Replace(".c2", "").Replace(".plist", "")
                            If (dicBlackLst IsNot Nothing AndAlso dicBlackLst.ContainsKey(existWhiteFl)) Then
                                mDevice.RemoveArchive(existWhiteFl)
                            End If
                        End If

                        If mDevice.ExistsByAFC(sFilePath) Then
                            mDevice.DeleteFileByAFC(sFilePath)
                        End If
                    End If
                Next

                If (dicBlackLst IsNot Nothing) Then
                    dicBlackLst.Clear()
                    dicBlackLst = Nothing
                End If
            Catch ex As Exception
            End Try
            ' iAllCount is passed ByRef and accumulates the entries handled by both sweeps, but it
            ' is not read afterwards.
            CleanSubUI("/", iAllCount)
            CleanSubUI("/Library", iAllCount)
            e.Result = True
        Catch ex As Exception
            e.Result = False
            OnProgressChanged(New ProgressChangedEventArgs(100, "清理失败"))
            Welmero.CoreFoundation.Common.LogException(ex.ToString, "clear ui")
        End Try
        ' The final 100% progress message is raised whether or not the job failed.
        MyBase.OnProgressChanged(New ProgressChangedEventArgs(100, "完成"))

    End Sub

    ''' <summary>
    ''' Deletes each entry listed under strFolder, choosing directory or file deletion, incrementing
    ''' iCount and reporting the entry's name at 100% progress for each item. The path is strFolder
    ''' and the listed name joined directly, with nothing added between them.
    ''' </summary>
    Private Sub CleanSubUI(ByVal strFolder As String, ByRef iCount As Integer)
        Dim arrFiles As String()
        Dim subUI As String

        arrFiles = mDevice.GetFilesByAFC(strFolder, True)

        For Each i As String In arrFiles
            subUI = strFolder & i
            If (mDevice.IsDirectoryByAFC(subUI)) Then
                mDevice.DeleteDirectoryByAFC(subUI)
            Else
                mDevice.DeleteFileByAFC(subUI)
            End If

            iCount += 1
            OnProgressChanged(New ProgressChangedEventArgs(100, String.Format("正在清理:{0}", i)))
        Next

    End Sub

End Class
End Namespace
