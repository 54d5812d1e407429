using System.Drawing;

namespace Welmero.Components
{
    public partial class tbContextMenuStrip
    {
        /// <summary>Another name of <see cref="tbBorderColor"/> (the menu's frame), as the other version's designers set it.</summary>
        public Color patternColor
        {
            get { return tbBorderColor; }
            set { tbBorderColor = value; }
        }
    }
}
