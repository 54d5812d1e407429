Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.Common
Imports Welmero.Components

Namespace Welmero.AppUnion
''' <summary>
''' Shared-only accessors that map each program setting to a section and key of an INI file, read
''' and written through IniClass. Values are stored as strings, mostly "Yes"/"No", and are turned
''' into Boolean, Point, enum or Integer on the way out. Some getters keep the value in a Shared
''' field below. The file is then read once per process, and later reads return the field until a
''' setter changes it.
''' </summary>
Public Class IniSetting

#Region "configIniFile"
    ''' <summary>
    ''' Cache for GetiTunesFolder. "" means not loaded yet, so an empty stored value is read from
    ''' the file again on every call.
    ''' </summary>
    Private Shared iTunesFolder As String = ""
    Private Shared DownloadMusicFolder As String = ""
    ''' <summary>
    ''' Each Lyrics* field caches one LRC-section key for its getter. The matching setter refreshes
    ''' it only when the write reports success, and the setters ignore empty input. Once a field is
    ''' filled, it never goes back to "".
    ''' </summary>
    Private Shared LyricsFont As String = ""
    Private Shared LyricsFontSize As String = ""
    Private Shared LyricsFontColor As String = ""
    Private Shared LyricsShowBolder As String = ""
    Private Shared LyricsBolderColor As String = ""
    Private Shared LyricsShowBackground As String = ""
    Private Shared LyricsBackgroundColor As String = ""
    Private Shared LyricsFontOpacity As String = ""
    Private Shared LyricsBackgroundOpacity As String = ""
    Private Shared LyricsLocation As String = ""

    Private Shared LyricsLocationLock As String = ""

    ''' <summary>
    ''' Tri-state cache for GetCheckLocalAppUpdateNoIncludeiTunesFolder: -1 means not known, 0 means
    ''' false, 1 means true. Only SetCheckLocalAppUpdateNoIncludeiTunesFolder moves it off -1.
    ''' </summary>
    Private Shared CheckLocalAppUpdateNoIncludeiTunesFolder As Integer = -1

    ''' <summary>
    ''' Cache for GetLoadAppIcon. It holds the raw "Yes"/"No" text, and "" or Nothing means the file
    ''' has not been read yet.
    ''' </summary>
    Private Shared launchAppIcon As String = ""

    ''' <summary>
    ''' Passed as both the key and the second argument to Common.EncryptDES and Common.DecryptDES.
    ''' GetSalesInfo can only split what SetSalesInfo wrote while both use this same value.
    ''' </summary>
    Private Shared SalesInfoKey As String = "<SALES_INFO_DES_KEY>"

#End Region
#Region "设置文件-UserInfo"
    ''' <summary>
    ''' 获取-当前是否自动登录
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAutoLogin() As String
        ' Returns the raw stored text, such as "Yes", "No" or "" when missing, and leaves the
        ' comparison to the caller.
        Return IniClass.GetIniSectionKey("UserInfo", "AutoLogin", Folder.ConfigIniFile)
    End Function

    ''' <summary>
    ''' 设置自动登录的参数
    ''' </summary>
    ''' <param name="isAutoLogin"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetAutoLogin(ByVal isAutoLogin As Boolean)
        ' Stored as "Yes"/"No", the same pair most other Boolean keys in this class use.
        IniClass.SetIniSectionKey("UserInfo", "AutoLogin", IIf(isAutoLogin, "Yes", "No"), Folder.ConfigIniFile)
    End Sub
#End Region
#Region "设置文件-Window"
    ''' <summary>
    ''' 获取是否最小化到托盘
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetMinizedOnClose() As Boolean
        Dim _str As String = IniClass.GetIniSectionKey("Window", "MinizedOnClose", Folder.ConfigIniFile)
        ' Only the exact, case-sensitive text "No" gives False. A missing key, "no" or any other
        ' text counts as True, so minimizing to the tray is the default.
        Return IIf(_str = "No", False, True)
    End Function

    ''' <summary>
    ''' 设置是否最小化到托盘
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Sub SetMinizedOnClose(ByVal minizedOnClose As Boolean)
        IniClass.SetIniSectionKey("Window", "MinizedOnClose", IIf(minizedOnClose, "Yes", "No"), Folder.ConfigIniFile)
    End Sub

    Public Shared Function GetRememberOnClose() As Boolean

        ' Only "yes" in any letter case gives True, so a missing key here means False, the
        ' opposite default to GetMinizedOnClose.
        Dim _str As String = IniClass.GetIniSectionKey("Window", "rememberOnClose", AppSetting.GetConfigIni).ToLower
        Return String.Compare(_str, "yes", True) = 0
    End Function
    Public Shared Sub SetRememberOnClose(ByVal rememberOnClose As Boolean)
        IniClass.SetIniSectionKey("Window", "rememberOnClose", IIf(rememberOnClose, "Yes", "No"), AppSetting.GetConfigIni)
    End Sub
#End Region

#Region "设置文件-Folder"

    Public Shared Function GetiTunesFolder() As String
        ' The file is read only while the cache is empty. After a value arrives, later edits to
        ' the file are not seen until SetiTunesFolder replaces the cache.
        If iTunesFolder.Length = 0 Then
            iTunesFolder = IniClass.GetIniSectionKey("Folder", "iTunesFolder", AppSetting.GetConfigIni)
        End If
        Return iTunesFolder
    End Function
    Public Shared Sub SetiTunesFolder(ByVal strFolder As String)
        ' The cache is replaced before the write and whatever the write returns. Passing "" clears
        ' it, so the next GetiTunesFolder reads the file again.
        iTunesFolder = strFolder
        IniClass.SetIniSectionKey("Folder", "iTunesFolder", iTunesFolder, Folder.ConfigIniFile)
    End Sub
    Public Shared Function GetOtherFolder() As String
        Return IniClass.GetIniSectionKey("Folder", "OtherFolder", AppSetting.GetConfigIni)
    End Function
    Public Shared Sub SetOtherFolder(ByVal strFolder As String)
        IniClass.SetIniSectionKey("Folder", "OtherFolder", strFolder, Folder.ConfigIniFile)
    End Sub
    Public Shared Function GetDownloadMusicFolder() As String
        ' Loaded once. A missing value or a folder that does not exist becomes the user's Music
        ' folder.
        If DownloadMusicFolder.Length = 0 Then
            DownloadMusicFolder = IniClass.GetIniSectionKey("Folder", "DownloadMusicFolder", Folder.ConfigIniFile)
            If DownloadMusicFolder.Length = 0 OrElse Not System.IO.Directory.Exists(DownloadMusicFolder) Then
                ' The fallback is cached but not written back, so the file keeps its old value.
                ' The existence check runs only on the first load, so a folder removed later is
                ' still returned.
                DownloadMusicFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
            End If
        End If
        Return DownloadMusicFolder
    End Function

    Public Shared Sub SetDownloadMusicFolder(ByVal folderMusic As String)
        ' Empty input is ignored and leaves both the file and the cache unchanged.
        If folderMusic.Length = 0 Then Exit Sub
        ' The cache follows only a write that SetIniSectionKey reports as successful, so after a
        ' failed write GetDownloadMusicFolder keeps returning the previous folder.
        If IniClass.SetIniSectionKey("Folder", "DownloadMusicFolder", folderMusic, Folder.ConfigIniFile) Then
            DownloadMusicFolder = folderMusic
        End If

    End Sub
#End Region
#Region "设置文件-LRC"

    Public Shared Function GetLyricsFont() As String
        ' Two-step lookup: Folder.ConfigIniFile first, then AppSetting.GetConfigIni when the first
        ' gives nothing. The first non-empty result stays cached for the rest of the process.
        If LyricsFont.Length = 0 Then
            LyricsFont = IniClass.GetIniSectionKey("LRC", "LyricsFont", Folder.ConfigIniFile)
        End If
        If LyricsFont.Length = 0 Then
            LyricsFont = IniClass.GetIniSectionKey("LRC", "LyricsFont", AppSetting.GetConfigIni)
        End If
        Return LyricsFont
    End Function
    Public Shared Sub SetLyricsFont(ByVal strFont As String)
        If strFont.Length = 0 Then Exit Sub
        If IniClass.SetIniSectionKey("LRC", "LyricsFont", strFont, Folder.ConfigIniFile) Then
            LyricsFont = strFont
        End If
    End Sub
    Public Shared Function GetLyricsFontSize() As String
        ' Once the cached text is non-empty it is returned without reading the file. An empty
        ' stored value leaves the cache empty for the next call.
        If LyricsFontSize.Length = 0 Then
            LyricsFontSize = IniClass.GetIniSectionKey("LRC", "LyricsFontSize", Folder.ConfigIniFile)
        End If
        If LyricsFontSize.Length = 0 Then
            LyricsFontSize = IniClass.GetIniSectionKey("LRC", "LyricsFontSize", Folder.ConfigIniFile)
        End If
        Return LyricsFontSize
    End Function
    Public Shared Sub SetLyricsFontSize(ByVal strFontSize As String)
        ' Empty input sets the cache to "16" without touching the file. GetLyricsFontSize then
        ' returns "16" for the rest of the process while the stored value stays as it was.
        If strFontSize.Length = 0 Then
            LyricsFontSize = CStr(16)
            Exit Sub
        End If
        If IniClass.SetIniSectionKey("LRC", "LyricsFontSize", strFontSize, Folder.ConfigIniFile) Then
            LyricsFontSize = strFontSize
        End If
    End Sub
    Public Shared Function GetLyricsFontColor() As String
        ' The lookup order is the reverse of GetLyricsFont: AppSetting.GetConfigIni first, then
        ' Folder.ConfigIniFile.
        If LyricsFontColor.Length = 0 Then
            LyricsFontColor = IniClass.GetIniSectionKey("LRC", "LyricsFontColor", AppSetting.GetConfigIni)
        End If
        If LyricsFontColor.Length = 0 Then
            LyricsFontColor = IniClass.GetIniSectionKey("LRC", "LyricsFontColor", Folder.ConfigIniFile)
        End If
        Return LyricsFontColor

    End Function
    Public Shared Sub SetLyricsFontColor(ByVal strFontColor As String)
        ' The colour is opaque text here. Whatever non-empty string is passed is stored and later
        ' returned unchanged.
        If strFontColor.Length = 0 Then Exit Sub
        If IniClass.SetIniSectionKey("LRC", "LyricsFontColor", strFontColor, Folder.ConfigIniFile) Then
            LyricsFontColor = strFontColor
        End If
    End Sub

    Public Shared Function GetLyricsShowBolder() As String
        If LyricsShowBolder.Length = 0 Then
            LyricsShowBolder = IniClass.GetIniSectionKey("LRC", "LyricsShowBolder", Folder.ConfigIniFile)
        End If
        If LyricsShowBolder.Length = 0 Then
            LyricsShowBolder = IniClass.GetIniSectionKey("LRC", "LyricsShowBolder", Folder.ConfigIniFile)
        End If
        Return LyricsShowBolder
    End Function
    Public Shared Sub SetLyricsShowBolder(ByVal strShowBolder As String)
        ' Same rule as the other LRC setters, written as a nested If: empty input and failed
        ' writes both leave the cache as it was.
        If strShowBolder.Length > 0 Then
            If IniClass.SetIniSectionKey("LRC", "LyricsShowBolder", strShowBolder, Folder.ConfigIniFile) Then
                LyricsShowBolder = strShowBolder
            End If
        End If
    End Sub

    Public Shared Function GetLyricsBolderColor() As String
        If LyricsBolderColor.Length = 0 Then
            LyricsBolderColor = IniClass.GetIniSectionKey("LRC", "LyricsBolderColor", Folder.ConfigIniFile)
        End If
        ' AppSetting.GetConfigIni is consulted only when Folder.ConfigIniFile gave nothing.
        If LyricsBolderColor.Length = 0 Then
            LyricsBolderColor = IniClass.GetIniSectionKey("LRC", "LyricsBolderColor", AppSetting.GetConfigIni)
        End If
        Return LyricsBolderColor
    End Function
    Public Shared Sub SetLyricsBolderColor(ByVal strBolderColor As String)
        If strBolderColor.Length = 0 Then Exit Sub
        If IniClass.SetIniSectionKey("LRC", "LyricsBolderColor", strBolderColor, Folder.ConfigIniFile) Then
            LyricsBolderColor = strBolderColor
        End If
    End Sub

    Public Shared Function GetLyricsShowBackground() As String
        If LyricsShowBackground.Length = 0 Then
            LyricsShowBackground = IniClass.GetIniSectionKey("LRC", "LyricsShowBackground", Folder.ConfigIniFile)
        End If
        If LyricsShowBackground.Length = 0 Then
            LyricsShowBackground = IniClass.GetIniSectionKey("LRC", "LyricsShowBackground", Folder.ConfigIniFile)
        End If
        Return LyricsShowBackground
    End Function
    Public Shared Sub SetLyricsShowBackground(ByVal strShowBackgroundColor As String)
        ' Despite the parameter name, the value is stored under the LyricsShowBackground key that
        ' GetLyricsShowBackground reads.
        If strShowBackgroundColor.Length = 0 Then Exit Sub
        If IniClass.SetIniSectionKey("LRC", "LyricsShowBackground", strShowBackgroundColor, Folder.ConfigIniFile) Then
            LyricsShowBackground = strShowBackgroundColor
        End If

    End Sub

    Public Shared Function GetLyricsBackgroundColor() As String
        If LyricsBackgroundColor.Length = 0 Then
            LyricsBackgroundColor = IniClass.GetIniSectionKey("LRC", "LyricsBackgroundColor", Folder.ConfigIniFile)
        End If
        If LyricsBackgroundColor.Length = 0 Then
            LyricsBackgroundColor = IniClass.GetIniSectionKey("LRC", "LyricsBackgroundColor", AppSetting.GetConfigIni)
        End If
        Return LyricsBackgroundColor
    End Function
    Public Shared Sub SetLyricsBackgroundColor(ByVal strBackgroundColor As String)
        If strBackgroundColor.Length = 0 Then Exit Sub
        If IniClass.SetIniSectionKey("LRC", "LyricsBackgroundColor", strBackgroundColor, Folder.ConfigIniFile) Then
            LyricsBackgroundColor = strBackgroundColor
        End If
    End Sub

    Public Shared Function GetLyricsFontOpacity() As String
        If LyricsFontOpacity.Length = 0 Then
            ' AppSetting.GetConfigIni is consulted before Folder.ConfigIniFile for this key.
            LyricsFontOpacity = IniClass.GetIniSectionKey("LRC", "LyricsFontOpacity", AppSetting.GetConfigIni)
        End If
        If LyricsFontOpacity.Length = 0 Then
            LyricsFontOpacity = IniClass.GetIniSectionKey("LRC", "LyricsFontOpacity", Folder.ConfigIniFile)
        End If
        Return LyricsFontOpacity
    End Function
    Public Shared Sub SetLyricsFontOpacity(ByVal strFontOpacity As String)
        If strFontOpacity.Length = 0 Then Exit Sub
        If IniClass.SetIniSectionKey("LRC", "LyricsFontOpacity", strFontOpacity, Folder.ConfigIniFile) Then
            LyricsFontOpacity = strFontOpacity
        End If
    End Sub

    Public Shared Function GetLyricsBackgroundOpacity() As String
        If LyricsBackgroundOpacity.Length = 0 Then
            LyricsBackgroundOpacity = IniClass.GetIniSectionKey("LRC", "LyricsBackgroundOpacity", Folder.ConfigIniFile)
        End If
        If LyricsBackgroundOpacity.Length = 0 Then
            LyricsBackgroundOpacity = IniClass.GetIniSectionKey("LRC", "LyricsBackgroundOpacity", AppSetting.GetConfigIni)
        End If
        Return LyricsBackgroundOpacity
    End Function
    Public Shared Sub SetLyricsBackgroundOpacity(ByVal strBackgroundOpacity As String)
        If strBackgroundOpacity.Length = 0 Then Exit Sub
        ' Written to AppSetting.GetConfigIni, which is also the second file
        ' GetLyricsBackgroundOpacity looks in.
        If IniClass.SetIniSectionKey("LRC", "LyricsBackgroundOpacity", strBackgroundOpacity, AppSetting.GetConfigIni) Then
            LyricsBackgroundOpacity = strBackgroundOpacity
        End If
    End Sub
    Public Shared Function GetShowLyrics() As Boolean
        Dim strShowLyrics As String = ""
        ' Not cached: both files are read on every call, AppSetting.GetConfigIni first and
        ' Folder.ConfigIniFile second.
        If strShowLyrics.Length = 0 Then
            strShowLyrics = IniClass.GetIniSectionKey("LRC", "LyricsShowOpacity", AppSetting.GetConfigIni)
        End If
        If strShowLyrics.Length = 0 Then
            strShowLyrics = IniClass.GetIniSectionKey("LRC", "LyricsShowOpacity", Folder.ConfigIniFile)
        End If
        '默认-显示歌词
        If strShowLyrics.Length = 0 Then
            ' A missing key in both files means lyrics are shown.
            Return True
        ElseIf strShowLyrics.ToLower = "false" Then
            ' Only "false" in any letter case hides the lyrics. "true", or any other non-empty
            ' text, shows them.
            Return False
        End If
        Return True
    End Function
    Public Shared Sub SetShowLyrics(ByVal blnShowLrc As Boolean)
        ' Stored as "true"/"false" under the key LyricsShowOpacity, which GetShowLyrics reads,
        ' rather than as the "Yes"/"No" pair.
        IniClass.SetIniSectionKey("LRC", "LyricsShowOpacity", IIf(blnShowLrc, "true", "false"), Folder.ConfigIniFile)
    End Sub

    ''' <summary>
    ''' 获取歌词的位置
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLyricsLocation() As String
        ' The cache is filled from AppSetting.GetConfigIni. SetLyricsLocation writes
        ' Folder.ConfigIniFile and updates the same cache, so within one run the value just set is
        ' what gets returned.
        If LyricsLocation.Length = 0 Then
            LyricsLocation = IniClass.GetIniSectionKey("LRC", "LyricsLocation", AppSetting.GetConfigIni)
        End If
        If LyricsLocation.Length = 0 Then
            LyricsLocation = IniClass.GetIniSectionKey("LRC", "LyricsLocation", AppSetting.GetConfigIni)
        End If
        Return LyricsLocation
    End Function

    Public Shared Sub SetLyricsLocation(ByVal strLyricsLocation As String)
        If strLyricsLocation.Length = 0 Then Exit Sub
        If IniClass.SetIniSectionKey("LRC", "LyricsLocation", strLyricsLocation, Folder.ConfigIniFile) Then
            LyricsLocation = strLyricsLocation
        End If
    End Sub
    ''' <summary>
    ''' 获取歌词的位置是否锁定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLyricsLocationLock() As String
        ' Same cached two-file lookup as the other LRC getters, with AppSetting.GetConfigIni
        ' consulted first.
        If LyricsLocationLock.Length = 0 Then
            LyricsLocationLock = IniClass.GetIniSectionKey("LRC", "LyricsLocationLock", AppSetting.GetConfigIni)
        End If
        If LyricsLocationLock.Length = 0 Then
            LyricsLocationLock = IniClass.GetIniSectionKey("LRC", "LyricsLocationLock", Folder.ConfigIniFile)
        End If
        Return LyricsLocationLock
    End Function


    ''' <summary>
    ''' 设置歌词的位置是否锁定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Sub SetLyricsLocationLock(ByVal strLyricsLocationLock As String)
        ' The lock state is opaque text to this class. Any non-empty string is stored and later
        ' returned as is.
        If strLyricsLocationLock.Length = 0 Then Exit Sub
        If IniClass.SetIniSectionKey("LRC", "LyricsLocationLock", strLyricsLocationLock, Folder.ConfigIniFile) Then
            LyricsLocationLock = strLyricsLocationLock
        End If
    End Sub


#End Region
#Region "设置文件-Play"
    Public Shared Function GePlayMode() As UserPlayMode
        ' Val reads only the leading number of the stored text, so a missing or non-numeric value
        ' gives 0.
        Dim mode As Integer = CInt(Val(IniClass.GetIniSectionKey("Play", "PlayMode", Folder.ConfigIniFile)))
        ' Mod 4 folds larger stored numbers back into the four modes. For example, a stored "6"
        ' gives 6 Mod 4 = 2.
        Return CType(mode Mod 4, UserPlayMode) '只有四种
    End Function

    Public Shared Sub SetPlayMode(ByVal mode As UserPlayMode)

        ' The enum is stored as its integer, which is the form GePlayMode parses back with Val.
        IniClass.SetIniSectionKey("Play", "PlayMode", CInt(mode), Folder.ConfigIniFile)
    End Sub

#End Region
#Region "设置文件-Language"
    ''' <summary>
    ''' 获取语言包的缺省设置
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLanguage() As String
        ' Returns the raw text, which is "" when no language has been stored.
        Return IniClass.GetIniSectionKey("Language", "Resource", AppSetting.GetConfigIni)
    End Function

    ''' <summary>
    ''' 设置语言包的缺省设置
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Sub SetLanguage(ByVal strLangKey As String)
        IniClass.SetIniSectionKey("Language", "Resource", strLangKey, Folder.ConfigIniFile)
    End Sub
#End Region

#Region "快速链接"
    Public Shared Function GetWebSiteValue(ByVal strKey As String) As String
        ' Free-form keys live under one WebSite section, with strKey as the key name.
        Return IniClass.GetIniSectionKey("WebSite", strKey, Folder.ConfigIniFile)
    End Function

    Public Shared Sub SetWebSiteValue(ByVal strkey As String, ByVal strValue As String)
        IniClass.SetIniSectionKey("WebSite", strkey, strValue, Folder.ConfigIniFile)
    End Sub

    Public Shared Function GetAllWebSiteKey() As String()
        ' Returns the key names of the WebSite section, so callers can enumerate the stored links
        ' and read each one with GetWebSiteValue.
        Return IniClass.GetIniSectionAllKey("WebSite", AppSetting.GetConfigIni)
    End Function
#End Region
#Region "快速链接"
    Public Shared Function GetFamilySharingValue(ByVal strKey As String) As String
        Return IniClass.GetIniSectionKey("FamilySharing", strKey, AppSetting.GetConfigIni)
    End Function
    Public Shared Sub RemoveFamilySharingValue(ByVal strKey As String)
        ' Removes one key from the FamilySharing section and leaves the other keys in place.
        IniClass.DeleteSectionKey("FamilySharing", strKey, Folder.ConfigIniFile)
    End Sub
    Public Shared Sub SetFamilySharingValue(ByVal strkey As String, ByVal strValue As String)
        IniClass.SetIniSectionKey("FamilySharing", strkey, strValue, Folder.ConfigIniFile)
    End Sub
    Public Shared Sub RemoveAllFamilySharingValue(ByVal strKey As String)
        ' Deletes the FamilySharing section as a whole rather than a single key.
        IniClass.DeleteSection("FamilySharing", Folder.ConfigIniFile)
    End Sub
    Public Shared Function GetAllFamilySharingKey() As String()
        ' Lists the keys present in the FamilySharing section, for use with GetFamilySharingValue.
        Return IniClass.GetIniSectionAllKey("FamilySharing", Folder.ConfigIniFile)
    End Function

#End Region
#Region "设置文件-Pkg应用程序管理器"

    Public Shared Function GetShowPkgInstallerRegister() As Boolean
        Dim blnShow As Boolean
        Dim CltPkgInstallerRegister As String
        blnShow = True
        CltPkgInstallerRegister = IniClass.GetIniSectionKey("Pkg", "CltPkgInstallerRegister", Folder.ConfigIniFile)
        ' Showing is the default: only the exact text "No" hides it, and a missing key shows it.
        If CltPkgInstallerRegister = "No" Then
            blnShow = False
        End If
        Return blnShow
    End Function

    Public Shared Sub SetShowPkgInstallerRegister(ByVal blnShowPkgInstallerRegister As Boolean)
        Dim strValue As String
        ' Select Case on a Boolean covers both values, so strValue is always assigned before the
        ' write.
        Select Case blnShowPkgInstallerRegister
            Case True
                strValue = "Yes"
            Case False
                strValue = "No"
        End Select
        IniClass.SetIniSectionKey("Pkg", "CltPkgInstallerRegister", strValue, AppSetting.GetConfigIni)
    End Sub

    Public Shared Function GetOpenPkgInstaller() As Boolean
        Dim PkgInstallerRegister As String
        PkgInstallerRegister = IniClass.GetIniSectionKey("Pkg", "OpenPkgInstaller", AppSetting.GetConfigIni)
        ' Only the exact text "Yes" gives True. A missing key and "No" both give False, so
        ' CheckOpenPkgInstallerKeyExist is how callers tell a never-set key from an explicit "No".
        Select Case PkgInstallerRegister
            Case "Yes"
                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Shared Sub SetOpenPkgInstaller(ByVal blnOpenPkgInstaller As Boolean)
        Dim strValue As String
        Select Case blnOpenPkgInstaller
            Case True
                strValue = "Yes"
            Case False
                strValue = "No"
        End Select
        IniClass.SetIniSectionKey("Pkg", "OpenPkgInstaller", strValue, Folder.ConfigIniFile)
    End Sub

    Public Shared Function CheckOpenPkgInstallerKeyExist() As Boolean
        Dim PkgInstallerRegister As String = IniClass.GetIniSectionKey("Pkg", "OpenPkgInstaller", AppSetting.GetConfigIni)
        ' Any non-empty stored text counts as present, "No" included.
        If String.IsNullOrEmpty(PkgInstallerRegister) Then
            Return False
        Else
            Return True
        End If

    End Function
#End Region
#Region "设置文件-MiniPlayer"
    Public Shared Function GetMiniPlayerLocation() As Point
        Dim strPos As String = IniClass.GetIniSectionKey("MiniPlayer", "MiniPlayerLocation", Folder.ConfigIniFile)
        ' Expects the "X,Y" text that SetMiniPlayerLocation writes. For example, "120,45" splits
        ' into two parts and gives Point(120,45).
        Dim _strPosPara As String() = strPos.Split(","c)
        ' Any other part count gives Point.Empty; a missing key splits into one empty part. Val
        ' turns a non-numeric part into 0 rather than failing.
        If _strPosPara.Length = 2 Then
            Return New Point(CInt(Val(_strPosPara(0))), CInt(Val(_strPosPara(1))))
        End If
        Return Point.Empty
    End Function

    Public Shared Sub SetMiniPlayerLocation(ByVal pos As Point)
        ' Written as X and Y joined by a single comma, the format GetMiniPlayerLocation splits.
        IniClass.SetIniSectionKey("MiniPlayer", "MiniPlayerLocation", pos.X & "," & CStr(pos.Y), Folder.ConfigIniFile)
    End Sub
    ''' <summary>
    ''' 获取是否隐藏MiniPlayer
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetShowMini() As Boolean
        Dim strShowMiniPlayer As String
        ' SetShowMini stores Boolean.ToString, which is "True" or "False".
        strShowMiniPlayer = IniClass.GetIniSectionKey("MiniPlayer", "ShowMiniPlayer", Folder.ConfigIniFile).ToLower
        ' After ToLower, only "false" makes this return True. A missing key, or "true", gives
        ' False.
        If strShowMiniPlayer = "false" Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' 设置是否隐藏MiniPlayer
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Sub SetShowMini(ByVal blnShow As Boolean)
        IniClass.SetIniSectionKey("MiniPlayer", "ShowMiniPlayer", blnShow.ToString, AppSetting.GetConfigIni)
    End Sub
#End Region

#Region "设置-AppUpdate"
    Public Shared Function GetCheckLocalAppUpdate() As Boolean
        Dim _str As String = IniClass.GetIniSectionKey("AppUpdate", "CheckLocalAppUpdate", Folder.ConfigIniFile)
        ' Default on: only the exact text "No" turns the check off, and a missing key leaves it
        ' on.
        Return IIf(_str = "No", False, True)
    End Function

    Public Shared Sub SetCheckLocalAppUpdate(ByVal blnCheckLocalApplicationUpdate As Boolean)
        IniClass.SetIniSectionKey("AppUpdate", "CheckLocalAppUpdate", IIf(blnCheckLocalApplicationUpdate, "Yes", "No"), Folder.ConfigIniFile)
    End Sub
    Public Shared Function GetCheckLocalAppUpdateNoIncludeiTunesFolder() As Boolean
        Dim blnResult As Boolean = False
        ' Once the setter has run, the cached 0 or 1 answers without reading the file. Before
        ' that, the file is read on every call and the result is not stored in the cache.
        If CheckLocalAppUpdateNoIncludeiTunesFolder > -1 Then
            blnResult = CheckLocalAppUpdateNoIncludeiTunesFolder > 0
        Else
            Dim strValue As String = IniClass.GetIniSectionKey("AppUpdate", "CheckLocalAppUpdateNoIncludeiTunesFolder", AppSetting.GetConfigIni)
            ' Only "Yes" in any letter case gives True; a missing key means False.
            If String.Compare(strValue, "Yes", True) = 0 Then
                blnResult = True
            End If
        End If
        Return blnResult
    End Function
    Public Shared Sub SetCheckLocalAppUpdateNoIncludeiTunesFolder(ByVal blnCheckLocalAppUpdateNoIncludeiTunesFolder As Boolean)
        Dim strValue As String = "No"
        If blnCheckLocalAppUpdateNoIncludeiTunesFolder Then
            strValue = "Yes"
            ' The cache is set before the write and regardless of whether the write succeeds.
            CheckLocalAppUpdateNoIncludeiTunesFolder = 1
        Else
            CheckLocalAppUpdateNoIncludeiTunesFolder = 0
        End If
        IniClass.SetIniSectionKey("AppUpdate", "CheckLocalAppUpdateNoIncludeiTunesFolder", strValue, Folder.ConfigIniFile)
    End Sub

    Public Shared Function GetCheckDeviceAppUpdate() As Boolean
        Dim _str As String = IniClass.GetIniSectionKey("AppUpdate", "CheckDeviceAppUpdate", Folder.ConfigIniFile)
        ' Same default-on rule: only the exact text "No" disables device update checks.
        Return IIf(_str = "No", False, True)
    End Function

    Public Shared Sub SetCheckDeviceAppUpdate(ByVal blnCheckDeviceAppUpdate As Boolean)
        IniClass.SetIniSectionKey("AppUpdate", "CheckDeviceAppUpdate", IIf(blnCheckDeviceAppUpdate, "Yes", "No"), Folder.ConfigIniFile)
    End Sub

    Public Shared Function GetHoldiTunesNewSoft() As Boolean
        Dim _str As String = IniClass.GetIniSectionKey("AppUpdate", "HoldiTunesNewSoft", Folder.ConfigIniFile)
        ' Only the exact text "No" gives False; a missing key counts as True.
        Return IIf(_str = "No", False, True)
    End Function

    Public Shared Sub SetHoldiTunesNewSoft(ByVal blnCheckDeviceAppUpdate As Boolean)
        IniClass.SetIniSectionKey("AppUpdate", "HoldiTunesNewSoft", IIf(blnCheckDeviceAppUpdate, "Yes", "No"), Folder.ConfigIniFile)
    End Sub

#End Region
#Region "UIOption"
    Public Shared Function GetDeviceConnectedOneTime() As Boolean
        Dim _str As String = IniClass.GetIniSectionKey("UIOption", "deviceConnectedOneTime", AppSetting.GetConfigIni)
        ' Returns True only for the exact stored text "No". A missing key, or "Yes", gives False.
        Return IIf(_str = "No", True, False)
    End Function

    Public Shared Sub SetDeviceConnectedOneTime(ByVal blnDeviceConnectedOneTime As Boolean)
        IniClass.SetIniSectionKey("UIOption", "deviceConnectedOneTime", IIf(blnDeviceConnectedOneTime, "Yes", "No"), AppSetting.GetConfigIni)
    End Sub

#End Region
#Region "设置文件-FileManager"
    Public Shared Function GetFileManagerViewMode() As System.Windows.Forms.View
        Dim strShowMode As String = IniClass.GetIniSectionKey("FileManager", "ViewShowMode", AppSetting.GetConfigIni)
        Select Case strShowMode
            ' Enum ToString yields the member name, so the stored text is compared with
            ' "LargeIcon". Every other stored value, including a missing key, reads back as
            ' Details.
            Case System.Windows.Forms.View.LargeIcon.ToString
                Return System.Windows.Forms.View.LargeIcon
            Case Else
                Return System.Windows.Forms.View.Details
        End Select
    End Function

    Public Shared Sub SetFileManagerViewMode(ByVal viewShowMode As System.Windows.Forms.View)

        ' Stored as the member name, for example "LargeIcon" or "Details".
        IniClass.SetIniSectionKey("FileManager", "ViewShowMode", viewShowMode.ToString, AppSetting.GetConfigIni)
    End Sub
    Public Shared Function GetFileManagerSelectedTag() As String

        ' Returns the raw tag text, "" when none is stored.
        Dim viewTag As String = IniClass.GetIniSectionKey("FileManager", "ViewSelectedTag", Folder.ConfigIniFile)

        Return viewTag
    End Function

    Public Shared Sub SetFileManagerSelectedTag(ByVal viewShowMode As String)

        IniClass.SetIniSectionKey("FileManager", "ViewSelectedTag", viewShowMode, AppSetting.GetConfigIni)
    End Sub

    Public Shared Function GetLocalSoftSortByGroup() As Boolean

        Dim strIsSortByGroup As String

        strIsSortByGroup = IniClass.GetIniSectionKey("FileManager", "LocalSoftSortBy", Folder.ConfigIniFile)
        ' True for a missing key or the exact text "name". Any other text, such as "group", gives
        ' False.
        If strIsSortByGroup.Length = 0 OrElse strIsSortByGroup = "name" Then
            Return True
        End If

        Return False
    End Function

    Public Shared Sub SetLocalSoftSortByGroup(ByVal isSortByGroup As Boolean)

        Dim strGroup As String
        ' False is written as "name" and True as "group".
        If Not isSortByGroup Then
            strGroup = "name"
        Else
            strGroup = "group"
        End If

        IniClass.SetIniSectionKey("FileManager", "LocalSoftSortBy", strGroup, AppSetting.GetConfigIni)
    End Sub

#End Region

    Public Shared Function GetShowiCloudContactNotify(ByVal strUUId As String) As Boolean

        ' The section is the device's UUID, so each device keeps its own flag. Only the exact text
        ' "No" suppresses the notice, and a missing key shows it.
        Dim isShowiCloudContactNotify As String = IniClass.GetIniSectionKey(strUUId, "iCloudContactsNoteifyValue", Folder.ConfigIniFile)
        Select Case isShowiCloudContactNotify
            Case "No"
                Return False
            Case Else
                Return True
        End Select
    End Function

    Public Shared Sub SetShowiCloudContactNotify(ByVal strUUId As String, ByVal isShowiCloudContactNotify As Boolean)

        IniClass.SetIniSectionKey(strUUId, "iCloudContactsNoteifyValue", IIf(isShowiCloudContactNotify, "Yes", "No"), AppSetting.GetConfigIni)
    End Sub

    Public Shared Function GetShowiCloudNoteNotify(ByVal strUUId As String) As Boolean

        ' Same per-device section and default-on rule as GetShowiCloudContactNotify, under a
        ' separate key.
        Dim isShowiCloudNoteNotify As String = IniClass.GetIniSectionKey(strUUId, "iCloudNoteNoteifyValue", AppSetting.GetConfigIni)
        Select Case isShowiCloudNoteNotify
            Case "No"
                Return False
            Case Else
                Return True
        End Select
    End Function

    Public Shared Sub SetShowiCloudNoteNotify(ByVal strUUId As String, ByVal isShowiCloudNoteNotify As Boolean)

        IniClass.SetIniSectionKey(strUUId, "iCloudNoteNoteifyValue", IIf(isShowiCloudNoteNotify, "Yes", "No"), AppSetting.GetConfigIni)
    End Sub

    Public Shared Function GetLoadAppIcon() As Boolean
        ' The file is read only while the cache is Nothing or empty.
        If String.IsNullOrEmpty(launchAppIcon) Then
            launchAppIcon = IniClass.GetIniSectionKey("AppOption", "LoadAppIconWhenFirstLoadAllBtnGro", Folder.ConfigIniFile)
        End If

        ' "No" in any letter case disables loading icons; a missing key loads them.
        Return Not (String.Compare(launchAppIcon, "No", True) = 0)
    End Function

    Public Shared Sub SetLoadAppIcon(ByVal blnLoadAppIcon As Boolean)
        ' The cache is updated first, so the next GetLoadAppIcon uses this value without reading
        ' the file.
        launchAppIcon = IIf(blnLoadAppIcon, "Yes", "No")
        IniClass.SetIniSectionKey("AppOption", "LoadAppIconWhenFirstLoadAllBtnGro", launchAppIcon, AppSetting.GetConfigIni)
    End Sub

    Public Shared Function GetShowVideoPluginNotify(ByVal strUUId As String) As Boolean
        Dim isShowVideoPluginNotify As String = IniClass.GetIniSectionKey(strUUId, "VideoPluginNotifyValue", AppSetting.GetConfigIni)
        Select Case isShowVideoPluginNotify
            ' Case Is = "No" is an ordinary equality test, so only the exact text "No" gives False
            ' for this device.
            Case Is = "No"
                Return False
            Case Else
                Return True
        End Select
    End Function

    Public Shared Sub SetShowVideoPluginNotify(ByVal strUUId As String, ByVal isShowVideoPluginNotify As Boolean)
        IniClass.SetIniSectionKey(strUUId, "VideoPluginNotifyValue", IIf(isShowVideoPluginNotify, "Yes", "No"), Folder.ConfigIniFile)
    End Sub

    Public Shared Function GetSalesInfo(ByVal strUUId As String) As SalesInfoPara
        Dim _strSalesinfo As String
        Dim salesInfo As SalesInfoPara
        salesInfo = Nothing
        ' Returns Nothing when the key is missing, when the decrypted text is blank, when it does
        ' not have exactly five "&"-separated fields, or when the entry is stale.
        _strSalesinfo = IniClass.GetIniSectionKey(strUUId, "SalesInfo", AppSetting.GetConfigIni)
        If Not String.IsNullOrEmpty(_strSalesinfo) Then
            _strSalesinfo = Common.DecryptDES(_strSalesinfo, SalesInfoKey, SalesInfoKey)

            If _strSalesinfo.Trim.Length > 0 Then
                Dim strPara() As String = _strSalesinfo.Split(New Char() {"&"c})
                ' The five fields are the four SalesInfoPara values plus the save date that
                ' SetSalesInfo appends. A value that itself contains "&" changes the count, and
                ' the entry is dropped.
                If strPara.Length = 5 Then
                    salesInfo = New SalesInfoPara
                    salesInfo.PurchaseDate = strPara(0)
                    salesInfo.LastUnbrickDate = strPara(1)
                    salesInfo.CovEndDate = strPara(2)
                    salesInfo.PurchCountry = strPara(3)
                    Dim _dtOrignial As DateTime = DateTime.MinValue
                    ' A date that won't parse leaves MinValue, which skips the age check and keeps
                    ' the entry.
                    DateTime.TryParse(strPara(4).Trim, _dtOrignial)
                    If _dtOrignial <> DateTime.MinValue Then
                        Dim dtNow As DateTime = Now
                        Dim tsSpan = dtNow.Date.Subtract(_dtOrignial.Date)
                        ' Counts whole days between the two dates, ignoring time of day. Saved on
                        ' day D, a read on D+2 gives 2 and keeps the entry; a read on D+3 gives 3
                        ' and returns Nothing.
                        If tsSpan.Days >= 3 Then
                            salesInfo = Nothing
                        End If
                    End If
                End If
            End If
        End If
        Return salesInfo
    End Function

    Public Shared Sub SetSalesInfo(ByVal strUUId As String, salesInfo As SalesInfoPara)
        Dim _strSalesinfo As String = ""
        ' Nothing leaves _strSalesinfo empty, so nothing is written and any stored entry stays as
        ' it was.
        If Not salesInfo Is Nothing Then
            _strSalesinfo = salesInfo.PurchaseDate & "&"
            _strSalesinfo = _strSalesinfo & salesInfo.LastUnbrickDate & "&"
            _strSalesinfo = _strSalesinfo & salesInfo.CovEndDate & "&"
            _strSalesinfo = _strSalesinfo & salesInfo.PurchCountry
        End If
        If _strSalesinfo.Length > 0 Then
            ' Today's date in yyyy-MM-dd is appended as the fifth field, the one GetSalesInfo
            ' ages. The whole line is encrypted before it is stored.
            _strSalesinfo = _strSalesinfo & "&" & Now.ToString("yyyy-MM-dd")
            IniClass.SetIniSectionKey(strUUId, "SalesInfo", Common.EncryptDES(_strSalesinfo, SalesInfoKey, SalesInfoKey), Folder.ConfigIniFile)
        End If
    End Sub

    Public Shared Function GetChecktbTui() As Boolean
        Dim ischecktbTui As Boolean
        Dim date1 As String
        Dim nowdate As DateTime
        ischecktbTui = True
        ' Returns True only when the date stored by SetChecktbTui is today's date.
        date1 = IniClass.GetIniSectionKey("Systemsettings", "checktbTuidate", Folder.ConfigIniFile)
        nowdate = Now.Date
        ' No stored date means False.
        If String.IsNullOrEmpty(date1) Then
            ischecktbTui = False
        Else
            Try
                ' If CDate throws, nowdate keeps today's date from above, so the result is True.
                nowdate = CDate(date1)
            Catch ex As Exception
            End Try

            ' A parsed date from any other day gives False.
            If nowdate <> Now.Date Then
                ischecktbTui = False
            End If
        End If
        Return ischecktbTui
    End Function
    Public Shared Sub SetChecktbTui()
        Dim date1 As String
        ' Saving today's date makes GetChecktbTui return True for the rest of the day and False
        ' from the next day on.
        date1 = Now.ToString("yyyy-MM-dd")
        IniClass.SetIniSectionKey("Systemsettings", "checktbTuidate", date1, Folder.ConfigIniFile)
    End Sub
    Public Shared Function GetCheckWebClip(ByVal strIdentifier As String) As Boolean
        Dim iswebclip As Boolean
        Dim version As String
        iswebclip = False
        ' One key per identifier in the webclip section. For example, "abc" gives the key
        ' "Identifier_abc".
        Dim mykey As String = String.Format("Identifier_{0}", strIdentifier)
        version = IniClass.GetIniSectionKey("webclip", mykey, Folder.ConfigIniFile)
        ' True only when the stored text equals the running application's version string. After
        ' the version changes, the result is False until SetCheckWebClip records the new version.
        If version = My.Application.Info.Version.ToString Then
            iswebclip = True
        End If
        Return iswebclip
    End Function
    Public Shared Sub SetCheckWebClip(ByVal strIdentifier As String)
        Dim mykey As String
        Dim myversion As String
        ' Records the running version under the same key that GetCheckWebClip compares against.
        myversion = My.Application.Info.Version.ToString
        mykey = String.Format("Identifier_{0}", strIdentifier)
        IniClass.SetIniSectionKey("webclip", mykey, myversion, Folder.ConfigIniFile)
    End Sub

#Region "设置文件-MainForm"
    ''' <summary>The user's score as last shown, for the start-up report; 0 before any.</summary>
    Public Shared Function GetScore() As Integer
        ' Val reads only the leading number, so "42pts" gives 42.
        Return CInt(Val(IniClass.GetIniSectionKey("UserInfo", "Score", Folder.ConfigIniFile)))
    End Function

    ''' <summary>Which of the program's DES keys (Utility.KeyArray) the start-up report is sent with.</summary>
    Public Shared Function GetSafeValue() As Integer
        ' A missing value gives Val("") = 0.
        Dim index As Integer = CInt(Val(IniClass.GetIniSectionKey("Systemsettings", "SafeValue", Folder.ConfigIniFile)))
        ' An index outside KeyArray's bounds is replaced by Utility.KeyToken. That covers a
        ' negative index or one equal to or above its Length, e.g. 5 when KeyArray has 5 entries.
        If index < 0 OrElse index >= Utility.KeyArray.Length Then
            index = Utility.KeyToken
        End If
        Return index
    End Function

    ''' <summary>The folder the program's update is downloaded to (LiveUpdate): its data folder unless the settings name one.</summary>
    Public Shared Function GetWelmeroDirectory() As String
        Dim strFolder As String = IniClass.GetIniSectionKey("Systemsettings", "WelmeroDirectory", Folder.ConfigIniFile)
        ' With no stored folder, the directory that contains Folder.ConfigIniFile is used.
        If String.IsNullOrEmpty(strFolder) Then
            strFolder = IO.Path.GetDirectoryName(Folder.ConfigIniFile)
        End If
        Return strFolder
    End Function
#End Region

End Class
End Namespace
