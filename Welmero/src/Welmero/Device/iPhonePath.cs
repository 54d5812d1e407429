namespace Welmero.Device
{
    /// <summary>
    /// Where things are kept on the phone, as the phone's file service names them. Through the
    /// media service (a phone that is not jailbroken) the media folders sit at the root; through
    /// the root service of a jailbroken phone they sit under /var/mobile/Media.
    /// </summary>
    public partial class iPhonePath
    {
        private readonly string mMedia;

        public iPhonePath(bool jailbroken)
        {
            mMedia = jailbroken ? "/var/mobile/Media" : string.Empty;
        }

        public string Media { get { return mMedia + "/"; } }
        public string MediaFolder { get { return Media; } }
        public string UserMediaFolder { get { return "/var/mobile/Media/"; } }
        public string Mobile { get { return "/var/mobile/"; } }
        public string CameraFolder { get { return mMedia + "/DCIM/"; } }
        public string Camera100APPLEFolder { get { return mMedia + "/DCIM/100APPLE/"; } }
        public string PhotosFolder { get { return mMedia + "/Photos/"; } }
        public string PhotoFolder { get { return PhotosFolder; } }
        public string PhotoDataFolder { get { return mMedia + "/PhotoData/"; } }
        public string DownloadsFolder { get { return mMedia + "/Downloads/"; } }
        public string BooksFolder { get { return mMedia + "/Books/"; } }
        public string Books { get { return BooksFolder; } }
        public string BooksPurchasesFolder { get { return mMedia + "/Books/Purchases/"; } }
        public string RecordingsFolder { get { return mMedia + "/Recordings/"; } }
        public string VoiceMemosFolder { get { return RecordingsFolder; } }
        public string VoiceMemoFolder { get { return RecordingsFolder; } }
        public string VoiceMemosPlist { get { return mMedia + "/Recordings/Recordings.db"; } }
        public string iTunesControlMusicFolder { get { return mMedia + "/iTunes_Control/Music/"; } }
        public string RingtonesFolder { get { return mMedia + "/iTunes_Control/Ringtones/"; } }
        public string iTunesControlSyncMediaFolder { get { return mMedia + "/iTunes_Control/Sync/Media/"; } }
        public string iTunesControlRingtonesSyncFolder { get { return mMedia + "/iTunes_Control/Sync/Ringtones/"; } }
        public string iTunesBkMediaFolder { get { return mMedia + "/iTunes_Control/iTunes/"; } }
        public string iTunesControlFolder { get { return mMedia + "/iTunes_Control/iTunes/"; } }
        public string iTunesPlayCountsPlist { get { return mMedia + "/iTunes_Control/iTunes/Play Counts"; } }
        public string AirlockMedia { get { return mMedia + "/Airlock/Media/"; } }
        public string AirlockMediaArtwork { get { return mMedia + "/Airlock/Media/Artwork/"; } }
        public string AirlockRingtone { get { return mMedia + "/Airlock/Ringtones/"; } }
        public string WallpaperFolder { get { return "/var/mobile/Library/Wallpaper/"; } }
        public string NotesFolder { get { return "/var/mobile/Library/Notes/"; } }
        public string ApplicationsFolder { get { return "/Applications/"; } }
        public string SystemApplictionFolder { get { return "/Applications/"; } }
        public string UserApplictionFolder { get { return "/var/mobile/Applications/"; } }
        public string UserApplicationFolder { get { return UserApplictionFolder; } }
        public string DocumentsFolder { get { return "/Documents/"; } }
        public string UserDocumentsFolder { get { return "/var/mobile/Documents/"; } }
        public string JailbreakDocumentsFolder { get { return "/private/var/mobile/Documents/"; } }
        public string InstallousFolder { get { return "/var/mobile/Documents/Installous/"; } }
        public string CydiaFolder { get { return "/Applications/Cydia.app/"; } }
        public string CydiaInstallFolder { get { return "/var/root/Media/Cydia/AutoInstall/"; } }
        public string PxlInstallFolder { get { return "/var/root/Media/PXL/"; } }
    }
}
