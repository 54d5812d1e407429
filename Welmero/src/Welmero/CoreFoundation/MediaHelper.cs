using System.Collections.Generic;

namespace Welmero.CoreFoundation
{
    /// <summary>The media tools the program runs as processes of their own (converters).</summary>
    public static partial class MediaHelper
    {
        /// <summary>
        /// Ids of the tool processes started that may still run; whoever starts one adds its id,
        /// and the main window ends those left when the program closes.
        /// </summary>
        public static readonly List<int> ListAliveProcess = new List<int>();
    }
}
