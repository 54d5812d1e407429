using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>One part of a device's storage: its name and its size in bytes.</summary>
    public class tbDeviceCapacityItem
    {
        private readonly tbDeviceCapacity mOwner;
        private string mText = "";
        private long mCapacity;
        internal readonly Color Color;

        internal tbDeviceCapacityItem(tbDeviceCapacity owner, Color color)
        {
            mOwner = owner;
            Color = color;
        }

        public string Text
        {
            get { return mText; }
            set { mText = value ?? ""; mOwner.Changed(); }
        }

        public long Capacity
        {
            get { return mCapacity; }
            set { mCapacity = value; mOwner.Changed(); }
        }
    }

    /// <summary>
    /// Storage bar of a device: the total, and the parts (audio, video, photos, apps, books,
    /// other, free) as coloured pieces with a legend of their names and sizes below.
    /// </summary>
    public class tbDeviceCapacity : Control
    {
        private readonly tbDeviceCapacityItem mTotal, mAvailable, mAudio, mVideo, mPhoto, mCamera, mApp, mBook, mOther, mJailbreak, mRingtone;
        private readonly List<tbDeviceCapacityItem> mParts = new List<tbDeviceCapacityItem>();
        private tbSplitStructure mSplit;
        private int mUpdating;

        public tbDeviceCapacity()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
                     ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
            mTotal = new tbDeviceCapacityItem(this, Color.Empty);
            mAudio = Part(Color.FromArgb(65, 152, 229));
            mVideo = Part(Color.FromArgb(241, 155, 44));
            mPhoto = Part(Color.FromArgb(124, 193, 66));
            mCamera = Part(Color.FromArgb(85, 170, 120));
            mApp = Part(Color.FromArgb(222, 80, 80));
            mBook = Part(Color.FromArgb(160, 110, 200));
            mRingtone = Part(Color.FromArgb(60, 190, 200));
            mJailbreak = Part(Color.FromArgb(120, 120, 120));
            mOther = Part(Color.FromArgb(240, 210, 60));
            mAvailable = new tbDeviceCapacityItem(this, Color.FromArgb(230, 233, 238));
            Size = new Size(650, 88);
        }

        private tbDeviceCapacityItem Part(Color color)
        {
            tbDeviceCapacityItem item = new tbDeviceCapacityItem(this, color);
            mParts.Add(item);
            return item;
        }

        [Browsable(false)] public tbDeviceCapacityItem TotalCapacity { get { return mTotal; } }
        /// <summary>The free part; shown as what the total leaves when it is not set.</summary>
        [Browsable(false)] public tbDeviceCapacityItem AvailableCapacity { get { return mAvailable; } }
        [Browsable(false)] public tbDeviceCapacityItem AudioCapacity { get { return mAudio; } }
        [Browsable(false)] public tbDeviceCapacityItem MusicCapacity { get { return mAudio; } }
        [Browsable(false)] public tbDeviceCapacityItem VideoCapacity { get { return mVideo; } }
        [Browsable(false)] public tbDeviceCapacityItem VedioCapacity { get { return mVideo; } }
        [Browsable(false)] public tbDeviceCapacityItem PhotoCapacity { get { return mPhoto; } }
        [Browsable(false)] public tbDeviceCapacityItem CameraCapacity { get { return mCamera; } }
        [Browsable(false)] public tbDeviceCapacityItem AppCapacity { get { return mApp; } }
        [Browsable(false)] public tbDeviceCapacityItem AppsCapacity { get { return mApp; } }
        [Browsable(false)] public tbDeviceCapacityItem BookCapacity { get { return mBook; } }
        [Browsable(false)] public tbDeviceCapacityItem BooksCapacity { get { return mBook; } }
        [Browsable(false)] public tbDeviceCapacityItem EBookCapacity { get { return mBook; } }
        [Browsable(false)] public tbDeviceCapacityItem RingtoneCapacity { get { return mRingtone; } }
        [Browsable(false)] public tbDeviceCapacityItem JailbreakCapacity { get { return mJailbreak; } }
        [Browsable(false)] public tbDeviceCapacityItem OtherCapacity { get { return mOther; } }
        /// <summary>Another name of OtherCapacity.</summary>
        [Browsable(false)] public tbDeviceCapacityItem CapacityItem { get { return mOther; } }

        /// <summary>Nine-grid margins of the background image.</summary>
        public string BackgroundSplit
        {
            get { return mSplit.GetString; }
            set { mSplit = new tbSplitStructure(value); Invalidate(); }
        }

        /// <summary>Holds back repainting until EndUpdate, while several parts change.</summary>
        public void BeginUpdate()
        {
            mUpdating++;
        }

        public void EndUpdate()
        {
            if (mUpdating > 0)
                mUpdating--;
            if (mUpdating == 0)
                Invalidate();
        }

        internal void Changed()
        {
            if (mUpdating == 0)
                Invalidate();
        }

        /// <summary>The free size: the one set, or what the total leaves after the parts.</summary>
        private long Free
        {
            get
            {
                if (mAvailable.Capacity > 0 || mTotal.Capacity <= 0)
                    return mAvailable.Capacity;
                long used = 0;
                foreach (tbDeviceCapacityItem p in mParts)
                    used += p.Capacity;
                return Math.Max(0, mTotal.Capacity - used);
            }
        }

        private static string SizeText(long bytes)
        {
            string[] units = { "B", "KB", "MB", "GB", "TB" };
            double v = bytes;
            int u = 0;
            while (v >= 1024 && u < units.Length - 1)
            {
                v /= 1024;
                u++;
            }
            return v.ToString(u == 0 ? "0" : "0.##") + " " + units[u];
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            if (BackgroundImage != null)
                GuiHelper.DrawBackground(g, ClientRectangle, mSplit, BackgroundImage);
            Rectangle bar = new Rectangle(2, 4, Math.Max(0, ClientSize.Width - 4), Math.Max(8, ClientSize.Height / 3));
            long free = Free;
            long used = 0;
            foreach (tbDeviceCapacityItem p in mParts)
                used += p.Capacity;
            long total = mTotal.Capacity > 0 ? mTotal.Capacity : used + free;
            g.FillRectangle(GuiHelper.GetCacheBrush(mAvailable.Color), bar);
            List<tbDeviceCapacityItem> shown = new List<tbDeviceCapacityItem>();
            if (total > 0)
            {
                int x = bar.X;
                foreach (tbDeviceCapacityItem p in mParts)
                {
                    if (p.Capacity <= 0)
                        continue;
                    int w = (int)Math.Min(bar.Right - x, bar.Width * p.Capacity / total);
                    g.FillRectangle(GuiHelper.GetCacheBrush(p.Color), x, bar.Y, w, bar.Height);
                    x += w;
                    shown.Add(p);
                }
            }
            g.DrawRectangle(GuiHelper.GetCachePen(Color.FromArgb(190, 195, 202)), bar.X, bar.Y, bar.Width - 1, bar.Height - 1);
            if (mTotal.Text.Length > 0 || mTotal.Capacity > 0)
                GuiHelper.DrawText(g, (mTotal.Text + " " + SizeText(mTotal.Capacity)).Trim(), Font, bar, ForeColor, Color.Transparent, ContentAlignment.MiddleCenter);
            shown.Add(mAvailable);
            int lx = bar.X, ly = bar.Bottom + 6;
            foreach (tbDeviceCapacityItem p in shown)
            {
                long size = p == mAvailable ? free : p.Capacity;
                string text = (p.Text + " " + SizeText(size)).Trim();
                int w = 14 + TextRenderer.MeasureText(text, Font).Width + 12;
                if (lx + w > ClientSize.Width && lx > bar.X)
                {
                    lx = bar.X;
                    ly += Font.Height + 4;
                }
                g.FillRectangle(GuiHelper.GetCacheBrush(p.Color), lx, ly + (Font.Height - 10) / 2, 10, 10);
                GuiHelper.DrawText(g, text, Font, new Rectangle(lx + 14, ly, w - 14, Font.Height + 2), ForeColor, Color.Transparent, ContentAlignment.MiddleLeft);
                lx += w;
            }
            base.OnPaint(e);
        }
    }
}
