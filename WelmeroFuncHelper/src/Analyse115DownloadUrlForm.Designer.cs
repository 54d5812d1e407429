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
        private string verifyRandomCode;
        private bool codeEntered;
        private bool isFormShown;
        private System.Drawing.Point startLocation;

        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.pnlMain = new Welmero.Components.tbPanel();
            this.pnlWebSite = new System.Windows.Forms.FlowLayoutPanel();
            this.picSearching = new System.Windows.Forms.PictureBox();
            this.lblInfo = new System.Windows.Forms.Label();
            this.llblGo115 = new System.Windows.Forms.LinkLabel();
            this.btn_close = new Welmero.Components.tbButton();
            this.btnCancel = new Welmero.Components.tbButton();
            this.btnGoToUrl = new Welmero.Components.tbButton();
            this.bgwLoadUrl = new System.ComponentModel.BackgroundWorker();
            this.bgwGetCode = new System.ComponentModel.BackgroundWorker();
            this.bgwCheckCode = new System.ComponentModel.BackgroundWorker();
            this.pnlLogin = new System.Windows.Forms.Panel();
            this.lblDescription = new System.Windows.Forms.Label();
            this.lblAccount = new System.Windows.Forms.Label();
            this.txtAccount = new System.Windows.Forms.TextBox();
            this.lblPwd = new System.Windows.Forms.Label();
            this.txtPwd = new System.Windows.Forms.TextBox();
            this.chkAutoRemind = new System.Windows.Forms.CheckBox();
            this.lklRegister = new System.Windows.Forms.LinkLabel();
            this.lblError = new System.Windows.Forms.Label();
            this.pnlCode = new Welmero.Components.tbPanel();
            this.lblVerifyTitle = new System.Windows.Forms.Label();
            this.lblInfoCheckCode = new System.Windows.Forms.Label();
            this.lblCheckCode = new System.Windows.Forms.Label();
            this.picCheckCode = new System.Windows.Forms.PictureBox();
            this.txtInput = new Welmero.Components.tbTextBox();
            this.wbNavigate = new Welmero.Components.tbWebBrowser();
            this.pnlMain.SuspendLayout();
            this.pnlWebSite.SuspendLayout();
            this.pnlLogin.SuspendLayout();
            this.pnlCode.SuspendLayout();
            this.SuspendLayout();
            //
            // pnlMain: the state of the analysis and, when there are several, one button per address
            //
            this.pnlMain.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.pnlMain.BackColor = System.Drawing.Color.White;
            this.pnlMain.Controls.Add(this.pnlWebSite);
            this.pnlMain.Controls.Add(this.lblInfo);
            this.pnlMain.Controls.Add(this.llblGo115);
            this.pnlMain.Location = new System.Drawing.Point(1, 31);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new System.Drawing.Size(381, 192);
            this.pnlMain.TabIndex = 1;
            this.pnlWebSite.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.pnlWebSite.Controls.Add(this.picSearching);
            this.pnlWebSite.FlowDirection = System.Windows.Forms.FlowDirection.TopDown;
            this.pnlWebSite.Location = new System.Drawing.Point(98, 70);
            this.pnlWebSite.Name = "pnlWebSite";
            this.pnlWebSite.Size = new System.Drawing.Size(184, 97);
            this.pnlWebSite.TabIndex = 9;
            this.picSearching.Image = (System.Drawing.Image)GetSearchingImage();
            this.picSearching.Location = new System.Drawing.Point(3, 3);
            this.picSearching.Name = "picSearching";
            this.picSearching.Size = new System.Drawing.Size(181, 50);
            this.picSearching.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.lblInfo.Font = new System.Drawing.Font("Microsoft YaHei", 9.25f);
            this.lblInfo.Location = new System.Drawing.Point(57, 31);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(266, 29);
            this.lblInfo.TabIndex = 7;
            this.llblGo115.AutoSize = true;
            this.llblGo115.Location = new System.Drawing.Point(57, 168);
            this.llblGo115.Name = "llblGo115";
            this.llblGo115.TabIndex = 8;
            this.llblGo115.Visible = false;
            //
            // buttons
            //
            this.btn_close.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.btn_close.BackColor = System.Drawing.Color.Transparent;
            this.btn_close.Location = new System.Drawing.Point(359, 1);
            this.btn_close.Name = "btn_close";
            this.btn_close.Size = new System.Drawing.Size(24, 24);
            this.btn_close.TabStop = false;
            this.btn_close.tbText = "r";
            this.btn_close.tbTextFont = new System.Drawing.Font("Webdings", 9f);
            this.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.btnCancel.BackColor = System.Drawing.Color.Transparent;
            this.btnCancel.Location = new System.Drawing.Point(301, 226);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(68, 25);
            this.btnCancel.tbBackgroundImage = (System.Drawing.Image)GetBlueButtonImage();
            this.btnCancel.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.btnGoToUrl.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.btnGoToUrl.BackColor = System.Drawing.Color.Transparent;
            this.btnGoToUrl.Location = new System.Drawing.Point(201, 226);
            this.btnGoToUrl.Name = "btnGoToUrl";
            this.btnGoToUrl.Size = new System.Drawing.Size(91, 25);
            this.btnGoToUrl.tbBackgroundImage = (System.Drawing.Image)GetBlueButtonImage();
            this.btnGoToUrl.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
            this.bgwLoadUrl.WorkerSupportsCancellation = true;
            //
            // pnlLogin: the net-disk account the pages are read with
            //
            this.pnlLogin.BackColor = System.Drawing.Color.White;
            this.pnlLogin.Controls.Add(this.lblDescription);
            this.pnlLogin.Controls.Add(this.lblAccount);
            this.pnlLogin.Controls.Add(this.txtAccount);
            this.pnlLogin.Controls.Add(this.lblPwd);
            this.pnlLogin.Controls.Add(this.txtPwd);
            this.pnlLogin.Controls.Add(this.chkAutoRemind);
            this.pnlLogin.Controls.Add(this.lklRegister);
            this.pnlLogin.Controls.Add(this.lblError);
            this.pnlLogin.Location = new System.Drawing.Point(1, 31);
            this.pnlLogin.Name = "pnlLogin";
            this.pnlLogin.Size = new System.Drawing.Size(381, 192);
            this.pnlLogin.Visible = false;
            this.lblDescription.Location = new System.Drawing.Point(30, 12);
            this.lblDescription.Size = new System.Drawing.Size(320, 36);
            this.lblAccount.Location = new System.Drawing.Point(30, 60);
            this.lblAccount.Size = new System.Drawing.Size(70, 20);
            this.txtAccount.Location = new System.Drawing.Point(100, 58);
            this.txtAccount.Size = new System.Drawing.Size(200, 23);
            this.txtAccount.MaxLength = 64;
            this.lblPwd.Location = new System.Drawing.Point(30, 92);
            this.lblPwd.Size = new System.Drawing.Size(70, 20);
            this.txtPwd.Location = new System.Drawing.Point(100, 90);
            this.txtPwd.Size = new System.Drawing.Size(200, 23);
            this.txtPwd.UseSystemPasswordChar = true;
            this.chkAutoRemind.Location = new System.Drawing.Point(100, 120);
            this.chkAutoRemind.Size = new System.Drawing.Size(200, 22);
            this.lklRegister.AutoSize = true;
            this.lklRegister.Location = new System.Drawing.Point(306, 61);
            this.lblError.ForeColor = System.Drawing.Color.Red;
            this.lblError.Location = new System.Drawing.Point(30, 150);
            this.lblError.Size = new System.Drawing.Size(320, 20);
            //
            // pnlCode: the check code a share page asks for
            //
            this.pnlCode.BackColor = System.Drawing.Color.White;
            this.pnlCode.Controls.Add(this.lblVerifyTitle);
            this.pnlCode.Controls.Add(this.lblInfoCheckCode);
            this.pnlCode.Controls.Add(this.lblCheckCode);
            this.pnlCode.Controls.Add(this.picCheckCode);
            this.pnlCode.Controls.Add(this.txtInput);
            this.pnlCode.Location = new System.Drawing.Point(1, 31);
            this.pnlCode.Name = "pnlCode";
            this.pnlCode.Size = new System.Drawing.Size(381, 192);
            this.pnlCode.Visible = false;
            this.lblVerifyTitle.Location = new System.Drawing.Point(30, 12);
            this.lblVerifyTitle.Size = new System.Drawing.Size(320, 36);
            this.lblInfoCheckCode.Location = new System.Drawing.Point(30, 130);
            this.lblInfoCheckCode.Size = new System.Drawing.Size(320, 20);
            this.lblCheckCode.Location = new System.Drawing.Point(30, 64);
            this.lblCheckCode.Size = new System.Drawing.Size(70, 20);
            this.picCheckCode.Location = new System.Drawing.Point(210, 56);
            this.picCheckCode.Size = new System.Drawing.Size(80, 30);
            this.txtInput.Location = new System.Drawing.Point(100, 62);
            this.txtInput.Size = new System.Drawing.Size(100, 23);
            //
            // wbNavigate: signs in and reads the pages that need it; it is never shown
            //
            this.wbNavigate.Location = new System.Drawing.Point(0, 0);
            this.wbNavigate.Name = "wbNavigate";
            this.wbNavigate.Size = new System.Drawing.Size(0, 0);
            this.wbNavigate.Visible = false;
            //
            // Analyse115DownloadUrlForm
            //
            this.BackColor = System.Drawing.Color.FromArgb(240, 240, 240);
            this.ClientSize = new System.Drawing.Size(383, 264);
            this.Controls.Add(this.btnGoToUrl);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btn_close);
            this.Controls.Add(this.pnlMain);
            this.Controls.Add(this.pnlLogin);
            this.Controls.Add(this.pnlCode);
            this.Controls.Add(this.wbNavigate);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "Analyse115DownloadUrlForm";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.pnlWebSite.ResumeLayout(false);
            this.pnlLogin.ResumeLayout(false);
            this.pnlLogin.PerformLayout();
            this.pnlCode.ResumeLayout(false);
            this.pnlCode.PerformLayout();
            this.ResumeLayout(false);
        }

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
