using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using System.Windows.Forms;
using Welmero.Components;
using Xunit;

/// <summary>The list grids: column kinds, groups, progress cells, cell buttons; the file lists' sorting.</summary>
public class UiGridsGridTests
{
    /// <summary>A grid of the program: it declares OnCellButtonClick to raise its own event.</summary>
    public sealed class ProgramGrid : tbDataGridView
    {
        public readonly List<CellButtonEventArgs> Clicks = new List<CellButtonEventArgs>();
        public void OnCellButtonClick(CellButtonEventArgs e) { Clicks.Add(e); }
    }

    private sealed class ClickCell : tbDataGridViewProgressCellEx
    {
        public void ClickAt(Point p)
        {
            var e = new DataGridViewCellMouseEventArgs(ColumnIndex, RowIndex, p.X, p.Y, new MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0));
            OnMouseDown(e);
            OnMouseUp(e);
        }
    }

    private static tbDataGridView NewGrid()
    {
        tbDataGridView grid = new tbDataGridView();
        grid.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Text, "Name", "Name", 100, true, false));
        grid.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Progress, "ColProcess", "", 100, true, false));
        grid.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbButton, "ColInstall", "", 90, true, true));
        return grid;
    }

    [Fact]
    public void ColumnsMadeByDataTypeGiveRowsOfTheRightCells()
    {
        tbDataGridView grid = NewGrid();
        int index = grid.Rows.Add("a.ipa", -1, "Install");
        DataGridViewRow row = grid.Rows[index];

        Assert.IsType<tbDataGridViewRow>(row);
        Assert.IsType<tbDataGridViewTextBoxCell>(row.Cells["Name"]);
        Assert.IsType<tbDataGridViewProgressCell>(row.Cells["ColProcess"]);
        Assert.IsType<tbDataGridViewButtonCell>(row.Cells["ColInstall"]);
        Assert.Equal(DataGridViewAutoSizeColumnMode.Fill, grid.Columns["ColInstall"].AutoSizeMode);
    }

    [Fact]
    public void AProgressCellTakesItsPercentFromValue()
    {
        tbDataGridView grid = NewGrid();
        var cell = (tbDataGridViewProgressCell)grid.Rows[grid.Rows.Add("a.ipa", -1, "Install")].Cells["ColProcess"];

        Assert.Equal(-1, cell.ProgressPercent);
        cell.Value = 40;
        Assert.Equal(40, cell.ProgressPercent);
        cell.Value = 250;
        Assert.Equal(100, cell.ProgressPercent);
        cell.Value = "waiting";
        Assert.Equal(-1, cell.ProgressPercent);
    }

    [Fact]
    public void GroupItemsStayUnderTheirGroupAndLeaveItWhenRemoved()
    {
        tbDataGridView grid = NewGrid();
        tbDataGridViewRow local = grid.AddGroup("Local", new object[] { "", -1, "" });
        tbDataGridViewRow a = grid.AddGroupItem("Store", "a.ipa", -1, "Install");
        tbDataGridViewRow b = grid.AddGroupItem("Local", "b.ipa", -1, "Install");
        tbDataGridViewRow c = grid.AddGroupItem("Local", "c.ipa", -1, "Install");

        Assert.True(local.isGroup);
        Assert.Same(local, grid.DictGroupKeys["Local"]);
        Assert.Equal(new[] { b, c }, local.Rows);
        Assert.Equal(new[] { local.Index + 1, local.Index + 2 }, new[] { b.Index, c.Index });
        Assert.Same(grid.DictGroupKeys["Store"], a.Group);
        Assert.Equal("Local", c.GroupText);

        local.Visible = false;
        Assert.False(b.Visible);
        local.Visible = true;
        Assert.True(b.Visible);

        grid.RemoveGroupItem(b);
        Assert.Equal(new[] { c }, local.Rows);
        Assert.DoesNotContain(b, grid.Rows.Cast<DataGridViewRow>());
        Assert.Equal(4, grid.Rows.Count);
    }

    [Fact]
    public void ClickingACellButtonReachesTheProgramGridsOnCellButtonClick()
    {
        using (Form form = new Form { Width = 600, Height = 300 })
        {
            ProgramGrid grid = new ProgramGrid { Dock = DockStyle.Fill };
            var column = tbDataGridViewHelper.CreateDataGridColumn(typeof(tbDataGridViewProgressEx), "Job", "", 300, true, false);
            column.CellTemplate = new ClickCell();
            grid.Columns.Add(column);
            form.Controls.Add(grid);
            form.Show();
            grid.Rows.Add("");
            ClickCell cell = (ClickCell)grid.Rows[0].Cells[0];
            cell.tbProgressStyle = tbDataGridViewProgressCellEx.StyleOneButton;
            cell.tbTextDownload = "Download";
            Rectangle r = grid.GetCellDisplayRectangle(0, 0, false);

            cell.ClickAt(new Point(r.Width - 12, r.Height / 2));
            cell.Enabled = false;
            cell.ClickAt(new Point(r.Width - 12, r.Height / 2));
            cell.Enabled = true;
            cell.ClickAt(new Point(5, r.Height / 2));

            Assert.Single(grid.Clicks);
            Assert.Equal(16, grid.Clicks[0].CellButton);
            Assert.Same(cell, grid.Clicks[0].Cell);
        }
    }

    [Fact]
    public void ListsSortNumbersByValueAndKeepTheComparersOrder()
    {
        using (Form form = new Form())
        {
            tbListView list = new tbListView();
            form.Controls.Add(list);
            form.Show();
            foreach (string s in new[] { "10", "9", "100" }) list.Items.Add(new ListViewItem(s));

            list.ListViewSort(0);
            Assert.Equal(new[] { "9", "10", "100" }, Texts(list));

            ((ListViewItemComparer)list.ListViewItemSorter).SortOrder = SortOrder.Descending;
            list.ListViewSort(0);
            Assert.Equal(new[] { "100", "10", "9" }, Texts(list));
        }
    }

    private static string[] Texts(ListView list)
    {
        var texts = new List<string>();
        foreach (ListViewItem item in list.Items) texts.Add(item.Text);
        return texts.ToArray();
    }
}
