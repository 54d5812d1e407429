using System;
using System.ComponentModel.Design;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// The main window as the pages and plugins see it: it hosts the pages (sub-forms) in its
    /// container, their tool bars, the status line and tip window, and hands out the shared
    /// services and plugins.
    /// </summary>
    public partial interface IApplication : IServiceContainer, IToolBarHost
    {
        event FormClosingEventHandler MainFormClosing;

        /// <summary>Hosts a page in the main container and returns it.</summary>
        object AddForm2MainContainer(object subform);
        /// <summary>The hosted page of that name, or null.</summary>
        Form ContainsSubForm(string subFormName);
        void RemovefromMainContainer(string subformName);
        /// <summary>Shows the hosted page of that name and hides the others.</summary>
        void ShowSubForm(string subFormName);
        /// <summary>A background job that the start waits for is done.</summary>
        void SubThreadCompleted();
        void StopLocalPlayer();
        void StopWebRadio();
        void ShowPlayer();

        /// <summary>The status line at the bottom of the main window.</summary>
        Label StatusLabel { get; }
        void SetStatusText(string text);
        /// <summary>Shows a short message in the main window's tip window.</summary>
        void ShowMainTipForm(string text);
        void ShowMessage(string text);
        /// <summary>Shows a balloon tip on the tray icon for the given seconds (0: the status text only).</summary>
        void SetMainBalloonTipText(string text, int timeout, bool showStatus);

        /// <summary>The plugin of that type, or null.</summary>
        object GetPlugin(Type pluginType);
        /// <summary>The shared object of that type, or null.</summary>
        object GetObject(Type objectType);
        /// <summary>The shared object that does the work of that type (e.g. the download manager), or null.</summary>
        object GetAttacherbyFeatures(Type featureType);
        /// <summary>The plugins, by the GUID of their interface.</summary>
        object Plugins { get; }
        IPluginPlayer Player { get; }
        IPluginRadio Radio { get; }
        IPluginLyrics Lyrics { get; }
        object DownloadHelper { get; }
        object PlayListForm { get; }
        /// <summary>The main window itself.</summary>
        object MainForm { get; }
        /// <summary>Set to restart the program when the main window closes.</summary>
        bool IsRestart { get; set; }
    }
}
