using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using Gallery.Ui;
using Welmero.Components;

namespace Buttons
{
    internal class ImageButton
    {
        private bool enabled;
        private Point location;
        private Size size;
        private Font font;
        private Color backColor;
        private Image normalImage;
        private Image hoverImage;
        private Image pressedImage;
        private Image disabledImage;
        private Image image;
        private Image imageAlias;
        private Image sourceImage;
        private MouseStates mouseState;
        private String labelText;
        private Color foreColor;
        private ContentAlignment textAlign;
        private Image focusImage;
        private Image checkedImage;
        private Image checkedFocusImage;
        private Image focusedPressedImage;
        private Image maskBackgroundImage;
        private ContentAlignment imageAlign;
        private String tipText;
        private Color tipColor;
        private Font tipFont;
        private bool showTip;
        private Image displayImage;
        private EventHandler clickedHandler;
        private ItemPanel owner;

        [System.Runtime.CompilerServices.SpecialName()]
        public bool GetEnabled()
        {
            return this.enabled;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetEnabled(bool value)
        {
            this.enabled = value;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Color GetBackColor()
        {
            return this.backColor;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetBackColor(System.Drawing.Color value)
        {
            this.backColor = value;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Font GetFont()
        {
            return this.font;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetFont(System.Drawing.Font value)
        {
            this.font = value;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Size GetSize()
        {
            return this.size;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetSize(System.Drawing.Size value)
        {
            this.size = value;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Point GetLocation()
        {
            return this.location;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetLocation(System.Drawing.Point value)
        {
            this.location = value;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Rectangle GetRectangle()
        {
            Rectangle rectangle = new Rectangle(this.location.X, this.location.Y, this.size.Width, this.size.Height);
            return rectangle;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetNormalImage()
        {
            return this.normalImage;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetNormalImage(System.Drawing.Image value)
        {
            this.normalImage = value;
            this.displayImage = value;
            this.Redraw();
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetHoverImage()
        {
            return this.hoverImage;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetHoverImage(System.Drawing.Image value)
        {
            this.hoverImage = value;
            if (this.displayImage == null)
                this.displayImage = value;
            this.Redraw();
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetPressedImage()
        {
            return this.pressedImage;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetPressedImage(System.Drawing.Image value)
        {
            this.pressedImage = value;
            if (this.displayImage == null)
                this.displayImage = value;
            InvalidateOwner(this);
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetDisabledImage()
        {
            return this.disabledImage;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetDisabledImage(System.Drawing.Image value)
        {
            this.disabledImage = value;
            if (this.displayImage == null)
                this.displayImage = value;
            InvalidateOwner(this);
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetImage()
        {
            return this.image;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetImage(System.Drawing.Image value)
        {
            if (this.image == value)
                return;
            this.image = value;
            ApplyNormalImage(this, Welmero.Components.GuiHelper.GetMouseStateImage(value, 0, 3));
            ApplyHoverImage(this, Welmero.Components.GuiHelper.GetMouseStateImage(value, 1, 3));
            ApplyPressedImage(this, Welmero.Components.GuiHelper.GetMouseStateImage(value, 2, 3));
            InvalidateOwner(this);
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetSourceImage()
        {
            return this.sourceImage;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetSourceImage(System.Drawing.Image value)
        {
            if (this.sourceImage == value)
                return;
            this.sourceImage = value;
            ApplyNormalImage(this, Welmero.Components.GuiHelper.GetMouseStateImage(value, 0, 4));
            this.SetHoverImage(Welmero.Components.GuiHelper.GetMouseStateImage(value, 1, 4));
            this.SetPressedImage(Welmero.Components.GuiHelper.GetMouseStateImage(value, 2, 4));
            this.SetDisabledImage(Welmero.Components.GuiHelper.GetMouseStateImage(value, 3, 4));
            this.Redraw();
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public string GetLabelText()
        {
            return this.labelText;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetLabelText(String value)
        {
            this.labelText = value;
            this.Redraw();
        }

        [System.ComponentModel.Browsable(true)]
        public System.Drawing.Font ButtonFont
        {
            [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return (System.Drawing.Font)ReadFont(this);
            }
            [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                WriteFont(this, value);
                InvalidateOwner(this);
            }
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Color GetForeColor()
        {
            return this.foreColor;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetForeColor(System.Drawing.Color value)
        {
            this.foreColor = value;
            InvalidateOwner(this);
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.ContentAlignment GetTextAlign()
        {
            return this.textAlign;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetTextAlign(System.Drawing.ContentAlignment value)
        {
            this.textAlign = value;
            InvalidateOwner(this);
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetFocusImage()
        {
            return this.focusImage;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetFocusImage(System.Drawing.Image value)
        {
            this.focusImage = value;
            this.checkedImage = value;
            this.Redraw();
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetCheckedImage()
        {
            return this.checkedImage;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetCheckedImage(System.Drawing.Image value)
        {
            this.checkedImage = value;
            if (this.focusImage == null)
                this.focusImage = value;
            InvalidateOwner(this);
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetCheckedFocusImage()
        {
            return this.checkedFocusImage;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetCheckedFocusImage(System.Drawing.Image value)
        {
            this.checkedFocusImage = value;
            if (this.focusImage == null)
                this.focusImage = value;
            InvalidateOwner(this);
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetFocusedPressedImage()
        {
            return this.focusedPressedImage;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetFocusedPressedImage(System.Drawing.Image value)
        {
            this.focusedPressedImage = value;
            if (this.focusImage == null)
                this.focusImage = value;
            InvalidateOwner(this);
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.Image GetImageAlias()
        {
            return this.imageAlias;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetImageAlias(System.Drawing.Image value)
        {
            if (this.imageAlias == value)
                return;
            this.imageAlias = value;
            this.SetCheckedImage(Welmero.Components.GuiHelper.GetMouseStateImage(value, 0, 3));
            this.SetCheckedFocusImage(Welmero.Components.GuiHelper.GetMouseStateImage(value, 1, 3));
            ApplyFocusedPressedImage(this, Welmero.Components.GuiHelper.GetMouseStateImage(value, 2, 3));
            InvalidateOwner(this);
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public System.Drawing.ContentAlignment GetImageAlign()
        {
            return this.imageAlign;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetImageAlign(System.Drawing.ContentAlignment value)
        {
            this.imageAlign = value;
            this.Redraw();
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public string GetTipText()
        {
            return this.tipText;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetTipText(String value)
        {
            this.tipText = value;
        }


        [System.ComponentModel.Description("显示在按钮上的提示文字颜色，仅在允许在按钮上显示提示文本的时候有效")]
        public System.Drawing.Color TipColor
        {
            [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this.tipColor;
            }
            [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                this.tipColor = value;
                InvalidateOwner(this);
            }
        }

        [System.ComponentModel.Browsable(true)]
        [System.ComponentModel.Description("显示在按钮上的提示文字字体，仅在允许在按钮上显示提示文本的时候有效")]
        public System.Drawing.Font TipFont
        {
            [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this.tipFont;
            }
            [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                this.tipFont = value;
                InvalidateOwner(this);
            }
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public bool GetShowTip()
        {
            return this.showTip;
        }

        [System.Runtime.CompilerServices.SpecialName()]
        public void SetShowTip(bool value)
        {
            this.showTip = value;
            this.Redraw();
        }

        public void RaiseClicked()
        {
            EventHandler handler = this.clickedHandler;
            if (handler != null)
                InvokeClicked(handler, this, new EventArgs());
        }

        public ImageButton(ItemPanel owner)
        {
            this.labelText = "";
            this.imageAlign = ContentAlignment.MiddleCenter;
            this.disabledImage = null;
            this.owner = null;
            this.textAlign = ContentAlignment.MiddleCenter;
            this.focusImage = null;
            this.checkedImage = null;
            this.checkedFocusImage = null;
            this.sourceImage = null;
            this.mouseState = MouseStates.enmMouseLeave;
            this.tipText = "";
            this.tipColor = System.Drawing.Color.FromArgb(122, 117, 117);
            this.tipFont = new System.Drawing.Font(AppResources.StringTable.GetString(269462), 9.0f, System.Drawing.FontStyle.Regular);
            this.foreColor = System.Drawing.Color.White;
            this.backColor = System.Drawing.Color.White;
            this.normalImage = null;
            this.image = null;
            this.hoverImage = null;
            this.pressedImage = null;
            this.focusedPressedImage = null;
            this.maskBackgroundImage = null;
            this.displayImage = null;
            this.showTip = false;
            this.location = System.Drawing.Point.Empty;
            this.size = System.Drawing.Size.Empty;
            this.font = new System.Drawing.Font(AppResources.StringTable.GetString(269454), 9.0f, System.Drawing.FontStyle.Regular);
            this.enabled = true;
            this.owner = owner;
        }

        private void Redraw()
        {
            if (this.owner != null)
                this.owner.Invalidate();
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static object RemoveDelegate(object source, object value)
        {
            return Delegate.Remove((Delegate)source, (Delegate)value);
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static void InvalidateOwner(object button)
        {
            ((ImageButton)button).Redraw();
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyNormalImage(object button, object image)
        {
            ((ImageButton)button).SetNormalImage((Image)image);
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyHoverImage(object button, object image)
        {
            ((ImageButton)button).SetHoverImage((Image)image);
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyPressedImage(object button, object image)
        {
            ((ImageButton)button).SetPressedImage((Image)image);
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ReadFont(object button)
        {
            return ((ImageButton)button).GetFont();
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteFont(object button, object font)
        {
            ((ImageButton)button).SetFont((System.Drawing.Font)font);
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ApplyFocusedPressedImage(object button, object image)
        {
            ((ImageButton)button).SetFocusedPressedImage((Image)image);
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static void InvokeClicked(object handler, object sender, object e)
        {
            ((EventHandler)handler).Invoke(sender, (EventArgs)e);
        }

        [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining)]
        internal static void InvalidateControl(object control)
        {
            ((System.Windows.Forms.Control)control).Invalidate();
        }

        public event System.EventHandler Clicked
        {
            [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.Synchronized)]
            add
            {
                this.clickedHandler = (EventHandler)Delegate.Combine(this.clickedHandler, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.Synchronized)]
            remove
            {
                this.clickedHandler = (EventHandler)RemoveDelegate(this.clickedHandler, value);
            }
        }
    }
}
