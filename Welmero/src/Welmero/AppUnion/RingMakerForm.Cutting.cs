/*
 * Builds a ringtone from a music fragment, imports it to a device, and supplies static setters
 * that configure controls. ApplyCut turns the fragment's cut range into its whole length. Before
 * that it pushes a copy onto undoFragments, and ApplyFragmentToPanel then copies the fragment's
 * values into ringPanel for display. ImportRingtone converts to a file, then either adds that file
 * to the device or shows a message instead, and uses SetBusyState to lock the buttons meanwhile.
 * The static helpers each cast an object target to a concrete control type and assign one
 * property.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Welmero.Device;
using Welmero.Components;
using System.IO;
using Welmero.CoreFoundation;
namespace Welmero.AppUnion
{
    public partial class RingMakerForm : tbBaseGuiForm
    {
        /// <summary>
        /// Shows the length of the selection on ringPanel, measured as its end time minus
        /// ndStartTime in milliseconds.
        /// </summary>
        private void UpdateTimeLabel()
        {
            int spanMs = GetRingEndTime(ringPanel) - ringPanel.ndStartTime;
            // An end before the start would give a negative span, so it is clamped to zero.
            if (spanMs < 0)
            {
                spanMs = 0;
            }
            // Integer division truncates to whole seconds, so 30500 ms becomes 30 and 999 ms
            // becomes 0 before Common.FormatTime formats it.
            suggestLabel.Text = (string)FormatString(Language.GetString(ResourceStrings.StringLookup.p18xvyBBA(419838)), Common.FormatTime(spanMs / 1000));
        }
        /// <summary>
        /// Sets importing for the whole run and locks the buttons while a progress message is
        /// shown. It then converts the fragment to a file named after fileName in the M4r folder
        /// and sends that file to the device.
        /// </summary>
        private void ImportRingtone(iPhoneDevice device)
        {
            importing = true;
            SetBusyState(true, string.Format((string)GetLocalizedString(Language, ResourceStrings.StringLookup.p18xvyBBA(419922)), 0));
            string ringtonePath = string.Concat((string)GetM4rFolder(), fileName, ResourceStrings.StringLookup.p18xvyBBA(420010));
            try
            {
                // Removing any earlier output first means the File.Exists check after conversion
                // reflects only this run's file. A failed delete is swallowed and conversion still
                // proceeds.
                if (File.Exists(ringtonePath))
                {
                    File.Delete(ringtonePath);
                }
            }
            catch (Exception)
            {
            }
            MakeRingtoneFile(ringtonePath);
            // When conversion leaves no file, the busy state set above is cleared without an import.
            if (File.Exists(ringtonePath))
            {
                List<string> songs = new List<string>();
                songs.Add(ringtonePath);
                SetBusyState(true, Language.GetString(ResourceStrings.StringLookup.p18xvyBBA(420022)));
                Version vn = new Version(ResourceStrings.StringLookup.p18xvyBBA(420128));
                // For a device with VersionNumber of 500 or more, an installed iTunes older than
                // the fixed version blocks the import. The user gets a message and a location
                // opened in the file explorer instead, and the file is not added.
                if (IsVersionLessThan(GetITunesVersion(), vn) && device.VersionNumber >= 500)
                {
                    MessageBox.Show((string)GetLocalizedString(Language, ResourceStrings.StringLookup.p18xvyBBA(420152)), Language.GetString(ResourceStrings.StringLookup.p18xvyBBA(420244)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    Common.OpenExplorer(ResourceStrings.StringLookup.p18xvyBBA(420270));
                    SetBusyState(false, string.Empty);
                }
                else
                {
                    // Sends the single converted file to the device as a ringtone, then clears the
                    // busy state with a completion message.
                    device.FuncAddMedia(songs, MediaKind.Ringtone);
                    SetBusyState(false, (string)GetLocalizedString(Language, ResourceStrings.StringLookup.p18xvyBBA(420330)));
                }
                songs.Clear();
                songs = null;
            }
            else
            {
                SetBusyState(false, string.Empty);
            }
            importing = false;
        }
        /// <summary>
        /// Makes the current cut range the fragment's entire length, keeping a snapshot for undo.
        /// </summary>
        private void ApplyCut()
        {
            // Cuts shorter than 3000 ms are refused with a status message and change nothing.
            if (GetCutEndTime(selectedFragment) - selectedFragment.CutStartTime < 3000)
            {
                statusLabel.Text = Language.GetString(ResourceStrings.StringLookup.p18xvyBBA(420416));
                return;
            }
            // A cut spanning the full length would change nothing, so it returns without pushing
            // an undo entry.
            if (GetCutEndTime(selectedFragment) - GetCutStartTime(selectedFragment) == selectedFragment.MusicLength)
            {
                return;
            }
            // The snapshot copies every field. CurvePoints is shared by reference, but
            // SliceCurvePoints below builds a new array, so the shared array is not written to
            // here.
            MusicFragment item = new MusicFragment();
            SetMusicLength(item, selectedFragment.MusicLength);
            SetMusicStartTime(item, selectedFragment.StartTime);
            item.EndTime = GetMusicEndTime(selectedFragment);
            item.CutStartTime = selectedFragment.CutStartTime;
            item.CutEndTime = selectedFragment.CutEndTime;
            item.CurvePoints = selectedFragment.CurvePoints;
            SetMusicPlayStartTime(item, selectedFragment.MusicPalyStartTime);
            undoFragments.Push(item);
            // The length comes from the snapshot. Example: MusicLength 60000 with cut 10000 to
            // 40000 gives 30000, and the fragment becomes 0 to 30000.
            int cutLength = GetCutEndTime(item) - item.CutStartTime;
            selectedFragment.MusicLength = cutLength;
            selectedFragment.StartTime = 0;
            SetMusicEndTime(selectedFragment, cutLength);
            SetCutStartTime(selectedFragment, 0);
            SetCutEndTime(selectedFragment, cutLength);
            // Slicing must use the snapshot's cut times and length, because selectedFragment has
            // already been reset to 0..cutLength on the lines above.
            SetCurvePoints(selectedFragment, SliceCurvePoints((PointF[])GetCurvePoints(selectedFragment), GetCutStartTime(item), item.CutEndTime, item.MusicLength));
            // The offset accumulates across repeated cuts so playback still points into the source
            // audio. Example: play start 5000 plus cut start 10000 gives 15000.
            selectedFragment.MusicPalyStartTime = GetMusicPlayStartTime(item) + GetCutStartTime(item);
            ApplyFragmentToPanel();
        }
        /// <summary>
        /// Maps a time range onto array indices in proportion to MusicLength. The parameters
        /// receive times in the same unit as MusicLength. Example: 200 points, MusicLength 60000,
        /// range 10000 to 40000 gives indices 33 to 133 after integer truncation, so 100 points.
        /// MusicLength must be nonzero or the divisions throw, even when points is null.
        /// </summary>
        private PointF[] SliceCurvePoints(PointF[] points, int StartPercentage, int EndPercentage, int MusicLength)
        {
            int length = points == null ? 0 : points.Length;
            int startIndex = length * StartPercentage / MusicLength;
            int endIndex = length * EndPercentage / MusicLength;
            // No points or an empty or reversed index range yields null rather than an empty
            // array.
            if (length <= 0 || endIndex - startIndex <= 0)
            {
                return null;
            }
            PointF[] result = new PointF[endIndex - startIndex];
            for (int i = startIndex; i < endIndex; i++)
            {
                // X is shifted so the first kept point sits at zero, matching the fragment that
                // now starts at 0. Y is kept unchanged.
                result[i - startIndex].X = points[i].X - points[startIndex].X;
                result[i - startIndex].Y = points[i].Y;
            }
            return result;
        }
        /// <summary>
        /// Pushes the fragment's length, cut range and curve into ringPanel, moves the playhead to
        /// the cut start, and requests a repaint.
        /// </summary>
        private void ApplyFragmentToPanel()
        {
            SetRingMusicLength(ringPanel, selectedFragment.MusicLength);
            SetRingEndTime(ringPanel, selectedFragment.CutEndTime);
            SetRingStartTime(ringPanel, GetCutStartTime(selectedFragment));
            SetRingCurvePoints(ringPanel, selectedFragment.CurvePoints);
            ringPanel.ndCurrentPlayTime = selectedFragment.CutStartTime;
            InvalidateControl(ringPanel);
            // The selection times shown are read back from the panel after it has been updated.
            ShowSelectionTimes(GetRingStartTime(ringPanel), ringPanel.ndEndTime);
        }
        /// <summary>
        /// The undo button is enabled only while undoFragments holds at least one snapshot.
        /// </summary>
        private void RefreshUndoButton()
        {
            if (undoFragments.Count > 0)
            {
                undoButton.Enabled = true;
            }
            else
            {
                undoButton.Enabled = false;
            }
        }
        /// <summary>
        /// When Painting is true, four buttons are disabled and the wait picture is shown; false
        /// reverses both. The message replaces the status text in either case, and an empty string
        /// clears it.
        /// </summary>
        private void SetBusyState(bool Painting, string message)
        {
            stopButton.Enabled = !Painting;
            cancelButton.Enabled = !Painting;
            selectButton.Enabled = !Painting;
            importButton.Enabled = !Painting;
            statusLabel.Text = message;
            waitPicture.Visible = Painting;
        }
        /// <summary>
        /// Cancel reloads the song through OpenSong.
        /// </summary>
        private void OnCancelClick(object sender, EventArgs e)
        {
            OpenSong();
        }
        /// <summary>
        /// Each static helper from here on casts target to a concrete type, so passing a different
        /// type throws InvalidCastException.
        /// </summary>
        internal static void DisposeForm(object target, bool disposing)
        {
            RingMakerForm tbBaseForm = (RingMakerForm)target;
            tbBaseForm.Dispose(disposing);
        }
        /// <summary>
        /// Works on any Control, not only tbButton.
        /// </summary>
        internal static void SuspendLayoutOfControl(object target)
        {
            Control control = (Control)target;
            control.SuspendLayout();
        }
        /// <summary>
        /// This and the following tb-prefixed setters require a tbButton target and assign one
        /// property each. Image, font and string values are cast from object, so a non-null value
        /// of another type throws.
        /// </summary>
        internal static void SetAdriftIconWhenHover(object target, bool value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbAdriftIconWhenHover = value;
        }
        internal static void SetAutoSizeEx(object target, bool value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbAutoSizeEx = value;
        }
        internal static void SetBackgroundImageState(object target, ImageState value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbBackgroundImageState = value;
        }
        internal static void SetBadgeNumberOffset(object target, Point value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbBadgeNumberOffset = value;
        }
        internal static void SetIconImage(object target, object tbIconImage)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbIconImage = (Image)tbIconImage;
        }
        internal static void SetIconImageState(object target, ImageState value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbIconImageState = value;
        }
        internal static void SetIconMouseDown(object target, object tbIconMouseDown)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbIconMouseDown = (Image)tbIconMouseDown;
        }
        internal static void SetIconMouseLeave(object target, object tbIconMouseLeave)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbIconMouseLeave = (Image)tbIconMouseLeave;
        }
        internal static void SetImageMouseHover(object target, object tbImageMouseHover)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbImageMouseHover = (Image)tbImageMouseHover;
        }
        internal static void SetImageMouseLeave(object target, object tbImageMouseLeave)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbImageMouseLeave = (Image)tbImageMouseLeave;
        }
        internal static void SetShadow(object target, bool value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbShadow = value;
        }
        /// <summary>
        /// Color.FromArgb with three components gives an opaque color (alpha 255). Each component
        /// must be within 0 to 255, or it throws ArgumentException.
        /// </summary>
        internal static Color CreateColor(int red, int green, int blue)
        {
            return Color.FromArgb(red, green, blue);
        }
        internal static void SetShadowColor(object target, Color value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbShadowColor = value;
        }
        internal static void SetShowToolTipOnButton(object target, bool tbShowToolTipOnButton)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbShowToolTipOnButton = tbShowToolTipOnButton;
        }
        internal static void SetTextColor(object target, Color value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbTextColor = value;
        }
        internal static void SetTextColorDisable(object target, Color value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbTextColorDisable = value;
        }
        internal static void SetTextFont(object target, object value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbTextFont = (Font)value;
        }
        internal static void SetToolTipFont(object target, object value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbToolTipFont = (Font)value;
        }
        internal static Color GetTransparentColor()
        {
            return Color.Transparent;
        }
        internal static void SetBindingForm(object target, object value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.BindingForm = (Form)value;
        }
        /// <summary>
        /// Accepts any Control and stores value in Tag unchanged, without a cast.
        /// </summary>
        internal static void SetTag(object target, object value)
        {
            Control control = (Control)target;
            control.Tag = value;
        }
        internal static void SetBackgroundImage(object target, object tbBackgroundImage)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbBackgroundImage = (Image)tbBackgroundImage;
        }
        internal static void SetImageMouseDown(object target, object value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbImageMouseDown = (Image)value;
        }
        internal static void SetShadowOffset(object target, Point value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbShadowOffset = value;
        }
        internal static void SetSplit(object target, object value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbSplit = (string)value;
        }
        internal static void SetTextAlign(object target, ContentAlignment value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbTextAlign = value;
        }
        internal static void SetTextEnable(object target, bool value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbTextEnable = value;
        }
        internal static void SetIconMouseHover(object target, object tbIconMouseHover)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbIconMouseHover = (Image)tbIconMouseHover;
        }
        internal static void SetToolTipColor(object target, Color value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbToolTipColor = value;
        }
        /// <summary>
        /// Requires a tbButton even though Enabled belongs to every Control.
        /// </summary>
        internal static void SetEnabled(object target, bool value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.Enabled = value;
        }
        /// <summary>
        /// Accepts any Control; value must be a string or null.
        /// </summary>
        internal static void SetName(object target, object value)
        {
            Control control = (Control)target;
            control.Name = (string)value;
        }
        internal static void SetIconMore(object target, bool value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbIconMore = value;
        }
        internal static void SetTextColorHover(object target, Color value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbTextColorHover = value;
        }
        internal static void SetToolTip(object target, object value)
        {
            tbButton tbButton = (tbButton)target;
            tbButton.tbToolTip = (string)value;
        }
        /// <summary>
        /// Accepts any ButtonBase, a broader type than the tbButton the other button setters
        /// require.
        /// </summary>
        internal static void SetUseVisualStyleBackColor(object target, bool UseVisualStyleBackColor)
        {
            ButtonBase buttonBase = (ButtonBase)target;
            buttonBase.UseVisualStyleBackColor = UseVisualStyleBackColor;
        }
    }
}
