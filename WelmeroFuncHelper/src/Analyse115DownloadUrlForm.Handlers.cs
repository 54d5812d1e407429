using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Welmero.Components;
using Welmero.CoreFoundation;

namespace Welmero.FuncHelper
{
    public partial class Analyse115DownloadUrlForm : tbBaseGuiForm
    {
        #region "事件=======================================> "

        protected override void BeforeFormClose(ref bool pblnCancelClose)
        {
            base.BeforeFormClose(ref pblnCancelClose);
            // Credentials saved by ValidateLoginInput last beyond this dialog only when the
            // auto-remind box is checked.
            if (!this.chkAutoRemind.Checked)
            {
                // 未选择自动登录，清空缓存的115账号信息
                IniSettingCommon.DeleteUser115Account();
            }
            // CancelAsync only requests cancellation. The worker may still finish, and
            // OnLoadUrlCompleted may still run after closing has begun.
            if (this.bgwLoadUrl.IsBusy)
            {
                this.bgwLoadUrl.CancelAsync();
            }
            // The browser handlers are detached before Dispose so no Navigated or
            // DocumentCompleted event reaches this form after the control is gone.
            this.wbNavigate.Navigated -= Webbrower_Navigated;
            this.wbNavigate.DocumentCompleted -= HandleDocumentCompleted;
            this.wbNavigate.Dispose();
        }

        #endregion

        public event CompleteAsyncAnalyseUrlHandler CompleteAsyncAnalyseUrlEvent
        {
            // Synchronized locks on the instance, so adding and removing handlers from different
            // threads cannot lose a subscription.
            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode]
            add
            {
                this.analyseUrlCompleted += value;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode]
            remove
            {
                this.analyseUrlCompleted -= value;
            }
        }

        #region "工作线程函数 ============================>"

        /// <summary>
        /// Each handler is removed before it is added, so calling this more than once leaves
        /// exactly one subscription per event.
        /// </summary>
        private void RebindBrowserEvents()
        {
            this.wbNavigate.ScriptErrorsSuppressed = true;
            this.wbNavigate.Navigated -= Webbrower_Navigated;
            this.wbNavigate.Navigated += Webbrower_Navigated;
            this.wbNavigate.DocumentCompleted -= HandleDocumentCompleted;
            this.wbNavigate.DocumentCompleted += HandleDocumentCompleted;
        }

        /// <summary>
        /// This runs on the worker thread, so the helpers called here must not touch controls
        /// directly. A source with no case leaves e.Result null.
        /// </summary>
        private void OnLoadUrlDoWork(object sender, DoWorkEventArgs e)
        {
            switch (this.netDiskSource)
            {
                case NetDiskSource.UrlSource:
                    e.Result = this.getUrlHeader();
                    break;
                case NetDiskSource.DiskGo115:
                    e.Result = this.RunUrlAnalysis();
                    break;
                case NetDiskSource.DiskXunLei:
                    e.Result = this.AnalyseXunleiDownloadUrlByPage();
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Each source's result must have the type DoWork gave it. DiskGo115 expects an object
        /// array, and the cast throws if the result is anything else.
        /// </summary>
        private void OnLoadUrlCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            string strDownloadUrl;
            switch (this.netDiskSource)
            {
                case NetDiskSource.UrlSource:
                    // Conversions.ToString turns a null result into an empty string rather than
                    // throwing.
                    strDownloadUrl = Conversions.ToString(RuntimeHelpers.GetObjectValue(e.Result));
                    this.CompleteAnalyseUrl(strDownloadUrl);
                    break;
                case NetDiskSource.DiskGo115:
                    object[] objArr = (object[])(e.Result);
                    this.HandleAnalysisResult(objArr);
                    break;
                case NetDiskSource.DiskXunLei:
                    strDownloadUrl = Conversions.ToString(RuntimeHelpers.GetObjectValue(e.Result));
                    this.CompleteAnalyseUrl(strDownloadUrl);
                    break;
                default:
                    break;
            }
        }

        #endregion

        #region "交互界面【左边界面，搜索栏的按钮】"

        private void OnInterfaceRefresh(object sender, EventArgs e)
        {
            this.SetInterface();
        }

        private void OnCancelClick(object sender, EventArgs e)
        {
            this.CancelAnalyse();
        }

        private void HandleViewSwitch(object sender, EventArgs e)
        {
            // 跳转到分析页面或者登录页面
            switch (this.currentView)
            {
                // In the Analyse view the same button acts as a close button.
                case View.Analyse:
                    this.Close();
                    break;
                case View.VerifyHaveCode:
                    // This only sets a flag. Whatever waits on codeEntered picks it up later.
                    this.codeEntered = true;
                    break;
                case View.Login:
                    {
                        // The view changes and loading starts only after the input passes
                        // validation and the account is saved.
                        if (this.ValidateLoginInput())
                        {
                            this.ApplyView(View.Analyse);
                            this.StartUrlLoading();
                        }

                        break;
                    }

                case View.VerifyGetCode:
                    // 查看验证情况，并分析
                    break;
                case View.VerifyGetAddress:
                    break;
                case View.VerifyInputCodeError:
                    break;
            }
        }

        private void OnWebSiteLinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            Common.OpenExplorer(this.llblGo115.Tag.ToString());
        }

        private void OnRetryLinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            this.RetryAnalyse();
        }

        private void OnUrlKeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                // Return is routed through the same handler as the button, so the current view
                // decides what Enter does.
                this.HandleViewSwitch(this.btnGoToUrl, new EventArgs());
            }
        }

        private void OnSiteButtonClick(object sender, EventArgs e)
        {
            // Tag is read by late binding, so any sender with a Tag member works here. A null Tag
            // makes the ToString call below throw.
            object tag = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(sender, null, "Tag", new object[0], null, null, null));
            this.downloadUrl = tag.ToString();
            // The flag is set before Close so the close path can tell that a site was chosen.
            // downloadUrl then holds that site's tag as the result.
            this.IsCloseRequested = true;
            this.Close();
        }

        #endregion


        #region "主调用线程用到的函数===================================>"

        private void StartUrlLoading()
        {
            this.picSearching.Visible = true;
            this.lblInfo.Text = "正在获取下载链接...";
            // DoEvents repaints the spinner and status text before the worker starts. It also lets
            // other queued UI events run first, which can re-enter this form.
            Application.DoEvents();
            // A second request while the worker is busy is ignored rather than queued.
            if (!this.bgwLoadUrl.IsBusy)
            {
                this.bgwLoadUrl.RunWorkerAsync();
            }
        }

        private void RetryAnalyse()
        {
            // The flag is set before closing so the caller can tell a retry apart from a cancel.
            this.IsRetryRequested = true;
            this.CloseFormSafely();
        }

        /// <summary>
        /// 延迟关于窗口
        /// </summary>
        /// <remarks></remarks>
        private void CloseFormSafely()
        {
            if (this.InvokeRequired)
            {
                // Off the UI thread this marshals itself onto the UI thread and returns, so the
                // waits and Close below always run on the thread that owns the form.
                this.Invoke(new ThreadStart(CloseFormSafely));
                return;
            }
            // The form is moved off screen before the wait, so it looks closed during the one- or
            // two-second delay while the message loop still runs.
            this.Location = new Point(-1000, -1000);
            // A modal dialog waits one second and a modeless one waits two before closing.
            if (this.Modal) // 模态窗口
            {
                Utility.WaitSeconds(1d);
            }
            else // 非模态窗口
            {
                Utility.WaitSeconds(2d);
            }
            this.Close();
        }

        #endregion

        #region "初始化界面显示"

        private bool ValidateLoginInput()
        {
            var isInputRight = default(bool);
            string sAccount = this.txtAccount.Text.Trim();
            string sPassword = this.txtPwd.Text.Trim();
            this.lblError.Text = string.Empty;
            // sAccount is already trimmed, so the second Trim has no effect. A blank account is
            // checked before the password.
            if (string.IsNullOrEmpty(sAccount.Trim()))
            {
                this.lblError.Text = Language.GetString("settingPageInput115AccountPwdError");
                this.txtAccount.Focus();
            }
            else if (string.IsNullOrEmpty(sPassword))
            {
                this.lblError.Text = Language.GetString("settingPageInput115PwdError");
                this.txtPwd.Focus();
            }
            else
            {
                KeyValuePair<string, string> kPair = new KeyValuePair<string, string>(sAccount, sPassword);
                // The pair is saved as soon as it validates. BeforeFormClose removes it again
                // unless auto-remind is checked.
                IniSettingCommon.SetUser115Account(kPair);
                isInputRight = true;
            }
            return isInputRight;
        }

        #endregion

        #region"常用的子函数"

        /// <summary>
        /// 添加一个按钮
        /// </summary>
        /// <param name="text"></param>
        /// <param name="tag"></param>
        private void CreateSiteButton(string text, object tag)
        {
            var btnShareClub = new tbButton();
            var guidRandomID = new Guid();
            btnShareClub.Tag = tag;
            btnShareClub.BackColor = Color.Transparent;
            btnShareClub.BindingForm = null;
            // new Guid() is the all-zero Guid, not a random one.
            btnShareClub.Name = guidRandomID.ToString("N");
            btnShareClub.Padding = new Padding(5, 2, 5, 2);
            btnShareClub.Selectable = true;
            btnShareClub.Size = new Size(177, 23);
            btnShareClub.tbAdriftIconWhenHover = false;
            btnShareClub.tbAutoSize = false;
            btnShareClub.tbAutoSizeEx = false;
            btnShareClub.tbBadgeNumber = 0;
            btnShareClub.tbBadgeNumberOffset = new Point(0, 0);
            btnShareClub.tbEndEllipsis = true;
            btnShareClub.tbIconImage = null;
            btnShareClub.tbIconImageAlign = ContentAlignment.MiddleLeft;
            btnShareClub.tbIconMore = false;
            btnShareClub.tbIconMouseDown = null;
            btnShareClub.tbIconMouseHover = null;
            btnShareClub.tbIconMouseLeave = null;
            btnShareClub.tbIconImageState = ImageState.Default;
            btnShareClub.tbBackgroundImage = My.Resources.Resources.h_btn_4_white;
            btnShareClub.tbBackgroundImageState = ImageState.FourState;
            btnShareClub.tbShadow = false;
            btnShareClub.tbShadowColor = Color.FromArgb(22, 74, 160);
            btnShareClub.tbShadowOffset = new Point(1, 1);
            btnShareClub.tbShowToolTipOnButton = false;
            btnShareClub.tbSplit = "tango";
            btnShareClub.tbText = text;
            btnShareClub.tbTextAlign = ContentAlignment.MiddleCenter;
            btnShareClub.tbTextColor = Color.Black;
            btnShareClub.tbTextFont = new Font("微软雅黑", 9f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(134));
            btnShareClub.tbToolTip = string.Empty;
            btnShareClub.tbToolTipColor = Color.FromArgb(122, 117, 117);
            btnShareClub.tbToolTipFont = new Font("微软雅黑", 9f, FontStyle.Regular);
            // Removing before adding keeps the Click handler to one subscription on this new
            // button.
            btnShareClub.Click -= OnSiteButtonClick;
            btnShareClub.Click += OnSiteButtonClick;
            this.pnlWebSite.Controls.Add(btnShareClub);
        }

        #endregion

        #region " Windows 窗体设计器生成的代码 "

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void SetInterface()
        {
            base.SetInterface();
            this.llblGo115.Text = Language.GetString("actionToGo115");
            this.btnCancel.Text = Language.GetString("btn_cancel");
            this.lblInfoCheckCode.Text = Conversions.ToString(Language.GetString("actionInputCheckCode"));
            this.lblCheckCode.Text = Conversions.ToString(Language.GetString("actionCheckCode"));
            this.Text = Language.GetString("action_ai_115resource");
            this.lblVerifyTitle.Text = Conversions.ToString(Language.GetString("actionNeedVerifyCodeToAnalyse"));
            switch (this.netDiskSource)
            {
                case NetDiskSource.DiskGo115:
                    // In the three Format calls below, each localized string must hold a {0}
                    // placeholder for the site name or prefix that fills it.
                    this.lblInfo.Text = string.Format(Conversions.ToString(Language.GetString("actionAnalyzeWhichWebSite")), 115.ToString());
                    break;

                case NetDiskSource.DiskXunLei:
                    this.lblInfo.Text = string.Format(Language.GetString("actionAnalyzeWhichWebSite"), "迅雷");
                    break;

                case NetDiskSource.UrlSource:
                    this.lblInfo.Text = string.Format(Language.GetString("actionPleaseInputDownloadUrl"), "http://");
                    break;
            }
        }

        #endregion
    }
}
