using System;
using System.Runtime.Serialization;

namespace SharePodLib.Exceptions
{
    /// <summary>
    /// Base of every error the media database code raises, so callers can catch them together.
    /// </summary>
    [Serializable]
    public class BaseSharePodLibException : Exception
    {
        public BaseSharePodLibException() { }

        public BaseSharePodLibException(string message) : base(message) { }

        public BaseSharePodLibException(string message, Exception inner) : base(message, inner) { }

        protected BaseSharePodLibException(SerializationInfo info, StreamingContext context) : base(info, context) { }
    }
}
