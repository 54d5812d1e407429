using System;
using System.Drawing;

namespace Welmero.Components
{
    /// <summary>A part of the program that the main window loads and hands out as a service.</summary>
    public interface IPlugin
    {
        IApplication Application { get; }
        string Name { get; }
    }

    /// <summary>The desktop lyrics window.</summary>
    public interface IPluginLyrics : IPlugin
    {
        event EventHandler LrcClear;
        event EventHandler<ClickEventArgs> LrcClick;
        event EventHandler LrcSetting;

        /// <summary>Whether the lyrics window is to be shown.</summary>
        bool ShowLrc { get; }
        void UpdateLrcSetting();
        void OpenLrc(ClickEventArgs e);
        void CloseLrc(ClickEventArgs e);
        void ClearLrc();
    }

    /// <summary>The radio's song changed: its media address, album, singer and title.</summary>
    public delegate void RadioPlayMediaChangedHandler(string medianame, string albumtitle, string singer, string title);
    /// <summary>The radio plays, pauses or stops.</summary>
    public delegate void RadioPlayStatusChangedHandler(WMPPlayState e);
    /// <summary>Whether the radio's song can be downloaded.</summary>
    public delegate void RadioDownLoadStatusChangedHandler(bool e);

    /// <summary>The web radio.</summary>
    public interface IPluginRadio : IPlugin
    {
        event RadioPlayMediaChangedHandler PlayMediaChanged;
        event RadioPlayStatusChangedHandler PlayStatusChanged;
        event RadioDownLoadStatusChangedHandler DownLoadStatusChanged;
        event EventHandler AlbumImageChanged;

        void Play();
        void Pause();
        void Prev();
        void Next();
    }

    /// <summary>Sharing to the micro-blog.</summary>
    public interface IPluginSinaWeiBo : IPlugin
    {
    }

    /// <summary>A download source of the update page.</summary>
    public interface IPluginDownloader : IPlugin
    {
    }

    /// <summary>What the user did that earns score.</summary>
    public enum ScoreAction
    {
        Login,
        ModifyInfoScore,
        ShareWeiBo,
        ShareToWeiBo,
        SharePhotoToWeiBo,
        ShareMusicToWeiBo,
        AppFileManageShareToWeibo,
        SharePicComplete,
        CUSendImage,
        MoreSetupPhoto,
        GetScrenshot,
        newdownloadMp3,
        newdownloadFile,
    }

    /// <summary>The user's account: signing in and out, profile and score.</summary>
    public partial interface IPluginLogin : IPlugin
    {
        event EventHandler LoginEvent;
        event EventHandler LogoutEvent;
        event EventHandler AddScoreEvent;

        bool IsLogin { get; }
        string NickName { get; }
        string Uid { get; }
        string UserAccount { get; }
        string City { get; }
        string Country { get; }
        string Province { get; }
        Image Picture { get; }
        int Score { get; }
        int ScoreUsable { get; }
        int ReturnCode { get; }
        string ErrorMsg { get; }
        int NewMsgCount { get; }

        bool Login();
        bool Logout();
        bool AddScore(ScoreAction action, string strDescription = "");
        void CheckLogin();
        void UpdateScore();
        void SaveCookies(string strCookie);
        bool GetAutoLogin();
        void GetUserInfo();
        void StartLogin(string strUser, string strPwd, bool blnRememberPwd);
        void CancelLogin();
    }
}
