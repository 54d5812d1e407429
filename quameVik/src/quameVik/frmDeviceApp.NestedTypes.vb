Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
    Partial Public Class frmDeviceApp
        Inherits tbBaseGuiForm

#Region "States"

#End Region

#Region "Nested Types"

        ''' <summary>
        ''' Pairs an identifier with a pass/fail flag. A new instance has Success = False and
        ''' Identifier = Nothing until set, so a result that is never filled in reads as a failure.
        ''' </summary>
        Private Class CheckResult
            Private _identifier As String
            Private _success As Boolean

            Public Property Identifier() As String
                Get
                    Return _identifier
                End Get
                Set(ByVal value As String)
                    _identifier = value
                End Set
            End Property

            Public Property Success() As Boolean
                Get
                    Return _success
                End Get
                Set(ByVal value As Boolean)
                    _success = value
                End Set
            End Property
        End Class

        ''' <summary>
        ''' Several of these share a signature, but each is its own delegate type. An instance of
        ''' one cannot be assigned to a variable of another without wrapping it.
        ''' </summary>
        Private Delegate Sub LoadDataHandler()
        Private Delegate Sub RefreshHandler()
        Private Delegate Sub RowHandler(ByVal row As tbDataGridViewRow)
        Private Delegate Sub ObjectHandler(ByVal obj As Object)
        Private Delegate Sub DataGridViewRowHandler(ByVal row As DataGridViewRow)
        Private Delegate Sub PackageInfoHandler(ByVal package As PackageInfo)
        Private Delegate Sub SetStatusHandler(ByVal value As Boolean, ByVal msg As String)
        Private Delegate Sub UpdateRowHandler(ByVal row As tbDataGridViewRow)
        Private Delegate Sub SetEnabledHandler(ByVal value As Boolean)
        Private Delegate Sub SetLoadingHandler(ByVal value As Boolean)
        Private Delegate Sub FileSharingHandler(ByVal dict As Dictionary(Of String, FileSharingPackageInfo), ByVal value As Boolean)

#End Region

#Region "Functions"

#End Region

#Region "Events"

#End Region

    End Class

End Namespace
