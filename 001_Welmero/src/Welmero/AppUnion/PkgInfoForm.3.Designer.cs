using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Welmero.AppUnion.My.Resources;

namespace Welmero.AppUnion
{
    public partial class PkgInfoForm : Welmero.Components.tbBaseGuiForm
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void UpdateDeviceProgressCell(InstallRowState state, Welmero.Components.tbDataGridViewButtonCell buttonCell, DataGridViewRow row = null, string errorText = "")
        {
            switch (state)
            {
                case InstallRowState.UPDATE_PKG_STA:
                    if (row != null)
                    {
                        ShowRowInstallError(row, -2, Language.GetString("Waitting for install..."));
                    }

                    break;
                case InstallRowState.DOWNLOADING_START:
                    Welmero.Components.tbDataGridViewProgressCell downloadStartCell = (Welmero.Components.tbDataGridViewProgressCell)GetCellByName(row.Cells, "DownloadCol");
                    downloadStartCell.tbIsWaiting = true;
                    break;
                case InstallRowState.DOWNLOADING_HALF:
                    Welmero.Components.tbDataGridViewProgressCell downloadHalfCell = (Welmero.Components.tbDataGridViewProgressCell)((DataGridViewCellCollection)GetRowCells(row))["DownloadCol"];
                    if (downloadHalfCell != null)
                    {
                        downloadHalfCell.tbIsWaiting = false;
                    }

                    break;
                case InstallRowState.DOWNLOADING_ONPROCESSING:
                    Welmero.Components.tbDataGridViewProgressCell downloadingCell = (Welmero.Components.tbDataGridViewProgressCell)GetCellByName(row.Cells, "DownloadCol");
                    SetIsWaiting(downloadingCell, true);
                    break;
                case InstallRowState.INSTALLING_START:
                    Welmero.Components.tbDataGridViewProgressCell installStartCell = (Welmero.Components.tbDataGridViewProgressCell)(row.Cells["AppInstallCol"]);
                    installStartCell.tbIsWaiting = false;
                    break;
                case InstallRowState.INSTALLING_FAILED:
                    Welmero.Components.tbDataGridViewProgressCell installFailedCell = (Welmero.Components.tbDataGridViewProgressCell)(row.Cells["AppInstallProgressCol"]);
                    if (installFailedCell.tbIsWaiting)
                    {
                        installFailedCell.tbIsWaiting = false;
                    }

                    if (errorText.Length > 0)
                    {
                        installFailedCell.tbInstallFailedText = errorText;
                    }

                    break;
                default:
                    break;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ShowRowInstallError(DataGridViewRow row, int value, string errorText = "")
        {
            Welmero.Components.tbDataGridViewProgressCell progressCell = (Welmero.Components.tbDataGridViewProgressCell)(row.Cells["AppInstallProgressCol"]);
            if (progressCell != null)
            {
                SetInstallFailedText(progressCell, value, errorText);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void SetInstallFailedText(Welmero.Components.tbDataGridViewProgressCell cell, int value, string errorText = "")
        {
            if (cell == null)
            {
                return;
            }

            if (value >= -1)
            {
                SetCellValue(cell, value);
            }

            if ((errorText ?? "") != (""))
            {
                cell.tbInstallFailedText = errorText;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void UpdateInstallStatus(Welmero.Device.iPhoneDevice device, bool succeeded = false)
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new UpdateInstallStatusDelegate(UpdateInstallStatus), device, succeeded);
                return;
            }

            if (device == null || !device.IsConnected)
            {
                lblInstallDeviceInfo.Text = string.Format(Language.GetString("warning_iphone_offline_install"), CountGridRows(GetGridRows(packageGrid)));
                return;
            }

            if (succeeded)
            {
                lblInstallDeviceInfo.Text = (string)FormatMessage(Language.GetString("install_states_ok"), GetDeviceName(device), GetDeviceInfo(this, device));
                if (!autoCloseEnabled)
                {
                    picStatusIcon.Image = (Image)GetInstallSucceededImage();
                    return;
                }

                picStatusIcon.Image = Welmero.AppUnion.My.Resources.Resources.ipaInstall_Successed_big;
                ((Label)GetResultDetailLabel(this)).Text = (string)FormatMessage(Language.GetString("install_states_ok_bkg"), device.DeviceName, GetDeviceInfo(this, device));
                return;
            }

            picStatusIcon.Image = (Image)GetInstallingText();
            RefreshControl(picStatusIcon);
            ((Label)GetInstallInfoLabel(this)).Text = string.Format(Language.GetString("install_onprocessing"), device.DeviceName, GetDeviceModelName(device));
            SetControlText(lblInstallDeviceInfo1, string.Format(Language.GetString("installfromto"), device.DeviceName, GetDeviceModelName(device)));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void StartDeviceListening()
        {
            deviceManager.ConnectionChanged -= new Welmero.Device.ConnectionChangedEventHandler(OnConnectionChanged);
            AddConnectionChangedHandler(deviceManager, new Welmero.Device.ConnectionChangedEventHandler(OnConnectionChanged));
            deviceManager.StartListen();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnConnectionChanged(object sender, Welmero.Device.ConnectionChangedEventArgs e)
        {
            while (!this.IsHandleCreated)
            {
                ProcessPendingEvents();
            }

            BeginInvokeOnControl(this, new ConnectionChangedInvoker(ApplyConnectionChange), new object[] { GetBoxedValue(sender), e });
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ApplyConnectionChange(object sender, Welmero.Device.ConnectionChangedEventArgs e)
        {
            try
            {
                if (GetConnectionAction(e) == Welmero.Device.DeviceAction.kConnected)
                {
                    connectedDevices.Add(e.Device);
                    ReloadItems(this);
                }
                else if (e.Action == Welmero.Device.DeviceAction.kDisConnected)
                {
                    foreach (Welmero.Device.iPhoneDevice device in connectedDevices)
                    {
                        if (Operators.CompareString(device.Identifier, (string)GetDeviceIdentifier(e.Device), false) == 0)
                        {
                            connectedDevices.Remove(device);
                            break;
                        }
                    }

                    ReloadItems(this);
                }
            }
            catch (System.Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void RefreshDeviceButtons()
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new RefreshDeviceButtonsDelegate(RefreshDeviceButtons));
                return;
            }

            UpdateLoadingIndicator();

            if (CountDevices(connectedDevices) == 0)
            {
                SetControlVisible(btnDevice1, false);
                btnDevice2.Visible = false;
            }
            else if (connectedDevices.Count == 1)
            {
                btnDevice1.Visible = true;
                btnDevice2.Visible = false;
            }
            else
            {
                SetControlVisible(btnDevice1, true);
                btnDevice2.Visible = true;
            }

            flpBottom.SuspendLayout();

            if (CountDevices(connectedDevices) > 2)
            {
                Welmero.Device.iPhoneDevice firstDevice = connectedDevices[0];

                btnDevice1.Text = Welmero.CoreFoundation.Common.StringFormat(string.Format(Language.GetString("device_battery_scan_button_connect"), GetDeviceName(firstDevice)), deviceCount, true, true, true);
                SetButtonToolTip(btnDevice1, GetDeviceName(firstDevice));
                SetControlName(btnDevice1, firstDevice.Identifier);
                SetControlTag(btnDevice1, firstDevice);
                btnDevice1.Enabled = CanInstallToDevice(firstDevice);
                SetControlSize(btnDevice1, buttonSize);
                SetButtonBackground(btnDevice1, Welmero.AppUnion.My.Resources.Resources.button_blue);
                btnDevice1.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
                btnDevice1.tbSplit = "^";

                if (Operators.CompareString(GetDeviceModelName(firstDevice), "iPod touch", false) == 0)
                {
                    btnDevice1.tbIconImage = (Image)GetIPadIcon();
                }
                else
                {
                    SetButtonIcon(btnDevice1, Welmero.AppUnion.My.Resources.Resources.PkgInstall_IconiPhone);
                }

                btnDevice1.Click -= new EventHandler(OnDeviceButtonClick);
                AddClickHandler(btnDevice1, new EventHandler(OnDeviceButtonClick));

                btnDevice2.Text = Welmero.CoreFoundation.Common.StringFormat(Language.GetString("ipad_pair_more"), deviceCount, true, true, true);
                SetButtonToolTip(btnDevice2, Language.GetString("ipad_pair_more_tips"));
                btnDevice2.Size = buttonSize;
                btnDevice2.tbBackgroundImage = Welmero.AppUnion.My.Resources.Resources.button_blue;
                SetButtonBackgroundState(btnDevice2, Welmero.Components.ImageState.FourState);
                SetButtonSplit(btnDevice2, "100%");
                SetButtonState(btnDevice2, true);
                SetButtonIcon(btnDevice2, Welmero.AppUnion.My.Resources.Resources.PkgInstall_IconiPhones);
                btnDevice2.Tag = null;
                RemoveClickHandler(btnDevice2, new EventHandler(OnDeviceButtonClick));
                btnDevice2.Click -= new EventHandler(OnAllDevicesButtonClick);
                btnDevice2.Click += new EventHandler(OnAllDevicesButtonClick);
            }
            else
            {
                for (int index = 0; index <= connectedDevices.Count - 1; index++)
                {
                    Welmero.Device.iPhoneDevice device = connectedDevices[index];

                    if (index == 0)
                    {
                        btnDevice1.Text = Welmero.CoreFoundation.Common.StringFormat(string.Format(Language.GetString("btn_text_install_device"), device.DeviceName), deviceCount, true, true, true);
                        btnDevice1.tbToolTip = (string)GetDeviceName(device);
                        SetControlName(btnDevice1, device.Identifier);
                        btnDevice1.Tag = device;
                        SetButtonEnabled(btnDevice1, CanInstallToDevice(device));
                        btnDevice1.Size = buttonSize;
                        SetButtonBackground(btnDevice1, GetBlueButtonImage());
                        btnDevice1.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
                        btnDevice1.tbSplit = "-";

                        if (Operators.CompareString((string)GetDeviceInfo(this, device), "iPad", false) == 0)
                        {
                            btnDevice1.tbIconImage = (Image)GetIPadIcon();
                            btnDevice1.tbIconMouseLeave = Welmero.AppUnion.My.Resources.Resources.PkgInstall_IconiPad;
                        }
                        else
                        {
                            btnDevice1.tbIconImage = (Image)GetIPhoneIcon();
                            btnDevice1.tbIconMouseLeave = Welmero.AppUnion.My.Resources.Resources.PkgInstall_IconiPhone;
                        }

                        btnDevice1.Click -= new EventHandler(OnDeviceButtonClick);
                        AddClickHandler(btnDevice1, new EventHandler(OnDeviceButtonClick));
                    }

                    if (connectedDevices.Count == 2 && index == 1)
                    {
                        btnDevice2.Text = (string)FormatStringWithFlags(string.Format(Language.GetString("btn_text_install_other_device"), GetDeviceName(device)), deviceCount, true, true, true);
                        btnDevice2.tbToolTip = (string)GetDeviceName(device);
                        btnDevice2.Name = device.Identifier;
                        btnDevice2.Tag = device;
                        btnDevice2.Enabled = CanInstallToDevice(device);
                        SetControlSize(btnDevice2, buttonSize);
                        SetButtonBackground(btnDevice2, Welmero.AppUnion.My.Resources.Resources.button_blue);
                        btnDevice2.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
                        btnDevice2.tbSplit = "-";
                        SetButtonState(btnDevice2, false);

                        if (Operators.CompareString(GetDeviceModelName(device), "iPod touch", false) == 0)
                        {
                            SetButtonIcon(btnDevice2, Welmero.AppUnion.My.Resources.Resources.PkgInstall_IconiPad);
                            SetButtonIconMouseLeave(btnDevice2, Welmero.AppUnion.My.Resources.Resources.PkgInstall_IconiPad);
                        }
                        else
                        {
                            SetButtonIcon(btnDevice2, Welmero.AppUnion.My.Resources.Resources.PkgInstall_IconiPhone);
                            SetButtonIconMouseLeave(btnDevice2, Welmero.AppUnion.My.Resources.Resources.PkgInstall_IconiPhone);
                        }

                        btnDevice2.Click -= new EventHandler(OnDeviceButtonClick);
                        RemoveClickHandler(btnDevice2, new EventHandler(OnAllDevicesButtonClick));
                        AddClickHandler(btnDevice2, new EventHandler(OnDeviceButtonClick));
                    }
                }
            }

            ResumeControlLayout(flpBottom);
        }
    }
}
