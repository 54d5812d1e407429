namespace Welmero.Components
{
    /// <summary>The engine settings the player's callers reach as player.settings (its volume).</summary>
    public class WMPSettings
    {
        private readonly IWMPPlayer mPlayer;

        public WMPSettings(IWMPPlayer player)
        {
            mPlayer = player;
        }

        /// <summary>The player's volume, 0 to 100.</summary>
        public int volume
        {
            get { return mPlayer.Volume; }
            set { mPlayer.Volume = value; }
        }
    }

    /// <summary>Other names the other version's pages use on the player.</summary>
    public static class IWMPPlayerExtensions
    {
        public static WMPSettings settings(this IWMPPlayer player)
        {
            return new WMPSettings(player);
        }

        /// <summary>Another name of Next: the next media as the play mode says.</summary>
        public static void PlayNext(this IWMPControls player)
        {
            player.Next();
        }
    }
}
