using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Welmero.AppUnion
{
    /// <summary>
    /// The ringtone maker's strip: the song's loudness curve over its length, the selected span
    /// between two markers the user drags, and the play position. Times are milliseconds.
    /// </summary>
    public class tbRingPanel : Control
    {
        /// <summary>The selection moved: its new start and end.</summary>
        public delegate void TimeChanged(int startTime, int endTime);

        /// <summary>The user put the play position somewhere else.</summary>
        public delegate void PlayTimeChanged(int playTime);

        public event TimeChanged TimeChange;
        public event PlayTimeChanged PlayTimeChange;

        private const int MarkerGrip = 4;

        private int startTime;
        private int endTime;
        private int musicLength;
        private int currentPlayTime;
        private bool isPlay;
        private PointF[] curvePoints;
        private Color backColorSelect = Color.FromArgb(11, 22, 40);
        private string startText = "";
        private string endText = "";
        private int dragging; // 0 none, 1 start marker, 2 end marker

        public tbRingPanel()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
        }

        public int ndStartTime
        {
            get { return startTime; }
            set { startTime = value; Invalidate(); }
        }

        public int ndEndTime
        {
            get { return endTime; }
            set { endTime = value; Invalidate(); }
        }

        public int ndMusicLength
        {
            get { return musicLength; }
            set { musicLength = value; Invalidate(); }
        }

        public int ndCurrentPlayTime
        {
            get { return currentPlayTime; }
            set { currentPlayTime = value; Invalidate(); }
        }

        public bool ndIsPlay
        {
            get { return isPlay; }
            set { isPlay = value; Invalidate(); }
        }

        /// <summary>The loudness curve: X is the time in milliseconds, Y the level from 0 to 1.</summary>
        public PointF[] CurvePoints
        {
            get { return curvePoints; }
            set { curvePoints = value; Invalidate(); }
        }

        public Color BackColorSelect
        {
            get { return backColorSelect; }
            set { backColorSelect = value; Invalidate(); }
        }

        public string StartText
        {
            get { return startText; }
            set { startText = value ?? ""; Invalidate(); }
        }

        public string EndText
        {
            get { return endText; }
            set { endText = value ?? ""; Invalidate(); }
        }

        private int TimeToX(int time)
        {
            if (musicLength <= 0)
            {
                return 0;
            }
            return (int)((long)Math.Max(0, Math.Min(time, musicLength)) * (Width - 1) / musicLength);
        }

        private int XToTime(int x)
        {
            if (Width <= 1)
            {
                return 0;
            }
            return (int)((long)Math.Max(0, Math.Min(x, Width - 1)) * musicLength / (Width - 1));
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            int x1 = TimeToX(startTime);
            int x2 = TimeToX(endTime);
            using (Brush select = new SolidBrush(backColorSelect))
            {
                g.FillRectangle(select, Math.Min(x1, x2), 0, Math.Abs(x2 - x1), Height);
            }
            if (curvePoints != null && curvePoints.Length > 1 && musicLength > 0)
            {
                PointF[] line = new PointF[curvePoints.Length];
                for (int i = 0; i < curvePoints.Length; i++)
                {
                    line[i] = new PointF(curvePoints[i].X * (Width - 1) / musicLength, Height - 1 - curvePoints[i].Y * (Height - 1));
                }
                using (Pen pen = new Pen(Color.FromArgb(60, 152, 223)))
                {
                    g.DrawLines(pen, line);
                }
            }
            using (Pen marker = new Pen(Color.White, 2))
            {
                g.DrawLine(marker, x1, 0, x1, Height);
                g.DrawLine(marker, x2, 0, x2, Height);
            }
            if (isPlay)
            {
                int xp = TimeToX(currentPlayTime);
                g.DrawLine(Pens.Orange, xp, 0, xp, Height);
            }
            using (Brush text = new SolidBrush(ForeColor))
            {
                g.DrawString(startText, Font, text, x1 + 2, 2);
                SizeF size = g.MeasureString(endText, Font);
                g.DrawString(endText, Font, text, Math.Max(0, x2 - size.Width - 2), Height - size.Height - 2);
            }
            base.OnPaint(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button != MouseButtons.Left || musicLength <= 0)
            {
                return;
            }
            if (Math.Abs(e.X - TimeToX(startTime)) <= MarkerGrip)
            {
                dragging = 1;
            }
            else if (Math.Abs(e.X - TimeToX(endTime)) <= MarkerGrip)
            {
                dragging = 2;
            }
            else
            {
                currentPlayTime = XToTime(e.X);
                Invalidate();
                PlayTimeChange?.Invoke(currentPlayTime);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (dragging == 0)
            {
                bool overMarker = Math.Abs(e.X - TimeToX(startTime)) <= MarkerGrip || Math.Abs(e.X - TimeToX(endTime)) <= MarkerGrip;
                Cursor = overMarker ? Cursors.SizeWE : Cursors.Default;
                return;
            }
            int time = XToTime(e.X);
            if (dragging == 1)
            {
                startTime = Math.Min(time, endTime);
            }
            else
            {
                endTime = Math.Max(time, startTime);
            }
            Invalidate();
            RaiseTimeChange();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            dragging = 0;
        }

        private void RaiseTimeChange()
        {
            TimeChange?.Invoke(startTime, endTime);
        }
    }
}
