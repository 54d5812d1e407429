using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// The player bar's start, state, properties and events: its buttons raise Play, Pause,
    /// Prev and Next, its bars PlayValueChanged (seek) and VoiceValueChanged (volume), its menu
    /// PlayModeChanged, its toggles LrcChecked and MiniChecked, and the radio's buttons
    /// RadioLiked, RadioDisliked and DownloadClick. The program (MainForm) answers them with its
    /// media player.
    /// </summary>
    [DefaultEvent("Play")]
    public partial class tbMusicPlayer : UserControl
    {
        // The controls of the bar's other designer piece (tbMusicPlayer.cs), which the helpers
        // of tbMusicPlayer.TrackEvents.cs still name.
        internal tbRadioButtonEx LrcRadioButton;
        internal Label LrcLabel;

        private PlaySource playSource = PlaySource.Local;
        private PlayStatus playStatus = PlayStatus.Ready;
        private UserPlayMode playMode = UserPlayMode.OrderPlay;
        private bool radioVisible = true;

        /// <summary>The radio song on the bar: what was done with it, its title and its artist.</summary>
        private RadioMuisc radioId = RadioMuisc.Normal;
        private string radioTitle = "";
        private string radioArtist = "";

        private string filePath = "";
        private string googleMusicID = "";

        public event EventHandler Play;
        public event EventHandler Pause;
        public event EventHandler Prev;
        public event EventHandler Next;
        public event EventHandler<ProgressEventArgs> PlayValueChanged;
        public event EventHandler<ProgressEventArgs> VoiceValueChanged;
        public event EventHandler<PlayModeEventArgs> PlayModeChanged;
        public event EventHandler<CheckEventArgs> LrcChecked;
        public event EventHandler<CheckEventArgs> MiniChecked;
        public event EventHandler<RadioEventArgs> RadioChangeSateEvent;
        public event EventHandler<RadioEventArgs> RadioLiked;
        public event EventHandler<RadioEventArgs> RadioDisliked;
        public event EventHandler<RadioEventArgs> DownloadClick;
        public event EventHandler PlayStarted;
        public event EventHandler PlayStopped;
        public event EventHandler PlayEnded;
        public event EventHandler PlayCompleted;
        public event EventHandler<ProgressEventArgs> Progressing;
        public event EventHandler<ProgressEventArgs> Progressed;

        public tbMusicPlayer()
        {
            InitializeComponent();
            btnPlay.Click += new EventHandler(TogglePlay);
            btnPrev.Click += new EventHandler(RaisePreviousRequested);
            btnNext.Click += new EventHandler(RaiseNextRequested);
            btnPlayStyle.Click += new EventHandler(ShowPlayStyleMenu);
            tsmiSingle.Click += new EventHandler(OnSinglePlayClick);
            tsmiOrder.Click += new EventHandler(OnOrderPlayClick);
            tsmiLoop.Click += new EventHandler(OnLoopPlayClick);
            tsmiRandom.Click += new EventHandler(OnRandomPlayClick);
            LrcCheckBox.CheckedChanged += new EventHandler(RaiseLrcCheckChanged);
            rdbMINI.CheckedChanged += new EventHandler(RaiseMiniCheckChanged);
            proProgress.ProgressChanged += new EventHandler<ProgressEventArgs>(OnProgressChanged);
            proProgress.MouseEnter += new EventHandler(ShowProgressDot);
            proProgress.MouseLeave += new EventHandler(HideProgressDot);
            proVoice.ProgressChanged += new EventHandler<ProgressEventArgs>(OnProgressRequested);
            btnLove.Click += new EventHandler(OnLikeClicked);
            btnDel.Click += new EventHandler(OnDislikeClicked);
            btnDownload.Click += new EventHandler(RaiseDownloadClick);
            ShowPlayStatus();
            UpdateLayout();
        }

        /// <summary>The download button: the current song (title, artist) to download.</summary>
        private void RaiseDownloadClick(object sender, EventArgs e)
        {
            RadioEventArgs args = new RadioEventArgs(radioId);
            args.Title = radioTitle;
            args.Artist = radioArtist;
            EventHandler<RadioEventArgs> handler = DownloadClick;
            if (handler != null)
            {
                handler(this, args);
            }
        }

        /// <summary>The play button shows play while nothing plays (Ready) and pause otherwise.</summary>
        private void ShowPlayStatus()
        {
            SetButtonBackgroundImage(btnPlay, playStatus == PlayStatus.Ready ? GetPlayImage() : GetPauseImage());
            SetButtonBackgroundImageState(btnPlay, ImageState.ThreeState);
        }

        /// <summary>Where what the bar plays comes from; the bar's layout follows it.</summary>
        public void ChangePlaySource(PlaySource source)
        {
            tbPlaySource = source;
        }

        [Browsable(false)]
        public PlaySource tbPlaySource
        {
            get { return playSource; }
            set
            {
                playSource = value;
                UpdateLayout();
            }
        }

        public PlayStatus tbButtonState
        {
            get { return playStatus; }
            set
            {
                playStatus = value;
                ShowPlayStatus();
            }
        }

        public PlayStatus tbPlayStatus
        {
            get { return tbButtonState; }
            set { tbButtonState = value; }
        }

        public UserPlayMode tbPlayMode
        {
            get { return playMode; }
            set
            {
                playMode = value;
                CyclePlayMode();
            }
        }

        public UserPlayMode tbUserPlayMode
        {
            get { return tbPlayMode; }
            set { tbPlayMode = value; }
        }

        /// <summary>The song's title on the bar.</summary>
        public string tbTitle
        {
            get { return radioTitle; }
            set
            {
                radioTitle = value ?? "";
                lblTitle.Text = radioArtist.Length > 0 ? radioTitle + " - " + radioArtist : radioTitle;
            }
        }

        public string tbSongName
        {
            get { return tbTitle; }
            set { tbTitle = value; }
        }

        public string tbArtist
        {
            get { return radioArtist; }
            set
            {
                radioArtist = value ?? "";
                tbTitle = radioTitle;
            }
        }

        public string tbFilePath
        {
            get { return filePath; }
            set { filePath = value ?? ""; }
        }

        public string tbGoogleMusicID
        {
            get { return googleMusicID; }
            set { googleMusicID = value ?? ""; }
        }

        /// <summary>The time text: played time and length.</summary>
        public string tbPlayTime
        {
            get { return lblTime.Text; }
            set { lblTime.Text = value; }
        }

        public int tbPlayMax
        {
            get { return proProgress.tbPlayMax; }
            set { proProgress.tbPlayMax = value; }
        }

        public int tbPlayMin
        {
            get { return GetPlayMinimum(proProgress); }
            set { proProgress.tbPlayMin = value; }
        }

        public int tbPlayValue
        {
            get { return proProgress.tbPlayValue; }
            set { SetPlayValue(proProgress, value); }
        }

        public int tbDownMax
        {
            get { return GetDownMaximum(proProgress); }
            set { proProgress.tbDownMax = value; }
        }

        public int tbDownMin
        {
            get { return proProgress.tbDownMin; }
            set { SetDownMinimum(proProgress, value); }
        }

        public int tbDownValue
        {
            get { return GetDownValue(proProgress); }
            set { proProgress.tbDownValue = value; }
        }

        /// <summary>The volume bar (0 to 100).</summary>
        public int tbVoiceValue
        {
            get { return proVoice.tbPlayValue; }
            set { proVoice.tbPlayValue = value; }
        }

        public int tbVolume
        {
            get { return tbVoiceValue; }
            set { tbVoiceValue = value; }
        }

        public bool tbShowLRC
        {
            get { return LrcCheckBox.Checked; }
            set { LrcCheckBox.Checked = value; }
        }

        public bool tbShowMINI
        {
            get { return IsChecked(rdbMINI); }
            set { rdbMINI.Checked = value; }
        }

        public bool tbShowDownload
        {
            get { return btnDownload.Visible; }
            set { SetVisible(btnDownload, value); }
        }

        public string tbOrderPlayText
        {
            get { return tsmiOrder.Text; }
            set { tsmiOrder.Text = value; }
        }

        public string tbLoopPlayText
        {
            get { return tsmiLoop.Text; }
            set { tsmiLoop.Text = value; }
        }

        public string tbRandomPlayText
        {
            get { return tsmiRandom.Text; }
            set { tsmiRandom.Text = value; }
        }

        public string tbSingleCycleText
        {
            get { return (string)GetItemText(tsmiSingle); }
            set { tsmiSingle.Text = value; }
        }

        public string tbPlayText
        {
            get { return btnPlay.tbToolTip; }
            set { btnPlay.tbToolTip = value; }
        }

        public string tbDownloadText
        {
            get { return btnDownload.tbText; }
            set { btnDownload.tbText = value; }
        }

        /// <summary>The tip of the button that keeps the radio song (the heart).</summary>
        public string tbCollectText
        {
            get { return btnLove.tbToolTip; }
            set { btnLove.tbToolTip = value; }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        internal static void SetRadioEventSong(object e, object title)
        {
            ((RadioEventArgs)e).Title = (string)title;
        }

        internal static void SetRadioEventArtist(object e, object artist)
        {
            ((RadioEventArgs)e).Artist = (string)artist;
        }

        internal static void SetButtonBackgroundImage(object button, object image)
        {
            ((tbButton)button).tbBackgroundImage = (Image)image;
        }

        internal static void SetButtonBackgroundImageState(object button, ImageState state)
        {
            ((tbButton)button).tbBackgroundImageState = state;
        }

        internal static object GetTitleLabel(object player)
        {
            return ((tbMusicPlayer)player).lblTitle;
        }

        internal static object GetPlayStyleButton(object player)
        {
            return ((tbMusicPlayer)player).btnPlayStyle;
        }

        internal static object GetDownloadButton(object player)
        {
            return ((tbMusicPlayer)player).btnDownload;
        }

        internal static object GetDeleteButton(object player)
        {
            return ((tbMusicPlayer)player).btnDel;
        }

        internal static object GetSingleMenuItem(object player)
        {
            return ((tbMusicPlayer)player).tsmiSingle;
        }

        internal static object GetOrderMenuItem(object player)
        {
            return ((tbMusicPlayer)player).tsmiOrder;
        }

        internal static object GetLoopMenuItem(object player)
        {
            return ((tbMusicPlayer)player).tsmiLoop;
        }

        internal static object GetRandomMenuItem(object player)
        {
            return ((tbMusicPlayer)player).tsmiRandom;
        }

        internal static object GetVolumeImage()
        {
            return Welmero.Components.My.Resources.Resources.player_vol;
        }

        internal static object GetDeleteImage()
        {
            return Welmero.Components.My.Resources.Resources.player_del;
        }

        internal static object GetLoveImage()
        {
            return Welmero.Components.My.Resources.Resources.player_love;
        }

        internal static object GetDownloadImage()
        {
            return Welmero.Components.My.Resources.Resources.player_download;
        }

        internal static object GetOrderImage()
        {
            return Welmero.Components.My.Resources.Resources.player_order;
        }

        internal static object GetProgressBackgroundImage()
        {
            return Welmero.Components.My.Resources.Resources.player_progress_bg1;
        }

        internal static object GetProgressPlayImage()
        {
            return Welmero.Components.My.Resources.Resources.player_progress_play1;
        }
    }
}
