/*
 * Gives RingMakerForm a flat set of static one-line helpers. Each helper takes loosely typed
 * object arguments, casts them to a concrete control, dialog, timer, thread, resource or delegate
 * type, and performs a single property write, event subscription, query or call on it. The helpers
 * keep no state of their own; all state lives in the objects passed in, so ordering is up to the
 * caller, for example FinishInitialization before ResumeControlLayout and ApplyControlLayout when
 * building the form. Later helpers wrap file, temp-path and string work, native library loading,
 * and the MusicHelper and API delegates used for audio. A wrongly typed argument fails with
 * InvalidCastException at the cast, and a null target fails as soon as one of its members is
 * touched.
 */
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
        /// Each [MethodImpl(MethodImplOptions.NoInlining)] at the end of a line applies to the
        /// method declared on the next line, and it stops the JIT from inlining that helper into
        /// its callers. The button helpers cast their target to tbButton and their value to Image,
        /// string or Font; a null value casts without error and is stored as null. LookupResource
        /// returns whatever ResourceManager.GetObject finds, which is null for an unknown name, so
        /// an image setter given that result stores null. SetCheckBoxChecked(true) leaves
        /// CheckState at Checked and false leaves it at Unchecked, while SetCheckBoxState can also
        /// set Indeterminate. SetTimerInterval throws ArgumentOutOfRangeException for values below
        /// one.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonMouseThreeStateImage(object button, object image) { ((tbButton)button).tbMouseImageThreeState = (Image)image; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowColor(object button, Color color) { ((tbButton)button).tbShadowColor = color; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowOffset(object button, Point offset) { ((tbButton)button).tbShadowOffset = offset; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonLabelText(object button, object text) { ((tbButton)button).tbText = (string)text; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextAlignment(object button, ContentAlignment alignment) { ((tbButton)button).tbTextAlign = alignment; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextFont(object button, object font) { ((tbButton)button).tbTextFont = (Font)font; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipText(object button, object text) { ((tbButton)button).tbToolTip = (string)text; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipColor(object button, Color color) { ((tbButton)button).tbToolTipColor = color; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddControlClickHandler(object control, object handler) { ((Control)control).Click += (EventHandler)handler; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void BindButtonToForm(object button, object form) { ((tbButton)button).BindingForm = (Form)form; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonEnabledState(object button, bool enabled) { ((tbButton)button).Enabled = enabled; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlTag(object control, object tag) { ((Control)control).Tag = tag; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAdriftIconOnHover(object button, bool value) { ((tbButton)button).tbAdriftIconWhenHover = value; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAutoSizeEx(object button, bool value) { ((tbButton)button).tbAutoSizeEx = value; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonBadgeOffset(object button, Point offset) { ((tbButton)button).tbBadgeNumberOffset = offset; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconImage(object button, object image) { ((tbButton)button).tbIconImage = (Image)image; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMore(object button, bool value) { ((tbButton)button).tbIconMore = value; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMouseLeaveImage(object button, object image) { ((tbButton)button).tbIconMouseLeave = (Image)image; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonDisabledImage(object button, object image) { ((tbButton)button).tbImageDisabled = (Image)image; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object LookupResource(object resources, object name) { return ((ResourceManager)resources).GetObject((string)name); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonMouseDownImage(object button, object image) { ((tbButton)button).tbImageMouseDown = (Image)image; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonMouseHoverImage(object button, object image) { ((tbButton)button).tbImageMouseHover = (Image)image; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetButtonCenterImageResource() { return global::Welmero.Components.My.Resources.Resources.ImageEdit_Button_Center; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonShadowEnabled(object button, bool enabled) { ((tbButton)button).tbShadow = enabled; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipVisible(object button, bool visible) { ((tbButton)button).tbShowToolTipOnButton = visible; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonToolTipFont(object button, object font) { ((tbButton)button).tbToolTipFont = (Font)font; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconMouseHoverImage(object button, object image) { ((tbButton)button).tbIconMouseHover = (Image)image; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonSplitText(object button, object text) { ((tbButton)button).tbSplit = (string)text; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color GetBlackColor() { return Color.Black; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonTextColor(object button, Color color) { ((tbButton)button).tbTextColor = color; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonIconThreeStateImage(object button, object image) { ((tbButton)button).tbIconThreeState = (Image)image; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonMouseLeaveImage(object button, object image) { ((tbButton)button).tbImageMouseLeave = (Image)image; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxChecked(object checkBox, bool value) { ((CheckBox)checkBox).Checked = value; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetCheckBoxState(object checkBox, CheckState state) { ((CheckBox)checkBox).CheckState = state; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetVisualStyleBackColorUsage(object button, bool value) { ((ButtonBase)button).UseVisualStyleBackColor = value; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetButtonStyleResource() { return global::Welmero.Components.My.Resources.Resources.ButtonStyle0; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetTimerInterval(object timer, int interval) { ((System.Windows.Forms.Timer)timer).Interval = interval; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddTimerTickHandler(object timer, object handler) { ((System.Windows.Forms.Timer)timer).Tick += (EventHandler)handler; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAutoSizeFlag(object button, bool autoSize) { ((tbButton)button).AutoSize = autoSize; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlTabStop(object control, bool tabStop) { ((Control)control).TabStop = tabStop; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlEnabledState(object control, bool enabled) { ((Control)control).Enabled = enabled; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddNumericValueChangedHandler(object numericUpDown, object handler) { ((NumericUpDown)numericUpDown).ValueChanged += (EventHandler)handler; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetControlChildren(object control) { return ((Control)control).Controls; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AddControlToCollection(object controls, object control) { ((Control.ControlCollection)controls).Add((Control)control); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelEndTime(object panel, int value) {
((tbRingPanel)panel).ndEndTime = value; }
        /// <summary>
        /// SetPanelPlaying and the other tbRingPanel setters (SetPanelEndTime above;
        /// SetPanelStartTime, SetPanelMusicLength and SetPanelCurrentPlayTime below) only write the
        /// panel's own fields. Playback goes through OpenMusicFile, SeekMusicPosition and
        /// PauseMusicPlayback, which take no panel at all, so nothing in these helpers links a
        /// panel's values to the player.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelPlaying(object panel, bool value) {
((tbRingPanel)panel).ndIsPlay = value; }
        /// <summary>
        /// The handler must already be a tbRingPanel.TimeChanged delegate. A plain EventHandler
        /// with a matching signature still throws InvalidCastException, because delegate types do
        /// not convert into each other. The form helpers that follow cast to Form, tbBaseForm or
        /// tbBaseGuiForm, so SetFormCornerRadius and SetFormTitleVisible need a form of those
        /// kinds. GetControlCollection and GetControlChildren return the same Controls collection.
        /// FormatThreeArguments takes a format and only two arguments, so a format that uses {2}
        /// throws FormatException. SetFileDialogFilter accepts any FileDialog, but
        /// SetFileDialogMultiselect needs an OpenFileDialog. ShowDialogResult blocks until the
        /// dialog closes.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)] internal static void AddPanelTimeChangeHandler(object panel, object handler) { ((tbRingPanel)panel).TimeChange += (tbRingPanel.TimeChanged)handler; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormClientSize(object form, Size size) { ((Form)form).ClientSize = size; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetControlCollection(object control) { return ((Control)control).Controls; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormCornerRadius(object form, int radius) { ((global::Welmero.Components.tbBaseForm)form).FormRoundValue = radius; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormIcon(object form, object icon) { ((Form)form).Icon = (Icon)icon; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFormTitleVisible(object form, bool visible) { ((global::Welmero.Components.tbBaseGuiForm)form).tbShowTitleOnForm = visible; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void FinishInitialization(object component) { ((ISupportInitialize)component).EndInit(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyControlLayout(object control) { ((Control)control).PerformLayout(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ResumeControlLayout(object control, bool performLayout) { ((Control)control).ResumeLayout(performLayout); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetApplicationLanguage(object application) { return ((IApplication)application).Language; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void InitializeFormControls(object form) { ((global::Welmero.Components.tbBaseForm)form).InitControls(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyFormInterface(object form) { ((global::Welmero.Components.tbBaseForm)form).SetInterface(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonCaption(object button, object text) { ((tbButton)button).Text = (string)text; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object FormatThreeArguments(object format, object arg0, object arg1) { return string.Format((string)format, arg0, arg1); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFileDialogFilter(object dialog, object filter) { ((FileDialog)dialog).Filter = (string)filter; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFileDialogMultiselect(object dialog, bool multiselect) { ((OpenFileDialog)dialog).Multiselect = multiselect; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static DialogResult ShowDialogResult(object dialog) { return ((CommonDialog)dialog).ShowDialog(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetSelectedFileName(object dialog) { return ((FileDialog)dialog).FileName; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void StopTimer(object timer) {
((System.Windows.Forms.Timer)timer).Stop(); }
        /// <summary>
        /// RaiseFormClosing can call the protected OnClosing because it is a member of
        /// RingMakerForm and the target is cast to that class; e must be a CancelEventArgs.
        /// FileExists returns false rather than throwing for a null or empty path, and DeleteFile
        /// does nothing when the file is absent. The decimal helpers chain as in this example:
        /// GetNumericValue gives 2.5m, MultiplyDecimals by 1000m gives 2500m, and
        /// ConvertDecimalToInt gives 2500. That conversion truncates toward zero (2.9m gives 2) and
        /// throws OverflowException outside the int range. ExtractBaseFileName turns "dir\song.mp3"
        /// into "song". GetInstallerListCount needs exactly a List&lt;IApplePackageInstaller&gt;.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void RaiseFormClosing(object form, object e) { ((RingMakerForm)form).OnClosing((CancelEventArgs)e); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool FileExists(object path) { return File.Exists((string)path); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void DeleteFile(object path) { File.Delete((string)path); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void AbortThread(object thread) { ((Thread)thread).Abort(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetPanelEndTime(object panel) { return ((tbRingPanel)panel).ndEndTime; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static decimal GetNumericValue(object numericUpDown) { return ((NumericUpDown)numericUpDown).Value; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static decimal MultiplyDecimals(decimal left, decimal right) { return left * right; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ConvertDecimalToInt(decimal value) { return (int)value; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static decimal AddDecimals(decimal left, decimal right) { return left + right; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetPanelStartTime(object panel) { return ((tbRingPanel)panel).ndStartTime; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void CloseForm(object form) { ((Form)form).Close(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetControlText(object control) { return ((Control)control).Text; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ExtractBaseFileName(object path) { return Path.GetFileNameWithoutExtension((string)path); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFileDialogFileName(object dialog, object fileName) { ((FileDialog)dialog).FileName = (string)fileName; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ResolveService(object provider, Type serviceType) { return ((IServiceProvider)provider).GetService(serviceType); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetInstallerDeviceId(object installer) { return ((IApplePackageInstaller)installer).DeviceIdentifier; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetStringLength(object text) { return ((string)text).Length; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetInstallerListCount(object installers) { return ((List<IApplePackageInstaller>)installers).Count; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelStartTime(object panel, int value) {
((tbRingPanel)panel).ndStartTime = value; }
        /// <summary>
        /// IsThreadAlive is true from a successful Start until the thread's method returns or ends
        /// by an exception, so it reads false for a thread that was created but never started.
        /// SetPanelMusicLength takes a plain int, and nothing here scales it or checks it against
        /// the panel's start and end times.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsThreadAlive(object thread) { return ((Thread)thread).IsAlive; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelMusicLength(object panel, int value) {
((tbRingPanel)panel).ndMusicLength = value; }
        /// <summary>
        /// GetTempDirectory returns the temp path with a trailing directory separator, so
        /// ConcatTwoStrings or ConcatThreeStrings can append a file name without adding one.
        /// string.Concat treats null parts as empty, so ConcatTwoStrings(null, "x") gives "x".
        /// IntPtr and nint are the same type, so AreIntPtrsEqual is a plain value compare.
        /// InvokeDecoder, InvokeOpener and InvokeSplitter cast their first argument to the
        /// API.Decode, API.Open and API.Split delegate types, so any other object fails before the
        /// call is made. IsStringEmpty is true for both null and "". InvokeOnControl blocks until
        /// the control's thread has run the delegate; args must be an object[] or null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetTempDirectory() { return Path.GetTempPath(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Guid CreateNewGuid() { return Guid.NewGuid(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatThreeStrings(object first, object second, object third) { return string.Concat((string)first, (string)second, (string)third); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatTwoStrings(object first, object second) { return string.Concat((string)first, (string)second); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool AreIntPtrsEqual(IntPtr left, nint right) { return left == right; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ResolveNativeAddress(nint library, object name, Type delegateType) { return Welmero.CoreFoundation.API.GetAddress(library, (string)name, delegateType); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool InvokeDecoder(object decode, object sourceFile, object targetFile) { return ((global::Welmero.CoreFoundation.API.Decode)decode)((string)sourceFile, (string)targetFile); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static float GetWaveFileDuration(object path) { return Welmero.CoreFoundation.MusicHelper.GetWaveDuration((string)path); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool InvokeOpener(object open, object fileName) { return ((global::Welmero.CoreFoundation.API.Open)open)((string)fileName); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static nint LoadNativeLibrary(object path) { return global::Welmero.CoreFoundation.API.LoadLibrary((string)path); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool FreeNativeLibrary(nint library) { return global::Welmero.CoreFoundation.API.FreeLibrary(library); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsStringEmpty(object text) { return string.IsNullOrEmpty((string)text); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ExtractFileName(object path) { return Path.GetFileName((string)path); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object FormatOneArgument(object format, object arg0) { return string.Format((string)format, arg0); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsInvokeRequired(object control) { return ((Control)control).InvokeRequired; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object InvokeOnControl(object control, object method, object args) { return ((Control)control).Invoke((Delegate)method, (object[])args); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlVisibility(object control, bool visible) {
((Control)control).Visible = visible; }
        /// <summary>
        /// AreStringsEqual compares by value, ordinally. Two nulls count as equal, and null is not
        /// equal to "". Both sides are cast to string, so passing a Tag from GetControlTag that
        /// holds any other type, such as a boxed int, throws InvalidCastException, even though
        /// SetControlTag accepts any object. PauseMusicPlayback takes no panel or path and returns
        /// whatever MusicHelper.PauseMusic reports.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)] internal static object GetControlTag(object control) { return ((Control)control).Tag; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool AreStringsEqual(object left, object right) { return (string)left == (string)right; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool PauseMusicPlayback() { return global::Welmero.CoreFoundation.MusicHelper.PauseMusic(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPanelCurrentPlayTime(object panel, int value) {
((tbRingPanel)panel).ndCurrentPlayTime = value; }
        /// <summary>
        /// StartThread passes its parameter to Thread.Start(object). That works only for a thread
        /// built with a ParameterizedThreadStart delegate; otherwise it throws
        /// InvalidOperationException, and it throws ThreadStateException if the thread was already
        /// started. IsCheckBoxChecked is true for both the Checked and Indeterminate states, so a
        /// box set to Indeterminate through SetCheckBoxState reads as checked. ProcessPendingEvents
        /// runs queued window messages on the current thread, so click and timer-tick handlers can
        /// run re-entrantly inside the caller. InvokeSplitter forwards the target path and its four
        /// doubles in the order given; swapping startSeconds and endSeconds is not caught here.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool OpenMusicFile(object path, nint owner) { return global::Welmero.CoreFoundation.MusicHelper.OpenMusic((string)path, owner); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool SeekMusicPosition(int positionMs) { return global::Welmero.CoreFoundation.MusicHelper.SetMusicPos(positionMs); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void StartThread(object thread, object parameter) { ((Thread)thread).Start(parameter); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsCheckBoxChecked(object checkBox) { return ((CheckBox)checkBox).Checked; } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ProcessPendingEvents() { global::System.Windows.Forms.Application.DoEvents(); } [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool InvokeSplitter(object split, object targetFile, double startSeconds, double endSeconds, double timeChecked, double fullRangeChecked) { return ((global::Welmero.CoreFoundation.API.Split)split)((string)targetFile, startSeconds, endSeconds, timeChecked, fullRangeChecked); } } }
