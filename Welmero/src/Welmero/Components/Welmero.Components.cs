/*
 * Three grid column types each override Clone by creating a new instance of their own type and
 * passing it to tbClone before returning it. The copy therefore keeps the derived column type
 * rather than the base type.
 */
using System.Runtime.CompilerServices;
using System.Windows.Forms;
#pragma warning disable 1591
namespace Welmero.Components
{
    public class tbDataGridViewCheckBoxColumn : tbDataGridViewColumn
    {
        /// <summary>
        /// NoInlining keeps this override as a separate method that is never inlined into its
        /// callers.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override object Clone()
        {
            // The instance is created here rather than by the base class, so the returned object
            // has this derived type.
            tbDataGridViewCheckBoxColumn text = new tbDataGridViewCheckBoxColumn();
            tbClone(text);
            return text;
        }
    }
    public class tbDataGridViewImageAlbumColumn : tbDataGridViewColumn
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override object Clone()
        {
            // Same pattern as the check box column; tbClone runs on the new instance before it is
            // returned.
            tbDataGridViewImageAlbumColumn text = new tbDataGridViewImageAlbumColumn();
            tbClone(text);
            return text;
        }
    }
    public class tbDataGridViewImageLyricsColumn : tbDataGridViewColumn
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override object Clone()
        {
            tbDataGridViewImageLyricsColumn text = new tbDataGridViewImageLyricsColumn();
            tbClone(text);
            return text;
        }
    }
}
