using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Welmero.Components;
using Welmero.CoreFoundation;

namespace Welmero.FuncHelper
{// 从115的一个下载链接，分析出直接的http下载链接
    public partial class Analyse115DownloadUrlForm : global::Welmero.Components.tbBaseGuiForm
    {
        /// <summary>
        /// The control properties below wrap the designer fields; setters that take a control
        /// unhook the handlers from the old instance before hooking the new one, so replacing a
        /// control never leaves a handler attached twice or on a discarded control.
        /// </summary>
        internal virtual Welmero.Components.tbPanel pnlMain { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return mainPanel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { mainPanel = value; } }
        /// <summary>
        /// The close button and the cancel button share one handler, so either one ends the dialog
        /// through the same cancel path.
        /// </summary>
        internal virtual Welmero.Components.tbButton btn_close { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return closeButton; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { if (closeButton != null) closeButton.Click -= OnCancelClick; closeButton = value; if (closeButton != null) closeButton.Click += OnCancelClick; } }
        internal virtual Welmero.Components.tbButton btnCancel { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return cancelButton; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { if (cancelButton != null) cancelButton.Click -= OnCancelClick; cancelButton = value; if (cancelButton != null) cancelButton.Click += OnCancelClick; } }
        internal virtual System.Windows.Forms.Label lblInfo { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return infoLabel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { infoLabel = value; } }
        internal virtual System.Windows.Forms.FlowLayoutPanel pnlWebSite { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return webSitePanel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { webSitePanel = value; } }
        /// <summary>
        /// Reassigning this button moves the view-switch handler to the new instance.
        /// </summary>
        internal virtual Welmero.Components.tbButton btnGoToUrl { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return goToUrlButton; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { if (goToUrlButton != null) goToUrlButton.Click -= HandleViewSwitch; goToUrlButton = value; if (goToUrlButton != null) goToUrlButton.Click += HandleViewSwitch; } }
        internal virtual System.Windows.Forms.PictureBox picSearching { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return searchingPicture; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { searchingPicture = value; } }
        /// <summary>
        /// Both DoWork and RunWorkerCompleted move together with the worker, so a replacement
        /// worker runs the load step and reports back to the same completion handler.
        /// </summary>
        internal virtual System.ComponentModel.BackgroundWorker bgwLoadUrl { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return loadUrlWorker; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { if (loadUrlWorker != null) { loadUrlWorker.DoWork -= OnLoadUrlDoWork; loadUrlWorker.RunWorkerCompleted -= OnLoadUrlCompleted; } loadUrlWorker = value; if (loadUrlWorker != null) { loadUrlWorker.DoWork += OnLoadUrlDoWork; loadUrlWorker.RunWorkerCompleted += OnLoadUrlCompleted; } } }

        internal virtual System.Windows.Forms.Panel pnlLogin { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return loginPanel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { loginPanel = value; } }
        internal virtual System.Windows.Forms.Label lblDescription { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return descriptionLabel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { descriptionLabel = value; } }
        internal virtual System.Windows.Forms.TextBox txtAccount { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return accountTextBox; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { accountTextBox = value; } }
        /// <summary>
        /// The password box and the input box share the same key handler, so a key press in either
        /// field goes through one routine.
        /// </summary>
        internal virtual System.Windows.Forms.TextBox txtPwd { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return passwordTextBox; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { if (passwordTextBox != null) passwordTextBox.KeyDown -= OnUrlKeyDown; passwordTextBox = value; if (passwordTextBox != null) passwordTextBox.KeyDown += OnUrlKeyDown; } }
        internal virtual System.Windows.Forms.Label lblAccount { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return accountLabel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { accountLabel = value; } }
        internal virtual System.Windows.Forms.Label lblPwd { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return passwordLabel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { passwordLabel = value; } }
        internal virtual System.Windows.Forms.LinkLabel lklRegister { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return registerLink; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { if (registerLink != null) registerLink.LinkClicked -= OnWebSiteLinkClicked; registerLink = value; if (registerLink != null) registerLink.LinkClicked += OnWebSiteLinkClicked; } }
        internal virtual System.Windows.Forms.CheckBox chkAutoRemind { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return autoRemindCheckBox; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { autoRemindCheckBox = value; } }
        internal virtual System.Windows.Forms.Label lblError { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return errorLabel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { errorLabel = value; } }
        /// <summary>
        /// This link drives the retry path, and IsGoTo115Url reports the result of that path to the
        /// caller.
        /// </summary>
        internal virtual System.Windows.Forms.LinkLabel llblGo115 { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return go115Link; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { if (go115Link != null) go115Link.LinkClicked -= OnRetryLinkClicked; go115Link = value; if (go115Link != null) go115Link.LinkClicked += OnRetryLinkClicked; } }
        /// <summary>
        /// Three browser events are rewired as a group: NewWindow3, NewWindow and Navigating.
        /// Popups and page changes inside the embedded browser are always caught by this form's
        /// handlers. Adding or removing one of these events means changing both halves of the
        /// setter.
        /// </summary>
        internal virtual Welmero.Components.tbWebBrowser wbNavigate { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return navigateBrowser; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { if (navigateBrowser != null) { navigateBrowser.NewWindow3 -= ExecuteBrowserScript; navigateBrowser.NewWindow -= HandleFormClosing; navigateBrowser.Navigating -= HandleNavigating; } navigateBrowser = value; if (navigateBrowser != null) { navigateBrowser.NewWindow3 += ExecuteBrowserScript; navigateBrowser.NewWindow += HandleFormClosing; navigateBrowser.Navigating += HandleNavigating; } } }

        internal virtual Welmero.Components.tbPanel pnlCode { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return codePanel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { codePanel = value; } }
        internal virtual System.Windows.Forms.Label lblCheckCode { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return checkCodeLabel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { checkCodeLabel = value; } }
        internal virtual System.Windows.Forms.Label lblInfoCheckCode { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return checkCodeInfoLabel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { checkCodeInfoLabel = value; } }
        internal virtual System.Windows.Forms.PictureBox picCheckCode { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return checkCodePicture; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { checkCodePicture = value; } }
        internal virtual System.Windows.Forms.Label lblVerifyTitle { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return verifyTitleLabel; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { verifyTitleLabel = value; } }
        /// <summary>
        /// Unlike the other workers, this setter and the next one hook no events, so whatever
        /// handlers these workers need must be attached elsewhere.
        /// </summary>
        internal virtual System.ComponentModel.BackgroundWorker bgwGetCode { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return getCodeWorker; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { getCodeWorker = value; } }
        internal virtual System.ComponentModel.BackgroundWorker bgwCheckCode { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return checkCodeWorker; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { checkCodeWorker = value; } }
        /// <summary>
        /// Reassigning this text box moves the shared key handler along with it, like the password
        /// box.
        /// </summary>
        internal virtual Welmero.Components.tbTextBox txtInput { [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining), global::System.Diagnostics.DebuggerNonUserCode()] get { return inputTextBox; } [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.NoInlining | global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized), global::System.Diagnostics.DebuggerNonUserCode()] set { if (inputTextBox != null) inputTextBox.KeyDown -= OnUrlKeyDown; inputTextBox = value; if (inputTextBox != null) inputTextBox.KeyDown += OnUrlKeyDown; } }

        /// <summary>
        /// The static constructor creates the shared lock object once for all instances of the
        /// form, before any instance can use it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        static Analyse115DownloadUrlForm()
        {
            syncLock = new object();
        }

        /// <summary>
        /// Tells the caller whether the download may start. It is true only when a close was
        /// requested and the dialog was not aborted; every other combination blocks the download.
        /// </summary>
        public bool IsDownload
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                //不允许下载
                if (!this.IsCloseRequested || this.isAborted)
                {
                    // An abort overrides a close request, so an aborted dialog never allows a
                    // download, even after a close was asked for.
                    return false;
                }

                return true;
            }
        }

        /// <summary>
        /// True when the user took the retry path rather than a plain close, so the caller can send
        /// the user to the site instead of starting a download.
        /// </summary>
        public bool IsGoTo115Url
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.IsRetryRequested; }
        }

        /// <summary>
        /// This reports the loaded flag. It is true only after the load step has set it, so a
        /// dialog that was cancelled before loading finished reports no update.
        /// </summary>
        public bool IsUpdateLastDownloadUrlSucceed
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.isLoaded; }
        }

        /// <summary>
        /// Holds the download address worked out by the dialog. Read it only when IsDownload is
        /// true; otherwise it may still hold the starting value.
        /// </summary>
        public string Url
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.downloadUrl; }
        }

        /// <summary>
        /// The download item tied to this dialog, exposed so the caller can pass it on together
        /// with Url.
        /// </summary>
        public Welmero.CoreFoundation.MultiThreadDownloadItem MultiThreadDownloadItem
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.downloadItem; }
        }
    }
}
