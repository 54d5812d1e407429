/*
 * Declares a BaseSharePodLibException subtype whose constructors only pass their message and inner
 * exception through to the matching base constructors.
 */
using System;

namespace SharePodLib.Exceptions {
    public partial class ITunesLockException : BaseSharePodLibException {

        #region Constructors
        #region With Messages
        public ITunesLockException(string message)
            : base(message) { }

        public ITunesLockException(string message, Exception inner)
            : base(message, inner) { }
        #endregion
        #region Without Messages
        /// <summary>
        /// Supplies no message; the base parameterless constructor runs implicitly.
        /// </summary>
        public ITunesLockException() { }
        #endregion
        #endregion

    }
}
