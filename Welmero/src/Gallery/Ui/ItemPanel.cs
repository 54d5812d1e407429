/*
 * Draws a row of image buttons on a panel and turns mouse events into hover, press and click
 * behaviour for them. The mouse handlers record which item is hovered or pressed and then call
 * Invalidate, so OnPaint redraws every item with images for that state. Each handler walks the
 * list given to SetItems in order and stops at the first item whose rectangle contains the
 * pointer. Mouse up raises the click, and leaving the panel clears both states.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Gallery.Ui
{
	internal class ItemPanel : Panel
	{
		// Functions
		protected override void OnPaint(PaintEventArgs e)
		{
			base.OnPaint(e);

			Graphics graphics = e.Graphics;
			graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;

			// The list from SetItems must be set before the first paint or mouse event, because
			// every handler enumerates it.
			foreach (Buttons.ImageButton item in this.GetItems())
			{
				const int iconPadding = 3; // Left padding of the icon
				const int textPadding = 3; // Left padding of the text
				Image background = item.GetNormalImage();
				Image icon = item.GetCheckedImage();

				// Pick the images for the current state
				if (this.pressedItem != null && this.pressedItem == item)
				{
					background = item.GetPressedImage();
					icon = item.GetFocusedPressedImage();
				}
				else if (this.hoveredItem != null && this.hoveredItem == item)
				{
					background = item.GetHoverImage();
					icon = item.GetCheckedFocusImage();
				}

				// Draw background
				if (background != null)
					graphics.DrawImage(background, item.GetRectangle(), new Rectangle(0, 0, background.Width, background.Height), GraphicsUnit.Pixel);

				Point location = item.GetLocation();
				int x = location.X;
				int y = location.Y;

				// Draw icon
				if (icon != null)
				{
					x += iconPadding;
					// The icon is centred on the panel's height, not the item's: with Height 30
					// and a 16-pixel icon it is drawn at y + 6.
					graphics.DrawImage(icon, x, y + (this.Height - icon.Height) / 2 - 1, icon.Width, icon.Height);
					x += icon.Width;
				}

				// Draw text
				if (item.GetLabelText().Length > 0)
				{
					x += textPadding;
					Size textSize = TextRenderer.MeasureText(item.GetLabelText(), item.GetFont());
					// The text is centred on the item's own height. With height 24, text height 15
					// and y 0, the offset is 4.5, which Math.Round takes to 4.
					TextRenderer.DrawText(graphics, item.GetLabelText(), item.GetFont(), new Point(x, (int)Math.Round(y + (item.GetSize().Height - textSize.Height) / 2d)), item.GetForeColor(), this.BackColor, TextFormatFlags.Default);
				}
			}
		}

		protected override void Dispose(bool disposing)
		{
			base.Dispose(disposing);

			toolTip.Dispose(); // 释放ToolTip
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			bool found = false;

            // 鼠标进入区域
			foreach (Buttons.ImageButton item in this.GetItems())
			{
				Rectangle bounds = item.GetRectangle();
				if (bounds.Contains(e.Location))
				{
					found = true;

					// Mouse hover (tooltip)
					if (this.hoveredItem != item)
					{
						this.hoveredItem = item;
						this.toolTip.Show(item.GetTipText(), this, item.GetLocation().X + item.GetSize().Width, (int)Math.Round(item.GetLocation().Y + item.GetSize().Height / 2d), 1500);
					}
					break;
				}
			}

            // 鼠标离开区域
			if (!found)
			{
				this.Cursor = Cursors.Default;
				this.hoveredItem = null;
			}
			else
			{
				// Mouse hover event
				this.Cursor = Cursors.Hand;
			}

			// Refresh
			this.Invalidate();
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);

			bool found = false;

			// 查找点击的区域
			foreach (Buttons.ImageButton item in this.GetItems())
			{
				Rectangle bounds = item.GetRectangle();
				if (bounds.Contains(e.Location))
				{
					found = true;
					this.pressedItem = item;
					break;
				}
			}

			// Clear selected element when nothing was hit
			if (!found)
			{
				this.pressedItem = null;
			}

			// Refresh
			this.Invalidate();
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);

			// Clear selected element
			this.pressedItem = null;

			// The click goes to whichever item is under the pointer at release, found
			// independently of the item pressed earlier.
			foreach (Buttons.ImageButton item in this.GetItems())
			{
				Rectangle bounds = item.GetRectangle();
				if (!bounds.Contains(e.Location))
					continue;

				item.RaiseClicked(); // Execute action
				break;
			}

			// Refresh
			this.Invalidate();
		}

		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);

			// Clear selected element
			this.pressedItem = null;
			this.hoveredItem = null;

			// Refresh
			this.Invalidate();
		}

		// Fields
		private Buttons.ImageButton hoveredItem; // 鼠标悬停
		private Buttons.ImageButton pressedItem; // 鼠标UP DOWN
		private ToolTip toolTip; // 鼠标悬停信息
		private List<Buttons.ImageButton> items;
		public List<Buttons.ImageButton> GetItems()
		{
			return this.items;
		}

		public void SetItems(List<Buttons.ImageButton> value)
		{
			// Stores the caller's list reference, so later changes to that list affect hit testing
			// and painting.
			this.items = value;
		}
	}
}
