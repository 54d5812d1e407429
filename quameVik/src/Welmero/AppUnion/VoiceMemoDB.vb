Imports System
Imports System.Data.SQLite
Imports System.Collections.Generic
Imports System.IO
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Public Class VoiceMemosDB
    Implements IDisposable

    Dim m_iPhoneDevice As iPhoneDevice
    Dim m_connSqlite As SQLiteConnection
    Dim m_tempFolder As String
    Dim m_tempFilePath As String

    Dim m_recordDBPath As String

    ''' <summary>The voice memos of a device: its recordings database (Recordings/Recordings.db), read by Reload.</summary>
    Public Sub New(ByVal device As iPhoneDevice)
        m_iPhoneDevice = device
        m_tempFolder = Folder.TempFolder & System.IO.Path.DirectorySeparatorChar
        Folder.CheckFolder(m_tempFolder)
        m_recordDBPath = device.iPath.VoiceMemosPlist
    End Sub

    Public Function Reload() As Boolean
        Dim blRet As Boolean = False
        Try
            Me.ReleaseTempFile()
            m_tempFilePath = m_tempFolder & "CallHistory_" & Guid.NewGuid.ToString("N").Substring(0, 10) & ".sqlite"
            If Me.m_iPhoneDevice.Exists(Me.m_recordDBPath) AndAlso Me.m_iPhoneDevice.DownFromPhone(Me.m_recordDBPath, Me.m_tempFilePath) Then
                m_connSqlite = SQLiteClass.CreateConnectionFromFile(Me.m_tempFilePath)
                If m_connSqlite IsNot Nothing Then
                    blRet = True
                End If
            End If
            If Not Me.m_connSqlite Is Nothing Then
                If Me.m_connSqlite.State = ConnectionState.Open Then
                    Me.m_connSqlite.Close()
                End If
            End If
        Catch ex As Exception
        End Try
        Return blRet
    End Function

    ''' <summary>
    ''' Get all voicememo
    ''' </summary>
    ''' <returns></returns>
    Public Function GetAll() As List(Of VoiceMemoInfo)
        Dim fileList As New List(Of VoiceMemoInfo)
        Try
            If Not m_connSqlite Is Nothing Then
                Dim VoiceMemo As String = ""
                Dim strSql As String = "Select * from recents where type=4 order by date desc"
                If m_connSqlite.State <> ConnectionState.Open Then m_connSqlite.Open()
                Dim dt As DataTable = SQLiteClass.ExecuteSQL(strSql, m_connSqlite)
                If (Not dt Is Nothing) AndAlso dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        Dim info As VoiceMemoInfo = New VoiceMemoInfo()

                        info.PK = Common.GetValue(Of Integer)(row.Item("ROWID"), 0)        'ROWID
                        info.ENT = Common.GetValue(Of Integer)(row.Item("ENT"), 0)        'ENT
                        info.OPT = Common.GetValue(Of Integer)(row.Item("OPT"), 0)        'OPT
                        info.Date = Common.ConvertToPcTime(CLng(Common.GetValue(Of String)(row.Item("date"), "0")))   'date
                        info.Duration = Common.GetValue(Of Integer)(row.Item("duration"), 0)  'duration
                        info.Path = Common.GetValue(Of String)(row.Item("path"), String.Empty)   'path
                        info.CustomLabel = Common.GetValue(Of String)(row.Item("custom_label"), String.Empty)  'custom_label

                        fileList.Add(info)
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
        Return fileList
    End Function

    ''' <summary>
    ''' Dispose
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Me.m_connSqlite IsNot Nothing Then
                If Me.m_connSqlite.State = ConnectionState.Open Then
                    Me.m_connSqlite.Close()
                End If
            End If
        Catch ex As Exception
        End Try
        Me.ReleaseTempFile()
        GC.SuppressFinalize(Me)
    End Sub

    Private Sub ReleaseTempFile()
        Try
            If Me.m_connSqlite IsNot Nothing AndAlso Me.m_connSqlite.State = ConnectionState.Open Then
                Me.m_connSqlite.Close()
            End If
            If Not String.IsNullOrEmpty(Me.m_tempFilePath) AndAlso File.Exists(Me.m_tempFilePath) Then
                File.Delete(Me.m_tempFilePath)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class

Public Class VoiceMemoInfo

    Public Property PK() As Integer '          (Integer)ROWID
    Public Property ENT() As Integer '          (Integer)ENT
    Public Property OPT() As Integer '          (Integer)OPT
    Public Property [Date]() As DateTime '          (DateTime)date
    Public Property Duration() As Single '          (Single)duration
    Public Property Path() As String '          (String)path
    Public Property CustomLabel() As String '        (String)custom_label

    ''' <summary>The memo's full path on the device (the database may keep it under the media folder, relative).</summary>
    Public ReadOnly Property FullPath() As String
        Get
            If String.IsNullOrEmpty(Path) OrElse Path.StartsWith("/var/") OrElse Path.StartsWith("/private/") Then Return Path
            Return "/var/mobile/Media/" & Path.TrimStart("/"c)
        End Get
    End Property

End Class
End Namespace
