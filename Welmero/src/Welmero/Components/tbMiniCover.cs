/*
 * Draws a compact player card: song text lines, an album cover, and playback controls that appear
 * only while the mouse is over the control. It exposes properties the host sets and events it
 * raises back. Mouse handlers share the _pressedRegion and _hoverRegion fields with the Draw
 * helpers. A press only marks a region and repaints, and the matching release performs the action,
 * raises the event and clears the press. What the buttons do depends on tbPlaySource: only a Local
 * source gets Prev and a cycling play mode, and other sources turn the mode button into a download
 * button. Dropping an accepted file while playing replaces the cover and raises CoverChanged.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace Welmero.Components
{
	public partial class tbMiniCover : Control
    {
        /// <summary>
        /// Chooses which buttons are drawn and which clicks act: Local gets every control, Web
        /// drops Next and Prev, and Radio drops Prev and the progress bar.
        /// </summary>
        private PlaySource _tbPlaySource;
        private Image _tbBackgroundImage;
        /// <summary>
        /// Passed to GuiHelper.DrawBackground with the background image and exposed read-only
        /// through tbBackgroundSplit as a string.
        /// </summary>
        private tbSplitStructure _tbBackgroundSplit;
        private Color _tbBackColor;
        /// <summary>
        /// Used for hit-testing cover clicks and hovers, and as the frame rectangle in DrawCover.
        /// The inner image area is sized from _tbCoverSize instead.
        /// </summary>
        private Rectangle _tbCoverRect;
        private Point _tbCoverLocation;
        private Size _tbCoverSize;
        private Image _tbCoverImage;
        private int _tbCoverBolderWidth;
        private Color _tbCoverBolderColor;
        private Rectangle _tbSecondLineRect;
        private Font _tbTitleFont;
        private Color _tbTitleColor;
        private string _tbTitleText;
        private Rectangle _tbFirstLineRect;
        private Font _tbArtistFont;
        private Color _tbArtistColor;
        private string _tbArtistText;
        private Rectangle _tbThirdLineRect;
        private Font _tbAlblmFont;
        private Color _tbAlbumColor;
        private string _tbAlbumText;
        private Font _tbNoCoverFont;
        private Color _tbNoCoverColor;
        private string _tbNoCoverText;
        private string _tbNoMediaText;
        private string _tbOrderPlayText;
        private string _tbLoopPlayText;
        private string _tbRandomPlayText;
        private string _tbSingleCycleText;
        private string _tbDownloadText;
        private string _tbGoogleMusicID;
        /// <summary>
        /// Its X is also where DrawSeparator starts the top line.
        /// </summary>
        private Rectangle _topBackgroundRect;
        private Image _imgTopBackground;
        private Image _imgBottomBackground;
        /// <summary>
        /// Hit-test area for clicks and drags on the progress bar. Values derived from the mouse
        /// are mapped across this rectangle's Left..Right.
        /// </summary>
        private Rectangle _tbProgressTrack;
        private Image _imgProgress;
        /// <summary>
        /// Draw area of the progress image, and the reference _Get_tbVolumeScope and DrawDot use to
        /// place and clamp the thumb.
        /// </summary>
        private Rectangle _tbProcessBar;
        /// <summary>
        /// Thumb side length before the 1-pixel margin that _Get_tbVolumeScope adds on each side.
        /// </summary>
        private int _imgDot_Size;
        private Point _mouseDownPoint;
        /// <summary>
        /// Current thumb rectangle. It is recomputed each time the progress value changes, and the
        /// same rectangle serves both for hit-testing and for where DrawDot paints.
        /// </summary>
        private Rectangle _tb_VolumeScope;
        private Image _imgDotNormal;
        private Image _imgDotHover;
        private Image _imgDotDown;
        /// <summary>
        /// The range pair _tbDotMin/_tbDotMax is guarded by the two setters so that Max stays above
        /// Min, which keeps the divisor in _Get_tbVolumeScope nonzero after the setters run.
        /// </summary>
        private int _tbDotMax;
        private int _tbDotValue;
        private int _tbDotMin;
        private Rectangle _bottomBackgroundRect;
        private Rectangle _tbPlayButton;
        private Image _imgPlayBtn;
        private Rectangle _tbNextButton;
        private Image _imgNextBtn;
        private Rectangle _tbBackButton;
        private Image _imgBackBtn;
        private UserPlayMode _tbPlayMode;
        private Rectangle _tbModeButton;
        private Image _imgPlayModeType;
        private Image _imgDownload;
        private Rectangle _radioIconRect;
        private Size _layoutSize1;
        private Size _layoutSize2;
        private Size _layoutSize3;
        private Size _layoutSize4;
        private Size _layoutSize5;
        private Rectangle _timeLeftRect;
        private Font _timeLeftFont;
        private Color _timeLeftColor;
        private string _tbTimeLeft;
        private Rectangle _timeRightRect;
        private Font _timeRightFont;
        private Color _timeRightColor;
        private string _tbTimeRight;
        /// <summary>
        /// Owned by this control and disposed in Dispose. It is shared by every play-mode and
        /// download hint.
        /// </summary>
        private ToolTip _tbToolTips = new ToolTip();
        /// <summary>
        /// Enter or Leave. Only Enter causes OnPaint to draw the control strip.
        /// </summary>
        private HoverState _hoverState;
        /// <summary>
        /// Play means the play button shows the pause image and a click pauses. Any other value is
        /// treated as not playing.
        /// </summary>
        private PlayStatus _tbButtonState;
        /// <summary>
        /// Region under the mouse. It picks the hover image of the thumb and keeps OnMouseMove from
        /// repainting or re-showing tooltips for the same region.
        /// </summary>
        private HitRegion _hoverRegion;
        /// <summary>
        /// Region a mouse press started in. It selects pressed sprite frames, marks a slider drag,
        /// and is reset to None at the end of every OnMouseUp.
        /// </summary>
        private HitRegion _pressedRegion;

        #region Mini专属
		
		/// <summary>
		/// 连接的Google Music帐号
		/// </summary>
        public string tbGoogleMusicID
        {
            get
            {
                return _tbGoogleMusicID;
            }
            set
            {
                _tbGoogleMusicID = value;
            }
        }

        /// <summary>
        /// 播放源
        /// </summary>
        public PlaySource tbPlaySource
        {
            get
            {
                return _tbPlaySource;
            }
            set
            {
                // An unchanged value is ignored, so no repaint is queued.
                if (value == _tbPlaySource) return;
                _tbPlaySource = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 播放模式
        /// </summary>
        public UserPlayMode tbPlayMode
        {
            get
            {
                return _tbPlayMode;
            }
            set
            {
                // When the value is the same, the icon is not reloaded and no repaint happens.
                if (value == _tbPlayMode) return;
                _tbPlayMode = value;
                // The icon must be swapped before Invalidate, or the next paint would still show
                // the old mode's image.
                _DrawPlayMode();
                this.Invalidate();
            }
        }

        #endregion

        #region 背景

        /// <summary>
        /// 背景颜色
        /// </summary>
        public Color tbBackColor
        {
            get
            {
                return _tbBackColor;
            }
            set
            {
                _tbBackColor = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 背景图片
        /// </summary>
        public Image tbBackgroundImage
        {
            get
            {
                return _tbBackgroundImage;
            }
            set
            {
                _tbBackgroundImage = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 背景图片的九宫格
        /// </summary>
        public string tbBackgroundSplit
        {
            get
            {
                // Exposes the split structure only as its string form, and there is no setter
                // here.
                return _tbBackgroundSplit.GetString;
            }
        }

        #endregion

        #region 封面设置

        /// <summary>
        /// 专辑封面边框的宽度
        /// </summary>
        public int tbCoverBolderWidth
        {
            get
            {
                return _tbCoverBolderWidth;
            }
            set
            {
                _tbCoverBolderWidth = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 专辑封面边框的颜色
        /// </summary>
        public Color tbCoverBolderColor
        {
            get
            {
                return _tbCoverBolderColor;
            }
            set
            {
                _tbCoverBolderColor = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 专辑封面的位置
        /// </summary>
        public Point tbCoverLocation
        {
            get
            {
                return _tbCoverLocation;
            }
            set
            {
                _tbCoverLocation = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 专辑封面的尺寸
        /// </summary>
        public Size tbCoverSize
        {
            get
            {
                return _tbCoverSize;
            }
            set
            {
                _tbCoverSize = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 专辑封面
        /// </summary>
        public Image tbCoverImage
        {
            get
            {
                return _tbCoverImage;
            }
            set
            {
                _tbCoverImage = value;
                Invalidate();
            }
        }

        #endregion

        #region 显示文字

        /// <summary>
        /// 标题的字体
        /// </summary>
        public Font tbTitleFont
        {
            get
            {
                return _tbTitleFont;
            }
            set
            {
                
                _tbTitleFont = value;
                // The title, artist and album font setters all call RecalculateLayout, while color
                // and text changes only repaint.
                RecalculateLayout();
                Invalidate();
            }
        }

        /// <summary>
        /// 标题的颜色
        /// </summary>
        public Color tbTitleColor
        {
            get
            {
                return _tbTitleColor;
            }
            set
            {
                _tbTitleColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 标题的文字
        /// </summary>
        public string tbTitleText
        {
            get
            {
                return _tbTitleText;
            }
            set
            {
                _tbTitleText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 艺术家的字体
        /// </summary>
        public Font tbArtistFont
        {
            get
            {
                return _tbArtistFont;
            }
            set
            {
                _tbArtistFont = value;
                RecalculateLayout();
                Invalidate();
            }
        }

        /// <summary>
        /// 艺术家的颜色
        /// </summary>
        public Color tbArtistColor
        {
            get
            {
                return _tbArtistColor;
            }
            set
            {
                _tbArtistColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 艺术家的文字
        /// </summary>
        public string tbArtistText
        {
            get
            {
                return _tbArtistText;
            }
            set
            {
                _tbArtistText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 专辑的字体
        /// </summary>
        public Font tbAlblmFont 
        {
            get
            {
                return _tbAlblmFont;
            }
            set
            {
               
                _tbAlblmFont = value;
                RecalculateLayout();
                Invalidate();
            }
        }

        /// <summary>
        /// 专辑的颜色
        /// </summary>
        public Color tbAlbumColor
        {
            get
            {
                return _tbAlbumColor;
            }
            set
            {
                _tbAlbumColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 专辑的文字
        /// </summary>
        public string tbAlbumText
        {
            get
            {
                return _tbAlbumText;
            }
            set
            {
                _tbAlbumText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 没有封面的文字的字体
        /// </summary>
        public Font tbNoCoverFont
        {
            get
            {
                return _tbNoCoverFont;
            }
            set
            {
                _tbNoCoverFont = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 没有封面的文字的颜色
        /// </summary>
        public Color tbNoCoverColor
        {
            get
            {
                return _tbNoCoverColor;
            }
            set
            {
                _tbNoCoverColor = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 没有封面的文字
        /// </summary>
        public string tbNoCoverText
        {
            get
            {
                return _tbNoCoverText;
            }
            set
            {
                _tbNoCoverText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 没有音乐的文字
        /// </summary>
        public string tbNoMediaText
        {
            get
            {
                return _tbNoMediaText;
            }
            set
            {
                _tbNoMediaText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 顺序播放的提示文字
        /// </summary>
        public string tbOrderPlayText
        {
            get
            {
                return _tbOrderPlayText;
            }
            set
            {
                _tbOrderPlayText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 列表循环播放
        /// </summary>
        public string tbLoopPlayText
        {
            get
            {
                return _tbLoopPlayText;
            }
            set
            {
                _tbLoopPlayText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 随机播放
        /// </summary>
        public string tbRandomPlayText
        {
            get
            {
                return _tbRandomPlayText;
            }
            set
            {
                _tbRandomPlayText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 单曲循环
        /// </summary>
        public string tbSingleCycleText
        {
            get
            {
                return _tbSingleCycleText;
            }
            set
            {
                _tbSingleCycleText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 下载文字
        /// </summary>
        public string tbDownloadText
        {
            get
            {
                return _tbDownloadText;
            }
            set
            {
                _tbDownloadText = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 播放进度的左边时间
        /// </summary>
        public string tbTimeLeft
        {
            get
            {
                return _tbTimeLeft;
            }
            set
            {
                _tbTimeLeft = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 播放进度的右边时间
        /// </summary>
        public string tbTimeRight
        {
            get
            {
                return _tbTimeRight;
            }
            set
            {
                _tbTimeRight = value;
                Invalidate();
            }
        }

        #endregion

        #region 播放进度

        /// <summary>
        /// 播放进度的上限
        /// </summary>
        public int tbDotMax
        {
            get
            {
                return _tbDotMax;
            }
            set
            {
                // A maximum at or below the current minimum is ignored silently. The current value
                // is not clamped to the new range.
                if (value <= _tbDotMin)
                {
                    return;
                }
                _tbDotMax = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 播放进度的下界
        /// </summary>
        public int tbDotMin
        {
            get
            {
                return _tbDotMin;
            }
            set
            {
                // Mirror of the maximum guard: a minimum at or above the current maximum is
                // dropped. Because of this, setting a new range may need Max or Min set first
                // depending on direction.
                if (value >= _tbDotMax)
                    return;
                _tbDotMin = value;
                Invalidate();
            }
        }

        /// <summary>
        /// 播放进度的数值
        /// </summary>
        public int tbDotValue
        {
            get
            {
                return _tbDotValue;
            }
            set
            {
                // Out-of-range values are dropped, not clamped. Values are also ignored while the
                // user holds the slider, so playback updates cannot pull the thumb away from the
                // mouse during a drag.
                if (value < _tbDotMin || value > _tbDotMax || (_pressedRegion == HitRegion.Slider)) return;
                _tbDotValue = value;
                // The thumb rectangle must follow the value, since hit-testing and DrawDot both
                // read _tb_VolumeScope and not the value.
                _tb_VolumeScope = _Get_tbVolumeScope;
                Invalidate();
            }
        }

        #endregion

        #region 方法

        /// <summary>
        /// Setting this swaps the play button sprite between pause and play but does not repaint.
        /// OnMouseUp invalidates right before changing it.
        /// </summary>
        public PlayStatus tbButtonState
        {
            get
            {
                return _tbButtonState;
            }
            set
            {
                _tbButtonState = value;
                // Only Play shows the pause sprite. Ready and every other state show the play
                // sprite.
                if (_tbButtonState == PlayStatus.Play)
                {
                    _imgPlayBtn = Welmero.Components.My.Resources.Resources.pause_mini2;
                }
                else
                {
                    _imgPlayBtn = Welmero.Components.My.Resources.Resources.play_mini2;
                }
            }
        }

        #endregion

        #region 代码

        /// <summary>
        /// Places the thumb centered on the point that matches the value's fraction of the bar
        /// width, and centered vertically on the bar.
        /// </summary>
        private System.Drawing.Rectangle _Get_tbVolumeScope
        {
            get
            {
                Size s;
                int offset;
                int w;
                offset = 1;
                s = new System.Drawing.Size(_imgDot_Size + offset * 2, _imgDot_Size + offset * 2);
                // Example: bar X 20, Width 200, value 25 in 0..100 gives w = 200*25/100 = 50.
                w = System.Convert.ToInt32((double)(_tbProcessBar.Width * (_tbDotValue - _tbDotMin)) / (_tbDotMax - _tbDotMin));
                // Continuing the example with _imgDot_Size 10, s is 12x12, so X = 20+50-6 = 64
                // and, for a bar at Y 50 with Height 4, Y = 50+(4-12)/2 = 46. At the ends the
                // rectangle overhangs the bar by half its width, which DrawDot clamps.
                return new Rectangle(System.Convert.ToInt32(_tbProcessBar.X + w - s.Width / 2.0), System.Convert.ToInt32(_tbProcessBar.Y + (_tbProcessBar.Height - s.Height) / 2.0), s.Width, s.Height);
            }
        }

        private Size GetBackTitleSize(Graphics g, Font f)
        {
            // Measures a fixed sample string, so the result depends only on the font and not on
            // any current text.
            return this.GetTitleSize(g, f, "title");
        }

        /// <summary>
        /// Measures text by its outline path and not by GDI text metrics, so the size matches what
        /// DrawPathText fills.
        /// </summary>
        private Size GetTitleSize(Graphics g, Font f, string t)
        {

            //Set title size
            GraphicsPath gp;
            RectangleF r;

            gp = new GraphicsPath();
            // The same path parameters as DrawPathText (family, style, em size, default
            // StringFormat) keep the measured and drawn shapes in agreement.
            gp.AddString(t, f.FontFamily, (int)f.Style, f.Size, new Point(0, 0), new StringFormat());

            r = gp.GetBounds();
            gp.Dispose();

            // Width is Left+Right and height is Top+Bottom, so each includes the glyphs' offset
            // from the origin twice. Example: bounds Left 1.2, Right 40.6, Top 3, Bottom 15 give
            // Size(42, 18).
            return new Size(System.Convert.ToInt32(r.Left + r.Right), System.Convert.ToInt32(r.Top + r.Bottom));
        }

        /// <summary>
        /// Builds a bordered picture: a transparent canvas of drawSize, a border of width edge, and
        /// the image scaled into the inner area by the two-argument overload.
        /// </summary>
        private Image ResizeBackgrund(Size drawSize, Image img, int edge, Color borderColor)
        {
            Bitmap bitmap = null;
            Graphics g = null;
            int i, loopTo;
            Pen p_border;
            GraphicsPath gp;
            Rectangle imgSrcRect;

            // A null image or an empty size gives null instead of a bitmap, so callers must handle
            // a null result.
            if (img == null || (drawSize == Size.Empty))
            {
                return null;
            }

            bitmap = new Bitmap(drawSize.Width, drawSize.Height);
            g = Graphics.FromImage(bitmap);
            // The inner area is inset by edge on every side. Example: 100x80 with edge 3 gives
            // (3,3,94,74).
            imgSrcRect = new Rectangle(edge, edge, drawSize.Width - (edge * 2), drawSize.Height - (edge * 2));
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.Clear(Color.FromArgb(0));

            gp = new GraphicsPath();
            // The half-pixel shift aligns the stroked rectangle with pixel centers so the
            // antialiased border lines up with the inset image.
            gp.AddRectangle(new RectangleF(imgSrcRect.X - 0.5f, imgSrcRect.Y - 0.5f, imgSrcRect.Width, imgSrcRect.Height));
            // Strokes the same path with pens of width 1 up to edge, layering them into one solid
            // border with rounded joins. When edge is 0 the loop does not run.
            for (i = 1, loopTo = edge; i <= loopTo; i++)
            {
                p_border = new Pen(borderColor, i);
                p_border.LineJoin = LineJoin.Round;
                g.DrawPath(p_border, gp);
                p_border.Dispose();
            }
            gp.Dispose();

            // The parameter is reused for the scaled copy, which is then drawn 1:1 into the inner
            // area.
            img = ResizeBackgrund(imgSrcRect.Size, img);
            g.DrawImage(img, imgSrcRect, new Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel);

            g.Dispose();
            return bitmap;
        }

        /// <summary>
        /// Fits an image onto a black canvas of drawSize, centered. Images that fit both ways keep
        /// their native pixel size.
        /// </summary>
        private Image ResizeBackgrund(Size drawSize, Image img)
        {
            Bitmap bitmap;
            Graphics g;
            int width;
            int height;
            Rectangle imgSrcRect;

            bitmap = new Bitmap(drawSize.Width, drawSize.Height);
            g = Graphics.FromImage(bitmap);
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            // Black fills the bands around an image that does not cover the whole canvas.
            g.Clear(Color.Black);

            width = img.Width;
            height = img.Height;

            //图片比绘制区域大时按比例缩小
            if (drawSize.Width < img.Width || drawSize.Height < img.Height)
            {
                // Only shrinks: tall or square images are fitted to the canvas height and wide
                // images to its width, keeping the aspect ratio. Example: canvas 100x100 with a
                // 400x200 image gives width 100 and height 50.
                if (img.Width <= img.Height)
                {
                    height = drawSize.Height;
                    width = (int)Math.Round((img.Width / (double)img.Height) * height);
                }
                else
                {
                    width = drawSize.Width;
                    height = (int)Math.Round((img.Height / (double)img.Width) * width);
                }
            }

            // Centers the result. In the 400x200 example the image is placed at (0, 25) with size
            // 100x50.
            imgSrcRect = new Rectangle((int)Math.Round((drawSize.Width - width) / 2.0), (int)Math.Round((drawSize.Height - height) / 2.0), width, height);
            g.DrawImage(img, imgSrcRect, new Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel);

            g.Dispose();

            return bitmap;
        }

        //创建带边框的圆角矩形图片
        private Image CreateRoundImage(Size drawSize, int edge, Color borderColor, Color fillColor, int radius)
        {
            Bitmap bitmap;
            SolidBrush brush;
            Graphics g;
            Rectangle rect;
            GraphicsPath gp;
            Pen p_border;
            int i;

            // Creates a transparent bitmap holding a filled rounded rectangle inset by edge, with
            // a border layered from pens of width 1 up to edge.
            bitmap = new Bitmap(drawSize.Width, drawSize.Height);
            g = Graphics.FromImage(bitmap);
            // The inset leaves room for the widest pen, whose stroke is centered on the path and
            // so reaches edge/2 outside it.
            rect = new Rectangle(edge, edge, drawSize.Width - (edge * 2), drawSize.Height - (edge * 2));
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.Clear(Color.FromArgb(0));

            // One radius is used for all four corners of the rounded path.
            gp = CreateRoudRectangle(rect, radius, radius, radius, radius);
            brush = new SolidBrush(fillColor);
            g.FillPath(brush, gp);
            // The border is stroked after the fill so it sits on top of the fill color.
            for (i = 1; i <= edge; i++)
            {
                p_border = new Pen(borderColor, i);
                p_border.LineJoin = LineJoin.Round;
                g.DrawPath(p_border, gp);
                p_border.Dispose();
            }
            brush.Dispose();
            gp.Dispose();
            g.Dispose();

            return bitmap;
        }

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
            // The tooltip is created with the control and is released here along with it.
            _tbToolTips.Dispose();
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            // Layout rectangles depend on the client size, so they are rebuilt whenever the
            // control is resized.
            RecalculateLayout();
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            base.OnMouseEnter(e);
            // Layout is rebuilt on every entry, before the control strip becomes visible. A
            // repaint is queued only on a real change of state.
            RecalculateLayout();
            if (_hoverState != HoverState.Enter)
            {
                _hoverState = HoverState.Enter;
                Invalidate();
            }
        }

        /// <summary>
        /// Leaving hides the control strip at the next paint. The hover and press regions are left
        /// as they are.
        /// </summary>
        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (_hoverState != HoverState.Leave)
            {
                _hoverState = HoverState.Leave;
                Invalidate();
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            // The order of tests decides overlaps: buttons first, then the thumb, then the bare
            // track, so pressing the thumb starts a drag without jumping.
            if (_tbPlayButton.Contains(e.Location))
            {
                _pressedRegion = HitRegion.PlayButton;
                Invalidate();
            }
            else if (_tbNextButton.Contains(e.Location))
            {
                _pressedRegion = HitRegion.NextButton;
                Invalidate();
            }
            else if (_tbBackButton.Contains(e.Location))
            {
                _pressedRegion = HitRegion.PrevButton;
                Invalidate();
            }
            else if (_tbModeButton.Contains(e.Location))
            {
                _pressedRegion = HitRegion.ModeButton;
                Invalidate();
            }
            else if (_tb_VolumeScope.Contains(e.Location))
            {
                // Pressing the thumb starts a drag. From now on tbDotValue setter calls are
                // ignored until OnMouseUp clears the press.
                _pressedRegion = HitRegion.Slider;
                _mouseDownPoint = e.Location;
                Invalidate();
            }
            else if (_tbProgressTrack.Contains(e.Location))
            {
                //点击进度条直接跳到点击位置
                _tbDotValue = (int)Math.Round((double)(e.X - _tbProgressTrack.Left) / _tbProgressTrack.Width * (_tbDotMax - _tbDotMin) + _tbDotMin);
                // A click on the track outside the thumb jumps straight to that point and starts a
                // drag. Example: track Left 20, Width 200, click X 70, range 0..300 gives
                // 50/200*300 = 75.
                _tb_VolumeScope = _Get_tbVolumeScope;
                _pressedRegion = HitRegion.Slider;
                _mouseDownPoint = e.Location;
                Invalidate();
            }
            else if (_pressedRegion != HitRegion.None)
            {
                // A press outside every region clears any press left over and repaints the normal
                // sprites.
                _pressedRegion = HitRegion.None;
                Invalidate();
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            EventHandler handler;

            base.OnMouseUp(e);
            if (_pressedRegion == HitRegion.Slider || _tb_VolumeScope.Contains(e.Location))
            {
                // ProgressChanged fires when a slider press is released anywhere, also over a
                // button, or when the release point lies inside the thumb rectangle.
                _hoverRegion = HitRegion.Slider;
                Invalidate();
                handler = ProgressChanged;
                if (handler != null)
                {
                    handler(this, new EventArgs());
                }
            }
            else if (_tbPlayButton.Contains(e.Location))
            {
                _hoverRegion = HitRegion.PlayButton;
                Invalidate();
                // Toggles on release: Ready goes to Play and raises Play, while any other state
                // goes to Ready and raises Pause. The property setter swaps the sprite.
                if (_tbButtonState == PlayStatus.Ready)
                {
                    tbButtonState = PlayStatus.Play;
                    handler = Play;
                }
                else
                {
                    tbButtonState = PlayStatus.Ready;
                    handler = Pause;
                }
                if (handler != null)
                {
                    handler(this, new EventArgs());
                }
            }
            else if (_tbNextButton.Contains(e.Location) && _tbPlaySource != PlaySource.Web)
            {
                // With a Web source this branch is skipped, so a release over Next falls through
                // to the later tests.
                _hoverRegion = HitRegion.NextButton;
                Invalidate();
                handler = Next;
                if (handler != null)
                {
                    handler(this, new EventArgs());
                }
            }
            else if (_tbBackButton.Contains(e.Location) && _tbPlaySource == PlaySource.Local)
            {
                // Prev works only for a Local source. For other sources a release here falls
                // through to the later tests.
                _hoverRegion = HitRegion.PrevButton;
                Invalidate();
                handler = Prev;
                if (handler != null)
                {
                    handler(this, new EventArgs());
                }
            }
            else if (_tbModeButton.Contains(e.Location))
            {
                _hoverRegion = HitRegion.ModeButton;
                // For a Local source the mode cycles Order, Loop, Random, Single Cycle and back to
                // Order. Any value outside these four is left unchanged but still raises Mode.
                if (_tbPlaySource == PlaySource.Local)
                {
                    //切换播放模式
                    switch (_tbPlayMode)
                    {
                        case UserPlayMode.OrderPlay:
                            _tbPlayMode = UserPlayMode.LoopPlay;
                            break;
                        case UserPlayMode.LoopPlay:
                            _tbPlayMode = UserPlayMode.RandomPlay;
                            break;
                        case UserPlayMode.RandomPlay:
                            _tbPlayMode = UserPlayMode.SingleCycle;
                            break;
                        case UserPlayMode.SingleCycle:
                            _tbPlayMode = UserPlayMode.OrderPlay;
                            break;
                    }
                    // The icon is refreshed and the tooltip shows the new mode before the repaint
                    // and the Mode event, so handlers see the updated tbPlayMode.
                    _DrawPlayMode();
                    _ShowPlayModeTips(e.Location);
                    Invalidate();
                    handler = Mode;
                }
                else
                {
                    //非本地播放时为下载按钮
                    Invalidate();
                    // For non-Local sources the same rectangle acts as a download button. It
                    // raises Download and does not change the mode.
                    handler = Download;
                }
                if (handler != null)
                {
                    handler(this, new EventArgs());
                }
            }
            else if (_tbCoverRect.Contains(e.Location))
            {
                // A cover click raises CoverClick whether or not a cover image is set, and leaves
                // the hover region and repaint state unchanged.
                handler = CoverClick;
                if (handler != null)
                {
                    handler(this, new EventArgs());
                }
            }
            else
            {
                _hoverRegion = HitRegion.None;
                Invalidate();
            }

            // Cleared after every branch, so pressed sprites and the drag end on any release, even
            // outside all regions.
            _pressedRegion = HitRegion.None;
        }

        /// <summary>
        /// Handles two jobs in one pass: updating the value while dragging, and tracking which
        /// region is hovered. It repaints at most once.
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            bool needRedraw;
            int x;

            base.OnMouseMove(e);
            needRedraw = false;

            //拖动进度滑块
            if (_pressedRegion == HitRegion.Slider)
            {
                // The mouse X is clamped to the track so dragging past either end pins the value
                // to min or max.
                x = e.X;
                if (x < _tbProgressTrack.Left)
                {
                    x = _tbProgressTrack.Left;
                }
                else if (x > _tbProgressTrack.Right)
                {
                    x = _tbProgressTrack.Right;
                }
                // Same mapping as a track click: for track Left 20, Width 200 and range 0..100, X
                // 250 is clamped to 220 and gives 100.
                _tbDotValue = (int)Math.Round((double)(x - _tbProgressTrack.Left) / _tbProgressTrack.Width * (_tbDotMax - _tbDotMin) + _tbDotMin);
                _tb_VolumeScope = _Get_tbVolumeScope;
                needRedraw = true;
            }

            if (_tbPlayButton.Contains(e.Location))
            {
                if (_hoverRegion != HitRegion.PlayButton)
                {
                    _hoverRegion = HitRegion.PlayButton;
                    needRedraw = true;
                }
            }
            else if (_tbNextButton.Contains(e.Location))
            {
                if (_hoverRegion != HitRegion.NextButton)
                {
                    _hoverRegion = HitRegion.NextButton;
                    needRedraw = true;
                }
            }
            else if (_tbBackButton.Contains(e.Location))
            {
                if (_hoverRegion != HitRegion.PrevButton)
                {
                    _hoverRegion = HitRegion.PrevButton;
                    needRedraw = true;
                }
            }
            else if (_tbModeButton.Contains(e.Location))
            {
                if (_hoverRegion != HitRegion.ModeButton)
                {
                    // Shown only when the mouse first enters the mode button, because the check
                    // above blocks repeats while it stays there.
                    _ShowPlayModeTips(e.Location);
                    _hoverRegion = HitRegion.ModeButton;
                    needRedraw = true;
                }
            }
            else if (_tbCoverRect.Contains(e.Location))
            {
                // Hovering the cover sets the region but does not repaint. The hand cursor appears
                // only when there is a cover image to click.
                _hoverRegion = HitRegion.Cover;
                if (_tbCoverImage != null)
                {
                    this.Cursor = Cursors.Hand;
                }
            }
            else if (_tb_VolumeScope.Contains(e.Location))
            {
                if (_hoverRegion != HitRegion.Slider)
                {
                    _hoverRegion = HitRegion.Slider;
                    needRedraw = true;
                }
            }
            else if (_hoverRegion != HitRegion.None)
            {
                _hoverRegion = HitRegion.None;
                needRedraw = true;
            }

            // Any region other than the cover restores the default cursor, which undoes the hand
            // cursor set above.
            if (_hoverRegion != HitRegion.Cover)
            {
                this.Cursor = Cursors.Default;
            }

            if (needRedraw)
            {
                Invalidate();
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g;

            base.OnPaint(e);
            g = e.Graphics;
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            g.SmoothingMode = SmoothingMode.AntiAlias;

            // Paint order sets the layering: background, text, cover, radio icon, hover controls,
            // and the separator last, so later items cover earlier ones.
            if (_tbBackgroundImage != null)
            {
                GuiHelper.DrawBackground(g, this.ClientRectangle, _tbBackgroundSplit, _tbBackgroundImage);
            }

            //歌曲信息
            if (_tbArtistText.Length != 0)
            {
                // With an artist, three lines show artist, title and album. This branch and the
                // next read .Length, so the artist and title text must be non-null when painting.
                DrawEllipsisText(g, _tbFirstLineRect, _tbArtistText, _tbArtistFont, _tbArtistColor, ContentAlignment.MiddleCenter);
                DrawEllipsisText(g, _tbSecondLineRect, _tbTitleText, _tbTitleFont, _tbTitleColor, ContentAlignment.MiddleCenter);
                DrawEllipsisText(g, _tbThirdLineRect, _tbAlbumText, _tbAlblmFont, _tbAlbumColor, ContentAlignment.MiddleCenter);
            }
            else if (_tbTitleText.Length != 0)
            {
                // Without an artist, the title moves to the first line and the album to the
                // second.
                DrawEllipsisText(g, _tbFirstLineRect, _tbTitleText, _tbTitleFont, _tbTitleColor, ContentAlignment.MiddleCenter);
                DrawEllipsisText(g, _tbSecondLineRect, _tbAlbumText, _tbAlblmFont, _tbAlbumColor, ContentAlignment.MiddleCenter);
            }
            else
            {
                // With neither artist nor title, only the album is drawn, on the first line.
                // DrawEllipsisText skips it when it is empty.
                DrawEllipsisText(g, _tbFirstLineRect, _tbAlbumText, _tbAlblmFont, _tbAlbumColor, ContentAlignment.MiddleCenter);
            }

            // The cover is drawn after the text, so where their rectangles overlap the cover stays
            // on top.
            DrawCover(g);
            DrawRadioIcon(g);

            //鼠标在控件上时才显示控制按钮
            if (_hoverState == HoverState.Enter)
            {
                // Radio gets play, next and download with no progress bar. Web adds the progress
                // bar but has no next button.
                if (_tbPlaySource == PlaySource.Radio)
                {
                    DrawBackgrounds(g);
                    DrawPlayButton(g);
                    DrawNextButton(g);
                    DrawModeButton(g, _imgDownload);
                }
                else if (_tbPlaySource == PlaySource.Web)
                {
                    DrawBackgrounds(g);
                    DrawPlayButton(g);
                    DrawModeButton(g, _imgDownload);
                    // The progress bar, thumb and time labels are drawn only when left-time text
                    // is non-empty, so clearing tbTimeLeft hides the whole progress row.
                    if (_tbTimeLeft.Length > 0)
                    {
                        DrawProgress(g);
                        DrawDot(g);
                        DrawPathText(g, _timeLeftRect, _tbTimeLeft, _timeLeftFont, _timeLeftColor, ContentAlignment.MiddleLeft);
                        DrawPathText(g, _timeRightRect, _tbTimeRight, _timeRightFont, _timeRightColor, ContentAlignment.MiddleRight);
                    }
                }
                else
                {
                    DrawBackgrounds(g);
                    DrawPlayButton(g);
                    DrawNextButton(g);
                    DrawBackButton(g);
                    DrawModeButton(g, _imgPlayModeType);
                    if (_tbTimeLeft.Length > 0)
                    {
                        DrawProgress(g);
                        DrawDot(g);
                        DrawPathText(g, _timeLeftRect, _tbTimeLeft, _timeLeftFont, _timeLeftColor, ContentAlignment.MiddleLeft);
                        DrawPathText(g, _timeRightRect, _tbTimeRight, _timeRightFont, _timeRightColor, ContentAlignment.MiddleRight);
                    }
                }
            }

            // Drawn after everything else so no other paint step can cover the top line.
            DrawSeparator(g);
        }

        protected override void OnDragEnter(DragEventArgs e)
        {
            string ext;

            base.OnDragEnter(e);
            // Drags are accepted only while playing. In any other state the effect stays unset and
            // the drop is refused.
            if (_tbButtonState != PlayStatus.Play)
            {
                return;
            }

            try
            {
                // Checks the file-drop format, converting if needed, before reading the data with
                // a string-table format key.
                if (e.Data.GetDataPresent(DataFormats.FileDrop, true))
                {
                    // The data is treated as a sequence of paths. Anything that is not enumerable
                    // throws and is caught below.
                    object files = e.Data.GetData(AppResources.StringTable.GetString(270392), true);
                    foreach (object item in (IEnumerable)files)
                    {
                        // Extensions are lowercased before being compared with five string-table
                        // entries, so the match ignores case.
                        ext = Path.GetExtension(Conversions.ToString(item)).ToLower();
                        if (ext == AppResources.StringTable.GetString(270412) ||
                            ext == AppResources.StringTable.GetString(270424) ||
                            ext == AppResources.StringTable.GetString(270438) ||
                            ext == AppResources.StringTable.GetString(270450) ||
                            ext == AppResources.StringTable.GetString(270462))
                        {
                            // A single matching file is enough to accept the whole drag.
                            e.Effect = DragDropEffects.All;
                            break;
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        protected override void OnDragDrop(DragEventArgs e)
        {
            string file;
            string path;
            string ext;

            base.OnDragDrop(e);
            try
            {
                // Stays empty when nothing matches. File.Exists then returns false and the drop
                // does nothing.
                file = "";
                if (e.Data.GetDataPresent(DataFormats.FileDrop, true))
                {
                    object files = e.Data.GetData(AppResources.StringTable.GetString(270474), true);
                    foreach (object item in (IEnumerable)files)
                    {
                        path = Conversions.ToString(item);
                        ext = Path.GetExtension(path).ToLower();
                        if (ext == AppResources.StringTable.GetString(270494) ||
                            ext == AppResources.StringTable.GetString(270506) ||
                            ext == AppResources.StringTable.GetString(270520) ||
                            ext == AppResources.StringTable.GetString(270532) ||
                            ext == AppResources.StringTable.GetString(270544))
                        {
                            // Only the first matching path is used. Later files in the same drop
                            // are ignored.
                            file = path;
                            break;
                        }
                    }
                }

                // The drop handler itself does not re-check the play state. It relies on
                // OnDragEnter having accepted the drag.
                if (File.Exists(file))
                {
                    // Going through the property repaints the cover. CoverChanged fires only after
                    // the new image is set, so handlers can read tbCoverImage.
                    this.tbCoverImage = Welmero.CoreFoundation.Common.ImageFromFile(file);
                    EventHandler handler = CoverChanged;
                    if (handler != null)
                    {
                        handler(this, new EventArgs());
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        //显示当前播放模式的提示文字
        private void _ShowPlayModeTips(Point pt)
        {
            // Builds the hint text for the mode button: the current mode's label for a Local
            // source, otherwise a formatted download hint using the download text and the title.
            string s;

            s = "";
            if (_tbPlaySource == PlaySource.Local)
            {
                switch (_tbPlayMode)
                {
                    case UserPlayMode.OrderPlay:
                        s = _tbOrderPlayText;
                        break;
                    case UserPlayMode.LoopPlay:
                        s = _tbLoopPlayText;
                        break;
                    case UserPlayMode.RandomPlay:
                        s = _tbRandomPlayText;
                        break;
                    case UserPlayMode.SingleCycle:
                        s = _tbSingleCycleText;
                        break;
                }
            }
            else
            {
                // A string-table format string combines the download label and the current title.
                s = string.Format(AppResources.StringTable.GetString(270556), _tbDownloadText, this.tbTitleText);
            }

            // An empty label shows no tooltip. Otherwise the tooltip appears 20 px to the right of
            // the mouse for 1500 ms.
            if (s.Length > 0)
            {
                _tbToolTips.Show(s, this, pt.X + 20, pt.Y, 1500);
            }
        }

        //设置当前播放模式的图标
        private void _DrawPlayMode()
        {
            // Maps each of the four modes to its resource icon. Any other value leaves the
            // previous icon in place.
            switch (this._tbPlayMode)
            {
                case UserPlayMode.OrderPlay: //顺序播放
                    this._imgPlayModeType = global::Welmero.Components.My.Resources.Resources.OrderPlay;
                    break;
                case UserPlayMode.LoopPlay: //列表循环
                    this._imgPlayModeType = global::Welmero.Components.My.Resources.Resources.LoopPlay;
                    break;
                case UserPlayMode.RandomPlay: //随机播放
                    this._imgPlayModeType = global::Welmero.Components.My.Resources.Resources.RandomPlay;
                    break;
                case UserPlayMode.SingleCycle: //单曲循环
                    this._imgPlayModeType = global::Welmero.Components.My.Resources.Resources.SingleCycle;
                    break;
            }
        }

        //绘制专辑封面
        private void DrawCover(Graphics g)
        {
            int edge;
            Rectangle rect;
            SolidBrush brush;
            Image img;
            string s;
            PointF pt;
            SizeF sz;

            // A 4-pixel inset keeps the picture inside the frame image drawn over it.
            edge = 4;
            // The inner area comes from _tbCoverRect's position but _tbCoverSize's size. Example:
            // rect at (10,10) with size 80x80 gives (14,14,72,72).
            rect = new Rectangle(_tbCoverRect.X + edge, _tbCoverRect.Y + edge, _tbCoverSize.Width - edge * 2, _tbCoverSize.Height - edge * 2);

            if (_tbCoverImage != null)
            {
                // A scaled copy is made on every paint and disposed right after drawing.
                img = ResizeBackgrund(rect.Size, _tbCoverImage);
                g.DrawImage(img, rect, new Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel);
                img.Dispose();

                // The frame image is drawn over the full cover rectangle on top of the picture,
                // then the method returns early.
                img = Welmero.Components.My.Resources.Resources.bg_mini2;
                g.DrawImage(img, _tbCoverRect, new Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel);
                return;
            }

            // Without a cover, the inner area is filled white and the frame is drawn on top, as in
            // the cover case.
            brush = new SolidBrush(Color.White);
            g.FillRectangle(brush, rect);
            brush.Dispose();

            img = Welmero.Components.My.Resources.Resources.bg_mini2;
            g.DrawImage(img, _tbCoverRect, new Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel);

            //没有封面时显示提示文字
            s = "";
            // The message depends on the play state: Play shows the no-cover text and every other
            // state shows the no-media text.
            if (_tbButtonState == PlayStatus.Play)
            {
                s = _tbNoCoverText;
            }
            else
            {
                s = _tbNoMediaText;
            }

            sz = g.MeasureString(s, _tbNoCoverFont);
            // Centers the measured text in the cover rectangle. Example: a 100x100 rect at (10,10)
            // with 60x14 text gives (30, 53).
            pt = new PointF(_tbCoverRect.X + (_tbCoverRect.Width - sz.Width) / 2f, _tbCoverRect.Y + (_tbCoverRect.Height - sz.Height) / 2f);
            brush = new SolidBrush(_tbNoCoverColor);
            g.DrawString(s, _tbNoCoverFont, brush, pt);
            brush.Dispose();
        }

        //绘制上下背景
        private void DrawBackgrounds(Graphics g)
        {
            // The top strip is drawn only for a Local source. The bottom strip is drawn for every
            // source that reaches here.
            if (_imgTopBackground != null && _tbPlaySource == PlaySource.Local)
            {
                GuiHelper.DrawBackground(g, _topBackgroundRect, new tbSplitStructure(5, 3, 3, 5), _imgTopBackground);
            }

            if (_imgBottomBackground != null)
            {
                GuiHelper.DrawBackground(g, _bottomBackgroundRect, new tbSplitStructure(5, 3, 3, 5), _imgBottomBackground);
            }
        }

        //绘制播放按钮
        private void DrawPlayButton(Graphics g)
        {
            Image img;
            Rectangle srcRect;

            img = null;
            srcRect = Rectangle.Empty;
            // Button images hold two frames side by side: the left half is normal and the right
            // half is pressed. A 60-px-wide image gives 30-px frames.
            if (_imgPlayBtn != null)
            {
                img = _imgPlayBtn;
                if (_pressedRegion != HitRegion.PlayButton)
                {
                    // Any press other than on this button, including a slider drag, shows the
                    // normal frame.
                    srcRect = new Rectangle(0, 0, (int)Math.Round(img.Width / 2.0), img.Height);
                }
                else
                {
                    srcRect = new Rectangle((int)Math.Round(img.Width / 2.0), 0, (int)Math.Round(img.Width / 2.0), img.Height);
                }
            }

            if (img != null)
            {
                g.DrawImage(img, _tbPlayButton, srcRect, GraphicsUnit.Pixel);
            }
        }

        //绘制上一首按钮
        private void DrawBackButton(Graphics g)
        {
            Image img;
            Rectangle srcRect;

            img = null;
            srcRect = Rectangle.Empty;
            // Same two-frame layout as the play button, showing the pressed half only while Prev
            // is pressed.
            if (_imgBackBtn != null)
            {
                img = _imgBackBtn;
                if (_pressedRegion != HitRegion.PrevButton)
                {
                    srcRect = new Rectangle(0, 0, (int)Math.Round(img.Width / 2.0), img.Height);
                }
                else
                {
                    srcRect = new Rectangle((int)Math.Round(img.Width / 2.0), 0, (int)Math.Round(img.Width / 2.0), img.Height);
                }
            }

            if (img != null)
            {
                g.DrawImage(img, _tbBackButton, srcRect, GraphicsUnit.Pixel);
            }
        }

        //绘制下一首按钮
        private void DrawNextButton(Graphics g)
        {
            Image img;
            Rectangle srcRect;

            img = null;
            srcRect = Rectangle.Empty;
            // Same two-frame layout, with the pressed frame chosen by a press on Next.
            if (_imgNextBtn != null)
            {
                img = _imgNextBtn;
                if (_pressedRegion != HitRegion.NextButton)
                {
                    srcRect = new Rectangle(0, 0, (int)Math.Round(img.Width / 2.0), img.Height);
                }
                else
                {
                    srcRect = new Rectangle((int)Math.Round(img.Width / 2.0), 0, (int)Math.Round(img.Width / 2.0), img.Height);
                }
            }

            if (img != null)
            {
                g.DrawImage(img, _tbNextButton, srcRect, GraphicsUnit.Pixel);
            }
        }

        //绘制模式按钮（非本地播放时为下载按钮）
        private void DrawModeButton(Graphics g, Image image)
        {
            Image img;
            Rectangle srcRect;

            img = null;
            srcRect = Rectangle.Empty;
            // Drawing depends on _imgPlayModeType being set, even when the download image is
            // passed in. The passed image uses the same two-frame layout.
            if (_imgPlayModeType != null)
            {
                img = image;
                if (_pressedRegion != HitRegion.ModeButton)
                {
                    srcRect = new Rectangle(0, 0, (int)Math.Round(img.Width / 2.0), img.Height);
                }
                else
                {
                    srcRect = new Rectangle((int)Math.Round(img.Width / 2.0), 0, (int)Math.Round(img.Width / 2.0), img.Height);
                }
            }

            if (img != null)
            {
                g.DrawImage(img, _tbModeButton, srcRect, GraphicsUnit.Pixel);
            }
        }

        //绘制进度滑块
        private void DrawDot(Graphics g)
        {
            Image img;
            Rectangle rect;

            // Priority is pressed, then hovered, then normal, so the down image stays during a
            // drag even when the mouse leaves the thumb.
            if (_pressedRegion == HitRegion.Slider)
            {
                img = _imgDotDown;
            }
            else if (_hoverRegion == HitRegion.Slider)
            {
                img = _imgDotHover;
            }
            else
            {
                img = _imgDotNormal;
            }

            if (img == null)
            {
                return;
            }

            rect = new Rectangle(_tb_VolumeScope.X, _tb_VolumeScope.Y, _tb_VolumeScope.Width, _tb_VolumeScope.Height);
            // The thumb is clamped inside the bar. At the minimum value the centered rect starts
            // half a thumb left of the bar and is moved to the bar's X.
            if (rect.Left < _tbProcessBar.Left)
            {
                rect = new Rectangle(_tbProcessBar.X, _tb_VolumeScope.Y, _tb_VolumeScope.Width, _tb_VolumeScope.Height);
            }
            else if (rect.Right > _tbProcessBar.Right)
            {
                rect = new Rectangle(_tbProcessBar.Right - _tb_VolumeScope.Width, _tb_VolumeScope.Y, _tb_VolumeScope.Width, _tb_VolumeScope.Height);
            }

            g.DrawImage(img, rect, new Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel);
        }

        //电台和网络音频时绘制电台图标
        private void DrawRadioIcon(Graphics g)
        {
            Image img;

            img = null;
            // Radio and Web sources show the radio icon. Local shows nothing.
            if (_tbPlaySource == PlaySource.Radio || _tbPlaySource == PlaySource.Web)
            {
                img = Welmero.Components.My.Resources.Resources.TreeNode_radio;
            }

            if (img != null)
            {
                g.DrawImage(img, _radioIconRect, new Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel);
            }
        }

        //绘制进度条
        private void DrawProgress(Graphics g)
        {
            // The progress image is stretched to the bar rectangle. A null image draws nothing.
            if (_imgProgress != null)
            {
                g.DrawImage(_imgProgress, _tbProcessBar, new Rectangle(0, 0, _imgProgress.Width, _imgProgress.Height), GraphicsUnit.Pixel);
            }
        }

        //按路径绘制文字
        private void DrawPathText(Graphics g, Rectangle rect, string text, Font font, Color color, ContentAlignment align)
        {
            SolidBrush brush;
            PointF pt;
            GraphicsPath gp;
            Size s;

            // Null or empty text draws nothing, so GetTitleSize is never called with it.
            if (string.IsNullOrEmpty(text))
            {
                return;
            }

            // Uses the same path-based measurement as the drawing below, so centering matches the
            // filled glyphs.
            s = GetTitleSize(g, font, text);
            // Only the horizontal part of align is used. Top, Middle and Bottom variants are all
            // centered vertically.
            if (align == ContentAlignment.BottomLeft || align == ContentAlignment.MiddleLeft || align == ContentAlignment.TopLeft)
            {
                // Left-aligned: X is the rect's left edge. Example: a rect of height 20 with text
                // height 14 gives Y = rect.Y + 3.
                pt = new PointF(rect.X, (float)(rect.Y + (rect.Height - s.Height) / 2.0));
            }
            else if (align == ContentAlignment.BottomRight || align == ContentAlignment.MiddleRight || align == ContentAlignment.TopRight)
            {
                pt = new PointF(rect.Right - s.Width, (float)(rect.Y + (rect.Height - s.Height) / 2.0));
            }
            else
            {
                pt = new PointF((float)(rect.X + (rect.Width - s.Width) / 2.0), (float)(rect.Y + (rect.Height - s.Height) / 2.0));
            }

            gp = new GraphicsPath();
            brush = new SolidBrush(color);
            // The text is added as an outline and filled, so it is antialiased by the Graphics
            // smoothing mode set in OnPaint.
            gp.AddString(text, font.FontFamily, (int)font.Style, font.Size, pt, new StringFormat());
            g.FillPath(brush, gp);
            brush.Dispose();
            gp.Dispose();
        }

        //绘制文字，超出宽度时显示省略号
        private void DrawEllipsisText(Graphics g, Rectangle rect, string text, Font font, Color color, ContentAlignment align)
        {
            int padding;
            TextFormatFlags flags;
            Rectangle textRect;
            Size s;

            if (string.IsNullOrEmpty(text))
            {
                return;
            }

            // A 3-pixel left inset. The right edge stays where it is, so the width shrinks by 3.
            padding = 3;
            flags = GuiHelper.CreateTextFormatFlags(align);
            // Example: rect (0,0,100,20) becomes (3,0,97,20).
            textRect = new Rectangle(rect.X + padding, rect.Y, rect.Width - padding, rect.Height);
            s = TextRenderer.MeasureText(text, font);
            // Text wider than the inset area replaces the flags with an end ellipsis and vertical
            // centering, which drops the horizontal alignment from align.
            if (s.Width > textRect.Width)
            {
                flags = TextFormatFlags.EndEllipsis | TextFormatFlags.VerticalCenter;
            }

            // The control's BackColor is passed as the text background color.
            TextRenderer.DrawText(g, text, font, textRect, color, this.BackColor, flags);
        }

        //绘制顶部分隔线
        private void DrawSeparator(Graphics g)
        {
            Pen p;

            p = new Pen(Color.FromArgb(174, 178, 183), 1f);
            // A 1-pixel line along the top edge from the top strip's X to this.Right, in a fixed
            // color.
            g.DrawLine(p, _topBackgroundRect.X, 0, this.Right, 0);
            p.Dispose();
        }

        //按创建的控件矩阵形状绘制圆角矩形方法
        private GraphicsPath CreateRoudRectangle(RectangleF rf, float tl, float tr, float br, float bl)
        {
            // Each corner has its own size. A corner is a cubic Bezier whose two middle control
            // points sit on the rectangle's true corner.
            float W, H;
            float X, Y;
            GraphicsPath gp;
            W = rf.Width;
            H = rf.Height;
            X = rf.X;
            Y = rf.Y;
            gp = new GraphicsPath();

            // Top-left corner: from (X, Y+tl) curving to (X+tl, Y). Example: rect (4,4,92,92) with
            // 8 goes from (4,12) to (12,4).
            gp.AddBezier(X, Y + tl, X, Y, X + tl, Y, X + tl, Y);
            gp.AddLine(X + tl, Y, X + W - tr, Y);
            gp.AddBezier(X + W - tr, Y, X + W, Y, X + W, Y + tr, X + W, Y + tr);
            gp.AddLine(X + W, Y + tr, X + W, Y + H - br);
            gp.AddBezier(X + W, Y + H - br, X + W, Y + H, X + W - br, Y + H, X + W - br, Y + H);
            gp.AddLine(X + W - br, Y + H, X + bl, Y + H);
            gp.AddBezier(X + bl, Y + H, X, Y + H, X, Y + H - bl, X, Y + H - bl);
            // The last line returns to the start of the first curve. FillPath closes the figure
            // implicitly even though the path is not closed.
            gp.AddLine(X, Y + H - bl, X, Y + tl);

            // The caller owns the returned path and must dispose it, as CreateRoundImage does.
            return gp;
        }

        #endregion
    }
}
