namespace Welmero.AppUnion
{
    public partial class PkgInfoForm : global::Welmero.Components.tbBaseGuiForm
    {
        internal static void SetLblInstallMessageRight(object form, object value)
        {
            ((PkgInfoForm)form).lblInstallMessageRight = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblInstallDeviceInfo1(object form, object value)
        {
            ((PkgInfoForm)form).lblInstallDeviceInfo1 = (global::Welmero.Components.tbLabel)value;
        }

        internal static void SetLblMinOSVersionValue1(object form, object value)
        {
            ((PkgInfoForm)form).lblMinOSVersionValue1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblMinOSVersion1(object form, object value)
        {
            ((PkgInfoForm)form).lblMinOSVersion1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblDeviceTypeValue1(object form, object value)
        {
            ((PkgInfoForm)form).lblDeviceTypeValue1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblDeviceType1(object form, object value)
        {
            ((PkgInfoForm)form).lblDeviceType1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblByerValue1(object form, object value)
        {
            ((PkgInfoForm)form).lblByerValue1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblByer1(object form, object value)
        {
            ((PkgInfoForm)form).lblByer1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblArtistNameValue1(object form, object value)
        {
            ((PkgInfoForm)form).lblArtistNameValue1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblArtistName1(object form, object value)
        {
            ((PkgInfoForm)form).lblArtistName1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblTypeValue1(object form, object value)
        {
            ((PkgInfoForm)form).lblTypeValue1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblType1(object form, object value)
        {
            ((PkgInfoForm)form).lblType1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblSize1(object form, object value)
        {
            ((PkgInfoForm)form).lblSize1 = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetPbProgress(object form, object value)
        {
            ((PkgInfoForm)form).pbProgress = (global::System.Windows.Forms.PictureBox)value;
        }

        internal static void SetBtnOpenOniTunes(object form, object value)
        {
            ((PkgInfoForm)form).btnOpenOniTunes = (global::Welmero.Components.tbButton)value;
        }

        internal static void SetBtnDevice1(object form, object value)
        {
            ((PkgInfoForm)form).btnDevice1 = (global::Welmero.Components.tbButton)value;
        }

        internal static void SetBtnMinimize(object form, object value)
        {
            ((PkgInfoForm)form).btn_minimize = (global::Welmero.Components.tbButton)value;
        }

        internal static void SetBtnClose(object form, object value)
        {
            ((PkgInfoForm)form).btn_close = (global::Welmero.Components.tbButton)value;
        }

        internal static void SetPnlGridView(object form, object value)
        {
            ((PkgInfoForm)form).pnlGridView = (global::System.Windows.Forms.Panel)value;
        }

        internal static void SetTableLayoutPanel1(object form, object value)
        {
            ((PkgInfoForm)form).TableLayoutPanel1 = (global::System.Windows.Forms.TableLayoutPanel)value;
        }

        internal static void SetPanel2(object form, object value)
        {
            ((PkgInfoForm)form).Panel2 = (global::System.Windows.Forms.Panel)value;
        }

        internal static void SetLblInstallDeviceInfo(object form, object value)
        {
            ((PkgInfoForm)form).lblInstallDeviceInfo = (global::Welmero.Components.tbLabel)value;
        }

        internal static void SetLblMinOSVersionValue(object form, object value)
        {
            ((PkgInfoForm)form).lblMinOSVersionValue = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblMinOSVersion(object form, object value)
        {
            ((PkgInfoForm)form).lblMinOSVersion = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblDeviceTypeValue(object form, object value)
        {
            ((PkgInfoForm)form).lblDeviceTypeValue = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblByerValue(object form, object value)
        {
            ((PkgInfoForm)form).lblByerValue = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblArtistNameValue(object form, object value)
        {
            ((PkgInfoForm)form).lblArtistNameValue = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblArtistName(object form, object value)
        {
            ((PkgInfoForm)form).lblArtistName = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblTypeValue(object form, object value)
        {
            ((PkgInfoForm)form).lblTypeValue = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblType(object form, object value)
        {
            ((PkgInfoForm)form).lblType = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblSizeValue(object form, object value)
        {
            ((PkgInfoForm)form).lblSizeValue = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblVersionValue(object form, object value)
        {
            ((PkgInfoForm)form).lblVersionValue = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLabIPAName(object form, object value)
        {
            ((PkgInfoForm)form).labIPAName = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetPicIconSmall(object form, object value)
        {
            ((PkgInfoForm)form).pic_iconSmall = (global::System.Windows.Forms.PictureBox)value;
        }

        internal static void SetLblLoadingDevice(object form, object value)
        {
            ((PkgInfoForm)form).lblLoadingDevice = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetToolStripMenuItem2(object form, object value)
        {
            ((PkgInfoForm)form).ToolStripMenuItem2 = (global::System.Windows.Forms.ToolStripMenuItem)value;
        }

        internal static void SetToolStripMenuItem3(object form, object value)
        {
            ((PkgInfoForm)form).ToolStripMenuItem3 = (global::System.Windows.Forms.ToolStripMenuItem)value;
        }

        internal static void SetLblHome(object form, object value)
        {
            ((PkgInfoForm)form).lblHome = (global::System.Windows.Forms.LinkLabel)value;
        }

        internal static void SetLblClostTime(object form, object value)
        {
            ((PkgInfoForm)form).lblClostTime = (global::System.Windows.Forms.Label)value;
        }

        internal static void SetLblHelp(object form, object value)
        {
            ((PkgInfoForm)form).lblHelp = (global::System.Windows.Forms.LinkLabel)value;
        }

        internal static void SetPicHelp(object form, object value)
        {
            ((PkgInfoForm)form).picHelp = (global::System.Windows.Forms.PictureBox)value;
        }

        internal static object GetPicIconLarge(object form)
        {
            return ((PkgInfoForm)form).pic_iconLarge;
        }

        internal static void BeginInitObject(object target)
        {
            ((global::System.ComponentModel.ISupportInitialize)target).BeginInit();
        }

        internal static void SuspendControlLayout(object control)
        {
            ((global::System.Windows.Forms.Control)control).SuspendLayout();
        }

        internal static object GetPbProgress(object form)
        {
            return ((PkgInfoForm)form).pbProgress;
        }

        internal static object GetFlpBottom(object form)
        {
            return ((PkgInfoForm)form).flpBottom;
        }

        internal static object GetPicIconSmall(object form)
        {
            return ((PkgInfoForm)form).pic_iconSmall;
        }

        internal static object GetPbLoadingDevice(object form)
        {
            return ((PkgInfoForm)form).pbLoadingDevice;
        }

        internal static object GetMenuDevice(object form)
        {
            return ((PkgInfoForm)form).menuDevice;
        }

        internal static global::System.Drawing.Color GetWhiteColor()
        {
            return global::System.Drawing.Color.White;
        }

        internal static void SetControlLocation(object control, global::System.Drawing.Point value)
        {
            ((global::System.Windows.Forms.Control)control).Location = value;
        }

        internal static void SetControlName(object control, object value)
        {
            ((global::System.Windows.Forms.Control)control).Name = (string)value;
        }

        internal static void SetPictureBoxTabIndex(object pictureBox, int value)
        {
            ((global::System.Windows.Forms.PictureBox)pictureBox).TabIndex = value;
        }

        internal static object GetPnlTop(object form)
        {
            return ((PkgInfoForm)form).pnlTop;
        }

        internal static void SetControlBackColor(object control, global::System.Drawing.Color value)
        {
            ((global::System.Windows.Forms.Control)control).BackColor = value;
        }

        internal static object GetLblInstallMessageRight(object form)
        {
            return ((PkgInfoForm)form).lblInstallMessageRight;
        }

        internal static void AddControlToCollection(object collection, object control)
        {
            ((global::System.Windows.Forms.Control.ControlCollection)collection).Add((global::System.Windows.Forms.Control)control);
        }

        internal static object GetPicStatusIcon(object form)
        {
            return ((PkgInfoForm)form).picStatusIcon;
        }

        internal static object GetPbOneIPAProcess(object form)
        {
            return ((PkgInfoForm)form).pbOneIPAProcess;
        }

        internal static object GetLblMinOSVersionValue1(object form)
        {
            return ((PkgInfoForm)form).lblMinOSVersionValue1;
        }

        internal static object GetLblMinOSVersion1(object form)
        {
            return ((PkgInfoForm)form).lblMinOSVersion1;
        }

        internal static object GetControlCollection(object control)
        {
            return ((global::System.Windows.Forms.Control)control).Controls;
        }

        internal static object GetLblDeviceTypeValue1(object form)
        {
            return ((PkgInfoForm)form).lblDeviceTypeValue1;
        }

        internal static object GetLblDeviceType1(object form)
        {
            return ((PkgInfoForm)form).lblDeviceType1;
        }

        internal static object GetLblByerValue1(object form)
        {
            return ((PkgInfoForm)form).lblByerValue1;
        }

        internal static object GetLblByer1(object form)
        {
            return ((PkgInfoForm)form).lblByer1;
        }

        internal static object GetLblArtistNameValue1(object form)
        {
            return ((PkgInfoForm)form).lblArtistNameValue1;
        }

        internal static object GetLblArtistName1(object form)
        {
            return ((PkgInfoForm)form).lblArtistName1;
        }

        internal static object GetLblTypeValue1(object form)
        {
            return ((PkgInfoForm)form).lblTypeValue1;
        }

        internal static object GetLblType1(object form)
        {
            return ((PkgInfoForm)form).lblType1;
        }

        internal static object GetLblSizeValue1(object form)
        {
            return ((PkgInfoForm)form).lblSizeValue1;
        }

        internal static object GetLblVersionValue1(object form)
        {
            return ((PkgInfoForm)form).lblVersionValue1;
        }

        internal static object GetLabIPAName1(object form)
        {
            return ((PkgInfoForm)form).labIPAName1;
        }

        internal static void SetControlDock(object control, global::System.Windows.Forms.DockStyle value)
        {
            ((global::System.Windows.Forms.Control)control).Dock = value;
        }

        internal static void SetControlSize(object control, global::System.Drawing.Size value)
        {
            ((global::System.Windows.Forms.Control)control).Size = value;
        }

        internal static void SetControlTabIndex(object control, int value)
        {
            ((global::System.Windows.Forms.Control)control).TabIndex = value;
        }

        internal static void SetLabelTextAlign(object label, global::System.Drawing.ContentAlignment value)
        {
            ((global::System.Windows.Forms.Label)label).TextAlign = value;
        }

        internal static object GetLblInstallDeviceInfo1(object form)
        {
            return ((PkgInfoForm)form).lblInstallDeviceInfo1;
        }

        internal static void SetLabelAutoEllipsis(object label, bool value)
        {
            ((global::Welmero.Components.tbLabel)label).AutoEllipsis = value;
        }

        internal static void SetTbLabelAdriftWhenHover(object label, bool value)
        {
            ((global::Welmero.Components.tbLabel)label).tbAdriftWhenHover = value;
        }

        internal static void SetTbLabelAutoEllipsis(object label, bool value)
        {
            ((global::Welmero.Components.tbLabel)label).tbAutoEllipsis = value;
        }

        internal static void SetTbLabelHideImage(object label, bool value)
        {
            ((global::Welmero.Components.tbLabel)label).tbHideImage = value;
        }

        internal static void SetTbLabelIconImage(object label, object value)
        {
            ((global::Welmero.Components.tbLabel)label).tbIconImage = (global::System.Drawing.Image)value;
        }

        internal static void SetTbLabelIconImageAlign(object label, global::System.Drawing.ContentAlignment value)
        {
            ((global::Welmero.Components.tbLabel)label).tbIconImageAlign = value;
        }

        internal static void SetTbLabelIconPlaceText(object label, int value)
        {
            ((global::Welmero.Components.tbLabel)label).tbIconPlaceText = value;
        }

        internal static void SetTbLabelShadowColor(object label, global::System.Drawing.Color value)
        {
            ((global::Welmero.Components.tbLabel)label).tbShadowColor = value;
        }

        internal static void SetTbLabelShowScrolling(object label, bool value)
        {
            ((global::Welmero.Components.tbLabel)label).tbShowScrolling = value;
        }

        internal static void SetPictureBoxSizeMode(object pictureBox, global::System.Windows.Forms.PictureBoxSizeMode value)
        {
            ((global::System.Windows.Forms.PictureBox)pictureBox).SizeMode = value;
        }

        internal static void SetPictureBoxTabStop(object pictureBox, bool value)
        {
            ((global::System.Windows.Forms.PictureBox)pictureBox).TabStop = value;
        }

        internal static global::System.Drawing.Color GetTransparentColor()
        {
            return global::System.Drawing.Color.Transparent;
        }

        internal static void SetTbProgressBarMaximum(object progressBar, long value)
        {
            ((global::Welmero.Components.tbProgressBar)progressBar).Maximum = value;
        }

        internal static void SetTbProgressBarProgressColor(object progressBar, global::System.Drawing.Color value)
        {
            ((global::Welmero.Components.tbProgressBar)progressBar).ProgressColor = value;
        }

        internal static void SetTbProgressBarStateTextAlign(object progressBar, global::System.Drawing.ContentAlignment value)
        {
            ((global::Welmero.Components.tbProgressBar)progressBar).StateTextTextAlign = value;
        }

        internal static void SetControlText(object control, object value)
        {
            ((global::System.Windows.Forms.Control)control).Text = (string)value;
        }

        internal static void SetLabelText(object label, object value)
        {
            ((global::System.Windows.Forms.Label)label).Text = (string)value;
        }

        internal static void SetControlFont(object control, object value)
        {
            ((global::System.Windows.Forms.Control)control).Font = (global::System.Drawing.Font)value;
        }

        internal static object GetLblSize1(object form)
        {
            return ((PkgInfoForm)form).lblSize1;
        }

        internal static object GetLblVersion1(object form)
        {
            return ((PkgInfoForm)form).lblVersion1;
        }

        internal static object GetPkgInstallProgressResource()
        {
            return global::Welmero.Components.My.Resources.Resources.PkgInstall_Progress;
        }

        internal static object GetBtnOpenOniTunes(object form)
        {
            return ((PkgInfoForm)form).btnOpenOniTunes;
        }

        internal static void SetTbButtonBindingForm(object button, object value)
        {
            ((global::Welmero.Components.tbButton)button).BindingForm = (global::System.Windows.Forms.Form)value;
        }

        internal static void SetControlPadding(object control, global::System.Windows.Forms.Padding value)
        {
            ((global::System.Windows.Forms.Control)control).Padding = value;
        }

        internal static void SetTbButtonAdriftIconWhenHover(object button, bool value)
        {
            ((global::Welmero.Components.tbButton)button).tbAdriftIconWhenHover = value;
        }

        internal static void SetTbButtonAutoSizeEx(object button, bool value)
        {
            ((global::Welmero.Components.tbButton)button).tbAutoSizeEx = value;
        }

        internal static void SetTbButtonBadgeNumber(object button, int value)
        {
            ((global::Welmero.Components.tbButton)button).tbBadgeNumber = value;
        }

        internal static void SetTbButtonIconImageAlign(object button, global::System.Drawing.ContentAlignment value)
        {
            ((global::Welmero.Components.tbButton)button).tbIconImageAlign = value;
        }

        internal static void SetTbButtonIconMore(object button, bool value)
        {
            ((global::Welmero.Components.tbButton)button).tbIconMore = value;
        }

        internal static void SetTbButtonIconMouseHover(object button, object value)
        {
            ((global::Welmero.Components.tbButton)button).tbIconMouseHover = (global::System.Drawing.Image)value;
        }

        internal static void SetTbButtonIconPlaceText(object button, int value)
        {
            ((global::Welmero.Components.tbButton)button).tbIconPlaceText = value;
        }
    }
}
