using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using Microsoft.Win32;
using SharePodLib;
using Welmero.Components;
using Welmero.CoreFoundation;
using Welmero.Device;

namespace Welmero.AppUnion
{
    /// <summary>
    /// The ringtone maker's start and the parts its pieces call: it is built from BuildLayout
    /// (RingMakerForm.Designer.cs). A song is loaded (decoded to wave data by RingHelper), a span
    /// is chosen on the strip or in the boxes, cut (ApplyCut, with undo), listened to, and saved
    /// as a ringtone (.m4r) in the ringtone folder or sent to a phone.
    /// </summary>
    public partial class RingMakerForm : tbBaseGuiForm
    {
        private System.ComponentModel.IContainer components;

        internal Label hintLabel;
        internal Label endUnitLabel;
        internal Label endLabel;
        internal NumericUpDown endRingNumeric;
        internal tbButton folderButton;
        internal Label volumeLabel;
        internal tbButton uploadButton;
        internal tbButton cancelButton;
        internal tbButton listenButton;
        internal tbButton deleteButton;
        internal System.Windows.Forms.Timer playTimer;
        internal tbButton playButton;
        internal ContextMenuStrip uploadMenu;
        internal CheckBox setDefaultCheckBox;
        internal tbButton selectButton;
        internal Panel contentPanel;
        internal tbPanel backgroundPanel;
        internal NumericUpDown startTimeNumeric;
        internal Label suggestLabel;
        internal tbButton chooseRingButton;
        internal Label startSeparatorLabel;
        internal Label endSeparatorLabel;
        internal Label secondsLabel;
        internal tbButton importButton;
        internal tbRingPanel ringPanel;
        internal NumericUpDown endTimeNumeric;
        internal NumericUpDown startRingNumeric;
        internal tbButton undoButton;
        internal tbButton stopButton;
        internal Label statusLabel;
        internal PictureBox waitPicture;

        // The controls of the form's other designer piece (RingMakerForm.cs, left out of the
        // build), which the splitter code in RingMakerForm.Capture.cs reads.
        internal tbRingPanel PlaybackPanel;
        internal CheckBox TimeCheckBox;
        internal CheckBox FullRangeCheckBox;
        internal NumericUpDown ElapsedMinutesBox;
        internal NumericUpDown ElapsedSecondsBox;
        internal NumericUpDown TotalMinutesBox;
        internal NumericUpDown TotalSecondsBox;
        internal Label ElapsedLabel;
        internal Label FileNameLabel;

        /// <summary>The program window that shows the maker's tips.</summary>
        private IApplication hostApplication;

        private Thread WorkerThread;

        /// <summary>The song the maker works on, as the user chose it.</summary>
        private string SourceFilePath = "";

        /// <summary>The song as 16-bit PCM wave data (decoded once when it is loaded).</summary>
        private string decodedWavePath;

        /// <summary>The song's name without folder and extension; the ringtone is named after it.</summary>
        private string fileName = "";

        /// <summary>Set while a ringtone is being made and sent to a phone.</summary>
        private bool importing;

        private MusicFragment selectedFragment = new MusicFragment();

        /// <summary>The fragments before each cut, for undo.</summary>
        private Stack<MusicFragment> undoFragments = new Stack<MusicFragment>();

        /// <summary>Set while the boxes are filled from the strip, so that they don't move the strip back.</summary>
        private bool updatingTimeBoxes;

        private string filePath = "";

        public RingMakerForm(IApplication application)
        {
            BuildLayout();
            hostApplication = application;
            Load += OnMakerLoad;
            FormClosing += OnMakerClosing;
        }

        /// <summary>A song to open when the window shows (the music pages hand the selected one on).</summary>
        public string FilePath
        {
            get { return filePath; }
            set { filePath = value ?? ""; }
        }

        /// <summary>The phone the ringtone is sent to; the program sets it when phones come and go.</summary>
        public iPhoneDevice SaveOnDevice { get; set; }

        /// <summary>The ringtone file of the current selection: the ringtone folder, the song's name, .m4r.</summary>
        internal string RingtoneFilePath
        {
            get { return Path.Combine(GetM4rFolder().ToString(), fileName + ".m4r"); }
        }

        private void OnMakerLoad(object sender, EventArgs e)
        {
            if (filePath.Length > 0)
            {
                LoadFile(filePath);
            }
        }

        private void OnMakerClosing(object sender, FormClosingEventArgs e)
        {
            playTimer.Stop();
            PauseMusicPlayback();
            DeleteDecodedWave();
        }

        /// <summary>Loads a song: decodes it, draws its loudness and selects its first 30 seconds.</summary>
        public bool LoadFile(string path)
        {
            if (string.IsNullOrEmpty(path) || !File.Exists(path))
            {
                statusLabel.Text = Language.GetString("Ring.File.NotFound");
                return false;
            }
            SetBusyState(true, Language.GetString("Ring.File.Loading"));
            string wave = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".wav");
            if (!RingHelper.Decode(path, wave) || !File.Exists(wave))
            {
                SetBusyState(false, Language.GetString("Ring.File.CanNotRead"));
                return false;
            }
            int length = (int)(GetWaveFileDuration(wave) * 1000);
            if (length <= 0)
            {
                File.Delete(wave);
                SetBusyState(false, Language.GetString("Ring.File.CanNotRead"));
                return false;
            }
            DeleteDecodedWave();
            decodedWavePath = wave;
            SourceFilePath = path;
            fileName = Path.GetFileNameWithoutExtension(path);
            undoFragments.Clear();
            RefreshUndoButton();
            selectedFragment = new MusicFragment();
            selectedFragment.MusicLength = length;
            selectedFragment.StartTime = 0;
            selectedFragment.EndTime = length;
            selectedFragment.CutStartTime = 0;
            selectedFragment.CutEndTime = Math.Min(length, 30000);
            selectedFragment.MusicPalyStartTime = 0;
            selectedFragment.CurvePoints = WaveCurve(wave, length);
            backgroundPanel.Visible = false;
            hintLabel.Visible = false;
            ringPanel.Visible = true;
            startRingNumeric.Enabled = true;
            startTimeNumeric.Enabled = true;
            endRingNumeric.Enabled = true;
            endTimeNumeric.Enabled = true;
            listenButton.Enabled = true;
            deleteButton.Enabled = true;
            uploadButton.Enabled = true;
            selectButton.Enabled = true;
            importButton.Enabled = true;
            ApplyFragmentToPanel();
            SetBusyState(false, fileName);
            return true;
        }

        /// <summary>The song's loudness in 200 steps: X the time in milliseconds, Y the peak from 0 to 1.</summary>
        private static PointF[] WaveCurve(string wave, int length)
        {
            WaveData data = WaveData.Read(wave);
            const int steps = 200;
            PointF[] points = new PointF[steps];
            int frames = data.Samples.Length / data.Channels;
            for (int i = 0; i < steps; i++)
            {
                int from = (int)((long)frames * i / steps);
                int to = (int)((long)frames * (i + 1) / steps);
                int peak = 0;
                for (int f = from; f < to; f++)
                {
                    peak = Math.Max(peak, Math.Abs((int)data.Samples[f * data.Channels]));
                }
                points[i] = new PointF((long)length * i / steps, peak / 32768f);
            }
            return points;
        }

        /// <summary>
        /// Makes the ringtone file of the selection: the selected span of the song's wave data
        /// goes to the encoder, which writes it under the given path.
        /// </summary>
        private void MakeRingtoneFile(string path)
        {
            if (decodedWavePath == null || !File.Exists(decodedWavePath))
            {
                return;
            }
            WaveData data = WaveData.Read(decodedWavePath);
            int from = selectedFragment.MusicPalyStartTime + selectedFragment.CutStartTime;
            int to = selectedFragment.MusicPalyStartTime + selectedFragment.CutEndTime;
            string span = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".wav");
            try
            {
                data.WriteSpan(span, from, to);
                RingHelper.Encode(span, path);
            }
            finally
            {
                if (File.Exists(span))
                {
                    File.Delete(span);
                }
            }
        }

        /// <summary>Shows a selection on the boxes and on the length label.</summary>
        private void ShowSelectionTimes(int startTime, int endTime)
        {
            updatingTimeBoxes = true;
            try
            {
                SetTimeBoxes(startRingNumeric, startTimeNumeric, startTime);
                SetTimeBoxes(endRingNumeric, endTimeNumeric, endTime);
            }
            finally
            {
                updatingTimeBoxes = false;
            }
            UpdateTimeLabel();
        }

        private static void SetTimeBoxes(NumericUpDown minutes, NumericUpDown seconds, int time)
        {
            minutes.Maximum = Math.Max(minutes.Maximum, time / 60000);
            minutes.Value = time / 60000;
            seconds.Maximum = 59;
            seconds.Value = time / 1000 % 60;
        }

        /// <summary>Opens a song the user picks.</summary>
        private void OpenSong()
        {
            using (OpenFileDialog dialog = new OpenFileDialog())
            {
                SetFileDialogFilter(dialog, "*.mp3;*.wav|*.mp3;*.wav");
                SetFileDialogMultiselect(dialog, false);
                if (ShowDialogResult(dialog) == DialogResult.OK)
                {
                    LoadFile((string)GetSelectedFileName(dialog));
                }
            }
        }

        /// <summary>The strip's selection moved: the fragment and the boxes follow it.</summary>
        private void OnRingTimeChange(int startTime, int endTime)
        {
            selectedFragment.CutStartTime = startTime;
            selectedFragment.CutEndTime = endTime;
            ShowSelectionTimes(startTime, endTime);
        }

        private void OnRingPlayTimeChange(int playTime)
        {
            if (ringPanel.ndIsPlay)
            {
                SeekMusicPosition(selectedFragment.MusicPalyStartTime + playTime);
            }
        }

        private void OnStartRingValueChanged(object sender, EventArgs e)
        {
            ApplyTimeBoxes();
        }

        private void OnStartTimeValueChanged(object sender, EventArgs e)
        {
            ApplyTimeBoxes();
        }

        private void OnEndRingValueChanged(object sender, EventArgs e)
        {
            ApplyTimeBoxes();
        }

        private void OnEndTimeValueChanged(object sender, EventArgs e)
        {
            ApplyTimeBoxes();
        }

        /// <summary>The boxes were changed by hand: the selection follows them, kept within the song.</summary>
        private void ApplyTimeBoxes()
        {
            if (updatingTimeBoxes)
            {
                return;
            }
            int start = (int)(startRingNumeric.Value * 60000 + startTimeNumeric.Value * 1000);
            int end = (int)(endRingNumeric.Value * 60000 + endTimeNumeric.Value * 1000);
            start = Math.Max(0, Math.Min(start, selectedFragment.MusicLength));
            end = Math.Max(start, Math.Min(end, selectedFragment.MusicLength));
            selectedFragment.CutStartTime = start;
            selectedFragment.CutEndTime = end;
            SetRingStartTime(ringPanel, start);
            SetRingEndTime(ringPanel, end);
            UpdateTimeLabel();
        }

        private void OnHintLabelClick(object sender, EventArgs e)
        {
            OpenSong();
        }

        private void OnPlayClick(object sender, EventArgs e)
        {
            OpenSong();
        }

        /// <summary>Cuts the song down to the selection.</summary>
        private void OnDeleteClick(object sender, EventArgs e)
        {
            ApplyCut();
            RefreshUndoButton();
        }

        /// <summary>Goes back to the fragment before the last cut.</summary>
        private void OnUndoClick(object sender, EventArgs e)
        {
            if (undoFragments.Count == 0)
            {
                return;
            }
            selectedFragment = undoFragments.Pop();
            ApplyFragmentToPanel();
            RefreshUndoButton();
        }

        /// <summary>Plays the selection, or stops it when it plays.</summary>
        private void OnListenClick(object sender, EventArgs e)
        {
            if (ringPanel.ndIsPlay)
            {
                StopListening();
                return;
            }
            if (decodedWavePath == null || !OpenMusicFile(decodedWavePath, Handle))
            {
                return;
            }
            SeekMusicPosition(selectedFragment.MusicPalyStartTime + selectedFragment.CutStartTime);
            SetPanelCurrentPlayTime(ringPanel, selectedFragment.CutStartTime);
            SetPanelPlaying(ringPanel, true);
            playTimer.Start();
        }

        private void StopListening()
        {
            playTimer.Stop();
            PauseMusicPlayback();
            SetPanelPlaying(ringPanel, false);
        }

        /// <summary>Moves the strip's play mark with the sound; stops at the end of the selection.</summary>
        private void OnPlayTimerTick(object sender, EventArgs e)
        {
            int position = MusicHelper.GetMusicPos() - selectedFragment.MusicPalyStartTime;
            SetPanelCurrentPlayTime(ringPanel, position);
            if (position >= selectedFragment.CutEndTime || !MusicHelper.IsPlaying)
            {
                StopListening();
            }
        }

        /// <summary>Saves the selection as a ringtone in the ringtone folder and closes the window.</summary>
        private void OnSelectClick(object sender, EventArgs e)
        {
            if (SaveRingtone())
            {
                DialogResult = DialogResult.OK;
                Close();
            }
        }

        /// <summary>Writes the ringtone (.m4r) of the selection; false when there is no song or nothing was written.</summary>
        internal bool SaveRingtone()
        {
            if (decodedWavePath == null || selectedFragment.CutEndTime <= selectedFragment.CutStartTime)
            {
                return false;
            }
            string path = RingtoneFilePath;
            SetBusyState(true, Language.GetString("Ring.Save.Saving"));
            MakeRingtoneFile(path);
            bool saved = File.Exists(path);
            SetBusyState(false, saved ? path : Language.GetString("Ring.Save.Failed"));
            return saved;
        }

        /// <summary>Sends the ringtone to the phone the window works with.</summary>
        private void OnImportClick(object sender, EventArgs e)
        {
            iPhoneDevice device = SaveOnDevice;
            if (device == null && MobileDeviceManager.Instance().ConnectedDevices.Count > 0)
            {
                device = MobileDeviceManager.Instance().ConnectedDevices[0];
            }
            if (device == null)
            {
                statusLabel.Text = Language.GetString("Ring.Device.None");
                return;
            }
            ImportRingtone(device);
        }

        /// <summary>Offers the connected phones; the one picked gets the ringtone.</summary>
        private void OnUploadClick(object sender, EventArgs e)
        {
            uploadMenu.Items.Clear();
            foreach (iPhoneDevice device in MobileDeviceManager.Instance().ConnectedDevices)
            {
                ToolStripMenuItem item = new ToolStripMenuItem(device.DeviceName);
                item.Tag = device;
                item.Click += OnUploadDeviceClick;
                uploadMenu.Items.Add(item);
            }
            if (uploadMenu.Items.Count == 0)
            {
                statusLabel.Text = Language.GetString("Ring.Device.None");
                return;
            }
            uploadMenu.Show(uploadButton, 0, uploadButton.Height);
        }

        private void OnUploadDeviceClick(object sender, EventArgs e)
        {
            ImportRingtone((iPhoneDevice)((ToolStripItem)sender).Tag);
        }

        private void OnFolderClick(object sender, EventArgs e)
        {
            Common.OpenExplorer(GetM4rFolder().ToString());
        }

        private void OnCancelButtonClick(object sender, EventArgs e)
        {
            Close();
        }

        private void DeleteDecodedWave()
        {
            try
            {
                if (decodedWavePath != null && File.Exists(decodedWavePath))
                {
                    File.Delete(decodedWavePath);
                }
            }
            catch (IOException)
            {
            }
            decodedWavePath = null;
        }

        /// <summary>Hands a captured wave file to the encoder, which writes the ringtone to the target.</summary>
        private void EncodeRingtone(string sourceWave, string targetPath)
        {
            RingHelper.Encode(sourceWave, targetPath);
        }

        /// <summary>Whether a phone's connection event concerns this window: any phone while it is open.</summary>
        public bool CheckResponse(ConnectionChangedEventArgs e)
        {
            return e != null && e.Device != null && !IsDisposed;
        }

        /// <summary>A phone came: the ringtone goes to it unless one was chosen before.</summary>
        public void RingMakerBeginBack(iPhoneDevice device)
        {
            if (SaveOnDevice == null || !SaveOnDevice.IsConnected)
            {
                SaveOnDevice = device;
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private object GetBlueButton3Image()
        {
            return Welmero.Components.My.Resources.Resources.u_btn_3_blue;
        }

        private object GetBlueButton4Image()
        {
            return Welmero.Components.My.Resources.Resources.u_btn_4_blue;
        }

        private object GetCloseButtonImage()
        {
            return Welmero.Components.My.Resources.Resources.btn_close;
        }

        internal static int GetCutStartTime(object fragment)
        {
            return ((MusicFragment)fragment).CutStartTime;
        }

        internal static int GetCutEndTime(object fragment)
        {
            return ((MusicFragment)fragment).CutEndTime;
        }

        internal static void SetCutStartTime(object fragment, int value)
        {
            ((MusicFragment)fragment).CutStartTime = value;
        }

        internal static void SetCutEndTime(object fragment, int value)
        {
            ((MusicFragment)fragment).CutEndTime = value;
        }

        internal static void SetMusicLength(object fragment, int value)
        {
            ((MusicFragment)fragment).MusicLength = value;
        }

        internal static void SetMusicStartTime(object fragment, int value)
        {
            ((MusicFragment)fragment).StartTime = value;
        }

        internal static int GetMusicEndTime(object fragment)
        {
            return ((MusicFragment)fragment).EndTime;
        }

        internal static void SetMusicEndTime(object fragment, int value)
        {
            ((MusicFragment)fragment).EndTime = value;
        }

        internal static object GetCurvePoints(object fragment)
        {
            return ((MusicFragment)fragment).CurvePoints;
        }

        internal static void SetCurvePoints(object fragment, object points)
        {
            ((MusicFragment)fragment).CurvePoints = (PointF[])points;
        }

        internal static void SetMusicPlayStartTime(object fragment, int value)
        {
            ((MusicFragment)fragment).MusicPalyStartTime = value;
        }

        internal static int GetMusicPlayStartTime(object fragment)
        {
            return ((MusicFragment)fragment).MusicPalyStartTime;
        }

        internal static void SetRingMusicLength(object panel, int value)
        {
            ((tbRingPanel)panel).ndMusicLength = value;
        }

        internal static void SetRingStartTime(object panel, int value)
        {
            ((tbRingPanel)panel).ndStartTime = value;
        }

        internal static int GetRingStartTime(object panel)
        {
            return ((tbRingPanel)panel).ndStartTime;
        }

        internal static void SetRingEndTime(object panel, int value)
        {
            ((tbRingPanel)panel).ndEndTime = value;
        }

        internal static int GetRingEndTime(object panel)
        {
            return ((tbRingPanel)panel).ndEndTime;
        }

        internal static void SetRingCurvePoints(object panel, object points)
        {
            ((tbRingPanel)panel).CurvePoints = (PointF[])points;
        }

        internal static void InvalidateControl(object control)
        {
            ((Control)control).Invalidate();
        }

        internal static object FormatString(object format, object arg)
        {
            return string.Format((string)format, arg);
        }

        internal static object GetLocalizedString(object language, object key)
        {
            return ((LanguageInterface)language).GetString((string)key);
        }

        /// <summary>The folder the ringtones go to (the program's ringtone library), with its separator.</summary>
        internal static object GetM4rFolder()
        {
            string folder = Folder.RingtoneFolder;
            Directory.CreateDirectory(folder);
            return folder.EndsWith(Path.DirectorySeparatorChar.ToString()) ? folder : folder + Path.DirectorySeparatorChar;
        }

        /// <summary>The version of the desktop media player (iTunes) the registry names; 0.0 when there is none.</summary>
        internal static Version GetITunesVersion()
        {
            try
            {
                using (RegistryKey key = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Apple Computer, Inc.\\iTunes"))
                {
                    object value = key == null ? null : key.GetValue("Version");
                    if (value != null)
                    {
                        return new Version(value.ToString());
                    }
                }
            }
            catch (Exception)
            {
            }
            return new Version(0, 0);
        }

        internal static bool IsVersionLessThan(Version version, Version other)
        {
            return version.CompareTo(other) < 0;
        }

        /// <summary>16-bit PCM wave data: its format and samples.</summary>
        private sealed class WaveData
        {
            internal int Channels;
            internal int SampleRate;
            internal short[] Samples;

            internal static WaveData Read(string path)
            {
                WaveData data = new WaveData();
                using (BinaryReader reader = new BinaryReader(File.OpenRead(path)))
                {
                    reader.ReadBytes(12);
                    while (reader.BaseStream.Position + 8 <= reader.BaseStream.Length)
                    {
                        string id = new string(reader.ReadChars(4));
                        int size = reader.ReadInt32();
                        if (id == "fmt ")
                        {
                            byte[] fmt = reader.ReadBytes(size);
                            data.Channels = BitConverter.ToInt16(fmt, 2);
                            data.SampleRate = BitConverter.ToInt32(fmt, 4);
                        }
                        else if (id == "data")
                        {
                            size = (int)Math.Min(size, reader.BaseStream.Length - reader.BaseStream.Position);
                            byte[] bytes = reader.ReadBytes(size);
                            data.Samples = new short[bytes.Length / 2];
                            Buffer.BlockCopy(bytes, 0, data.Samples, 0, data.Samples.Length * 2);
                            break;
                        }
                        else
                        {
                            reader.BaseStream.Seek(size + (size & 1), SeekOrigin.Current);
                        }
                    }
                }
                if (data.Channels <= 0 || data.Samples == null)
                {
                    throw new InvalidDataException("No PCM wave data: " + path);
                }
                return data;
            }

            /// <summary>Writes the frames from one millisecond to another as a wave file of their own.</summary>
            internal void WriteSpan(string path, int fromMs, int toMs)
            {
                int frames = Samples.Length / Channels;
                int first = (int)Math.Min(frames, (long)fromMs * SampleRate / 1000);
                int last = (int)Math.Min(frames, (long)toMs * SampleRate / 1000);
                int count = Math.Max(0, last - first) * Channels;
                using (BinaryWriter writer = new BinaryWriter(File.Create(path)))
                {
                    writer.Write(new[] { (byte)'R', (byte)'I', (byte)'F', (byte)'F' });
                    writer.Write(36 + count * 2);
                    writer.Write(new[] { (byte)'W', (byte)'A', (byte)'V', (byte)'E', (byte)'f', (byte)'m', (byte)'t', (byte)' ' });
                    writer.Write(16);
                    writer.Write((short)1);
                    writer.Write((short)Channels);
                    writer.Write(SampleRate);
                    writer.Write(SampleRate * Channels * 2);
                    writer.Write((short)(Channels * 2));
                    writer.Write((short)16);
                    writer.Write(new[] { (byte)'d', (byte)'a', (byte)'t', (byte)'a' });
                    writer.Write(count * 2);
                    byte[] bytes = new byte[count * 2];
                    Buffer.BlockCopy(Samples, first * Channels * 2, bytes, 0, bytes.Length);
                    writer.Write(bytes);
                }
            }
        }
    }
}
