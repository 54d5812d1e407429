using System;

namespace Welmero.Components
{
    /// <summary>
    /// The program's media player as the pages see it: named play lists, the one being played,
    /// what it plays now and in which state, and the events the pages follow (the program's
    /// wrapper of the media engine, WMPPlayer in the program, implements it).
    /// </summary>
    public interface IWMPPlayer
    {
        /// <summary>Raised before a file or address is handed to the engine.</summary>
        event EventHandler<MediaUrlEventArgs> PlayStartBefore;
        /// <summary>Raised once the engine plays the media.</summary>
        event EventHandler<MediaUrlEventArgs> PlayStart;
        event EventHandler<MediaChangedEventArgs> CurrentMediaChange;
        event EventHandler<MediaPlayPositionChangedEventArgs> CurrentPositionChange;
        event EventHandler<MediaPlayStateChangedEventArgs> PlayStateChange;
        /// <summary>Raised when a media stops being played, with how long it was played.</summary>
        event EventHandler<MediaPlayTimeEventArgs> PlayMediaTime;

        Playlist CurrentUserPlaylist { get; set; }
        WMPMedia CurrentMedia { get; }
        /// <summary>Index of the current media in the current play list (-1: none).</summary>
        int CurrentMediaIndex { get; }
        /// <summary>Another name of CurrentMediaIndex.</summary>
        int CurrentIndex { get; }
        WMPPlayState PlayState { get; }
        PlaySource PlaySource { get; set; }
        UserPlayMode PlayMode { get; set; }
        /// <summary>Volume, 0 to 100.</summary>
        int Volume { get; set; }
        /// <summary>The play list used when nothing else was chosen.</summary>
        string DefaultPlaylistName { get; }
        /// <summary>The value of the player bar's progress slider (seconds): setting it seeks.</summary>
        int tbProgressValue { get; set; }

        /// <summary>The play list of that name, or null.</summary>
        Playlist GetUserPlaylist(string name);
        /// <summary>Another name of GetUserPlaylist.</summary>
        Playlist GetPlaylist(string name);
        /// <summary>Adds an empty play list of that name (or returns the one that exists).</summary>
        Playlist AddUserPlaylist(string name);
        void RemoveUserPlaylist(string name);
        /// <summary>Makes the play list the current one (CurrentUserPlaylist = list).</summary>
        void SetUserPlaylist(Playlist list);
    }

    /// <summary>The transport controls of the player.</summary>
    public interface IWMPControls
    {
        /// <summary>Position in the current media, in seconds; setting it seeks.</summary>
        double CurrentPosition { get; set; }
        /// <summary>The position as "mm:ss".</summary>
        string CurrentPositionString { get; }

        /// <summary>Plays the current media (from the current play list), or resumes it.</summary>
        void Play();
        /// <summary>Plays the media at that index of the current play list.</summary>
        void Play(int index);
        void Pause();
        void Stop();
        /// <summary>Goes to the next media as the play mode says.</summary>
        void Next();
        /// <summary>Goes to the previous media as the play mode says.</summary>
        void Previous();
    }

    /// <summary>A media the player plays: its address and length.</summary>
    public partial class WMPMedia
    {
        public WMPMedia(string sourceUrl, double duration)
        {
            sourceURL = sourceUrl;
            this.duration = duration;
        }

        public string sourceURL { get; private set; }
        /// <summary>Length in seconds (0 while unknown).</summary>
        public double duration { get; private set; }
        public string name
        {
            get { return System.IO.Path.GetFileNameWithoutExtension(sourceURL ?? string.Empty); }
        }
        /// <summary>Length as "mm:ss" ("00:00" while unknown).</summary>
        public string durationString
        {
            get { return FormatTime(duration); }
        }

        /// <summary>Seconds as "mm:ss", minutes not wrapped at the hour: 3725 gives "62:05".</summary>
        public static string FormatTime(double seconds)
        {
            if (double.IsNaN(seconds) || seconds < 0)
                seconds = 0;
            int total = (int)Math.Floor(seconds);
            return string.Format("{0:00}:{1:00}", total / 60, total % 60);
        }
    }
}
