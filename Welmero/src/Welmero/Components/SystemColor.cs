using System.Drawing;

namespace Welmero.Components
{
    /// <summary>The colours the framework's editors share.</summary>
    public static class SystemColor
    {
        /// <summary>The border (and label) colour of an editor box at rest.</summary>
        public static readonly Color NormalBorder = Color.FromArgb(191, 191, 191);
    }
}
