using System;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using Welmero.Components;
using Welmero.CoreFoundation;
using Welmero.Device;

namespace Welmero.AppUnion
{
    /// <summary>
    /// The package installer window's start: its controls, state and the parts the other pieces
    /// call. It is started as pkginstaller.exe with an .ipa path (see pkginstaller/Program.cs).
    /// </summary>
    public partial class PkgInfoForm : tbBaseGuiForm
    {
        /// <summary>Steps of one row's install as UpdateRowProgress shows them.</summary>
        private enum InstallStage
        {
            Start,
            UpLoading,
            Uploaded,
            StartRunning,
            Waiting,
            Running,
        }

        /// <summary>
        /// Steps of one row's install as UpdateDeviceProgressCell shows them; the second names
        /// are the device's install steps that lead to them.
        /// </summary>
        private enum InstallRowState
        {
            UPDATE_PKG_STA,
            DOWNLOADING_START,
            DOWNLOADING_HALF,
            DOWNLOADING_ONPROCESSING,
            INSTALLING_START,
            INSTALLING_FAILED,
            Uploading = DOWNLOADING_START,
            Extracting = DOWNLOADING_HALF,
            Installing = DOWNLOADING_ONPROCESSING,
            Succeeded = INSTALLING_START,
            Failed = INSTALLING_FAILED,
        }

        private delegate void DeviceRefreshCallback(iPhoneDevice device, bool must);
        private delegate void ConnectionEventCallback(object sender, ConnectionChangedEventArgs e);
        private delegate void ConnectionChangedInvoker(object sender, ConnectionChangedEventArgs e);
        private delegate void SetButtonsEnabledHandler(bool enabled);
        private delegate void UpdateInstallStatusDelegate(iPhoneDevice device, bool succeeded);
        private delegate void RefreshDeviceButtonsDelegate();
        private delegate void InstallStatusHandler(object sender, InstallApplicationEventArgs e);
        private delegate void DataTransferHandler(DataTransferEventArgs e);

        /// <summary>The message another instance sends its package path with, and its wParam.</summary>
        private const int WM_COPYDATA = 0x004A;
        private const int PackagePathWParam = 100;

        [DllImport("user32.dll", CharSet = CharSet.Auto)]
        private static extern int SendMessage(int hWnd, int msg, int wParam, ref SingleInstanceLauncher.NativeLauncher.CopyDataStruct lParam);

        private System.ComponentModel.IContainer components;

        internal Panel pnlTop;
        internal Label lblInstallMessageRight;
        internal tbLabel lblInstallDeviceInfo1;
        internal PictureBox picStatusIcon;
        internal tbProgressBar pbOneIPAProcess;
        internal Label lblMinOSVersion1;
        internal Label lblDeviceTypeValue1;
        internal Label lblDeviceType1;
        internal Label lblByer1;
        internal Label lblArtistNameValue1;
        internal Label lblArtistName1;
        internal Label lblType1;
        internal Label lblSizeValue1;
        internal Label lblSize1;
        internal Label lblVersion1;
        internal PictureBox pbProgress;
        internal FlowLayoutPanel flpBottom;
        internal tbButton btnOpenOniTunes;
        internal tbButton btnDevice1;
        internal tbButton btn_minimize;
        internal tbButton btn_close;
        internal Panel pnlGridView;
        internal Panel Panel2;
        internal Panel lnlGridBackground;
        internal tbLabel lblInstallDeviceInfo;
        internal Label lblMinOSVersion;
        internal Label lblDeviceType;
        internal Label lblByer;
        internal Label lblArtistNameValue;
        internal Label lblArtistName;
        internal Label lblType;
        internal Label lblSize;
        internal Label lblVersion;
        internal Panel Panel3;
        internal System.Windows.Forms.Timer TimerLoadingDevice;
        internal ContextMenuStrip menuDevice;
        internal ToolStripMenuItem ToolStripMenuItem2;
        internal ToolStripMenuItem ToolStripMenuItem3;
        internal ToolStripMenuItem ToolStripMenuItem4;
        internal LinkLabel lblHome;
        internal LinkLabel lblHelp;
        internal PictureBox picHelp;

        /// <summary>The name column, the status picture column and the progress column of the package list.</summary>
        private const string ProgressColumn = "AppInstallProgressCol";

        private MobileDeviceManager deviceManager;

        /// <summary>Phones the user chose to install to, in order; the install worker takes them one by one.</summary>
        private Queue<iPhoneDevice> pendingDevices = new Queue<iPhoneDevice>();

        /// <summary>Packages added while the worker was busy, installed to the current phone afterwards.</summary>
        private Queue<DataGridViewRow> rowQueue = new Queue<DataGridViewRow>();

        private Thread installThread;
        private Thread rowThread;
        private bool workerDone = true;
        private iPhoneDevice currentDevice;
        private iPhoneDevice activeDevice;

        /// <summary>Phones every package went to.</summary>
        private List<string> installedIdentifiers = new List<string>();

        /// <summary>Whether the last install ended well (the result shows the success or the error picture).</summary>
        private bool iconPending;

        private int selectedRowIndex;
        private int lastProgress;
        private int filesCopied;
        private int totalFiles;

        /// <summary>Seconds the "looking for a phone" animation runs before the USB picture asks for one.</summary>
        private int loadingTicks = 10;

        /// <summary>Characters a device button's text is cut to.</summary>
        private int deviceCount = 18;

        private Size buttonSize;

        public PkgInfoForm()
        {
            InitializeComponent();
            connectedDevices = new List<iPhoneDevice>();
            deviceManager = MobileDeviceManager.Instance();
            autoCloseEnabled = true;
            packageGrid = new tbDataGridView();
            LoadPackageGrid(packageGrid, "");
            packageGrid.Dock = DockStyle.Fill;
            pnlGridView.Controls.Add(packageGrid);
            buttonSize = btnDevice1.Size;
            InvokeFormInit(this);
        }

        /// <summary>Joins the window's events: loading the package of the command line, the timers, links and buttons.</summary>
        private void InitForm()
        {
            AddFormLoadHandler(this, new EventHandler(LoadPackageFromArgs));
            Shown += (sender, e) => RunDeferredSetup(this);
            TimerLoadingDevice.Tick += new EventHandler(OnLoadingAnimationTick);
            TimerCloseForm.Tick += new EventHandler(OnCloseFormTimerTick);
            AddLinkClickedHandler(lblHelp, new LinkLabelLinkClickedEventHandler(OnHelpLinkClicked));
            btnOpenOniTunes.Click += new EventHandler(OnOpenOniTunesClick);
            btn_close.Click += (sender, e) => CloseForm(this);
            btn_minimize.Click += (sender, e) => WindowState = FormWindowState.Minimized;
            SizeChanged += new EventHandler(LayoutInstallControls);
            ApplyFormLayout(FormShowType.OneIPANoInstall);
        }

        /// <summary>Counts down the seconds after a finished install and closes the window at 0.</summary>
        private void OnCloseFormTimerTick(object sender, EventArgs e)
        {
            closeCountdown -= 1;
            if (closeCountdown <= 0)
            {
                TimerCloseForm.Stop();
                Close();
                return;
            }
            lblClostTime.Text = string.Format(Language.GetString("{0}秒后自动关闭窗口"), closeCountdown);
        }

        /// <summary>Reads the package at the path into the list and answers it; null when the file is no package.</summary>
        private PackageInfo FindPackage(string path)
        {
            int rows = packageGrid.Rows.Count;
            LoadPackageGrid(packageGrid, path);
            if (packageGrid.Rows.Count == rows)
            {
                return null;
            }
            return (PackageInfo)packageGrid.Rows[packageGrid.Rows.Count - 1].Tag;
        }

        /// <summary>
        /// Sets up the package list's columns (the first time) and adds the package at the path as
        /// a row (its Tag the PackageInfo). The installer reads a row's cells under the names of
        /// its name, status and progress columns.
        /// </summary>
        private void LoadPackageGrid(tbDataGridView grid, string path)
        {
            if (grid.Columns.Count == 0)
            {
                grid.AllowUserToAddRows = false;
                grid.AllowUserToDeleteRows = false;
                grid.RowHeadersVisible = false;
                grid.ColumnHeadersVisible = false;
                grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
                grid.BackgroundColor = Color.White;
                DataGridViewImageColumn status = new DataGridViewImageColumn();
                status.Name = ResourceStrings.StringLookup.GetString(11068);
                status.Width = 24;
                grid.Columns.Add(status);
                DataGridViewTextBoxColumn name = new DataGridViewTextBoxColumn();
                name.Name = ResourceStrings.StringLookup.GetString(11186);
                name.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                grid.Columns.Add(name);
                tbDataGridViewProgressColumn progress = new tbDataGridViewProgressColumn();
                progress.Name = ProgressColumn;
                progress.Width = 90;
                grid.Columns.Add(progress);
                // The install steps reach the status picture and the progress under these names too.
                foreach (int id in new[] { 11664, 11870 })
                {
                    DataGridViewImageColumn statusName = new DataGridViewImageColumn();
                    statusName.Name = ResourceStrings.StringLookup.GetString(id);
                    statusName.Visible = false;
                    grid.Columns.Add(statusName);
                }
                foreach (int id in new[] { 11028, 11888 })
                {
                    tbDataGridViewProgressColumn progressName = new tbDataGridViewProgressColumn();
                    progressName.Name = ResourceStrings.StringLookup.GetString(id);
                    progressName.Visible = false;
                    grid.Columns.Add(progressName);
                }
            }
            path = ExistingPath(path);
            if (path == null)
            {
                return;
            }
            PackageInfo package = PackageInfo.Create(path);
            if (package == null)
            {
                return;
            }
            int index = grid.Rows.Add();
            DataGridViewRow row = grid.Rows[index];
            row.Tag = package;
            row.Cells[ResourceStrings.StringLookup.GetString(11186)].Value = GetDisplayName(package);
            row.Cells[ResourceStrings.StringLookup.GetString(11068)].Value = GetInstallWaitingIcon();
            SetRowInstallState(row, 0);
        }

        /// <summary>
        /// The file the path names. The window takes package paths lower-cased; where file names
        /// tell cases apart, each part of the path is matched without regard to case. Null when
        /// there is no such file.
        /// </summary>
        private static string ExistingPath(string path)
        {
            if (string.IsNullOrEmpty(path))
            {
                return null;
            }
            if (System.IO.File.Exists(path))
            {
                return path;
            }
            string full = System.IO.Path.GetFullPath(path);
            string root = System.IO.Path.GetPathRoot(full);
            string found = root;
            foreach (string part in full.Substring(root.Length).Split(new[] { System.IO.Path.DirectorySeparatorChar }, StringSplitOptions.RemoveEmptyEntries))
            {
                if (!System.IO.Directory.Exists(found))
                {
                    return null;
                }
                string match = null;
                foreach (string entry in System.IO.Directory.GetFileSystemEntries(found))
                {
                    if (string.Equals(System.IO.Path.GetFileName(entry), part, StringComparison.OrdinalIgnoreCase))
                    {
                        match = entry;
                        break;
                    }
                }
                if (match == null)
                {
                    return null;
                }
                found = match;
            }
            return System.IO.File.Exists(found) ? found : null;
        }

        /// <summary>A phone was picked: the packages in the list go to it (and to the phones queued before it).</summary>
        private void LoadPackageGrid()
        {
            foreach (DataGridViewRow row in packageGrid.Rows)
            {
                UpdateDeviceProgressCell(InstallRowState.UPDATE_PKG_STA, null, row, "");
            }
            StartInstallThread();
        }

        private void SetBusy(bool busy)
        {
            SetButtonsEnabled(!busy);
        }

        private void AddDeviceItem(iPhoneDevice device)
        {
            if (device != null && !connectedDevices.Contains(device))
            {
                connectedDevices.Add(device);
            }
            RefreshDeviceButtons();
        }

        private void ClearDeviceList()
        {
            connectedDevices.Clear();
            RefreshDeviceButtons();
        }

        /// <summary>Whether packages can go to this phone now: it is connected and no install runs.</summary>
        private bool CanInstallToDevice(iPhoneDevice device)
        {
            return device != null && device.IsConnected && workerDone;
        }

        /// <summary>Whether the install to the active phone can go on: the window is still open and the phone still there.</summary>
        private bool CheckFormValid()
        {
            return !IsDisposed && activeDevice != null && activeDevice.IsConnected;
        }

        /// <summary>Opens the session with a phone before packages go to it.</summary>
        private void HandleDevice(iPhoneDevice device)
        {
            device.Connect();
        }

        /// <summary>Starts a phone's install afresh: every row waits again and the counters start at 0.</summary>
        private void ResetInstallProgress()
        {
            if (InvokeRequired)
            {
                Invoke(new MethodInvoker(ResetInstallProgress));
                return;
            }
            lastProgress = 0;
            filesCopied = 0;
            totalFiles = 0;
            pbOneIPAProcess.Value = 0;
            foreach (DataGridViewRow row in packageGrid.Rows)
            {
                ShowRowInstallError(row, 0, "");
            }
        }

        private const string SettingsKey = "Software\\Welmero\\PkgInstaller";

        /// <summary>The desktop media player's program (iTunes.exe) the user picked before; empty when none.</summary>
        private static string GetiTunesExeFilePath()
        {
            using (Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(SettingsKey))
            {
                return key == null ? "" : Convert.ToString(key.GetValue("iTunesExeFilePath", ""));
            }
        }

        private void SetiTunesExeFilePath(string path)
        {
            using (Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(SettingsKey))
            {
                key.SetValue("iTunesExeFilePath", path ?? "");
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                deviceManager.ConnectionChanged -= new ConnectionChangedEventHandler(OnConnectionChanged);
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }
    }
}
