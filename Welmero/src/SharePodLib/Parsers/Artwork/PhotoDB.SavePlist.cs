using System.IO;
using System.Security;
using System.Text;

namespace SharePodLib.Parsers.Artwork
{
    public partial class PhotoDB
    {
        /// <summary>Whether photos were added here that Save has not yet queued for the device.</summary>
        public bool HasChanges
        {
            get { return _originals.Count > 0; }
        }

        /// <summary>
        /// Writes the albums of the library (title, kind and the number of photos) as a property
        /// list on this computer, for the record of a finished sync; returns its path.
        /// </summary>
        public string SavePlist()
        {
            StringBuilder xml = new StringBuilder();
            xml.AppendLine("<?xml version=\"1.0\" encoding=\"UTF-8\"?>");
            xml.AppendLine("<!DOCTYPE plist PUBLIC \"-//Apple//DTD PLIST 1.0//EN\" \"http://www.apple.com/DTDs/PropertyList-1.0.dtd\">");
            xml.AppendLine("<plist version=\"1.0\"><array>");
            foreach (ImageAlbum album in _albums.Albums)
            {
                xml.AppendFormat("<dict><key>Title</key><string>{0}</string><key>Master</key><{1}/><key>Count</key><integer>{2}</integer></dict>",
                    SecurityElement.Escape(album.Title ?? ""), album.IsMaster ? "true" : "false", album.ImageCount).AppendLine();
            }
            xml.AppendLine("</array></plist>");
            string path = Path.ChangeExtension(_iPod.CreateTempPath(), ".plist");
            File.WriteAllText(path, xml.ToString(), Encoding.UTF8);
            return path;
        }
    }
}
