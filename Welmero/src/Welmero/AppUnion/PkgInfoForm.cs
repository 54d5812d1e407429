/*
 * Shows details of packages named on the command line and lets the user open one in iTunes or
 * queue it for a connected device. LoadPackageFromArgs reads the second command-line argument,
 * looks up that package, shows it and starts device listening. NotifyRunningInstance sends the
 * same argument to other windows of a process with this assembly's name through WM_COPYDATA.
 * DefWndProc on the receiving form adds the package and switches to the multi-package layout.
 * Device buttons and device menu items both enqueue the chosen device into pendingDevices and
 * reload the package grid.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;
using Welmero.CoreFoundation;
using Welmero.Device;
using Welmero.Components;
using SingleInstanceLauncher;

namespace Welmero.AppUnion
{
    public partial class PkgInfoForm : tbBaseGuiForm
    {
        protected internal override void SetInterface()
        {
            // The base texts are set first so the localized captions below replace them.
            base.SetInterface();
            SetLinkLabelText(GetHomeLabel(this), this.Language.GetString(AppResources.StringTable.Get(6320)));
            SetLinkLabelText(GetHelpLabel(this), this.Language.GetString(AppResources.StringTable.Get(6404)));
            SetButtonText2(GetBtnOpenOniTunes(this), this.Language.GetString(AppResources.StringTable.Get(6484)));
            SetLabelText(GetVersionLabel(this), this.Language.GetString(AppResources.StringTable.Get(6570)) + this.Language.GetString(AppResources.StringTable.Get(6626)));
            this.lblSize.Text = Language.GetString("COMMON_LABEL_ACTHERSIZE") + Language.GetString("COMMON_LABEL_ACTHERSIZE");
            SetLabelText(GetTypeLabel(this), this.Language.GetString("IPAINFO_DESCRIBE_TOPTIP") + this.Language.GetString("IPAINFO_DESCRIBE_TOPTIP"));
            this.lblArtistName.Text = this.Language.GetString(AppResources.StringTable.Get(6862)) + this.Language.GetString(AppResources.StringTable.Get(6924));
            SetLabelText(GetByerLabel(this), this.Language.GetString(AppResources.StringTable.Get(6966)) + this.Language.GetString(AppResources.StringTable.Get(7020)));
            this.lblDeviceType.Text = this.Language.GetString("IPAINFO_LABEL_ACTHERSIZE") +  this.Language.GetString("IPAINFO_LABEL_ACTHERSIZE");
            SetLabelText(GetMinOSVersionLabel(this), this.Language.GetString(AppResources.StringTable.Get(7176)) + this.Language.GetString(AppResources.StringTable.Get(7242)));
            this.lblVersion1.Text = this.Language.GetString("IPAINFO_VERSION") + this.Language.GetString("IPAINFO_VERSION");
            SetLabelText(GetLblSize1(this), this.Language.GetString("IPAINFO_BINDING_ALL") + this.Language.GetString("IPAINFO_BINDING_ALL"));
            this.lblType1.Text = this.Language.GetString("IPAINFO_PACKAGE_TYPE") + this.Language.GetString("IPAINFO_PACKAGE_TYPE");
            SetLabelText(GetLblArtistName1(this), this.Language.GetString("IPAINFO_LABEL_ACTHER_CAPTION_SIZE") + this.Language.GetString("IPAINFO_LABEL_ACTHER_CAPTION_SIZE"));
            this.lblByer1.Text = this.Language.GetString("IPAINFO_LABEL_ACTHERSIZE1") + this.Language.GetString("IPAINFO_LABEL_ACTHERSIZE1");
            SetLabelText(GetLblDeviceType1(this), this.Language.GetString(AppResources.StringTable.Get(7776)) + this.Language.GetString(AppResources.StringTable.Get(7848)));
            this.lblMinOSVersion1.Text = this.Language.GetString("IPAINFO_MIN_OS_VERSION") +  this.Language.GetString("IPAINFO_MIN_OS_VERSION");
        }

        private void NotifyRunningInstance()
        {
            try 
            {
                WaitSeconds(1d);
                // The process list includes this process, so the loop must skip its own window.
                System.Diagnostics.Process[] processes = Process.GetProcessesByName((string)GetAssemblyName(((ApplicationBase)GetApplication()).Info));
                foreach (var p in processes)
                {
                    int windowHandle = p.MainWindowHandle.ToInt32();
                    // Processes without a main window have nowhere to receive the message.
                    if (windowHandle == 0)
                    {
                        continue;
                    }
                    // With no second argument there is no package path to forward.
                    if (((ConsoleApplicationBase)GetApplication()).CommandLineArgs.Count <= 1)
                    {
                        continue;
                    }
                    if ((IntPtr)windowHandle == this.Handle)
                    {
                        continue;
                    }
                    // Appending "" turns a null argument into an empty string before Trim.
                    // Lower-casing matches the form LoadPackageFromArgs uses for its lookup.
                    string args = (((ConsoleApplicationBase)GetApplication()).CommandLineArgs[1] + "").Trim().ToLower();
                    byte[] data = System.Text.Encoding.Default.GetBytes(args);
                    //创建CopyDataStruct对象
                    NativeLauncher.CopyDataStruct copyData = new NativeLauncher.CopyDataStruct();
                    copyData.DataId = new IntPtr(100);
                    copyData.DataPayload = args;
                    // The length is the byte count in the default encoding plus one. For example,
                    // "a.ipa" gives 5 bytes and a DataLength of 6.
                    copyData.DataLength = data.Length + 1;
                    //发送
                    SendMessage(windowHandle, WM_COPYDATA, PackagePathWParam, ref copyData);
                    // Close is called inside the loop, once for each window a message was sent to.
                    this.Close();
                }
                // This runs whether or not any message was sent.
                SetVisible(this, true);
            }
            catch (Exception ex)
            {
                // The error is recorded and cleared at once, so a failure is swallowed and the
                // form stays as far as it got.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }
         
        protected override void DefWndProc(ref System.Windows.Forms.Message m)
        {
            try
            {
                // Only WM_COPYDATA messages whose wParam equals PackagePathWParam are handled here. All
                // others go straight to the base procedure.
                if (m.Msg == WM_COPYDATA)
                {
                    if ((int)m.WParam == PackagePathWParam)
                    {
                        // The receiving form is raised first, even when the package turns out to
                        // be listed already.
                        this.Activate();
                        this.BringToFront();
                        object lParam = m.GetLParam(typeof(NativeLauncher.CopyDataStruct));
                        // A null lParam gives a default struct, so DataPayload is then null.
                        NativeLauncher.CopyDataStruct copyData = lParam == null ? default(NativeLauncher.CopyDataStruct) : (NativeLauncher.CopyDataStruct)lParam;
                        // An already listed package returns here, which also skips base.DefWndProc
                        // for this message.
                        if (ContainsPackage(this, copyData.DataPayload))
                        {
                            return;
                        }
                        PackageInfo info = (PackageInfo)LookupPackage(this, copyData.DataPayload);
                        // A forwarded package means more than one entry, so the multi-package
                        // layout is applied.
                        this.ApplyFormLayout(PkgInfoForm.FormShowType.MultIPA);
                        // After refreshing devices, the close timer is stopped and its countdown
                        // label is emptied.
                        this.RefreshDeviceInfo(null, false);
                        ((Timer)GetCloseTimer(this)).Stop();
                        this.lblClostTime.Text = "";
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }

             // Every message reaches the base procedure, including handled WM_COPYDATA, except the
             // early return above.
             base.DefWndProc(ref m);
        }
        /// <summary>
        /// 单个IPA资源操作
        /// </summary>
        private void LoadPackageFromArgs(object sender, EventArgs e)
        {
            // NativeLauncher is initialised before the argument is read.
            NativeLauncher.Initialize();
            try
            {
                // Without a second argument the indexer throws. The catch below swallows it and
                // leaves the form without a package.
                string packagePath = ((ConsoleApplicationBase)GetApplication()).CommandLineArgs[1].Trim().ToLower();
                PackageInfo info = (PackageInfo)LookupPackage(this, packagePath);
                this.ShowPackageInfo(info, false);
                StartListeningForDevices(this);
                this.TimerLoadingDevice.Start();
                // Selecting the first row gives OnOpenOniTunesClick a selected row to read.
                this.packageGrid.Rows[0].Selected = true;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }
        private void OnOpenOniTunesClick(object sender, EventArgs e)
        {
            PackageInfo tAppInfo;
            // Nothing happens without a selection or without a PackageInfo in the row's Tag.
            if (this.packageGrid.SelectedRows.Count <= 0)
            {
                return;
            }
            if (this.packageGrid.SelectedRows[0].Tag == null)
            {
                return;
            }
            else
            {
                tAppInfo = (PackageInfo)this.packageGrid.SelectedRows[0].Tag;
            }
            try
            {                
                // The package path is wrapped between two string-table fragments to form the
                // iTunes argument.
                StartProcess(GetITunesPath(this), AppResources.StringTable.Get(7998) +
                       (string)GetPackagePath(tAppInfo) + AppResources.StringTable.Get(8016));
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Any launch failure is reported with the file-in-use message.
                MessageBox.Show(  this.Language.GetString("COMMON_FILE_IS_BE_OCCUPIED"), this.Language.GetString("COMMON_TIP"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                ProjectData.ClearProjectError();
            }
        }


        private void OnDeviceButtonClick(object sender, EventArgs e)
        {
            tbButton deviceButton;
            iPhoneDevice tDevice;
            // iconPending is set before the device is queued.
            iconPending = true;
            deviceButton = (tbButton)sender;
            tDevice = (iPhoneDevice)deviceButton.Tag;
            // A grid with more than one row uses the multi-package layout. A single row uses the
            // one-package installing layout.
            if (this.packageGrid.Rows.Count > 1)
            {
                this.ApplyFormLayout(PkgInfoForm.FormShowType.MultIPA);
            }
            else
            {
                this.ApplyFormLayout(PkgInfoForm.FormShowType.OneIPAInstalling);
            }
            // The device is queued and then the grid is reloaded. The menu-item path does the same
            // after its extra checks.
            pendingDevices.Enqueue(tDevice);
            ReloadPackageGrid(this);
        }

        private void BuildDeviceMenu(object sender, EventArgs e)
        {
            ToolStripDropDown menuDevice = (ToolStripDropDown)GetMenuDevice(this);
            menuDevice.Items.Clear();
            // The menu is cleared first, so with two or fewer devices it is left empty and not
            // shown.
            if (GetDeviceCount(this.connectedDevices) <= 2)
            {
                return;
            }

            int upperBound = GetDeviceCount(this.connectedDevices) - 1;
            // Index 0 is skipped. With four devices, items are built for indices 1 to 3.
            for (int i = 1; i <= upperBound; i++)
            {
                ToolStripMenuItem item;
                iPhoneDevice device = this.connectedDevices[i];
                item = new ToolStripMenuItem((string)GetDeviceIdentifier(device));
                item.Text = device.DeviceName;
                item.Tag = device;
                // Devices that fail CanInstallToDevice appear but cannot be clicked.
                item.Enabled = CanInstallToDevice(device);
                // Removing before adding keeps a single click handler on the item.
                item.Click -= new System.EventHandler(this.OnDeviceMenuItemClick);
                item.Click += new System.EventHandler(this.OnDeviceMenuItemClick);
                menuDevice.Items.Add(item);
            }
            Control deviceButton = (Control)GetDevice2Button(this);
            // The menu opens under the device button, 10 pixels in from its left edge.
            menuDevice.Show(deviceButton, new System.Drawing.Point(
                10, deviceButton.Height));
        }

        private void OnDeviceMenuItemClick(object sender, EventArgs e)
        {
            iPhoneDevice tDevice = null;
            iconPending = true;
            ToolStripMenuItem item = (ToolStripMenuItem)sender;
            tDevice = (iPhoneDevice)item.Tag;
            // Unlike the button path, this path ignores a missing device or one that is no longer
            // connected.
            if (tDevice == null)
            {
                return;
            }
            if (!IsDeviceConnected(tDevice))
            {
                return;
            }
            if (this.packageGrid.Rows.Count > 1)
            {
                ApplyFormLayout(FormShowType.MultIPA);
            }
            else
            {
                ApplyFormLayout(FormShowType.OneIPAInstalling);
            }
            pendingDevices.Enqueue(tDevice);
            ReloadPackageGrid(this);
        }

        private void OnLoadingAnimationTick(object sender, EventArgs e)
        {
            // The image and text swap only on the tick where loadingTicks is exactly 0. For
            // example, starting at 3, ticks 3, 2 and 1 change nothing, and the fourth tick swaps
            // and stops the timer.
            if (this.loadingTicks == 0)
            {
                this.pbLoadingDevice.Image = (Image)GetPkgInstallUsbImage();
                this.lblLoadingDevice.Text = this.Language.GetString("COMMON_LOAD_DEVICE");
                ((Timer)GetLoadingTimer(this)).Stop();
            }
            // The decrement always runs, so the counter goes to -1 on the tick that stops the
            // timer.
            this.loadingTicks -= 1;
        }

    }
}
