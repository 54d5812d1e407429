namespace Welmero.Device
{
    public partial class iPhonePath
    {
        /// <summary>The system apps' folder (SystemApplictionFolder) under the name quameVik.frmFile.BuildFileSystem reads.</summary>
        public string SystemApplicationFolder { get { return SystemApplictionFolder; } }

        /// <summary>The phone user's home folder (Mobile), as quameVik.frmFile.Permissions names it.</summary>
        public string UserDirectory { get { return Mobile; } }

        /// <summary>As one path (quameVik.frmFile.Permissions compares the folder shown with it): the top of the phone's file system.</summary>
        public static implicit operator string(iPhonePath path)
        {
            return path == null ? null : "/";
        }
    }
}
