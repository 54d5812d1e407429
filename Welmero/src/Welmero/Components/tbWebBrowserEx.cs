using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Web browser of the program's pages: it shows a loading picture while a page loads
    /// (ShowLoadingWait), reports addresses it cannot open (NavigateError) and then shows an
    /// empty page instead of the engine's error page (ShowNavigateErrorPage), and runs script in
    /// the page (ExecuteScript).
    /// </summary>
    public partial class tbWebBrowserEx : tbWebBrowser
    {
        private readonly Label mLoading;
        private bool mShowLoadingWait;
        private bool mShowNavigateErrorPage;
        private bool mIsUseCoreServer;

        public event EventHandler<WebBrowserNavigateErrorEventArgs> NavigateError;

        public tbWebBrowserEx()
        {
            mLoading = new Label();
            mLoading.AutoSize = false;
            mLoading.ImageAlign = ContentAlignment.MiddleCenter;
            mLoading.TextAlign = ContentAlignment.MiddleCenter;
            mLoading.BackColor = Color.White;
            mLoading.Visible = false;
        }

        /// <summary>Shows LoadingGif over the page while it loads.</summary>
        [DefaultValue(false)]
        public bool ShowLoadingWait
        {
            get { return mShowLoadingWait; }
            set
            {
                mShowLoadingWait = value;
                if (!value)
                    HideLoading();
            }
        }

        /// <summary>Another name of ShowLoadingWait.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ShowProgress
        {
            get { return ShowLoadingWait; }
            set { ShowLoadingWait = value; }
        }

        [DefaultValue(null)]
        public Image LoadingGif
        {
            get { return mLoading.Image; }
            set { mLoading.Image = value; }
        }

        public Color LoadingColor
        {
            get { return mLoading.ForeColor; }
            set { mLoading.ForeColor = value; }
        }

        [DefaultValue(null)]
        public Font LoadingFont
        {
            get { return mLoading.Font; }
            set { mLoading.Font = value ?? Control.DefaultFont; }
        }

        /// <summary>Shows an empty page, not the engine's error page, when an address cannot be opened.</summary>
        [DefaultValue(false)]
        public bool ShowNavigateErrorPage
        {
            get { return mShowNavigateErrorPage; }
            set { mShowNavigateErrorPage = value; }
        }

        /// <summary>Whether the pages are served through the program's own server (kept for the forms that set it).</summary>
        [DefaultValue(false)]
        public bool IsUseCoreServer
        {
            get { return mIsUseCoreServer; }
            set { mIsUseCoreServer = value; }
        }

        /// <summary>Runs the script in the page shown; nothing happens while no page is loaded.</summary>
        public object ExecuteScript(string script)
        {
            if (Document == null || string.IsNullOrEmpty(script))
                return null;
            return Document.InvokeScript("eval", new object[] { script });
        }

        /// <summary>Opens the address; one that is not a valid address raises NavigateError.</summary>
        public new void Navigate(string urlString)
        {
            Uri uri;
            if (string.IsNullOrEmpty(urlString) ||
                (!Uri.TryCreate(urlString, UriKind.Absolute, out uri) && !Uri.TryCreate("http://" + urlString, UriKind.Absolute, out uri)))
            {
                RaiseNavigateError(urlString ?? "");
                return;
            }
            base.Navigate(uri);
            if (HomeUrl == null) HomeUrl = uri.ToString();
            RenderPlainPage(uri);
        }

        private void RaiseNavigateError(string url)
        {
            WebBrowserNavigateErrorEventArgs e = new WebBrowserNavigateErrorEventArgs(url);
            EventHandler<WebBrowserNavigateErrorEventArgs> handler = NavigateError;
            if (handler != null)
                handler(this, e);
            HideLoading();
            if (mShowNavigateErrorPage && !e.Cancel)
                base.Navigate("about:blank");
        }

        protected override void OnNavigating(WebBrowserNavigatingEventArgs e)
        {
            base.OnNavigating(e);
            if (!e.Cancel && mShowLoadingWait)
                ShowLoading();
        }

        protected override void OnDocumentCompleted(WebBrowserDocumentCompletedEventArgs e)
        {
            HideLoading();
            base.OnDocumentCompleted(e);
        }

        private void ShowLoading()
        {
            if (Parent == null)
                return;
            if (mLoading.Parent != Parent)
                Parent.Controls.Add(mLoading);
            mLoading.Bounds = Bounds;
            mLoading.Visible = true;
            mLoading.BringToFront();
        }

        private void HideLoading()
        {
            mLoading.Visible = false;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                mLoading.Dispose();
            base.Dispose(disposing);
        }
    }
}
