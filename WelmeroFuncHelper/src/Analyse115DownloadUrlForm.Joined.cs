using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Net;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;
using Welmero.Components;
using Welmero.CoreFoundation;

namespace Welmero.FuncHelper
{
    /// <summary>Tells the caller that a checked net-disk address was worked out for a waiting download task.</summary>
    public delegate void CompleteAsyncAnalyseUrlHandler(object sender, MultiThreadDownloadItem item);

    /// <summary>The program's hidden strings, as the form names them (the lookup answers a marker, see ResourceStrings).</summary>
    internal static class StringLookup
    {
        internal static class Strings
        {
            public static string GetString(int id) { return ResourceStrings.StringLookup.GetString(id); }
            public static string Get(int id) { return ResourceStrings.StringLookup.GetString(id); }
        }
    }

    /// <summary>Addresses of the net disk's own pages that the analyser recognises.</summary>
    internal static class URLS
    {
        /// <summary>The page the net disk passes through after signing in.</summary>
        public static string _115_LOGINBRIDGE { get { return RegularClass.GetInstance().LoginBridgeNewUrl; } }
    }

    public partial class Analyse115DownloadUrlForm
    {
        /// <summary>The panels the dialog shows: analysing, sign-in, and the check-code steps.</summary>
        public enum View
        {
            Analyse,
            Login,
            VerifyGetCode,
            VerifyHaveCode,
            VerifyGetAddress,
            VerifyInputCodeError
        }

        private delegate void ShowViewHandler(View e);

        /// <summary>
        /// Works out the download address of a waiting download task (its SourceUrl is the share
        /// link, its Url the address it had last). The form is not shown: AnalyseStart runs the
        /// analysis and CompleteAsyncAnalyseUrlEvent hands the task back.
        /// </summary>
        public Analyse115DownloadUrlForm(NetDiskSource source, MultiThreadDownloadItem item, LanguageInterface language, Form owner)
            : this(source, string.IsNullOrEmpty(item.ItemInfo.SourceUrl) ? item.ItemInfo.Url : item.ItemInfo.SourceUrl, language, owner, item.ItemInfo.UrlId, item.ItemInfo.Url)
        {
            downloadItem = item;
            isCheckingCode = true;
        }

        /// <summary>The dialog that works out the download address of a share link; show it with ShowDialog.</summary>
        public Analyse115DownloadUrlForm(NetDiskSource source, string url, LanguageInterface language, Form owner, string loadId, string urlLastDownload)
        {
            InitializeComponent();
            valueMap = new Dictionary<string, string>();
            uploadStatus = HtmlHelper.UploadSoftStatus.Ignore;
            verifyRandomCode = string.Empty;
            netDiskSource = source;
            downloadUrl = url ?? string.Empty;
            sourceUrl = downloadUrl;
            pendingCode = urlLastDownload ?? string.Empty;
            Language = language;
            startLocation = Location;
            llblGo115.Tag = downloadUrl;
            lklRegister.Tag = RegularClass.GetInstance().Main115Url;
            RebindBrowserEvents();
        }

        /// <summary>The results of the pages read, by carrier (Download115Type name).</summary>
        private Dictionary<string, string> ResultCollection
        {
            get { return valueMap; }
            set { valueMap = value ?? new Dictionary<string, string>(); }
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            ApplyView(View.Analyse);
            StartUrlLoading();
        }

        /// <summary>Starts the analysis of a waiting task without showing the dialog.</summary>
        public void AnalyseStart()
        {
            if (!bgwLoadUrl.IsBusy)
                bgwLoadUrl.RunWorkerAsync();
        }

        /// <summary>The address of a link whose own address travels in its url= argument.</summary>
        private static string GetOriginalUrl(string url)
        {
            string inner = Utility.GetParamValueFromQuery("url", url);
            return inner.Length > 0 ? inner : url;
        }

        /// <summary>Where a plain address leads: the address the server sends the request on to.</summary>
        private string getUrlHeader()
        {
            try
            {
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(downloadUrl);
                request.Method = "HEAD";
                request.AllowAutoRedirect = true;
                request.Timeout = 20000;
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                    return response.ResponseUri.ToString();
            }
            catch (Exception ex)
            {
                Common.Log("Analyse115DownloadUrlForm.getUrlHeader " + downloadUrl + ": " + ex.Message);
                return string.Empty;
            }
        }

        /// <summary>Reads the share page itself and takes its download address.</summary>
        private Dictionary<string, string> Analyse115DownloadUrlByPage(string url)
        {
            string html = Common.GetContentStringFromUrl(url, Encoding.UTF8, 20000);
            return ParseDownloadUrls(html, ref uploadStatus);
        }

        /// <summary>Addresses were found: the load step has done its work.</summary>
        private void OnUrlAnalysed()
        {
            isLoaded = true;
        }

        /// <summary>Ends the dialog once the analysis is settled (an address was taken, or it was given up).</summary>
        private void AutoAnalyse115DownloadUrl()
        {
            if (isCheckingCode && !Visible)
                return;
            CloseFormSafely();
        }

        /// <summary>No address: says why and offers the link to the share page.</summary>
        private void ShowNoResult()
        {
            picSearching.Visible = false;
            string key = uploadStatus == HtmlHelper.UploadSoftStatus.OutDate ? "Download115_Analyse_UrlOutTime" : "Download115_Analyse_GetDownloadAddressFailed";
            SetText(lblInfo, Language == null ? key : Language.GetString(key));
            llblGo115.Visible = true;
        }

        private void Debug(string text)
        {
            Common.Log("Analyse115DownloadUrlForm: " + text);
        }

        private static void NavigateBack(WebBrowser browser)
        {
            browser.GoBack();
        }

        internal static object GetDirectConnectLink(object form)
        {
            return ((Analyse115DownloadUrlForm)form).llblGo115;
        }

        // The short helpers of CompleteAnalyseUrl and AnalyseDbankDownloadUrlByPage.
        private static bool IsEmptyText(string text) { return string.IsNullOrEmpty(text); }

        private static void HandleEmptyUrl(Analyse115DownloadUrlForm form)
        {
            if (!form.isCheckingCode)
                form.ShowNoResult();
        }

        private static void HandleFoundUrl(Analyse115DownloadUrlForm form)
        {
            form.AutoAnalyse115DownloadUrl();
        }

        private static void InvokeAnalyseUrlCompleted(CompleteAsyncAnalyseUrlHandler handler, object sender, MultiThreadDownloadItem item)
        {
            handler(sender, item);
        }

        private static Encoding GetUtf8Encoding() { return Encoding.UTF8; }

        private static object GetPageHtml(string url, Encoding encoding, int timeout)
        {
            return Common.GetContentStringFromUrl(url, encoding, timeout);
        }

        private static int GetTextLength(string text) { return text == null ? 0 : text.Length; }

        private static object GetRegularTable(string text, string[] patterns, string[] groupNames)
        {
            return GetMatchStrings(text, patterns, groupNames);
        }

        private static object GetRegularInstance() { return RegularClass.GetInstance(); }
        private static object GetRows(DataTable table) { return table.Rows; }
        private static int GetCount(object rows) { return ((DataRowCollection)rows).Count; }
        private static object GetRowItem(DataRow row, string column) { return row[column]; }
        private static object GetObjectValue(object value) { return RuntimeHelpers.GetObjectValue(value); }
        private static object GetEnumeratorOf(DataRowCollection rows) { return rows.GetEnumerator(); }
        private static object GetCurrent(IEnumerator e) { return e.Current; }
    }
}
