namespace Welmero.CoreFoundation
{
    public partial class MultiThreadDownloadItemInfo
    {
        /// <summary>Another name of <see cref="Type"/>.</summary>
        public ResourceType ResourceType
        {
            get { return Type; }
            set { Type = value; }
        }

        /// <summary>Another name of <see cref="Name"/> (the file's name).</summary>
        public string FileName
        {
            get { return Name; }
            set { Name = value; }
        }
    }
}
