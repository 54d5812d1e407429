/*
 * Installs the packages listed in the grid rows onto connected devices on background threads, and
 * reports progress back on the UI thread. StartInstallThread drains the queue of pending devices,
 * installing every grid row on each one. Once that worker has finished, QueueRowForInstall sends
 * rows added later to the current device on a second thread. Device callbacks find the row being
 * installed through selectedRowIndex and update its cells, the status labels and the progress
 * bars. The fields workerDone, lastProgress, filesCopied and totalFiles are shared by the workers
 * and the callbacks.
 */
using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Welmero.Components;
using Welmero.CoreFoundation;
using Welmero.Device;

namespace Welmero.AppUnion
{
	public partial class PkgInfoForm : tbBaseGuiForm
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnHelpLinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			// The target passed to OpenExplorer comes from the string lookup table, not from the
			// clicked link.
			Welmero.CoreFoundation.Common.OpenExplorer(ResourceStrings.StringLookup.GetString(10798));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void LayoutInstallControls(object sender, EventArgs e)
		{
			Control headerControl = (Control)GetHelpLabel(this);
			headerControl.Location = new Point(checked(((Control)GetMinimizeButton(this)).Left - lblHelp.Width - 10), 9);
			picHelp.Location = new Point(checked(lblHelp.Left - picHelp.Width + 2), 5);
			lblHome.Location = new Point(checked(picHelp.Left - lblHome.Width - 20), ((Control)GetHelpLabel(this)).Top);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void StartInstallThread()
		{
			// Only one install worker runs at a time. A new thread is created only when none
			// exists or the last one has stopped, so calls made during a running install do
			// nothing.
			if (installThread == null || installThread.ThreadState == ThreadState.Stopped) {
				installThread = new Thread(InstallDevices);
				Thread workerThread = installThread;
				// As a background thread, the worker does not keep the process alive after the
				// form's application exits.
				workerThread.IsBackground = true;
				workerThread.Start();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void InstallDevices()
		{
			// QueueRowForInstall reads this flag and ignores new rows until the device loop has
			// finished.
			workerDone = false;
			SetFormButtonsEnabled(this, false);
			try {
				try {
					while (pendingDevices.Count > 0) {
						Welmero.Device.iPhoneDevice device = pendingDevices.Dequeue();
						currentDevice = device;
						if (device == null || !device.IsConnected) {
							continue;
						}
						ProcessDevice(this, device);
						activeDevice = device;
						// Devices that fail the form check are skipped, but they remain
						// currentDevice and activeDevice.
						if (!IsFormValid(this)) {
							continue;
						}
						ResetInstallProgress();
						UpdateInstallStatus(device, false);
						bool succeeded = true;
						foreach (DataGridViewRow row in packageGrid.Rows) {
							succeeded = InstallPackageToDevice(row, device);
						}
						if (succeeded) {
							// Identifiers of devices whose install succeeded are recorded in
							// installedIdentifiers.
							installedIdentifiers.Add(device.Identifier);
						}
						UpdateInstallStatus(device, true);
					}
				} catch (Exception ex) {
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
				}
			} finally {
				// The finally block re-enables the buttons even when the loop throws.
				SetButtonsEnabled(true);
			}
			workerDone = true;
			RefreshFormDeviceButtons(this);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool InstallPackageToDevice(DataGridViewRow dataGridViewRow, Welmero.Device.iPhoneDevice iPhoneDevice)
		{
			bool succeeded = true;
			// Stored before any early return, so the status and transfer callbacks update this
			// row.
			selectedRowIndex = dataGridViewRow.Index;
			// A row with no PackageInfo tag, or with an empty package path, is skipped and counts
			// as success.
			if (dataGridViewRow.Tag == null) {
				return succeeded;
			}
			Welmero.CoreFoundation.PackageInfo packageInfo = (Welmero.CoreFoundation.PackageInfo)dataGridViewRow.Tag;
			if (packageInfo.PackagePath.Length <= 0) {
				return succeeded;
			}
			string failureMessage = "";
			if (packageInfo.Identifier.Length > 0) {
				if (!MatchesDeviceFamily(currentPackage.UIDeviceFamily, iPhoneDevice)) {
					failureMessage = (string)FormatText(Language.GetString(ResourceStrings.StringLookup.GetString(10864)), GetDeviceFamilyName(currentPackage.UIDeviceFamily));
				}
				// When both checks fail, this minimum OS message replaces the device family
				// message, because it is assigned second.
				if (Operators.ConditionalCompareObjectEqual(ResolveDeviceValue(this, currentPackage.MinimumOSVersion, iPhoneDevice), (object)false, false)) {
					failureMessage = string.Format(Language.GetString(ResourceStrings.StringLookup.GetString(10944)), (object)currentPackage.MinimumOSVersion);
				}
			}
			Welmero.Components.tbDataGridViewProgressCell tbDataGridViewProgressCell = (Welmero.Components.tbDataGridViewProgressCell)dataGridViewRow.Cells[ResourceStrings.StringLookup.GetString(11028)];
			if (failureMessage.Length > 0) {
				// The grid and labels belong to the UI thread, so the failure display runs through
				// Invoke when called from a worker.
				MethodInvoker showFailure = delegate {
					if (tbDataGridViewProgressCell.tbIsWaiting) {
						tbDataGridViewProgressCell.tbIsWaiting = false;
					}
					tbDataGridViewProgressCell.tbInstallFailedText = failureMessage;
					tbDataGridViewProgressCell.ToolTipText = failureMessage;
					dataGridViewRow.Cells[ResourceStrings.StringLookup.GetString(11068)].Value = GetInstallErrorIcon();
					this.lblInstallDeviceInfo1.Text = failureMessage;
					this.lblInstallDeviceInfo1.Refresh();
					this.lblInstallMessageRight.Text = "";
				};
				if (this.InvokeRequired) {
					Invoke(showFailure);
				} else {
					showFailure();
				}
				// Any rejected package turns off auto close, so the error stays on screen.
				autoCloseEnabled = false;
				return false;
			}
			tbDataGridViewProgressCell.ToolTipText = "";
			// InstallApplication reports its stages through OnInstallApplicationStatus and its
			// byte progress through OnDataTransferProgress. Its return value becomes the row's
			// result.
			succeeded = iPhoneDevice.InstallApplication(packageInfo.PackagePath, new InstallApplicationEventHandler(OnInstallApplicationStatus), new DataTransferEventHandler(OnDataTransferProgress));
			return succeeded;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void QueueRowForInstall()
		{
			if (!workerDone) {
				return;
			}
			// Takes the last grid row, which is taken to be the row just added.
			DataGridViewRow row = packageGrid.Rows[checked(packageGrid.Rows.Count - 1)];
			rowQueue.Enqueue(row);
			if (rowThread == null || rowThread.ThreadState == ThreadState.Stopped) {
				rowThread = new Thread(InstallQueuedRows);
				Thread rowWorkerThread = rowThread;
				rowWorkerThread.IsBackground = true;
				rowWorkerThread.Start();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void InstallQueuedRows()
		{
			SetButtonsEnabled(false);
			try {
				try {
					Welmero.Device.iPhoneDevice device = currentDevice;
					if (device != null && device.IsConnected) {
						HandleDevice(device);
						activeDevice = device;
						// This early return still runs the finally block that re-enables the
						// buttons, but it skips RefreshFormDeviceButtons.
						if (!CheckFormValid()) {
							return;
						}
						UpdateInstallStatus(device, false);
						bool succeeded = true;
						while (rowQueue.Count > 0) {
							DataGridViewRow row = rowQueue.Dequeue();
							succeeded = InstallPackageToDevice(row, device);
						}
						if (succeeded) {
							installedIdentifiers.Add(device.Identifier);
						}
						UpdateInstallStatus(device, true);
					}
				} catch (Exception ex) {
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
				}
			} finally {
				SetButtonsEnabled(true);
			}
			RefreshFormDeviceButtons(this);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnInstallApplicationStatus(object sender, InstallApplicationEventArgs e)
		{
			if (this.InvokeRequired) {
				// Re-enters this handler on the UI thread with the same arguments, then returns,
				// so the code below always runs on the UI thread.
				Invoke(new InstallStatusHandler(OnInstallApplicationStatus), new object[] {
					sender,
					e
				});
				return;
			}
			DataGridViewRow dataGridViewRow = packageGrid.Rows[selectedRowIndex];
			if (dataGridViewRow == null) {
				return;
			}
			this.Text = string.Format(Language.GetString(ResourceStrings.StringLookup.GetString(11086)), dataGridViewRow.Cells[ResourceStrings.StringLookup.GetString(11186)].Value, (object)packageGrid.Rows.Count);
			// Stage codes 1 to 5 map to uploading, extracting, installing, succeeded and failed.
			// Any other value only updates the window title.
			switch ((int)GetInstallProgress(e)) {
				case 1:
					UpdateDeviceProgressCell(InstallRowState.Uploading, null, dataGridViewRow, "");
					((Label)GetLblInstallMessageRight(this)).Text = string.Concat(Language.GetString(ResourceStrings.StringLookup.GetString(11212)), (string)FormatText(ResourceStrings.StringLookup.GetString(11266), Language.GetString(ResourceStrings.StringLookup.GetString(11280))));
					((Control)GetPbProgress(this)).SendToBack();
					break;
				case 2:
					UpdateDeviceProgressCell(InstallRowState.Extracting, null, dataGridViewRow, "");
					lblInstallMessageRight.Text = (string)ConcatStrings(Language.GetString(ResourceStrings.StringLookup.GetString(11354)), FormatText(ResourceStrings.StringLookup.GetString(11424), Language.GetString(ResourceStrings.StringLookup.GetString(11438))));
					((Control)GetPbProgress(this)).SendToBack();
					break;
				case 3:
					UpdateDeviceProgressCell(InstallRowState.Installing, null, dataGridViewRow, "");
					((Label)GetLblInstallMessageRight(this)).Text = (string)ConcatStrings(Language.GetString(ResourceStrings.StringLookup.GetString(11512)), FormatText(ResourceStrings.StringLookup.GetString(11576), Language.GetString(ResourceStrings.StringLookup.GetString(11590))));
					// Only the installing stage brings pbProgress to the front. Every other stage
					// sends it back.
					pbProgress.BringToFront();
					pbProgress.Refresh();
					break;
				case 4:
					UpdateDeviceProgressCell(InstallRowState.Succeeded, null, dataGridViewRow, "");
					dataGridViewRow.Cells[ResourceStrings.StringLookup.GetString(11664)].Value = GetInstallSuccessIcon();
					((Label)GetLblInstallMessageRight(this)).Text = Language.GetString(ResourceStrings.StringLookup.GetString(11682));
					((Welmero.Components.tbProgressBar)GetPbOneIPAProcess(this)).Value = 100L;
					pbProgress.SendToBack();
					break;
				case 5:
					// A failed install turns off auto close, just as a pre-install check failure
					// does.
					autoCloseEnabled = false;
					string errorMessage = string.Concat(Language.GetString(ResourceStrings.StringLookup.GetString(11756)), Language.GetString(ResourceStrings.StringLookup.GetString(11828)), e.LastErrMsg);
					UpdateDeviceProgressCell(InstallRowState.Failed, null, dataGridViewRow, errorMessage);
					dataGridViewRow.Cells[ResourceStrings.StringLookup.GetString(11870)].Value = Welmero.Components.My.Resources.Resources.PkgInstall_installError;
					Welmero.Components.tbDataGridViewProgressCell tbDataGridViewProgressCell = (Welmero.Components.tbDataGridViewProgressCell)dataGridViewRow.Cells[ResourceStrings.StringLookup.GetString(11888)];
					tbDataGridViewProgressCell.tbIsWaiting = false;
					tbDataGridViewProgressCell.tbInstallFailedText = errorMessage;
					tbDataGridViewProgressCell.ToolTipText = errorMessage;
					((Control)GetLblInstallDeviceInfo1(this)).Text = errorMessage;
					((Label)GetLblInstallMessageRight(this)).Text = "";
					this.picStatusIcon.Image = (Image)Welmero.Components.My.Resources.Resources.ipaInstall_installError_big;
					pbProgress.SendToBack();
					break;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnDataTransferProgress(Welmero.Device.DataTransferEventArgs e)
		{
			if (this.InvokeRequired) {
				Invoke(new DataTransferHandler(OnDataTransferProgress), new object[1] {
					e
				});
				return;
			}
			DataGridView grid = packageGrid;
			if (grid == null) {
				return;
			}
			DataGridViewRow dataGridViewRow = grid.Rows[selectedRowIndex];
			if (dataGridViewRow == null) {
				return;
			}
			// Starts from the last reported value, so a transfer event that matches the text check
			// but did not succeed changes nothing.
			int percent = lastProgress;
			// Paths that contain the looked-up marker are measured by files copied out of a folder
			// total. All other transfers are measured by bytes.
			if (ContainsText(e.FileOnPC.ToLower(), ResourceStrings.StringLookup.GetString(11928))) {
				if (IsTransferSuccessful(e)) {
					filesCopied = checked(filesCopied + 1);
					if (totalFiles == 0) {
						// Counted once per package, the first time totalFiles is 0. The folder is
						// the first position+3 characters of the path. For example, a last match
						// at position 20 keeps 23 characters.
						int position = Microsoft.VisualBasic.Strings.InStrRev(e.FileOnPC, ResourceStrings.StringLookup.GetString(11942), -1, Microsoft.VisualBasic.CompareMethod.Binary);
						if (position > 0) {
							string appFolder = Microsoft.VisualBasic.Strings.Mid(e.FileOnPC, 1, checked(position + 3));
							totalFiles = App.MyServices.MyProject.Computer.FileSystem.GetFiles(appFolder, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, new string[0]).Count;
						}
					}
					if (totalFiles != 0) {
						// For example, 30 of 120 files gives 3000/120 = 25. With no files counted
						// the result is 0, which avoids dividing by zero.
						percent = checked(filesCopied * 100) / totalFiles;
					} else {
						percent = 0;
					}
				}
			} else if (e.FileSize != 0L) {
				// For example, 5,000,000 of 20,000,000 bytes gives 25. A zero file size gives 0.
				percent = checked((int)(GetTransferSize(e) * 100L / e.FileSize));
			} else {
				percent = 0;
			}
			// The row and the bar are updated only when the percentage changes, which avoids
			// repainting for every chunk.
			if (lastProgress != percent) {
				ShowRowInstallError(dataGridViewRow, percent, "");
				lastProgress = percent;
				this.pbOneIPAProcess.Value = percent;
			}
			if (percent < 100) {
				return;
			}
			// At 100 or above the row is called again with -1.
			ShowRowInstallError(dataGridViewRow, -1, "");
		}
	}
}
