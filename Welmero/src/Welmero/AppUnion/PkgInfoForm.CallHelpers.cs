/*
 * Static forwarding helpers for the package info form, each doing a single cast-and-call so a
 * caller holding only object references can reach a typed member. Nearly every parameter is typed
 * object and is cast to a concrete WinForms, registry, device or package type before the call, so
 * an argument of the wrong type throws InvalidCastException inside the helper. Results come back
 * as object, or as int, long, bool, IntPtr or an enum where the signature says so. Every method
 * carries NoInlining, which keeps each one as its own call, and none of them reads or writes
 * shared state.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using Welmero.Components.My.Resources;
using Welmero.Components;
using Welmero.CoreFoundation;
using Welmero.Device;

namespace Welmero.AppUnion
{
    public partial class PkgInfoForm : tbBaseGuiForm
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatStrings(object first, object second)
        {
            // Both casts let null through, and C# string concatenation treats a null operand as
            // empty. So ("a", null) returns "a" and (null, null) returns "", while a boxed int
            // argument throws InvalidCastException.
            return ((string) first + (string) second);
        }

        /// <summary>
        /// With throwOnMissing false, a missing subkey is ignored silently; with true,
        /// RegistryKey.DeleteSubKey throws ArgumentException. Either way it throws if the subkey
        /// still has child keys.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void DeleteRegistrySubKey(object key, object subKey, bool throwOnMissing)
        {
            ((Microsoft.Win32.RegistryKey) key).DeleteSubKey((string) subKey, throwOnMissing);
        }

        /// <summary>
        /// Has no parameters and runs the startup initialization routine.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void InitializeStartup()
        {
            // Calls the shared startup helper through the global namespace so that the name does
            // not resolve against the Welmero namespaces imported above.
            global::App.Startup.StartupHelper.Initialize();
        }

        /// <summary>
        /// Hands the grid and text to the form's own LoadPackageGrid, so the form argument must be
        /// a PkgInfoForm and not merely any form.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void PopulateGrid(object form, object grid, object text)
        {
            ((PkgInfoForm) form).LoadPackageGrid((tbDataGridView) grid, (string) text);
        }

        /// <summary>
        /// Casts only to the tbBaseForm base, so any form derived from it can be passed here, not
        /// just PkgInfoForm.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyInterface(object form)
        {
            ((tbBaseForm) form).SetInterface();
        }

        /// <summary>
        /// Null text passes through the cast and is assigned as is, so what the button shows then
        /// depends on tbButton's Text setter.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonText(object button, object text)
        {
            ((tbButton) button).Text = (string) text;
        }

        /// <summary>
        /// The object must be exactly a ReadOnlyCollection&lt;string&gt;; another string collection
        /// type throws InvalidCastException even if it holds the same items.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int CountItems(object items)
        {
            // An empty collection returns 0.
            return ((System.Collections.ObjectModel.ReadOnlyCollection<string>) items).Count;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static IntPtr ToIntPtr(int value)
        {
            // Explicit int-to-IntPtr conversion, so 5 becomes a handle-sized value of 5; a
            // negative int keeps its sign on 64-bit processes.
            return (IntPtr) value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void CloseForm(object form)
        {
            ((Form) form).Close();
        }

        /// <summary>
        /// Forwards to the form's QueueRowForInstall with no arguments, so which row gets queued is
        /// decided inside the form.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void QueueFormRowForInstall(object form)
        {
            ((PkgInfoForm) form).QueueRowForInstall();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetRowSelected(object row, bool selected)
        {
            ((DataGridViewRow) row).Selected = selected;
        }

        /// <summary>
        /// Counts a List&lt;DataGridViewRow&gt;; CountGridRows below takes a grid's
        /// DataGridViewRowCollection, and swapping the two throws InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int CountRows(object rows)
        {
            return ((List<DataGridViewRow>) rows).Count;
        }

        /// <summary>
        /// Passes the path unchanged; no existence check is made here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyITunesExePath(object form, object path)
        {
            ((PkgInfoForm) form).SetiTunesExeFilePath((string) path);
        }

        /// <summary>
        /// The show type is already typed, so only the form argument is cast before ApplyFormLayout
        /// receives it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ShowForm(object form, PkgInfoForm.FormShowType showType)
        {
            ((PkgInfoForm) form).ApplyFormLayout(showType);
        }

        /// <summary>
        /// Any object, including null, can be stored as the tag; GetItemTag returns it unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetItemTag(object item, object tag)
        {
            ((ToolStripItem) item).Tag = tag;
        }

        /// <summary>
        /// Requires a ToolStripMenuItem; a plain ToolStripItem such as a separator throws
        /// InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetMenuItemEnabled(object item, bool enabled)
        {
            ((ToolStripMenuItem) item).Enabled = enabled;
        }

        /// <summary>
        /// The handler must be an EventHandler delegate exactly; adding the same one twice makes it
        /// run twice per click.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddClickHandler(object item, object handler)
        {
            ((ToolStripItem) item).Click += (EventHandler) handler;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetItemTag(object item)
        {
            return ((ToolStripItem) item).Tag;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int CountGridRows(object rows)
        {
            return ((DataGridViewRowCollection) rows).Count;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetLoadingTimer(object form)
        {
            return ((PkgInfoForm) form).TimerLoadingDevice;
        }

        /// <summary>
        /// Thread.Abort raises ThreadAbortException in the target thread on .NET Framework, and
        /// throws PlatformNotSupportedException on .NET Core and later.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AbortThread(object thread)
        {
            ((Thread) thread).Abort();
        }

        /// <summary>
        /// A Thread can be started only once; starting it again throws ThreadStateException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void StartThread(object thread)
        {
            ((Thread) thread).Start();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormButtonsEnabled(object form, bool enabled)
        {
            ((PkgInfoForm) form).SetButtonsEnabled(enabled);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ProcessDevice(object form, object device)
        {
            ((PkgInfoForm) form).HandleDevice((iPhoneDevice) device);
        }

        /// <summary>
        /// Returns whatever CheckFormValid decides; the helper adds no checks of its own.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsFormValid(object form)
        {
            return ((PkgInfoForm) form).CheckFormValid();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetItemEnumerator(object items)
        {
            // Gives back a non-generic IEnumerator as object, to be driven with MoveToNextItem
            // below.
            return ((System.Collections.IEnumerable) items).GetEnumerator();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool MoveToNextItem(object enumerator)
        {
            // Returns false once past the last item, and on the first call for an empty sequence;
            // the current item has to be read separately after each true result.
            return ((System.Collections.IEnumerator) enumerator).MoveNext();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RefreshFormDeviceButtons(object form)
        {
            ((PkgInfoForm) form).RefreshDeviceButtons();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static UIDeviceFamily GetUIDeviceFamily(object package)
        {
            // Returns the typed enum, which GetDeviceFamilyValue can then turn into a name through
            // the form.
            return ((PackageInfo) package).UIDeviceFamily;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object FormatText(object format, object arg)
        {
            // With arg typed object, the single-argument overload of string.Format is chosen, so
            // ("{0} MB", 3) returns "3 MB"; a null format throws ArgumentNullException, and a
            // missing {1} placeholder throws FormatException.
            return string.Format((string) format, arg);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ResolveDeviceValue(object form, object version, object device)
        {
            // Returns IsVersionMatch's result as object, boxed if it is a value type, so callers
            // must cast it back.
            return ((PkgInfoForm) form).IsVersionMatch((string) version, (iPhoneDevice) device);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetInstallErrorIcon()
        {
            return Resources.PkgInstall_installError;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetRowAt(object rows, int index)
        {
            // An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
            return ((DataGridViewRowCollection) rows)[index];
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetBoxedValue(object value)
        {
            // Boxed value types come back as a fresh boxed copy, so a mutable struct is not
            // changed through two references; reference types and null come back unchanged.
            return RuntimeHelpers.GetObjectValue(value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object InvokeOnControl(object control, object method, object args)
        {
            // Blocks until the delegate has run on the control's UI thread and returns its return
            // value; null args means no arguments are passed.
            return ((Control) control).Invoke((Delegate) method, (object[]) args);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetInstallSuccessIcon()
        {
            return Resources.PkgInstall_Successed;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetFileOnPC(object args)
        {
            // Reads the PC-side file path from the transfer event arguments.
            return ((DataTransferEventArgs) args).FileOnPC;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool ContainsText(object text, object value)
        {
            // An ordinal, case-sensitive search; a null value throws ArgumentNullException, and an
            // empty value always returns true.
            return ((string) text).Contains((string) value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsTransferSuccessful(object args)
        {
            return ((DataTransferEventArgs) args).Success;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object FormatMessage(object format, object arg0, object arg1)
        {
            // ("{0} of {1}", 2, 5) returns "2 of 5".
            return string.Format((string) format, arg0, arg1);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetInstallingIcon()
        {
            return Resources.PkgInstall_Installing;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object BeginInvokeOnControl(object control, object method, object args)
        {
            // Unlike InvokeOnControl, it queues the delegate on the UI thread and returns right
            // away with an IAsyncResult, without waiting for it to run.
            return ((Control) control).BeginInvoke((Delegate) method, (object[]) args);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static DeviceAction GetConnectionAction(object args)
        {
            // Returns the typed DeviceAction that the connection change carries.
            return ((ConnectionChangedEventArgs) args).Action;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int CountDevices(object devices)
        {
            // Requires a List<iPhoneDevice>; an empty list gives 0.
            return ((List<iPhoneDevice>) devices).Count;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlTag(object control, object tag)
        {
            ((Control) control).Tag = tag;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetIPadIcon()
        {
            return Resources.PkgInstall_IconiPad;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RemoveClickHandler(object control, object handler)
        {
            ((Control) control).Click -= (EventHandler) handler;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonEnabled(object button, bool enabled)
        {
            ((tbButton) button).Enabled = enabled;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetBlueButtonImage()
        {
            return Resources.button_blue;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object FormatStringWithFlags(object text, int length, bool isAddEllipsis, bool isWideDouble, bool isPad)
        {
            // Forwards all five values, in their given order, to Common.StringFormat.
            return Common.StringFormat((string) text, length, isAddEllipsis, isWideDouble, isPad);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ResumeControlLayout(object control)
        {
            ((Control) control).ResumeLayout();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetAppIconOriginal(object package)
        {
            return ((PackageInfo) package).AppIconOriginal;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetFileSizeDisplay(object package)
        {
            return ((PackageInfo) package).FileSizeDisplay;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetPackageName(object package)
        {
            return ((PackageInfo) package).Name;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetPackageVersion(object package)
        {
            return ((PackageInfo) package).Version;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetAppleId(object package)
        {
            return ((PackageInfo) package).AppleId;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetArtistName(object package)
        {
            return ((PackageInfo) package).ArtistName;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetDeviceFamilyValue(object form, UIDeviceFamily family)
        {
            // Maps the family value to a name through the form's own GetDeviceFamilyName.
            return ((PkgInfoForm) form).GetDeviceFamilyName(family);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetProductType(object device)
        {
            return ((iPhoneDevice) device).ProductType;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool FileExists2(object path)
        {
            // File.Exists returns false, without throwing, for null, empty or invalid paths, for
            // directories, and where access is denied.
            return System.IO.File.Exists((string) path);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetDialogFilter(object dialog, object filter)
        {
            ((FileDialog) dialog).Filter = (string) filter;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetDialogFileName(object dialog)
        {
            // Returns an empty string when no file has been chosen.
            return ((FileDialog) dialog).FileName;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool StartsWithText(object text, object value)
        {
            // Uses the culture-sensitive, case-sensitive StartsWith overload; a null value throws
            // ArgumentNullException.
            return ((string) text).StartsWith((string) value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object CompareVersions(object left, object right)
        {
            // The comparison result is returned as object, boxed if it is a value type, so callers
            // must cast it back.
            return VersionCompare.CompareVersion((string) left, (string) right);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetSizeType(object style, SizeType sizeType)
        {
            ((TableLayoutStyle) style).SizeType = sizeType;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetRowHeight(object style, float height)
        {
            ((RowStyle) style).Height = height;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetRowStyle(object styles, int index)
        {
            // Returns the style as object; SetSizeType and SetRowHeight then cast it back before
            // changing it.
            return ((TableLayoutRowStyleCollection) styles)[index];
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlHeight(object control, int height)
        {
            ((Control) control).Height = height;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetCloseTimer(object form)
        {
            return ((PkgInfoForm) form).TimerCloseForm;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPackagePath(object package, object path)
        {
            ((PackageInfo) package).PackagePath = (string) path;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPackageName(object package, object name)
        {
            ((PackageInfo) package).Name = (string) name;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetInstallWaitingIcon()
        {
            return Resources.PkgInstall_InstallWaiting;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsJailbroken(object device)
        {
            return ((iPhoneDevice) device).Jailbreaked;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool CheckFileExists(object fileSystem, object path)
        {
            // Checks through the VB My.Computer.FileSystem proxy passed in, not through
            // System.IO.File as FileExists2 does.
            return ((Microsoft.VisualBasic.MyServices.FileSystemProxy) fileSystem).FileExists((string) path);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static long GetFileSizeAt(object device, object path)
        {
            // The path is on the device, not the PC, and the size comes back as a long from the
            // device's FileSize.
            return ((iPhoneDevice) device).FileSize((string) path);
        }
    }
}
