using System.Collections.Generic;

namespace Welmero.FuncHelper
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class Analyse115DownloadUrlForm : Welmero.Components.tbBaseGuiForm
    {
        private System.ComponentModel.IContainer components;
        [System.Runtime.CompilerServices.AccessedThroughProperty("pnlMain")]
        private Welmero.Components.tbPanel mainPanel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("btn_close")]
        private Welmero.Components.tbButton closeButton;
        [System.Runtime.CompilerServices.AccessedThroughProperty("btnCancel")]
        private Welmero.Components.tbButton cancelButton;
        [System.Runtime.CompilerServices.AccessedThroughProperty("lblInfo")]
        private System.Windows.Forms.Label infoLabel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("pnlWebSite")]
        private System.Windows.Forms.FlowLayoutPanel webSitePanel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("btnGoToUrl")]
        private Welmero.Components.tbButton goToUrlButton;
        [System.Runtime.CompilerServices.AccessedThroughProperty("picSearching")]
        private System.Windows.Forms.PictureBox searchingPicture;
        [System.Runtime.CompilerServices.AccessedThroughProperty("bgwLoadUrl")]
        private System.ComponentModel.BackgroundWorker loadUrlWorker;
        [System.Runtime.CompilerServices.AccessedThroughProperty("pnlLogin")]
        private System.Windows.Forms.Panel loginPanel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("lblDescription")]
        private System.Windows.Forms.Label descriptionLabel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("txtAccount")]
        private System.Windows.Forms.TextBox accountTextBox;
        [System.Runtime.CompilerServices.AccessedThroughProperty("txtPwd")]
        private System.Windows.Forms.TextBox passwordTextBox;
        [System.Runtime.CompilerServices.AccessedThroughProperty("lblAccount")]
        private System.Windows.Forms.Label accountLabel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("lblPwd")]
        private System.Windows.Forms.Label passwordLabel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("lklRegister")]
        private System.Windows.Forms.LinkLabel registerLink;
        [System.Runtime.CompilerServices.AccessedThroughProperty("chkAutoRemind")]
        private System.Windows.Forms.CheckBox autoRemindCheckBox;
        [System.Runtime.CompilerServices.AccessedThroughProperty("lblError")]
        private System.Windows.Forms.Label errorLabel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("llblGo115")]
        private System.Windows.Forms.LinkLabel go115Link;
        [System.Runtime.CompilerServices.AccessedThroughProperty("wbNavigate")]
        private Welmero.Components.tbWebBrowser navigateBrowser;
        [System.Runtime.CompilerServices.AccessedThroughProperty("pnlCode")]
        private Welmero.Components.tbPanel codePanel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("lblCheckCode")]
        private System.Windows.Forms.Label checkCodeLabel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("lblInfoCheckCode")]
        private System.Windows.Forms.Label checkCodeInfoLabel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("picCheckCode")]
        private System.Windows.Forms.PictureBox checkCodePicture;
        [System.Runtime.CompilerServices.AccessedThroughProperty("lblVerifyTitle")]
        private System.Windows.Forms.Label verifyTitleLabel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("bgwGetCode")]
        private System.ComponentModel.BackgroundWorker getCodeWorker;
        [System.Runtime.CompilerServices.AccessedThroughProperty("bgwCheckCode")]
        private System.ComponentModel.BackgroundWorker checkCodeWorker;
        [System.Runtime.CompilerServices.AccessedThroughProperty("txtInput")]
        private Welmero.Components.tbTextBox inputTextBox;
        private string downloadUrl;
        private bool IsCloseRequested;
        private bool IsRetryRequested;
        private bool isLoaded;
        private Welmero.CoreFoundation.MultiThreadDownloadItem downloadItem;
        private string sourceUrl;
        private Analyse115DownloadUrlForm.View currentView;
        private CompleteAsyncAnalyseUrlHandler analyseUrlCompleted;
        private string loginAccount;
        private string verifyCode;
        private static object syncLock;
        private bool isCheckingCode;
        private bool autoRemind;
        private string pendingCode;
        private bool analysisDone;
        private bool isAborted;
        private Welmero.CoreFoundation.NetDiskSource netDiskSource;
        private System.Collections.Generic.Dictionary<string, string> valueMap;
        private Welmero.CoreFoundation.HtmlHelper.UploadSoftStatus uploadStatus;
        private string verifyCode2;
        private bool codeEntered;
        private bool isFormShown;
        private System.Drawing.Point startLocation;

        //Form 重写 Dispose，以清理组件列表。
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
