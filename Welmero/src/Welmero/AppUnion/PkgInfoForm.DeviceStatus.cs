/*
 * Updates the package grid's per-row install progress cells and the form's device status area as
 * install stages and device connection events arrive. UpdateRowProgress handles stage changes: it
 * toggles a cell's waiting flag or passes value and text through SetRowInstallState and
 * SetCellInstallState. Connection events from the device manager are marshalled to the UI thread
 * with BeginInvoke. They then update the shared connectedDevices list before RefreshDeviceButtons
 * runs. RefreshDeviceInfo also re-invokes itself on the UI thread before it touches labels or the
 * status icon.
 */
using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Welmero.CoreFoundation;
using Welmero.Components;
using Welmero.Device;
using AppUnionResources = Welmero.Components.My.Resources.Resources;

namespace Welmero.AppUnion
{
    /// <summary>
    /// 安装pkg时的显示界面
    /// </summary>
    /// <remarks></remarks>
    public partial class PkgInfoForm : Welmero.Components.tbBaseGuiForm
    {
        /// <summary>
        /// Maps an install stage onto the row's cell in the AppInstallProgressCol column. Only
        /// Start checks responseRow for null, so the other stages need a row to be passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void UpdateRowProgress(InstallStage status, Welmero.Components.tbDataGridViewButtonCell button, DataGridViewRow responseRow = null, string text = "")
        {
            switch (status)
            {
                case InstallStage.Start:
                    if ((responseRow != null))
                    {
                        // Passing -2 falls below SetCellInstallState's value >= -1 threshold, so
                        // the progress value is left alone and only the installing text is
                        // written.
                        SetRowInstallState(responseRow, -2, Language.GetString("Installation.ProgressCell.Installing"));
                    }
                    break;

                case InstallStage.UpLoading:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["AppInstallProgressCol"]);
                        // The waiting flag is set here and cleared again by Uploaded; StartRunning
                        // sets it once more, and Waiting or Running clears it.
                        cell.tbIsWaiting = true;
                        break;
                    }

                case InstallStage.Uploaded:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["AppInstallProgressCol"]);
                        if (cell != null)
                        {
                            cell.tbIsWaiting = false;
                        }
                        break;
                    }

                case InstallStage.StartRunning:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["AppInstallProgressCol"]);
                        cell.tbIsWaiting = true;
                        break;
                    }

                case InstallStage.Waiting:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["AppInstallProgressCol"]);
                        cell.tbIsWaiting = false;
                        // Waiting returns instead of breaking, which has the same effect because
                        // nothing follows the switch.
                        return;
                    }

                case InstallStage.Running:
                    {
                        Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)responseRow.Cells["AppInstallProgressCol"]);
                        if (cell.tbIsWaiting)
                        {
                            cell.tbIsWaiting = false;
                        }
                        // Only non-empty text replaces the cell's failure text, so an update with
                        // no message keeps any earlier text.
                        if (text.Length > 0)
                        {
                            cell.tbInstallFailedText = text;
                        }
                        break;
                    }
            }

        }

        /// <summary>
        /// Looks up the row's progress cell by column name and forwards to SetCellInstallState when
        /// the cell is present.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SetRowInstallState(DataGridViewRow row, int value, string text = "")
        {
            Welmero.Components.tbDataGridViewProgressCell cell = ((Welmero.Components.tbDataGridViewProgressCell)row.Cells["AppInstallProgressCol"]);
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
            // Values of -1 and above reach SetCellValue. For example, the -2 sent by the Start
            // stage skips this step, so only the text is updated.
            if (value >= -1)
            {
                SetCellValue(cell, value);
            }
            // Operators.CompareString treats null like an empty string, so both null and "" leave
            // the existing failure text unchanged.
            if (Operators.CompareString(text, "", false) != 0)
            {
                cell.tbInstallFailedText = text;
            }
        }

        /// <summary>
        /// With must set, the final result is written to the labels and icon; otherwise the
        /// in-progress icon and labels are shown.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RefreshDeviceInfo(iPhoneDevice device, bool must = false)
        {
            // Invoke is synchronous, so a caller on another thread waits until the UI-thread call
            // with the same arguments has finished.
            if (this.InvokeRequired)
            {
                this.Invoke(new DeviceRefreshCallback(RefreshDeviceInfo), new object[] { device, must });
                return;
            }

            if (device != null && device.IsConnected)
            {
                if (must)
                {
                    lblInstallDeviceInfo.Text = string.Format(Language.GetString("OK.Installed.Device"),
                                    device.DeviceName,
                                    GetDeviceInfo(this, device));
                    // When iconPending is true, the success image is shown and the second label is
                    // filled; when false, only the error image is set and that label keeps its
                    // previous text.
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
                    // Refresh repaints the installing icon at once rather than waiting for the
                    // next paint cycle.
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
                // A null or disconnected device shows the stop message, formatted with the number
                // of rows in the package grid.
                lblInstallDeviceInfo.Text = string.Format(Language.GetString("No.Installed.Device.Stop"),
                                                          packageGrid.Rows.Count);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void StartDeviceListening()
        {
            // Removing the handler before adding it keeps repeated calls from subscribing
            // OnConnectionChanged twice; removing a handler that was never added does nothing.
            deviceManager.ConnectionChanged -= new ConnectionChangedEventHandler(OnConnectionChanged);
            deviceManager.ConnectionChanged += new ConnectionChangedEventHandler(OnConnectionChanged);

            deviceManager.StartListen();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnConnectionChanged(object sender, ConnectionChangedEventArgs e)
        {
            // BeginInvoke needs a window handle, so the event thread keeps processing pending
            // events until the form's handle has been created.
            while (!this.IsHandleCreated)
            {
                ProcessPendingEvents();
            }

            // BeginInvoke queues the handler and returns without waiting, so the device manager's
            // thread is not held up by UI work.
            this.BeginInvoke(new ConnectionEventCallback(HandleDeviceConnection), new object[] { sender, e });
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void HandleDeviceConnection(object sender, ConnectionChangedEventArgs e)
        {
            // Any exception from updating the list or the buttons is caught and discarded here, so
            // it does not escape the queued callback.
            try
            {
                // Connected devices are appended without checking for an identifier that is
                // already in the list.
                if ((e.Action == DeviceAction.kConnected))
                {
                    connectedDevices.Add(e.Device);
                    RefreshDeviceButtons();
                }
                else if ((e.Action == DeviceAction.kDisConnected))
                {
                    // Only the first device whose Identifier matches is removed, and the break
                    // ends the loop right after Remove, so enumeration never continues over the
                    // modified list.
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

    }
}
