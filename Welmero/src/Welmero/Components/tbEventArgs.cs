using System;
using System.ComponentModel;
using System.Drawing;

namespace Welmero.Components
{
    /// <summary>Where a click that opens or closes something (lyrics, mini player) came from.</summary>
    public enum ClickType
    {
        Bypass = 0,
        Button = 1,
        Menu = 2,
        Mini = 3,
        Player = 4,
    }

    public class ClickEventArgs : EventArgs
    {
        private readonly ClickType mEventFrom;

        public ClickEventArgs(ClickType eventFrom)
        {
            mEventFrom = eventFrom;
        }

        public ClickType EventFrom
        {
            get { return mEventFrom; }
        }

        /// <summary>Another name of EventFrom.</summary>
        public ClickType ClickValue
        {
            get { return mEventFrom; }
        }
    }

    /// <summary>A check box of the player was switched on or off.</summary>
    public class CheckEventArgs : ClickEventArgs
    {
        private readonly bool mChecked;

        public CheckEventArgs(ClickType eventFrom, bool isChecked) : base(eventFrom)
        {
            mChecked = isChecked;
        }

        public bool Checked
        {
            get { return mChecked; }
        }
    }

    /// <summary>The play mode of the player was changed.</summary>
    public class PlayModeEventArgs : ClickEventArgs
    {
        private readonly UserPlayMode mPlayMode;

        public PlayModeEventArgs(ClickType eventFrom, UserPlayMode playMode) : base(eventFrom)
        {
            mPlayMode = playMode;
        }

        public UserPlayMode PlayMode
        {
            get { return mPlayMode; }
        }
    }

    /// <summary>
    /// The value of a bar was moved by the user; setting Cancel puts it back.
    /// </summary>
    public class ProgressEventArgs : CancelEventArgs
    {
        private readonly int mProgressValue;

        public ProgressEventArgs(int progressValue)
        {
            mProgressValue = progressValue;
        }

        public int ProgressValue
        {
            get { return mProgressValue; }
        }
    }

    /// <summary>
    /// An image of a list item: where it comes from, whether the large one is meant, and the
    /// image once it is loaded.
    /// </summary>
    public class ImageEventArgs : EventArgs
    {
        private readonly string mImagePath;
        private readonly bool mIsLarge;
        private readonly object mTag;
        private Image mImage;

        public ImageEventArgs(string imagePath, bool isLarge) : this(imagePath, isLarge, null)
        {
        }

        public ImageEventArgs(string imagePath, bool isLarge, object tag)
        {
            mImagePath = imagePath;
            mIsLarge = isLarge;
            mTag = tag;
        }

        public string ImagePath
        {
            get { return mImagePath; }
        }

        /// <summary>Another name of ImagePath.</summary>
        public string FileName
        {
            get { return mImagePath; }
        }

        public bool IsLarge
        {
            get { return mIsLarge; }
        }

        public object Tag
        {
            get { return mTag; }
        }

        public Image Image
        {
            get { return mImage; }
            set { mImage = value; }
        }
    }

    /// <summary>The address the player is to play next.</summary>
    public class MediaUrlEventArgs : CancelEventArgs
    {
        private readonly string mPlayUrl;

        public MediaUrlEventArgs(string playUrl)
        {
            mPlayUrl = playUrl;
        }

        public string PlayUrl
        {
            get { return mPlayUrl; }
        }
    }

    /// <summary>A page could not be loaded.</summary>
    public class WebBrowserNavigateErrorEventArgs : CancelEventArgs
    {
        private readonly string mUrl;

        public WebBrowserNavigateErrorEventArgs(string url)
        {
            mUrl = url;
        }

        public string Url
        {
            get { return mUrl; }
        }
    }

    /// <summary>Asks the player to show all music under a folder.</summary>
    public delegate void GotoAllMusicHandler(string strPath);
}
