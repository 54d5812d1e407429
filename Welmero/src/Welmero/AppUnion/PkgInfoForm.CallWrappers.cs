using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;

using Welmero.Components;
using Welmero.CoreFoundation;
using Welmero.Device;

namespace Welmero.AppUnion
{
	public partial class PkgInfoForm: tbBaseGuiForm
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetRegistryValue(object a, object b, object e, RegistryValueKind f)
		{
			((RegistryKey) a).SetValue((string) b, e, f);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetExecutablePath()
		{
			return Application.ExecutablePath;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetRegistryDefaultValue(object a, object b, object e)
		{
			((RegistryKey) a).SetValue((string) b, e);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetStringLength(object a)
		{
			return ((string) a).Length;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object SplitString(object a, object b)
		{
			return ((string) a).Split((char[]) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool FileExists(object a)
		{
			return System.IO.File.Exists((string) a);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CreateRegistrySubKey(object a, object b)
		{
			return ((RegistryKey) a).CreateSubKey((string) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLocalizedString(object a, object b)
		{
			return ((LanguageInterface) a).GetString((string) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetProjectError(object a)
		{
			ProjectData.SetProjectError((Exception) a);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetExceptionMessage(object a)
		{
			return ((Exception) a).Message;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConcatThreeStrings(object a, object b, object e)
		{
			return string.Concat((string) a, (string) b, (string) e);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static DialogResult ShowMessageBox(object a, object b, MessageBoxButtons e, MessageBoxIcon f)
		{
			return MessageBox.Show((string) a, (string) b, e, f);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ClearProjectError()
		{
			ProjectData.ClearProjectError();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddFormLoadHandler(object a, object b)
		{
			((Form) a).Load += (EventHandler) b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void InvokeFormInit(object a)
		{
			((PkgInfoForm) a).InitForm();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCurrentCulture()
		{
			return System.Globalization.CultureInfo.CurrentCulture;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ReadIniSectionKey(object a, object b, object e)
		{
			return IniClass.GetIniSectionKey((string) a, (string) b, (string) e);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ShowFormType(object a, FormShowType b)
		{
			((PkgInfoForm) a).ApplyFormLayout(b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RunDeferredSetup(object a)
		{
			((PkgInfoForm) a).NotifyRunningInstance();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ApplyBaseInterface(object a)
		{
			((tbBaseForm) a).SetInterface();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLinkLabelText(object a, object b)
		{
			((LinkLabel) a).Text = (string) b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetButtonText2(object a, object b)
		{
			((tbButton) a).Text = (string) b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConcatTwoStrings(object a, object b)
		{
			return string.Concat((string) a, (string) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WaitSeconds(double a)
		{
			Utility.WaitSeconds(a);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetApplication()
		{
			return ApplicationHost.App;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetAssemblyName(object a)
		{
			return ((Microsoft.VisualBasic.ApplicationServices.AssemblyInfo) a).AssemblyName;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static IntPtr GetProcessMainWindowHandle(object a)
		{
			return ((Process) a).MainWindowHandle;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object TrimString(object a)
		{
			return ((string) a).Trim();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetEncodingBytes(object a, object b)
		{
			return ((Encoding) a).GetBytes((string) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static IntPtr IntToIntPtr(int a)
		{
			return (IntPtr) a;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ActivateForm(object a)
		{
			((Form) a).Activate();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool ContainsPackage(object a, object b)
		{
			return ((PkgInfoForm) a).IsPackageListed((string) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object LookupPackage(object a, object b)
		{
			return ((PkgInfoForm) a).FindPackage((string) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ToLowerString(object a)
		{
			return ((string) a).ToLower();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void StartListeningForDevices(object a)
		{
			((PkgInfoForm) a).StartDeviceListening();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void StartTimer(object a)
		{
			((Timer) a).Start();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetGridRow(object a, int b)
		{
			return ((DataGridViewRowCollection) a)[b];
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetBandTag(object a)
		{
			return ((DataGridViewBand) a).Tag;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetITunesPath(object a)
		{
			return ((PkgInfoForm) a).BrowseForITunesPath();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPackagePath(object a)
		{
			return ((PackageInfo) a).PackagePath;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object StartProcess(object a, object b)
		{
			return Process.Start((string) a, (string) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetControlTag(object a)
		{
			return ((Control) a).Tag;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetGridRows(object a)
		{
			return ((DataGridView) a).Rows;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ReloadPackageGrid(object a)
		{
			((PkgInfoForm) a).LoadPackageGrid();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetToolStripItems(object a)
		{
			return ((ToolStrip) a).Items;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ClearToolStripItems(object a)
		{
			((ToolStripItemCollection) a).Clear();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetDeviceCount(object a)
		{
			return ((List<iPhoneDevice>) a).Count;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceIdentifier(object a)
		{
			return ((iPhoneDevice) a).Identifier;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetToolStripItemTag(object a, object b)
		{
			((ToolStripItem) a).Tag = b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RemoveToolStripItemClick(object a, object b)
		{
			((ToolStripItem) a).Click -= (EventHandler) b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlHeight(object a)
		{
			return ((Control) a).Height;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetToolStripItemTag(object a)
		{
			return ((ToolStripItem) a).Tag;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsDeviceConnected(object a)
		{
			return ((iPhoneDevice) a).IsConnected;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPkgInstallUsbImage()
		{
			return Welmero.Components.My.Resources.Resources.PkgInstall_usb;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void StopTimer(object a)
		{
			((Timer) a).Stop();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsThreadAlive(object a)
		{
			return ((System.Threading.Thread) a).IsAlive;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void OpenExplorerPath(object a)
		{
			Common.OpenExplorer((string) a);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object FormatString(object a, object b)
		{
			return string.Format((string) a, b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlLeft(object a)
		{
			return ((Control) a).Location.X;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlWidth(object a)
		{
			return ((Control) a).Width;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlTop(object a)
		{
			return ((Control) a).Location.Y;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static System.Threading.ThreadState GetThreadState(object a)
		{
			return ((System.Threading.Thread) a).ThreadState;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBusyState(object a, bool b)
		{
			((PkgInfoForm) a).SetBusy(b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddDevice(object a, object b)
		{
			((PkgInfoForm) a).AddDeviceItem((iPhoneDevice) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ResetDeviceList(object a)
		{
			((PkgInfoForm) a).ClearDeviceList();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetEnumerator2(object a)
		{
			return ((IEnumerable) a).GetEnumerator();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetEnumeratorCurrent(object a)
		{
			return ((IEnumerator) a).Current;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetBandIndex(object a)
		{
			return ((DataGridViewBand) a).Index;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsDeviceSupported(object a, UIDeviceFamily b, object e)
		{
			return ((PkgInfoForm) a).MatchesDeviceFamily(b, (iPhoneDevice) e);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetMinimumOSVersion(object a)
		{
			return ((PackageInfo) a).MinimumOSVersion;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool CompareObjectEqual(object a, object b, bool e)
		{
			return Operators.ConditionalCompareObjectEqual(a, b, e);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCellByName(object a, object b)
		{
			return ((DataGridViewCellCollection) a)[(string) b];
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool GetIsWaiting(object a)
		{
			return ((tbDataGridViewProgressCell) a).tbIsWaiting;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCellToolTip(object a, object b)
		{
			((DataGridViewCell) a).ToolTipText = (string) b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallErrorImage()
		{
			return Welmero.Components.My.Resources.Resources.PkgInstall_installError;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCellValue(object a, object b)
		{
			((DataGridViewCell) a).Value = b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RefreshControl(object a)
		{
			((Control) a).Refresh();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool InstallApplication2(object a, object b, object e, object f)
		{
			return ((iPhoneDevice) a).InstallApplication((string) b, (InstallApplicationEventHandler) e, (DataTransferEventHandler) f);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetQueueCount(object a)
		{
			return ((Queue<iPhoneDevice>) a).Count;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool GetInvokeRequired(object a)
		{
			return ((Control) a).InvokeRequired;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object InvokeDelegate(object a, object b, object e)
		{
			return ((Control) a).Invoke((Delegate) b, (object[]) e);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCellValue(object a)
		{
			return ((DataGridViewCell) a).Value;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetObjectValue(object a)
		{
			return RuntimeHelpers.GetObjectValue(a);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetGridRowCount(object a)
		{
			return ((DataGridViewRowCollection) a).Count;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object FormatStringArgs(object a, object b, object e)
		{
			return string.Format((string) a, b, e);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static InstallapplicationProgress GetInstallProgress(object a)
		{
			return ((InstallApplicationEventArgs) a).InstallProgress;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SendControlToBack(object a)
		{
			((Control) a).SendToBack();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void BringControlToFront(object a)
		{
			((Control) a).BringToFront();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetRowCells(object a)
		{
			return ((DataGridViewRow) a).Cells;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallSuccessImage()
		{
			return Welmero.Components.My.Resources.Resources.PkgInstall_Successed;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetProgressValue(object a, long b)
		{
			((tbProgressBar) a).Value = b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLastErrorMessage(object a)
		{
			return ((InstallApplicationEventArgs) a).LastErrMsg;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIsWaiting(object a, bool b)
		{
			((tbDataGridViewProgressCell) a).tbIsWaiting = b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallErrorBigImage()
		{
			return Welmero.Components.My.Resources.Resources.ipaInstall_installError_big;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetFileOnPc(object a)
		{
			return ((DataTransferEventArgs) a).FileOnPC;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsTransferSuccess(object a)
		{
			return ((DataTransferEventArgs) a).Success;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int FindLastIndexOf(object a, object b, int e, CompareMethod f)
		{
			return Strings.InStrRev((string) a, (string) b, e, f);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetSubstring(object a, int b, int e)
		{
			return Strings.Mid((string) a, b, e);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetReadOnlyCount(object a)
		{
			return ((ReadOnlyCollection<string>) a).Count;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static long GetTransferSize(object a)
		{
			return ((DataTransferEventArgs) a).TransSize;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static long GetFileSize(object a)
		{
			return ((DataTransferEventArgs) a).FileSize;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetInstallFailedText(object a, object b)
		{
			((tbDataGridViewProgressCell) a).tbInstallFailedText = (string) b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int CompareStrings(object a, object b, bool e)
		{
			return Operators.CompareString((string) a, (string) b, e);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceName(object a)
		{
			return ((iPhoneDevice) a).DeviceName;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceInfo(object a, object b)
		{
			return ((PkgInfoForm) a).GetDeviceModelName((iPhoneDevice) b);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallSuccessBigImage()
		{
			return Welmero.Components.My.Resources.Resources.ipaInstall_Successed_big;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetPictureImage(object a, object b)
		{
			((PictureBox) a).Image = (Image) b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallingImage()
		{
			return Welmero.Components.My.Resources.Resources.PkgInstall_Installing;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddConnectionChangedHandler(object a, object b)
		{
			((MobileDeviceManager) a).ConnectionChanged += (ConnectionChangedEventHandler) b;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ProcessPendingEvents()
		{
			Application.DoEvents();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool GetIsHandleCreated(object a)
		{
			return ((Control) a).IsHandleCreated;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object BeginInvokeDelegate(object a, object b, object e)
		{
			return ((Control) a).BeginInvoke((Delegate) b, (object[]) e);
		}
	}
}
