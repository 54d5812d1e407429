using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Welmero.CoreFoundation;
using Welmero.Components;
using Welmero.Device;
using AppUnionResources = Welmero.AppUnion.My.Resources.Resources;

namespace Welmero.AppUnion
{
    /// <summary>
    /// 安装pkg时的显示界面
    /// </summary>
    /// <remarks></remarks>
    public partial class PkgInfoForm : Welmero.Components.tbBaseGuiForm
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void UpdateRowProgress(InstallStage status, Welmero.Components.tbDataGridViewButtonCell button, DataGridViewRow responseRow = null, string text = "")
        {
            switch (status)
            {
                case InstallStage.Start:
                    // Only Start allows a null row. The other stages read responseRow.Cells
                    // directly, so they need a row.
                    if ((responseRow != null))
                    {
                        SetRowInstallState(responseRow, -2, Language.GetString("Installation.ProgressCell.Installing"));
                    }
                    break;

                case InstallStage.UpLoading:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["cell_progress"]);
                        cell.tbIsWaiting = true;
                        break;
                    }

                case InstallStage.Uploaded:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["cell_progress"]);
                        if (cell != null)
                        {
                            cell.tbIsWaiting = false;
                        }
                        break;
                    }

                case InstallStage.StartRunning:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["cell_progress"]);
                        cell.tbIsWaiting = true;
                        break;
                    }

                case InstallStage.Waiting:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["progressCell"]);
                        cell.tbIsWaiting = false;
                        return;
                    }

                case InstallStage.Running:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["cell_progress"]);
                        if (cell.tbIsWaiting)
                        {
                            cell.tbIsWaiting = false;
                        }
                        // Only non-empty text replaces the failure text, and an empty string keeps
                        // the earlier message.
                        if (text.Length > 0)
                        {
                            cell.tbInstallFailedText = text;
                        }
                        break;
                    }
            }

        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SetRowInstallState(DataGridViewRow row, int value, string text = "")
        {
            Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)row.Cells["cell_progress"]);
            if (cell != null)
            {
                SetCellInstallState(cell, value, text);
            }
        }

        /// <summary>
        /// 刷新进度数值和标签文本
        /// </summary>
        /// <param name="cell"></param>
        /// <param name="value">进度</param>
        /// <param name="text">失败后显示的文本</param>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SetCellInstallState(Welmero.Components.tbDataGridViewProgressCell cell, int value, string text = "")
        {
            if (cell == null)
            {
                return;
            }
            // Values below -1 leave the progress value untouched. For example, Start passes -2, so
            // only the "Installing" text changes.
            if (value >= -1)
            {
                SetCellValue(cell, value);
            }
            // Operators.CompareString treats null the same as "", so both null and empty text keep
            // the text already in the cell.
            if (Operators.CompareString(text, "", false) != 0)
            {
                cell.tbInstallFailedText = text;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RefreshDeviceInfo(iPhoneDevice device, bool must = false)
        {
            // Calls from other threads are sent to the UI thread with Invoke, which blocks until
            // that call finishes and runs it with the same arguments.
            if (this.InvokeRequired)
            {
                this.Invoke(new DeviceRefreshCallback(RefreshDeviceInfo), new object[] { device, must });
                return;
            }

            if (device != null && device.IsConnected)
            {
                // When must is true the final result is shown, and iconPending picks the success
                // or error icon. When it is false the in-progress text and icon are shown.
                if (must)
                {
                    lblInstallDeviceInfo.Text = string.Format(Language.GetString("OK.Installed.Device"),
                                    device.DeviceName,
                                    GetDeviceInfo(this, device));
                    if (iconPending)
                    {
                        picStatusIcon.Image = (Image)GetInstallSuccessBigImage();
                        ((Control)GetLblInstallDeviceInfo1(this)).Text = string.Format(Language.GetString(AppResources.StringTable.OGo3BI1tc(9896)),
                                        device.DeviceName,
                                        GetDeviceInfo(this, device));
                    }
                    else
                    {
                        picStatusIcon.Image = (Image)GetInstallErrorBigImage();
                    }
                }
                else
                {
                    picStatusIcon.Image = (Image)GetInstallingImage();
                    picStatusIcon.Refresh();
                    lblInstallDeviceInfo.Text = string.Format(Language.GetString(AppResources.StringTable.OGo3BI1tc(9968)),
                                    device.DeviceName,
                                    GetDeviceModelName(device));
                    ((Control)GetLblInstallDeviceInfo1(this)).Text = string.Format(Language.GetString(AppResources.StringTable.OGo3BI1tc(10040)),
                                    device.DeviceName,
                                    GetDeviceInfo(this, device));
                }
            }
            else
            {
                // With no usable device, the stop message is formatted with the number of package
                // rows.
                lblInstallDeviceInfo.Text = string.Format(Language.GetString("No.Installed.Device.Stop"),
                                                          packageGrid.Rows.Count);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void StartDeviceListening()
        {
            // Removing before adding leaves exactly one subscription even if this runs more than
            // once. Removing a handler that was never attached does nothing.
            deviceManager.ConnectionChanged -= new ConnectionChangedEventHandler(OnConnectionChanged);
            deviceManager.ConnectionChanged += new ConnectionChangedEventHandler(OnConnectionChanged);

            deviceManager.StartListen();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnConnectionChanged(object sender, ConnectionChangedEventArgs e)
        {
            // BeginInvoke needs a window handle, so this loop keeps pumping pending events until
            // the form's handle exists and only then queues the work.
            while (!this.IsHandleCreated)
            {
                ProcessPendingEvents();
            }

            // BeginInvoke returns at once, so the listener's thread never waits for the UI thread;
            // the connection is handled later on the UI thread in arrival order.
            this.BeginInvoke(new ConnectionEventCallback(HandleDeviceConnection), new object[] { sender, e });
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void HandleDeviceConnection(object sender, ConnectionChangedEventArgs e)
        {
            // Any exception from updating the list or rebuilding the buttons is caught and
            // discarded here, so one bad event cannot stop later ones from being handled.
            try
            {
                if ((e.Action == DeviceAction.kConnected))
                {
                    connectedDevices.Add(e.Device);
                    RefreshDeviceButtons();
                }
                else if ((e.Action == DeviceAction.kDisConnected))
                {
                    // The break right after Remove is required, because continuing to enumerate a
                    // list changed inside its own foreach would throw. Only the first device with
                    // a matching Identifier is removed.
                    foreach (iPhoneDevice device in connectedDevices)
                    {
                        if ((Operators.CompareString(device.Identifier, e.Device.Identifier, false) == 0))
                        {
                            connectedDevices.Remove(device);
                            break;
                        }
                    }
                    RefreshDeviceButtons();
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// 生成当前所有设备按钮
        /// </summary>
        /// <remarks></remarks>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RefreshDeviceButtons()
        {
            ia(this);

            // Zero devices hide both buttons, one device shows only the first, and two or more
            // show both.
            if (connectedDevices.Count == 0)
            {
                btnDevice1.Visible = false;
                btnDevice2.Visible = false;
            }
            else if (connectedDevices.Count == 1)
            {
                btnDevice1.Visible = true;
                btnDevice2.Visible = false;
            }
            else
            {
                btnDevice1.Visible = true;
                btnDevice2.Visible = true;
            }

            // Layout is suspended so the many size, text and icon changes below cause one
            // relayout, at ResumeLayout.
            flpBottom.SuspendLayout();

            // With more than two devices, the first button targets the first device and the second
            // button opens a device menu instead of picking a device.
            if (connectedDevices.Count > 2)
            {
                iPhoneDevice firstDevice = connectedDevices[0];
                SetButtonText2(btnDevice1, Welmero.CoreFoundation.Common.StringFormat(
                    string.Format(Language.GetString(AppResources.StringTable.OGo3BI1tc(10194)), firstDevice.DeviceName),
                    formatMode, true, true, true));
                SetButtonToolTip(btnDevice1, firstDevice.DeviceName);
                btnDevice1.Name = firstDevice.Identifier;
                WCAGP3S0AbhmqfmX2pk(btnDevice1, firstDevice);
                btnDevice1.Size = buttonSize;
                btnDevice1.tbMouseImageFourState = (Image)GetButtonBlueImage();
                btnDevice1.tbSplit = AppResources.StringTable.OGo3BI1tc(10268);
                // The third argument false makes this a binary, case-sensitive match against
                // "IPAD".
                if (Operators.CompareString(GetDeviceModelName(firstDevice), "IPAD", false) == 0)
                {
                    btnDevice1.tbIconImage = AppUnionResources.PkgInstall_IconiPad;
                }
                else
                {
                    btnDevice1.tbIconImage = AppUnionResources.PkgInstall_IconiPhone;
                }
                btnDevice1.Click -= new EventHandler(OnDeviceButtonClick);
                btnDevice1.Click += new EventHandler(OnDeviceButtonClick);

                btnDevice2.Text = Welmero.CoreFoundation.Common.StringFormat(
                    Language.GetString(AppResources.StringTable.OGo3BI1tc(10306)),
                    formatMode, true, true, true);
                SetButtonToolTip(btnDevice2, Language.GetString(AppResources.StringTable.OGo3BI1tc(10390)));
                btnDevice2.Size = buttonSize;
                btnDevice2.tbMouseImageFourState = (Image)GetButtonBlueImage();
                btnDevice2.tbSplit = AppResources.StringTable.OGo3BI1tc(10474);
                SetTbButtonIconMore(btnDevice2, true);
                btnDevice2.tbIconImage = AppUnionResources.PkgInstall_IconiPhones;
                // Both handlers are removed before the menu handler is attached. This means
                // switching between the two-device and many-device layouts never leaves both
                // handlers on btnDevice2 or stacks duplicates.
                btnDevice2.Click -= new EventHandler(OnDeviceButtonClick);
                btnDevice2.Click -= new EventHandler(BuildDeviceMenu);
                btnDevice2.Click += new EventHandler(BuildDeviceMenu);
            }
            //布局最多两台设备的情况
            else
            {
                // Here Count is at most two, so the loop runs zero to two times. Index 0 fills
                // btnDevice1, and index 1 fills btnDevice2 only when there are exactly two
                // devices.
                int loopTo = (connectedDevices.Count - 1);
                for (int i = 0; i <= loopTo; i++)
                {
                    iPhoneDevice device = connectedDevices[i];
                    if ((i == 0))
                    {
                        SetButtonText2(btnDevice1, Welmero.CoreFoundation.Common.StringFormat(
                            string.Format(Language.GetString("PkgInstaller.Button1.Text"), device.DeviceName),
                            formatMode, true, true, true));
                        SetButtonToolTip(btnDevice1, device.DeviceName);
                        // The button Name holds the device Identifier, the same key used to remove
                        // a device on disconnect.
                        btnDevice1.Name = device.Identifier;
                        WCAGP3S0AbhmqfmX2pk(btnDevice1, device);
                        btnDevice1.Size = buttonSize;
                        btnDevice1.tbMouseImageFourState = (Image)GetButtonBlueImage();
                        btnDevice1.tbSplit = AppResources.StringTable.OGo3BI1tc(10574);
                        if (Operators.CompareString((string)GetDeviceInfo(this, device), "IPAD", false) == 0)
                        {
                            btnDevice1.tbIconImage = AppUnionResources.PkgInstall_IconiPad;
                        }
                        else
                        {
                            btnDevice1.tbIconImage = (Image)GetIphoneIconImage();
                        }
                        btnDevice1.Click -= new EventHandler(OnDeviceButtonClick);
                        btnDevice1.Click += new EventHandler(OnDeviceButtonClick);
                    }

                    if (((connectedDevices.Count == 2) && (i == 1)))
                    {
                        btnDevice2.Text = Welmero.CoreFoundation.Common.StringFormat(
                            string.Format(Language.GetString("PkgInstaller.Button1.MutiDevice.Text"), device.DeviceName),
                            formatMode, true, true, true);
                        SetButtonToolTip(btnDevice2, device.DeviceName);
                        btnDevice2.Name = device.Identifier;
                        WCAGP3S0AbhmqfmX2pk(btnDevice2, device);
                        btnDevice2.Size = buttonSize;
                        btnDevice2.tbMouseImageFourState = (Image)GetButtonBlueImage();
                        btnDevice2.tbSplit = AppResources.StringTable.OGo3BI1tc(10686);
                        SetTbButtonIconMore(btnDevice2, false);
                        if (Operators.CompareString(GetDeviceModelName(device), "IPAD", false) == 0)
                        {
                            btnDevice2.tbIconImage = (Image)ch43bcSvZ17tDni04Z6();
                        }
                        else
                        {
                            btnDevice2.tbIconImage = (Image)GetIphoneIconImage();
                        }
                        // The menu handler is removed here too, so a button that was a menu opener
                        // in the many-device layout now only selects its device.
                        btnDevice2.Click -= new EventHandler(OnDeviceButtonClick);
                        btnDevice2.Click -= new EventHandler(BuildDeviceMenu);
                        btnDevice2.Click += new EventHandler(OnDeviceButtonClick);
                    }
                }
            }

            flpBottom.ResumeLayout();
        }
    }
}
