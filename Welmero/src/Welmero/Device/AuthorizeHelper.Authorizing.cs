using System;

namespace Welmero.Device
{
    /// <summary>The other version's authorization contract (quameVik frmDeviceApp, frmLocalApp, frmSummary).</summary>
    public partial class AuthorizeHelper
    {
        private volatile bool mIsAuthorizing;

        /// <summary>The authorization version the server is asked for (the setting AuthIniSetting keeps); empty asks for its default.</summary>
        public string AuthVersion { get; set; }

        /// <summary>Whether an authorization runs now (from Authorize until AuthorizeCompleted).</summary>
        public bool IsAuthorizing
        {
            get { return mIsAuthorizing; }
        }

        /// <summary>Raised when an authorization begins.</summary>
        public event EventHandler AuthorizeStart;

        /// <summary>Raised when an authorization begins (Result Authorizing) and when it ends (its result).</summary>
        public event EventHandler<AuthorizeEventArgs> AuthorizeStateChanged;

        private void OnAuthorizeStarting()
        {
            mIsAuthorizing = true;
            AuthorizeStart?.Invoke(this, EventArgs.Empty);
            AuthorizeStateChanged?.Invoke(this, new AuthorizeEventArgs(AuthorizeResult.Authorizing, string.Empty));
        }

        private void OnAuthorizeEnded(AuthorizeEventArgs args)
        {
            mIsAuthorizing = false;
            AuthorizeStateChanged?.Invoke(this, args);
        }
    }
}
