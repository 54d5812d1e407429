namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>What the next save does with a track of the device's database.</summary>
    public enum OperationType
    {
        None,
        Add,
        Update,
        Delete,
    }

    public partial class Track
    {
        /// <summary>
        /// What the next save does with this track, read from the library's lists of added,
        /// changed and removed tracks; setting it files the track in the list it names (Delete
        /// takes it off the device's list).
        /// </summary>
        public OperationType OperationType
        {
            get
            {
                if (_iPod == null) return OperationType.None;
                if (_iPod.AddTracks.Contains(this)) return OperationType.Add;
                if (_iPod.DelTracks.Contains(this)) return OperationType.Delete;
                if (_iPod.ModTracks.Contains(this)) return OperationType.Update;
                return OperationType.None;
            }
            set
            {
                if (_iPod == null) return;
                switch (value)
                {
                    case OperationType.Update:
                        if (!_iPod.AddTracks.Contains(this) && !_iPod.ModTracks.Contains(this)) _iPod.ModTracks.Add(this);
                        break;
                    case OperationType.Add:
                        _iPod.ModTracks.Remove(this);
                        if (!_iPod.AddTracks.Contains(this)) _iPod.AddTracks.Add(this);
                        break;
                    case OperationType.Delete:
                        if (_iPod.Tracks != null && !_iPod.Tracks.Remove(this) && !_iPod.DelTracks.Contains(this)) _iPod.DelTracks.Add(this);
                        break;
                    default:
                        _iPod.ModTracks.Remove(this);
                        break;
                }
            }
        }
    }
}

namespace SharePodLib.Parsers.iTunesDB
{
    public partial class Track
    {
        /// <summary>What the next save does with this track (the media screens' name of OperationType).</summary>
        public OperationType Operation
        {
            get { return OperationType; }
            set { OperationType = value; }
        }

        /// <summary>Whether the track is ticked in a media list (not kept in the database).</summary>
        public bool Checked { get; set; }

        /// <summary>A voice memo's track (a recording of the device, not part of the database).</summary>
        public static Track Create(IPod iPod, string pathOnPhone, string date, uint size, int duration)
        {
            return iPod.CreateVoiceMemoTrack(pathOnPhone, date, size, duration);
        }
    }
}
