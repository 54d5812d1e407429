Imports Welmero.CoreFoundation
Imports System.Reflection
Imports System.Threading

Namespace Welmero.AppUnion
Partial Public Class CoreDownloadHelper
    Implements IDisposable

    Private mCoreApplication As Welmero.Components.IApplication
    Private tdCheckNewVersion As Thread
    Private objXLPCore As Object
    Private mstrAssemblyPath As String
    ''' <summary>
    ''' Shared by every instance and used only as the lock object around the one-time load of the
    ''' shared assembly cached below.
    ''' </summary>
    Private Shared sectionNewFeature As New Object()
    ''' <summary>
    ''' Cached for the whole process, so every helper instance works against the same loaded
    ''' assembly once GetNewFeatureDLLAssembly has filled it.
    ''' </summary>
    Private Shared dllNewFeature As Assembly = Nothing

    Private mstrDownloadPath As String
    Private mstrClientPath As String
    ''' <summary>
    ''' Set at the start of the first ExistNewVersion call, so any later call on this instance
    ''' returns False at once, even if the first call found an update.
    ''' </summary>
    Private mIsExistNewVersion As Boolean
    ''' <summary>
    ''' The single instance handed out by Instance, created on first request under objLock.
    ''' </summary>
    Private Shared mInstance As CoreDownloadHelper = Nothing
    Private Shared ReadOnly objLock As New Object

    ''' <summary>The helper of the application; the net-disk analyser is the library Welmero.FuncHelper.dll beside the program.</summary>
    Private Sub New(ByVal application As Components.IApplication)
        mCoreApplication = application
        mstrAssemblyPath = IO.Path.Combine(Folder.AppFolder, "Welmero.FuncHelper.dll")
    End Sub

    ''' <summary>
    ''' Sends the client version to the update service and returns the text after the first ten
    ''' characters of a reply that starts with "true", or an empty string for any other reply;
    ''' ExistNewVersion uses that text as the download address.
    ''' </summary>
    Private Function GetUpdateFlag(ByVal strClientVersion As String) As String
        Dim strUrl As String = String.Format("http://updates.example/GetLastVersionFlag.aspx?version={0}", strClientVersion)
        Dim strVersion As String = ""
        Dim strResult As String = ""
        strResult = CType(Common.GetContentStringFromUrl(strUrl, System.Text.Encoding.UTF8, 20000), String)
        If strResult.StartsWith("true") Then
            ' A reply shorter than ten characters throws here; the exception reaches the Catch in
            ' ExistNewVersion, which logs it.
            strVersion = strResult.Substring(10)
        End If
        Return strVersion
    End Function

    Public Function ExistNewVersion() As Boolean
        Dim blnExistNewVersion As Boolean = False
        If mIsExistNewVersion = True Then Return blnExistNewVersion
        mIsExistNewVersion = True
        Try
            ' A package already in the cache counts as a new version without asking the network or
            ' the service.
            mstrDownloadPath = IO.Path.Combine(Folder.CacheFolder, "115Client.zip")
            If IO.File.Exists(mstrDownloadPath) Then
                blnExistNewVersion = True
                Return blnExistNewVersion
            End If
            If My.Computer.Network.IsAvailable = False Then
                Return blnExistNewVersion
            End If
            ' The update check is keyed on the file version of the helper library, not on the
            ' running program.
            Dim fileVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(mstrAssemblyPath)
            Dim strVersion As String = GetUpdateFlag(fileVersion.FileVersion)
            If strVersion.Length = 0 Then
                Return blnExistNewVersion
            End If
            ' The package is written under a .tmp name and only moved to the final name after a
            ' complete download, so the cache check above never sees a partial file.
            Dim strDownloadTemp As String = String.Concat(mstrDownloadPath, ".tmp")
            If IO.File.Exists(strDownloadTemp) Then
                IO.File.Delete(strDownloadTemp)
            End If
            Dim frmHTTPDownload As New Http
            ' Checked again just before downloading, in case the package appeared after the first
            ' check.
            If IO.File.Exists(mstrDownloadPath) Then
                Return blnExistNewVersion
            End If
            If frmHTTPDownload.DownLoadFile(strVersion, strDownloadTemp) Then
                IO.File.Move(strDownloadTemp, mstrDownloadPath)
            Else
                Return blnExistNewVersion
            End If

            IO.File.Delete(strDownloadTemp)
            ' The package is unpacked into the cache folder; True needs at least one extracted
            ' entry and the client file at mstrClientPath.
            Dim intCount As Integer = Welmero.CoreFoundation.Utility.unzip(mstrDownloadPath, Folder.CacheFolder)
            If intCount > 0 AndAlso IO.File.Exists(mstrClientPath) Then
                blnExistNewVersion = True
            End If
            ' Removing the package afterwards means a later check does not take the early return
            ' above.
            IO.File.Delete(mstrDownloadPath)
        Catch ex As Exception
            ' Any failure is logged and swallowed; the caller gets False unless the flag was
            ' already set by the extraction step.
            Common.LogException(ex.ToString)
        End Try
        Return blnExistNewVersion
    End Function


    ''' <summary>
    ''' Double-checked locking: the lock is taken only while no instance exists. The application
    ''' passed on later calls is ignored.
    ''' </summary>
    Public Shared Function Instance(ByVal application As Components.IApplication) As CoreDownloadHelper
        If mInstance Is Nothing Then
            SyncLock objLock
                If mInstance Is Nothing Then
                    mInstance = New CoreDownloadHelper(application)
                End If
            End SyncLock
        End If
        Return mInstance
    End Function
    ''' <summary>
    ''' Loads the helper assembly once under sectionNewFeature; after the first load strPath is not
    ''' used again.
    ''' </summary>
    Private Function GetNewFeatureDLLAssembly(ByVal strPath As String) As Assembly
        If dllNewFeature Is Nothing Then
            SyncLock sectionNewFeature
                If dllNewFeature Is Nothing Then
                    dllNewFeature = Utility.LoadAssmebly(strPath)
                End If
            End SyncLock
        End If
        Return dllNewFeature
    End Function

    Public Function Analyse115DownloadUrlForm(ByVal source As Welmero.CoreFoundation.NetDiskSource, ByVal item As Welmero.CoreFoundation.MultiThreadDownloadItem, ByVal Language As CoreFoundation.LanguageInterface, ByVal frmOwner As Form) As Object
        ' Passes the class name and the four arguments, in this order, to Utility.LoadClass; the
        ' result replaces any earlier one held in objXLPCore.
        objXLPCore = Utility.LoadClass(GetNewFeatureDLLAssembly(mstrAssemblyPath), "Analyse115DownloadUrlForm", New Object() {source, item, Language, frmOwner})
        Return objXLPCore
    End Function

    Public Function Analyse115DownloadUrlForm(ByVal source As Welmero.CoreFoundation.NetDiskSource, ByVal strDownloadUrl As String, ByVal Language As CoreFoundation.LanguageInterface, ByVal frmOwner As Form, ByVal strLoadId As String, Optional ByVal urlLastDownload As String = "") As Object
        ' Same as the other overload but with six arguments; urlLastDownload is passed as an empty
        ' string when omitted.
        objXLPCore = Utility.LoadClass(GetNewFeatureDLLAssembly(mstrAssemblyPath), "Analyse115DownloadUrlForm", New Object() {source, strDownloadUrl, Language, frmOwner, strLoadId, urlLastDownload})
        Return objXLPCore
    End Function
    Private objRegularClass As Object
    ''' <summary>
    ''' Asks the helper assembly for the object behind "Regular" and "Common" and caches it per
    ''' instance; a Nothing result is requested again on the next call.
    ''' </summary>
    Public Function RegularClass() As Object
        If objRegularClass Is Nothing Then
            objRegularClass = Utility.tbCallSharedFunctionByName(Me.GetNewFeatureDLLAssembly(mstrAssemblyPath), "Regular", "Common", Nothing)
        End If
        Return objRegularClass
    End Function

    Public Property AdvertisementSites() As List(Of String)
        Get
            ' Each property below is a pass-through: the getter reads the member of the same name
            ' from RegularClass by name and converts the result, and the setter writes the value
            ' back to that member.
            Return CType(Utility.tbCallByName(Me.RegularClass, "AdvertisementSites", Utility.enmCallType.Get, Nothing), List(Of String))
        End Get
        Set(ByVal value As List(Of String))
            Utility.tbCallByName(Me.RegularClass, "AdvertisementSites", Utility.enmCallType.Set, New Object() {value})
        End Set
    End Property

    Public Property ShowVideoLocal() As Boolean
        Get
            Return CBool(Utility.tbCallByName(Me.RegularClass, "ShowVideoLocal", Utility.enmCallType.Get, Nothing))
        End Get
        Set(ByVal Value As Boolean)
            Utility.tbCallByName(Me.RegularClass, "ShowVideoLocal", Utility.enmCallType.Set, New Object() {Value})
        End Set
    End Property

    Public Property IsAccelerate115() As Boolean
        Get
            Return CBool(Utility.tbCallByName(Me.RegularClass, "IsAccelerate115", Utility.enmCallType.Get, Nothing))
        End Get
        Set(ByVal Value As Boolean)
            Utility.tbCallByName(Me.RegularClass, "IsAccelerate115", Utility.enmCallType.Set, New Object() {Value})
        End Set
    End Property

    Public Sub LoadCompleteAsyncAnalyseUrlEvent(ByVal dllObject As Object, ByVal target As Object, ByVal method As String)
        ' Forwards the event wiring between dllObject, target and the method name to
        ' Utility.tbCallEvent, using the same assembly and the "Regular" and "Common" names as
        ' RegularClass.
        CoreFoundation.Utility.tbCallEvent(Me.GetNewFeatureDLLAssembly(mstrAssemblyPath), "Regular", "Common", dllObject, target, method)
    End Sub
    Public Property IsDownloadMultiThread() As Boolean
        Get
            Return CBool(Utility.tbCallByName(Me.RegularClass, "IsDownloadMultiThread", Utility.enmCallType.Get, Nothing))
        End Get
        Set(ByVal Value As Boolean)
            Utility.tbCallByName(Me.RegularClass, "IsDownloadMultiThread", Utility.enmCallType.Set, New Object() {Value})
        End Set
    End Property

#Region " IDisposable Support "
    ' 检测冗余的调用
    Private disposedValue As Boolean = False        ' 检测资源是否已经被释放

    ' 此代码由 Visual Basic 添加，用于支持正确实现可处置模式。
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            Try
                ' If the version-check thread has not stopped yet, it is aborted; any exception
                ' raised while doing this is swallowed.
                If Not tdCheckNewVersion Is Nothing Then
                    If tdCheckNewVersion.ThreadState <> Threading.ThreadState.Stopped Then
                        tdCheckNewVersion.Abort()
                    End If
                End If
            Catch : End Try
        End If
        ' Marked disposed even when nothing had to be stopped, so a second Dispose does nothing.
        Me.disposedValue = True
    End Sub

    ' 此代码由 Visual Basic 添加，用于支持正确实现可处置模式。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' 不要更改此代码。请将清理代码放入到上面的 Dispose(ByVal disposing As Boolean) 中。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
