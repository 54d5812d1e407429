using System;
using System.Collections.Generic;
using System.Text;
using Welmero.CoreFoundation;

namespace Welmero.FuncHelper
{
    /// <summary>
    /// The net-disk analyser's settings: the patterns it applies to a share page, the marker texts
    /// of dead shares, the sign-in and check-code addresses and the switches of the download
    /// helpers. They come from the program's server (<see cref="WebUrl.GetRegularUrl"/>) as
    /// KEY=VALUE lines, KEY being the name of the property; an address that starts with "/" is
    /// on the program's server, a list is joined by "|". What the server does not name keeps
    /// the value below.
    /// </summary>
    public class RegularClass
    {
        private static RegularClass _instance;
        private static readonly object _lock = new object();

        private readonly Dictionary<string, string> _values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public static RegularClass GetInstance()
        {
            if (_instance == null)
            {
                lock (_lock)
                {
                    if (_instance == null)
                    {
                        RegularClass r = new RegularClass();
                        r.Load(Common.GetContentStringFromUrl(WebUrl.GetRegularUrl, Encoding.UTF8, 20000));
                        _instance = r;
                    }
                }
            }
            return _instance;
        }

        /// <summary>Takes the KEY=VALUE lines of the server's answer.</summary>
        internal void Load(string content)
        {
            foreach (string line in (content ?? string.Empty).Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
            {
                int eq = line.IndexOf('=');
                if (eq <= 0)
                    continue;
                _values[line.Substring(0, eq).Trim()] = line.Substring(eq + 1).Trim();
            }
        }

        private string Text(string key, string fallback)
        {
            string v;
            return _values.TryGetValue(key, out v) ? v : fallback;
        }

        private string Address(string key, string path)
        {
            string v = Text(key, path);
            return v.StartsWith("/") ? WebUrl.ServerHost + v : v;
        }

        private bool Flag(string key, bool fallback)
        {
            string v;
            if (!_values.TryGetValue(key, out v))
                return fallback;
            return v == "1" || v.Equals("true", StringComparison.OrdinalIgnoreCase);
        }

        private List<string> List(string key)
        {
            return new List<string>(Text(key, "").Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries));
        }

        private void Set(string key, bool value)
        {
            _values[key] = value ? "1" : "0";
        }

        // Patterns (group "var" holds the address; see Analyse115DownloadUrlForm.GetMatchStrings).
        public string RegularFor115 { get { return Text("RegularFor115", ""); } }
        public string RegularNewDBank { get { return Text("RegularNewDBank", ""); } }
        public string RegularDBank { get { return Text("RegularDBank", ""); } }

        /// <summary>The pattern of a xunlei order page; its group "xunlei" holds the address.</summary>
        public string regname115order()
        {
            return Text("regname115order", "");
        }

        // Marker texts of a share page.
        public string OutDateString { get { return Text("OutDateString", "share-expired"); } }
        public string NotExistString { get { return Text("NotExistString", "share-not-exist"); } }
        public string SuccessBindString { get { return Text("SuccessBindString", "btn-download"); } }
        public List<string> CannotAnlayseList { get { return List("CannotAnlayseList"); } }

        // The check code a share page may ask for.
        public string VerifyIdentifier { get { return Text("VerifyIdentifier", "checkcode_url"); } }
        public string VerifyImageSrc { get { return Text("VerifyImageSrc", "CheckCode.aspx"); } }
        public string VerifyImageAlt { get { return Text("VerifyImageAlt", ""); } }
        public string VerifyRandomCode { get { return Text("VerifyRandomCode", ""); } }
        public string VerifyPostString { get { return Text("VerifyPostString", "checkcode={0}&code={1}"); } }

        // Addresses.
        public string CurrentLSPUrl { get { return Address("CurrentLSPUrl", "/netdisk/isp"); } }
        public string Main115Url { get { return Address("Main115Url", "http://115.com/"); } }
        public string Login115Url { get { return Address("Login115Url", "/netdisk/login"); } }
        public string Login115PostData { get { return Text("Login115PostData", "account={0}&password={1}&back={2}"); } }
        public string LoginResultUrl { get { return Address("LoginResultUrl", "/netdisk/login/result"); } }
        public string LoginBridgeNewUrl { get { return Address("LoginBridgeNewUrl", "/netdisk/login/bridge"); } }
        public string Logout115Url { get { return Address("Logout115Url", "/netdisk/logout"); } }
        public string Logout115PostData { get { return Text("Logout115PostData", "back={0}"); } }

        // Switches.
        /// <summary>Whether share links are analysed at all (else the user is sent to the site).</summary>
        public bool GotoAnalyse { get { return Flag("GotoAnalyse", true); } }
        /// <summary>Whether the share page is read directly before signing in is tried.</summary>
        public bool AllowAnalyse115Page { get { return Flag("AllowAnalyse115Page", true); } }

        /// <summary>Sites whose pages are advertisements: their links are not turned into downloads.</summary>
        public List<string> AdvertisementSites
        {
            get { return List("AdvertisementSites"); }
            set { _values["AdvertisementSites"] = string.Join("|", (value ?? new List<string>()).ToArray()); }
        }

        public bool ShowVideoLocal
        {
            get { return Flag("ShowVideoLocal", true); }
            set { Set("ShowVideoLocal", value); }
        }

        public bool IsAccelerate115
        {
            get { return Flag("IsAccelerate115", false); }
            set { Set("IsAccelerate115", value); }
        }

        public bool IsDownloadMultiThread
        {
            get { return Flag("IsDownloadMultiThread", true); }
            set { Set("IsDownloadMultiThread", value); }
        }
    }

    /// <summary>
    /// What the program reaches in this assembly by name (CoreDownloadHelper: the class
    /// "Regular", its shared member "Common"): the analyser's settings.
    /// </summary>
    public static class Regular
    {
        public static RegularClass Common
        {
            get { return RegularClass.GetInstance(); }
        }
    }
}
