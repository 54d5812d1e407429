using System;
using System.Management;
using System.Web;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.IO;
using System.Security.Cryptography;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Resources;
using System.Threading;

using Welmero.Components;
using Welmero.Device;
using Welmero.CoreFoundation;


namespace Welmero.AppUnion
{
    /// <summary>
    /// 铃声组合器
    /// </summary>
    public partial class RingMakerForm : tbBaseGuiForm
    {
        /// <summary>
        /// The [MethodImpl(NoInlining)] at the end of each line applies to the method on the next
        /// line, so a method moved or removed must take its attribute with it. Every helper takes
        /// object and casts to the concrete control type. Passing the wrong type throws
        /// InvalidCastException, and a null target throws NullReferenceException.
        /// ResourceManager.GetObject returns null for a name with no resource, and that null is
        /// then assigned as the image. Adding a null EventHandler with += leaves the event
        /// unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonMouseThreeStateImage(object a, object b) { ((tbButton)a).tbMouseImageThreeState = (Image)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowColor(object a, Color b) { ((tbButton)a).tbShadowColor = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowOffset(object a, Point b) { ((tbButton)a).tbShadowOffset = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonLabelText(object a, object b) { ((tbButton)a).tbText = (string)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextAlignment(object a, ContentAlignment b) { ((tbButton)a).tbTextAlign = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextFont(object a, object b) { ((tbButton)a).tbTextFont = (Font)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipText(object a, object b) { ((tbButton)a).tbToolTip = (string)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipColor(object a, Color b) { ((tbButton)a).tbToolTipColor = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddControlClickHandler(object a, object b) { ((Control)a).Click += (EventHandler)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void BindButtonToForm(object a, object b) { ((tbButton)a).BindingForm = (Form)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonEnabledState(object a, bool b) { ((tbButton)a).Enabled = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlTag(object a, object b) { ((Control)a).Tag = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAdriftIconOnHover(object a, bool b) { ((tbButton)a).tbAdriftIconWhenHover = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAutoSizeEx(object a, bool b) { ((tbButton)a).tbAutoSizeEx = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonBadgeOffset(object a, Point b) { ((tbButton)a).tbBadgeNumberOffset = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconImage(object a, object b) { ((tbButton)a).tbIconImage = (Image)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMore(object a, bool b) { ((tbButton)a).tbIconMore = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMouseLeaveImage(object a, object b) { ((tbButton)a).tbIconMouseLeave = (Image)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonDisabledImage(object a, object b) { ((tbButton)a).tbImageDisabled = (Image)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object LookupResource(object a, object b) { return ((ResourceManager)a).GetObject((string)b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonMouseDownImage(object a, object b) { ((tbButton)a).tbImageMouseDown = (Image)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonMouseHoverImage(object a, object b) { ((tbButton)a).tbImageMouseHover = (Image)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetButtonCenterImageResource() { return global::Welmero.Components.My.Resources.Resources.ImageEdit_Button_Center; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowEnabled(object a, bool b) { ((tbButton)a).tbShadow = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipVisible(object a, bool b) { ((tbButton)a).tbShowToolTipOnButton = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipFont(object a, object b) { ((tbButton)a).tbToolTipFont = (Font)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMouseHoverImage(object a, object b) { ((tbButton)a).tbIconMouseHover = (Image)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonSplitText(object a, object b) { ((tbButton)a).tbSplit = (string)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color GetBlackColor() { return Color.Black; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColor(object a, Color b) { ((tbButton)a).tbTextColor = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconThreeStateImage(object a, object b) { ((tbButton)a).tbIconThreeState = (Image)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonMouseLeaveImage(object a, object b) { ((tbButton)a).tbImageMouseLeave = (Image)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxChecked(object a, bool b) { ((CheckBox)a).Checked = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxState(object a, CheckState b) { ((CheckBox)a).CheckState = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetVisualStyleBackColorUsage(object a, bool b) { ((ButtonBase)a).UseVisualStyleBackColor = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetButtonStyleResource() { return global::Welmero.Components.My.Resources.Resources.ButtonStyle0; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetTimerInterval(object a, int b) { ((System.Windows.Forms.Timer)a).Interval = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddTimerTickHandler(object a, object b) { ((System.Windows.Forms.Timer)a).Tick += (EventHandler)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAutoSizeFlag(object a, bool b) { ((tbButton)a).AutoSize = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlTabStop(object a, bool b) { ((Control)a).TabStop = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlEnabledState(object a, bool b) { ((Control)a).Enabled = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddNumericValueChangedHandler(object a, object b) { ((NumericUpDown)a).ValueChanged += (EventHandler)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetControlChildren(object a) { return ((Control)a).Controls; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddControlToCollection(object a, object b) { ((Control.ControlCollection)a).Add((Control)b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelEndTime(object a, int value) {
((tbRingPanel)a).ndEndTime = value; }
        /// <summary>
        /// SetPanelPlaying only sets the panel's ndIsPlay flag. It does not start or pause audio,
        /// which goes through the MusicHelper wrappers, so the flag and playback are kept in step
        /// by the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelPlaying(object a, bool value) {
((tbRingPanel)a).ndIsPlay = value; }
        /// <summary>
        /// The TimeChange cast needs an actual tbRingPanel.TimeChanged instance; another delegate
        /// type with the same signature still fails the cast. FinishInitialization throws if the
        /// object does not implement ISupportInitialize. string.Format throws FormatException when
        /// the format names an index beyond its arguments. Setting FileDialog.Filter throws
        /// ArgumentException unless its text alternates description and pattern separated by '|'.
        /// Read GetSelectedFileName only after ShowDialogResult returns OK; on cancel it holds no
        /// chosen file.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)] internal static void AddPanelTimeChangeHandler(object a, object b) { ((tbRingPanel)a).TimeChange += (tbRingPanel.TimeChanged)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormClientSize(object a, Size b) { ((Form)a).ClientSize = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetControlCollection(object a) { return ((Control)a).Controls; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormCornerRadius(object a, int b) { ((global::Welmero.Components.tbBaseForm)a).FormRoundValue = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormIcon(object a, object b) { ((Form)a).Icon = (Icon)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormTitleVisible(object a, bool b) { ((global::Welmero.Components.tbBaseGuiForm)a).tbShowTitleOnForm = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void FinishInitialization(object a) { ((ISupportInitialize)a).EndInit(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyControlLayout(object a) { ((Control)a).PerformLayout(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ResumeControlLayout(object a, bool b) { ((Control)a).ResumeLayout(b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetApplicationLanguage(object a) { return ((IApplication)a).Language; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void InitializeFormControls(object a) { ((global::Welmero.Components.tbBaseForm)a).InitControls(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyFormInterface(object a) { ((global::Welmero.Components.tbBaseForm)a).SetInterface(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonCaption(object a, object b) { ((tbButton)a).Text = (string)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object FormatThreeArguments(object a, object b, object e) { return string.Format((string)a, b, e); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFileDialogFilter(object a, object b) { ((FileDialog)a).Filter = (string)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFileDialogMultiselect(object a, bool b) { ((OpenFileDialog)a).Multiselect = b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static DialogResult ShowDialogResult(object a) { return ((CommonDialog)a).ShowDialog(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetSelectedFileName(object a) { return ((FileDialog)a).FileName; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void StopTimer(object a) {
((System.Windows.Forms.Timer)a).Stop(); }
        /// <summary>
        /// RaiseFormClosing calls OnClosing directly. This runs the Closing handlers but does not
        /// close the form; a handler setting Cancel only changes the passed args. File.Exists
        /// returns false on a null or empty path, or when the path can't be checked, so a false
        /// result does not prove the file is absent. Decimal multiply and add throw
        /// OverflowException instead of wrapping. ConvertDecimalToInt truncates toward zero: 1.5 ×
        /// 1000 = 1500.0 gives 1500, 2.9 gives 2 and -2.9 gives -2. A value outside the int range
        /// throws OverflowException. GetFileNameWithoutExtension drops the folder and only the last
        /// extension, so "a.b.mp3" gives "a.b". GetStringLength throws NullReferenceException on
        /// null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RaiseFormClosing(object a, object b) { ((RingMakerForm)a).OnClosing((CancelEventArgs)b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool FileExists(object a) { return File.Exists((string)a); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void DeleteFile(object a) { File.Delete((string)a); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AbortThread(object a) { ((Thread)a).Abort(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetPanelEndTime(object a) { return ((tbRingPanel)a).ndEndTime; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static decimal GetNumericValue(object a) { return ((NumericUpDown)a).Value; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static decimal MultiplyDecimals(decimal a, decimal b) { return a * b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ConvertDecimalToInt(decimal a) { return (int)a; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static decimal AddDecimals(decimal a, decimal b) { return a + b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetPanelStartTime(object a) { return ((tbRingPanel)a).ndStartTime; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void CloseForm(object a) { ((Form)a).Close(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetControlText(object a) { return ((Control)a).Text; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ExtractBaseFileName(object a) { return Path.GetFileNameWithoutExtension((string)a); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFileDialogFileName(object a, object b) { ((FileDialog)a).FileName = (string)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ResolveService(object a, Type b) { return ((IServiceProvider)a).GetService(b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetInstallerDeviceId(object a) { return ((IApplePackageInstaller)a).DeviceIdentifier; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetStringLength(object a) { return ((string)a).Length; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetInstallerListCount(object a) { return ((List<IApplePackageInstaller>)a).Count; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelStartTime(object a, int value) {
((tbRingPanel)a).ndStartTime = value; }
        /// <summary>
        /// IsAlive is only a snapshot. The thread may end right after this returns true, so a later
        /// call acting on that result may find it already finished.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsThreadAlive(object a) { return ((Thread)a).IsAlive; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelMusicLength(object a, int value) {
((tbRingPanel)a).ndMusicLength = value; }
        /// <summary>
        /// Delegates from ResolveNativeAddress come back as object and are cast back in
        /// InvokeDecoder and InvokeOpener. The Type passed for a name must be the delegate type the
        /// matching Invoke helper casts to, or the cast throws InvalidCastException. Keep the
        /// library handle loaded until the last call through any delegate taken from it.
        /// string.Concat treats a null argument as empty. GetTempPath ends with a directory
        /// separator, so ConcatThreeStrings(temp, guid text, suffix) joins into a file path with no
        /// extra separator, and each new Guid gives a distinct name. Control.Invoke runs the
        /// delegate on the control's thread and blocks the caller until it returns. So a worker
        /// that invokes while the UI thread waits on that worker never returns. The object[] must
        /// match the delegate's parameters in count and type.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetTempDirectory() { return Path.GetTempPath(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Guid CreateNewGuid() { return Guid.NewGuid(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatThreeStrings(object a, object b, object e) { return string.Concat((string)a, (string)b, (string)e); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatTwoStrings(object a, object b) { return string.Concat((string)a, (string)b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool AreIntPtrsEqual(IntPtr a, nint b) { return a == b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ResolveNativeAddress(nint a, object b, Type e) { return Welmero.CoreFoundation.API.GetAddress(a, (string)b, e); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool InvokeDecoder(object a, object b, object e) { return ((global::Welmero.CoreFoundation.API.Decode)a)((string)b, (string)e); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static float GetWaveFileDuration(object a) { return (float)Welmero.CoreFoundation.MusicHelper.GetWaveDuration((string)a); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool InvokeOpener(object a, object b) { return ((global::Welmero.CoreFoundation.API.Open)a)((string)b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static nint LoadNativeLibrary(object a) { return global::Welmero.CoreFoundation.API.LoadLibrary((string)a); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool FreeNativeLibrary(nint a) { return global::Welmero.CoreFoundation.API.FreeLibrary(a); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsStringEmpty(object a) { return string.IsNullOrEmpty((string)a); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ExtractFileName(object a) { return Path.GetFileName((string)a); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object FormatOneArgument(object a, object b) { return string.Format((string)a, b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsInvokeRequired(object a) { return ((Control)a).InvokeRequired; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object InvokeOnControl(object a, object b, object e) { return ((Control)a).Invoke((Delegate)b, (object[])e); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlVisibility(object a, bool b) {
((Control)a).Visible = b; }
        /// <summary>
        /// AreStringsEqual casts both sides to string, so a Tag holding any other type throws.
        /// String == compares ordinally and case-sensitively, and two nulls compare equal.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)] internal static object GetControlTag(object a) { return ((Control)a).Tag; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool AreStringsEqual(object a, object b) { return (string)a == (string)b; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool PauseMusicPlayback() { return global::Welmero.CoreFoundation.MusicHelper.PauseMusic(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelCurrentPlayTime(object a, int value) {
((tbRingPanel)a).ndCurrentPlayTime = value; }
        /// <summary>
        /// Thread.Start(object) needs a thread built with a ParameterizedThreadStart, or it throws
        /// InvalidOperationException. Starting the same Thread twice throws ThreadStateException.
        /// DoEvents pumps queued window messages inside the current call, so click and timer
        /// handlers can run again before the caller resumes. Form state read before it may have
        /// changed after it. InvokeSplitter passes its four doubles to Split by position, so their
        /// order at the call site is the order Split receives.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool OpenMusicFile(object a, nint b) { return global::Welmero.CoreFoundation.MusicHelper.OpenMusic((string)a, b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool SeekMusicPosition(int a) { return global::Welmero.CoreFoundation.MusicHelper.SetMusicPos(a); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void StartThread(object a, object b) { ((Thread)a).Start(b); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsCheckBoxChecked(object a) { return ((CheckBox)a).Checked; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ProcessPendingEvents() { global::System.Windows.Forms.Application.DoEvents(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool InvokeSplitter(object a, object b, double e, double f, double g, double i) { return ((global::Welmero.CoreFoundation.API.Split)a)((string)b, (double)e, (double)f, (double)g, (double)i); } } }
