namespace Welmero.Components
{
    public partial class tbMusicPlayer
    {
        /// <summary>The text of the play-mode menu's item that plays the whole list over and over.</summary>
        public string tbListCycleText
        {
            get { return tsmiLoop.Text; }
            set { tsmiLoop.Text = value; }
        }
    }
}
