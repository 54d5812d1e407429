/*
 * Declares a private delegate type nested in this partial form class.
 */
using Welmero.Components;

namespace Welmero.AppUnion
{
    public partial class RingMakerForm : tbBaseGuiForm
    {
        /// <summary>
        /// Fits any void method taking a bool flag and a string.
        /// </summary>
        private delegate void NotifyStatusHandler(bool synchType, string text);
    }
}
