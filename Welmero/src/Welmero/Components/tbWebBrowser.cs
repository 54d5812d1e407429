using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>Asks whether a page may open a new window; setting Cancel keeps it from opening.</summary>
    public delegate void WebBrowserNewWindow3EventHandler(tbWebBrowserEx sender, ref object ppDisp, ref bool Cancel, uint dwFlags, string bstrUrlContext, string bstrUrl);

    /// <summary>Web browser that tells, with the address, when a page wants a new window.</summary>
    public partial class tbWebBrowser : WebBrowser
    {
        public event WebBrowserNewWindow3EventHandler NewWindow3;

        protected override void OnNewWindow(CancelEventArgs e)
        {
            WebBrowserNewWindow3EventHandler handler = NewWindow3;
            if (handler != null)
            {
                object disp = null;
                bool cancel = e.Cancel;
                string context = Url == null ? "" : Url.ToString();
                string url = StatusText ?? "";
                handler(this as tbWebBrowserEx, ref disp, ref cancel, 0, context, url);
                e.Cancel = cancel;
            }
            base.OnNewWindow(e);
        }
    }
}
