/*
 * Defines two column types that differ from tbDataGridViewColumn only by overriding Clone, so that
 * a copy comes back as the same derived type.
 */
using System;
using System.Windows.Forms;

namespace Welmero.Components
{
    public class tbDataGridViewCheckBoxColumn : tbDataGridViewColumn
    {
        /// <summary>
        /// Clone
        /// </summary>
        public override Object Clone()
        {
            // Creating the derived type here keeps the clone's type; the new instance is then
            // passed to tbClone.
            tbDataGridViewCheckBoxColumn t = new tbDataGridViewCheckBoxColumn();
            tbClone(t);
            return t;
        }
    }

    public class tbDataGridViewImageAlbumColumn : tbDataGridViewColumn
    {
        /// <summary>
        /// Clone
        /// </summary>
        public override Object Clone()
        {
            // Same pattern as the check box column.
            tbDataGridViewImageAlbumColumn t = new tbDataGridViewImageAlbumColumn();
            tbClone(t);
            return t;
        }
    }
}
