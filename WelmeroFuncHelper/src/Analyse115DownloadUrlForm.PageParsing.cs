namespace Welmero.FuncHelper {
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Text;
    using System.Text.RegularExpressions;
    using System.Web;
    using System.Windows.Forms;
    using Microsoft.VisualBasic.CompilerServices;
    using Welmero.Components;
    using Welmero.CoreFoundation;
    using UploadSoftStatus = Welmero.CoreFoundation.HtmlHelper.UploadSoftStatus;

    public partial class Analyse115DownloadUrlForm : tbBaseGuiForm {
        [MethodImpl(MethodImplOptions.NoInlining)]
        private Dictionary<string, string> ParseDownloadUrls(string htmlBody, ref UploadSoftStatus uploadSoftStatus) {
            var downloadUrls = new Dictionary<string, string>
            {

            };
            if (htmlBody.Length == 0) {
                return downloadUrls;
            }
            // Each status check matches only when IndexOf is greater than zero, so a marker at the
            // very start of the body is not counted. The checks run in order, so an out-of-date
            // page is reported before a missing one, and both come before the unsupported-page
            // test.
            if (downloadUrls.Count == 0 && htmlBody.IndexOf(RegularClass.GetInstance().OutDateString) > 0) {
                uploadSoftStatus = UploadSoftStatus.OutDate;
                return downloadUrls;
            }
            if (downloadUrls.Count == 0 && htmlBody.IndexOf(RegularClass.GetInstance().NotExistString) > 0) {
                uploadSoftStatus = UploadSoftStatus.NotExists;
                return downloadUrls;
            }
            if (downloadUrls.Count == 0 && !CanAnalysePage(htmlBody)) {
                uploadSoftStatus = UploadSoftStatus.CannotAnlayse;
                return downloadUrls;
            }
            DataTable dt = null;
            string sa = string.Empty;
            dt = null;
            // When a verification challenge appears, the method always returns an empty
            // dictionary. The status becomes VerifyCode only after both the captcha image and the
            // script-derived code are available.
            if (downloadUrls.Count == 0 && htmlBody.Contains(RegularClass.GetInstance().VerifyIdentifier)) {
                // The captcha image is fetched only once per form, so re-parsing the same
                // challenge page on a later poll does not replace the picture.
                if (picCheckCode.Image == null) {
                    WebBrowser browser = wbNavigate;
                    Image image = GetRegCodePic(ref browser, "", RegularClass.GetInstance().VerifyImageSrc, RegularClass.GetInstance().VerifyImageAlt);
                    wbNavigate = (tbWebBrowser)browser;
                    picCheckCode.Image = image;
                }
                else {
                    Common.Log("----浏览器状态 :" + htmlBody);
                }
                // The code derived from the page script is cached in verifyRandomCode, so it is
                // extracted only on the first parse that lacks it.
                if (verifyRandomCode.Length == 0) {
                    sa = RegularClass.GetInstance().VerifyRandomCode;
                    string p = "";
                    dt = GetMatchStrings(htmlBody, new[] { sa }, new[] { "var" });
                    if (dt != null && dt.Rows.Count > 0) {
                        var scriptRowEnumerator = dt.Rows.GetEnumerator();
                        while (scriptRowEnumerator.MoveNext()) {
                            DataRow dr = (DataRow)scriptRowEnumerator.Current;
                            // Captured values are URL-decoded first and then HTML-decoded. The
                            // first non-blank capture wins.
                            string value = HttpUtility.HtmlDecode(HttpUtility.UrlDecode(dr["var"].ToString()));
                            if (value.Trim().Length > 0) {
                                p = value;
                                break;
                            }
                        }
                    }
                    if (p.Length > 0) {
                        int apos = p.IndexOf("return ");
                        if (apos > 0) {
                            int end = p.IndexOf("}", apos + 1);
                            if (end > apos) {
                                // This takes the text between the "return " keyword and the next
                                // closing brace. For example, with p = "function(){return abcd}",
                                // apos is 11, the brace is at 22, and the substring starts at 17
                                // with length 5.
                                verifyRandomCode = p.Substring(apos + 6, end - apos - 6);
                            }
                        }
                    }
                    if (verifyRandomCode.Length == 0) {
                        Common.Log("----未知验证码格式 :" + htmlBody);
                    }
                }
                if (picCheckCode.Image != null && verifyRandomCode.Length > 0) {
                    uploadSoftStatus = UploadSoftStatus.VerifyCode;
                }
                return downloadUrls;
            }
            sa = RegularClass.GetInstance().RegularFor115;
            dt = GetMatchStrings(htmlBody, new[] { sa }, new[] { "var" });
            if (dt != null && dt.Rows.Count > 0) {
                var urlRowEnumerator = dt.Rows.GetEnumerator();
                while (urlRowEnumerator.MoveNext()) {
                    DataRow dr = (DataRow)urlRowEnumerator.Current;
                    string value = HttpUtility.HtmlDecode(HttpUtility.UrlDecode(dr["var"].ToString()));
                    // Only the first non-blank capture is stored, under the Others key, and the
                    // loop then stops. The Telecom check guards against adding when a Telecom
                    // entry already exists.
                    if (value.Trim().Length > 0 && !downloadUrls.ContainsKey(Download115Type.Telecom.ToString())) {
                        downloadUrls.Add(Download115Type.Others.ToString(), value);
                        uploadSoftStatus = UploadSoftStatus.Exists;
                        break;
                    }
                }
            }
            return downloadUrls;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private bool CanAnalysePage(string htmlBody) {
            List<string> value = RegularClass.GetInstance().CannotAnlayseList;
            bool result = true;
            // This returns false as soon as any listed marker occurs after position 0. An empty
            // list always yields true.
            for (int i = value.Count - 1; i >= 0; i += -1) {
                if (htmlBody.IndexOf(value[i]) > 0) {
                    result = false;
                    break;
                }
            }
            return result;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ExecuteBrowserScript(tbWebBrowserEx browser, ref object state, ref bool cancel, uint code, string title, string text) {
            Debug("StateText : " + text);
            // Once the form is disposed, script execution in the browser is cancelled.
            if (IsDisposed) {
                cancel = true;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void HandleFormClosing(object sender, System.ComponentModel.CancelEventArgs e) {
            Common.Log("Analyse115DownloadUrlForm:SHOW|Analyse115DownloadUrlForm_FormClosing [` Close] ");
            if (IsDisposed) {
                e.Cancel = true;
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void HandleNavigating(object sender, WebBrowserNavigatingEventArgs e) {
            string url = "";
            url = e.Url.ToString();
            Common.Log("Navigating :     " + url);
            if (IsDisposed) {
                e.Cancel = true;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Webbrower_Navigated(object sender, WebBrowserNavigatedEventArgs e) {
            string url = "";
            url = e.Url.ToString();
            Common.Log("Navigated :     " + url);
            if (IsDisposed) {
                return;
            }
            if (isFormShown) {
                return;
            }
            // The first time the browser lands on the main page, it is sent back. isFormShown
            // makes this happen only once.
            if (String.Compare(url, RegularClass.GetInstance().Main115Url, true) == 0) {
                isFormShown = true;
                NavigateBack(wbNavigate);
            }
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void HandleDocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e) {
            string url = e.Url.ToString();
            Common.Log("DocumentCompleted: " + url);

            if (isFormShown == false) {
                // After any of the login result or bridge pages finishes loading, the browser is
                // sent back once to the page being analysed instead of parsing the bridge page.
                if (url.Contains(RegularClass.GetInstance().LoginResultUrl) || url.Contains(RegularClass.GetInstance().LoginBridgeNewUrl) || url.Contains(URLS._115_LOGINBRIDGE)) {
                    isFormShown = true;
                    NavigateBack(wbNavigate);
                    return;
                }
            }

            WaitForDownloadUrls(url, true);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void WaitForDownloadUrls(string url, bool postLogin) {
            bool finished = false;
            string body = "";
            try {
                // The wait is skipped if earlier parsing already produced addresses or a
                // verification challenge. Reaching the login page also ends analysis with no
                // addresses.
                finished = ResultCollection.Count > 0 || uploadStatus == UploadSoftStatus.VerifyCode;
                if (!finished && url.Contains(RegularClass.GetInstance().Login115Url)) {
                    analysisDone = true;
                    finished = true;
                }

                if (!finished) {
                    body = "";
                    try {
                        // Reading the document can throw while the page is still loading. Such
                        // failures are swallowed here so that the polling loop below can retry.
                        if (wbNavigate.Document.ActiveElement != null) {
                            body = wbNavigate.Document.Body.InnerHtml;
                        }
                        // The body is parsed immediately only when it already shows a
                        // bound-success, not-exist or unsupported marker. Otherwise the method
                        // falls through to polling.
                        if (!string.IsNullOrEmpty(body) && (body.IndexOf(RegularClass.GetInstance().SuccessBindString) > 0 || body.IndexOf(RegularClass.GetInstance().NotExistString) > 0 || !this.CanAnalysePage(body))) {
                            ResultCollection = this.ParseDownloadUrls(body, ref uploadStatus);
                            analysisDone = true;
                            finished = true;
                        }
                    }
                    catch (Exception exception1) {
                        ProjectData.SetProjectError(exception1);
                        ProjectData.ClearProjectError();
                    }
                }
                if (!finished) {
                    var now = System.DateTime.Now;
                    // The loop polls the page body about every 0.2 seconds until addresses are
                    // found, a verification code is pending, a retry or abort is requested, or the
                    // Seconds component of the elapsed time passes 25. With postLogin false, the
                    // body is parsed once and the loop exits.
                    while (ResultCollection.Count <= 0 && uploadStatus != UploadSoftStatus.VerifyCode && DateTime.Now.Subtract(now).Seconds <= 25) {
                        if (IsRetryRequested) {
                            break;
                        }
                        if (isAborted) {
                            break;
                        }
                        if (wbNavigate.Document.Body != null) {
                            body = wbNavigate.Document.Body.InnerHtml;
                            ResultCollection = this.ParseDownloadUrls(body, ref uploadStatus);
                        }
                        if (!postLogin) {
                            break;
                        }
                        if (ResultCollection.Count == 0) {
                            Utility.WaitSeconds(0.2);
                        }
                    }
                }
            }
            catch (Exception exception2) {
                ProjectData.SetProjectError(exception2);
                Common.Log("WaitForDownloadUrls: " + exception2.ToString());
                ProjectData.ClearProjectError();
            }
            // Finding addresses or a pending verification code marks analysis as done even if the
            // loop above threw.
            if (ResultCollection.Count > 0 || uploadStatus == UploadSoftStatus.VerifyCode) {
                analysisDone = true;
            }
        }
        /// <summary>
        /// 该函数是适用于一般情况下的正则表达式匹配，输入需要被匹配的字符串，正则表达式数组，别名数组，
        /// 返回包含所有数据的DATATABLE，该DATATABLE包含“Index”列，该列值是匹配成功的开始位置，这样可以方便的设置查询匹配的过滤。
        /// </summary>
        /// <param name="strInput"></param>
        /// <param name="patterns"></param>
        /// <param name="groupNames"></param>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static DataTable GetMatchStrings(string strInput, string[] patterns, string[] groupNames) {
            DataTable functionReturnValue = null;
            string groupName = null;
            Match m = null;
            Regex regEx = null;
            DataRow dr = null;
            functionReturnValue = new DataTable("matchresult");

            // The resulting table always has Index, Pattern and Value columns. A Names column is
            // added only when group names are given, and blank group names are skipped.
            functionReturnValue.Columns.Add(new DataColumn("Index", typeof(int)));
            functionReturnValue.Columns.Add(new DataColumn("Pattern", typeof(string)));
            functionReturnValue.Columns.Add(new DataColumn("Value", typeof(string)));

            if (groupNames.Length > 0) {
                functionReturnValue.Columns.Add(new DataColumn("Names", typeof(string)));
            }
            foreach (string name in groupNames) {
                groupName = name;
                if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(groupName.Trim(), string.Empty, false) == 0) {
                    continue;
                }
                functionReturnValue.Columns.Add(new DataColumn(groupName, typeof(string)));
            }
            foreach (string pattern in patterns) {
                if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(pattern, string.Empty, false) == 0) {
                    continue;
                }
                // Patterns are compiled with IgnorePatternWhitespace, so literal spaces in a
                // pattern are ignored unless escaped. Empty patterns are skipped.
                regEx = new Regex(pattern, RegexOptions.Multiline | RegexOptions.Compiled | RegexOptions.IgnorePatternWhitespace);
                m = regEx.Match(strInput);
                while (m.Success) {
                    GroupCollection groups = m.Groups;
                    dr = functionReturnValue.NewRow();
                    dr["Index"] = m.Index;
                    dr["Pattern"] = pattern;
                    dr["Value"] = m.ToString();
                    foreach (string groupKey in groupNames) {
                        groupName = groupKey;
                        if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(groupName.Trim(), string.Empty, false) == 0) {
                            continue;
                        }
                        dr[groupName] = groups[groupName].ToString();
                        // Names records the last non-empty named group in each match. It stays
                        // null when every named group captured nothing.
                        if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(groups[groupName].ToString(), string.Empty, false) == 0) {
                            continue;
                        }
                        dr["Names"] = groupName;
                    }
                    functionReturnValue.Rows.Add(dr);
                    m = m.NextMatch();
                }
            }
            // Rows from all patterns are merged and sorted by match position in the input.
            functionReturnValue.DefaultView.Sort = "Index";
            return functionReturnValue.DefaultView.ToTable();
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public string GetCurrentIPS() {
            string ret = "";
            string value = "";
            object iSP = null;
            // A cached provider name is returned without a network call. A fetch that returns
            // nothing yields an empty string and caches nothing.
            ret = IniSettingCommon.GetISP();
            if (ret.Length > 0) {
                return ret;
            }
            value = Common.GetContentStringFromUrl(RegularClass.GetInstance().CurrentLSPUrl, Encoding.UTF8, 20000);
            if (value.Length <= 0) {
                return ret;
            }
            try {
                JsonObject j = (JsonObject)JsonParser.Parse(value);
                if (j != null && j.ContainsKey("Data")) {
                    iSP = j["Data"];
                    // A present but non-string Data value still caches an empty string, which
                    // makes the next call fetch again.
                    if (iSP != null && iSP.GetType() == typeof(JsonString)) {
                        ret = ((JsonString)iSP).Value;
                    }
                    IniSettingCommon.SetISP(ret);
                }
            }
            catch (Exception exception1) {
                ProjectData.SetProjectError(exception1);
                ProjectData.ClearProjectError();
            }
            return ret;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        private KeyValuePair<string, string> Get115Account() {
            KeyValuePair<string, string> functionReturnValue = default(KeyValuePair<string, string>);
            functionReturnValue = IniSettingCommon.GetServer115Account();
            // A null Key means no account has been stored. The account is then obtained from
            // HtmlHelper and stored for later calls.
            if (functionReturnValue.Key == null) {
                functionReturnValue = HtmlHelper.Get115UserAccount();
                IniSettingCommon.SetServer115Account(functionReturnValue);
            }
            return functionReturnValue;
        }
    }
}
