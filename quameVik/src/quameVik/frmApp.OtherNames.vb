Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmApp

    ' The names the other versions' pages (frmUpdate, frmLocalApp) call the app screen's members by.

    ''' <summary>The screen's tree of pages (tvwApp).</summary>
    Friend ReadOnly Property tabMain As tbTreeView
        Get
            Return Me.tvwApp
        End Get
    End Property

    ''' <summary>The number shown on the page's node (UpdateNodeNumber).</summary>
    Public Sub UpdateButtonCount(ByVal key As FunctionKey, ByVal number As Integer)
        Me.UpdateNodeNumber(key, number)
    End Sub

    ''' <summary>The number shown on the page's node (UpdateNodeNumber).</summary>
    Public Sub UpdateFunctionCount(ByVal key As FunctionKey, ByVal number As Integer)
        Me.UpdateNodeNumber(key, number)
    End Sub

    ''' <summary>The package's favourite state on the local pages (ChangeFavouriteStateByInfo).</summary>
    Public Sub SetFavourite(ByVal info As Welmero.CoreFoundation.PackageInfo, ByVal value As Boolean)
        Me.ChangeFavouriteStateByInfo(info, value)
    End Sub

    ''' <summary>The page's message on the screen's info line (ShowInfoMsg: shown while that page is current).</summary>
    Public Sub UpdateItemText(ByVal key As FunctionKey, ByVal text As String)
        Me.ShowInfoMsg(key, text)
    End Sub

    ''' <summary>The tip of a page is shown only while that page is the one the screen shows (IsNodeChecked).</summary>
    Public Function IsShowTip(ByVal key As FunctionKey) As Boolean
        Return CBool(Me.IsNodeChecked(key))
    End Function

    ''' <summary>A package's favourite state changed on one page: the local pages show it (ChangeFavouriteStateByInfo).</summary>
    Public Sub IsDevicesAppInfoChanged(ByVal info As Welmero.CoreFoundation.PackageInfo, ByVal value As Boolean)
        Me.ChangeFavouriteStateByInfo(info, value)
    End Sub

End Class
End Namespace
