using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// The look tbCheckBox and tbRadioButton share: a background and an icon for each of
    /// checked / unchecked and normal / hover / pressed, the text beside the icon (in its own
    /// colour when checked, with an optional shadow), badge number and "new" mark.
    /// Without any image the plain check box or radio glyph is drawn.
    /// </summary>
    internal sealed class tbCheckLook
    {
        internal enum MouseState { Normal = 0, Hover = 1, Down = 2 }

        internal Image Background;
        internal ImageState BackgroundState = ImageState.OneState;
        internal Image CheckedLeave, CheckedHover, CheckedDown;
        internal Image UnCheckedLeave, UnCheckedHover, UnCheckedDown;
        internal Image IconImage;
        internal ImageState IconImageState = ImageState.OneState;
        internal Image IconChecked, IconUnChecked;
        internal ImageState IconCheckedState = ImageState.OneState, IconUnCheckedState = ImageState.OneState;
        internal Image IconCheckedLeave, IconCheckedHover, IconCheckedDown;
        internal Image IconUnCheckedLeave, IconUnCheckedHover, IconUnCheckedDown;
        internal Image IconReadOnly;
        internal Image LeftImage;
        internal ContentAlignment IconAlign = ContentAlignment.MiddleLeft;
        internal int IconPlaceText = 2;
        internal bool IconHoldPlace = true;
        internal bool IconMore;
        internal bool AdriftIconWhenHover;
        internal int Space;
        internal tbSplitStructure Split;
        internal Color ForeColorChecked = Color.Empty;
        internal bool Shadow;
        internal Color ShadowColor = Color.FromArgb(22, 74, 160);
        internal Point ShadowOffset = new Point(1, 1);
        internal int BadgeNumber;
        internal Point BadgeNumberOffset = Point.Empty;
        internal bool ShowNew;
        internal bool ReadOnly;
        internal bool UseDefaultPaint;
        internal bool AutoSize;
        internal bool AutoSizeEx;
        internal string ToolTip = "";
        internal ToolTip ToolTipWindow;
        internal MouseState Mouse = MouseState.Normal;

        internal void SetToolTip(Control owner, string text)
        {
            ToolTip = text ?? "";
            if (ToolTipWindow == null)
            {
                if (ToolTip.Length == 0)
                    return;
                ToolTipWindow = new ToolTip();
            }
            ToolTipWindow.SetToolTip(owner, ToolTip);
        }

        private Image BackgroundFor(bool isChecked, MouseState mouse)
        {
            Image img = isChecked
                ? (mouse == MouseState.Down ? CheckedDown : mouse == MouseState.Hover ? CheckedHover : null) ?? CheckedLeave
                : (mouse == MouseState.Down ? UnCheckedDown : mouse == MouseState.Hover ? UnCheckedHover : null) ?? UnCheckedLeave;
            if (img != null || Background == null)
                return img;
            // The strip holds the unchecked states first, then the checked ones.
            int count = (int)BackgroundState;
            int perSide = Math.Max(1, count / 2);
            int index = Math.Min((int)mouse, perSide - 1);
            if (isChecked && count > 1)
                index += count - perSide;
            return GuiHelper.GetMouseStateImage(Background, index, count);
        }

        private Image IconFor(bool isChecked, MouseState mouse, bool enabled)
        {
            if (ReadOnly && IconReadOnly != null)
                return IconReadOnly;
            Image img = isChecked
                ? (mouse == MouseState.Down ? IconCheckedDown : mouse == MouseState.Hover ? IconCheckedHover : null)
                : (mouse == MouseState.Down ? IconUnCheckedDown : mouse == MouseState.Hover ? IconUnCheckedHover : null);
            if (img != null)
                return img;
            Image strip = isChecked ? IconChecked : IconUnChecked;
            ImageState state = isChecked ? IconCheckedState : IconUnCheckedState;
            if (strip == null)
            {
                strip = isChecked ? IconCheckedLeave : IconUnCheckedLeave;
                state = ImageState.OneState;
            }
            if (strip == null)
            {
                strip = IconImage;
                state = IconImageState;
            }
            if (strip == null)
                return null;
            int count = (int)state;
            int index = enabled ? (int)mouse : (count >= 4 ? 3 : 0);
            return GuiHelper.GetMouseStateImage(strip, Math.Min(index, count - 1), count);
        }

        internal Size ContentSize(ButtonBase owner, bool isChecked)
        {
            Image icon = IconFor(isChecked, MouseState.Normal, true);
            int width = owner.Padding.Horizontal + Space;
            int height = owner.Font.Height;
            if (icon != null)
            {
                width += icon.Width + IconPlaceText;
                height = Math.Max(height, icon.Height);
            }
            if (!string.IsNullOrEmpty(owner.Text))
                width += TextRenderer.MeasureText(owner.Text, owner.Font).Width;
            if (IconMore)
                width += 10;
            return new Size(width, height + owner.Padding.Vertical);
        }

        internal void ApplyAutoSize(ButtonBase owner, bool isChecked)
        {
            if (AutoSize)
                owner.Size = ContentSize(owner, isChecked);
            else if (AutoSizeEx)
                owner.Width = Math.Max(ContentSize(owner, isChecked).Width, owner.MinimumSize.Width);
        }

        internal void Paint(Graphics g, ButtonBase owner, bool isChecked, bool isRadio)
        {
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;
            Rectangle client = owner.ClientRectangle;
            MouseState mouse = owner.Enabled && !ReadOnly ? Mouse : MouseState.Normal;
            Image bg = BackgroundFor(isChecked, mouse);
            if (bg != null && !UseDefaultPaint)
                GuiHelper.DrawImage(g, client, Split, bg, owner.Enabled);
            else if (UseDefaultPaint || (owner is CheckBox ? ((CheckBox)owner).Appearance : ((RadioButton)owner).Appearance) == Appearance.Button)
            {
                if (UseDefaultPaint || isChecked || mouse != MouseState.Normal)
                    ButtonRenderer.DrawButton(g, client, isChecked || mouse == MouseState.Down ? System.Windows.Forms.VisualStyles.PushButtonState.Pressed :
                        mouse == MouseState.Hover ? System.Windows.Forms.VisualStyles.PushButtonState.Hot : System.Windows.Forms.VisualStyles.PushButtonState.Normal);
            }

            Rectangle content = new Rectangle(client.X + owner.Padding.Left + Space, client.Y + owner.Padding.Top,
                client.Width - owner.Padding.Horizontal - Space, client.Height - owner.Padding.Vertical);
            if (LeftImage != null)
            {
                g.DrawImage(LeftImage, client.X, client.Y + (client.Height - LeftImage.Height) / 2, LeftImage.Width, LeftImage.Height);
                content = Rectangle.FromLTRB(Math.Max(content.Left, client.X + LeftImage.Width + Space), content.Top, content.Right, content.Bottom);
            }
            if (IconMore)
                content.Width -= 10;

            Image icon = IconFor(isChecked, mouse, owner.Enabled);
            Appearance appearance = owner is CheckBox ? ((CheckBox)owner).Appearance : ((RadioButton)owner).Appearance;
            Rectangle textRect = content;
            if (icon == null && bg == null && appearance == Appearance.Normal && !UseDefaultPaint)
            {
                // No images: the system's own glyph marks the state.
                Size glyph = new Size(13, 13);
                Rectangle glyphRect = GuiHelper.AlignRectangle(content, glyph, ContentAlignment.MiddleLeft);
                if (isRadio)
                    RadioButtonRenderer.DrawRadioButton(g, glyphRect.Location, isChecked ? System.Windows.Forms.VisualStyles.RadioButtonState.CheckedNormal : System.Windows.Forms.VisualStyles.RadioButtonState.UncheckedNormal);
                else
                    CheckBoxRenderer.DrawCheckBox(g, glyphRect.Location, isChecked ? System.Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal : System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal);
                textRect = Rectangle.FromLTRB(glyphRect.Right + IconPlaceText + 2, content.Top, content.Right, content.Bottom);
            }
            else if (icon != null)
            {
                Rectangle iconRect = GuiHelper.AlignRectangle(content, icon.Size, IconAlign);
                if (IconHoldPlace && !string.IsNullOrEmpty(owner.Text))
                {
                    switch (IconAlign)
                    {
                        case ContentAlignment.TopRight:
                        case ContentAlignment.MiddleRight:
                        case ContentAlignment.BottomRight:
                            textRect = Rectangle.FromLTRB(content.Left, content.Top, iconRect.Left - IconPlaceText, content.Bottom);
                            break;
                        case ContentAlignment.TopCenter:
                            textRect = Rectangle.FromLTRB(content.Left, iconRect.Bottom + IconPlaceText, content.Right, content.Bottom);
                            break;
                        case ContentAlignment.BottomCenter:
                            textRect = Rectangle.FromLTRB(content.Left, content.Top, content.Right, iconRect.Top - IconPlaceText);
                            break;
                        case ContentAlignment.MiddleCenter:
                            break;
                        default:
                            textRect = Rectangle.FromLTRB(iconRect.Right + IconPlaceText, content.Top, content.Right, content.Bottom);
                            break;
                    }
                }
                if (AdriftIconWhenHover && mouse != MouseState.Normal)
                    iconRect.Offset(0, -1);
                g.DrawImage(icon, iconRect);
            }

            if (!string.IsNullOrEmpty(owner.Text))
            {
                Color color = isChecked && !ForeColorChecked.IsEmpty ? ForeColorChecked : owner.ForeColor;
                if (Shadow)
                {
                    Rectangle shadowRect = textRect;
                    shadowRect.Offset(ShadowOffset);
                    GuiHelper.DrawText(g, owner.Text, owner.Font, shadowRect, ShadowColor, Color.Transparent, owner.TextAlign, true, true);
                }
                GuiHelper.DrawText(g, owner.Text, owner.Font, textRect, color, Color.Transparent, owner.TextAlign, owner.Enabled, true);
            }

            if (IconMore)
            {
                int cx = content.Right + 5, cy = content.Y + content.Height / 2;
                g.FillPolygon(GuiHelper.GetCacheBrush(owner.ForeColor), new[] { new Point(cx - 3, cy - 1), new Point(cx + 4, cy - 1), new Point(cx, cy + 3) });
            }
            if (BadgeNumber > 0)
                GuiHelper.DrawBadge(g, BadgeNumber, client.Width, BadgeNumberOffset, owner.Font);
            else if (ShowNew)
            {
                GuiHelper.DrawNewMark(g, client.Width, owner.Font);
            }
        }
    }
}
