Imports System.Net, System.Text, System.IO, System.Web
Imports Microsoft.Win32

Namespace quameVik
Public Class RegistHelper
    Public Shared ReadOnly Property ExpireDate() As Date
        Get
            Return Date.Parse("2011-2-11")
        End Get
    End Property

    Public Shared ReadOnly Property ExpireDateString() As String
        Get
            Return ExpireDate.ToString("yyyy年MM月dd日")
        End Get
    End Property

    Shared Function CheckExpire() As Boolean
        If Welmero.CoreFoundation.Common.RunInChina() Then Return False

        Dim f As Boolean = False
        Dim dateExpire As Date = RegistHelper.ExpireDate

        Dim dateNew As Date = Date.Now
        Dim dateNow As Date = RegistDat.GetCreateDate()
        Dim dateOld As Date = RegistWin32.GetCreateDate()
        ' If either stored date is past expiry, the method returns True right away without
        ' changing either store.
        If dateOld > dateExpire Then
            Return True
        End If

        If dateNow > dateExpire Then
            Return True
        End If

        If dateNew > dateExpire Then
            f = True
            RegistDat.SetCreateDate(dateNew)
            '尝试重置注册表的时间
            RegistWin32.SetCreateDate(dateNew)
        Else
            Dim thread As New Threading.Thread(AddressOf SetInternetTime)
            thread.IsBackground = True
            thread.Start()
        End If

        Return f
    End Function

    Private Shared Sub SetInternetTime(ByVal c As Object)
        Try
            Dim netTime As DateTime = Welmero.CoreFoundation.Common.GetInternetTime()
            Dim dateExpire As DateTime = RegistHelper.ExpireDate
            If netTime > dateExpire Then
                RegistDat.SetCreateDate(netTime)
                RegistWin32.SetCreateDate(netTime)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
