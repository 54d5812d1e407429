Imports System.Data.SQLite
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Public Class VoiceMemosDB
    Implements IDisposable
    Private _VoiceMemos As iPhoneDevice
    Private _db As SQLiteConnection
    Private _TempFolder As String
    Private _LocalFilePath As String
    Private _DeviceFilePath As String

    Public Function Reload() As Boolean
        ' // reload db
        Dim bIsReload As Boolean = False
        Try
            If _db IsNot Nothing Then
                If _db.State = ConnectionState.Open Then
                    _db.Close()
                End If
            End If
            _LocalFilePath = _TempFolder + "" + Guid.NewGuid().ToString("").Substring(0, 10) + "_VoiceMemos.db"
            If Not _VoiceMemos.Exists(_DeviceFilePath) Then
                Return bIsReload
            End If
            If _VoiceMemos.DownFromPhone(_DeviceFilePath, _LocalFilePath) Then
                _db = SQLiteClass.CreateConnectionFromFile(_LocalFilePath)
                If _db IsNot Nothing Then
                    bIsReload = True
                End If
            End If
        Catch ex As Exception
        End Try
        Return bIsReload
    End Function

    Public Function GetAll() As List(Of VoiceMemoInfo)
        Dim list = New List(Of VoiceMemoInfo)()
        Try
            If _db IsNot Nothing Then

                '// select all
                Dim strSql As String = ""
                Dim strAll As String = "select * from ZCLOUDRECORDING order by ZDATE desc "

                Dim dt = SQLiteClass.ExecuteSQL(strAll, _db)
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows
                        Dim model As New VoiceMemoInfo()
                        model.PK = Welmero.CoreFoundation.Common.GetValue(Of Integer)(dr("Z_PK"), 0)
                        model.ENT = Welmero.CoreFoundation.Common.GetValue(Of Integer)(dr("Z_ENT"), 0)
                        model.OPT = Welmero.CoreFoundation.Common.GetValue(Of Integer)(dr("Z_OPT"), 0)
                        model.Date = Welmero.CoreFoundation.Common.ConvertToPcTime(CLng(Common.GetValue(Of String)(dr("ZDATE"), "1059408400")))
                        model.Duration = Welmero.CoreFoundation.Common.GetValue(Of Integer)(dr("ZDURATION"), 0)
                        model.Path = Welmero.CoreFoundation.Common.GetValue(Of String)(dr("ZPATH"), [String].Empty)
                        model.CustomLabel = Welmero.CoreFoundation.Common.GetValue(Of String)(dr("ZCUSTOMLABEL"), [String].Empty)
                        list.Add(model)
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
        Return list
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' // release resources.
            If _db IsNot Nothing Then
                If _db.State = ConnectionState.Open Then
                    _db.Close()
                End If
            End If
        Catch ex As Exception
        End Try
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
