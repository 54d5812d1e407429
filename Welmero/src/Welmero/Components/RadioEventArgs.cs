using System;

namespace Welmero.Components
{
    /// <summary>What the listener did with the song the radio plays.</summary>
    public enum RadioMuisc
    {
        Normal,
        Like,
        Dislike,
    }

    /// <summary>The song the player's radio plays: title, artist and what was done with it.</summary>
    public class RadioEventArgs : EventArgs
    {
        public RadioEventArgs(RadioMuisc radioMusic)
        {
            RadioMusic = radioMusic;
        }

        public RadioMuisc RadioMusic { get; set; }

        public string Title { get; set; }

        public string Artist { get; set; }
    }
}
