namespace Welmero.Device
{
    public partial class AuthorizeHelper
    {
        /// <summary>Whether the phone carries the authorization tag (as last read; read from the phone when not yet known).</summary>
        public bool IsAuthorized
        {
            get { return CheckHasAuthorizeTag(false); }
        }
    }
}
