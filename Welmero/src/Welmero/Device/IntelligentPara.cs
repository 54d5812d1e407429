namespace Welmero.Device
{
    /// <summary>
    /// The choices for sorting the home screen by genre (iPhoneIcon.LoadByIntelligent): pages and
    /// folders that stay as they are, where applications of no known genre go, and whether the
    /// first page is left empty.
    /// </summary>
    public struct IntelligentPara
    {
        /// <summary>Folders already on the sorted pages stay whole instead of being emptied into the sort.</summary>
        public bool IgnoreFolder { get; set; }
        public bool IgnoreFirstPage { get; set; }
        public bool IgnoreSecondPage { get; set; }
        public bool IgnoreThirdPage { get; set; }
        /// <summary>Applications of no known genre are laid out one by one after the folders instead of in a folder of their own.</summary>
        public bool AutoRangeUnknownGenre { get; set; }
        /// <summary>The sorted icons begin on the second page; the first stays empty.</summary>
        public bool SetFirstPageEmpty { get; set; }
    }
}
