namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The addresses of the program's web services and the command markers its own web pages use
    /// in their links. Every service address is built on <see cref="ServerHost"/>, which the
    /// program's settings file (AppSetting.ini, [Server] Host=...) sets; without it the services are
    /// looked for on this machine.
    /// </summary>
    public static class WebUrl
    {
        private const string DefaultServerHost = "http://127.0.0.1:18080";

        /// <summary>Scheme of the command links the program's pages hand to the program.</summary>
        private const string Command = "welmero://";

        /// <summary>Root of the program's web services, without a trailing slash.</summary>
        public static string ServerHost
        {
            get
            {
                string host = IniClass.GetIniSectionKey("Server", "Host", AppSetting.GetConfigIni());
                return (host.Length > 0 ? host : DefaultServerHost).TrimEnd('/');
            }
        }

        private static string S(string path)
        {
            return ServerHost + path;
        }

        // Pages and help.
        public static string HomePageUrl { get { return S("/home?lang={0}&region={1}"); } }
        public static string MainHelperUrl { get { return S("/help"); } }
        public static string MainBBSUrl { get { return S("/bbs"); } }
        public static string MainWeiboUrl { get { return S("/weibo"); } }
        public static string MainIntroduceUrl { get { return S("/introduce"); } }
        public static string NoDeviceUrl { get { return S("/nodevice?lang={0}"); } }
        public static string InstallFailedUrl { get { return S("/installfailed?lang={0}"); } }
        public static string InstallFailDescriptionUrl { get { return S("/installfailed/description"); } }
        public static string How2InstallAdvanceBackupUrl { get { return S("/help/advancebackup"); } }
        public static string AutoInstallInBBSUrl { get { return S("/bbs/autoinstall"); } }
        public static string ContactUseUrl { get { return S("/help/contact"); } }
        public static string NoteUseUrl { get { return S("/help/note"); } }
        public static string Setp2Url { get { return S("/help/step2"); } }
        public static string ZoomoutImageUrl { get { return S("/image/zoomout"); } }
        public static string ZoomoutImageBackUrl { get { return S("/image/zoomoutback"); } }

        // Resource center.
        public static string RingtoneUrl { get { return S("/ringtone"); } }
        public static string VideoUrl { get { return S("/video"); } }
        public static string WelmeroTuiUrl { get { return S("/tui?client={0}&version={1}&lang={2}"); } }
        public static string DeviceUrlFormat { get { return "{0}&serials={1}&mac={2}&deviceid={3}&identifiers={4}"; } }
        public static string AppDetailUrl { get { return S("/app/detail?id={0}{1}&lang={2}"); } }
        public static string AppShareUrl { get { return S("/app/share"); } }
        public static string AppInfoFromiTunesUrl { get { return S("/app/itunes?lang={0}&id={1}"); } }
        public static string UrlGetAllStoreData { get { return S("/store/all?mac={0}&appid={1}&guid={2}&device={3}&extra={4}&token={5}"); } }
        public static string iTunesDownloadUrl { get { return S("/download/itunes"); } }
        public static string iTunes64DownloadUrl { get { return S("/download/itunes64"); } }
        public static string VedioPluginUrl { get { return S("/plugin/videoplugin.zip"); } }
        public static string ScreenShotShellUrl { get { return S("/screenshot/shell/"); } }
        public static string MounterIniSettingUrl { get { return S("/plugin/mounter.ini"); } }
        public static string GetRegularUrl { get { return S("/regular"); } }
        public static string ServerSettingsUrl { get { return S("/settings"); } }
        public static string UrlGetAddressFromQQAddress { get { return S("/music/qqaddress"); } }
        public static string SongAddressUrl { get { return S("/music/address?code={0}"); } }
        public static string MusicSearchUrl { get { return S("/music/search?key={0}"); } }

        // Updates and reports.
        public static string UpdateUrl { get { return S("/update?version={0}"); } }
        public static string UpdateUrlGlobal { get { return S("/update/global?version={0}"); } }
        public static string UrlUpdateNotInChina { get { return S("/update/global"); } }
        public static string StartUpInfoFormat { get { return S("/startup?key={0}&info={1}"); } }
        public static string UrlCheckDeviceSale { get { return S("/device/sale?key={0}&index={1}&site={2}"); } }

        // Account.
        public static string LoginUrl { get { return S("/login"); } }
        public static string LogoutUrl { get { return S("/logout"); } }
        public static string RegisterUrl { get { return S("/register"); } }
        public static string RegUrl { get { return S("/reg"); } }
        public static string SendPass { get { return S("/sendpass"); } }
        public static string ProfileUrl { get { return S("/profile"); } }
        public static string UserInfoUrl { get { return S("/userinfo"); } }
        public static string ScoreAddUrl { get { return S("/score/add"); } }
        public static string SinaWeiBoUrl { get { return S("/sinaweibo"); } }
        public static string WeiBoContent { get { return S("/weibo/content?index="); } }

        // Music library pages.
        public static string MatchUrl { get { return S("/music/match?album={0}&music={1}"); } }
        public static string MatchTempUrl { get { return S("/music/matchtemp?temp={0}"); } }
        public static string Will2MatchUrl { get { return S("/music/willmatch?dna={0}&album={1}&artist={2}&filecode={3}&id={4}&type={5}&ver={6}"); } }
        public static string LoadLRCByDNAUrl { get { return S("/lrc/dna?name={0}&serial={1}"); } }
        public static string UploadArtistImageUrl { get { return S("/music/artistimage?file={0}&uid={1}"); } }
        public static string UploadTempArtistImageUrl { get { return S("/music/tempartistimage"); } }
        public static string UploadTempAlbumImageUrl { get { return S("/music/tempalbumimage"); } }
        public static string folder_detail { get { return S("/music/attachment/"); } }

        // Command markers in the links of the program's pages.
        public static string ParaMainLoadLRC { get { return S("/lrc?id={0}"); } }
        public const string ParaMainWelmero = Command;
        public const string ParaMainReplaceAlbum = Command + "main/replacealbum";
        public const string ParaMainUploadAlbumImage = Command + "main/uploadalbumimage";
        public const string ParaMainUploadMusicToDevice = Command + "main/uploadmusictodevice";
        public const string ParaMainRefreshRegion = Command + "main/refreshregion";
        public const string ParaMainDownloadMusic = Command + "main/downloadmusic";
        public const string ParaMainAlbinfoAddPicture = Command + "main/albuminfoaddpicture";
        public const string ParaMainImportIntoLocal = Command + "main/importintolocal";
        public const string ParaMainUserConfirm = Command + "main/userconfirm";
        public const string ParaMainUserAddInfo = Command + "main/useraddinfo";
        public const string ParaMainUsePicture = Command + "main/usepicture";
        public const string ParaMainDownloadAlbumImage = Command + "main/downloadalbumimage";
        public const string ParaMainAddTempAlbum = Command + "main/addtempalbum";
        public const string ParaMainAddTempArtist = Command + "main/addtempartist";
        public const string ParaMainOpenAttachment = Command + "main/openattachment/";
        public const string ParaMainShowImageDetail = Command + "main/showimagedetail/";
        public const string ParaRingtoneListen = Command + "ringtone/listen?";
        public const string ParaRingtoneDownload = Command + "ringtone/download?";
        public const string ParaRingtoneDownload20 = "&quality=20";
        public const string ParaWebsiteTreeNode = Command + "website/treenode";
        public const string ParaLoadFamilyStoreList = Command + "app/loadfamilystorelist";
        public const string ParaGiveRight2Store = Command + "app/giveright2store";
        public const string ParaHomePage = Command + "app/homepage";
        public const string ParaAppLogin = Command + "app/login";
        public const string ParaAppGetCookieInfo = Command + "app/getcookieinfo";
        public const string ParaAppCheckLogin = Command + "app/checklogin";
        public const string ParaAppRefresh = Command + "app/refresh";
        public const string ParaAppDownload = Command + "app/download";
        public const string ParaLoginClose = Command + "login/close";
        public const string ShowInIEPara = Command + "showinbrowser/";
    }
}
