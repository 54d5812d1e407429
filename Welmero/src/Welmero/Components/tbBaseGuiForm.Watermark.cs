using System.Drawing;

namespace Welmero.Components
{
    public partial class tbBaseGuiForm
    {
        private Point? mGuiWatermarkLocation;

        /// <summary>Where tbGuiWatermark is painted; unset, it sits in the lower right corner.</summary>
        public Point tbGuiWatermarkLocation
        {
            get { return mGuiWatermarkLocation ?? WatermarkBounds().Location; }
            set
            {
                mGuiWatermarkLocation = value;
                Invalidate();
            }
        }

        private Rectangle WatermarkBounds()
        {
            Size size = mGuiWatermark == null ? Size.Empty : mGuiWatermark.Size;
            Point location = mGuiWatermarkLocation ?? new Point(ClientSize.Width - size.Width, ClientSize.Height - size.Height);
            return new Rectangle(location, size);
        }
    }
}
