using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Welmero.Components.My.Resources;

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
                    Welmero.Components.tbDataGridViewProgressCell downloadStartCell = (Welmero.Components.tbDataGridViewProgressCell)GetCellByName(row.Cells, "AppInstallProgressCol");
                    downloadStartCell.tbIsWaiting = true;
                    break;
                case InstallRowState.DOWNLOADING_HALF:
                    Welmero.Components.tbDataGridViewProgressCell downloadHalfCell = (Welmero.Components.tbDataGridViewProgressCell)((DataGridViewCellCollection)GetRowCells(row))["AppInstallProgressCol"];
                    if (downloadHalfCell != null)
                    {
                        downloadHalfCell.tbIsWaiting = false;
                    }

                    break;
                case InstallRowState.DOWNLOADING_ONPROCESSING:
                    Welmero.Components.tbDataGridViewProgressCell downloadingCell = (Welmero.Components.tbDataGridViewProgressCell)GetCellByName(row.Cells, "AppInstallProgressCol");
                    SetIsWaiting(downloadingCell, true);
                    break;
                case InstallRowState.INSTALLING_START:
                    Welmero.Components.tbDataGridViewProgressCell installStartCell = (Welmero.Components.tbDataGridViewProgressCell)(row.Cells["AppInstallProgressCol"]);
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
                    picStatusIcon.Image = (Image)GetInstallSuccessBigImage();
                    return;
                }

                picStatusIcon.Image = Welmero.Components.My.Resources.Resources.ipaInstall_Successed_big;
                ((Label)GetLblInstallDeviceInfo1(this)).Text = (string)FormatMessage(Language.GetString("install_states_ok_bkg"), device.DeviceName, GetDeviceInfo(this, device));
                return;
            }

            picStatusIcon.Image = (Image)GetInstallingIcon();
            RefreshControl(picStatusIcon);
            ((Label)GetInstallDeviceInfoLabel(this)).Text = string.Format(Language.GetString("install_onprocessing"), device.DeviceName, GetDeviceModelName(device));
            SetControlText(lblInstallDeviceInfo1, string.Format(Language.GetString("installfromto"), device.DeviceName, GetDeviceModelName(device)));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void ApplyConnectionChange(object sender, Welmero.Device.ConnectionChangedEventArgs e)
        {
            try
            {
                if (GetConnectionAction(e) == Welmero.Device.DeviceAction.kConnected)
                {
                    connectedDevices.Add(e.Device);
                    RefreshFormDeviceButtons(this);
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

                    RefreshFormDeviceButtons(this);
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
                SetVisible(btnDevice1, false);
                btnDevice2.Visible = false;
            }
            else if (connectedDevices.Count == 1)
            {
                btnDevice1.Visible = true;
                btnDevice2.Visible = false;
            }
            else
            {
                SetVisible(btnDevice1, true);
                btnDevice2.Visible = true;
            }

            flpBottom.SuspendLayout();

            if (CountDevices(connectedDevices) > 2)
            {
                Welmero.Device.iPhoneDevice firstDevice = connectedDevices[0];

                btnDevice1.Text = Welmero.CoreFoundation.Common.StringFormat(string.Format(Language.GetString("device_battery_scan_button_connect"), GetDeviceName(firstDevice)), deviceCount, true, true, true);
                SetToolTip(btnDevice1, GetDeviceName(firstDevice));
                SetControlName(btnDevice1, firstDevice.Identifier);
                SetControlTag(btnDevice1, firstDevice);
                btnDevice1.Enabled = CanInstallToDevice(firstDevice);
                SetControlSize(btnDevice1, buttonSize);
                SetBackgroundImage(btnDevice1, Welmero.Components.My.Resources.Resources.button_blue);
                btnDevice1.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
                btnDevice1.tbSplit = "^";

                if (Operators.CompareString(GetDeviceModelName(firstDevice), "iPod touch", false) == 0)
                {
                    btnDevice1.tbIconImage = (Image)GetIPadIcon();
                }
                else
                {
                    SetIconImage(btnDevice1, Welmero.Components.My.Resources.Resources.PkgInstall_IconiPhone);
                }

                btnDevice1.Click -= new EventHandler(OnDeviceButtonClick);
                AddControlClickHandler(btnDevice1, new EventHandler(OnDeviceButtonClick));

                btnDevice2.Text = Welmero.CoreFoundation.Common.StringFormat(Language.GetString("ipad_pair_more"), deviceCount, true, true, true);
                SetToolTip(btnDevice2, Language.GetString("ipad_pair_more_tips"));
                btnDevice2.Size = buttonSize;
                btnDevice2.tbBackgroundImage = Welmero.Components.My.Resources.Resources.button_blue;
                SetBackgroundImageState(btnDevice2, Welmero.Components.ImageState.FourState);
                SetSplit(btnDevice2, "100%");
                SetIconMore(btnDevice2, true);
                SetIconImage(btnDevice2, Welmero.Components.My.Resources.Resources.PkgInstall_IconiPhones);
                btnDevice2.Tag = null;
                RemoveClickHandler(btnDevice2, new EventHandler(OnDeviceButtonClick));
                btnDevice2.Click -= new EventHandler(BuildDeviceMenu);
                btnDevice2.Click += new EventHandler(BuildDeviceMenu);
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
                        SetBackgroundImage(btnDevice1, GetBlueButtonImage());
                        btnDevice1.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
                        btnDevice1.tbSplit = "-";

                        if (Operators.CompareString((string)GetDeviceInfo(this, device), "iPad", false) == 0)
                        {
                            btnDevice1.tbIconImage = (Image)GetIPadIcon();
                            btnDevice1.tbIconMouseLeave = Welmero.Components.My.Resources.Resources.PkgInstall_IconiPad;
                        }
                        else
                        {
                            btnDevice1.tbIconImage = (Image)GetIPhoneInstallIcon();
                            btnDevice1.tbIconMouseLeave = Welmero.Components.My.Resources.Resources.PkgInstall_IconiPhone;
                        }

                        btnDevice1.Click -= new EventHandler(OnDeviceButtonClick);
                        AddControlClickHandler(btnDevice1, new EventHandler(OnDeviceButtonClick));
                    }

                    if (connectedDevices.Count == 2 && index == 1)
                    {
                        btnDevice2.Text = (string)FormatStringWithFlags(string.Format(Language.GetString("btn_text_install_other_device"), GetDeviceName(device)), deviceCount, true, true, true);
                        btnDevice2.tbToolTip = (string)GetDeviceName(device);
                        btnDevice2.Name = device.Identifier;
                        btnDevice2.Tag = device;
                        btnDevice2.Enabled = CanInstallToDevice(device);
                        SetControlSize(btnDevice2, buttonSize);
                        SetBackgroundImage(btnDevice2, Welmero.Components.My.Resources.Resources.button_blue);
                        btnDevice2.tbBackgroundImageState = Welmero.Components.ImageState.FourState;
                        btnDevice2.tbSplit = "-";
                        SetIconMore(btnDevice2, false);

                        if (Operators.CompareString(GetDeviceModelName(device), "iPod touch", false) == 0)
                        {
                            SetIconImage(btnDevice2, Welmero.Components.My.Resources.Resources.PkgInstall_IconiPad);
                            SetIconMouseLeaveImage(btnDevice2, Welmero.Components.My.Resources.Resources.PkgInstall_IconiPad);
                        }
                        else
                        {
                            SetIconImage(btnDevice2, Welmero.Components.My.Resources.Resources.PkgInstall_IconiPhone);
                            SetIconMouseLeaveImage(btnDevice2, Welmero.Components.My.Resources.Resources.PkgInstall_IconiPhone);
                        }

                        btnDevice2.Click -= new EventHandler(OnDeviceButtonClick);
                        RemoveClickHandler(btnDevice2, new EventHandler(BuildDeviceMenu));
                        AddControlClickHandler(btnDevice2, new EventHandler(OnDeviceButtonClick));
                    }
                }
            }

            ResumeControlLayout(flpBottom);
        }
    }
}
