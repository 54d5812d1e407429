/*
 * Fills the package details form from a PackageInfo and adjusts the form around it:
 * ShowPackageInfo writes the package's fields to a compact label set or to both label sets, with
 * GetDeviceFamilyName turning the family value into text. ApplyFormLayout picks which table row is
 * visible for one package or several. Device checks (MatchesDeviceFamily, IsVersionMatch,
 * GetDeviceModelName) test a connected device against a package, and IsPackageListed scans the
 * grid rows' Tag values for a path. SetButtonsEnabled can be called from any thread and also
 * starts or stops the auto-close countdown that the timer and countdown label show.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Welmero;
using Welmero.AppUnion;
using Welmero.Components;
using Welmero.CoreFoundation;
using Welmero.Device;

namespace Welmero.AppUnion
{
	public partial class PkgInfoForm : Welmero.Components.tbBaseGuiForm
	{
		/// <summary>
		/// Set by ShowPackageInfo on every call, including to null when it is passed null.
		/// </summary>
		private Welmero.CoreFoundation.PackageInfo currentPackage;

		/// <summary>
		/// Only its Count is read here: zero devices puts the loading indicator in front.
		/// </summary>
		private List<Welmero.Device.iPhoneDevice> connectedDevices;

		/// <summary>
		/// Each row that has a Tag holds a PackageInfo in it; IsPackageListed skips rows whose Tag
		/// is null.
		/// </summary>
		private tbDataGridView packageGrid;

		/// <summary>
		/// Seconds left before the form closes itself; reset to 5 whenever the buttons are enabled
		/// with auto-close on.
		/// </summary>
		private int closeCountdown;

		/// <summary>
		/// When false, enabling the buttons only clears the countdown label and does not start
		/// TimerCloseForm.
		/// </summary>
		private bool autoCloseEnabled;

		internal virtual Welmero.Components.tbPictureBox pic_iconLarge { get; set; }

		internal virtual System.Windows.Forms.TableLayoutPanel TableLayoutPanel1 { get; set; }

		internal virtual System.Windows.Forms.Label labIPAName { get; set; }

		internal virtual System.Windows.Forms.PictureBox pic_iconSmall { get; set; }

		internal virtual System.Windows.Forms.Label lblVersionValue { get; set; }

		internal virtual System.Windows.Forms.Label lblTypeValue { get; set; }

		internal virtual System.Windows.Forms.Label lblSizeValue { get; set; }

		internal virtual System.Windows.Forms.Label lblMinOSVersionValue { get; set; }

		internal virtual System.Windows.Forms.Label lblDeviceTypeValue { get; set; }

		internal virtual System.Windows.Forms.Label lblByerValue { get; set; }

		internal virtual System.Windows.Forms.Label lblMinOSVersionValue1 { get; set; }

		internal virtual System.Windows.Forms.Label lblByerValue1 { get; set; }

		internal virtual System.Windows.Forms.Label lblTypeValue1 { get; set; }

		internal virtual System.Windows.Forms.Label lblVersionValue1 { get; set; }

		internal virtual System.Windows.Forms.Label labIPAName1 { get; set; }

		internal virtual System.Windows.Forms.PictureBox pbLoadingDevice { get; set; }

		internal virtual System.Windows.Forms.Label lblLoadingDevice { get; set; }

		internal virtual Welmero.Components.tbButton btnDevice2 { get; set; }

		internal virtual System.Windows.Forms.Label lblClostTime { get; set; }

		internal virtual System.Windows.Forms.Timer TimerCloseForm { get; set; }

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ShowPackageInfo(Welmero.CoreFoundation.PackageInfo package, bool compact = false)
		{
			// Stored before the null check, so a null package clears currentPackage but leaves
			// every label showing its previous text.
			currentPackage = package;
			if (currentPackage == null)
			{
				return;
			}
			// Compact mode fills only the small label set; the full mode below fills the large set
			// and then the small set too.
			if (compact)
			{
				pic_iconSmall.Image = currentPackage.AppIconOriginal;
				labIPAName.Text = currentPackage.Name;
				lblVersionValue.Text = currentPackage.Version;
				lblSizeValue.Text = currentPackage.FileSizeDisplay;
				lblTypeValue.Text = currentPackage.Genre;
				lblArtistNameValue.Text = currentPackage.ArtistName;
				lblByerValue.Text = currentPackage.AppleId;
				lblDeviceTypeValue.Text = GetDeviceFamilyName(currentPackage.UIDeviceFamily);
				lblMinOSVersionValue.Text = Conversions.ToString(Operators.ConcatenateObject(Language.GetString("minOSVersion:"), currentPackage.MinimumOSVersion));
				return;
			}
			// The large icon prefers the iTunes artwork and falls back to the original app icon
			// when there is none.
			pic_iconLarge.Image = (Image)((currentPackage.iTunesArtwork != null) ? ((object)currentPackage.iTunesArtwork) : ((object)currentPackage.AppIconOriginal));
			labIPAName1.Text = currentPackage.Name;
			lblVersionValue1.Text = currentPackage.Version;
			lblSizeValue1.Text = currentPackage.FileSizeDisplay;
			lblTypeValue1.Text = currentPackage.Genre;
			lblArtistNameValue1.Text = currentPackage.ArtistName;
			lblByerValue1.Text = currentPackage.AppleId;
			lblDeviceTypeValue1.Text = GetDeviceFamilyName(currentPackage.UIDeviceFamily);
			lblMinOSVersionValue1.Text = string.Format(Language.GetString("最低系统要求：{0}"), currentPackage.MinimumOSVersion);
			pic_iconSmall.Image = currentPackage.AppIconOriginal;
			labIPAName.Text = currentPackage.Name;
			lblVersionValue.Text = currentPackage.Version;
			lblSizeValue.Text = currentPackage.FileSizeDisplay;
			lblTypeValue.Text = currentPackage.Genre;
			lblArtistNameValue.Text = currentPackage.ArtistName;
			lblByerValue.Text = currentPackage.AppleId;
			lblDeviceTypeValue.Text = GetDeviceFamilyName(currentPackage.UIDeviceFamily);
			lblMinOSVersionValue.Text = string.Format(Language.GetString("{0},最低系统要求："), currentPackage.MinimumOSVersion);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string GetDeviceFamilyName(Welmero.CoreFoundation.UIDeviceFamily family)
		{
			string result = "";
			// Any family value not listed leaves the result as the empty string.
			switch (family)
			{
			case Welmero.CoreFoundation.UIDeviceFamily.Unknown:
				result = Language.GetString("应用程序必须使用iPhone 4。");
				break;
			case Welmero.CoreFoundation.UIDeviceFamily.Universal:
				result = global::ResourceStrings.StringLookup.p18xvyBBA(13382);
				break;
			case Welmero.CoreFoundation.UIDeviceFamily.iPhoneOrPod:
				result = "iPhone";
				break;
			case Welmero.CoreFoundation.UIDeviceFamily.iPad:
				result = "iPad";
				break;
			}
			return result;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string GetDeviceModelName(Welmero.Device.iPhoneDevice device)
		{
			string result = "";
			// Lowercased before the prefix tests, so "iPad8,1" gives "ipad", and anything not
			// starting with iphone or ipad, such as an iPod, gives "other".
			string productType = device.ProductType.ToLower();
			if (productType.StartsWith("iphone"))
			{
				result = "iphone";
			}
			else if (productType.StartsWith("ipad"))
			{
				result = "ipad";
			}
			else
			{
				result = "other";
			}
			return result;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string GetDisplayName(Welmero.CoreFoundation.PackageInfo package)
		{
			string result = "";
			// A blank or whitespace-only name falls back to the package file name without
			// extension; e.g. Name "" and PackagePath "C:\apps\Game.ipa" with version 1.2 give
			// "Game" followed by the localized version suffix built from 1.2.
			if (package.Name.Trim().Length > 0)
			{
				result = package.Name;
			}
			else
			{
				result = Path.GetFileNameWithoutExtension(package.PackagePath);
			}
			result = result + string.Format("({0}版本)", package.Version);
			return result;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private string BrowseForITunesPath()
		{
			string result = "";
			// Registry lookup comes first; any exception in it is caught and discarded, leaving
			// result empty so the fallbacks run.
			try
			{
				Microsoft.Win32.RegistryKey sharedKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Apple Inc.\\Apple Mobile Device Support\\Shared", true);
				string[] subKeyNames = sharedKey.GetSubKeyNames();
				for (int index = 0; index < subKeyNames.Length; index++)
				{
					Microsoft.Win32.RegistryKey registryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software/Microsoft/Windows/CurrentVersion/App Paths/iTunes.exe" + subKeyNames[index], true);
					if (Operators.ConditionalCompareObjectEqual(registryKey.GetValue("AuthorizedUser"), "SYSTEM", false))
					{
						result = Conversions.ToString(Operators.ConcatenateObject(registryKey.GetValue("Path"), "/iTunes.exe"));
						break;
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
			// Second source: the path from GetiTunesExeFilePath, used when the registry gave no
			// existing file.
			if (!System.IO.File.Exists(result))
			{
				result = GetiTunesExeFilePath();
			}
			// Returned without asking only when the file exists and its name ends in itunes.exe,
			// compared case-insensitively.
			if (System.IO.File.Exists(result) && result.ToLower().EndsWith("itunes.exe"))
			{
				return result;
			}
			OpenFileDialog openFileDialog = new OpenFileDialog();
			openFileDialog.Title = string.Format("请选择{0}可执行文件!", Language.GetString("此电脑上的iTunes"));
			openFileDialog.Multiselect = false;
			// If the dialog is cancelled, result keeps whatever the earlier steps left, which may
			// be empty or a path that does not exist; a file picked here is not checked for its
			// name.
			if (openFileDialog.ShowDialog() == DialogResult.OK)
			{
				result = openFileDialog.FileName;
			}
			return result;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool MatchesDeviceFamily(Welmero.CoreFoundation.UIDeviceFamily family, Welmero.Device.iPhoneDevice device)
		{
			string productType = device.ProductType.ToLower();
			// Fails only for an iPad-only package on a device whose product type does not start
			// with "ipad"; e.g. family iPad with "iPhone10,3" gives false, while a Universal
			// package matches any device.
			return productType.StartsWith("ipad") || family != Welmero.CoreFoundation.UIDeviceFamily.iPad;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private object IsVersionMatch(string minimumVersion, Welmero.Device.iPhoneDevice device)
		{
			string deviceVersion = "";
			// An empty minimum version, a null device, or a device with an empty ProductVersion
			// all count as a match.
			if (minimumVersion.Length == 0)
			{
				return true;
			}
			if (device != null)
			{
				deviceVersion = device.ProductVersion;
			}
			if (deviceVersion.Length == 0)
			{
				return true;
			}
			if (Operators.CompareString(minimumVersion, deviceVersion, false) == 0)
			{
				return true;
			}
			// Otherwise it matches only when the string returned by VersionCompare.CompareVersion
			// for the two versions equals the device version.
			return Operators.CompareString((string)VersionCompare.CompareVersion(minimumVersion, deviceVersion), deviceVersion, false) == 0;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ApplyFormLayout(FormShowType showType)
		{
			// The single-package cases show row 0 and hide row 1; MultIPA does the reverse. Any
			// other value leaves the current layout unchanged.
			switch (showType)
			{
			case FormShowType.OneIPANoInstall:
				this.Height = 370;
				TableLayoutPanel1.RowStyles[0].SizeType = SizeType.Absolute;
				TableLayoutPanel1.RowStyles[0].Height = 240f;
				TableLayoutPanel1.RowStyles[1].SizeType = SizeType.Absolute;
				TableLayoutPanel1.RowStyles[1].Height = 0f;
				TableLayoutPanel1.Height = 295;
				break;
			case FormShowType.OneIPAInstalling:
				this.Height = 430;
				TableLayoutPanel1.RowStyles[0].SizeType = SizeType.Absolute;
				TableLayoutPanel1.RowStyles[0].Height = 300f;
				TableLayoutPanel1.RowStyles[1].SizeType = SizeType.Absolute;
				TableLayoutPanel1.RowStyles[1].Height = 0f;
				TableLayoutPanel1.Height = 355;
				break;
			case FormShowType.MultIPA:
				this.Height = 430;
				TableLayoutPanel1.RowStyles[0].SizeType = SizeType.Absolute;
				TableLayoutPanel1.RowStyles[0].Height = 0f;
				TableLayoutPanel1.RowStyles[1].SizeType = SizeType.Absolute;
				TableLayoutPanel1.RowStyles[1].Height = 300f;
				TableLayoutPanel1.Height = 355;
				break;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private bool IsPackageListed(string packagePath)
		{
			bool result = false;
			foreach (DataGridViewRow dataGridViewRow in packageGrid.Rows)
			{
				if (dataGridViewRow.Tag == null)
				{
					continue;
				}
				Welmero.CoreFoundation.PackageInfo packageInfo = (Welmero.CoreFoundation.PackageInfo)dataGridViewRow.Tag;
				// The stored path is the file ExistingPath found for the path given; the scan stops at the first match.
				if (Operators.CompareString(packageInfo.PackagePath, ExistingPath(packagePath), false) == 0)
				{
					result = true;
					break;
				}
			}
			return result;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void UpdateLoadingIndicator()
		{
			// With no devices, the indicator is raised and Refresh repaints at once so it shows
			// before later work on this thread.
			if (connectedDevices.Count <= 0)
			{
				pbLoadingDevice.BringToFront();
				lblLoadingDevice.BringToFront();
				this.Refresh();
			}
			else
			{
				pbLoadingDevice.SendToBack();
				lblLoadingDevice.SendToBack();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void SetButtonsEnabled(bool enabled)
		{
			// Called from a worker thread, the call is re-sent to the UI thread through Invoke,
			// and that thread then runs the body below.
			if (this.InvokeRequired)
			{
				this.Invoke(new SetButtonsEnabledHandler(SetButtonsEnabled), new object[1]
				{
					enabled
				});
				return;
			}
			btn_close.Enabled = enabled;
			if (enabled)
			{
				// On enable, each device button gets its state from CanInstallToDevice for the
				// device stored in its Tag, not simply true.
				btnDevice1.Enabled = CanInstallToDevice((Welmero.Device.iPhoneDevice)btnDevice1.Tag);
				btnDevice2.Enabled = CanInstallToDevice((Welmero.Device.iPhoneDevice)btnDevice2.Tag);
			}
			else
			{
				btnDevice1.Enabled = enabled;
				btnDevice2.Enabled = enabled;
			}
			// Disabling always stops the close timer and blanks the countdown text, so a countdown
			// never runs while the buttons are off.
			if (!enabled)
			{
				lblClostTime.Text = "";
				TimerCloseForm.Stop();
			}
			else if (!autoCloseEnabled)
			{
				lblClostTime.Text = "";
			}
			else
			{
				// Enabling with auto-close on restarts the countdown at 5 and shows it right away
				// in the label.
				TimerCloseForm.Start();
				closeCountdown = 5;
				lblClostTime.Text = string.Format(Language.GetString("{0}秒后自动关闭窗口"), closeCountdown);
			}
		}
	}
}
