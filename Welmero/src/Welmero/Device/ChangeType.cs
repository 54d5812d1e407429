namespace Welmero.Device
{
    /// <summary>
    /// What is to be done with a record (contact, group, item, note) when the changes are sent to
    /// the phone. The screens name the same states in several ways; each state keeps all its names.
    /// </summary>
    public enum ChangeType
    {
        /// <summary>As on the phone.</summary>
        None = 0,
        NoChange = None,
        Unchanged = None,
        Checkin = None,
        Imported = None,
        Unknow = None,
        /// <summary>New: not yet on the phone.</summary>
        Add = 1,
        Added = Add,
        New = Add,
        Insert = Add,
        Other = Add,
        NewItem = Add,
        /// <summary>On the phone and changed here (a group that exists already counts so too).</summary>
        Modify = 2,
        Modified = Modify,
        Change = Modify,
        Conflict = Modify,
        Edited = Modify,
        /// <summary>To be removed from the phone.</summary>
        Deleted = 3,
        Remove = Deleted,
        Delete = Deleted,
    }

    /// <summary>
    /// The answer to a conflict (a record that is on the phone already): keep the phone's, put the
    /// new one in its place, keep both, or stop.
    /// </summary>
    public enum SelectType
    {
        /// <summary>Not answered yet.</summary>
        None = 0,
        Unknown = None,
        /// <summary>Keep the phone's record, leave the new one out.</summary>
        Skip = 1,
        Jump = Skip,
        Destination = Skip,
        /// <summary>The new record takes the place of the phone's.</summary>
        Replace = 2,
        Overwritten = Replace,
        Coverage = Replace,
        /// <summary>Both are kept: the new record is added beside the phone's.</summary>
        KeepBoth = 3,
        CreateNew = KeepBoth,
        Modify = KeepBoth,
        /// <summary>Nothing more is written.</summary>
        Cancel = 4,
        CancelOperation = Cancel,
    }

    /// <summary>
    /// A record about to be written is on the phone already: SrcData is the new record, DesData the
    /// phone's (ConflictInfo names it too). The handler answers in SelectType; UnPrompt (or
    /// TypeApplyToAll) makes the answer hold for the conflicts after it.
    /// </summary>
    public class SyncConflictEventArgs : System.EventArgs
    {
        public object SrcData { get; set; }
        public object DesData { get; set; }
        public object ConflictInfo { get { return DesData; } set { DesData = value; } }
        public SelectType SelectType { get; set; }
        public bool UnPrompt { get; set; }
        public bool TypeApplyToAll { get { return UnPrompt; } set { UnPrompt = value; } }
    }

    public delegate void SyncConflictEventHandler(SyncConflictEventArgs e);
}
