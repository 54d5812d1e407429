using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbWebBrowserEx
    {
        private bool mDenyNavigate;

        /// <summary>
        /// Whether the browser may leave the page it shows (default yes); while it may not, every
        /// navigation is cancelled.
        /// </summary>
        public bool AllowNavigate
        {
            get { return !mDenyNavigate; }
            set
            {
                if (value == !mDenyNavigate)
                    return;
                mDenyNavigate = !value;
                if (mDenyNavigate)
                    Navigating += CancelNavigating;
                else
                    Navigating -= CancelNavigating;
            }
        }

        private static void CancelNavigating(object sender, WebBrowserNavigatingEventArgs e)
        {
            e.Cancel = true;
        }

        /// <summary>
        /// Runs the page's own ReloadJs script function again with the flag given (whether the
        /// device is jailbroken); nothing happens while no page is loaded.
        /// </summary>
        public void ReloadJs(bool jailbroken)
        {
            if (Document == null)
                return;
            Document.InvokeScript("ReloadJs", new object[] { jailbroken });
        }
    }
}
