using System;

namespace Welmero.Components
{
    /// <summary>The player went on to another media.</summary>
    public class MediaChangedEventArgs : EventArgs
    {
        public MediaChangedEventArgs(WMPMedia media, int index)
        {
            Media = media;
            Index = index;
        }

        public WMPMedia Media { get; private set; }
        public int Index { get; private set; }
    }

    /// <summary>The play state of the player changed.</summary>
    public class MediaPlayStateChangedEventArgs : EventArgs
    {
        public MediaPlayStateChangedEventArgs(WMPPlayState oldState, WMPPlayState newState)
        {
            OldState = oldState;
            NewPlayState = newState;
        }

        public WMPPlayState OldState { get; private set; }
        public WMPPlayState NewPlayState { get; private set; }
        /// <summary>Another name of NewPlayState.</summary>
        public WMPPlayState NewState
        {
            get { return NewPlayState; }
        }
        /// <summary>Another name of NewPlayState.</summary>
        public WMPPlayState State
        {
            get { return NewPlayState; }
        }
    }

    /// <summary>The play position moved (seconds).</summary>
    public class MediaPlayPositionChangedEventArgs : EventArgs
    {
        public MediaPlayPositionChangedEventArgs(double position, double duration)
        {
            Position = position;
            Duration = duration;
        }

        public double Position { get; private set; }
        public double Duration { get; private set; }
    }

    /// <summary>A media stopped being played: how long it was played (seconds).</summary>
    public class MediaPlayTimeEventArgs : EventArgs
    {
        public MediaPlayTimeEventArgs(string playUrl, double playDuration)
        {
            PlayUrl = playUrl;
            PlayDuration = playDuration;
        }

        public string PlayUrl { get; private set; }
        public double PlayDuration { get; private set; }
    }
}
