using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbMiniCover
    {
        private const int BottomBarHeight = 40;
        private const int ButtonSize = 24;
        private const int Gap = 6;

        /// <summary>
        /// Places every part of the cover after a change of size or font: the cover and three
        /// text lines above, the progress track with its played part, dot and times, and the
        /// bar of buttons below.
        /// </summary>
        private void RecalculateLayout()
        {
            int width = Math.Max(0, Width);
            int top = Math.Max(0, Height - BottomBarHeight);
            _topBackgroundRect = new Rectangle(0, 0, width, top);
            _bottomBackgroundRect = new Rectangle(0, top, width, BottomBarHeight);
            _tbCoverRect = new Rectangle(_tbCoverLocation, _tbCoverSize);

            _layoutSize1 = MeasureLine(_tbTitleText, _tbTitleFont);
            _layoutSize2 = MeasureLine(_tbArtistText, _tbArtistFont);
            _layoutSize3 = MeasureLine(_tbAlbumText, _tbAlblmFont);
            _layoutSize4 = MeasureLine(_tbTimeLeft, _timeLeftFont);
            _layoutSize5 = MeasureLine(_tbTimeRight, _timeRightFont);

            int textLeft = _tbCoverSize.Width > 0 ? _tbCoverRect.Right + Gap : Gap;
            int textWidth = Math.Max(0, width - textLeft - Gap);
            int y = Gap;
            _tbFirstLineRect = new Rectangle(textLeft, y, textWidth, _layoutSize2.Height);
            y += _layoutSize2.Height;
            _tbSecondLineRect = new Rectangle(textLeft, y, textWidth, _layoutSize1.Height);
            y += _layoutSize1.Height;
            _tbThirdLineRect = new Rectangle(textLeft, y, textWidth, _layoutSize3.Height);

            int timeTop = Math.Max(0, top - Gap - Math.Max(_layoutSize4.Height, _layoutSize5.Height) - 8);
            _timeLeftRect = new Rectangle(Gap, timeTop, _layoutSize4.Width, _layoutSize4.Height);
            _timeRightRect = new Rectangle(width - Gap - _layoutSize5.Width, timeTop, _layoutSize5.Width, _layoutSize5.Height);

            _tbProgressTrack = new Rectangle(Gap, Math.Max(0, top - 8), Math.Max(0, width - Gap * 2), 4);
            int range = _tbDotMax - _tbDotMin;
            int played = range > 0 ? (int)((long)(_tbDotValue - _tbDotMin) * _tbProgressTrack.Width / range) : 0;
            _tbProcessBar = new Rectangle(_tbProgressTrack.X, _tbProgressTrack.Y, Math.Max(0, Math.Min(played, _tbProgressTrack.Width)), _tbProgressTrack.Height);
            int dot = Math.Max(_imgDot_Size, 8);
            _tb_VolumeScope = new Rectangle(_tbProcessBar.Right - dot / 2, _tbProgressTrack.Y + _tbProgressTrack.Height / 2 - dot / 2, dot, dot);

            int buttonTop = top + (BottomBarHeight - ButtonSize) / 2;
            int center = width / 2;
            _tbPlayButton = new Rectangle(center - ButtonSize / 2, buttonTop, ButtonSize, ButtonSize);
            _tbBackButton = new Rectangle(_tbPlayButton.Left - Gap - ButtonSize, buttonTop, ButtonSize, ButtonSize);
            _tbNextButton = new Rectangle(_tbPlayButton.Right + Gap, buttonTop, ButtonSize, ButtonSize);
            _tbModeButton = new Rectangle(Gap, buttonTop, ButtonSize, ButtonSize);
            _radioIconRect = new Rectangle(width - Gap - ButtonSize, buttonTop, ButtonSize, ButtonSize);
        }

        private static Size MeasureLine(string text, Font font)
        {
            Font measured = font ?? Control.DefaultFont;
            return TextRenderer.MeasureText(string.IsNullOrEmpty(text) ? " " : text, measured);
        }
    }
}
