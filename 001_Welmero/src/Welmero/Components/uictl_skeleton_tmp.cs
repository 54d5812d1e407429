using System;
using System.Windows.Forms;
namespace Welmero.Components
{
    public class tbPanel : Panel { }
    public class tbLabel : Label { }
    public class tbTextBox : tbTextBoxEx { }
    public class tbCheckBox : CheckBox { }
    public class tbRadioButton : RadioButton { }
    public class tbImageCheckBox : CheckBox { }
    public class tbSearch : UserControl { }
    public class tbContextMenuStrip : ContextMenuStrip { }
    public class tbMainToolBar : FlowLayoutPanel { }
    public class tbControlBar : Control { }
    public class tbPictureBox : PictureBox { }
    public class tbFlowLayoutPanel : FlowLayoutPanel { }
    public class tbTabPanel : Panel { }
    public class tbProgressBar : Control { }
    public class tbRichTextBox : RichTextBox { }
    public class tbWebBrowser : WebBrowser { }
    public class tbWebBrowserEx : tbWebBrowser { }
    public class PNGForm : Form { }
    public class PNGControlForm : PNGForm { }
    public class PNGControlBase : Form { }
    public class tbDeviceCapacity : Control { }
    public interface IToolBarHost { }
    public interface IApplication : IToolBarHost { }
    public interface IPlugin { }
    public interface IPluginPlayer : IPlugin { }
    public interface IPluginLyrics : IPlugin { }
    public interface IPluginLogin : IPlugin { }
    public interface IPluginDownloadManager : IPlugin { }
    public interface IPluginMusicManager : IPlugin { }
    public interface IPluginWebSite : IPlugin { }
    public interface IPluginRadio : IPlugin { }
    public interface IPluginSinaWeiBo : IPlugin { }
    public interface IPluginCheckLocalSoftUpdate : IPlugin { }
    public interface IPluginDownloader : IPlugin { }
    public enum FormShowType { OneIPANoInstall, OneIPAInstalling, MultIPA }
    public enum ToolBarButtonType { All }
    public enum DeviceCapacityType { Total }
    public enum ActionFuncType { None }
    public class ClickEventArgs : EventArgs { }
    public class ImageEventArgs : EventArgs { }
    public class ProgressEventArgs : EventArgs { }
    public class PlayModeEventArgs : EventArgs { }
    public class MediaUrlEventArgs : EventArgs { }
    public class WebBrowserNavigateErrorEventArgs : EventArgs { }
}
