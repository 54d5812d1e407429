using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbTreeViewEx
    {
        /// <summary>The images the tree's nodes take by key (its image list's; empty before the tree has one).</summary>
        public ImageList.ImageCollection TreeViewImage
        {
            get
            {
                if (ImageList == null) ImageList = new ImageList { ColorDepth = ColorDepth.Depth32Bit, ImageSize = new System.Drawing.Size(16, 16) };
                return ImageList.Images;
            }
        }
    }
}
