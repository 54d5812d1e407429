using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// A job cell with buttons: depending on tbProgressStyle it shows a text, a progress bar (with
    /// speed, time and a cancel button), a failure text with a retry link, one button, or the
    /// backup/uninstall buttons. A click on a button is handed to the grid (ReportCellButton) with
    /// the button's style number. tbProgressStyle takes the values of the pages' ProgressStyle and
    /// the button numbers are those of their CellButtonStyle (both are listed below).
    /// </summary>
    public partial class tbDataGridViewProgressCellEx : tbDataGridViewCell
    {
        // ProgressStyle values
        public const int StyleNone = 0, StyleButton = 1, StyleProgress = 2, StyleDownloadProgress = 3, StyleUnsureProgress = 4,
            StyleFailed = 5, StyleText = 6, StyleOneButton = 7, StyleBackupFolder = 8, StyleReinstall = 9;
        // CellButtonStyle values
        public const int ButtonNone = 0, ButtonBackup = 1, ButtonUninstall = 2, ButtonCancel = 4, ButtonFailed = 8, ButtonOne = 16,
            ButtonBackupFolder = 32, ButtonReinstall = 64, ButtonIgnore = 256;

        private int mProgressStyle = StyleText;
        private int mProgressValue;
        private int mCellButtonEnable = -1;
        private int mCellButtonStyle = ButtonNone;
        private int mButtonCurrentStyle = ButtonNone;
        private int mHoverButton = ButtonNone;
        private int mPressedButton = ButtonNone;

        public tbDataGridViewProgressCellEx()
        {
            tbText = "";
            tbTextFail = "";
            tbTextBackup = "";
            tbTextUnInstall = "";
            tbTextReInstall = "";
            tbTextInstall = "";
            tbTextDownload = "";
            tbTextShow = "";
            tbSpeed = "";
            tbTime = "";
            tbShowButton = true;
            tbShowButtonSecond = true;
            tbShowButtonText = true;
            tbEnable = true;
            tbButtonSize = new Size(18, 18);
        }

        public int tbProgressStyle
        {
            get { return mProgressStyle; }
            set { mProgressStyle = value; Invalidate(); }
        }

        public int tbProgressValue
        {
            get { return mProgressValue; }
            set { mProgressValue = Math.Max(0, Math.Min(100, value)); Invalidate(); }
        }

        /// <summary>The buttons (CellButtonStyle bits) that may be clicked; all by default.</summary>
        public int tbCellButtonEnable
        {
            get { return mCellButtonEnable; }
            set { mCellButtonEnable = value; Invalidate(); }
        }

        /// <summary>The buttons (CellButtonStyle bits) shown in the Button style; 0 shows backup and uninstall.</summary>
        public int tbCellButtonStyle
        {
            get { return mCellButtonStyle; }
            set { mCellButtonStyle = value; Invalidate(); }
        }

        /// <summary>The button last clicked.</summary>
        public int tbButtonCurrentStyle
        {
            get { return mButtonCurrentStyle; }
            set { mButtonCurrentStyle = value; Invalidate(); }
        }

        public string tbText { get; set; }

        public string Text
        {
            get { return tbText; }
            set { tbText = value; Invalidate(); }
        }

        public int ProgressStyle
        {
            get { return mProgressStyle; }
            set { tbProgressStyle = value; }
        }

        /// <summary>The page's download state of the row (its DownloadStatus value).</summary>
        public int DownloadStatus { get; set; }
        public string tbTextFail { get; set; }
        public string tbTextBackup { get; set; }
        public string tbTextUnInstall { get; set; }
        public string tbTextReInstall { get; set; }
        public string tbTextInstall { get; set; }
        public string tbTextDownload { get; set; }
        public string tbTextShow { get; set; }
        public string tbSpeed { get; set; }
        public string tbTime { get; set; }
        public bool tbShowCancelButton { get; set; }
        public bool tbShowIgnoreButton { get; set; }
        public bool tbShowButton { get; set; }
        public bool tbShowButtonSecond { get; set; }
        public bool tbShowButtonThird { get; set; }
        public bool tbShowButtonText { get; set; }
        /// <summary>False draws the whole cell as disabled.</summary>
        public bool tbEnable { get; set; }
        public Size tbButtonSize { get; set; }
        public Padding tbPadding { get; set; }
        public Color tbForeColor { get; set; }
        public Image tbIcon { get; set; }
        public Image tbOneButtonIcon { get; set; }
        public Image tbButtonImg { get; set; }
        public Image tbButtonImgFirst { get; set; }
        public Image tbButtonImgSecond { get; set; }
        public Image tbButtonImgThird { get; set; }
        public Image tbButtonIconFirst { get; set; }
        public Image tbButtonIconSecond { get; set; }

        public override object Clone()
        {
            tbDataGridViewProgressCellEx cell = (tbDataGridViewProgressCellEx)base.Clone();
            cell.mHoverButton = ButtonNone;
            cell.mPressedButton = ButtonNone;
            return cell;
        }

        private bool Usable
        {
            get { return Enabled && tbEnable; }
        }

#region Layout

        private sealed class Part
        {
            public int Button;
            public Rectangle Bounds;
            public string Text;
            public Image Image;
        }

        /// <summary>The buttons of the current style, in cell-relative coordinates.</summary>
        private List<Part> Buttons(Graphics g, Size cell, Font font)
        {
            List<Part> parts = new List<Part>();
            Padding pad = tbPadding;
            int right = cell.Width - 4 - pad.Right;
            int mid = pad.Top + (cell.Height - pad.Vertical) / 2;
            Size bs = tbButtonSize.IsEmpty ? new Size(18, 18) : tbButtonSize;

            Func<int, string, Image, Part> add = (button, text, image) =>
            {
                int w = image != null && (!tbShowButtonText || string.IsNullOrEmpty(text)) ? bs.Width
                    : Math.Max(bs.Width, TextRenderer.MeasureText(g, text ?? "", font).Width + 14);
                int h = Math.Max(bs.Height, font.Height + 6);
                Part p = new Part { Button = button, Text = text, Image = image, Bounds = new Rectangle(right - w, mid - h / 2, w, h) };
                right -= w + 4;
                parts.Add(p);
                return p;
            };

            switch (mProgressStyle)
            {
                case StyleProgress:
                case StyleDownloadProgress:
                case StyleUnsureProgress:
                case StyleText:
                    if (tbShowCancelButton) add(ButtonCancel, "", tbButtonImgSecond ?? tbButtonImg);
                    break;
                case StyleFailed:
                    if (!string.IsNullOrEmpty(tbTextFail)) add(ButtonFailed, tbTextFail, null);
                    break;
                case StyleOneButton:
                    if (tbShowIgnoreButton) add(ButtonIgnore, "", tbButtonImgThird);
                    add(ButtonOne, FirstNonEmpty(tbTextDownload, tbTextInstall, tbTextShow), tbOneButtonIcon ?? tbButtonImgFirst);
                    break;
                case StyleBackupFolder:
                    add(ButtonBackupFolder, FirstNonEmpty(tbTextShow, tbText), tbButtonImgFirst);
                    break;
                case StyleReinstall:
                    add(ButtonReinstall, tbTextReInstall, tbButtonImgFirst);
                    break;
                case StyleButton:
                    int shown = mCellButtonStyle == ButtonNone ? (ButtonBackup | ButtonUninstall) : mCellButtonStyle;
                    if (tbShowButtonThird && (shown & ButtonBackupFolder) != 0) add(ButtonBackupFolder, "", tbButtonImgThird);
                    if (tbShowButtonSecond && (shown & ButtonUninstall) == ButtonUninstall) add(ButtonUninstall, tbTextUnInstall, tbButtonIconSecond ?? tbButtonImgSecond);
                    if (tbShowButton && (shown & ButtonBackup) == ButtonBackup) add(ButtonBackup, tbTextBackup, tbButtonIconFirst ?? tbButtonImgFirst);
                    break;
            }
            return parts;
        }

        private static string FirstNonEmpty(params string[] texts)
        {
            foreach (string t in texts) if (!string.IsNullOrEmpty(t)) return t;
            return "";
        }

        private int HitTest(Point cellPoint)
        {
            if (DataGridView == null || RowIndex < 0) return ButtonNone;
            Rectangle r = base.DataGridView.GetCellDisplayRectangle(ColumnIndex, RowIndex, false);
            using (Graphics g = base.DataGridView.CreateGraphics())
                foreach (Part p in Buttons(g, r.Size, InheritedStyle.Font))
                    if (p.Bounds.Contains(cellPoint)) return p.Button;
            return ButtonNone;
        }

        private bool ButtonEnabled(int button)
        {
            return Usable && (mCellButtonEnable & button) == button;
        }

#endregion

#region Mouse

        protected override void OnMouseMove(DataGridViewCellMouseEventArgs e)
        {
            int hover = HitTest(e.Location);
            if (hover != mHoverButton)
            {
                mHoverButton = hover;
                if (base.DataGridView != null) base.DataGridView.Cursor = hover != ButtonNone && ButtonEnabled(hover) ? Cursors.Hand : Cursors.Default;
                if (DataGridView != null) DataGridView.ReportCellButton(this, hover, "OnShowToolTip");
                Invalidate();
            }
            base.OnMouseMove(e);
        }

        protected override void OnMouseLeave(int rowIndex)
        {
            if (mHoverButton != ButtonNone || mPressedButton != ButtonNone)
            {
                mHoverButton = ButtonNone;
                mPressedButton = ButtonNone;
                if (base.DataGridView != null) base.DataGridView.Cursor = Cursors.Default;
                if (DataGridView != null) DataGridView.ReportCellButton(this, ButtonNone, "OnShowToolTip");
                Invalidate();
            }
            base.OnMouseLeave(rowIndex);
        }

        protected override void OnMouseDown(DataGridViewCellMouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                int hit = HitTest(e.Location);
                mPressedButton = ButtonEnabled(hit) ? hit : ButtonNone;
                if (mPressedButton != ButtonNone) Invalidate();
            }
            base.OnMouseDown(e);
        }

        /// <summary>A click counts when press and release hit the same enabled button.</summary>
        protected override void OnMouseUp(DataGridViewCellMouseEventArgs e)
        {
            base.OnMouseUp(e);
            int pressed = mPressedButton;
            mPressedButton = ButtonNone;
            if (pressed == ButtonNone || e.Button != MouseButtons.Left) return;
            Invalidate();
            if (HitTest(e.Location) != pressed || !ButtonEnabled(pressed)) return;
            mButtonCurrentStyle = pressed;
            if (DataGridView != null) DataGridView.ReportCellButton(this, pressed, "OnCellButtonClick");
        }

#endregion

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            PaintBack(graphics, cellBounds, cellState, cellStyle, advancedBorderStyle, paintParts, clipBounds);
            if ((paintParts & DataGridViewPaintParts.ContentForeground) == 0 || mProgressStyle == StyleNone) return;
            Font font = cellStyle.Font;
            Color fore = !Usable ? SystemColors.GrayText : !tbForeColor.IsEmpty ? tbForeColor : ForeColorOf(cellStyle, cellState);

            List<Part> parts = Buttons(graphics, cellBounds.Size, font);
            int left = cellBounds.Left + 4 + tbPadding.Left;
            int right = cellBounds.Right - 4 - tbPadding.Right;
            foreach (Part p in parts)
            {
                Rectangle b = p.Bounds;
                b.Offset(cellBounds.Location);
                right = Math.Min(right, b.Left - 4);
                bool on = ButtonEnabled(p.Button);
                // A button's picture goes over its plain look (a blank picture leaves the plain look).
                if (p.Button == ButtonCancel || p.Button == ButtonIgnore)
                    using (Pen pen = new Pen(on ? Color.DimGray : Color.Silver, 2))
                    {
                        graphics.DrawLine(pen, b.Left + 5, b.Top + 5, b.Right - 5, b.Bottom - 5);
                        graphics.DrawLine(pen, b.Right - 5, b.Top + 5, b.Left + 5, b.Bottom - 5);
                    }
                else
                {
                    Color back = !on ? Color.FromArgb(235, 235, 235) : mPressedButton == p.Button ? Color.FromArgb(200, 220, 245) : mHoverButton == p.Button ? Color.FromArgb(232, 242, 252) : Color.FromArgb(248, 248, 248);
                    using (Brush br = new SolidBrush(back)) graphics.FillRectangle(br, b);
                    graphics.DrawRectangle(on ? Pens.SteelBlue : Pens.Silver, b.Left, b.Top, b.Width - 1, b.Height - 1);
                }
                if (p.Image != null) graphics.DrawImage(p.Image, b);
                if (!string.IsNullOrEmpty(p.Text) && (p.Image == null || tbShowButtonText))
                    TextRenderer.DrawText(graphics, p.Text, font, b, on ? (p.Button == ButtonFailed ? Color.SteelBlue : fore) : SystemColors.GrayText,
                        TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine | TextFormatFlags.NoPrefix);
            }
            if (tbIcon != null)
            {
                Rectangle ir = new Rectangle(left, cellBounds.Top + (cellBounds.Height - 16) / 2, 16, 16);
                graphics.DrawImage(tbIcon, ir);
                left = ir.Right + 4;
            }
            Rectangle area = new Rectangle(left, cellBounds.Top + tbPadding.Top, Math.Max(0, right - left), Math.Max(0, cellBounds.Height - tbPadding.Vertical - 1));
            TextFormatFlags flags = TextFormatFlags.Left | TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix;
            switch (mProgressStyle)
            {
                case StyleProgress:
                case StyleDownloadProgress:
                case StyleUnsureProgress:
                    int half = area.Height / 2;
                    TextRenderer.DrawText(graphics, tbText ?? "", font, new Rectangle(area.Left, area.Top, area.Width, half), fore, flags | TextFormatFlags.Bottom);
                    string info = ((tbSpeed ?? "") + " " + (tbTime ?? "")).Trim();
                    if (mProgressStyle != StyleUnsureProgress && info.Length == 0) info = mProgressValue + "%";
                    int infoW = info.Length > 0 ? TextRenderer.MeasureText(graphics, info, font).Width + 4 : 0;
                    tbDataGridViewProgressCell.DrawBar(graphics, new Rectangle(area.Left, area.Top + half + 2, Math.Max(0, area.Width - infoW), 6), mProgressValue, mProgressStyle == StyleUnsureProgress);
                    if (infoW > 0)
                        TextRenderer.DrawText(graphics, info, font, new Rectangle(area.Right - infoW, area.Top + half - 4, infoW, 16), Color.Gray, TextFormatFlags.Right | TextFormatFlags.SingleLine);
                    break;
                case StyleFailed:
                    TextRenderer.DrawText(graphics, tbText ?? "", font, area, Usable ? Color.Red : SystemColors.GrayText, flags | TextFormatFlags.VerticalCenter);
                    break;
                case StyleButton:
                case StyleOneButton:
                case StyleBackupFolder:
                    if (mProgressStyle == StyleBackupFolder && string.IsNullOrEmpty(tbTextShow)) break;
                    TextRenderer.DrawText(graphics, tbText ?? "", font, area, fore, flags | TextFormatFlags.VerticalCenter);
                    break;
                default:
                    TextRenderer.DrawText(graphics, tbText ?? "", font, area, fore, flags | TextFormatFlags.VerticalCenter);
                    break;
            }
        }
    }
}
