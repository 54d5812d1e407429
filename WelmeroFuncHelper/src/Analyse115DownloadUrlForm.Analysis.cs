using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Text;
using System.Web;
using Microsoft.VisualBasic.CompilerServices;
using Welmero.CoreFoundation;
using Welmero.Components;
using static Welmero.CoreFoundation.HtmlHelper;

namespace Welmero.FuncHelper
{
    public partial class Analyse115DownloadUrlForm : tbBaseGuiForm
    {
        /// <summary>
        /// Every view change goes through here so panels are only touched on the UI thread; calls
        /// from the analysis thread are re-posted with Invoke and return at once.
        /// </summary>
        private void ApplyView(View e)
        {
            if (this.InvokeRequired)
            {
                Invoke(new ShowViewHandler(ApplyView), e);
                return;
            }
            // Views are mutually exclusive, so each case sets the visibility of every panel it
            // depends on rather than relying on the previous view.
            switch (e)
            {
                case View.Login:
                    {
                        pnlLogin.Visible = true;
                        pnlMain.Visible = false;
                        pnlCode.Visible = false;
                        btnGoToUrl.Text = Language.GetString(StringLookup.Strings.GetString(2382));
                        chkAutoRemind.Visible = true;
                        SetText(lblError, "");
                        // Fields are cleared first, and the account is filled back in only when
                        // one is stored, so a stale password never stays in the box.
                        txtAccount.Text = "";
                        ((Control)GetPasswordTextBox(this)).Text = "";
                        KeyValuePair<string, string> keyUser = IniSettingCommon.GetUser115Account();
                        if (keyUser.Key != null)
                        {
                            ((Control)GetAccountTextBox(this)).Text = keyUser.Key;
                        }
                        // Setting the active control can throw if the form is not yet shown; that
                        // failure is ignored so the view still switches.
                        try
                        {
                            ActiveControl = txtAccount;
                        }
                        catch (Exception)
                        {
                        }
                        llblGo115.Visible = true;
                        break;
                    }
                case View.VerifyGetCode:
                    pnlLogin.Visible = false;
                    ((Control)GetMainPanel(this)).Visible = false;
                    pnlCode.Visible = true;
                    btnGoToUrl.Text = Language.GetString(StringLookup.Strings.GetString(2480));
                    ((Control)GetAutoRemindCheckBox(this)).Visible = false;
                    // While a code check is already running the direct-link label stays hidden.
                    llblGo115.Visible = !isCheckingCode;
                    ((Control)GetWebSitePanel(this)).Visible = false;
                    lblInfoCheckCode.Visible = true;
                    ((Control)GetGoToUrlButton(this)).Enabled = false;
                    Location = startLocation;
                    ShowInTaskbar = true;
                    break;

                // These two views change nothing on screen; only currentView is updated below.
                case View.VerifyGetAddress:
                    break;
                case View.VerifyInputCodeError:
                    break;

                case View.VerifyHaveCode:
                    ((Control)GetLoginPanel(this)).Visible = false;
                    pnlMain.Visible = false;
                    pnlCode.Visible = true;
                    ((Control)GetGoToUrlButton(this)).Text = Language.GetString(StringLookup.Strings.GetString(2502));
                    chkAutoRemind.Visible = false;
                    llblGo115.Visible = !isCheckingCode;
                    picCheckCode.Visible = true;
                    lblInfoCheckCode.Visible = false;
                    btnGoToUrl.Enabled = true;
                    txtInput.Focus();
                    break;
                case View.Analyse:
                    ((Control)GetLoginPanel(this)).Visible = false;
                    pnlMain.Visible = true;
                    pnlCode.Visible = false;
                    btnGoToUrl.Text = Language.GetString(StringLookup.Strings.GetString(2404));
                    ((Control)GetAutoRemindCheckBox(this)).Visible = false;
                    ((Control)GetDirectConnectLink(this)).Visible = false;
                    break;
            }
            // Recorded last, so currentView always names the view whose controls were just
            // applied.
            currentView = e;
        }

        /// <summary>
        /// Runs off the UI thread. Returns null when a retry is requested, otherwise a pair of the
        /// result dictionary and the upload status for HandleAnalysisResult.
        /// </summary>
        private object[] RunUrlAnalysis()
        {
            Dictionary<string, string> dicResult = null;
            HtmlHelper.UploadSoftStatus status = HtmlHelper.UploadSoftStatus.Ignore;
            try
            {
                // When analysis is switched off, the retry path takes over and no result pair is
                // produced.
                if (!RegularClass.GetInstance().GotoAnalyse)
                {
                    RetryAnalyse();
                    return null;
                }
                if (RegularClass.GetInstance().AllowAnalyse115Page)
                {
                    Common.Log(StringLookup.Strings.GetString(2524));
                    dicResult = Analyse115DownloadUrlByPage(downloadUrl);
                }
                // Retry is checked after each slow step so a request made during page parsing or
                // navigation cancels before the next step starts.
                if (IsRetryRequested)
                {
                    RetryAnalyse();
                    return null;
                }
                // Navigation with login is only the fallback, used when page parsing is disabled
                // or produced no links.
                if (dicResult == null || dicResult.Count == 0)
                {
                    bool isAccountFromUser = true;
                    dicResult = Analyse115DownloadUrlByNavigate(downloadUrl, ref isAccountFromUser, ref status);
                }
                if (IsRetryRequested)
                {
                    RetryAnalyse();
                    return null;
                }
                if (dicResult != null && dicResult.Count > 0)
                {
                    OnUrlAnalysed();
                }
            }
            catch (Exception)
            {
            }

            return new object[] { dicResult, status };
        }

        /// <summary>
        /// A null or short array skips result handling but still reaches the completion callback
        /// below.
        /// </summary>
        private void HandleAnalysisResult(object[] e)
        {
            if (e != null && e.Length >= 2)
            {
                Dictionary<string, string> dicResult = (Dictionary<string, string>)e[0];
                // The status arrives boxed in object[], so it is converted through an integer back
                // to the enum.
                HtmlHelper.UploadSoftStatus status = (HtmlHelper.UploadSoftStatus)Conversions.ToInteger(e[1]);
                picSearching.Visible = false;
                if (dicResult == null || dicResult.Count <= 0)
                {
                    // An aborted run with no links starts analysis again instead of reporting
                    // failure.
                    if (isAborted)
                    {
                        AutoAnalyse115DownloadUrl();
                    }
                    else
                    {
                        Common.Log(StringLookup.Strings.GetString(3014));
                        // Ignore means nothing to report, so only a real status is uploaded for
                        // the source URL.
                        if (status != HtmlHelper.UploadSoftStatus.Ignore)
                        {
                            HtmlHelper.UploadDownloadedSoftStatus(sourceUrl, status);
                        }
                        ShowNoResult();
                    }
                }
                else
                {
                    string ipsType = GetIPSTypeFromString(GetCurrentIPS());
                    // With a single link there is no carrier to choose; the first and only value
                    // is taken.
                    if (dicResult.Count == 1)
                    {
                        foreach (string value in dicResult.Values)
                        {
                            downloadUrl = value; break;
                        }

                        IsCloseRequested = true;
                        AutoAnalyse115DownloadUrl();
                    }
                    else if (ipsType != Download115Type.Others.ToString() && dicResult.ContainsKey(ipsType))
                    {
                        downloadUrl = dicResult[ipsType.ToString()];
                        IsCloseRequested = true;
                        CloseFormSafely();
                    }
                    else if (isCheckingCode)
                    {
                        string urlOrigin = "";
                        // When the original URL cannot be resolved, the pending code itself is
                        // parsed as the URL.
                        try
                        {
                            urlOrigin = new UrlArgs(GetOriginalUrl(pendingCode)).MainUrl;
                        }
                        catch (Exception)
                        {
                            urlOrigin = new UrlArgs(pendingCode).MainUrl;
                        }
                        foreach (string value in dicResult.Values)
                        {
                            string mainUrl = new UrlArgs(value).MainUrl;
                            if (string.Compare(urlOrigin, mainUrl, true) == 0)
                            {
                                IsCloseRequested = true;
                                downloadUrl = value;
                                break;
                            }
                        }
                        AutoAnalyse115DownloadUrl();
                    }
                    else
                    {
                        // Buttons are rebuilt from scratch each time so an earlier result leaves
                        // no stale choices. Only the five known carrier keys get a button, while
                        // the count shown counts every entry.
                        pnlWebSite.Controls.Clear();
                        foreach (string key in dicResult.Keys)
                        {
                            if (key == Download115Type.Telecom.ToString())
                            {
                                CreateSiteButton(Language.GetString(StringLookup.Strings.GetString(2558)), dicResult[key]);
                            }
                            else if (key == Download115Type.Unicom.ToString())
                            {
                                CreateSiteButton(Language.GetString(StringLookup.Strings.GetString(2628)), dicResult[key]);
                            }
                            else if (key == Download115Type.CNC.ToString())
                            {
                                CreateSiteButton(Language.GetString(StringLookup.Strings.GetString(2696)), dicResult[key]);
                            }
                            else if (key == Download115Type.Backup.ToString())
                            {
                                CreateSiteButton(Language.GetString(StringLookup.Strings.GetString(2758)), dicResult[key]);
                            }
                            else if (key == Download115Type.Homekong.ToString())
                            {
                                CreateSiteButton(Language.GetString(StringLookup.Strings.GetString(2826)), dicResult[key]);
                            }
                        }
                        SetText(lblInfo, string.Format(Language.GetString(StringLookup.Strings.GetString(2904)), dicResult.Count));
                    }
                }
            }
            // The completion callback fires only for code-check runs; ordinary runs finish through
            // the form itself.
            if (!isCheckingCode)
            {
                return;
            }
            // Copied to a local before the null check so a handler removed on another thread is
            // not invoked as null.
            CompleteAsyncAnalyseUrlHandler handler = analyseUrlCompleted;
            if (handler != null)
            {
                handler(this, downloadItem);
            }
        }

        private string GetRequestUrl()
        {
            return loginAccount;
        }

        private void SetRequestUrl(string value)
        {
            loginAccount = value;
            // Text before the separator becomes verifyCode. When the separator is missing, or sits
            // at index 0, the whole value is kept.
            int posUrlPara = value.IndexOf(StringLookup.Strings.GetString(3062));
            if (posUrlPara > 0)
                this.verifyCode = value.Substring(0, posUrlPara);
            else
                this.verifyCode = value;
        }

        /// <summary>
        /// Navigates with the stored account, or one from Get115Account, and returns carrier links
        /// keyed by carrier name. The dictionary is empty on failure and never null.
        /// </summary>
        public Dictionary<string, string> Analyse115DownloadUrlByNavigate(string url, ref bool isAccountFromUser, ref HtmlHelper.UploadSoftStatus status)
        {
            Dictionary<string, string> dicResult = new Dictionary<string, string>();
            string urlMainParam = StringLookup.Strings.GetString(3382);

            // The shared browser, ResultCollection and status fields serve one request at a time,
            // so concurrent callers are serialised.
            lock (syncLock)
            {
                try
                {
                    KeyValuePair<string, string> keyUser = IniSettingCommon.GetUser115Account();
                    if (string.IsNullOrEmpty(keyUser.Key))
                    {
                        isAccountFromUser = false;
                    }
                    if (dicResult.Count == 0)
                    {
                        dicResult = NavigateLoginAndWait(keyUser, ref isAccountFromUser, ref status, urlMainParam);
                    }
                    // A second, verify-code post is made only when login reported a wrong check
                    // code and the user supplied a code.
                    if (dicResult.Count == 0 && uploadStatus == HtmlHelper.UploadSoftStatus.WrongCheckCode && WaitForVerifyCode())
                    {
                        dicResult = NavigateVerifyAndWait(keyUser, ref isAccountFromUser, ref status, urlMainParam);
                    }
                    if (dicResult.Count == 0)
                    {
                        // Only an account that did not come from the user's own settings is
                        // dropped, and only for Ignore or WrongCheckCode, so the user's saved
                        // login is never removed here.
                        if (!isAccountFromUser)
                        {
                            if ((status == HtmlHelper.UploadSoftStatus.Ignore) || (status == HtmlHelper.UploadSoftStatus.WrongCheckCode))
                            {
                                IniSettingCommon.RemoveServer115Account();
                            }
                        }
                        return dicResult;
                    }
                }
                catch (Exception)
                {
                }
            }
            return dicResult;
        }

        private Dictionary<string, string> NavigateAndWait(ref bool aReturn, ref HtmlHelper.UploadSoftStatus statusResult, string urlMainParam)
        {
            Dictionary<string, string> dicResult = new Dictionary<string, string>();
            SetRequestUrl(Url);
            ResultCollection.Clear();
            uploadStatus = HtmlHelper.UploadSoftStatus.Ignore;
            // aReturn true re-requests the current URL directly; false posts the logout form
            // first.
            if (aReturn)
            {
                wbNavigate.Navigate(GetRequestUrl());
            }
            else
            {
                wbNavigate.Navigate(RegularClass.GetInstance().Logout115Url, "", Encoding.ASCII.GetBytes(string.Format(RegularClass.GetInstance().Logout115PostData, GetRequestUrl())), string.Format(urlMainParam, StringLookup.Strings.GetString(4688)));
            }
            // Polls every 0.2 s for up to 10 s until the browser's completion handler sets
            // analysisDone. Retry or abort returns an empty dictionary at once.
            DateTime startTime = DateTime.Now;
            while (!analysisDone && DateTime.Now.Subtract(startTime).TotalSeconds < 10)
            {
                if (IsRetryRequested || isAborted)
                {
                    return dicResult;
                }
                Utility.WaitSeconds(0.2);
            }
            // This returns the shared ResultCollection itself, not a copy, so a later Clear
            // empties what the caller holds.
            dicResult = ResultCollection;
            statusResult = uploadStatus;
            return dicResult;
        }

        private Dictionary<string, string> NavigateLoginAndWait(KeyValuePair<string, string> keyUser, ref bool isAccountFromUser, ref HtmlHelper.UploadSoftStatus status, string urlMainParam)
        {
            Dictionary<string, string> dicResult = new Dictionary<string, string>();
            SetRequestUrl(Url);
            uploadStatus = HtmlHelper.UploadSoftStatus.Ignore;
            verifyRandomCode = string.Empty;
            picCheckCode.Image = null;
            isFormShown = false;
            // isAccountFromUser is reset from scratch: true only when a stored account was passed
            // in.
            if (!String.IsNullOrEmpty(keyUser.Key))
            {
                isAccountFromUser = true;
            }
            else
            {
                isAccountFromUser = false;
                keyUser = Get115Account();
            }
            if (String.IsNullOrEmpty(keyUser.Key))
            {
                Common.Log(StringLookup.Strings.GetString(4760));
                return dicResult;
            }
            // Account, password and return URL are URL-encoded before being put into the UTF-8
            // post body, so special characters survive the form post.
            wbNavigate.Navigate(RegularClass.GetInstance().Login115Url, "", Encoding.UTF8.GetBytes(String.Format(RegularClass.GetInstance().Login115PostData, HttpUtility.UrlEncode(keyUser.Key), HttpUtility.UrlEncode(keyUser.Value), HttpUtility.UrlEncode(Url))), String.Format(urlMainParam, StringLookup.Strings.GetString(4788)));
            DateTime startTime = DateTime.Now;
            // Login gets the longest wait, 30 s, since it covers sign-in plus the redirect to the
            // file page.
            while (!analysisDone && DateTime.Now.Subtract(startTime).TotalSeconds < 30)
            {
                if (IsRetryRequested || isAborted)
                {
                    return dicResult;
                }
                Utility.WaitSeconds(0.2);
            }
            dicResult = ResultCollection;
            status = uploadStatus;
            return dicResult;
        }

        private Dictionary<string, string> NavigateVerifyAndWait(KeyValuePair<string, string> keyUser, ref bool isAccountFromUser, ref HtmlHelper.UploadSoftStatus status, string urlMainParam)
        {
            Dictionary<string, string> dicResult = new Dictionary<string, string>();
            SetRequestUrl(Url);
            ResultCollection.Clear();
            uploadStatus = HtmlHelper.UploadSoftStatus.Ignore;
            // analysisDone is reset before posting, or the loop would exit at once on the flag
            // left by the login step.
            analysisDone = false;
            // The post carries the user's trimmed input together with verifyRandomCode, which is kept
            // from the login step.
            wbNavigate.Navigate(Url, "", Encoding.UTF8.GetBytes(String.Format(RegularClass.GetInstance().VerifyPostString, txtInput.Text.Trim(), verifyRandomCode)), String.Format(urlMainParam, GetRequestUrl()));
            DateTime startTime = DateTime.Now;
            while (!analysisDone && DateTime.Now.Subtract(startTime).TotalSeconds < 25)
            {
                if (IsRetryRequested || isAborted)
                {
                    return dicResult;
                }
                Utility.WaitSeconds(0.2);
            }
            dicResult = ResultCollection;
            status = uploadStatus;
            return dicResult;
        }
    }
}
