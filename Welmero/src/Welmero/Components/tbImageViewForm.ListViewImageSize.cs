using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbImageViewForm
    {
        /// <summary>
        /// The size the pictures of the viewer's list are shown at: the list is made as high as
        /// one row of them (the picture, its caption and the scroll bar).
        /// </summary>
        public Size ListViewImageSize
        {
            get { return lvwImages.LargeImageSize; }
            set { lvwImages.Height = value.Height + 2 * Font.Height + SystemInformation.HorizontalScrollBarHeight; }
        }
    }
}
