namespace Welmero.Components
{
    public partial class WMPMedia
    {
        /// <summary>Another name of <see cref="sourceURL"/>: the file (or address) played.</summary>
        public string FilePath
        {
            get { return sourceURL; }
        }
    }
}
