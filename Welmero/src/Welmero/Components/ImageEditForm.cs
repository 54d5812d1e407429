using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>The end of an image edit: whether it was confirmed, and the edited image.</summary>
    public class ImageEditEventArgs : EventArgs
    {
        public ImageEditEventArgs(bool result, Image imageEdit)
        {
            Result = result;
            ImageEdit = imageEdit;
        }

        /// <summary>True when the user confirmed the edit.</summary>
        public bool Result { get; private set; }
        /// <summary>Another name of Result.</summary>
        public bool IsEdited
        {
            get { return Result; }
        }
        /// <summary>The cut-out image (null when cancelled).</summary>
        public Image ImageEdit { get; private set; }
    }

    /// <summary>
    /// Cuts a square picture (an album cover, an artist or contact photo) out of an image: the
    /// image is opened from a file or handed in, the user drags the square over it, OK reports
    /// the cut-out (scaled to ImageMiniSize when one is set) and Cancel reports no edit. The page
    /// hosts it in a panel and it closes itself at the end.
    /// </summary>
    public class ImageEditForm : tbBaseGuiForm
    {
        public event EventHandler<ImageEditEventArgs> EditCompleted;

        private readonly IApplication mApplication;
        private readonly PictureBox mView = new PictureBox();
        private readonly Button mOpen = new Button();
        private readonly Button mOk = new Button();
        private readonly Button mCancel = new Button();
        private Image mImage;
        private Rectangle mCrop;            // in image pixels
        private Point mDragStart;
        private bool mDragging;

        public ImageEditForm(IApplication application)
        {
            mApplication = application;
            if (application != null)
                Language = application.Language;
            ImageMiniSize = Size.Empty;
            FormBorderStyle = FormBorderStyle.None;
            BackColor = Color.White;
            ClientSize = new Size(420, 360);

            mView.Dock = DockStyle.Fill;
            mView.SizeMode = PictureBoxSizeMode.Zoom;
            mView.Paint += OnViewPaint;
            mView.MouseDown += OnViewMouseDown;
            mView.MouseMove += OnViewMouseMove;
            mView.MouseUp += (s, e) => mDragging = false;

            FlowLayoutPanel buttons = new FlowLayoutPanel();
            buttons.Dock = DockStyle.Bottom;
            buttons.FlowDirection = FlowDirection.RightToLeft;
            buttons.Height = 32;
            mCancel.Text = Caption("ImageEdit.Cancel");
            mOk.Text = Caption("ImageEdit.OK");
            mOpen.Text = Caption("ImageEdit.Open");
            buttons.Controls.AddRange(new Control[] { mCancel, mOk, mOpen });
            mOk.Click += (s, e) => Finish(true);
            mCancel.Click += (s, e) => Finish(false);
            mOpen.Click += (s, e) => OpenFile();

            Controls.Add(mView);
            Controls.Add(buttons);
        }

        private string Caption(string key)
        {
            return Language != null ? Language.GetString(key) : key;
        }

        /// <summary>The image edited.</summary>
        public Image Image
        {
            get { return mImage; }
            set { SetImage(value); }
        }

        /// <summary>The size the cut-out is scaled to (empty: kept as cut).</summary>
        public Size ImageMiniSize { get; set; }

        /// <summary>Shows the image with the largest centred square chosen.</summary>
        public void SetImage(Image image)
        {
            mImage = image;
            mView.Image = image;
            if (image != null)
            {
                int side = Math.Min(image.Width, image.Height);
                mCrop = new Rectangle((image.Width - side) / 2, (image.Height - side) / 2, side, side);
            }
            mOk.Enabled = image != null;
            mView.Invalidate();
        }

        private void OpenFile()
        {
            using (OpenFileDialog dialog = new OpenFileDialog())
            {
                dialog.Filter = "*.jpg;*.jpeg;*.png;*.bmp;*.gif|*.jpg;*.jpeg;*.png;*.bmp;*.gif";
                dialog.CheckFileExists = true;
                if (dialog.ShowDialog(this) != DialogResult.OK)
                    return;
                SetImage(Welmero.CoreFoundation.Utility.GetImageFormFile(dialog.FileName));
            }
        }

        // where the zoomed image lies in the view, and its scale
        private RectangleF ImageArea(out float scale)
        {
            scale = Math.Min((float)mView.ClientSize.Width / mImage.Width, (float)mView.ClientSize.Height / mImage.Height);
            float w = mImage.Width * scale, h = mImage.Height * scale;
            return new RectangleF((mView.ClientSize.Width - w) / 2, (mView.ClientSize.Height - h) / 2, w, h);
        }

        private void OnViewPaint(object sender, PaintEventArgs e)
        {
            if (mImage == null)
                return;
            float scale;
            RectangleF area = ImageArea(out scale);
            RectangleF crop = new RectangleF(area.X + mCrop.X * scale, area.Y + mCrop.Y * scale, mCrop.Width * scale, mCrop.Height * scale);
            using (Pen pen = new Pen(Color.Orange, 2))
                e.Graphics.DrawRectangle(pen, crop.X, crop.Y, crop.Width, crop.Height);
        }

        private void OnViewMouseDown(object sender, MouseEventArgs e)
        {
            if (mImage == null || e.Button != MouseButtons.Left)
                return;
            mDragging = true;
            mDragStart = e.Location;
        }

        // dragging moves the square: it stays inside the image
        private void OnViewMouseMove(object sender, MouseEventArgs e)
        {
            if (!mDragging || mImage == null)
                return;
            float scale;
            ImageArea(out scale);
            int dx = (int)((e.X - mDragStart.X) / scale), dy = (int)((e.Y - mDragStart.Y) / scale);
            mDragStart = e.Location;
            mCrop.X = Math.Max(0, Math.Min(mImage.Width - mCrop.Width, mCrop.X + dx));
            mCrop.Y = Math.Max(0, Math.Min(mImage.Height - mCrop.Height, mCrop.Y + dy));
            mView.Invalidate();
        }

        /// <summary>The square cut out of the image, scaled to ImageMiniSize when one is set.</summary>
        public Image GetEditedImage()
        {
            if (mImage == null)
                return null;
            Size size = ImageMiniSize.IsEmpty ? mCrop.Size : ImageMiniSize;
            Bitmap result = new Bitmap(size.Width, size.Height);
            using (Graphics g = Graphics.FromImage(result))
            {
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                g.DrawImage(mImage, new Rectangle(Point.Empty, size), mCrop, GraphicsUnit.Pixel);
            }
            return result;
        }

        private void Finish(bool ok)
        {
            EventHandler<ImageEditEventArgs> handler = EditCompleted;
            if (handler != null)
                handler(this, new ImageEditEventArgs(ok, ok ? GetEditedImage() : null));
            Close();
        }
    }
}
