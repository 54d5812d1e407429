namespace Welmero.Components
{
    public partial class tbMusicPlayer
    {
        private string mHint = "";

        /// <summary>The text the bar shows while no song is on it (it gives way to the song's title).</summary>
        public void ShowHint(string text)
        {
            mHint = text ?? "";
            if (tbTitle.Length == 0)
                lblTitle.Text = mHint;
        }

        /// <summary>The text of the label of the list (mini) switch.</summary>
        public string tbListText
        {
            get { return lblMini.Text; }
            set { lblMini.Text = value; }
        }

        /// <summary>Another name of <see cref="tbPlayMode"/> (the mode the user chose on the bar).</summary>
        public UserPlayMode PlayModeState
        {
            get { return tbPlayMode; }
            set { tbPlayMode = value; }
        }
    }
}
