using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Welmero.Components;
using Xunit;

/// <summary>The left tree: selection events, finding and removing nodes, the discharge button, renaming.</summary>
public class UiGridsTreeTests
{
    private sealed class ClickNode : tbTreeNode
    {
        public ClickNode(string name, string text) : base(name, text) { }

        // As a mouse click: down, up, then the click.
        public void ClickAt(int x, int y)
        {
            OnMouseDown(new MouseEventArgs(MouseButtons.Left, 1, x, y, 0));
            OnMouseUp(new MouseEventArgs(MouseButtons.Left, 1, x, y, 0));
            OnClick(System.EventArgs.Empty);
        }
    }

    private static tbTreeView NewTree(out tbTreeNode group, out tbTreeNode music, out tbTreeNode video)
    {
        tbTreeView tree = new tbTreeView { Width = 200, Height = 400 };
        group = tree.Nodes.Add("Library", "Library", true);
        music = group.ChildNodes.Add("Music", "Music", false, false, null);
        video = group.ChildNodes.Add(new tbTreeNode("Video", "Video"));
        return tree;
    }

    [Fact]
    public void SelectingANodeReportsTheOldNodeUncheckedThenTheNewNodeChecked()
    {
        tbTreeNode group, music, video;
        tbTreeView tree = NewTree(out group, out music, out video);
        var seen = new List<string>();
        tree.SelectedIndexChanged += (s, e) =>
        {
            Assert.Same(s, e.Node);
            seen.Add(e.Node.Name + ":" + e.Node.Checked + ":" + (tree.SelectedNode == null ? "-" : tree.SelectedNode.Name));
        };

        tree.SelectedNode = music;
        tree.SelectedNode = video;

        Assert.Equal(new[] { "Music:True:Music", "Music:False:Video", "Video:True:Video" }, seen);
        Assert.False(music.Checked);
        Assert.Same(video, tree.SelectedNode);
    }

    [Fact]
    public void AHandlerSettingNeedSelectNodeGivesTheSelectionBack()
    {
        tbTreeNode group, music, video;
        tbTreeView tree = NewTree(out group, out music, out video);
        tree.SelectedNode = music;
        tree.SelectedIndexChanged += (s, e) => { if (e.Node == video && e.Node.Checked) e.NeedSelectNode = true; };

        tree.SelectedNode = video;

        Assert.Same(music, tree.SelectedNode);
        Assert.False(video.Checked);
    }

    [Fact]
    public void NodesAreFoundByNameAtAnyDepthAndRemovedWithTheirChildren()
    {
        tbTreeNode group, music, video;
        tbTreeView tree = NewTree(out group, out music, out video);
        tbTreeNode playlist = music.ChildNodes.Add("List1", "List 1");
        tree.SelectedNode = playlist;

        Assert.Same(playlist, tree.Nodes["List1"]);
        Assert.Same(music, playlist.Parent);
        Assert.Equal("Library\\Music\\List 1", playlist.FullPath);
        Assert.Null(tree.Nodes["nothing"]);

        music.Remove();

        Assert.Null(tree.Nodes["Music"]);
        Assert.Null(tree.Nodes["List1"]);
        Assert.Null(tree.SelectedNode);
        Assert.False(tree.Controls.Contains(music));
        Assert.False(tree.Controls.Contains(playlist));
        Assert.Equal(new[] { video }, group.ChildNodes.ToArray());

        tree.Nodes.Remove(video);
        Assert.Equal(0, group.ChildNodes.Count);
    }

    [Fact]
    public void ClickingTheDischargeButtonRaisesDischargeButtonClickAndDoesNotSelect()
    {
        tbTreeView tree = new tbTreeView { Width = 200, Height = 400 };
        ClickNode device = new ClickNode("Device", "iPhone");
        tree.Nodes.Add(device);
        device.ShowDischarge = true;
        device.Width = 200;
        device.Height = 28;
        var ejected = new List<tbTreeNode>();
        tree.DischargeButtonClick += (s, e) => ejected.Add(e.Node);

        device.ClickAt(200 - 13, 14);
        Assert.Equal(new tbTreeNode[] { device }, ejected);
        Assert.Null(tree.SelectedNode);

        device.ClickAt(60, 14);
        Assert.Same(device, tree.SelectedNode);
        Assert.Single(ejected);
    }

    [Fact]
    public void RenamingTakesTheTextUnlessTheValidatingHandlerCancels()
    {
        tbTreeNode group, music, video;
        NewTree(out group, out music, out video);
        var edited = new List<string>();
        music.TreeNodeTextValidating += (s, e) => e.Cancel = e.NewText == "Video";
        music.TreeNodeAfterEdited += (s, e) => edited.Add(e.Node.Text);

        Rename(music, "Video");
        Assert.Equal("Music", music.Text);

        Rename(music, "Songs");
        Assert.Equal("Songs", music.Text);
        Assert.Equal(new[] { "Songs" }, edited);
    }

    private static void Rename(tbTreeNode node, string text)
    {
        node.StartEdit();
        node.Controls.OfType<TextBox>().Single().Text = text;
        node.EndEdit(false);
    }
}
