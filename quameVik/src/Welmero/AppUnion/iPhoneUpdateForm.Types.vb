Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' The update page's joining: its constructor's counterpart pieces, the events the application
''' page hears, and the small records its pieces keep per application to update.
''' </summary>
Partial Public Class iPhoneUpdateForm

    Friend Delegate Sub UpdateCountChangedEventHandler(ByVal count As Integer)
    Friend Delegate Sub CheckUpdateFinishedEventHandler(ByVal count As Integer)
    Friend Delegate Sub SetCountHandler(ByVal count As Integer)
    Friend Delegate Sub GetDeviceDataHandler(ByVal packages As List(Of FileSharingPackageInfo))

    Friend Class UpdateAppData
        ''' <summary>A row of the grid with the application it stands for and its update sources.</summary>
        Friend Class RowData
            Public Row As tbDataGridViewRow
            Public AppInfo As FileSharingPackageInfo
            Public UpdateParas As List(Of SoftUpdatePara)
        End Class
    End Class

    Friend Class AppUpdateData
        ''' <summary>
        ''' One application to update (the pieces name it AppUpdateItem and UpdaterSoftware): its row
        ''' in the grid, the installed package and the update sources found for it; none for an
        ''' unknown identifier.
        ''' </summary>
        Friend Class AppUpdateItem
            Private mParas As New List(Of SoftUpdatePara)()
            Private mRow As DataGridViewRow
            Private mPackage As FileSharingPackageInfo

            Public Sub New()
            End Sub

            Public Sub New(ByVal row As DataGridViewRow, ByVal package As FileSharingPackageInfo, ByVal paras As List(Of SoftUpdatePara))
                mRow = row
                mPackage = package
                If paras IsNot Nothing Then
                    mParas = paras
                End If
            End Sub

            Public ReadOnly Property Row() As tbDataGridViewRow
                Get
                    Return CType(mRow, tbDataGridViewRow)
                End Get
            End Property

            Public ReadOnly Property Package() As FileSharingPackageInfo
                Get
                    Return mPackage
                End Get
            End Property

            Public ReadOnly Property Paras() As List(Of SoftUpdatePara)
                Get
                    Return mParas
                End Get
            End Property

            ''' <summary>The source the update is taken from: the first one found.</summary>
            Public ReadOnly Property CrticalPara() As SoftUpdatePara
                Get
                    Return If(mParas.Count > 0, mParas(0), New SoftUpdatePara())
                End Get
            End Property

            Public Function GetParas() As List(Of SoftUpdatePara)
                Return mParas
            End Function

            Public Function GetRow() As DataGridViewRow
                Return mRow
            End Function

            Public Function CanUpdate() As Boolean
                Return mParas.Count > 0 AndAlso mRow IsNot Nothing AndAlso mRow.Index >= 0
            End Function
        End Class
    End Class

    Friend Class AppUpdateHelper
        ''' <summary>An application to update and the sources found for it.</summary>
        Friend Class UpdateItem
            Public Package As FileSharingPackageInfo
            Public Paras As List(Of SoftUpdatePara)
        End Class
    End Class

    ''' <summary>A value read from the device once and kept with the time it was read.</summary>
    Friend Class MemCache
        Public Value As Object
        Public Time As DateTime
    End Class

    ''' <summary>Where the icon of an application comes from and where it is kept.</summary>
    Friend Class IconFileInfoPara
        Public Identifier As String = ""
        Public Url As String = ""
        Public FilePath As String = ""
    End Class

    ''' <summary>An application of the update list as an item of a list view.</summary>
    Friend Class SoftListViewItem
        Inherits tbListViewItem
        Public Package As FileSharingPackageInfo
    End Class

End Class
End Namespace
