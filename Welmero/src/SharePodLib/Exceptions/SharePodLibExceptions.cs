using SharePodLib;
using Microsoft.VisualBasic;
using System.Windows.Forms;
using System.Data.SQLite;

namespace SharePodLib.Exceptions
{
    /// <summary>
    /// Fired when unsupported artwork is found.
    /// </summary>
    public partial class UnsupportedArtworkFormatException : BaseSharePodLibException
    {

        /// <summary>
        /// Implicitly chains to the parameterless BaseSharePodLibException constructor, as the
        /// other two constructors here do.
        /// </summary>
        public UnsupportedArtworkFormatException(string Extension, string Filename) 
        {
        }

    }

    /// <summary>
    /// Fired when invalid drive is selected.
    /// </summary>
    public partial class InvalidIPodDriveException : BaseSharePodLibException
    {

        /// <summary>
        /// Raised when the selected drive is not a valid player.
        /// </summary>
        public InvalidIPodDriveException(string message)
        {
        }

    }

    /// <summary>
    /// Fired when there's a error getting device information.
    /// </summary>
    public partial class DeviceQueryException : BaseSharePodLibException
    {

        /// <summary>
        /// Takes the name of the drive whose device information could not be read.
        /// </summary>
        public DeviceQueryException(string DriveName)
        {
        }

    }

}
