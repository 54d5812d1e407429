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
		internal static void SetRegistryValue(object key, object name, object value, RegistryValueKind valueKind)
		{
			((RegistryKey) key).SetValue((string) name, value, valueKind);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetExecutablePath()
		{
			return Application.ExecutablePath;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetRegistryDefaultValue(object key, object name, object value)
		{
			((RegistryKey) key).SetValue((string) name, value);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetStringLength(object text)
		{
			return ((string) text).Length;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object SplitString(object text, object separators)
		{
			return ((string) text).Split((char[]) separators);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool FileExists(object path)
		{
			return System.IO.File.Exists((string) path);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CreateRegistrySubKey(object key, object subKeyName)
		{
			return ((RegistryKey) key).CreateSubKey((string) subKeyName);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLocalizedString(object language, object key)
		{
			return ((LanguageInterface) language).GetString((string) key);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetProjectError(object ex)
		{
			ProjectData.SetProjectError((Exception) ex);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetExceptionMessage(object ex)
		{
			return ((Exception) ex).Message;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConcatThreeStrings(object first, object second, object third)
		{
			return string.Concat((string) first, (string) second, (string) third);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static DialogResult ShowMessageBox(object text, object caption, MessageBoxButtons buttons, MessageBoxIcon icon)
		{
			return MessageBox.Show((string) text, (string) caption, buttons, icon);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ClearProjectError()
		{
			ProjectData.ClearProjectError();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddFormLoadHandler(object form, object handler)
		{
			((Form) form).Load += (EventHandler) handler;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void InvokeFormInit(object form)
		{
			((PkgInfoForm) form).InitForm();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCurrentCulture()
		{
			return System.Globalization.CultureInfo.CurrentCulture;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ReadIniSectionKey(object section, object key, object iniFile)
		{
			return IniClass.GetIniSectionKey((string) section, (string) key, (string) iniFile);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ShowFormType(object form, FormShowType showType)
		{
			((PkgInfoForm) form).ApplyFormLayout(showType);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RunDeferredSetup(object form)
		{
			((PkgInfoForm) form).NotifyRunningInstance();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ApplyBaseInterface(object form)
		{
			((tbBaseForm) form).SetInterface();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetLinkLabelText(object linkLabel, object text)
		{
			((LinkLabel) linkLabel).Text = (string) text;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetButtonText2(object button, object text)
		{
			((tbButton) button).Text = (string) text;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConcatTwoStrings(object first, object second)
		{
			return string.Concat((string) first, (string) second);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WaitSeconds(double seconds)
		{
			Utility.WaitSeconds(seconds);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetApplication()
		{
			return ApplicationHost.App;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetAssemblyName(object info)
		{
			return ((Microsoft.VisualBasic.ApplicationServices.AssemblyInfo) info).AssemblyName;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static IntPtr GetProcessMainWindowHandle(object process)
		{
			return ((Process) process).MainWindowHandle;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object TrimString(object text)
		{
			return ((string) text).Trim();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetEncodingBytes(object encoding, object text)
		{
			return ((Encoding) encoding).GetBytes((string) text);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static IntPtr IntToIntPtr(int value)
		{
			return (IntPtr) value;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ActivateForm(object form)
		{
			((Form) form).Activate();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool ContainsPackage(object form, object packagePath)
		{
			return ((PkgInfoForm) form).IsPackageListed((string) packagePath);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object LookupPackage(object form, object path)
		{
			return ((PkgInfoForm) form).FindPackage((string) path);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ToLowerString(object text)
		{
			return ((string) text).ToLower();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void StartListeningForDevices(object form)
		{
			((PkgInfoForm) form).StartDeviceListening();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void StartTimer(object timer)
		{
			((Timer) timer).Start();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetGridRow(object rows, int index)
		{
			return ((DataGridViewRowCollection) rows)[index];
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetBandTag(object band)
		{
			return ((DataGridViewBand) band).Tag;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetITunesPath(object form)
		{
			return ((PkgInfoForm) form).BrowseForITunesPath();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPackagePath(object package)
		{
			return ((PackageInfo) package).PackagePath;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object StartProcess(object fileName, object arguments)
		{
			return Process.Start((string) fileName, (string) arguments);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetControlTag(object control)
		{
			return ((Control) control).Tag;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetGridRows(object grid)
		{
			return ((DataGridView) grid).Rows;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ReloadPackageGrid(object form)
		{
			((PkgInfoForm) form).LoadPackageGrid();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetToolStripItems(object toolStrip)
		{
			return ((ToolStrip) toolStrip).Items;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ClearToolStripItems(object items)
		{
			((ToolStripItemCollection) items).Clear();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetDeviceCount(object devices)
		{
			return ((List<iPhoneDevice>) devices).Count;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceIdentifier(object device)
		{
			return ((iPhoneDevice) device).Identifier;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetToolStripItemTag(object item, object tag)
		{
			((ToolStripItem) item).Tag = tag;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RemoveToolStripItemClick(object item, object handler)
		{
			((ToolStripItem) item).Click -= (EventHandler) handler;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlHeight(object control)
		{
			return ((Control) control).Height;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetToolStripItemTag(object item)
		{
			return ((ToolStripItem) item).Tag;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsDeviceConnected(object device)
		{
			return ((iPhoneDevice) device).IsConnected;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPkgInstallUsbImage()
		{
			return Welmero.Components.My.Resources.Resources.PkgInstall_usb;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void StopTimer(object timer)
		{
			((Timer) timer).Stop();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsThreadAlive(object thread)
		{
			return ((System.Threading.Thread) thread).IsAlive;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void OpenExplorerPath(object path)
		{
			Common.OpenExplorer((string) path);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object FormatString(object format, object arg0)
		{
			return string.Format((string) format, arg0);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlLeft(object control)
		{
			return ((Control) control).Location.X;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlWidth(object control)
		{
			return ((Control) control).Width;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetControlTop(object control)
		{
			return ((Control) control).Location.Y;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static System.Threading.ThreadState GetThreadState(object thread)
		{
			return ((System.Threading.Thread) thread).ThreadState;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetBusyState(object form, bool busy)
		{
			((PkgInfoForm) form).SetBusy(busy);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddDevice(object form, object device)
		{
			((PkgInfoForm) form).AddDeviceItem((iPhoneDevice) device);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ResetDeviceList(object form)
		{
			((PkgInfoForm) form).ClearDeviceList();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetEnumerator2(object enumerable)
		{
			return ((IEnumerable) enumerable).GetEnumerator();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetEnumeratorCurrent(object enumerator)
		{
			return ((IEnumerator) enumerator).Current;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetBandIndex(object band)
		{
			return ((DataGridViewBand) band).Index;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsDeviceSupported(object form, UIDeviceFamily family, object device)
		{
			return ((PkgInfoForm) form).MatchesDeviceFamily(family, (iPhoneDevice) device);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetMinimumOSVersion(object package)
		{
			return ((PackageInfo) package).MinimumOSVersion;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool CompareObjectEqual(object left, object right, bool textCompare)
		{
			return Operators.ConditionalCompareObjectEqual(left, right, textCompare);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCellByName(object cells, object columnName)
		{
			return ((DataGridViewCellCollection) cells)[(string) columnName];
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool GetIsWaiting(object cell)
		{
			return ((tbDataGridViewProgressCell) cell).tbIsWaiting;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCellToolTip(object cell, object text)
		{
			((DataGridViewCell) cell).ToolTipText = (string) text;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallErrorImage()
		{
			return Welmero.Components.My.Resources.Resources.PkgInstall_installError;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetCellValue(object cell, object value)
		{
			((DataGridViewCell) cell).Value = value;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void RefreshControl(object control)
		{
			((Control) control).Refresh();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool InstallApplication2(object device, object packagePath, object installHandler, object transferHandler)
		{
			return ((iPhoneDevice) device).InstallApplication((string) packagePath, (InstallApplicationEventHandler) installHandler, (DataTransferEventHandler) transferHandler);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetQueueCount(object queue)
		{
			return ((Queue<iPhoneDevice>) queue).Count;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool GetInvokeRequired(object control)
		{
			return ((Control) control).InvokeRequired;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object InvokeDelegate(object control, object method, object args)
		{
			return ((Control) control).Invoke((Delegate) method, (object[]) args);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetCellValue(object cell)
		{
			return ((DataGridViewCell) cell).Value;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetObjectValue(object value)
		{
			return RuntimeHelpers.GetObjectValue(value);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetGridRowCount(object rows)
		{
			return ((DataGridViewRowCollection) rows).Count;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object FormatStringArgs(object format, object arg0, object arg1)
		{
			return string.Format((string) format, arg0, arg1);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static InstallapplicationProgress GetInstallProgress(object e)
		{
			return ((InstallApplicationEventArgs) e).InstallProgress;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SendControlToBack(object control)
		{
			((Control) control).SendToBack();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void BringControlToFront(object control)
		{
			((Control) control).BringToFront();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetRowCells(object row)
		{
			return ((DataGridViewRow) row).Cells;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallSuccessImage()
		{
			return Welmero.Components.My.Resources.Resources.PkgInstall_Successed;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetProgressValue(object progressBar, long value)
		{
			((tbProgressBar) progressBar).Value = value;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetLastErrorMessage(object e)
		{
			return ((InstallApplicationEventArgs) e).LastErrMsg;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetIsWaiting(object cell, bool isWaiting)
		{
			((tbDataGridViewProgressCell) cell).tbIsWaiting = isWaiting;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallErrorBigImage()
		{
			return Welmero.Components.My.Resources.Resources.ipaInstall_installError_big;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetFileOnPc(object e)
		{
			return ((DataTransferEventArgs) e).FileOnPC;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsTransferSuccess(object e)
		{
			return ((DataTransferEventArgs) e).Success;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int FindLastIndexOf(object text, object value, int start, CompareMethod compare)
		{
			return Strings.InStrRev((string) text, (string) value, start, compare);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetSubstring(object text, int start, int length)
		{
			return Strings.Mid((string) text, start, length);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetReadOnlyCount(object items)
		{
			return ((ReadOnlyCollection<string>) items).Count;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static long GetTransferSize(object e)
		{
			return ((DataTransferEventArgs) e).TransSize;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static long GetFileSize(object e)
		{
			return ((DataTransferEventArgs) e).FileSize;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetInstallFailedText(object cell, object text)
		{
			((tbDataGridViewProgressCell) cell).tbInstallFailedText = (string) text;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int CompareStrings(object left, object right, bool textCompare)
		{
			return Operators.CompareString((string) left, (string) right, textCompare);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceName(object device)
		{
			return ((iPhoneDevice) device).DeviceName;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceInfo(object form, object device)
		{
			return ((PkgInfoForm) form).GetDeviceModelName((iPhoneDevice) device);
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallSuccessBigImage()
		{
			return Welmero.Components.My.Resources.Resources.ipaInstall_Successed_big;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SetPictureImage(object pictureBox, object image)
		{
			((PictureBox) pictureBox).Image = (Image) image;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetInstallingImage()
		{
			return Welmero.Components.My.Resources.Resources.PkgInstall_Installing;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void AddConnectionChangedHandler(object manager, object handler)
		{
			((MobileDeviceManager) manager).ConnectionChanged += (ConnectionChangedEventHandler) handler;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void ProcessPendingEvents()
		{
			Application.DoEvents();
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool GetIsHandleCreated(object control)
		{
			return ((Control) control).IsHandleCreated;
		}
		
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object BeginInvokeDelegate(object control, object method, object args)
		{
			return ((Control) control).BeginInvoke((Delegate) method, (object[]) args);
		}
	}
}
