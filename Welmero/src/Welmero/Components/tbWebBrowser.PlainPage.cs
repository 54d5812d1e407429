using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Web;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Stand-in for the browser engine where there is none: Mono's WebBrowser loads and shows
    /// nothing, so the program's pages would never reach the code that takes their links. Under
    /// Mono the browser reads the page itself and shows it plainly (its title, then its text line
    /// by line with the line's links), and raises Navigating, Navigated and DocumentCompleted as
    /// an engine does: a link that is clicked goes through Navigating first, where the page's own
    /// code takes it (a download, a command of the program) or lets it load.
    /// </summary>
    public partial class tbWebBrowser
    {
        private static readonly bool NoEngine = Type.GetType("Mono.Runtime") != null;

        private FlowLayoutPanel mPlainPage;
        private Uri mPlainUrl;
        private string mPlainTitle;

        /// <summary>The address shown (the engine's, or the plain page's where there is no engine).</summary>
        public new Uri Url
        {
            get { return mPlainUrl ?? base.Url; }
            set { Navigate(value == null ? "about:blank" : value.ToString()); }
        }

        /// <summary>The title of the plain page shown ("" while none is).</summary>
        public string PlainDocumentTitle
        {
            get { return mPlainTitle ?? string.Empty; }
        }

        public new void Navigate(string urlString)
        {
            base.Navigate(urlString);
            Uri uri;
            if (Uri.TryCreate(urlString, UriKind.Absolute, out uri))
                RenderPlainPage(uri);
        }

        /// <summary>Loads the page shown again.</summary>
        public new void Refresh()
        {
            base.Refresh();
            if (NoEngine && mPlainUrl != null)
                LoadPlainPage(mPlainUrl);
        }

        /// <summary>
        /// Shows the page at the address where the browser has no engine: asks Navigating first
        /// (as a click on a link does), then reads and shows the page.
        /// </summary>
        protected void RenderPlainPage(Uri uri)
        {
            if (!NoEngine || uri == null)
                return;
            WebBrowserNavigatingEventArgs e = new WebBrowserNavigatingEventArgs(uri, string.Empty);
            OnNavigating(e);
            if (e.Cancel || (uri.Scheme != Uri.UriSchemeHttp && uri.Scheme != Uri.UriSchemeHttps))
                return;
            LoadPlainPage(uri);
        }

        private void LoadPlainPage(Uri uri)
        {
            string html;
            try
            {
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(uri);
                request.Timeout = 20000;
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                using (StreamReader reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                {
                    html = (response.ContentType ?? "").StartsWith("text/", StringComparison.OrdinalIgnoreCase) ? reader.ReadToEnd() : string.Empty;
                    uri = response.ResponseUri;
                }
            }
            catch (WebException ex)
            {
                html = "<title>" + HttpUtility.HtmlEncode(uri.ToString()) + "</title><p>" + HttpUtility.HtmlEncode(ex.Message) + "</p>";
            }
            mPlainUrl = uri;
            ShowPlainPage(uri, html);
            OnNavigated(new WebBrowserNavigatedEventArgs(uri));
            OnDocumentCompleted(new WebBrowserDocumentCompletedEventArgs(uri));
        }

        private static string PlainText(string html)
        {
            string text = Regex.Replace(html ?? "", "<[^>]*>", " ");
            return Regex.Replace(HttpUtility.HtmlDecode(text), @"\s+", " ").Trim();
        }

        private void ShowPlainPage(Uri uri, string html)
        {
            if (mPlainPage == null)
            {
                mPlainPage = new FlowLayoutPanel();
                mPlainPage.Dock = DockStyle.Fill;
                mPlainPage.FlowDirection = FlowDirection.TopDown;
                mPlainPage.WrapContents = false;
                mPlainPage.AutoScroll = true;
                mPlainPage.BackColor = Color.White;
                Controls.Add(mPlainPage);
            }
            mPlainPage.SuspendLayout();
            foreach (Control c in new List<Control>(ControlsOf(mPlainPage)))
                c.Dispose();
            mPlainPage.Controls.Clear();

            Match title = Regex.Match(html, "<title>(.*?)</title>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            mPlainTitle = title.Success ? PlainText(title.Groups[1].Value) : uri.ToString();
            Label head = new Label();
            head.AutoSize = true;
            head.Font = new Font(Font, FontStyle.Bold);
            head.Text = mPlainTitle;
            mPlainPage.Controls.Add(head);

            Match body = Regex.Match(html, "<body[^>]*>(.*)</body>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            string content = body.Success ? body.Groups[1].Value : html;
            content = Regex.Replace(content, "<title>.*?</title>|<h1>.*?</h1>|<script.*?</script>|<style.*?</style>", "", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            // One line for each block of the page: its text, then its links.
            foreach (string block in Regex.Split(content, "<(?:li|tr|p|div|br|h\\d|dt|dd)\\b[^>]*>", RegexOptions.IgnoreCase))
            {
                FlowLayoutPanel line = new FlowLayoutPanel();
                line.AutoSize = true;
                line.WrapContents = false;
                line.Margin = new Padding(2);
                string text = PlainText(Regex.Replace(block, "<a\\b.*?</a>", " ", RegexOptions.IgnoreCase | RegexOptions.Singleline));
                if (text.Length > 0)
                {
                    Label label = new Label();
                    label.AutoSize = true;
                    label.Text = text;
                    line.Controls.Add(label);
                }
                foreach (Match a in Regex.Matches(block, "<a\\b[^>]*?href\\s*=\\s*[\"']([^\"']*)[\"'][^>]*>(.*?)</a>", RegexOptions.IgnoreCase | RegexOptions.Singleline))
                {
                    Uri target;
                    string href = HttpUtility.HtmlDecode(a.Groups[1].Value);
                    if (!Uri.TryCreate(uri, href, out target))
                        continue;
                    LinkLabel link = new LinkLabel();
                    link.AutoSize = true;
                    link.Text = PlainText(a.Groups[2].Value);
                    if (link.Text.Length == 0)
                        link.Text = href;
                    link.Tag = target;
                    link.LinkClicked += OnPlainLinkClicked;
                    line.Controls.Add(link);
                }
                if (line.Controls.Count > 0)
                    mPlainPage.Controls.Add(line);
                else
                    line.Dispose();
            }
            mPlainPage.ResumeLayout();
            mPlainPage.BringToFront();
        }

        private static IEnumerable<Control> ControlsOf(Control parent)
        {
            foreach (Control c in parent.Controls)
                yield return c;
        }

        /// <summary>A link of the plain page was clicked: it goes where a click in a page goes.</summary>
        private void OnPlainLinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            RenderPlainPage((Uri)((LinkLabel)sender).Tag);
        }
    }

    public partial class tbWebBrowserEx
    {
        /// <summary>The first address the browser opened: where Home leads.</summary>
        public string HomeUrl { get; set; }

        /// <summary>Goes back to the address (the page's home).</summary>
        public bool GoBack(string url)
        {
            if (string.IsNullOrEmpty(url))
                return GoBack();
            Navigate(url);
            return true;
        }
    }
}
