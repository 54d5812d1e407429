/*
 * Declares an exception type derived from BaseSharePodLibException, whose constructors forward an
 * optional message and inner exception unchanged to the base.
 */
using System;

namespace SharePodLib.Exceptions {
    public partial class ArtworkDBNotFoundException : BaseSharePodLibException {
        #region Constructors
        #region With Messages
        public ArtworkDBNotFoundException(string message)
            : base(message) { }

        public ArtworkDBNotFoundException(string message, Exception inner)
            : base(message, inner) { }
        #endregion
        #region Without Messages
        /// <summary>
        /// Implicitly calls the base parameterless constructor, so no message is supplied here.
        /// </summary>
        public ArtworkDBNotFoundException() { }
        #endregion
        #endregion

    }
}
