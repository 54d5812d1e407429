using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Welmero.Components;
using Xunit;

// The picture viewer of the pages (tbImageViewForm): it goes through the list the page gives it,
// asks the page for each picture, and tells the page which picture to delete.
public class SharePodMediaImageViewTests
{
    private static ToolStripItem Button(Form form, string text)
    {
        return form.Controls.OfType<ToolStrip>().Single().Items.Cast<ToolStripItem>().Single(i => i.Text == text);
    }

    [Fact]
    public void ImageViewShowsAskedPicturesAndDeletes()
    {
        Bitmap second = new Bitmap(30, 20);
        List<string> asked = new List<string>();
        List<string> deleted = new List<string>();
        using (tbImageViewForm viewer = new tbImageViewForm(null))
        {
            viewer.ListView.Items.Add(new ListViewItem("one") { Name = "/DCIM/one.jpg", Tag = new ImageEventArgs("/DCIM/one.jpg", false) });
            viewer.ListView.Items.Add(new ListViewItem("two") { Name = "/DCIM/two.jpg", Tag = new ImageEventArgs("/DCIM/two.jpg", false) });
            viewer.SelectItemChanged += (s, e) =>
            {
                asked.Add(e.ImagePath);
                if (e.ImagePath == "/DCIM/two.jpg") e.Image = second;
            };
            viewer.DeleteClick += (s, e) => deleted.Add(e.ImagePath);
            viewer.SelectItemName = "/DCIM/two.jpg";
            viewer.Show();
            Application.DoEvents();

            Assert.Contains("/DCIM/two.jpg", asked);
            Assert.Same(second, viewer.Image);

            Button(viewer, "Delete").PerformClick();
            Assert.Equal(new[] { "/DCIM/two.jpg" }, deleted);
            Assert.Equal("/DCIM/one.jpg", viewer.ListView.Items.Cast<ListViewItem>().Single().Name);
            Assert.Equal("/DCIM/one.jpg", viewer.SelectItemName);
        }
    }
}
