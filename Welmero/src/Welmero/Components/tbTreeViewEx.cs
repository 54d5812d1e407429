using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// A plain TreeView whose images are added by key; its nodes carry their file path in Name.
    /// </summary>
    public partial class tbTreeViewEx : TreeView
    {
        /// <summary>Adds (or replaces) the image under key in the tree's image list.</summary>
        public void ImageAdd(string key, Image image)
        {
            if (ImageList == null) ImageList = new ImageList { ColorDepth = ColorDepth.Depth32Bit, ImageSize = new Size(16, 16) };
            if (ImageList.Images.ContainsKey(key)) ImageList.Images.RemoveByKey(key);
            if (image != null) ImageList.Images.Add(key, image);
        }

        /// <summary>The path a node stands for (kept in its Name).</summary>
        public static string GetNodePath(TreeNode node)
        {
            return node == null ? "" : node.Name;
        }
    }
}
