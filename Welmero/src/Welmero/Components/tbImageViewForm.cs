using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Windows.Forms;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>What the first button of the image viewer's tool bar does.</summary>
    public enum MainButtonType
    {
        /// <summary>Saves the picture to the PC.</summary>
        Save,
        /// <summary>Closes the viewer.</summary>
        Close,
        /// <summary>Deletes the picture (DeleteClick).</summary>
        DelImage,
        /// <summary>Takes the picture as a cover (MainClick) and closes the viewer.</summary>
        Cover,
        /// <summary>No main button.</summary>
        Hide,
        /// <summary>A text button that saves the picture under FileName.</summary>
        Text,
    }

    /// <summary>
    /// The image viewer window. It shows one picture (SrcPicture / SetImage) or the pictures of a
    /// list (ListView: one item per picture, its Name the picture's path, its Tag an
    /// ImageEventArgs): choosing an item raises SelectItemChanged with the list as sender, and
    /// the page puts the full picture in the event's Image (else the list's thumbnail is shown, or
    /// the file itself when the name is a file on the PC). The tool bar saves, prints, rotates,
    /// zooms, deletes (DeleteClick) and shares (WeiboClick) the picture shown; HideButton hides
    /// its buttons.
    /// </summary>
    public partial class tbImageViewForm : tbBaseGuiForm
    {
        public event EventHandler<ImageEventArgs> SelectItemChanged;
        public event EventHandler<ImageEventArgs> DeleteClick;
        public event EventHandler<ImageEventArgs> WeiboClick;
        public event EventHandler<ImageEventArgs> MainClick;

        private readonly IApplication mApplication;
        private readonly ToolStrip mToolBar = new ToolStrip();
        private readonly Dictionary<ToolBarButtonType, ToolStripButton> mButtons = new Dictionary<ToolBarButtonType, ToolStripButton>();
        private readonly Label lblPath = new Label();
        private readonly Panel pnlPicture = new Panel();
        private readonly PictureBox picImage = new PictureBox();
        private readonly tbListView lvwImages = new tbListView();
        private readonly ContextMenuStrip mnuPicture = new ContextMenuStrip();

        private ViewType mViewType = ViewType.Default;
        private MainButtonType mMainButtonType = MainButtonType.Save;
        private ToolBarButtonType mHideButton = ToolBarButtonType.tbbSingle;
        private bool mShowPath = true;
        private bool mShowListView = true;
        private bool mActualSize;
        private string mSelectItemName;
        private string mSrcPictureName;
        private string mLastSavedFile;
        private Image mImage;
        private ImageEventArgs mCurrent;

        public tbImageViewForm(IApplication application)
        {
            mApplication = application;
            Text = "Image";
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new Size(800, 600);
            KeyPreview = true;

            mToolBar.GripStyle = ToolStripGripStyle.Hidden;
            AddButton(ToolBarButtonType.Main, "Save");
            AddButton(ToolBarButtonType.Download, "Save as");
            AddButton(ToolBarButtonType.Print, "Print");
            AddButton(ToolBarButtonType.Refresh, "Refresh");
            AddButton(ToolBarButtonType.OpenFolder, "Open folder");
            AddButton(ToolBarButtonType.LeftRotate, "Rotate left");
            AddButton(ToolBarButtonType.RightRotate, "Rotate right");
            AddButton(ToolBarButtonType.ZoomRatio, "Actual size");
            AddButton(ToolBarButtonType.Delete, "Delete");
            AddButton(ToolBarButtonType.Weibo, "Share");

            lblPath.Dock = DockStyle.Top;
            lblPath.Height = 20;
            lblPath.AutoEllipsis = true;
            lblPath.TextAlign = ContentAlignment.MiddleLeft;

            pnlPicture.Dock = DockStyle.Fill;
            pnlPicture.AutoScroll = true;
            pnlPicture.BackColor = Color.FromArgb(40, 40, 40);
            picImage.Dock = DockStyle.Fill;
            picImage.SizeMode = PictureBoxSizeMode.Zoom;
            picImage.ContextMenuStrip = mnuPicture;
            pnlPicture.Controls.Add(picImage);

            lvwImages.Dock = DockStyle.Bottom;
            lvwImages.Height = 110;
            lvwImages.View = View.LargeIcon;
            lvwImages.MultiSelect = false;
            lvwImages.HideSelection = false;
            lvwImages.SelectedIndexChanged += lvwImages_SelectedIndexChanged;

            Controls.Add(pnlPicture);
            Controls.Add(lvwImages);
            Controls.Add(lblPath);
            Controls.Add(mToolBar);
            UpdateMainButton();
        }

        /// <summary>The pictures the viewer goes through.</summary>
        public tbListView ListView
        {
            get { return lvwImages; }
        }

        /// <summary>How the window is laid out: the size it opens with.</summary>
        public ViewType ViewType
        {
            get { return mViewType; }
            set
            {
                mViewType = value;
                switch (value)
                {
                    case ViewType.ScreenShot:
                        ClientSize = new Size(420, 720);
                        break;
                    case ViewType.iPhoneContact:
                    case ViewType.BorderBar:
                        ClientSize = new Size(420, 460);
                        break;
                    default:
                        ClientSize = new Size(800, 600);
                        break;
                }
            }
        }

        public MainButtonType MainButtonType
        {
            get { return mMainButtonType; }
            set
            {
                mMainButtonType = value;
                UpdateMainButton();
            }
        }

        /// <summary>The tool bar buttons hidden (several or-ed together).</summary>
        public ToolBarButtonType HideButton
        {
            get { return mHideButton; }
            set
            {
                mHideButton = value;
                foreach (KeyValuePair<ToolBarButtonType, ToolStripButton> pair in mButtons)
                    pair.Value.Visible = (value & pair.Key) == 0;
            }
        }

        /// <summary>Whether the path of the picture shown stands above it.</summary>
        public bool ShowPath
        {
            get { return mShowPath; }
            set
            {
                mShowPath = value;
                lblPath.Visible = value;
            }
        }

        /// <summary>Whether the list of pictures stands below the picture.</summary>
        public bool ShowListView
        {
            get { return mShowListView; }
            set
            {
                mShowListView = value;
                lvwImages.Visible = value;
            }
        }

        /// <summary>The one picture shown (no list); may be set from another thread.</summary>
        public Image SrcPicture
        {
            get { return mImage; }
            set { SetImage(value); }
        }

        /// <summary>Another name of SrcPicture.</summary>
        public Image Image
        {
            get { return mImage; }
            set { SetImage(value); }
        }

        /// <summary>The file name offered when the picture is saved.</summary>
        public string SrcPictureName
        {
            get { return mSrcPictureName; }
            set { mSrcPictureName = value; }
        }

        /// <summary>The Name of the list item shown (set before or after the window shows).</summary>
        public string SelectItemName
        {
            get { return mSelectItemName; }
            set { SelectImage(value); }
        }

        /// <summary>Another name of SelectItemName.</summary>
        public string SelectedItem
        {
            get { return mSelectItemName; }
            set { SelectImage(value); }
        }

        public void SelectImage(string name)
        {
            mSelectItemName = name;
            if (string.IsNullOrEmpty(name) || !lvwImages.Items.ContainsKey(name))
                return;
            ListViewItem item = lvwImages.Items[name];
            item.Selected = true;
            item.Focused = true;
            if (lvwImages.IsHandleCreated)
                item.EnsureVisible();
        }

        public void SetImage(Image image)
        {
            if (InvokeRequired && IsHandleCreated)
            {
                BeginInvoke(new Action<Image>(SetImage), image);
                return;
            }
            if (IsDisposed)
                return;
            mImage = image;
            if (mCurrent == null || mCurrent.Image != image)
                mCurrent = new ImageEventArgs(mSrcPictureName, true) { Image = image };
            ShowCurrent();
        }

        public void SetTitle(string title)
        {
            Text = title;
            if (string.IsNullOrEmpty(mSrcPictureName))
                mSrcPictureName = title;
        }

        public void SetFullScreen(bool fullScreen)
        {
            WindowState = fullScreen ? FormWindowState.Maximized : FormWindowState.Normal;
        }

        public void SetTopMost(bool topMost)
        {
            TopMost = topMost;
        }

        /// <summary>Takes the buttons off the tool bar for good.</summary>
        public void RemoveButton(ToolBarButtonType buttons)
        {
            foreach (KeyValuePair<ToolBarButtonType, ToolStripButton> pair in mButtons)
            {
                if ((buttons & pair.Key) != 0)
                    mToolBar.Items.Remove(pair.Value);
            }
        }

        /// <summary>Offers the buttons' work on the picture's context menu as well.</summary>
        public void SetContextButtonEx(ToolBarButtonType buttons)
        {
            foreach (KeyValuePair<ToolBarButtonType, ToolStripButton> pair in mButtons)
            {
                if ((buttons & pair.Key) == 0)
                    continue;
                ToolStripButton button = pair.Value;
                ToolStripMenuItem menuItem = new ToolStripMenuItem(button.Text);
                menuItem.Click += (s, e) => button.PerformClick();
                mnuPicture.Items.Add(menuItem);
            }
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            lvwImages.Visible = mShowListView && lvwImages.Items.Count > 0;
            lblPath.Visible = mShowPath;
            if (lvwImages.Items.Count > 0)
            {
                if (string.IsNullOrEmpty(mSelectItemName) || !lvwImages.Items.ContainsKey(mSelectItemName))
                    mSelectItemName = lvwImages.Items[0].Name;
                SelectImage(mSelectItemName);
                if (lvwImages.SelectedItems.Count == 0)
                    lvwImages.Items[0].Selected = true;
            }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.Escape)
                Close();
            else if (e.KeyCode == Keys.Left || e.KeyCode == Keys.Right)
            {
                Step(e.KeyCode == Keys.Left ? -1 : 1);
                e.Handled = true;
            }
        }

        private void AddButton(ToolBarButtonType type, string text)
        {
            ToolStripButton button = new ToolStripButton(text);
            button.DisplayStyle = ToolStripItemDisplayStyle.Text;
            button.Tag = type;
            button.Click += ToolButton_Click;
            mButtons[type] = button;
            mToolBar.Items.Add(button);
        }

        private void UpdateMainButton()
        {
            ToolStripButton button = mButtons[ToolBarButtonType.Main];
            if (mMainButtonType == MainButtonType.Hide)
                button.Visible = false;
            switch (mMainButtonType)
            {
                case MainButtonType.Close:
                    button.Text = "Close";
                    break;
                case MainButtonType.DelImage:
                    button.Text = "Delete picture";
                    break;
                case MainButtonType.Cover:
                    button.Text = "Use as cover";
                    break;
                default:
                    button.Text = "Save";
                    break;
            }
        }

        private void ToolButton_Click(object sender, EventArgs e)
        {
            switch ((ToolBarButtonType)((ToolStripItem)sender).Tag)
            {
                case ToolBarButtonType.Main:
                    OnMainButton();
                    break;
                case ToolBarButtonType.Download:
                    SaveImage();
                    break;
                case ToolBarButtonType.Print:
                    PrintImage();
                    break;
                case ToolBarButtonType.Refresh:
                    if (lvwImages.SelectedItems.Count > 0)
                        ShowItem(lvwImages.SelectedItems[0]);
                    else
                        ShowCurrent();
                    break;
                case ToolBarButtonType.OpenFolder:
                    string path = mLastSavedFile;
                    if (string.IsNullOrEmpty(path) && mCurrent != null && File.Exists(mCurrent.ImagePath ?? ""))
                        path = mCurrent.ImagePath;
                    if (!string.IsNullOrEmpty(path))
                        Common.OpenExplorer(path);
                    break;
                case ToolBarButtonType.LeftRotate:
                    Rotate(RotateFlipType.Rotate270FlipNone);
                    break;
                case ToolBarButtonType.RightRotate:
                    Rotate(RotateFlipType.Rotate90FlipNone);
                    break;
                case ToolBarButtonType.ZoomRatio:
                    mActualSize = !mActualSize;
                    mButtons[ToolBarButtonType.ZoomRatio].Text = mActualSize ? "Fit" : "Actual size";
                    ShowCurrent();
                    break;
                case ToolBarButtonType.Delete:
                    DeleteCurrent();
                    break;
                case ToolBarButtonType.Weibo:
                    if (mImage != null && WeiboClick != null)
                        WeiboClick(this, CurrentArgs());
                    break;
            }
        }

        private void OnMainButton()
        {
            if (MainClick != null)
                MainClick(this, CurrentArgs());
            switch (mMainButtonType)
            {
                case MainButtonType.Save:
                case MainButtonType.Text:
                    SaveImage();
                    break;
                case MainButtonType.DelImage:
                    DeleteCurrent();
                    break;
                default:
                    Close();
                    break;
            }
        }

        /// <summary>The picture shown, as the pages' handlers receive it.</summary>
        private ImageEventArgs CurrentArgs()
        {
            ImageEventArgs args = mCurrent != null
                ? new ImageEventArgs(mCurrent.ImagePath, mCurrent.IsLarge, mCurrent.Tag)
                : new ImageEventArgs(mSrcPictureName, true);
            args.Image = mImage;
            return args;
        }

        private void lvwImages_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (lvwImages.SelectedItems.Count > 0)
                ShowItem(lvwImages.SelectedItems[0]);
        }

        /// <summary>Asks the page for the item's picture and shows it.</summary>
        private void ShowItem(ListViewItem item)
        {
            mSelectItemName = item.Name;
            ImageEventArgs tag = item.Tag as ImageEventArgs;
            ImageEventArgs args = tag != null ? new ImageEventArgs(tag.ImagePath, tag.IsLarge, tag.Tag) : new ImageEventArgs(item.Name, false);
            if (SelectItemChanged != null)
            {
                try
                {
                    SelectItemChanged(lvwImages, args);
                }
                catch (Exception ex)
                {
                    Common.Log("tbImageViewForm.SelectItemChanged: " + ex.Message);
                }
            }
            if (args.Image == null && !string.IsNullOrEmpty(args.ImagePath) && File.Exists(args.ImagePath))
                args.Image = Common.ImageFromFile(args.ImagePath);
            if (args.Image == null)
                args.Image = ListImage(item);
            mCurrent = args;
            mImage = args.Image;
            ShowCurrent();
        }

        private Image ListImage(ListViewItem item)
        {
            foreach (ImageList list in new[] { lvwImages.LargeImageList, lvwImages.SmallImageList })
            {
                if (list == null)
                    continue;
                if (!string.IsNullOrEmpty(item.ImageKey) && list.Images.ContainsKey(item.ImageKey))
                    return list.Images[item.ImageKey];
                if (item.ImageIndex >= 0 && item.ImageIndex < list.Images.Count)
                    return list.Images[item.ImageIndex];
            }
            return null;
        }

        private void ShowCurrent()
        {
            picImage.Image = mImage;
            if (mActualSize && mImage != null)
            {
                picImage.Dock = DockStyle.None;
                picImage.SizeMode = PictureBoxSizeMode.AutoSize;
            }
            else
            {
                picImage.SizeMode = mImage != null && mImage.Width <= pnlPicture.ClientSize.Width && mImage.Height <= pnlPicture.ClientSize.Height
                    ? PictureBoxSizeMode.CenterImage : PictureBoxSizeMode.Zoom;
                picImage.Dock = DockStyle.Fill;
            }
            string path = mCurrent != null ? mCurrent.ImagePath : null;
            lblPath.Text = string.IsNullOrEmpty(path) ? "" : path;
            if (mImage != null)
                lblPath.Text += string.Format("  ({0} x {1})", mImage.Width, mImage.Height);
        }

        private void Rotate(RotateFlipType how)
        {
            if (mImage == null)
                return;
            Image rotated = (Image)mImage.Clone();
            rotated.RotateFlip(how);
            mImage = rotated;
            ShowCurrent();
        }

        /// <summary>Tells the page to delete the picture shown and goes on to the next one.</summary>
        private void DeleteCurrent()
        {
            if (mImage == null && lvwImages.SelectedItems.Count == 0)
                return;
            ImageEventArgs args = CurrentArgs();
            if (DeleteClick != null)
                DeleteClick(this, args);
            ListViewItem item = lvwImages.SelectedItems.Count > 0 ? lvwImages.SelectedItems[0] : null;
            if (item == null)
            {
                Close();
                return;
            }
            int index = item.Index;
            lvwImages.Items.Remove(item);
            if (lvwImages.Items.Count == 0)
            {
                Close();
                return;
            }
            lvwImages.Items[Math.Min(index, lvwImages.Items.Count - 1)].Selected = true;
        }

        private void Step(int delta)
        {
            if (lvwImages.Items.Count == 0)
                return;
            int index = lvwImages.SelectedItems.Count > 0 ? lvwImages.SelectedItems[0].Index : 0;
            index = Math.Max(0, Math.Min(lvwImages.Items.Count - 1, index + delta));
            lvwImages.Items[index].Selected = true;
            lvwImages.Items[index].EnsureVisible();
        }

        /// <summary>Saves the picture shown to a file the user picks.</summary>
        private void SaveImage()
        {
            if (mImage == null)
                return;
            string name = mSrcPictureName;
            if (string.IsNullOrEmpty(name) && mCurrent != null && !string.IsNullOrEmpty(mCurrent.ImagePath))
                name = Path.GetFileNameWithoutExtension(mCurrent.ImagePath.Replace('\\', '/'));
            using (SaveFileDialog dialog = new SaveFileDialog())
            {
                dialog.Filter = "JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|BMP (*.bmp)|*.bmp";
                dialog.FileName = Common.ReplaceWinIllegalName(string.IsNullOrEmpty(name) ? "image" : name);
                if (dialog.ShowDialog(this) != DialogResult.OK)
                    return;
                SaveImageTo(dialog.FileName);
            }
        }

        /// <summary>Writes the picture shown to the file, in the format its extension names.</summary>
        private void SaveImageTo(string fileName)
        {
            ImageFormat format = ImageFormat.Jpeg;
            switch (Path.GetExtension(fileName).ToLowerInvariant())
            {
                case ".png":
                    format = ImageFormat.Png;
                    break;
                case ".bmp":
                    format = ImageFormat.Bmp;
                    break;
            }
            using (Bitmap copy = new Bitmap(mImage))
                copy.Save(fileName, format);
            mLastSavedFile = fileName;
            if (mApplication != null)
                mApplication.SetStatusText(fileName);
        }

        private void PrintImage()
        {
            if (mImage == null)
                return;
            using (PrintDocument document = new PrintDocument())
            using (PrintDialog dialog = new PrintDialog())
            {
                dialog.Document = document;
                if (dialog.ShowDialog(this) != DialogResult.OK)
                    return;
                document.PrintPage += (s, e) =>
                {
                    Rectangle bounds = e.MarginBounds;
                    float scale = Math.Min(1f, Math.Min((float)bounds.Width / mImage.Width, (float)bounds.Height / mImage.Height));
                    e.Graphics.DrawImage(mImage, bounds.X, bounds.Y, mImage.Width * scale, mImage.Height * scale);
                };
                document.Print();
            }
        }
    }
}
