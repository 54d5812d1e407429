using System.Drawing;

namespace Welmero.CoreFoundation
{
    public partial class UpdatePackageInfo
    {
        /// <summary>The app is made for the iPad only.</summary>
        public bool IsPad
        {
            get { return UIDeviceFamily == UIDeviceFamily.iPad; }
        }

        /// <summary>The app's icon (what InitImage set).</summary>
        public Image Image
        {
            get { return AppIcon; }
        }
    }
}
