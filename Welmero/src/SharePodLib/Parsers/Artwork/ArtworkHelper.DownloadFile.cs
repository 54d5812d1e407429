using System.IO;

namespace SharePodLib.Parsers.Artwork
{
    public static partial class ArtworkHelper
    {
        /// <summary>Copies a file of the device's artwork (a thumbnail file) to this computer.</summary>
        public static bool DownloadFile(IPod iPod, string pathOnPhone, string pathOnPC)
        {
            if (iPod == null || iPod.FileSystem == null || string.IsNullOrEmpty(pathOnPhone) || string.IsNullOrEmpty(pathOnPC))
                return false;
            string folder = Path.GetDirectoryName(pathOnPC);
            if (!string.IsNullOrEmpty(folder) && !Directory.Exists(folder))
                Directory.CreateDirectory(folder);
            return iPod.FileSystem.DownFromPhoneByAFC(pathOnPhone, pathOnPC);
        }
    }

    public partial class IPodImage
    {
        /// <summary>The id the tracks link this picture by.</summary>
        public int Id
        {
            get { return CorrelationID; }
        }

        /// <summary>The picture in the size it is shown at.</summary>
        public System.Drawing.Image Image()
        {
            return Image(GetImageFormat());
        }
    }
}
