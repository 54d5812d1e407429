using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using ICSharpCode.SharpZipLib.Zip;
using Welmero.AppUnion;
using Welmero.Components;
using Welmero.CoreFoundation;
using Welmero.Device;
using Xunit;

// Welmero's own windows and composite controls: the package installer window, the ringtone maker,
// the player bar and the weather controls.
[Collection("device")]
public class WindowsAndControlsTests : IDisposable
{
    private readonly string folder = Path.Combine(Path.GetTempPath(), "windows-" + Guid.NewGuid().ToString("N"));

    public WindowsAndControlsTests()
    {
        Directory.CreateDirectory(folder);
    }

    public void Dispose()
    {
        Directory.Delete(folder, true);
    }

    private static object Call(object target, string method, params object[] args)
    {
        return target.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).Invoke(target, args);
    }

    private static string Plist(params string[] keysAndValues)
    {
        StringBuilder sb = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\"?>\n<plist version=\"1.0\"><dict>");
        for (int i = 0; i < keysAndValues.Length; i += 2)
        {
            sb.Append("<key>").Append(keysAndValues[i]).Append("</key>").Append(keysAndValues[i + 1]);
        }
        return sb.Append("</dict></plist>").ToString();
    }

    private string MakePackage()
    {
        string path = Path.Combine(folder, "Puzzle.ipa");
        using (ZipOutputStream zip = new ZipOutputStream(File.Create(path)))
        {
            foreach (var entry in new Dictionary<string, string>
            {
                { "Payload/Puzzle.app/Info.plist", Plist("CFBundleIdentifier", "<string>com.example.puzzle</string>", "CFBundleDisplayName", "<string>Puzzle</string>",
                    "CFBundleExecutable", "<string>Puzzle</string>", "CFBundlePackageType", "<string>APPL</string>",
                    "CFBundleShortVersionString", "<string>2.1.0</string>", "MinimumOSVersion", "<string>4.3</string>", "UIDeviceFamily", "<array><integer>2</integer></array>") },
                { "Payload/Puzzle.app/Puzzle", "program" },
                { "iTunesMetadata.plist", Plist("itemName", "<string>Puzzle</string>", "appleId", "<string>buyer@example.com</string>", "genre", "<string>Games</string>") },
            })
            {
                byte[] data = Encoding.UTF8.GetBytes(entry.Value);
                zip.PutNextEntry(new ZipEntry(entry.Key));
                zip.Write(data, 0, data.Length);
                zip.CloseEntry();
            }
        }
        return path;
    }

    [Fact]
    public void InstallerWindowShowsThePackageReadFromTheIpa()
    {
        string ipa = MakePackage();
        using (PkgInfoForm form = new PkgInfoForm())
        {
            PackageInfo package = (PackageInfo)PkgInfoForm.LookupPackage(form, ipa);
            Call(form, "ShowPackageInfo", package, false);

            Assert.Equal("Puzzle", form.labIPAName1.Text);
            Assert.Equal("2.1.0", form.lblVersionValue1.Text);
            Assert.Equal(new FileInfo(ipa).Length, package.FileSize);
            Assert.Equal("buyer@example.com", form.lblByerValue1.Text);
            Assert.Equal("iPad", form.lblDeviceTypeValue1.Text);
            Assert.Contains("4.3", form.lblMinOSVersionValue1.Text);
            Assert.True(PkgInfoForm.ContainsPackage(form, ipa));
            // A path comes lower-cased from the command line; it is the package already listed.
            Assert.True(PkgInfoForm.ContainsPackage(form, ipa.ToLower()));
            // Mono draws no line taller than its label.
            foreach (Label value in new[] { form.labIPAName1, form.lblVersionValue1, form.lblByerValue1, form.lblMinOSVersionValue1, form.labIPAName, form.lblVersionValue })
            {
                Assert.True(value.Height >= TextRenderer.MeasureText(value.Text, value.Font).Height, value.Name);
            }
        }
    }

    /// <summary>
    /// Shows the installer window with the package as its start does, connects the device
    /// stand-in's phone of the given product type, picks it as the first phone button does and
    /// waits until the install worker has gone through the list, then hands the window and the
    /// phone to the given check. Answers the phone's user apps.
    /// </summary>
    private Dictionary<string, FileSharingPackageInfo> InstallToPhone(string productType, out string message, Action<PkgInfoForm, iPhoneDevice> check = null)
    {
        string phone = Path.Combine(folder, "phone");
        Directory.CreateDirectory(phone);
        File.WriteAllText(phone + ".plist", Plist("DeviceName", "<string>Phone</string>", "ProductType", "<string>" + productType + "</string>",
            "ProductVersion", "<string>5.1</string>", "SerialNumber", "<string>C39PKG</string>"));
        MobileDeviceManager manager = new MobileDeviceManager();
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", phone);
        manager.StartListen();
        try
        {
            iPhoneDevice device = null;
            DateTime until = DateTime.Now.AddSeconds(10);
            while ((device = manager.ConnectedDevices.FirstOrDefault(d => d.SerialNumber == "C39PKG")) == null && DateTime.Now < until)
            {
                System.Threading.Thread.Sleep(50);
            }
            using (PkgInfoForm form = new PkgInfoForm())
            {
                form.Show();
                Call(form, "ShowPackageInfo", PkgInfoForm.LookupPackage(form, MakePackage()), false);
                form.btnDevice1.Tag = device;
                Call(form, "OnDeviceButtonClick", form.btnDevice1, EventArgs.Empty);
                System.Threading.Thread worker = (System.Threading.Thread)typeof(PkgInfoForm).GetField("installThread", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form);
                until = DateTime.Now.AddSeconds(20);
                while (worker.IsAlive && DateTime.Now < until)
                {
                    Application.DoEvents();
                    System.Threading.Thread.Sleep(50);
                }
                message = form.lblInstallDeviceInfo1.Text;
                if (check != null)
                {
                    check(form, device);
                }
            }
            return device.InstalledApplications(ApplicationType.User, true);
        }
        finally
        {
            Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", null);
            manager.StopListen();
        }
    }

    [Fact]
    public void InstallerWindowInstallsThePackageToThePickedPhone()
    {
        string message;
        Assert.Equal("Puzzle", InstallToPhone("iPad2,1", out message,
            (form, device) => Assert.Equal("ipad", Call(form, "GetDeviceModelName", device)))["com.example.puzzle"].Name);
    }

    [Fact]
    public void InstallerWindowRefusesAnIPadPackageOnAnIPhone()
    {
        string message;
        List<string> failed = null;
        // As on Windows under a debugger: a control touched from the install worker throws.
        bool checkThreads = Control.CheckForIllegalCrossThreadCalls;
        Control.CheckForIllegalCrossThreadCalls = true;
        try
        {
            Assert.Empty(InstallToPhone("iPhone4,1", out message, (form, device) =>
            {
                Assert.Equal("iphone", Call(form, "GetDeviceModelName", device));
                DataGridView grid = (DataGridView)typeof(PkgInfoForm).GetField("packageGrid", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form);
                failed = grid.Rows[0].Cells.OfType<tbDataGridViewProgressCell>().Select(cell => cell.tbInstallFailedText).ToList();
            }));
        }
        finally
        {
            Control.CheckForIllegalCrossThreadCalls = checkThreads;
        }
        Assert.NotEmpty(message);
        // The row and the window tell the same reason.
        Assert.Contains(message, failed);
    }

    /// <summary>A mono 16-bit wave of the given seconds whose samples carry the second they belong to.</summary>
    private string MakeWave(int seconds, int rate)
    {
        string path = Path.Combine(folder, "Song.wav");
        using (BinaryWriter w = new BinaryWriter(File.Create(path)))
        {
            int bytes = seconds * rate * 2;
            w.Write(Encoding.ASCII.GetBytes("RIFF")); w.Write(36 + bytes); w.Write(Encoding.ASCII.GetBytes("WAVEfmt "));
            w.Write(16); w.Write((short)1); w.Write((short)1); w.Write(rate); w.Write(rate * 2); w.Write((short)2); w.Write((short)16);
            w.Write(Encoding.ASCII.GetBytes("data")); w.Write(bytes);
            for (int s = 0; s < seconds; s++)
            {
                for (int i = 0; i < rate; i++)
                {
                    w.Write((short)(s * 1000));
                }
            }
        }
        return path;
    }

    [Fact]
    public void RingMakerCutsTheSelectedSpanAndSavesItAsRingtone()
    {
        string song = MakeWave(10, 8000);
        using (RingMakerForm form = new RingMakerForm(null))
        {
            Assert.True(form.LoadFile(song));
            form.startRingNumeric.Value = 0;
            form.startTimeNumeric.Value = 2;
            form.endRingNumeric.Value = 0;
            form.endTimeNumeric.Value = 6;
            Call(form, "ApplyCut");
            Assert.Equal(4000, form.ringPanel.ndMusicLength);

            string ringtone = form.RingtoneFilePath;
            try
            {
                Assert.EndsWith("Song.m4r", ringtone);
                Assert.True(form.SaveRingtone());
                byte[] saved = File.ReadAllBytes(ringtone);
                Assert.Equal(44 + 4 * 8000 * 2, saved.Length);
                Assert.Equal(2000, BitConverter.ToInt16(saved, 44));
                Assert.Equal(5000, BitConverter.ToInt16(saved, saved.Length - 2));
            }
            finally
            {
                File.Delete(ringtone);
            }
        }
    }

    [Fact]
    public void RingMakerCutsAgainAfterACutTooShortForTheCurve()
    {
        // A 14-minute song: a 4-second span is less than one of the loudness curve's steps.
        string song = MakeWave(840, 1000);
        using (RingMakerForm form = new RingMakerForm(null))
        {
            Assert.True(form.LoadFile(song));
            form.startRingNumeric.Value = 0;
            form.startTimeNumeric.Value = 0;
            form.endRingNumeric.Value = 0;
            form.endTimeNumeric.Value = 4;
            Call(form, "ApplyCut");
            Assert.Equal(4000, form.ringPanel.ndMusicLength);

            form.endTimeNumeric.Value = 3;
            Call(form, "ApplyCut");
            Assert.Equal(3000, form.ringPanel.ndMusicLength);
        }
    }

    [Fact]
    public void PlayerBarRaisesPlayPauseAndNext()
    {
        using (tbMusicPlayer player = new tbMusicPlayer())
        {
            List<string> raised = new List<string>();
            player.Play += (s, e) => raised.Add("Play");
            player.Pause += (s, e) => raised.Add("Pause");
            player.Next += (s, e) => raised.Add("Next");
            MethodInfo onClick = typeof(Control).GetMethod("OnClick", BindingFlags.Instance | BindingFlags.NonPublic);

            onClick.Invoke(player.btnPlay, new object[] { EventArgs.Empty });
            Assert.Equal(PlayStatus.Play, player.tbButtonState);
            onClick.Invoke(player.btnPlay, new object[] { EventArgs.Empty });
            onClick.Invoke(player.btnNext, new object[] { EventArgs.Empty });

            Assert.Equal(new[] { "Play", "Pause", "Next" }, raised);
            Assert.Equal(PlayStatus.Ready, player.tbButtonState);
        }
    }

    [Fact]
    public void PlayerBarRaisesPlayStartedThenPlayStopped()
    {
        using (tbMusicPlayer player = new tbMusicPlayer())
        {
            List<string> raised = new List<string>();
            player.PlayStarted += (s, e) => raised.Add("Started");
            player.PlayStopped += (s, e) => raised.Add("Stopped");

            Call(player, "RaisePlayEvents", player, EventArgs.Empty);
            Assert.Equal(PlayStatus.Play, player.tbButtonState);
            Call(player, "RaisePlayEvents", player, EventArgs.Empty);

            Assert.Equal(new[] { "Started", "Stopped" }, raised);
            Assert.Equal(PlayStatus.Ready, player.tbButtonState);
        }
    }

    [Fact]
    public void MiniCoverRaisesPlayPauseAndItsModeOrDownloadButton()
    {
        using (Form host = new Form())
        using (tbMiniCover cover = new tbMiniCover())
        {
            cover.Size = new System.Drawing.Size(200, 120);
            host.Controls.Add(cover);
            host.Show();
            List<string> raised = new List<string>();
            cover.Play += (s, e) => raised.Add("Play");
            cover.Pause += (s, e) => raised.Add("Pause");
            cover.Mode += (s, e) => raised.Add("Mode");
            cover.Download += (s, e) => raised.Add("Download");
            MethodInfo onMouseUp = typeof(tbMiniCover).GetMethod("OnMouseUp", BindingFlags.Instance | BindingFlags.NonPublic);
            MouseEventArgs play = new MouseEventArgs(MouseButtons.Left, 1, 100, 100, 0);
            MouseEventArgs mode = new MouseEventArgs(MouseButtons.Left, 1, 18, 100, 0);

            onMouseUp.Invoke(cover, new object[] { play });
            onMouseUp.Invoke(cover, new object[] { play });
            cover.tbPlaySource = PlaySource.Local;
            cover.tbPlayMode = UserPlayMode.OrderPlay;
            cover.tbLoopPlayText = "Loop";
            onMouseUp.Invoke(cover, new object[] { mode });
            Assert.Equal(UserPlayMode.LoopPlay, cover.tbPlayMode);
            cover.tbPlaySource = PlaySource.Web;
            onMouseUp.Invoke(cover, new object[] { mode });

            Assert.Equal(new[] { "Play", "Pause", "Mode", "Download" }, raised);
        }
    }

    private static int standInPort;

    /// <summary>
    /// Starts the web stand-in (stubs/web, built beside the tests) in this process once, and
    /// points web requests at it as their proxy, as http_proxy does for the program.
    /// </summary>
    private static IDisposable UseWebStandIn()
    {
        if (standInPort == 0)
        {
            System.Net.Sockets.TcpListener probe = new System.Net.Sockets.TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            MethodInfo main = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebStandIn.exe"))
                .GetType("WebStandIn.Program").GetMethod("Main", BindingFlags.Static | BindingFlags.NonPublic);
            System.Threading.Thread server = new System.Threading.Thread(() => main.Invoke(null, new object[] { new[] { "--port", port.ToString() } }));
            server.IsBackground = true;
            server.Start();
            for (int i = 0; i < 100; i++)
            {
                try
                {
                    using (new System.Net.Sockets.TcpClient("127.0.0.1", port)) { }
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    System.Threading.Thread.Sleep(50);
                }
            }
            standInPort = port;
        }
        IWebProxy before = WebRequest.DefaultWebProxy;
        WebRequest.DefaultWebProxy = new WebProxy("http://127.0.0.1:" + standInPort);
        return new ProxyScope(before);
    }

    private sealed class ProxyScope : IDisposable
    {
        private readonly IWebProxy before;

        public ProxyScope(IWebProxy before)
        {
            this.before = before;
        }

        public void Dispose()
        {
            WebRequest.DefaultWebProxy = before;
        }
    }

    [Fact]
    public void WeatherStripReadsTheThreeDayForecast()
    {
        using (UseWebStandIn())
        using (tbMiniWeather strip = new tbMiniWeather())
        {
            DataTable table = (DataTable)Call(strip, "BuildWeatherTable", "北京");
            Assert.Equal(3, table.Rows.Count);
            Assert.Equal("-3℃～6℃", table.Rows[0]["temp"]); // stubs/web/data/weather.txt: 北京 -3,6,晴
            Assert.Equal("晴", table.Rows[0]["weather"]);
            Assert.Equal(DateTime.Today.AddDays(2), table.Rows[2]["day"]);

            Assert.Equal(0, ((DataTable)Call(strip, "BuildWeatherTable", "Atlantis")).Rows.Count);
        }
    }

    [Fact]
    public void WeatherWidgetShowsTodaysForecastOfTheCity()
    {
        using (UseWebStandIn())
        using (tbWeatherControl widget = new tbWeatherControl())
        {
            List<string> saved = new List<string>();
            widget.CitySave += city => saved.Add(city);
            widget.LoadWeatherData("北京");

            Assert.Equal(-3, widget.tbTemperature);
            Assert.Equal(Weather.sun, widget.tbWeatherValue);
            Assert.Equal("北京", widget.tbAddress);
            Assert.Empty(saved);
        }
    }

    [Fact]
    public void WeatherWidgetAsksForEachDaysPage()
    {
        // A proxy that notes the address asked for and answers 404.
        System.Net.Sockets.TcpListener proxy = new System.Net.Sockets.TcpListener(IPAddress.Loopback, 0);
        proxy.Start();
        IWebProxy before = WebRequest.DefaultWebProxy;
        WebRequest.DefaultWebProxy = new WebProxy("http://127.0.0.1:" + ((IPEndPoint)proxy.LocalEndpoint).Port);
        try
        {
            using (tbWeatherControl widget = new tbWeatherControl())
            {
                List<string> asked = new List<string>();
                for (int day = 0; day <= 1; day++)
                {
                    int d = day;
                    System.Threading.Tasks.Task<object> fetch = System.Threading.Tasks.Task.Run(() => Call(widget, "FetchWeatherText", "北京", d));
                    using (System.Net.Sockets.TcpClient client = proxy.AcceptTcpClient())
                    {
                        StreamReader reader = new StreamReader(client.GetStream());
                        asked.Add(reader.ReadLine().Split(' ')[1]);
                        while (!string.IsNullOrEmpty(reader.ReadLine())) { }
                        byte[] reply = Encoding.ASCII.GetBytes("HTTP/1.0 404 Not Found\r\nContent-Length: 0\r\n\r\n");
                        client.GetStream().Write(reply, 0, reply.Length);
                        Assert.Equal("", fetch.Result);
                    }
                }
                Assert.NotEqual(asked[0], asked[1]);
            }
        }
        finally
        {
            WebRequest.DefaultWebProxy = before;
            proxy.Stop();
        }
    }
}
