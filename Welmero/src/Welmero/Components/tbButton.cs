using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using PushButtonState = System.Windows.Forms.VisualStyles.PushButtonState;

namespace Welmero.Components
{
    /// <summary>
    /// Owner-drawn button. Its background and icon follow the mouse (normal, hover, pressed,
    /// disabled): either an image per state, or one image holding the states side by side
    /// (tbBackgroundImageState / tbIconImageState give how many). The text sits beside the icon,
    /// can carry a shadow, and a badge number, "new" mark or dot can sit in the upper right.
    /// A read-only button shows tbIconReadOnly and raises no Click.
    /// </summary>
    [DefaultEvent("Click")]
    public class tbButton : Control
    {
        private enum ButtonState { Normal = 0, Hover = 1, Down = 2, Disabled = 3 }

        private Image mBackgroundImage;
        private ImageState mBackgroundImageState = ImageState.OneState;
        private Image mImageMouseLeave;
        private Image mImageMouseHover;
        private Image mImageMouseDown;
        private Image mImageDisabled;
        private Image mMouseImageFourState;
        private Image mMouseImageThreeState;
        private tbSplitStructure mSplit;

        private Image mIconImage;
        private ImageState mIconImageState = ImageState.OneState;
        private Image mIconMouseLeave;
        private Image mIconMouseHover;
        private Image mIconMouseDown;
        private Image mIconThreeState;
        private Image mIconReadOnly;
        private Image mLeftImage;
        private ContentAlignment mIconImageAlign = ContentAlignment.MiddleLeft;
        private int mIconPlaceText = 2;
        private bool mIconHoldPlace = true;
        private bool mIconMore;
        private bool mAdriftIconWhenHover;

        private ContentAlignment mTextAlign = ContentAlignment.MiddleCenter;
        private Font mTextFont;
        private Color mTextColor = Color.Empty;
        private Color mTextColorHover = Color.Empty;
        private Color mTextColorDown = Color.Empty;
        private Color mTextColorDisable = Color.Empty;
        private bool mTextEnable;
        private bool mEndEllipsis;
        private TextPlace mTextMouseDownPlace = TextPlace.Center;
        private bool mShadow;
        private Color mShadowColor = Color.FromArgb(22, 74, 160);
        private Point mShadowOffset = new Point(1, 1);
        private bool mTextColorShadow;

        private string mToolTip = "";
        private Color mToolTipColor = Color.FromArgb(122, 117, 117);
        private Font mToolTipFont;
        private ContentAlignment mToolTipTextAlign = ContentAlignment.MiddleRight;
        private bool mShowToolTipOnButton;
        private ToolTip mToolTipWindow;

        private int mBadgeNumber;
        private Point mBadgeNumberOffset = Point.Empty;
        private bool mBadgeNumberVisible = true;
        private bool mShowNew;
        private bool mShowDot;

        private bool mAutoSize;
        private bool mAutoSizeEx;
        private bool mReadOnly;
        private bool mUseDefaultPaint;
        private bool mSelectable = true;
        private bool mUseVisualStyleBackColor;
        private Color mBorderColor = Color.Empty;
        private Form mBindingForm;

        private bool mHover;
        private bool mPressed;
        private Image mGrayIconSource;
        private Image mGrayIcon;

        public tbButton()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
                     ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.Selectable, true);
            SetStyle(ControlStyles.StandardDoubleClick, false);
            BackColor = Color.Transparent;
            Cursor = Cursors.Hand;
            Size = new Size(75, 23);
        }

        #region Background

        /// <summary>Background holding tbBackgroundImageState states side by side.</summary>
        [DefaultValue(null)]
        public Image tbBackgroundImage
        {
            get { return mBackgroundImage; }
            set
            {
                mBackgroundImage = value;
                ApplyAutoSize();
                Invalidate();
            }
        }

        [DefaultValue(ImageState.OneState)]
        public ImageState tbBackgroundImageState
        {
            get { return mBackgroundImageState; }
            set
            {
                mBackgroundImageState = value;
                ApplyAutoSize();
                Invalidate();
            }
        }

        [DefaultValue(null)]
        public Image tbImageMouseLeave
        {
            get { return mImageMouseLeave; }
            set { mImageMouseLeave = value; Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbImageMouseHover
        {
            get { return mImageMouseHover; }
            set { mImageMouseHover = value; Invalidate(); }
        }

        /// <summary>Another name of tbImageMouseHover.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Image tbImageMouseEnter
        {
            get { return tbImageMouseHover; }
            set { tbImageMouseHover = value; }
        }

        [DefaultValue(null)]
        public Image tbImageMouseDown
        {
            get { return mImageMouseDown; }
            set { mImageMouseDown = value; Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbImageDisabled
        {
            get { return mImageDisabled; }
            set { mImageDisabled = value; Invalidate(); }
        }

        /// <summary>Sets the normal, hover, pressed and disabled backgrounds from one four-state image.</summary>
        [DefaultValue(null)]
        public Image tbMouseImageFourState
        {
            get { return mMouseImageFourState; }
            set
            {
                mMouseImageFourState = value;
                if (value == null)
                    return;
                mImageMouseLeave = GuiHelper.GetMouseStateImage(value, 0, 4);
                mImageMouseHover = GuiHelper.GetMouseStateImage(value, 1, 4);
                mImageMouseDown = GuiHelper.GetMouseStateImage(value, 2, 4);
                mImageDisabled = GuiHelper.GetMouseStateImage(value, 3, 4);
                Invalidate();
            }
        }

        /// <summary>Sets the normal, hover and pressed backgrounds from one three-state image.</summary>
        [DefaultValue(null)]
        public Image tbMouseImageThreeState
        {
            get { return mMouseImageThreeState; }
            set
            {
                mMouseImageThreeState = value;
                if (value == null)
                    return;
                mImageMouseLeave = GuiHelper.GetMouseStateImage(value, 0, 3);
                mImageMouseHover = GuiHelper.GetMouseStateImage(value, 1, 3);
                mImageMouseDown = GuiHelper.GetMouseStateImage(value, 2, 3);
                Invalidate();
            }
        }

        /// <summary>Nine-grid margins "left,top,right,bottom" of the background images.</summary>
        public string tbSplit
        {
            get { return mSplit.GetString; }
            set { mSplit = new tbSplitStructure(value); Invalidate(); }
        }

        public Color BorderColor
        {
            get { return mBorderColor; }
            set { mBorderColor = value; Invalidate(); }
        }

        /// <summary>Paints the system's plain button instead of the images.</summary>
        [DefaultValue(false)]
        public bool tbUseDefaultPaint
        {
            get { return mUseDefaultPaint; }
            set { mUseDefaultPaint = value; Invalidate(); }
        }

        [DefaultValue(false)]
        public bool UseVisualStyleBackColor
        {
            get { return mUseVisualStyleBackColor; }
            set { mUseVisualStyleBackColor = value; Invalidate(); }
        }

        #endregion

        #region Icon

        /// <summary>Icon holding tbIconImageState states side by side.</summary>
        [DefaultValue(null)]
        public Image tbIconImage
        {
            get { return mIconImage; }
            set
            {
                mIconImage = value;
                ApplyAutoSize();
                Invalidate();
            }
        }

        [DefaultValue(ImageState.OneState)]
        public ImageState tbIconImageState
        {
            get { return mIconImageState; }
            set { mIconImageState = value; ApplyAutoSize(); Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbIconMouseLeave
        {
            get { return mIconMouseLeave; }
            set { mIconMouseLeave = value; ApplyAutoSize(); Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbIconMouseHover
        {
            get { return mIconMouseHover; }
            set { mIconMouseHover = value; Invalidate(); }
        }

        [DefaultValue(null)]
        public Image tbIconMouseDown
        {
            get { return mIconMouseDown; }
            set { mIconMouseDown = value; Invalidate(); }
        }

        /// <summary>Sets the normal, hover and pressed icons from one three-state image.</summary>
        [DefaultValue(null)]
        public Image tbIconThreeState
        {
            get { return mIconThreeState; }
            set
            {
                mIconThreeState = value;
                if (value == null)
                    return;
                mIconMouseLeave = GuiHelper.GetMouseStateImage(value, 0, 3);
                mIconMouseHover = GuiHelper.GetMouseStateImage(value, 1, 3);
                mIconMouseDown = GuiHelper.GetMouseStateImage(value, 2, 3);
                ApplyAutoSize();
                Invalidate();
            }
        }

        /// <summary>Icon shown while the button is read-only.</summary>
        [DefaultValue(null)]
        public Image tbIconReadOnly
        {
            get { return mIconReadOnly; }
            set { mIconReadOnly = value; Invalidate(); }
        }

        /// <summary>Image drawn at the left edge, centred vertically.</summary>
        [DefaultValue(null)]
        public Image tbLeftImage
        {
            get { return mLeftImage; }
            set { mLeftImage = value; Invalidate(); }
        }

        [DefaultValue(ContentAlignment.MiddleLeft)]
        public ContentAlignment tbIconImageAlign
        {
            get { return mIconImageAlign; }
            set { mIconImageAlign = value; Invalidate(); }
        }

        /// <summary>Gap between the icon and the text.</summary>
        [DefaultValue(2)]
        public int tbIconPlaceText
        {
            get { return mIconPlaceText; }
            set { mIconPlaceText = value; ApplyAutoSize(); Invalidate(); }
        }

        /// <summary>Whether the icon keeps its own place, so the text is laid out beside it rather than over it.</summary>
        [DefaultValue(true)]
        public bool tbIconHoldPlace
        {
            get { return mIconHoldPlace; }
            set { mIconHoldPlace = value; Invalidate(); }
        }

        /// <summary>Draws a small arrow at the right, marking a button that opens a menu.</summary>
        [DefaultValue(false)]
        public bool tbIconMore
        {
            get { return mIconMore; }
            set { mIconMore = value; ApplyAutoSize(); Invalidate(); }
        }

        /// <summary>Lifts the icon a pixel while the mouse is over the button.</summary>
        [DefaultValue(false)]
        public bool tbAdriftIconWhenHover
        {
            get { return mAdriftIconWhenHover; }
            set { mAdriftIconWhenHover = value; Invalidate(); }
        }

        #endregion

        #region Text

        /// <summary>The button's text (the same as Text).</summary>
        public string tbText
        {
            get { return Text; }
            set { Text = value; }
        }

        [DefaultValue(ContentAlignment.MiddleCenter)]
        public ContentAlignment tbTextAlign
        {
            get { return mTextAlign; }
            set { mTextAlign = value; Invalidate(); }
        }

        /// <summary>Font of the text; the control's Font when none is set.</summary>
        public Font tbTextFont
        {
            get { return mTextFont ?? Font; }
            set { mTextFont = value; ApplyAutoSize(); Invalidate(); }
        }

        /// <summary>Another name of tbTextFont.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Font tbFont
        {
            get { return tbTextFont; }
            set { tbTextFont = value; }
        }

        /// <summary>Text colour; ForeColor when none is set. The hover, pressed and disabled colours fall back to it.</summary>
        public Color tbTextColor
        {
            get { return mTextColor.IsEmpty ? ForeColor : mTextColor; }
            set { mTextColor = value; Invalidate(); }
        }

        public Color tbTextColorHover
        {
            get { return mTextColorHover.IsEmpty ? tbTextColor : mTextColorHover; }
            set { mTextColorHover = value; Invalidate(); }
        }

        public Color tbTextColorDown
        {
            get { return mTextColorDown.IsEmpty ? tbTextColor : mTextColorDown; }
            set { mTextColorDown = value; Invalidate(); }
        }

        public Color tbTextColorDisable
        {
            get { return mTextColorDisable.IsEmpty ? SystemColors.GrayText : mTextColorDisable; }
            set { mTextColorDisable = value; Invalidate(); }
        }

        /// <summary>Keeps the text in its normal colour while the button is disabled.</summary>
        [DefaultValue(false)]
        public bool tbTextEnable
        {
            get { return mTextEnable; }
            set { mTextEnable = value; Invalidate(); }
        }

        /// <summary>Cuts a text too long for the button with "...".</summary>
        [DefaultValue(false)]
        public bool tbEndEllipsis
        {
            get { return mEndEllipsis; }
            set { mEndEllipsis = value; Invalidate(); }
        }

        /// <summary>Down moves the text a pixel down while the button is pressed.</summary>
        [DefaultValue(TextPlace.Center)]
        public TextPlace tbTextMouseDownPlace
        {
            get { return mTextMouseDownPlace; }
            set { mTextMouseDownPlace = value; Invalidate(); }
        }

        [DefaultValue(false)]
        public bool tbShadow
        {
            get { return mShadow; }
            set { mShadow = value; Invalidate(); }
        }

        public Color tbShadowColor
        {
            get { return mShadowColor; }
            set { mShadowColor = value; Invalidate(); }
        }

        public Point tbShadowOffset
        {
            get { return mShadowOffset; }
            set { mShadowOffset = value; Invalidate(); }
        }

        /// <summary>Draws the shadow in a pale copy of the text colour instead of tbShadowColor.</summary>
        [DefaultValue(false)]
        public bool tbTextColorShadow
        {
            get { return mTextColorShadow; }
            set { mTextColorShadow = value; Invalidate(); }
        }

        #endregion

        #region Tool tip

        /// <summary>Tip shown when the mouse rests on the button, or on the button itself with tbShowToolTipOnButton.</summary>
        public string tbToolTip
        {
            get { return mToolTip; }
            set
            {
                mToolTip = value ?? "";
                UpdateToolTip();
                Invalidate();
            }
        }

        public Color tbToolTipColor
        {
            get { return mToolTipColor; }
            set { mToolTipColor = value; Invalidate(); }
        }

        public Font tbToolTipFont
        {
            get { return mToolTipFont ?? Font; }
            set { mToolTipFont = value; Invalidate(); }
        }

        [DefaultValue(ContentAlignment.MiddleRight)]
        public ContentAlignment tbToolTipTextAlign
        {
            get { return mToolTipTextAlign; }
            set { mToolTipTextAlign = value; Invalidate(); }
        }

        [DefaultValue(false)]
        public bool tbShowToolTipOnButton
        {
            get { return mShowToolTipOnButton; }
            set
            {
                mShowToolTipOnButton = value;
                UpdateToolTip();
                Invalidate();
            }
        }

        private void UpdateToolTip()
        {
            string tip = mShowToolTipOnButton ? "" : mToolTip;
            if (mToolTipWindow == null)
            {
                if (string.IsNullOrEmpty(tip))
                    return;
                mToolTipWindow = new ToolTip();
            }
            mToolTipWindow.SetToolTip(this, tip);
        }

        #endregion

        #region Marks

        /// <summary>Number shown in a red badge in the upper right; 0 shows none.</summary>
        [DefaultValue(0)]
        public int tbBadgeNumber
        {
            get { return mBadgeNumber; }
            set { mBadgeNumber = value; Invalidate(); }
        }

        public Point tbBadgeNumberOffset
        {
            get { return mBadgeNumberOffset; }
            set { mBadgeNumberOffset = value; Invalidate(); }
        }

        [DefaultValue(true)]
        public bool tbBadgeNumberVisible
        {
            get { return mBadgeNumberVisible; }
            set { mBadgeNumberVisible = value; Invalidate(); }
        }

        /// <summary>Shows a "new" mark in the upper right.</summary>
        [DefaultValue(false)]
        public bool tbShowNew
        {
            get { return mShowNew; }
            set { mShowNew = value; Invalidate(); }
        }

        /// <summary>Shows a small red dot in the upper right.</summary>
        [DefaultValue(false)]
        public bool tbShowDot
        {
            get { return mShowDot; }
            set { mShowDot = value; Invalidate(); }
        }

        #endregion

        #region Behaviour

        /// <summary>Sizes the button to one state of its background image.</summary>
        [DefaultValue(false)]
        public bool tbAutoSize
        {
            get { return mAutoSize; }
            set { mAutoSize = value; ApplyAutoSize(); }
        }

        /// <summary>Sizes the button's width to its icon, text and padding.</summary>
        [DefaultValue(false)]
        public bool tbAutoSizeEx
        {
            get { return mAutoSizeEx; }
            set { mAutoSizeEx = value; ApplyAutoSize(); }
        }

        /// <summary>A read-only button shows tbIconReadOnly, does not follow the mouse and raises no Click.</summary>
        [DefaultValue(false)]
        public bool tbReadOnly
        {
            get { return mReadOnly; }
            set
            {
                mReadOnly = value;
                Cursor = value ? Cursors.Default : Cursors.Hand;
                Invalidate();
            }
        }

        /// <summary>Whether the button takes the focus.</summary>
        [DefaultValue(true)]
        public bool Selectable
        {
            get { return mSelectable; }
            set
            {
                mSelectable = value;
                SetStyle(ControlStyles.Selectable, value);
                TabStop = value;
            }
        }

        /// <summary>The window this button belongs to (toolbar buttons show only with their window).</summary>
        [DefaultValue(null)]
        public Form BindingForm
        {
            get { return mBindingForm; }
            set { mBindingForm = value; }
        }

        public void PerformClick()
        {
            OnClick(EventArgs.Empty);
        }

        public void SetText(string text)
        {
            Text = text;
        }

        public void setCaption(string text)
        {
            Text = text;
        }

        public void SetLanguageString(string text)
        {
            Text = text;
        }

        public void SetLanguageText(string text)
        {
            Text = text;
        }

        public void ChangeEnable(bool enabled)
        {
            Enabled = enabled;
        }

        /// <summary>Sets the normal background image.</summary>
        public void setBackgroundImage(Image image)
        {
            tbImageMouseLeave = image;
        }

        public void setForeColor(Color color)
        {
            tbTextColor = color;
        }

        protected override void OnClick(EventArgs e)
        {
            if (mReadOnly || !Enabled)
                return;
            base.OnClick(e);
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            mHover = true;
            Invalidate();
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            mHover = false;
            mPressed = false;
            Invalidate();
            base.OnMouseLeave(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                mPressed = true;
                if (mSelectable && CanFocus)
                    Focus();
                Invalidate();
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                mPressed = false;
                Invalidate();
            }
            base.OnMouseUp(e);
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            if (e.KeyCode == Keys.Space || e.KeyCode == Keys.Enter)
                PerformClick();
        }

        protected override void OnEnabledChanged(EventArgs e)
        {
            if (!Enabled)
            {
                mHover = false;
                mPressed = false;
            }
            Invalidate();
            base.OnEnabledChanged(e);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            ApplyAutoSize();
            Invalidate();
            base.OnTextChanged(e);
        }

        protected override void OnFontChanged(EventArgs e)
        {
            ApplyAutoSize();
            base.OnFontChanged(e);
        }

        protected override void OnPaddingChanged(EventArgs e)
        {
            ApplyAutoSize();
            base.OnPaddingChanged(e);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && mToolTipWindow != null)
            {
                mToolTipWindow.Dispose();
                mToolTipWindow = null;
            }
            base.Dispose(disposing);
        }

        #endregion

        #region Layout and painting

        private ButtonState CurrentState
        {
            get
            {
                if (!Enabled)
                    return ButtonState.Disabled;
                if (mReadOnly)
                    return ButtonState.Normal;
                if (mPressed && mHover)
                    return ButtonState.Down;
                if (mHover)
                    return ButtonState.Hover;
                return ButtonState.Normal;
            }
        }

        private Image BackgroundFor(ButtonState state)
        {
            Image img = null;
            switch (state)
            {
                case ButtonState.Normal: img = mImageMouseLeave; break;
                case ButtonState.Hover: img = mImageMouseHover; break;
                case ButtonState.Down: img = mImageMouseDown; break;
                case ButtonState.Disabled: img = mImageDisabled; break;
            }
            if (img != null)
                return img;
            if (mBackgroundImage != null)
            {
                int count = (int)mBackgroundImageState;
                int index = (int)state;
                if (state == ButtonState.Disabled && count < 4)
                    index = 0;
                return GuiHelper.GetMouseStateImage(mBackgroundImage, Math.Min(index, count - 1), count);
            }
            return state == ButtonState.Normal ? null : mImageMouseLeave;
        }

        private Image IconFor(ButtonState state)
        {
            if (mReadOnly && mIconReadOnly != null)
                return mIconReadOnly;
            Image img = null;
            switch (state)
            {
                case ButtonState.Hover: img = mIconMouseHover; break;
                case ButtonState.Down: img = mIconMouseDown; break;
            }
            if (img != null)
                return img;
            if (mIconImage != null)
            {
                int count = (int)mIconImageState;
                int index = (int)state;
                if (state == ButtonState.Disabled && count < 4)
                    index = 0;
                img = GuiHelper.GetMouseStateImage(mIconImage, Math.Min(index, count - 1), count);
            }
            else
            {
                img = mIconMouseLeave;
            }
            if (state == ButtonState.Disabled && img != null && (mIconImage == null || mIconImageState < ImageState.FourState))
            {
                if (mGrayIconSource != img)
                {
                    mGrayIconSource = img;
                    mGrayIcon = GuiHelper.CreateDisabledImage(img);
                }
                img = mGrayIcon;
            }
            return img;
        }

        private Size IconSize
        {
            get
            {
                Image icon = IconFor(ButtonState.Normal);
                return icon == null ? Size.Empty : icon.Size;
            }
        }

        private void ApplyAutoSize()
        {
            if (mAutoSize && mBackgroundImage != null)
            {
                int count = Math.Max(1, (int)mBackgroundImageState);
                Size = new Size(mBackgroundImage.Width / count, mBackgroundImage.Height);
            }
            else if (mAutoSizeEx)
            {
                Size icon = IconSize;
                int width = Padding.Horizontal;
                if (!icon.IsEmpty)
                    width += icon.Width;
                if (!string.IsNullOrEmpty(Text))
                {
                    width += TextRenderer.MeasureText(Text, tbTextFont).Width;
                    if (!icon.IsEmpty)
                        width += mIconPlaceText;
                }
                if (mIconMore)
                    width += 10;
                Width = Math.Max(width, MinimumSize.Width);
            }
        }


        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            ButtonState state = CurrentState;
            Rectangle client = ClientRectangle;

            if (mUseDefaultPaint)
            {
                PushButtonState ps = state == ButtonState.Disabled ? PushButtonState.Disabled :
                    state == ButtonState.Down ? PushButtonState.Pressed :
                    state == ButtonState.Hover ? PushButtonState.Hot : PushButtonState.Normal;
                ButtonRenderer.DrawButton(g, client, ps);
            }
            else
            {
                Image bg = BackgroundFor(state);
                if (bg != null)
                    GuiHelper.DrawImage(g, client, mSplit, bg);
            }
            if (!mBorderColor.IsEmpty && mBorderColor.A != 0)
                g.DrawRectangle(GuiHelper.GetCachePen(mBorderColor), 0, 0, Width - 1, Height - 1);
            if (mLeftImage != null)
                g.DrawImage(mLeftImage, 0, (Height - mLeftImage.Height) / 2, mLeftImage.Width, mLeftImage.Height);

            Rectangle content = new Rectangle(client.X + Padding.Left, client.Y + Padding.Top, client.Width - Padding.Horizontal, client.Height - Padding.Vertical);
            if (mIconMore)
                content.Width -= 10;

            Image icon = IconFor(state);
            Rectangle textRect = content;
            if (icon != null)
            {
                Rectangle iconRect = GuiHelper.AlignRectangle(content, icon.Size, mIconImageAlign);
                if (mIconHoldPlace && !string.IsNullOrEmpty(Text))
                    textRect = TextBeside(content, iconRect);
                if (mAdriftIconWhenHover && (state == ButtonState.Hover || state == ButtonState.Down))
                    iconRect.Offset(0, -1);
                g.DrawImage(icon, iconRect);
            }

            if (!string.IsNullOrEmpty(Text))
                PaintText(g, state, textRect);

            if (mIconMore)
                PaintMoreArrow(g, state, new Rectangle(content.Right, content.Y, 10, content.Height));
            if (mShowToolTipOnButton && !string.IsNullOrEmpty(mToolTip))
                GuiHelper.DrawText(g, mToolTip, tbToolTipFont, content, mToolTipColor, Color.Transparent, mToolTipTextAlign, Enabled, true);
            PaintMarks(g);
            base.OnPaint(e);
        }

        /// <summary>The part of the content area that the icon leaves for the text.</summary>
        private Rectangle TextBeside(Rectangle content, Rectangle iconRect)
        {
            int gap = mIconPlaceText;
            switch (mIconImageAlign)
            {
                case ContentAlignment.TopCenter:
                    return Rectangle.FromLTRB(content.Left, iconRect.Bottom + gap, content.Right, content.Bottom);
                case ContentAlignment.BottomCenter:
                    return Rectangle.FromLTRB(content.Left, content.Top, content.Right, iconRect.Top - gap);
                case ContentAlignment.TopRight:
                case ContentAlignment.MiddleRight:
                case ContentAlignment.BottomRight:
                    return Rectangle.FromLTRB(content.Left, content.Top, iconRect.Left - gap, content.Bottom);
                case ContentAlignment.MiddleCenter:
                    return content;
                default:
                    return Rectangle.FromLTRB(iconRect.Right + gap, content.Top, content.Right, content.Bottom);
            }
        }

        private void PaintText(Graphics g, ButtonState state, Rectangle rect)
        {
            Color color;
            switch (state)
            {
                case ButtonState.Hover: color = tbTextColorHover; break;
                case ButtonState.Down: color = tbTextColorDown; break;
                case ButtonState.Disabled: color = mTextEnable ? tbTextColor : tbTextColorDisable; break;
                default: color = tbTextColor; break;
            }
            if (state == ButtonState.Down && mTextMouseDownPlace == TextPlace.Down)
                rect.Offset(0, 1);
            Font font = tbTextFont;
            if (mShadow)
            {
                Rectangle shadowRect = rect;
                shadowRect.Offset(mShadowOffset);
                Color shadow = mTextColorShadow ? Color.FromArgb(80, color) : mShadowColor;
                GuiHelper.DrawText(g, Text, font, shadowRect, shadow, Color.Transparent, mTextAlign, true, mEndEllipsis);
            }
            GuiHelper.DrawText(g, Text, font, rect, color, Color.Transparent, mTextAlign, true, mEndEllipsis);
        }

        private void PaintMoreArrow(Graphics g, ButtonState state, Rectangle area)
        {
            int cx = area.X + area.Width / 2;
            int cy = area.Y + area.Height / 2;
            Point[] arrow = { new Point(cx - 3, cy - 1), new Point(cx + 4, cy - 1), new Point(cx, cy + 3) };
            Color color = state == ButtonState.Disabled ? tbTextColorDisable : tbTextColor;
            SmoothingMode mode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.FillPolygon(GuiHelper.GetCacheBrush(color), arrow);
            g.SmoothingMode = mode;
        }

        private void PaintMarks(Graphics g)
        {
            SmoothingMode mode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            if (mBadgeNumber > 0 && mBadgeNumberVisible)
            {
                GuiHelper.DrawBadge(g, mBadgeNumber, Width, mBadgeNumberOffset, Font);
            }
            else if (mShowNew)
            {
                GuiHelper.DrawNewMark(g, Width, Font);
            }
            else if (mShowDot)
            {
                g.FillEllipse(GuiHelper.GetCacheBrush(Color.FromArgb(230, 30, 30)), Width - 8, 2, 6, 6);
            }
            g.SmoothingMode = mode;
        }

        #endregion
    }
}
