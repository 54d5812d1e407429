using System.Windows.Forms;

namespace Welmero.Components
{
    // The cell templates of the first commit's column kinds (check box, album and lyrics pictures).
    public partial class tbDataGridViewColumn
    {
        partial void KindCellTemplate(ref DataGridViewCell cell)
        {
            if (this is tbDataGridViewCheckBoxColumn) cell = new DataGridViewCheckBoxCell();
            else if (this is tbDataGridViewImageAlbumColumn || this is tbDataGridViewImageLyricsColumn) cell = new tbDataGridViewImageCell();
        }
    }
}
