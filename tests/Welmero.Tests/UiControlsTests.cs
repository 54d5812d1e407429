using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Welmero.Components;
using Xunit;

/// <summary>The base controls and windows: clicks, window life, text boxes, search box, bars, tab pages, state images.</summary>
public class UiControlsTests
{
    private sealed class LogForm : tbBaseGuiForm
    {
        public readonly List<string> Log = new List<string>();
        public bool KeepOpen;

        public LogForm()
        {
            FormBorderStyle = FormBorderStyle.None;
            ShowInTaskbar = false;
            Controls.Add(new tbButton { Name = "btn_close" });
        }

        protected internal override void InitControls() { Log.Add("InitControls"); }
        protected internal override void SetInterface() { Log.Add("SetInterface"); }
        protected override void BeforeFormClose(ref bool pblnCancelClose) { Log.Add("BeforeFormClose"); pblnCancelClose = KeepOpen; }
    }

    private static void WaitFor(Func<bool> done, int ms = 3000)
    {
        DateTime end = DateTime.Now.AddMilliseconds(ms);
        while (!done() && DateTime.Now < end)
        {
            Application.DoEvents();
            System.Threading.Thread.Sleep(10);
        }
    }

    [Fact]
    public void AButtonRaisesClickUnlessItIsReadOnly()
    {
        tbButton button = new tbButton();
        int clicks = 0;
        button.Click += (s, e) => clicks++;

        button.PerformClick();
        button.tbReadOnly = true;
        button.PerformClick();

        Assert.Equal(1, clicks);
    }

    [Fact]
    public void AWindowInitialisesThenTakesItsTextsAndItsCloseButtonAsksBeforeClosing()
    {
        using (LogForm form = new LogForm())
        {
            form.Show();
            Assert.Equal(new[] { "InitControls", "SetInterface" }, form.Log);

            tbButton close = (tbButton)form.Controls["btn_close"];
            form.KeepOpen = true;
            close.PerformClick();
            Assert.True(form.Visible);

            form.KeepOpen = false;
            close.PerformClick();
            Assert.False(form.Visible);
            Assert.Equal(2, form.Log.FindAll(x => x == "BeforeFormClose").Count);
        }
    }

    [Fact]
    public void ATextBoxShowsItsHintOnlyWhileEmptyAndANumberBoxKeepsOnlyDigits()
    {
        using (Form host = new Form { ShowInTaskbar = false })
        {
            tbTextBox box = new tbTextBox { TextTip = "name" };
            tbTextBox number = new tbTextBox { TextFormat = tbTextFormat.Number };
            host.Controls.Add(box);
            host.Controls.Add(number);
            host.Show();
            number.Focus();
            Label hint = System.Linq.Enumerable.Single(System.Linq.Enumerable.OfType<Label>(box.Controls));
            Assert.True(hint.Visible);

            box.Text = "x";
            Assert.False(hint.Visible);
            box.Text = "";
            Assert.True(hint.Visible);

            number.Text = "12a3";
            Assert.Equal("123", number.Text);
        }
    }

    [Fact]
    public void ASearchBoxReportsTheTextOnceTypingPausesButNotItsHintAndItsClearMarkEmptiesIt()
    {
        using (Form host = new Form { ShowInTaskbar = false })
        {
            tbSearch search = new tbSearch { Timer = true, TimerInterval = 0.05, Size = new Size(170, 23) };
            host.Controls.Add(search);
            host.Show();
            int searches = 0, clears = 0;
            search.TextChangedByTimer += (s, e) => searches++;
            search.ClearClick += (s, e) => clears++;

            search.tbText = "Search..."; // the hint a window gives it (the download page) is searched for by no one
            WaitFor(() => searches > 0, 300);
            Assert.Equal(0, searches);

            search.Text = "a";
            search.Text = "ab";
            WaitFor(() => searches > 0);
            Assert.Equal(1, searches);

            Point clearMark = new Point(search.Width - 10, search.Height / 2);
            search.GetType().GetMethod("OnMouseClick", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(search, new object[] { new MouseEventArgs(MouseButtons.Left, 1, clearMark.X, clearMark.Y, 0) });
            Assert.Equal("", search.SearchText);
            Assert.Equal(1, clears);
        }
    }

    private sealed class DragBar : tbControlBar
    {
        public void Drag(int x)
        {
            OnMouseDown(new MouseEventArgs(MouseButtons.Left, 1, x, 5, 0));
            OnMouseUp(new MouseEventArgs(MouseButtons.Left, 1, x, 5, 0));
        }
    }

    [Fact]
    public void ABarTellsTheValueTheUserPicksAndACancelledValueIsNotKept()
    {
        DragBar bar = new DragBar { Size = new Size(100, 10), tbPlayMax = 100 };
        var seen = new List<int>();
        bar.ProgressChanged += (s, e) => { seen.Add(e.ProgressValue); e.Cancel = e.ProgressValue > 60; };

        bar.Drag(40);
        Assert.Equal(40, bar.tbPlayValue);
        bar.Drag(80);

        Assert.Equal(new[] { 40, 80 }, seen);
        Assert.Equal(40, bar.tbPlayValue);
    }

    private sealed class DragCover : tbMiniCover
    {
        public void Drag(int fromX, int fromY, int toX, int toY)
        {
            OnMouseDown(new MouseEventArgs(MouseButtons.Left, 1, fromX, fromY, 0));
            OnMouseMove(new MouseEventArgs(MouseButtons.Left, 0, toX, toY, 0));
            OnMouseUp(new MouseEventArgs(MouseButtons.Left, 1, toX, toY, 0));
        }
    }

    [Fact]
    public void ThePlayerSliderTellsWhereItWasDraggedToWhereverThePointerIsReleased()
    {
        using (Form host = new Form { ShowInTaskbar = false })
        using (DragCover cover = new DragCover { Size = new Size(200, 120), tbDotMax = 100, tbPlaySource = PlaySource.Local })
        {
            host.Controls.Add(cover);
            host.Show();
            var seen = new List<string>();
            cover.ProgressChanged += (s, e) => seen.Add("seek " + cover.tbDotValue);
            cover.Play += (s, e) => seen.Add("Play");
            cover.Mode += (s, e) => seen.Add("Mode");

            // the bar runs from x 6 to 194 at y 72 to 75; the buttons lie below it, the mode button at x 6 to 30
            cover.Drag(100, 73, 150, 110);
            cover.Drag(100, 73, 18, 100);

            Assert.Equal(new[] { "seek 77", "seek 6" }, seen);
        }
    }

    [Fact]
    public void ATabPanelShowsOnlyTheSelectedPageAndClosingItShowsItsNeighbour()
    {
        tbTabPanel panel = new tbTabPanel { Size = new Size(300, 200) };
        Panel first = new Panel(), second = new Panel();
        panel.Pages.Add(new tbTabPanelPage("one", "One", first));
        panel.Pages.Add(new tbTabPanelPage("two", "Two", second));
        int changes = 0;
        panel.SelectIndexChanged += (s, e) => changes++;

        Assert.Same(panel.Pages["one"], panel.SelectedPage);
        panel.SelectedIndex = 1;
        Assert.True(second.Visible && !first.Visible, "only the selected page shows");

        panel.ClosePage(panel.SelectedPage);
        Assert.Equal(1, panel.Pages.Count);
        Assert.Same(panel.Pages["one"], panel.SelectedPage);
        Assert.True(first.Visible);
        Assert.Equal(2, changes);
    }

    [Fact]
    public void AStateImageIsCutIntoItsPartsAndOddSplitTextGivesNoMargins()
    {
        Bitmap strip = new Bitmap(40, 5);
        using (Graphics g = Graphics.FromImage(strip))
        {
            g.FillRectangle(Brushes.Red, 0, 0, 10, 5);
            g.FillRectangle(Brushes.Lime, 10, 0, 10, 5);
            g.FillRectangle(Brushes.Blue, 20, 0, 10, 5);
        }

        Bitmap hover = (Bitmap)GuiHelper.GetMouseStateImage(strip, 1, 4);

        Assert.Equal(new Size(10, 5), hover.Size);
        Assert.Equal(Color.Lime.ToArgb(), hover.GetPixel(5, 2).ToArgb());
        Assert.Null(GuiHelper.GetMouseStateImage(null, 1, 4));
        Assert.Equal("3,4,5,6", new tbSplitStructure("3,4,5,6").GetString);
        Assert.Equal("0,0,0,0", new tbSplitStructure("split1.png").GetString);
    }

    private sealed class ClickLogin : tbLoginControl
    {
        public void ClickAt(int x, int y)
        {
            using (Bitmap bmp = new Bitmap(Width, Height))
                DrawToBitmap(bmp, ClientRectangle);
            OnMouseClick(new MouseEventArgs(MouseButtons.Left, 1, x, y, 0));
        }
    }

    [Fact]
    public void TheAccountBarOffersSignInWhileSignedOutAndSignOutWhileSignedIn()
    {
        ClickLogin bar = new ClickLogin { Size = new Size(189, 70), tbTextNoLogin = "sign in", tbTextLogout = "out" };
        var seen = new List<string>();
        bar.NoLoginClick += (s, e) => seen.Add("NoLogin");
        bar.LogoutClick += (s, e) => seen.Add("Logout");
        int right = bar.tbSizeUserBg.Width + 10;

        bar.ClickAt(right, (70 - 54) / 2 + 8);
        bar.tbIsLogin = true;
        bar.ClickAt(right + 2, (70 - 54) / 2 + 2 * (bar.Font.Height + 3) + 6);

        Assert.Equal(new[] { "NoLogin", "Logout" }, seen);
    }
}
