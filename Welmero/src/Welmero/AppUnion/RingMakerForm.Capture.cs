/*
 * Cuts a chosen time range from the form's source audio into a temporary file through a native
 * library loaded at run time, then either encodes that file to a target path or hands it to an
 * external tool on a worker thread. PrepareOutputFile and RunExternalTool both begin with
 * CaptureToTempFile and delete the temporary file when they finish, whatever the outcome. The
 * elapsed and total display methods turn millisecond times from PlaybackPanel into minute and
 * second boxes, and each ends by refreshing the duration label. The worker thread reports back
 * through ShowTipMessage, which moves the call onto the UI thread. The remaining static methods
 * are thin typed wrappers that cast an object argument and set one property or return one
 * resource.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using Welmero.Components;
using Welmero.CoreFoundation;
using Welmero.Device;

namespace Welmero.AppUnion
{
    public partial class RingMakerForm : Welmero.Components.tbBaseGuiForm
    {
        /// <summary>
        /// The target's string form is taken as the output path, so a null target throws before any
        /// capture starts.
        /// </summary>
        private void PrepareOutputFile(object target)
        {
            string targetPath = target.ToString();
            // CaptureToTempFile returns an empty string on failure, and File.Exists returns false
            // for an empty string, so encoding runs only when a capture file was really written.
            string tempRingPath = this.CaptureToTempFile();
            if (File.Exists(tempRingPath))
            {
                this.EncodeRingtone(tempRingPath, targetPath);
            }
            // Errors from deleting the temporary file are swallowed, so a leftover temporary file
            // never fails the export.
            try
            {
                if (FileExists(tempRingPath))
                {
                    DeleteFile(tempRingPath);
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Returns the path of the new temporary file, or an empty string if the source is missing,
        /// the range is empty or any native call throws.
        /// </summary>
        private string CaptureToTempFile()
        {
            string pathRingMake = "";
            // The library handle must stay loaded until the finally block, because every delegate
            // resolved below points into it.
            IntPtr library = API.LoadLibrary(Folder.AppFolder + AppResources.StringTable.OGo3BI1tc(47250));
            API.Open open = (API.Open)API.GetAddress(library, AppResources.StringTable.OGo3BI1tc(47276), typeof(API.Open));
            API.Split split = (API.Split)API.GetAddress(library, AppResources.StringTable.OGo3BI1tc(47288), typeof(API.Split));
            ResolveNativeAddress(library, AppResources.StringTable.OGo3BI1tc(47302), typeof(API.GetPercent));
            API.Close close = (API.Close)API.GetAddress(library, AppResources.StringTable.OGo3BI1tc(47326), typeof(API.Close));
            if (!FileExists(this.SourceFilePath))
            {
                return pathRingMake;
            }
            // Panel times are in milliseconds, and the range runs from the panel's start time to
            // its end time.
            int startTime = this.PlaybackPanel.ndStartTime;
            int goalLength = GetPanelEndTime(this.PlaybackPanel) - GetPanelStartTime(this.PlaybackPanel);
            // A new GUID as the file name keeps each capture from overwriting an earlier temporary
            // file.
            pathRingMake = (string)ConcatThreeStrings(Folder.TempFolder, Guid.NewGuid().ToString(), AppResources.StringTable.OGo3BI1tc(47340));
            // The two check box states go to the native split call as 1 or 0 rather than as
            // booleans.
            int timeChecked = IsCheckBoxChecked(this.TimeCheckBox) ? 1 : 0;
            int fullRangeChecked = this.FullRangeCheckBox.Checked ? 1 : 0;
            try
            {
                try
                {
                    // The split is attempted only for a positive range and only after the open
                    // call reports success; otherwise the returned path is cleared.
                    if (goalLength > 0 && InvokeOpener(open, this.SourceFilePath))
                    {
                        // Pending UI events are handled before the split call, which blocks this
                        // thread until it returns.
                        ProcessPendingEvents();
                        // Milliseconds become seconds here; for example a start of 15000 with a
                        // length of 30000 gives 15.0 and 45.0.
                        InvokeSplitter(split, pathRingMake, startTime / 1000d, (startTime + goalLength) / 1000d, timeChecked, fullRangeChecked);
                    }
                    else
                    {
                        pathRingMake = string.Empty;
                    }
                }
                catch
                {
                    pathRingMake = string.Empty;
                }
            }
            finally
            {
                close();
                if (library != IntPtr.Zero)
                {
                    FreeNativeLibrary(library);
                }
            }
            return pathRingMake;
        }

        /// <summary>
        /// When length fits within the panel's music length, the boxes show the start time; for
        /// example 95000 ms gives 1 minute and 35 seconds through integer division.
        /// </summary>
        private void UpdateElapsedDisplay(int length)
        {
            if (length <= this.PlaybackPanel.ndMusicLength)
            {
                this.ElapsedMinutesBox.Value = GetPanelStartTime(this.PlaybackPanel) / 60000;
                SetNumericValue(this.ElapsedSecondsBox, ToDecimal(GetPanelStartTime(this.PlaybackPanel) / 1000 % 60));
            }
            else
            {
                SetNumericValue(this.ElapsedMinutesBox, GetRingMusicLength(this.PlaybackPanel) / 60000);
                SetNumericValue(this.ElapsedSecondsBox, ToDecimal(GetRingMusicLength(this.PlaybackPanel) / 1000 % 60));
            }
            this.UpdateElapsedLabel();
        }

        /// <summary>
        /// This mirrors UpdateElapsedDisplay, but it fills the total boxes from the end time, or
        /// from the panel's length values when length exceeds the music length.
        /// </summary>
        private void UpdateTotalDisplay(int length)
        {
            if (length <= this.PlaybackPanel.ndMusicLength)
            {
                SetNumericValue(this.TotalMinutesBox, ToDecimal(GetPanelEndTime(this.PlaybackPanel) / 60000));
                SetNumericValue(this.TotalSecondsBox, GetPanelEndTime(this.PlaybackPanel) / 1000 % 60);
            }
            else
            {
                this.TotalMinutesBox.Value = GetRingMusicLength(this.PlaybackPanel) / 60000;
                this.TotalSecondsBox.Value = ToDecimal(this.PlaybackPanel.ndMusicLength / 1000 % 60);
            }
            this.UpdateElapsedLabel();
        }

        /// <summary>
        /// The label shows end minus start split into minutes and seconds; for example an end of
        /// 45000 and a start of 15000 give 0 minutes and 30 seconds.
        /// </summary>
        private void UpdateElapsedLabel()
        {
            int duration = GetPanelEndTime(this.PlaybackPanel) - this.PlaybackPanel.ndStartTime;
            // An end before the start is shown as zero rather than as a negative duration.
            if (duration < 0)
            {
                duration = 0;
            }
            SetText(this.ElapsedLabel, string.Format(AppResources.StringTable.OGo3BI1tc(47352), duration / 60000, duration / 1000 % 60));
        }

        /// <summary>
        /// Any worker that is still running is aborted before a new one starts, so only one
        /// capture-and-run job is active from here at a time.
        /// </summary>
        private void StartWorkerThread(IApplePackageInstaller device)
        {
            try
            {
                if (this.WorkerThread != null && IsThreadAlive(this.WorkerThread))
                {
                    this.WorkerThread.Abort();
                }
            }
            catch
            {
            }
            // The device is passed as the thread's start argument and arrives in RunExternalTool
            // as an object.
            this.WorkerThread = new Thread(new ParameterizedThreadStart(this.RunExternalTool));
            StartThread(this.WorkerThread, device);
        }

        /// <summary>
        /// Runs on the worker thread, so any UI feedback from here goes through ShowTipMessage.
        /// </summary>
        private void RunExternalTool(object oMobileDevice)
        {
            // The job stops before any capture when this string table check returns true.
            if (AppResources.StringTable.hCPoKFKsC(604))
            {
                return;
            }
            string tempRingPath = this.CaptureToTempFile();
            // The output name is the file name label's text without its extension, placed in the
            // temporary folder with a fixed suffix.
            string outputPath = (string)ConcatThreeStrings(Folder.TempFolder, Path.GetFileNameWithoutExtension((string)GetControlText(this.FileNameLabel)), AppResources.StringTable.OGo3BI1tc(47380));
            if (File.Exists(tempRingPath))
            {
                string helperPath = (string)CombinePaths(Folder.AppFolder, AppResources.StringTable.OGo3BI1tc(47392));
                string toolPath = (string)CombinePaths(Folder.AppFolder, AppResources.StringTable.OGo3BI1tc(47430));
                // The tool runs only if both files exist in the application folder; otherwise only
                // the temporary-file cleanup below happens.
                if (FileExists(helperPath) && FileExists(toolPath))
                {
                    try
                    {
                        Process process = new Process();
                        ((ProcessStartInfo)GetStartInfo(process)).FileName = toolPath;
                        ProcessStartInfo startInfo = process.StartInfo;
                        // The five parts are concatenated in order, so the output path and the
                        // temporary input path sit between fixed string table pieces.
                        string[] arguments = new string[5];
                        arguments[0] = AppResources.StringTable.OGo3BI1tc(47462);
                        arguments[1] = outputPath;
                        arguments[2] = AppResources.StringTable.OGo3BI1tc(47480);
                        arguments[3] = tempRingPath;
                        arguments[4] = AppResources.StringTable.OGo3BI1tc(47490);
                        startInfo.Arguments = (string)ConcatStrings(arguments);
                        // Standard output can be redirected only with shell execute turned off,
                        // and redirection is what allows the loop below to read the tool's lines.
                        process.StartInfo.UseShellExecute = false;
                        process.StartInfo.CreateNoWindow = true;
                        ((ProcessStartInfo)GetStartInfo(process)).RedirectStandardOutput = true;
                        StartProcess(process);
                        // Records whether any output line contains the marker text, and that
                        // decides which tip message is shown.
                        bool markerFound = false;
                        // Reads output until the process exits and its output is drained. ReadLine
                        // returns null at the end of the stream, and those lines are skipped.
                        while (!IsProcessExited(process) || !process.StandardOutput.EndOfStream)
                        {
                            string processLine = process.StandardOutput.ReadLine();
                            if (processLine == null)
                            {
                                continue;
                            }
                            // Events are pumped only for lines read after the marker has been
                            // seen.
                            if (markerFound)
                            {
                                ProcessPendingEvents();
                            }
                            if (IndexOfText(processLine, AppResources.StringTable.OGo3BI1tc(47508)) > -1)
                            {
                                markerFound = true;
                            }
                        }
                        // A tool that exits without ever printing the marker gets the second
                        // message, not the first.
                        if (markerFound)
                        {
                            this.ShowTipMessage(AppResources.StringTable.OGo3BI1tc(47518));
                        }
                        else
                        {
                            this.ShowTipMessage(AppResources.StringTable.OGo3BI1tc(47550));
                        }
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            // The temporary capture is deleted whether or not the tool ran or succeeded.
            try
            {
                if (File.Exists(tempRingPath))
                {
                    File.Delete(tempRingPath);
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Called from the worker thread, it re-invokes itself on the control's thread with the
        /// same message, so the host's tip form is touched only from the UI thread.
        /// </summary>
        private void ShowTipMessage(string message)
        {
            if (!IsInvokeRequired(this))
            {
                this.hostApplication.ShowMainTipForm(message);
            }
            else
            {
                InvokeOnControl(this, new MessageHandler(this.ShowTipMessage), new object[]
                {
                    message
                });
            }
        }

        /// <summary>
        /// Each wrapper below takes its target as an object and casts it, so passing the wrong
        /// control type throws InvalidCastException at the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void BeginInitialize(object component)
        {
            ((System.ComponentModel.ISupportInitialize)component).BeginInit();
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SuspendControlLayout(object control)
        {
            ((Control)control).SuspendLayout();
        }
        /// <summary>
        /// Builds an opaque color from three channels, each of which Color.FromArgb requires to be
        /// from 0 to 255.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color MakeColor(int red, int green, int blue)
        {
            return Color.FromArgb(red, green, blue);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color WhiteColor()
        {
            return Color.White;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetForeColor(object control, Color value)
        {
            ((Control)control).ForeColor = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetTabIndex(object control, int value)
        {
            ((Control)control).TabIndex = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetText(object control, object value)
        {
            ((Control)control).Text = (string)value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLabelTextAlign(object label, ContentAlignment value)
        {
            ((Label)label).TextAlign = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetAutoSize(object control, bool value)
        {
            ((Control)control).AutoSize = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Color TransparentColor()
        {
            return Color.Transparent;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetLocation(object control, Point value)
        {
            ((Control)control).Location = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetControlName(object control, object value)
        {
            ((Control)control).Name = (string)value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetAnchor(object control, AnchorStyles value)
        {
            ((Control)control).Anchor = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetBackColor(object control, Color value)
        {
            ((Control)control).BackColor = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetFont(object control, object value)
        {
            ((Control)control).Font = (Font)value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetPadding(object control, Padding value)
        {
            ((Control)control).Padding = value;
        }
        /// <summary>
        /// This and the other tbButton wrappers require the argument to be a tbButton, not just any
        /// Control.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetSelectable(object button, bool value)
        {
            ((tbButton)button).Selectable = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetSize(object control, Size value)
        {
            ((Control)control).Size = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetButtonAutoSize(object button, bool value)
        {
            ((tbButton)button).tbAutoSize = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetBadgeNumber(object button, int value)
        {
            ((tbButton)button).tbBadgeNumber = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetIconHoldPlace(object button, bool value)
        {
            ((tbButton)button).tbIconHoldPlace = value;
        }
        /// <summary>
        /// Returns the shared resource image boxed as an object, for passing to the object-typed
        /// image setters below.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetMusicImportFolderImage()
        {
            return Welmero.Components.My.Resources.Resources.MusicImport_Folder;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetIconImageAlign(object button, ContentAlignment value)
        {
            ((tbButton)button).tbIconImageAlign = value;
        }
        /// <summary>
        /// The value is cast to Image, so any non-image object throws when the property is set.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetIconMouseDownImage(object button, object value)
        {
            ((tbButton)button).tbIconMouseDown = (Image)value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetIconPlaceText(object button, int value)
        {
            ((tbButton)button).tbIconPlaceText = value;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetButtonMouseDownImage()
        {
            return Welmero.Components.My.Resources.Resources.button_mousedown;
        }
        /// <summary>
        /// Like the other image setters, it needs an Image value, such as the object returned by
        /// GetButtonMouseDownImage.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void SetMouseImageFourState(object button, object value)
        {
            ((tbButton)button).tbMouseImageFourState = (Image)value;
        }
    }
}
