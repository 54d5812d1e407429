Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmDeviceApp

    ' Needs LoadData (frmDeviceApp.LoadData).

    ''' <summary>Reloads the phone's app list; showLoading covers the list with the loading panel meanwhile.</summary>
    Private Sub RefreshApp(ByVal force As Boolean, ByVal showLoading As Boolean)
        If showLoading Then
            SetContentLayout(True)
        End If
        LoadData(force)
    End Sub

End Class
End Namespace
